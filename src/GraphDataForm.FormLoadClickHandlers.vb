' Lays out the graph-options form, sets it up as read-only on load, and handles changes to its
' option controls. ResizeMe sizes the tab control to fit the panel on the selected tab page, then
' places the apply panel and the error label. It runs when the form is shown and whenever a
' collapsible parameter label collapses. Most input handlers call ValidateMe and then set
' DirtySet. The forces check list and forces grid mirror each other: list item i is grid row i+1.
' Option Compare Text makes string comparisons, including the Select Case on item names, ignore
' case.
Option Compare Text

Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.Utils
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class GraphDataForm
    Inherits Form

    ''' <summary>
    ''' Resizes the parameter trees first, then does the rest inside SuspendLayout. Modal forms let
    ''' the tab control fill the form. Otherwise the tab control gets a fixed location and a size
    ''' worked out from the selected page's panel. After that, both paths show the first error
    ''' message and fix the parameter column widths.
    ''' </summary>
    Public Sub ResizeMe()
        Dim ctrl As Control = Nothing
        tvw_ProfileParameters.ResizeTree()
        tvw_TransientPipeParameters.ResizeTree()
        tvw_TransientJunctionParameters.ResizeTree()
        tvw_XTSParameters.ResizeTree()
        tvw_PVSMultiPump.ResizeTree()
        Try
            SuspendLayout()

            ' Each Panel found overwrites ctrl, so the last direct-child Panel of the selected
            ' page wins. If the page has no Panel, ctrl stays Nothing and the height falls back to
            ' the form height.
            For Each OCtrl As Control In CType(tab_Specs.SelectedTabPage, Control).Controls
                If TypeOf OCtrl Is Panel Then
                    ctrl = OCtrl
                End If
            Next
            If Modal Then
                tab_Specs.Dock = DockStyle.Fill
                tab_Specs.BringToFront()
                pnlBottom.Height = 42
                tab_Specs.Height = pnlBottom.Top - 5 - tab_Specs.Top
                pnl_Apply.Visible = True
                pnl_Apply.Width = 200
                ' Centres the apply panel. With a client width of 800 and a panel width of 200,
                ' Left = 400 - 100 = 300. The division gives a Double, which is converted back to
                ' Integer on assignment.
                pnl_Apply.Left = (ClientRectangle.Width / 2) - (pnl_Apply.Width / 2)
                Me.BringToFront()
                ' Skips the non-modal size calculation but still runs the error-label and
                ' column-width steps below.
                GoTo pastcalc
            Else
                If Not Me.BackColor.Equals(FORMMDI.BackColor) Then BackColor = FORMMDI.BackColor

                If tab_Specs.Dock <> DockStyle.None Then
                    tab_Specs.Dock = DockStyle.None
                End If
                ' Left is -1 and the width below is the form width + 6, so the tab control's
                ' borders sit just outside the form edges.
                If tab_Specs.Top <> 8 Or tab_Specs.Left <> -1 Then
                    tab_Specs.Location = New Point(-1, 8)
                End If


                pnl_Apply.Visible = True
                pnl_Apply.Width = 100
                pnl_Apply.Left = (ClientRectangle.Width / 2) - (pnl_Apply.Width / 2)


                Dim newWidth As Integer
                Dim newHeight As Integer
                newWidth = Me.Width + 6
                If ctrl Is Nothing Then
                    ' With no panel to measure, the tab fills the form less a 42-pixel bottom
                    ' strip, plus 2 pixels of overlap.
                    newHeight = Me.Height - 42 + 2

                    pnlBottom.Height = 42
                    ' The enabled case keeps the 42-pixel strip. A disabled form makes room for
                    ' lbl_Stacked, but newHeight is not reduced.
                    If Enabled Then
                    Else

                        pnlBottom.Height = 42 + lbl_Stacked.Height

                    End If
                Else
                    ' ctrlright is the bottom edge the page content needs: page top + panel height
                    ' + top and bottom padding + a 10-pixel margin. For example, with top 20,
                    ' panel 300 and padding 4/4, ctrlright = 338.
                    Dim ctrlright As Integer = tab_Specs.SelectedTabPage.Top + ctrl.Height + tab_Specs.SelectedTabPage.Padding.Top
                    ctrlright += tab_Specs.SelectedTabPage.Padding.Bottom + 10
                    If Enabled Then

                        ' If the content would run into the 42-pixel bottom strip, the tab is
                        ' capped at the form height. If not, the tab ends at the content and
                        ' pnlBottom takes the rest. With form height 500 and ctrlright 338, the
                        ' tab is 340 high and pnlBottom is 162.
                        If ctrlright > Height - 42 Then

                            newHeight = Me.Height - 42 + 2
                            pnlBottom.Height = 42

                        Else

                            newHeight = ctrlright + 2
                            pnlBottom.Height = Me.Height - ctrlright
                        End If

                    Else
                        ' A disabled form with the stacked label visible also reserves the label's
                        ' height, both in the cap test and in the bottom panel.
                        If lbl_Stacked.Visible Then
                            If ctrlright > Height - 42 - lbl_Stacked.Height Then

                                newHeight = Me.Height - 42 + 2 - lbl_Stacked.Height
                                pnlBottom.Height = 42 + lbl_Stacked.Height

                            Else

                                newHeight = ctrlright + 2
                                pnlBottom.Height = Me.Height - ctrlright
                            End If
                        Else

                            If ctrlright > Height - 42 Then

                                newHeight = Me.Height - 42 + 2
                                pnlBottom.Height = 42

                            Else

                                newHeight = ctrlright + 2
                                pnlBottom.Height = Me.Height - ctrlright
                            End If
                        End If
                    End If
                End If

                ' Assigns Size only when it changed, to avoid a needless layout pass.
                If tab_Specs.Width <> newWidth Or tab_Specs.Height <> newHeight Then
                    tab_Specs.Size = New Size(newWidth, newHeight)
                End If
                Me.BringToFront()
                pnlBottom.BringToFront()
            End If
pastcalc:


            ' Clears any error icon from the last pass before deciding whether to show one again.
            ErrorProvider1.SetError(pnl_Apply, "")

            ' An error is shown only when messages exist and the label is visible. With more than
            ' two scenarios selected, the text stays empty.
            If FORMGraph.ErrorMessages.Count > 0 And lbl_Error.Visible Then
                lbl_Error.Text = ""

                If ScenarioIDXsSelected.Count > 2 Then

                    lbl_Error.Text = ""
                Else

                    lbl_Error.Text = FORMGraph.ErrorMessages(0)

                End If

                lbl_Error.AutoSize = True
                lbl_Error.Dock = DockStyle.Top
                ' A maximum width equal to the tab width with height 0 makes the AutoSize label
                ' wrap long messages instead of growing sideways.
                lbl_Error.MaximumSize = New Size(tab_Specs.Width, 0)
                If Modal Then
                    ' In a modal form the label moves onto the current tab page, docked at its
                    ' top.
                    CType(tab_Specs.SelectedTabPage, Control).Controls.Add(lbl_Error)
                    lbl_Error.BringToFront()
                Else
                    lbl_Error.Dock = DockStyle.Top
                    lbl_Error.Padding = New Padding(4)

                    lbl_Error.Top = pnl_Apply.Top + pnl_Apply.Height
                    lbl_Error.AutoSize = True
                    lbl_Error.BringToFront()

                    ' In a non-modal form the same text is also attached to the apply panel as an
                    ' error icon at its top right, 8 pixels out.
                    ErrorProvider1.SetError(pnl_Apply, lbl_Error.Text)
                    ErrorProvider1.SetIconAlignment(pnl_Apply, ErrorIconAlignment.TopRight)
                    ErrorProvider1.SetIconPadding(pnl_Apply, 8)


                End If
            End If
            tvw_TransientPipeParameters.clParameter.OptionsColumn.FixedWidth = True
            tvw_TransientJunctionParameters.clParameter.OptionsColumn.FixedWidth = True
            ' The parameter columns keep a fixed width that tracks the time-frame labels, less 12
            ' pixels.
            tvw_TransientPipeParameters.clParameter.Width = lbl_TransientPipeTimeFrame.Width - 12
            tvw_TransientJunctionParameters.clParameter.Width = lbl_TransientJunctionsTimeFrame.Width - 12



        Catch ex As Exception

        Finally
            ' Resumes layout on every path, including the modal GoTo path and after a caught
            ' exception, so SuspendLayout is always balanced.
            ResumeLayout()


        End Try
    End Sub

    Friend Property GraphParametersString As String
    ''' <summary>
    ''' Applies fonts and reloads data, then shows the form as read-only: the apply button and panel
    ''' are hidden and a centred red notice fills Panel5. ResizeMe, run later on Shown, sets
    ''' pnl_Apply visible again.
    ''' </summary>
    Private Sub GraphDataForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetFonts(Me)
        ReLoad()
        btn_Apply.Visible = False
        Dim lbl_Apply As New Label
        lbl_Apply.ForeColor = Color.Red
        lbl_Apply.Text = "READ-ONLY INFORMATION"
        lbl_Apply.AutoSize = False
        lbl_Apply.Dock = DockStyle.Fill
        lbl_Apply.TextAlign = ContentAlignment.MiddleCenter
        pnl_Apply.Visible = False
        Panel5.Controls.Add(lbl_Apply)
        lbl_Apply.BringToFront()

    End Sub

    Private Sub ControlsClick(sender As Object, e As EventArgs)

    End Sub
    ''' <summary>
    ''' Walks every control in tab order, starting from the form, and hooks Click to ControlsClick,
    ''' skipping labels and panels. The loop ends when GetNextControl returns Nothing.
    ''' </summary>
    Private Sub InitializeClickHandlers()

        Dim vcrSource As Control = Me
        Do
            vcrSource = Me.GetNextControl(vcrSource, True)
            If vcrSource Is Nothing Then Exit Do

            If TypeOf vcrSource Is Label Or TypeOf vcrSource Is Panel Then
                Continue Do
            End If
            ' Removing before adding keeps exactly one subscription per control, even if this runs
            ' more than once.
            RemoveHandler vcrSource.Click, AddressOf ControlsClick
            AddHandler vcrSource.Click, AddressOf ControlsClick


        Loop

    End Sub


    ''' <summary>
    ''' Loads the Y-unit list that matches the chosen pressure parameter by its item name. Only the
    ''' two Total parameters may show the pump curve, and only if SlurryPumpsExistAllHaveCurves.
    ''' Every other case unchecks and disables it. SEC also unchecks and disables the water curve.
    ''' Im/Jm leave the water curve's state as it was.
    ''' </summary>
    Private Sub cmb_SlurryPressureParameter_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_SlurryPressureParameter.SelectedIndexChanged
        ' An index of -1 means the selection was cleared, so there is no item name to read.
        If cmb_SlurryPressureParameter.SelectedIndex = -1 Then Return


        Select Case cmb_SlurryPressureParameter.SelectedItem.name
            Case "Head Frictional"
                UNITS.Load_Length_Units(cmb_SlurryYUnits)
                chk_SlurryShowPumpCurve.CheckState = CheckState.Unchecked
                chk_SlurryShowPumpCurve.Enabled = False
                chk_SlurryShowWaterCurve.Enabled = True
            Case "Head Total"
                UNITS.Load_Length_Units(cmb_SlurryYUnits)
                chk_SlurryShowPumpCurve.Enabled = SlurryPumpsExistAllHaveCurves
                chk_SlurryShowWaterCurve.Enabled = True
            Case "Im", "Jm"
                UNITS.Load_HeadGradient_Units(cmb_SlurryYUnits)
                chk_SlurryShowPumpCurve.CheckState = CheckState.Unchecked
                chk_SlurryShowPumpCurve.Enabled = False
            Case "Pressure Frictional"
                UNITS.Load_PressureDifferential_Units(cmb_SlurryYUnits)
                chk_SlurryShowPumpCurve.CheckState = CheckState.Unchecked
                chk_SlurryShowPumpCurve.Enabled = False
                chk_SlurryShowWaterCurve.Enabled = True
            Case "Pressure Total"
                UNITS.Load_PressureDifferential_Units(cmb_SlurryYUnits)
                chk_SlurryShowPumpCurve.Enabled = SlurryPumpsExistAllHaveCurves
                chk_SlurryShowWaterCurve.Enabled = True
            Case "SEC"
                UNITS.Load_SEC_Units(cmb_SlurryYUnits)
                chk_SlurryShowPumpCurve.CheckState = CheckState.Unchecked
                chk_SlurryShowPumpCurve.Enabled = False
                chk_SlurryShowWaterCurve.CheckState = CheckState.Unchecked
                chk_SlurryShowWaterCurve.Enabled = False
            Case "Tau"
                UNITS.Load_PressureAbsolute_Units(cmb_SlurryYUnits)
                chk_SlurryShowPumpCurve.CheckState = CheckState.Unchecked
                chk_SlurryShowPumpCurve.Enabled = False
                chk_SlurryShowWaterCurve.Enabled = True
        End Select
        ' Validation runs after the units and check boxes are set, so it sees their final state.
        ValidateMe()

        DirtySet = True
    End Sub

    ''' <summary>
    ''' Loads the X-unit list for the chosen flow parameter. The inverse-time label is hidden first
    ''' so that only 8V/D, which uses time units shown as inverse time, leaves it visible.
    ''' </summary>
    Private Sub cmb_SlurryFlowParameter_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_SlurryFlowParameter.SelectedIndexChanged
        If cmb_SlurryFlowParameter.SelectedIndex = -1 Then Return

        lbl_SlurryInverseTime.Visible = False
        Select Case cmb_SlurryFlowParameter.SelectedItem.name
            Case "Mass Flowrate"
                UNITS.Load_MassFlowRate_Units(cmb_SlurryXUnits)
            Case "Velocity"
                UNITS.Load_Velocity_Units(cmb_SlurryXUnits)
            Case "Volumetric Flowrate"
                UNITS.Load_VolumetricFlowRate_Units(cmb_SlurryXUnits)
            Case "8V/D"
                UNITS.Load_Time_Units(cmb_SlurryXUnits)
                lbl_SlurryInverseTime.Visible = True
        End Select
        ValidateMe()

        DirtySet = True
    End Sub

    Private Sub txt_SlurryStart_TextChanged(sender As Object, e As EventArgs) Handles txt_SlurryStart.TextChanged
        ValidateMe()

        DirtySet = True
    End Sub

    Private Sub txt_SlurryEnd_TextChanged(sender As Object, e As EventArgs) Handles txt_SlurryEnd.TextChanged
        ValidateMe()

        DirtySet = True
    End Sub

    ''' <summary>
    ''' Hooked to TextChanged rather than SelectedIndexChanged, so typed values are validated as
    ''' well as picked ones.
    ''' </summary>
    Private Sub cmb_SlurryDataPoints_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_SlurryDataPoints.TextChanged
        ValidateMe()

        DirtySet = True
    End Sub
    Private Sub chk_SlurryShowWaterCurve_CheckedChanged(sender As Object, e As EventArgs) Handles chk_SlurryShowWaterCurve.CheckedChanged
        ValidateMe()

        DirtySet = True
    End Sub
    Private Sub chk_SlurryShowPumpCurve_CheckedChanged(sender As Object, e As EventArgs) Handles chk_SlurryShowPumpCurve.CheckedChanged
        ValidateMe()
        DirtySet = True
    End Sub

    ''' <summary>
    ''' Hooked to SelectedIndexChanged, not ItemCheck.
    ''' </summary>
    Private Sub chklst_XTSObjects_ItemCheck(sender As Object, e As EventArgs) Handles chklst_XTSObjects.SelectedIndexChanged
        ValidateMe()
        DirtySet = True
    End Sub

    Private Sub txt_XTSTimeRangeStart_TextChanged(sender As Object, e As EventArgs) Handles txt_XTSTimeRangeStart.TextChanged
        ValidateMe()
        DirtySet = True
    End Sub

    Private Sub txt_XTSTimeRangeStop_TextChanged(sender As Object, e As EventArgs) Handles txt_XTSTimeRangeStop.TextChanged
        ValidateMe()
        DirtySet = True
    End Sub

    Private Sub chk_XTSDesignAlerts_CheckedChanged(sender As Object, e As EventArgs) Handles chk_XTSDesignAlerts.CheckedChanged
        ValidateMe()
        DirtySet = True
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btn_Close.Click
        Me.Close()


    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only if wired elsewhere. GraphProcessStart and
    ''' GraphProcessEnd always run as a pair because End is in Finally. A modal form closes only
    ''' when ShowGraph reports success.
    ''' </summary>
    Private Sub btnApplyTop_Click(sender As Object, e As EventArgs)
        Try


            FORMMDI.GraphList.GraphProcessStart(False)


            If ShowGraph("") Then
                Me.Cursor = Cursors.Default
                If Modal Then
                    Me.Close()
                End If

            End If
        Catch ex As Exception
            COMMON.ShowMessage(ex, Me, "")

        Finally
            FORMMDI.GraphList.GraphProcessEnd(False, False)

        End Try

    End Sub


    Private Sub GraphDataForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ResizeMe()

    End Sub

    ''' <summary>
    ''' Builds an HTML tooltip for one grid row. Headers from row 0, columns 1 to Cols-1, are cut at
    ''' the first "(". A header "Force (kN)" becomes "Force ". List entry c holds grid column c+1.
    ''' The first entry's value becomes the bold title and is removed. The remaining name/value
    ''' pairs go through ToHTMLTable.
    ''' </summary>
    Function GetForceTooltip(row As Integer) As String
        Dim sList As New List(Of String())
        For c As Integer = 1 To GRD_ForcesGraphData.Cols - 1
            Dim sa(1) As String

            sa(0) = GRD_ForcesGraphData.Cell(CellPropertySettings.flexcpText, 0, c)
            If sa(0).Contains("(") Then sa(0) = sa(0).Substring(0, sa(0).IndexOf("("))
            sList.Add(sa)
        Next
        For c As Integer = 0 To GRD_ForcesGraphData.Cols - 2
            sList(c)(1) = GRD_ForcesGraphData.Cell(CellPropertySettings.flexcpText, row, c + 1)

        Next
        Dim s As String

        s = "<TABLE cellpadding=4><TR><TD><strong>" + sList(0)(1) + "</strong></TD><TR><TD>"
        sList.RemoveAt(0)
        s += ToHTMLTable(sList, "1", " width=""100%"" style=""width:100%; border-collapse:collapse; border: 1px outset #999999"" " _
                         & "Cellpadding=""4"" " + "border=""0"" cellspacing=""0""  " _
                         , " style=""vertical-align: top; horizontal-align: center; border: 1px solid #DBDBDB"" ")
        s += "</TD></TR></TABLE>"
        Return s
    End Function
    Private Sub AftCheckedListBox1_MouseLeave(sender As Object, e As EventArgs) Handles chklst_Forces.MouseLeave
        tip.HideToolTipHTML()
        lasttip = ""
    End Sub

    ''' <summary>
    ''' Selects the item under the mouse and shows the tooltip for grid row index+1, since grid row
    ''' 0 holds the headers. Comparing with lasttip stops the same tooltip being re-shown on every
    ''' mouse move.
    ''' </summary>
    Private Sub chklst_Forces_MouseMove(sender As Object, e As MouseEventArgs) Handles chklst_Forces.MouseMove
        Dim newIndex As Integer = chklst_Forces.IndexFromPoint(e.Location)

        If newIndex > -1 Then

            chklst_Forces.SelectedIndex = newIndex
            Dim s As String = GetForceTooltip(newIndex + 1)
            If s = lasttip Then Return
            ' The point is made relative to the form's client area, so the tooltip sits 200 pixels
            ' left of it, at the forces tab's top.
            tip.ShowToolTipHTML(s, FORMMDI, PointToScreen(New Point(-200, tab_Forces.Top)), 200)
            lasttip = s
            ActiveControl = chklst_Forces
        Else
            ' Outside any item the tooltip is hidden and lasttip reset, so the next hover shows it
            ' again.
            tip.HideToolTipHTML()
            lasttip = ""
        End If


    End Sub

    ''' <summary>
    ''' Moves the forces grid panel into a borderless 800x160 popup, created once and reused. The
    ''' popup's top is 168 pixels above the check list's screen position: 160 height plus an 8-pixel
    ''' gap. A modal form aligns it with the form's left edge. Otherwise its right edge sits 5
    ''' pixels inside the form's width, measured from the client origin.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles btn_ForcesDetails.Click
        If frmF Is Nothing Then frmF = New Form()
        frmF.Padding = New Padding(1)
        frmF.Controls.Add(pnl_ForceGrid)
        frmF.BackColor = Color.Gray
        GRD_ForcesGraphData.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        pnl_ForceGrid.Visible = True
        pnl_ForceGrid.Dock = DockStyle.Fill
        pnl_ForceGrid.Height = 0

        frmF.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        frmF.MinimizeBox = False
        frmF.MaximizeBox = False
        frmF.ControlBox = False


        frmF.Width = 800
        frmF.Height = 160
        frmF.StartPosition = FormStartPosition.Manual
        If Modal Then
            frmF.Top = chklst_Forces.PointToScreen(New Point(0, 0)).Y - 160 - 8
            frmF.Left = Location.X
        Else

            frmF.Top = chklst_Forces.PointToScreen(New Point(0, 0)).Y - 160 - 8

            frmF.Left = PointToScreen(New Point(0, 0)).X + Width - frmF.Width - 5
        End If
        ' The handler is removed again in frmFLostFocus, so it is attached once per showing.
        AddHandler frmF.Deactivate, AddressOf frmFLostFocus


        frmF.Show()

    End Sub
    ''' <summary>
    ''' When the popup loses focus, hides it and returns the grid panel to pnl_ForcesAll. SendToBack
    ''' puts the panel at the back of the z-order, so it is docked first and takes the top position.
    ''' </summary>
    Public Sub frmFLostFocus(o As Object, e As EventArgs)

        If frmF Is Nothing Then Return
        RemoveHandler frmF.Deactivate, AddressOf frmFLostFocus

        frmF.Hide()
        pnl_ForceGrid.Visible = False
        pnl_ForcesAll.Controls.Add(pnl_ForceGrid)
        pnl_ForceGrid.Dock = DockStyle.Top
        pnl_ForceGrid.SendToBack()
    End Sub

    Private Sub GRD_ForcePairGraphData_AfterEdit(sender As Object, e As RowColEventArgs) Handles GRD_ForcesGraphData.AfterEdit
        SetForceCheckList()
    End Sub
    ''' <summary>
    ''' Copies the checked state in column 0 of each grid row r to list item r-1. The grid needs one
    ''' more row than the list has items.
    ''' </summary>
    Sub SetForceCheckList()
        For r As Integer = 1 To GRD_ForcesGraphData.Rows - 1
            If GRD_ForcesGraphData.Cell(CellPropertySettings.flexcpChecked, r, 0) = CheckEnum.Checked Then
                chklst_Forces.SetItemChecked(r - 1, True)
            Else
                chklst_Forces.SetItemChecked(r - 1, False)
            End If
        Next
    End Sub
    ''' <summary>
    ''' The reverse of SetForceCheckList: the new check state of list item i is written to column 0
    ''' of grid row i+1.
    ''' </summary>
    Private Sub AftCheckedListBox1_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles chklst_Forces.ItemCheck

        If e.NewValue = CheckState.Checked Then
            GRD_ForcesGraphData.Cell(CellPropertySettings.flexcpChecked, e.Index + 1, 0) = CheckEnum.Checked


        Else
            GRD_ForcesGraphData.Cell(CellPropertySettings.flexcpChecked, e.Index + 1, 0) = CheckEnum.Unchecked

        End If

    End Sub

    ''' <summary>
    ''' Passes Nothing for sender and event args to the grid's select-all handler. The None and
    ''' Invert buttons below do the same.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles btn_ForcesAll.Click
        BTN_SelectGridPair_All_Click(Nothing, Nothing)
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles btn_ForcesNone.Click
        BTN_SelectGridPair_None_Click(Nothing, Nothing)
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles btn_ForcesInvert.Click
        BTN_SelectGridPair_Invert_Click(Nothing, Nothing)

    End Sub


    ''' <summary>
    ''' Collapsing changes the panel's height, so the form is laid out again. Then the label text is
    ''' refreshed and the dependent combo boxes are repainted.
    ''' </summary>
    Private Sub lbl_TransientJunctionsParameterY1_Collapse(collapsed As Boolean) Handles lbl_TransientJunctionsParameterY1.Collapse
        ResizeMe()
        lbl_TransientJunctionsParameterY1.UpdateText()
        cmb_TransientJunctionsParameter.Invalidate()
        cmb_TransientJunctionsParameterY2.Invalidate()
        cmb_TransientJunctionsYUnits.Invalidate()
        cmb_TransientJunctionsY2Units.Invalidate()


    End Sub


    Private Sub lbl_TransientPipeParameterY1_Collapse(collapsed As Boolean) Handles lbl_TransientPipeParameterY1.Collapse

        ResizeMe()
        lbl_TransientPipeParameterY1.UpdateText()
        cmb_TransientPipeParameters.Invalidate()
        cmb_TransientPipeParametersY2.Invalidate()


        cmb_TransientPipeYUnits.Invalidate()
        cmb_TransientPipeYUnitsY2.Invalidate()


    End Sub


    Private Sub lbl_ProfileParameter_Collapse(collapsed As Boolean) Handles lbl_ProfileParameter.Collapse
        ResizeMe()
        lbl_ProfileParameter.UpdateText()
        cmb_ProfileParameters.Invalidate()
        cmb_ProfileYUnits.Invalidate()

    End Sub
    Private Sub lbl_XTSParameters_Collapse(collapsed As Boolean) Handles lbl_XTSParameters.Collapse
        ResizeMe()
        lbl_XTSParameters.UpdateText()
        cmb_XTSParameterY.Invalidate()
        cmb_XTSParameterY.Invalidate()
        cmb_XTSYUnits.Invalidate()

        cmb_XTSY2Units.Invalidate()

    End Sub

    Private Sub pnl_Profile_Paint(sender As Object, e As PaintEventArgs) Handles pnl_Profile.Paint


    End Sub

    Private Sub tab_Specs_Click(sender As Object, e As EventArgs) Handles tab_Specs.Click
    End Sub


    ''' <summary>
    ''' The transient time fields only validate. Unlike the slurry and XTS fields, they do not set
    ''' DirtySet.
    ''' </summary>
    Private Sub txt_TransientPipeStartTime_TextChanged(sender As Object, e As EventArgs) Handles txt_TransientPipeStartTime.TextChanged
        ValidateMe()
    End Sub

    Private Sub txt_TransientPipeStoptime_TextChanged(sender As Object, e As EventArgs) Handles txt_TransientPipeStoptime.TextChanged
        ValidateMe()

    End Sub

    Private Sub txt_TransientJunctionsStartTime_TextChanged(sender As Object, e As EventArgs) Handles txt_TransientJunctionsStartTime.TextChanged
        ValidateMe()
    End Sub

    Private Sub txt_TransientJunctionsStoptime_TextChanged(sender As Object, e As EventArgs) Handles txt_TransientJunctionsStoptime.TextChanged
        ValidateMe()

    End Sub

    Private Sub pnl_TransientJunction_Paint(sender As Object, e As PaintEventArgs) Handles pnl_TransientJunction.Paint

    End Sub

    ''' <summary>
    ''' One handler serves the Changed events of all three parameter trees.
    ''' </summary>
    Private Sub tvw_ProfileParameters_Changed() Handles tvw_ProfileParameters.Changed, tvw_TransientPipeParameters.Changed, tvw_TransientJunctionParameters.Changed
        ValidateMe()

    End Sub

    ''' <summary>
    ''' Draws a dark gray vertical line, the full height of the panel, 3 pixels left of the
    ''' stop-time or end field of whichever panel is painting. The slurry range panel also gets a
    ''' second line before lbl_SlurryStart.
    ''' </summary>
    Private Sub tl_Paint(sender As Object, e As PaintEventArgs) Handles tl_TransientPipeTimes.Paint, tl_TransientJunctionTimes.Paint, tl_ForcesTimes.Paint, tl_PvSFlowRateUser.Paint, tl_XTSTimes.Paint, tl_SlurryRange.Paint

        Try
            Dim AFiller As Control, AFiller2 As Control
            Select Case True
                Case sender Is tl_TransientJunctionTimes
                    AFiller = txt_TransientJunctionsStoptime
                Case sender Is tl_TransientPipeTimes
                    AFiller = txt_TransientPipeStoptime
                Case sender Is tl_ForcesTimes
                    AFiller = txt_Stoptimeforce
                Case sender Is tl_PvSFlowRateUser
                    AFiller = txt_PvSFlowEnd
                Case sender Is tl_XTSTimes
                    AFiller = txt_XTSTimeRangeStop
                Case sender Is tl_SlurryRange
                    AFiller = txt_SlurryEnd
                    AFiller2 = lbl_SlurryStart
            End Select
            e.Graphics.DrawLine(Pens.DarkGray, AFiller.Location.X - 3, 0, AFiller.Location.X - 3, sender.Height)
            ' Every panel except the slurry range has no second field, so drawing stops after one
            ' line.
            If AFiller2 Is Nothing Then Return
            e.Graphics.DrawLine(Pens.DarkGray, AFiller2.Location.X - 3, 0, AFiller2.Location.X - 3, sender.Height)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shows or hides the section header and the pipe-stations header together, based on the
    ''' section header's current state.
    ''' </summary>
    Private Sub lbl_TransientPipeSelect_Click(sender As Object, e As EventArgs) Handles lbl_TransientPipeSelect.Click
        If lbl_TransientPipeSectionHeader.Visible Then
            lbl_TransientPipeSectionHeader.Visible = False
            lbl_TransientPipeSelectPipeStationsHeader.Visible = False
        Else
            lbl_TransientPipeSectionHeader.Visible = True
            lbl_TransientPipeSelectPipeStationsHeader.Visible = True

        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        frmF.Hide()
    End Sub

    ''' <summary>
    ''' The two menu items differ only in the Boolean passed to Generate: False here, True in
    ''' mnuGenerate_Click.
    ''' </summary>
    Private Sub mnuGenerateReset_Click(sender As Object, e As EventArgs) Handles mnuGenerateReset.Click
        Generate(False)
    End Sub

    Private Sub mnuGenerate_Click(sender As Object, e As EventArgs) Handles mnuGenerate.Click
        Generate(True)

    End Sub

    Private Sub tvw_ProfileParameters_Load(sender As Object, e As EventArgs) Handles tvw_ProfileParameters.Load

    End Sub
End Class
