' Drives a junction editing form that works on a temporary copy of a junction. ArrangeForm lays
' out the controls according to ComplexityLevel and the sizing/cost mode, and SetFormObj creates
' the scratch object FormJctObj that the form edits. OK and Jump both commit through
' UnloadJctData, which validates the data, transfers it and copies FormJctObj into
' JctObj(CurrentJctIndex). Cancel closes without that copy and only restores the saved design
' alerts. The rotation buttons cycle Rotation through 0–3, and ChangeGraphics then moves the three
' pipe label/combo pairs and redraws the diagram.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraTreeList

Partial Friend Class TeeWyeForm
    Inherits System.Windows.Forms.Form
    Implements iCommonJunctionForm

#Region "Form Setup"
    ''' <summary>
    ''' Layout runs in two ComplexityLevel passes. The first hides loss type and temperature and
    ''' restacks the frames. The second, which runs after the sizing logic, also hides the design
    ''' alert and sizing tabs and moves FRM_Icon under the pressure frame, overriding the
    ''' FRM_Icon.Top value set in the first pass.
    ''' </summary>
    Private Sub ArrangeForm()
        SetFormStyles(Me, 0)

        If ComplexityLevel >= 100 Then
            FRM_LossType.Visible = False
            FRA_Type.Left = FRM_Pipes.Left
            FRA_Type.Width = 275
            ' The angle label, text box and degree symbol are chained to the right edge of the
            ' fixed-width type frame with 10, 2 and 5 pixel gaps.
            LBL_Angle.Left = FRA_Type.Left + FRA_Type.Width + 10
            TXT_Angle.Left = LBL_Angle.Left + LBL_Angle.Width + 2
            LBL_Degree.Left = TXT_Angle.Left + TXT_Angle.Width + 5

            LBL_InitialTemperature.Visible = False
            TXT_InitialTemperature.Visible = False
            CMB_InitialTemperatureUnits.Visible = False

            TXT_InitialPressure.Top = TXT_InitialPressure.Top + 5
            CMB_InitialPressureUnits.Top = CMB_InitialPressureUnits.Top + 5

            ' Frames are stacked 7 pixels apart. For example, a pressure frame at Top 100 with
            ' Height 80 puts FRM_Design at 187.
            FRM_InitialPressure.Height = FRM_Display.Height
            FRM_Design.Top = FRM_InitialPressure.Top + FRM_InitialPressure.Height + 7
            FRM_Icon.Top = FRM_Design.Top + FRM_Design.Height + 7
        End If

        ' The head/pressure choice is hidden in every mode, not just at the higher complexity
        ' level.
        OPT_InitialPressure_Head.Visible = False
        OPT_InitialPressure_Pressure.Visible = False

        ' The sizing tab survives only when no automated sizing is in use and the cost mode is
        ' full cost. It is then relabelled as a two-option cost report, and the frame shrinks 20
        ' pixels because the third option is hidden.
        If IsAutomatedSizingUsedAny = False Then
            If FORMMDI.costcalcMode = costcalcmodeEnum.costcalcFullCost Then
                TAB_Sizing.Text = "Cost"
                OPT_IncludeCost_DoNotInclude.Text = "Do Not Inclu&de Cost in &Report"
                OPT_IncludeCost_CostReportOnly.Text = "Include Cost in &Report"
                OPT_IncludeCost_All.Visible = False
                FRM_Sizing.Height = FRM_Sizing.Height - 20
                FRM_Sizing.Text = "Cost Report"
            Else
                TAB_Sizing.TabVisible = False
            End If
        Else
            TAB_Sizing.TabVisible = False
        End If

        ' Sets a tab stop at 50 so the cost list entries line up in columns.
        SetTabStopsInAFTListBox(LST_CostsInfo, {50})

        If ComplexityLevel >= 100 Then
            TAB_DesignAlerts.TabVisible = False
            ' At this complexity level the sizing tab is hidden even if the cost branch above left
            ' it visible.
            TAB_Sizing.TabVisible = False

            FRM_Design.Visible = False
            FRM_Icon.Top = FRM_InitialPressure.Top + FRM_InitialPressure.Height + 7
        End If

        ' The form always opens on the model tab, whatever tab was selected at design time.
        TAB_Specs.SelectedTab = TAB_TeeWyeModel
    End Sub
    ''' <summary>
    ''' Choosing global edit hides the status tab. Setting a different usage later does not show the
    ''' tab again.
    ''' </summary>
    Public Property FormUsage() As specwinUsageEnum
        Get
            FormUsage = mvarFormUsage
        End Get
        Set(ByVal Value As specwinUsageEnum)
            mvarFormUsage = Value

            If mvarFormUsage = specwinUsageEnum.specwinUsageGlobalEdit Then
                TAB_Status.TabVisible = False
            End If
        End Set
    End Property
    ''' <summary>
    ''' Replaces any previous scratch object with a fresh CJctCommon initialised as type 7 and
    ''' marked temporary. The live junction changes only when UnloadJctData copies this object over
    ''' it.
    ''' </summary>
    Private Sub SetFormObj()
        FormJctObj = Nothing
        FormJctObj = New CJctCommon
        FormJctObj.InitializeJctType(7)

        FormJctObj.ThisIsATempObj = True
    End Sub
    ''' <summary>
    ''' In read-only mode the OK button disappears, Cancel becomes Close, and the read-only label
    ''' takes OK's position.
    ''' </summary>
    Private Sub SetupReadOnly()
        BTN_OK.Visible = False
        BTN_Cancel.Text = "Close"
        BTN_Jump.Enabled = False

        With LBL_ReadOnly
            .Left = BTN_OK.Left
            .Top = BTN_OK.Top
            .Visible = True
        End With
    End Sub
#End Region

#Region "Form Control Routines"
    ''' <summary>
    ''' Cancel never copies FormJctObj back, so edits are dropped. Only the design alerts are
    ''' restored from SaveDAIDs, and only when a junction index is set.
    ''' </summary>
    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        Cancelled = True
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        SuppressClearOutput = False
        If CurrentJctIndex > 0 Then JctObj(CurrentJctIndex).RestoreDesignAlerts(SaveDAIDs, NumSaveDAIDs)
        Me.Close()
    End Sub
    Private Sub BTN_ClearText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ClearText.Click
        TXT_Notes.Text = ""
        ' Re-checks the notes tab against the now empty text, as already happens when focus leaves
        ' the notes box.
        CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)
    End Sub
    Private Sub TXT_Notes_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Notes.Leave
        CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)
    End Sub
    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Get_Help(552)
    End Sub
    ''' <summary>
    ''' The jump first commits the current edit. If UnloadJctData fails, both jump targets are reset
    ''' and the form stays open. The find dialog is shown only when neither target is preset;
    ''' otherwise a preset pipe index takes precedence over a preset junction index.
    ''' </summary>
    Private Sub BTN_Jump_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Jump.Click
        Dim KeepJctIndex As Integer, SelectingNewObject As Boolean
        Dim DoFind As New FindFrm

        If EXE_Mode = True Then On Error Resume Next

        If UnloadJctData() = False Then
            JumpToJctIndex = 0

            JumpToPipeIndex = 0
            DoFind.Dispose()
            Exit Sub
        End If

        KeepJctIndex = CurrentJctIndex

        If JumpToPipeIndex = 0 And JumpToJctIndex = 0 Then
            DoFind.ShowJump(Me)
            DoFind.ShowDialog(Me)
        ElseIf JumpToPipeIndex > 0 Then
            DoFind.JumpToPipeIndex = JumpToPipeIndex

            DoFind.JumpToJctIndex = 0
        ElseIf JumpToJctIndex > 0 Then
            DoFind.JumpToPipeIndex = 0

            DoFind.JumpToJctIndex = JumpToJctIndex
        End If

        ' A cancelled dialog, or picking the junction already open, keeps the form open. Because
        ' the edits were already copied to the model, Cancel is disabled. When a target was preset
        ' the dialog was never shown, so only the index comparison applies.
        If DoFind.DialogResult = System.Windows.Forms.DialogResult.Cancel Or DoFind.JumpToJctIndex = KeepJctIndex Then
            Me.BTN_Cancel.Enabled = False

            JumpToPipeIndex = 0

            JumpToJctIndex = 0
        Else
            ' A positive junction target wins. Otherwise the pipe branch runs, even when its index
            ' is 0.
            If DoFind.JumpToJctIndex > 0 Then
                JumpToJctIndex = DoFind.JumpToJctIndex

                JumpToPipeIndex = DoFind.JumpToPipeIndex

                FORMInput.JumpToJctIndex = JumpToJctIndex

                SelectObjectGraphics(JumpToJctIndex, SelectingNewObject)

                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            Else
                JumpToJctIndex = DoFind.JumpToJctIndex

                JumpToPipeIndex = DoFind.JumpToPipeIndex

                FORMInput.JumpToPipeIndex = JumpToPipeIndex

                ' The pipe branch passes the index negated (pipe 4 becomes -4), whereas the
                ' junction branch passes its index positive.
                SelectObjectGraphics(-JumpToPipeIndex, SelectingNewObject)

                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        End If
        DoFind.Dispose()
    End Sub
    Private Sub BTN_ChangeIcon_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ChangeIcon.Click
        ChangeJctIcon(IMG_Icon, FormJctObj)
    End Sub
    ''' <summary>
    ''' Rotating left decrements Rotation and wraps 0 to 3. Even rotations label the flip button X
    ''' and odd ones Y. Any manual rotation unchecks sync and, unless auto arranging is running,
    ''' switches the arrangement from auto to user.
    ''' </summary>
    Private Sub BTN_Left_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Left.Click
        If EXE_Mode = True Then On Error Resume Next

        CHK_SyncArrangement.CheckState = System.Windows.Forms.CheckState.Unchecked

        Rotation = Rotation - 1

        If Rotation < 0 Then
            Rotation = 3
        End If

        Select Case Rotation
            Case 0, 2
                BTN_Flip.Text = "Flip X"

            Case 1, 3
                BTN_Flip.Text = "Flip Y"
        End Select

        ChangeGraphics()

        If AutoArranging = False Then
            If OPT_AutoArrange.Checked = True Then
                OPT_UserArrange.Checked = True
            End If
        End If
    End Sub
    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
        If EXE_Mode = True Then On Error Resume Next

        If UnloadJctData() = False Then Exit Sub

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    ''' <summary>
    ''' Returns False and leaves the live junction untouched when DataOnCloseOK returns 0, or when
    ''' normal usage reports CancelClose. In that second case ModelSavedStateAfterClose reverts to
    ''' ModelSavedFlag. On success the scratch object is copied in, finalised in normal usage, and
    ''' its elevation is remembered as the last used when ElevationSpecified is 2.
    ''' </summary>
    Private Function UnloadJctData() As Boolean
        If EXE_Mode = True Then On Error Resume Next

        If DataOnCloseOK() = 0 Then
            UnloadJctData = False
            Exit Function
        End If

        'NOTE: ModelSavedStateAfterClose = ModelSavedFlag indicated the "CancelClose" option was chosen by the user...
        '   Recover to the model save state to the way it was when the form was entered...
        Transfer_TeeWye_Data(True)

        If FormUsage = specwinUsageEnum.specwinUsageNormal Then
            ModelSavedStateAfterClose = FormJctObj.GetSaveStateAndCheckForClearOutput_JunctionPropertyChanges(OutputDependentBuildStringUponEntry, FullBuildStringUponFormEntry)
            If ModelSavedStateAfterClose = ModelSaveFlagEnum.CancelClose Then
                ModelSavedStateAfterClose = ModelSavedFlag

                UnloadJctData = False
                Exit Function
            End If
        End If

        ' A redraw is flagged only when the icon size changed on a junction that is currently
        ' selected. VB's And evaluates both sides.
        If FormJctObj.ImageSize <> JctObj(CurrentJctIndex).ImageSize And JctObj(CurrentJctIndex).Selected = True Then
            GraphicsChange = True
        End If

        JctObj(CurrentJctIndex).CopyMeFrom(FormJctObj, 0)

        If FormUsage = specwinUsageEnum.specwinUsageNormal Then
            DoFinalJctSpecXfer(CurrentJctIndex)
        End If

        With JctObj(CurrentJctIndex)
            If ParameterData.ElevationSpecified = 2 Then
                ParameterData.LastElevation = .Elevation
                ParameterData.LastElevationUnits = .ElevationUnits
            End If
        End With

        UnloadJctData = True
    End Function
    ''' <summary>
    ''' Implements the common junction form interface by loading the form from the custom object at
    ''' CustomIndex.
    ''' </summary>
    Public Sub cShowCustomJctEdit(ByRef CustomIndex As Integer) Implements iCommonJunctionForm.cShowCustomJctEdit
        If EXE_Mode = True Then On Error Resume Next

        LoadDataFromCustomObj(CustomIndex)
    End Sub
    Private Sub BTN_Right_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Right.Click
        If EXE_Mode = True Then On Error Resume Next

        CHK_SyncArrangement.CheckState = System.Windows.Forms.CheckState.Unchecked

        ' A negative Rotation is clamped to 0 before the increment, so -1 becomes 1. A value of 3
        ' wraps to 0.
        If Rotation < 0 Then Rotation = 0

        Rotation = Rotation + 1

        If Rotation > 3 Then
            Rotation = 0
        End If

        Select Case Rotation
            Case 0, 2
                BTN_Flip.Text = "Flip X"

            Case 1, 3
                BTN_Flip.Text = "Flip Y"
        End Select

        ChangeGraphics()

        If AutoArranging = False Then
            If OPT_AutoArrange.Checked = True Then
                OPT_UserArrange.Checked = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' TempType is 0–3 from the checked type option; if none is checked it stays 0, the same as
    ''' Sharp. With OnlyDiagram set, only the picture is redrawn and the controls and highlight are
    ''' left alone.
    ''' </summary>
    Private Sub ChangeGraphics(Optional ByVal OnlyDiagram As Boolean = False)
        Dim TempType As Integer, TempRotation As Integer

        If OPT_Type_Sharp.Checked = True Then
            TempType = 0
        ElseIf OPT_Type_Rounded.Checked = True Then
            TempType = 1
        ElseIf OPT_Type_AreaChange.Checked = True Then
            TempType = 2
        ElseIf OPT_Type_Wye.Checked = True Then
            TempType = 3
        End If

        If OnlyDiagram = False Then SetModelTypeHighlight()

        TempRotation = Rotation

        If TempRotation < 0 Then
            TempRotation = 0
        End If

        ' The pipe controls are hidden while they move and shown again after the diagram is
        ' redrawn.
        If OnlyDiagram = False Then
            LBL_Pipes_a.Visible = False
            CMB_Pipes_a.Visible = False

            LBL_Pipes_b.Visible = False
            CMB_Pipes_b.Visible = False

            LBL_Pipes_c.Visible = False
            CMB_Pipes_c.Visible = False

            ' Each rotation step moves every pipe one slot forward modulo 4. At rotation 0, a, b
            ' and c sit at slots 3, 1 and 2; at rotation 1 they sit at 0, 2 and 3, and so on. The
            ' slot left empty is the one the three pipes do not use.
            Select Case TempRotation
                Case 0
                    ' Only X and Y are applied from the LabelX/LabelY and ComboX/ComboY tables, so
                    ' the zero width and height leave control sizes unchanged.
                    LBL_Pipes_a.SetBounds(LabelX(3), LabelY(3), 0, 0, BoundsSpecified.X Or BoundsSpecified.Y)
                    LBL_Pipes_b.SetBounds(LabelX(1), LabelY(1), 0, 0, BoundsSpecified.X Or BoundsSpecified.Y)
                    LBL_Pipes_c.SetBounds(LabelX(2), LabelY(2), 0, 0, BoundsSpecified.X Or BoundsSpecified.Y)

                    CMB_Pipes_a.SetBounds(ComboX(3), ComboY(3), 0, 0, BoundsSpecified.X Or BoundsSpecified.Y)
                    CMB_Pipes_b.SetBounds(ComboX(1), ComboY(1), 0, 0, BoundsSpecified.X Or BoundsSpecified.Y)
                    CMB_Pipes_c.SetBounds(ComboX(2), ComboY(2), 0, 0, BoundsSpecified.X Or BoundsSpecified.Y)
                Case 1
                    LBL_Pipes_a.SetBounds(LabelX(0), LabelY(0), 0, 0, BoundsSpecified.X Or BoundsSpecified.Y)
                    LBL_Pipes_b.SetBounds(LabelX(2), LabelY(2), 0, 0, BoundsSpecified.X Or BoundsSpecified.Y)
                    LBL_Pipes_c.SetBounds(LabelX(3), LabelY(3), 0, 0, BoundsSpecified.X Or BoundsSpecified.Y)

                    CMB_Pipes_a.SetBounds(ComboX(0), ComboY(0), 0, 0, BoundsSpecified.X Or BoundsSpecified.Y)
                    CMB_Pipes_b.SetBounds(ComboX(2), ComboY(2), 0, 0, BoundsSpecified.X Or BoundsSpecified.Y)
                    CMB_Pipes_c.SetBounds(ComboX(3), ComboY(3), 0, 0, BoundsSpecified.X Or BoundsSpecified.Y)
                Case 2
                    LBL_Pipes_a.SetBounds(LabelX(1), LabelY(1), 0, 0, BoundsSpecified.X Or BoundsSpecified.Y)
                    LBL_Pipes_b.SetBounds(LabelX(3), LabelY(3), 0, 0, BoundsSpecified.X Or BoundsSpecified.Y)
                    LBL_Pipes_c.SetBounds(LabelX(0), LabelY(0), 0, 0, BoundsSpecified.X Or BoundsSpecified.Y)

                    CMB_Pipes_a.SetBounds(ComboX(1), ComboY(1), 0, 0, BoundsSpecified.X Or BoundsSpecified.Y)
                    CMB_Pipes_b.SetBounds(ComboX(3), ComboY(3), 0, 0, BoundsSpecified.X Or BoundsSpecified.Y)
                    CMB_Pipes_c.SetBounds(ComboX(0), ComboY(0), 0, 0, BoundsSpecified.X Or BoundsSpecified.Y)
                Case 3
                    LBL_Pipes_a.SetBounds(LabelX(2), LabelY(2), 0, 0, BoundsSpecified.X Or BoundsSpecified.Y)
                    LBL_Pipes_b.SetBounds(LabelX(0), LabelY(0), 0, 0, BoundsSpecified.X Or BoundsSpecified.Y)
                    LBL_Pipes_c.SetBounds(LabelX(1), LabelY(1), 0, 0, BoundsSpecified.X Or BoundsSpecified.Y)

                    CMB_Pipes_a.SetBounds(ComboX(2), ComboY(2), 0, 0, BoundsSpecified.X Or BoundsSpecified.Y)
                    CMB_Pipes_b.SetBounds(ComboX(0), ComboY(0), 0, 0, BoundsSpecified.X Or BoundsSpecified.Y)
                    CMB_Pipes_c.SetBounds(ComboX(1), ComboY(1), 0, 0, BoundsSpecified.X Or BoundsSpecified.Y)
            End Select
        End If

        ' Only the type is passed in, so the rotation and flip state reach the picture only
        ' through whatever GetArrangementDiagram reads itself.
        PIC_Diagram.Image = GetArrangementDiagram(TempType)

        If OnlyDiagram = False Then
            ' The flip button shows the Info colour while Flip is on and the normal button colour
            ' otherwise.
            If Flip = True Then
                BTN_Flip.BackColor = System.Drawing.SystemColors.Info
            Else
                BTN_Flip.BackColor = System.Drawing.SystemColors.ButtonFace
            End If

            LBL_Pipes_a.Visible = True
            CMB_Pipes_a.Visible = True

            LBL_Pipes_b.Visible = True
            CMB_Pipes_b.Visible = True

            LBL_Pipes_c.Visible = True
            CMB_Pipes_c.Visible = True
        End If
    End Sub
#End Region
End Class
