' Editing logic for a single pipe's property window: TransferPipeData copies control values into
' FormPipeObj, and the remaining handlers validate individual fields as the user types or leaves
' them. TransferPipeData fills empty fields with defaults and sets GraphicsChange whenever a
' display-affecting property changes, so the caller knows to redraw. On a failed check, the Leave
' handlers restore or clear the field, put focus back on it, select its text and set CloseFormFlag
' to False. State is shared through form fields: the total-loss handlers build TempLossDataString,
' which TransferPipeData later copies into the pipe, and DiameterChangeFlag is set on every
' diameter keystroke and checked when the diameter box is left. Option Compare Text makes every =
' and <> string comparison in this file case-insensitive.
Option Compare Text

Partial Friend Class PipeForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes every field on the form into FormPipeObj. ChangeTag decides whether the pipe number
    ''' is copied too. Empty boxes fall back to defaults: 1 for the design factors and parallel pipe
    ''' count, 0 for flow, losses and scaling, and "None" for units.
    ''' </summary>
    Private Sub TransferPipeData(ByVal ChangeTag As Boolean)

        Dim CPreviousDesignFactor As Single
        Dim CPreviousDesignFactorLosses As Single
        Dim CPreviousScalingFactor As Single
        Dim CPreviousSpecialCondition As Integer

        Dim minKeyCodes, maxKeyCodes As Integer
        Dim i As Integer
        Dim EquivLength As Single
        Dim TempNote As String
        Dim TempStr As String
        Dim TotalEquivLength As Single
        Dim PreviousNameNum As Integer
        Dim PreviousThickness As Integer
        Dim PreviousColor As System.Drawing.Color
        Dim ThisAlertValue As AFTListItem

        Dim CShowMessage As DialogResult
        Dim Flag As Boolean
        Dim OldCursor As System.Windows.Forms.Cursor
        Dim Temp As Single

        'turn off error checking
        If EXE_Mode Then On Error Resume Next

        ' Reset first, so that only changes made during this call can raise the redraw flag.
        GraphicsChange = False

        'Transfer data to FormPipeObj
        With FormPipeObj

            'Save pipe tag
            If ChangeTag Then
                ' The number is copied only when ChangeTag is set; TXT_PipeNumber_Leave has
                ' already checked the range and uniqueness of the typed value.
                .Number = CInteger(TXT_PipeNumber.Text, False)
            End If

            ' Asks only when the name is being changed away from the default "Pipe" while the name
            ' is hidden and the form is in normal usage. Because of Option Compare Text, "pipe"
            ' also counts as the default. A Yes ticks CHK_DisplayName, and the ShowNameNum step
            ' further down reads that box, so the prompt has to come first.
            If (.Name <> CMB_Name.Text) And (.Name = "Pipe") And (CHK_DisplayName.CheckState = System.Windows.Forms.CheckState.Unchecked) And (mvarFormUsage = specwinUsageEnum.specwinUsageNormal) Then
                'Confirm if pipe name should be turned on

                OldCursor = System.Windows.Forms.Cursor.Current
                ' The current cursor is saved and swapped for the default one while the prompt is
                ' open, then put back afterwards.
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

                TempNote = "Do you want to display the pipe name on the Workspace?"
                CShowMessage = COMMON.ShowMessage(TempNote, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                If CShowMessage = System.Windows.Forms.DialogResult.Yes Then
                    CHK_DisplayName.CheckState = System.Windows.Forms.CheckState.Checked
                End If

                System.Windows.Forms.Cursor.Current = OldCursor
            End If

            .Name = CMB_Name.Text
            ' Segments are cleared first so the typed length becomes the only segment. An empty
            ' length box leaves the pipe with no segments and units of "None".
            Call .ClearAllLengthSegments()
            If Not String.IsNullOrEmpty(TXT_Length.Text) Then
                .LengthUnits = CMB_Length.Text.Trim
                Call .AddLengthSegment(CSingle(TXT_Length.Text, False, False), 0)
                .BeginElevation = 0

            Else
                .LengthUnits = "None"
            End If

            Call TransferMSTandFrictionData(FormPipeObj, True)

            If Not String.IsNullOrEmpty(TXT_InitialFlow.Text) Then
                .InitialFlow = CDouble(TXT_InitialFlow.Text, False, False)
                .InitialFlowUnits = CMB_InitialFlowUnits.Text.Trim
                .InitialFlowType = CMB_FlowParameterType.AFTListSelectedValue
            Else
                .InitialFlow = 0
                .InitialFlowUnits = "None"
                .InitialFlowType = ParameterData.FlowType
            End If

            Call TransferHeatTransferData(FormPipeObj)

            'At this point all heat transfer data has been transfered from form to object
            'Call update heat transfer function to propogate data to all HT data objects
            'The propogation call is not inside the routine to prevent propogation if
            'a routine is called in another routine
            Call FormPipeObj.UpdateHTResistanceOrder()

            Call TransferOptimizationData()

            'Check if re-draw is needed
            CPreviousSpecialCondition = 0
            ' A SpecialCondition of -1 on the object is left untouched. Otherwise it becomes 0 for
            ' "None" and 1 for the other option. CPreviousSpecialCondition then doubles as a
            ' marker: it is set to -1 only when the value changed, and it is tested after the With
            ' block. For example, 0 becoming 1 sets the marker, which later sets GraphicsChange.
            If .SpecialCondition <> -1 Then
                CPreviousSpecialCondition = .SpecialCondition
                If OPT_SpecialCondition_None.Checked Then
                    .SpecialCondition = 0
                Else
                    .SpecialCondition = 1
                End If
                If CPreviousSpecialCondition <> .SpecialCondition Then
                    CPreviousSpecialCondition = -1
                End If
            End If

            ' ShowNameNum is a bit sum: 1 for number, 2 for name, 4 for size and 8 for schedule.
            ' For example, ticking number and size gives 1 + 4 = 5. Any difference from the
            ' previous sum requests a redraw.
            PreviousNameNum = .ShowNameNum
            .ShowNameNum = 0
            If (CHK_DisplayNumber.CheckState = System.Windows.Forms.CheckState.Checked) Then
                .ShowNameNum = 1
            End If
            If (CHK_DisplayName.CheckState = System.Windows.Forms.CheckState.Checked) Then
                .ShowNameNum = .ShowNameNum + 2
            End If
            If (CHK_DisplaySize.CheckState = System.Windows.Forms.CheckState.Checked) Then
                .ShowNameNum = .ShowNameNum + 4
                ' Size and schedule labels set GraphicsChange whenever they are ticked, even if
                ' the sum did not change.
                GraphicsChange = True
            End If
            If (CHK_DisplaySchedule.CheckState = System.Windows.Forms.CheckState.Checked) Then
                .ShowNameNum = .ShowNameNum + 8
                GraphicsChange = True
            End If
            If PreviousNameNum <> .ShowNameNum Then
                GraphicsChange = True
            End If

            ' -1 stands for the workspace default thickness; a customized thickness is the combo
            ' index plus one, so the first entry stores 1. If neither option is checked, the value
            ' is kept.
            PreviousThickness = .PipeThickness
            If OPT_SizeDefaults_Workspace.Checked Then
                .PipeThickness = -1
            ElseIf OPT_SizeDefaults_Customize.Checked Then
                .PipeThickness = CMB_PipeThickness.SelectedIndex + 1
            End If
            If PreviousThickness <> .PipeThickness Then
                GraphicsChange = True
            End If

            ' Color.Empty stands for the workspace default color, and a customized color is taken
            ' from the sample label's background.
            PreviousColor = .PipeColor
            If OPT_ColorDefaults_Workspace.Checked Then
                .PipeColor = System.Drawing.Color.Empty
            ElseIf OPT_ColorDefaults_Customize.Checked Then
                .PipeColor = LBL_PipeColor.BackColor
            End If
            If PreviousColor <> .PipeColor Then
                GraphicsChange = True
            End If

            ' Each design factor falls back to 1 when its box is empty.
            If Not String.IsNullOrEmpty(TXT_DesignFactorPipe.Text) Then
                .DesignFactor(0) = CSingle(TXT_DesignFactorPipe.Text, False, False)
            Else
                .DesignFactor(0) = 1
            End If
            If Not String.IsNullOrEmpty(TXT_DesignFactorPipeLosses.Text) Then
                .DesignFactorLosses = CSingle(TXT_DesignFactorPipeLosses.Text, False, False)
            Else
                .DesignFactorLosses = 1
            End If

            If Not String.IsNullOrEmpty(TXT_DesignFactorHeatTransfer.Text) Then
                .DesignFactorHeatTransfer = CSingle(TXT_DesignFactorHeatTransfer.Text, False, False)
            Else
                .DesignFactorHeatTransfer = 1
            End If

            ' The scaling factor is stored only when the box is ticked and has text; in every
            ' other case it is 0.
            If (CHK_Scaling.CheckState = System.Windows.Forms.CheckState.Checked) Then
                If Not String.IsNullOrEmpty(TXT_ScalingFactor.Text) Then
                    .ScalingFactor(0) = CSingle(TXT_ScalingFactor.Text, False, False)
                Else
                    .ScalingFactor(0) = 0
                End If
            Else
                .ScalingFactor(0) = 0
            End If

            If Not String.IsNullOrEmpty(TXT_ParallelPipes.Text) Then
                .NumParallelPipes = CInteger(TXT_ParallelPipes.Text, False)
            Else
                .NumParallelPipes = 1
            End If

            ' -1 means the pipe is not treated as partially full. This applies when the box is
            ' unticked or the percentage is empty.
            If (CHK_PartiallyFull.CheckState = System.Windows.Forms.CheckState.Unchecked Or String.IsNullOrEmpty(TXT_PartiallyFull.Text)) Then
                .PartialFullPct = -1
            Else
                .PartialFullPct = CSingle(TXT_PartiallyFull.Text, False, False)
            End If

            ' The alert list is rebuilt from scratch, so unticking an alert on the form removes it
            ' from the pipe.
            Call .ClearAllDesignAlerts()
            For Each ThisAlertValue In LST_DesignAlerts.CheckedItems
                Call .AddDesignAlert(ThisAlertValue.Value, 2)
            Next ThisAlertValue

            .Notes = RemoveNotesCRLF(TXT_Notes.Text, "", True)

            ' With no alternate method or with the 3K method, the pipe keeps a single loss total
            ' plus the loss string that the total-loss and detail handlers left in
            ' TempLossDataString.
            If (SystemData.AltLossFactorMethod = alternateLossMethodEnum.alternateLossMethodNone) Or (SystemData.AltLossFactorMethod = alternateLossMethodEnum.alternateLossMethod3K) Then
                If Not String.IsNullOrEmpty(TXT_TotalLosses.Text) Then
                    .Losses = CSingle(TXT_TotalLosses.Text, False, False)
                Else
                    .Losses = 0
                End If
                If Not String.IsNullOrEmpty(TempLossDataString) Then
                    .PipeLossString = TempLossDataString
                Else
                    .PipeLossString = ""
                End If
            Else
                'Update length & total equiv length of pipe object
                Call Update_Pipe_EquivLengths_In_Form()

                .Losses = 0
                .PipeLossString = ""

                i = 0
                ' ReDim(7) creates slots 0 to 7: slot 0 holds the user-entered length and slots 1
                ' to 7 hold grid rows 1 to 7. i counts how many types are in use.
                ReDim .PipeEquivLengthTableQuantities(7)

                If Not String.IsNullOrEmpty(TXT_EquivLength_User.Text) Then
                    ' The user entry counts only when it is above 0. An empty box leaves slot 0 at
                    ' the 0 set by ReDim.
                    If CSingle(TXT_EquivLength_User.Text, False, False) > 0 Then
                        i = i + 1
                        .PipeEquivLengthTableQuantities(0) = CSingle(TXT_EquivLength_User.Text, False, False)
                    Else
                        .PipeEquivLengthTableQuantities(0) = 0
                    End If
                End If

                ' minKeyCodes is used here as the grid row index. Any non-empty cell is counted,
                ' even one holding 0. For example, a user length of 5 with only rows 2 and 4
                ' filled gives NumberOfEquivLengthTypes = 3.
                For minKeyCodes = 1 To 7
                    TempStr = CStr(GRD_Equivalent_Lengths.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, minKeyCodes, 1))
                    If Not String.IsNullOrEmpty(TempStr) Then
                        i = i + 1
                        .PipeEquivLengthTableQuantities(minKeyCodes) = CSingle(TempStr, False, False)
                    Else
                        .PipeEquivLengthTableQuantities(minKeyCodes) = 0
                    End If
                Next
                .NumberOfEquivLengthTypes = i
                If Not String.IsNullOrEmpty(TXT_EquivLength_Total.Text) Then
                    TotalEquivLength = CSingle(TXT_EquivLength_Total.Text, False, False)
                Else
                    TotalEquivLength = 0
                End If
                ' The English method stores the total as typed. Every other method in this branch
                ' multiplies it by the factor Convert_To_Feet returns for "meters".
                If (SystemData.AltLossFactorMethod = alternateLossMethodEnum.alternateLossMethodEquivLength_English) Then
                    .PipeTotalEquivLengthFeet = TotalEquivLength
                Else
                    .PipeTotalEquivLengthFeet = Convert_To_Feet("meters") * TotalEquivLength
                End If
            End If

            ' Both angles start at -1, so they stay unset when static pressure boundaries are
            ' unavailable or the downstream box is unticked.
            .StaticBoundaryAngle = -1
            .StaticBoundaryAngleDownstream = -1
            If PipeStaticPressureBoundaryAvailable Then
                ' Upstream, static pressure stores the angle with no momentum mixing, and momentum
                ' mixing stores the angle with the mixing flag at -1. With neither option, the
                ' angle is -1 and mixing is 0.
                If OPT_UpstreamSpecialLoss_UseStaticPress.Checked Then
                    .StaticBoundaryAngle = CSingle(TXT_AngleUpstream.Text, False, False)
                    .MomentumMixingLossUpstream = 0
                ElseIf OPT_UpstreamSpecialLoss_UseMomentumMix.Checked Then
                    .StaticBoundaryAngle = CSingle(TXT_AngleUpstream.Text, False, False)
                    .MomentumMixingLossUpstream = -1
                Else
                    .StaticBoundaryAngle = -1
                    .MomentumMixingLossUpstream = 0
                End If
                Select Case CHK_UseStaticDownstream.CheckState
                    Case System.Windows.Forms.CheckState.Checked
                        .StaticBoundaryAngleDownstream = CSingle(TXT_AngleDownstream.Text, False, False)
                End Select
            End If

        End With

        ' The special-condition marker is checked here, after the With block, so a change in
        ' condition also requests a redraw.
        If CPreviousSpecialCondition = -1 Then
            GraphicsChange = True
        End If

    End Sub

    ''' <summary>
    ''' Skipped while the form is loading. Otherwise it refreshes the content of the newly shown tab
    ''' and the indicators on the other tabs.
    ''' </summary>
    Private Sub TAB_Specs_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles TAB_Specs.SelectedPageChanged

        If LoadFlag Then Exit Sub

        If TAB_Status.IsSelected Then UpdateStatusList()

        'Check equiv length table
        If TAB_FittingsAndLosses.IsSelected And ((SystemData.AltLossFactorMethod = alternateLossMethodEnum.alternateLossMethodEquivLength_English) Or (SystemData.AltLossFactorMethod = alternateLossMethodEnum.alternateLossMethodEquivLength_Metric)) Then
            Update_Pipe_EquivLengths_In_Form()
        End If

        CheckAdditionalLossesOnTab()
        CheckHeatTransferOnTab()
        CheckInsulationOnTab()
        CheckOptionalDataOnTab()
        CheckDesignAlertsOnTab()

    End Sub

    ''' <summary>
    ''' When roughness comes from the database and an MST is selected, the selection is collapsed so
    ''' that a click does not highlight the text.
    ''' </summary>
    Private Sub TXT_Friction_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles TXT_Friction.MouseUp

        If OPT_FrictionDatabase_Database.Checked And IsMSTSelected() Then
            TXT_Friction.SelectionLength = 0
        End If
    End Sub

    ''' <summary>
    ''' Every edit marks the diameter as changed; TXT_InnerDiameter_Leave checks this flag before it
    ''' calls DiaChngEffect again.
    ''' </summary>
    Private Sub TXT_InnerDiameter_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_InnerDiameter.TextChanged

        'turn off error checking
        If EXE_Mode Then On Error Resume Next

        DiameterChangeFlag = True
        Call DiaChngEffect()

    End Sub

    Private Sub TXT_InnerDiameter_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TXT_InnerDiameter.KeyPress

        Dim KeyAscii As Integer = Convert.ToInt32(eventArgs.KeyChar)

        Dim TempString As System.Text.StringBuilder

        'turn off error checking
        If EXE_Mode Then On Error Resume Next

        ' For any material index above 0, the handler returns here before the geometry check, and
        ' the keystroke passes through as received.
        If CMB_Material.SelectedIndex > 0 Then
            'disallow entry of inner pipe diameter unless material is "other"
            Exit Sub
        End If

        'People are confused when keying in values for non cylindrical geometries
        'Send a message saying that values cannot be keyed in
        Select Case getGeometryIndex()
            ' For geometries 1 and 2, the hydraulic diameter is derived from other inputs. The key
            ' is therefore refused, the box is cleared and the value is recomputed.
            Case 1, 2
                TempString = New System.Text.StringBuilder
                TempString.Append("The Hydraulic Diameter cannot be specfied directly. To " & _
                                  "determine the Hydraulic Diameter, enter the")

                If getGeometryIndex() = 1 Then
                    TempString.Append(" Outer Pipe ID and Inner Pipe OD.")
                Else
                    TempString.Append(" Flow Area and Wetted Perimeter.")
                End If
                Call COMMON.ShowMessage(TempString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

                ' A zero key code marks the keystroke as swallowed; the lines at the end write it
                ' back and set Handled.
                KeyAscii = 0

                TXT_InnerDiameter.Text = ""
                ' The non-cylinder leave handler is called directly so that the hydraulic diameter
                ' is rebuilt from the geometry fields after the box was cleared.
                TXT_NonCylinder1_Leave(TXT_NonCylinder1, New System.EventArgs())

        End Select

        eventArgs.KeyChar = Convert.ToChar(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub TXT_InnerDiameter_Leave(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles TXT_InnerDiameter.Leave

        'turn off error checking
        If EXE_Mode Then On Error Resume Next

        Dim Cnvt_NonCylinder1_to_Feet As Single
        Dim Cnvt_Inner_to_Feet As Single
        Dim TempMessage As String

        ' Clears any error left in Err before validation starts.
        Err.Clear()

        'Check for out of bound & invalid values
        If (Not String.IsNullOrEmpty(TXT_InnerDiameter.Text)) Then

            Dim NFlag As Boolean
            ' The diameter must be strictly greater than 0, with no upper limit. NFlag is returned
            ' by reference and signals that the check failed.
            Call CheckParameterMagnitude(TXT_InnerDiameter, "Diameter", 0, magnitudeValueTypeEnum.minValueIsExclusive, 0, magnitudeValueTypeEnum.maxValueIsNone, NFlag, False)
            If NFlag Then GoTo TXT_InnerDiameter_Leave_Error

            ' For geometry 3, the tube diameter and coil diameter are both converted to feet and
            ' compared. Equal values are rejected too: with both in the same units, a tube of 0.5
            ' and a coil of 0.5 fail.
            If (getGeometryIndex() = 3) And Not (String.IsNullOrEmpty(TXT_NonCylinder1.Text)) Then
                Cnvt_NonCylinder1_to_Feet = Convert_To_Feet(CMB_NonCylinder1Units.Text)
                Cnvt_Inner_to_Feet = Convert_To_Feet(CMB_InnerDiameterUnits.Text)

                If (Cnvt_Inner_to_Feet * CSingle(TXT_InnerDiameter.Text, False, False) >= Cnvt_NonCylinder1_to_Feet * CSingle(TXT_NonCylinder1.Text, False, False)) Then
                    TempMessage = "A tube diameter greater than a coil diameter is not physically meaningful. Please"
                    TempMessage = TempMessage & " select a tube diameter that is smaller than the coil diameter."
                    GoTo TXT_InnerDiameter_Leave_Error
                End If
            End If
        End If

        'If no error
        If DiameterChangeFlag Then Call DiaChngEffect()

        Exit Sub


' A negative entry, such as -3, has its sign flipped to 3; any other bad entry is cleared. The box
' then regains focus with its text selected, and CloseFormFlag keeps the form open.
TXT_InnerDiameter_Leave_Error:

        If Not String.IsNullOrEmpty(TempMessage) Then Call COMMON.ShowMessage(TempMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

        With TXT_InnerDiameter
            If CSingle(.Text, False, False) < 0 Then
                .Text = ToSTR(-CSingle(.Text, False, False))
            Else
                .Text = ""
            End If
            If (.Enabled) And (.Visible) Then .Focus()
            .SelectionStart = 0
            .SelectionLength = .Text.Length
        End With

        CloseFormFlag = False

    End Sub

    Private Sub TXT_InnerDiameter_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles TXT_InnerDiameter.MouseUp
        'turn off error checking
        If EXE_Mode Then On Error Resume Next

        ' When a pipe type is selected in an enabled type combo, the click collapses the selection
        ' in the diameter box.
        If (CMB_Type.SelectedIndex >= 0) And (CMB_Type.Enabled = True) Then
            TXT_InnerDiameter.SelectionLength = 0
        End If

    End Sub

    Private Sub TXT_NonCylinder1_Leave(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles TXT_NonCylinder1.Leave

        'turn off error checking
        If EXE_Mode Then On Error Resume Next

        'Update hydraulic diameter
        Call UpdateHydraulicDiameter()

    End Sub

    Private Sub TXT_NonCylinder2_Leave(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles TXT_NonCylinder2.Leave

        'turn off error checking
        If EXE_Mode Then On Error Resume Next

        'Update hydraulic diameter
        Call UpdateHydraulicDiameter()

    End Sub

    Private Sub TXT_Notes_Leave(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles TXT_Notes.Leave
        CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)
    End Sub

    ''' <summary>
    ''' Validates the pipe label when focus leaves. An empty box restores the current number.
    ''' Non-integers, values outside 1 to 99999 and labels already used in any scenario are
    ''' rejected.
    ''' </summary>
    Private Sub TXT_PipeNumber_Leave(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles TXT_PipeNumber.Leave

        'Check for out of bound & invalid values
        Dim CAnswer As System.Windows.Forms.DialogResult
        Dim TempMessage As String
        Dim CheckValue As Integer
        Dim CloseFormNow As Boolean = False

        If String.IsNullOrEmpty(TXT_PipeNumber.Text) Then
            TXT_PipeNumber.Text = ToSTR(PipeObj(CurrentPipeIndex).Number)
            Exit Sub
        End If

        'Check if value is integer
        CheckValue = CInteger(TXT_PipeNumber.Text, False)
        If Err.Number > 0 Then
            TempMessage = "Only integers are allowed for pipe label numbers. Please select a new pipe label."
            Call TXT_PipeNumber_Leave_Error(True, TempMessage)
            Exit Sub
        End If

        If CInteger(TXT_PipeNumber.Text, False) < 1 Or CInteger(TXT_PipeNumber.Text, False) > 99999 Then
            TempMessage = "All pipe numbers must be integers between 1 and " & CStr(99999) & ". Please select a new pipe number."
            Call TXT_PipeNumber_Leave_Error(True, TempMessage)
            Exit Sub
        End If

        ' The text is rewritten through CInteger and ToSTR, so the later comparison and the stored
        ' number use the same form.
        TXT_PipeNumber.Text = ToSTR(CInteger(TXT_PipeNumber.Text, False))
        CheckValue = CInteger(TXT_PipeNumber.Text, False)

        ' Keeping the pipe's own number needs no registry check.
        If CheckValue = PipeObj(CurrentPipeIndex).Number Then
            'If the same as the previous value then exit subroutine,
            'do nothing.
            Exit Sub
        End If

        If Not PipeTagRegister.IsTagOKToUse(CheckValue) Then
            TempMessage = "A pipe has already been assigned '" & TXT_PipeNumber.Text.Trim & "' as a label number in one or more scenarios." & vbNewLine
            TempMessage = TempMessage & "Please select one that is not currently being used."
            Call TXT_PipeNumber_Leave_Error(True, TempMessage)
            Exit Sub
        End If

        'Give warning about disconnect if the object exists in a parent scenario
        If PipeTagRegister.IsTagUsedInAParentScenario(PipeObj(CurrentPipeIndex).Number) Then
            TempMessage = "This pipe exists in one or more parent scenarios. If you change " & _
                "the pipe number all pipe data will become permanently disconnected from " & _
                "the parent scenario." & vbNewLine & vbNewLine & _
                "Do you want to change the pipe number here?"

            CAnswer = COMMON.ShowMessage(TempMessage, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button2, Nothing)
            If CAnswer = Windows.Forms.DialogResult.No Then
                Call TXT_PipeNumber_Leave_Error(False)
                Exit Sub
            End If
        End If

    End Sub

    ''' <summary>
    ''' Puts the current pipe's number back, refocuses the box and selects its text. ShowMsg is
    ''' False when the user declined the change, so no second message appears.
    ''' </summary>
    Private Sub TXT_PipeNumber_Leave_Error(ByVal ShowMsg As Boolean, Optional ByVal msg As String = "")

        If ShowMsg AndAlso Not String.IsNullOrEmpty(msg) Then Call COMMON.ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

        With TXT_PipeNumber
            .Text = ToSTR(PipeObj(CurrentPipeIndex).Number)
            If (.Enabled) And (.Visible) Then .Focus()
            .SelectionStart = 0
            .SelectionLength = .Text.Length
        End With

        CloseFormFlag = False

    End Sub

    ''' <summary>
    ''' Checks roughness or friction values when focus leaves. Non-numeric text is refused, and
    ''' valid text is rewritten through ToSTR.
    ''' </summary>
    Private Sub TXT_Friction_Leave(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles TXT_Friction.Leave

        Dim CTemp As Single
        Dim TempMessage As String

        'Check for out of bound & invalid values
        With TXT_Friction
            If Not String.IsNullOrEmpty(.Text) Then
                If Not Single.TryParse(.Text, CTemp) Then

                    TempMessage = "Only real numbers are allowed for pipe roughness values. Please enter a new roughness."
                    Call TXT_Friction_Leave_Error(CTemp, TempMessage)
                    Exit Sub
                Else
                    .Text = ToSTR(CSingle(.Text, False, False))

                    ' Friction types 4 and 3 require a value above 0; every other type accepts 0
                    ' but rejects negatives. For example, 0 is rejected with type 4 and accepted
                    ' with other types.
                    If CTemp <= 0 And CMB_FrictionType.AFTListSelectedValue = 4 Then

                        TempMessage = "Negative or zero friction factor values are not accepted. Please enter a new friction factor that has a positive value."
                        Call TXT_Friction_Leave_Error(CTemp, TempMessage)
                        Exit Sub
                    ElseIf CTemp <= 0 And CMB_FrictionType.AFTListSelectedValue = 3 Then
                        TempMessage = "Negative or zero Hazen-Williams factors factor values are not accepted. Please enter a new Hazen-Williams factor that has a positive value."
                        Call TXT_Friction_Leave_Error(CTemp, TempMessage)
                        Exit Sub
                    ElseIf CTemp < 0 Then
                        TempMessage = "Negative roughness values are not physically meaningful. Please select a new roughness value."
                        Call TXT_Friction_Leave_Error(CTemp, TempMessage)
                        Exit Sub
                    End If
                End If

            End If

        End With

    End Sub

    ''' <summary>
    ''' When TryParse failed, TestSingle is 0, so the box is cleared; a negative value has its sign
    ''' flipped instead.
    ''' </summary>
    Private Sub TXT_Friction_Leave_Error(ByRef TestSingle As Single, ByVal msg As String)

        Call COMMON.ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

        With TXT_Friction
            If TestSingle < 0 Then
                .Text = ToSTR(-TestSingle)
            Else
                .Text = ""
            End If
            If (.Enabled) And (.Visible) Then .Focus()
            .SelectionStart = 0
            .SelectionLength = .Text.Length
        End With

        CloseFormFlag = False

    End Sub

    ''' <summary>
    ''' Before the total-loss box is typed into, any detailed fitting data is either discarded or
    ''' kept, and keeping it rejects the keystroke.
    ''' </summary>
    Private Sub TXT_TotalLosses_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles TXT_TotalLosses.KeyDown
        'Prompt user prior to entered detail loss data into the text box
        Dim KeyCode As Integer
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        Dim CAnswer As System.Windows.Forms.DialogResult
        Dim TempMessage As String
        KeyCode = eventArgs.KeyCode

        Try
            'Check if key code is a shift ctrl or alt key code or a function key or tab key
            If KeyCode = 9 Or KeyCode = 16 Or KeyCode = 17 Or KeyCode = 18 Or (KeyCode >= 112 And KeyCode <= 127) Then Exit Sub

            'If only one entry that is the "Added K value" don't give a message. This is the detail value feature
            If LST_Summary.Items.Count = 2 AndAlso LST_Summary.AFTList(1).Name.Contains("Added K value") Then
                'possibel issue with list box scroll not working properly
                LST_Summary.BindStart()
                LST_Summary.BindEnd()
                FormPipeObj.Losses = 0
                FormPipeObj.PipeLossString = ""
                TempLossDataString = ""
            Else

                'If data exists give a message and get users input
                If LST_Summary.Items.Count > 0 Then

                    TempMessage = "Detailed fitting & loss values currently exist. Do you want to discard those values?"

                    CAnswer = COMMON.ShowMessage(TempMessage, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    ' No suppresses the key, restores the pipe's stored total and keeps the form
                    ' open. Yes zeroes the losses, the loss string and TempLossDataString.
                    If CAnswer = Windows.Forms.DialogResult.No Then
                        'Do this if NO is chosen reset the loss coefficient to current data value
                        KeyCode = 0
                        eventArgs.SuppressKeyPress = True
                        TXT_TotalLosses.Text = ToSTR(FormPipeObj.Losses)
                        CloseFormFlag = False
                        Exit Sub
                    ElseIf CAnswer = Windows.Forms.DialogResult.Yes Then
                        LST_Summary.BindStart()
                        LST_Summary.BindEnd()
                        FormPipeObj.Losses = 0
                        FormPipeObj.PipeLossString = ""
                        TempLossDataString = ""
                    End If
                End If
            End If

        Catch ex As Exception
            COMMON.ShowMessage(ex, Me, "")

        End Try
    End Sub

    ''' <summary>
    ''' Validates the loss total when focus leaves. Non-numeric and negative values are rejected,
    ''' and valid text is rewritten through ToSTR.
    ''' </summary>
    Private Sub TXT_TotalLosses_Leave(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles TXT_TotalLosses.Leave

        Dim CTemp As Single
        Dim TempMessage As String

        With TXT_TotalLosses
            If Not String.IsNullOrEmpty(.Text) Then
                If Not Single.TryParse(.Text, CTemp) Then

                    TempMessage = "Only real numbers are allowed for loss factor values. Please enter a new loss factor."
                    Call TXT_TotalLosses_Leave_Error(CTemp, TempMessage)
                    Exit Sub
                End If
                .Text = ToSTR(CTemp)

                'Check for out of bound & invalid values
                If CTemp < 0 Then
                    TempMessage = "Negative loss factor values are not physically meaningful. Please select a loss factor that has a positive value."
                    Call TXT_TotalLosses_Leave_Error(CTemp, TempMessage)
                    Exit Sub
                End If

            End If

            ' With no detail entries and a total above 0, a one-entry loss string is built in the
            ' form 800:1:<value>:-1. TransferPipeData copies it into the pipe under the none or 3K
            ' methods.
            If (LST_Summary.Items.Count = 0 And CSingle(TXT_TotalLosses.Text, False, False) > 0) Then
                TempLossDataString = ToSTR(800) & ":1:" & CDecimalWrite(TXT_TotalLosses.Text) & ":-1"
            End If

        End With

        CheckAdditionalLossesOnTab()

    End Sub

    ''' <summary>
    ''' A negative total has its sign flipped, and anything else is cleared. The box regains focus
    ''' with its text selected, and CloseFormFlag keeps the form open.
    ''' </summary>
    Private Sub TXT_TotalLosses_Leave_Error(ByRef TestSingle As Single, ByVal msg As String)

        Call COMMON.ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

        With TXT_TotalLosses
            If TestSingle < 0 Then
                .Text = ToSTR(-TestSingle)
            Else
                .Text = ""
            End If
            If (.Enabled) And (.Visible) Then .Focus()
            .SelectionStart = 0
            .SelectionLength = .Text.Length
        End With

        CloseFormFlag = False

    End Sub

End Class
