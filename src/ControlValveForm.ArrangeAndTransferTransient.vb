' Lays out the control valve window and moves what the user entered into the junction object the
' window edits, FormJctObj. ArrangeForm hides and repositions controls using flags: whether the
' transient module is on (XTSEnabled), whether automated sizing is used, the cost mode and the
' complexity level. TransferOpenPctData and TransferTransientData clear data on
' FormJctObj.JControlValve and refill it from grids, option buttons and combo boxes. The inlet and
' outlet control transient indices in COMPDATA.JctInfo decide which grid feeds which transient
' slot. CheckTransientOnTab sets the transient tab's icon, and the event handlers show help, swap
' cost data through the shared junction slot 0, and keep the failure options in line with the
' chosen valve type.
Option Strict Off
Option Explicit On

Imports DevExpress.XtraEditors


Partial Friend Class ControlValveForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iCommonJunctionTransientform

    ''' <summary>
    ''' Runs the layout changes in a fixed order, and later blocks override earlier ones. For
    ''' example, the complexity block near the end hides TAB_Sizing even when the cost-mode block
    ''' left it visible as a Cost tab. All positions and sizes are pixel values, so moving one frame
    ''' usually means adjusting the frames that are placed relative to it.
    ''' </summary>
    Private Sub ArrangeForm()
        Dim i As Integer
        Call SetGridMaxRows(GRD_PctOpen, 1)

        'Formatting
        Call SetFormStyles(Me, 0)

        ' Only one elevation is shown. The inlet and outlet labels, the outlet box and the "same"
        ' checkbox are hidden, and the remaining box and its units are shifted left into a frame
        ' shrunk to 51 pixels high.
        LBL_ElevationIn.Visible = False : LBL_ElevationOut.Visible = False
        TXT_ElevationOut.Visible = False : CHK_ElevationSame.Visible = False
        TXT_Elevation.Left = 18 : CMB_ElevationUnits.Left = 85
        FRM_Elevation.Height = 51
        FRM_RateLimits.Visible = False
        FRM_Action.Width = 275 : BTN_AlwaysControlDefault.Visible = True
        BTN_AlwaysControlInfo.Left = 250
        FRM_ValveType.Width = FRM_Action.Width
        ' The valve type frame was just widened to match the action frame's 275 pixels. The
        ' control frame is placed 11 pixels to its right, and the loss frame takes the same left
        ' edge as the control frame.
        FRM_Control.Left = FRM_ValveType.Left + FRM_ValveType.Width + 11
        FRM_Loss.Height = 195 : FRM_Loss.Left = FRM_Control.Left
        Call ArrangeSetpointFrame()
        FRM_Stag.Top = 67
        FRM_Control.Height = 109 : FRM_ValveType.Height = 109
        FRM_Action.Top = 125 : FRM_Loss.Top = 125
        OPT_InitialPressure_Head.Visible = False
        OPT_InitialPressure_Pressure.Visible = False
        ' Without the transient module the whole transient tab is hidden, and none of the
        ' transient controls in the Else branch are touched.
        If XTSEnabled = False Then
            TAB_Transient.TabVisible = False
        Else
            'Flag icons
            TAB_Event_FirstEvent.Image = My.Resources.aft16_Flag_Blue
            TAB_Event_SecondEvent.Image = My.Resources.aft16_Flag_Green
            TAB_ControlTransientData_FirstTransient.Image = My.Resources.aft16_Flag_Blue
            TAB_ControlTransientData_SecondTransient.Image = My.Resources.aft16_Flag_Green
            TAB_FailureTransientData_ClosingTransient.Image = My.Resources.aft16_Flag_Blue
            TAB_FailureTransientData_OpeningTransient.Image = My.Resources.aft16_Flag_Green

            'Adjust tab size for transients
            FRM_TransientParameter.Visible = False
            ' The parameter frame is hidden and the control transient tabs move up into its place,
            ' gaining 60 pixels of height. Each grid grows by the same 60, and the buttons and
            ' repeat checkboxes under it move down 60, so they keep their spacing below the grids.
            TAB_ControlTransientData.Top = FRM_TransientParameter.Top
            TAB_ControlTransientData.Height += 60

            GRD_ControlTransientData_FirstTransient.Height += 60
            GRD_ControlTransientData_SecondTransient.Height += 60

            BTN_EditControlTransGrid_FirstTransient.Top += 60
            BTN_ShowControlGraph_FirstTransient.Top += 60
            CHK_RepeatControlTransient_FirstTransient.Top += 60

            BTN_EditControlTransGrid_SecondTransient.Top += 60
            BTN_ShowControlGraph_SecondTransient.Top += 60
            CHK_RepeatControlTransient_SecondTransient.Top += 60

        End If
        'Only allow visible if XTS-2 checks
        TAB_FailureTransient.TabVisible = False

        ' When no automated sizing is in use, the sizing tab survives only as a cost tab in
        ' full-cost mode, with the all-inclusive option removed and the frame shortened by 20
        ' pixels; in any other mode it is hidden. In both cases the constraint and linking
        ' controls are hidden, the cost list is stretched to 212 high, and the set-cost button
        ' sits 6 pixels below it.
        If Not IsAutomatedSizingUsedAny() Then
            If FORMMDI.costcalcMode = costcalcmodeEnum.costcalcFullCost Then
                TAB_Sizing.Text = "Cost"
                OPT_IncludeCost_DoNotInclude.Text = "Do Not Inclu&de Cost in &Report"
                OPT_IncludeCost_CostReportOnly.Text = "Include Cost in &Report"

                OPT_IncludeCost_All.Visible = False

                FRM_Sizing.Height -= 20
                FRM_Sizing.Text = "Cost Report"
            Else
                TAB_Sizing.TabVisible = False
            End If

            LST_Constraints.Visible = False
            LBL_Constraints.Visible = False
            BTN_SizingSummary.Visible = False
            BTN_Constraints.Visible = False
            BTN_SelectConstraint_All.Visible = False
            BTN_SelectConstraint_None.Visible = False
            BTN_SelectConstraint_Invert.Visible = False

            FRM_Linking.Visible = False

            LST_CostsInfo.Height = 212
            BTN_SetJctCost.Top = LST_CostsInfo.Top + LST_CostsInfo.Height + 6
        Else
            TAB_Sizing.TabVisible = False
        End If

        'Set tabs within the list box
        Dim ListTabs(0) As Integer
        ListTabs(0) = 50
        i = SetTabStopsInAFTListBox(LST_CostsInfo, ListTabs)

        ' At complexity level 100 or above the window is cut down. The open-percent table and its
        ' source option disappear, and the fixed loss option is forced on, so fixed loss is the
        ' selected source while the table is hidden. Design alerts, sizing and initial temperature
        ' are also hidden. The pressure frame takes the display frame's height, and the icon frame
        ' is placed 7 pixels below it.
        If ComplexityLevel >= 100 Then
            OPT_FromOpenPctTable.Visible = False
            LBL_OptionalTabNote.Visible = False
            FRM_LossSource.Height = TXT_LossSourceFixed.Top + TXT_LossSourceFixed.Height + 8
            OPT_FixedLoss.Checked = True
            FRM_OpenPct.Visible = False
            TAB_DesignAlerts.TabVisible = False
            TAB_Sizing.TabVisible = False
            LBL_InitialTemperature.Visible = False
            TXT_InitialTemperature.Visible = False
            CMB_InitialTemperatureUnits.Visible = False
            TXT_InitialPressure.Top += 5
            CMB_InitialPressureUnits.Top += 5
            FRM_InitialPressure.Height = FRM_Display.Height
            FRM_Design.Visible = False
            FRM_Icon.Top = FRM_InitialPressure.Top + FRM_InitialPressure.Height + 7
        End If

        'Set tabs to first one by default
        TAB_Specs.SelectedIndex = 0
        TAB_ControlTransientData.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Rebuilds the valve's open-percent table from GRD_PctOpen. Existing entries are cleared
    ''' first, so rows removed from the grid are not kept.
    ''' </summary>
    Private Sub TransferOpenPctData()
        'Open Percent protocol -- transfers information entered into
        'grid to data classes

        'Open Percent items
        Dim rowcounter, colcounter As Integer
        Dim MyData(4) As Single

        With GRD_PctOpen
            Call FormJctObj.JControlValve.ClearAllOpenPctData(False)
            ' The flow-area unit is written to Y group 2 of the table before any row is read,
            ' taking the combo box text as it stands.
            FormJctObj.JControlValve.OpenPctInfo.YUnits(2) = CMB_FlowAreaUnits.Text
            ' Row 0 is never read. A row whose column 1 is not numeric is skipped entirely, so
            ' blank rows at the bottom of the grid add nothing.
            For rowcounter = 1 To .Rows - 1
                If IsNumeric(.get_TextMatrix(rowcounter, 1)) Then     'X must be a number.  Y can be residual or actual.
                    'Note we read **ALL** columns -- we might not set the special bits
                    'or save the value/uncertainty
                    For colcounter = 2 To 4
                        ' Columns 2 to 4 are all overwritten for each accepted row, so MyData
                        ' carries nothing over from the previous row. A non-numeric cell, such as
                        ' an empty one, is stored as the value from GetSpecialOutputFlags(3),
                        ' converted through ToSTR and CSingle.
                        If IsNumeric(.get_TextMatrix(rowcounter, colcounter)) Then
                            MyData(colcounter) = CSingle(.get_TextMatrix(rowcounter, colcounter))
                        Else
                            MyData(colcounter) = CSingle(ToSTR(GetSpecialOutputFlags(3)))
                        End If
                    Next colcounter
                    ' Each accepted row adds one entry, with column 1 as X and columns 2, 3 and 4
                    ' as the three Y values. For example, a row reading 50, 1.2, blank, 3 adds X
                    ' 50 with Y values 1.2, the special flag value, and 3.
                    Call FormJctObj.JControlValve.AddOpenPct_Arrow(CSingle(.get_TextMatrix(rowcounter, 1)), MyData(2), MyData(3), MyData(4))
                End If
            Next rowcounter
        End With

    End Sub

    'PURPOSE: Transfer user input transient data to class
    Private Sub TransferTransientData()
        ' Nothing is written when the transient module is off, so the transient data on the
        ' junction stays as it was.
        If Not XTSEnabled Then Exit Sub
        Dim currentunits As String
        Dim iTransient As Integer

        With FormJctObj.JControlValve
            ' Walks the control transient slots from the inlet index to the outlet index. Each
            ' slot is cleared and then filled from the grid that matches its index.
            For iTransient = COMPDATA.JctInfo.InletControlTransIndex To COMPDATA.JctInfo.OutletControlTransIndex
                If iTransient > COMPDATA.JctInfo.OutletControlTransIndex Then Exit For
                Call .ClearAllTransientData(iTransient, False)


                ' The override case applies only to the inlet slot, and only when that slot
                ' already holds two Y groups. It differs from the ordinary case solely in passing
                ' 2 instead of 1 as the second argument to TransferDataFromGrid.
                If UseControlValveOverrides And iTransient = COMPDATA.JctInfo.InletControlTransIndex And .TransientData(iTransient).NumYGroups = 2 Then
                    '6.0 Multiple control valve overrides.  We moved the base and main columns
                    'to make the whole table less confusing.  But, don't want to introduce
                    'new problems in calculations that work fine in other cases.
                    'For now, we just reverse the columns being read.
                    Select Case iTransient
                        Case COMPDATA.JctInfo.InletControlTransIndex
                            Call .TransientData(iTransient).TransferDataFromGrid(GRD_ControlTransientData_FirstTransient, 1, 2, 1, 0)
                        Case COMPDATA.JctInfo.OutletControlTransIndex
                            Call .TransientData(iTransient).TransferDataFromGrid(GRD_ControlTransientData_SecondTransient, 1, 2, 1, 0)
                        Case 2
                            Call .TransientData(iTransient).TransferDataFromGrid(GRD_FailureTransientData_ClosingTransient, 1, 2, 1, 0)
                        Case 3
                            Call .TransientData(iTransient).TransferDataFromGrid(GRD_FailureTransientData_OpeningTransient, 1, 2, 1, 0)
                    End Select
                Else
                    ' Select Case takes the first Case that matches. The failure grids under Case
                    ' 2 and Case 3 are therefore read only for an index equal to 2 or 3 that is
                    ' neither the inlet nor the outlet index.
                    Select Case iTransient
                        Case COMPDATA.JctInfo.InletControlTransIndex
                            Call .TransientData(iTransient).TransferDataFromGrid(GRD_ControlTransientData_FirstTransient, 1, 1, 1, 0)
                        Case COMPDATA.JctInfo.OutletControlTransIndex
                            Call .TransientData(iTransient).TransferDataFromGrid(GRD_ControlTransientData_SecondTransient, 1, 1, 1, 0)
                        Case 2
                            Call .TransientData(iTransient).TransferDataFromGrid(GRD_FailureTransientData_ClosingTransient, 1, 1, 1, 0)
                        Case 3
                            Call .TransientData(iTransient).TransferDataFromGrid(GRD_FailureTransientData_OpeningTransient, 1, 1, 1, 0)
                    End Select
                End If

                If iTransient = COMPDATA.JctInfo.InletControlTransIndex Then
                    ' RepeatTransient receives the checkbox CheckState, converted implicitly under
                    ' Option Strict Off, so unchecked gives 0 and checked gives 1.
                    .RepeatTransient(iTransient) = (CHK_RepeatControlTransient_FirstTransient.CheckState)
                ElseIf iTransient = COMPDATA.JctInfo.OutletControlTransIndex Then
                    .RepeatTransient(iTransient) = (CHK_RepeatControlTransient_SecondTransient.CheckState)
                End If
            Next iTransient

            'Transient parameters
            If OPT_AbsoluteTransient_Absolute.Checked = True Then
                .PctDependentValues = 0
            ElseIf OPT_AbsoluteTransient_Relative.Checked = True Then
                .PctDependentValues = 1
            End If
            If OPT_StartTransient_Time.Checked = True Then
                .AbsoluteTime = 0
            ElseIf OPT_StartTransient_Single.Checked = True Then
                .AbsoluteTime = 1
            ElseIf OPT_StartTransient_DualCyclic.Checked = True Then
                .AbsoluteTime = 2
            ElseIf OPT_StartTransient_DualSequential.Checked Then
                .AbsoluteTime = 3
            End If

            ' The Cv parameter flag is 1 only when its option is checked; any other state gives 0.
            If OPT_TransientParameter_Cv.Checked Then
                .TransientParameter_Cv = 1
            Else
                .TransientParameter_Cv = 0
            End If

            'Make sure units are same within same transient
            If .TransientParameter_Cv = 0 Then
                If .PctDependentValues = 0 Then

                    If UnitsExist(.ControlUnits) Then
                        currentunits = .ControlUnits
                    Else
                        currentunits = CMB_ControlUnits.Text
                    End If

                    .TransientData(COMPDATA.JctInfo.InletControlTransIndex).YUnits(1) = currentunits
                    .TransientData(COMPDATA.JctInfo.OutletControlTransIndex).YUnits(1) = currentunits
                    ' The second Y group, which holds the overrides, is set only on the inlet
                    ' transient and only when it has two groups. It uses the same
                    ' stored-then-combo precedence, applied to the override units.
                    If UseControlValveOverrides And .TransientData(COMPDATA.JctInfo.InletControlTransIndex).NumYGroups = 2 Then
                        If UnitsExist(.OverrideUnits) Then
                            currentunits = .OverrideUnits
                        Else
                            currentunits = CMB_OverrideUnits.Text
                        End If
                        .TransientData(COMPDATA.JctInfo.InletControlTransIndex).YUnits(2) = currentunits
                    End If
                Else
                    .TransientData(COMPDATA.JctInfo.InletControlTransIndex).YUnits(1) = "Percent"
                    .TransientData(COMPDATA.JctInfo.OutletControlTransIndex).YUnits(1) = "Percent"
                    If UseControlValveOverrides And .TransientData(COMPDATA.JctInfo.InletControlTransIndex).NumYGroups = 2 Then
                        .TransientData(COMPDATA.JctInfo.InletControlTransIndex).YUnits(2) = "Percent"
                    End If
                End If
            End If

            If OPT_AbsoluteTransientFailure_Absolute.Checked Then
                .PctDependentValuesFailure = 0
            ElseIf OPT_AbsoluteTransientFailure_Relative.Checked Then
                .PctDependentValuesFailure = 1
            End If
            ' Relative failure values mark Y group 1 of slots 1 and 2 as percent. These are fixed
            ' indices, not the inlet and outlet indices from COMPDATA.JctInfo.
            If .PctDependentValuesFailure = 1 Then
                'note that the overrides are not scaled this way.
                .TransientData(1).YUnits(1) = "Percent"
                .TransientData(2).YUnits(1) = "Percent"
            End If


            'Events

            For iTransient = COMPDATA.JctInfo.InletControlTransIndex To COMPDATA.JctInfo.OutletControlTransIndex
                Select Case iTransient
                    Case COMPDATA.JctInfo.InletControlTransIndex

                        ' And binds tighter than Or, so this reads as the inlet slot with
                        ' AbsoluteTime 1 or more, or the outlet slot with AbsoluteTime 2 or more.
                        ' With AbsoluteTime 1 (single event) only the first event is stored; with
                        ' 2 or 3 both are. With 0 neither is stored, and the earlier event
                        ' settings stay as they were.
                        If iTransient = COMPDATA.JctInfo.InletControlTransIndex And .AbsoluteTime >= 1 Or iTransient = COMPDATA.JctInfo.OutletControlTransIndex And .AbsoluteTime >= 2 Then

                            .EventParameter(iTransient) = CMB_EventParameter_FirstEvent.AFTListSelectedValue
                            ' Parameter 31 takes its condition from the multi-condition control
                            ' held in the event tab's Tag. The operator becomes the integer formed
                            ' from the ID after its first character; for example, an ID whose
                            ' remaining text is 12 gives 12. The units become "sec", and the
                            ' locations and objects are set to 0 and -1. The event value is not
                            ' written in this case.
                            If .EventParameter(iTransient) = 31 Then
                                .EventOperator(iTransient) = CInteger(CType(FRM_EventTab_FirstEvent.Tag, EventMultiCondition_UC).EventMultiConditionCurrentID.Substring(1))
                                .EventValueUnits(iTransient) = "sec"
                                .EventFirstLocation(iTransient) = 0
                                .EventFirstObject(iTransient) = 0
                                .EventSecondLocation(iTransient) = -1
                                .EventSecondObject(iTransient) = -1
                            Else
                                .EventOperator(iTransient) = CMB_EventOperator_FirstEvent.AFTListSelectedValue
                                ' An empty value box stores 0 with units "None". Any other text
                                ' goes through CSingle, so it must parse as a number.
                                If Not String.IsNullOrEmpty(TXT_EventValue_FirstEvent.Text) Then
                                    .EventValue(iTransient) = CSingle(TXT_EventValue_FirstEvent.Text)
                                    .EventValueUnits(iTransient) = CMB_EventValueUnits_FirstEvent.Text.Trim  'unit of measure
                                Else
                                    .EventValue(iTransient) = 0
                                    .EventValueUnits(iTransient) = "None"
                                End If
                                ' Each location and object is written only when its combo box has
                                ' a selection. With SelectedIndex -1, the value stored earlier
                                ' stays.
                                If CMB_EventFirstLocation_FirstEvent.SelectedIndex >= 0 Then
                                    .EventFirstLocation(iTransient) = CMB_EventFirstLocation_FirstEvent.AFTListSelectedValue
                                End If
                                If CMB_EventFirstObject_FirstEvent.SelectedIndex >= 0 Then
                                    .EventFirstObject(iTransient) = CMB_EventFirstObject_FirstEvent.AFTListSelectedValue
                                End If
                                If CMB_EventSecondLocation_FirstEvent.SelectedIndex >= 0 Then
                                    .EventSecondLocation(iTransient) = CMB_EventSecondLocation_FirstEvent.AFTListSelectedValue
                                End If
                                If CMB_EventSecondObject_FirstEvent.SelectedIndex >= 0 Then
                                    .EventSecondObject(iTransient) = CMB_EventSecondObject_FirstEvent.AFTListSelectedValue
                                End If
                            End If
                        End If
                    Case COMPDATA.JctInfo.OutletControlTransIndex

                        ' Follows the same rule as the first event: when the outlet slot
                        ' qualifies, it is filled from the second event's controls, including the
                        ' multi-condition case.
                        If iTransient = COMPDATA.JctInfo.InletControlTransIndex And .AbsoluteTime >= 1 Or iTransient = COMPDATA.JctInfo.OutletControlTransIndex And .AbsoluteTime >= 2 Then

                            .EventParameter(iTransient) = CMB_EventParameter_SecondEvent.AFTListSelectedValue
                            If .EventParameter(iTransient) = 31 Then
                                .EventOperator(iTransient) = CInteger(CType(FRM_EventTab_SecondEvent.Tag, EventMultiCondition_UC).EventMultiConditionCurrentID.Substring(1))
                                .EventValueUnits(iTransient) = "sec"
                                .EventFirstLocation(iTransient) = 0
                                .EventFirstObject(iTransient) = 0
                                .EventSecondLocation(iTransient) = -1
                                .EventSecondObject(iTransient) = -1
                            Else
                                .EventOperator(iTransient) = CMB_EventOperator_SecondEvent.AFTListSelectedValue
                                If Not String.IsNullOrEmpty(TXT_EventValue_SecondEvent.Text) Then
                                    .EventValue(iTransient) = CSingle(TXT_EventValue_SecondEvent.Text)
                                    .EventValueUnits(iTransient) = CMB_EventValueUnits_SecondEvent.Text.Trim  'unit of measure
                                Else
                                    .EventValue(iTransient) = 0
                                    .EventValueUnits(iTransient) = "None"
                                End If
                                If CMB_EventFirstLocation_SecondEvent.SelectedIndex >= 0 Then
                                    .EventFirstLocation(iTransient) = CMB_EventFirstLocation_SecondEvent.AFTListSelectedValue
                                End If
                                If CMB_EventFirstObject_SecondEvent.SelectedIndex >= 0 Then
                                    .EventFirstObject(iTransient) = CMB_EventFirstObject_SecondEvent.AFTListSelectedValue
                                End If
                                If CMB_EventSecondLocation_SecondEvent.SelectedIndex >= 0 Then
                                    .EventSecondLocation(iTransient) = CMB_EventSecondLocation_SecondEvent.AFTListSelectedValue
                                End If
                                If CMB_EventSecondObject_SecondEvent.SelectedIndex >= 0 Then
                                    .EventSecondObject(iTransient) = CMB_EventSecondObject_SecondEvent.AFTListSelectedValue
                                End If
                            End If
                        End If
                End Select
            Next iTransient

            ' Outside global edit, a special condition set on the valve is cleared to 0 when both
            ' the inlet and outlet transients hold no data points. If either has even one point,
            ' the condition is kept. Global edit leaves it untouched.
            Select Case mvarFormUsage
                Case specwinUsageEnum.specwinUsageGlobalEdit
                    'nothing
                Case Else
                    If .TransientSpecialCondition > 0 Then
                        If (.TransientData(COMPDATA.JctInfo.InletControlTransIndex).NumDataPoints = 0 And _
                            .TransientData(COMPDATA.JctInfo.OutletControlTransIndex).NumDataPoints = 0) Then
                            'No special condtion
                            .TransientSpecialCondition = 0
                        End If
                    End If
            End Select

        End With
    End Sub

    ''' <summary>
    ''' Decides whether the transient tab shows an icon. The first control transient grid is read
    ''' only when the "none" apply option is checked. It is read into a temporary data set with one
    ''' Y group, and its X units come from preferred unit entry 24. The tab gets image 1 when the Y
    ''' values vary and no image (-1) otherwise. Any other apply option gives no image.
    ''' </summary>
    Private Sub CheckTransientOnTab()
        Dim tranPage As RENVEVIATabPage
        Dim tempData As CRawDataSet
        Dim hasData As Boolean

        tranPage = TAB_Transient

        If OPT_ApplyTransient_None.Checked Then
            'Only need to check the control transient
            'Don't need to set tab text Or tempdata because control
            'transients never cause tabs to be marked with a special icon
            'Note:  we should have already checked that x data
            'is monotonic before we get here
            tempData = New CRawDataSet

            With tempData
                .ResetNumYGroups(1)
                .XUnits = COMPDATA.ParameterData.PreferredUnits(24)
                .YUnits(1) = "None"
                Call .TransferDataFromGrid(GRD_ControlTransientData_FirstTransient, 1, 1, 1, 0)
                hasData = .YDataVaries(1)
            End With

            tempData = Nothing

        Else
            hasData = False
        End If

        'Set tab name
        tranPage.Text = TAB_Transient.Text.Trim

        If hasData Then
            tranPage.ImageIndex = 1
        Else
            tranPage.ImageIndex = -1
        End If
        tranPage = Nothing
    End Sub

	Private Sub BTN_AlwaysControlInfo_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles BTN_AlwaysControlInfo.Click
		Call Get_Help(603)
	End Sub

	Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
		' No line of the code gives this window's own help topic number; 0 opens the help at its start, as UserOptionsForm does.
		Call Get_Help(0)
	End Sub

	Private Sub BTN_IDInfo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_IDInfo.Click
		' Builds three paragraphs separated by blank lines and shows them in an information
		' message box, owned by this form, with only an OK button.
		Dim infostring As New System.Text.StringBuilder

        infostring.Append("Cv and Xt as defined in ANSI/ISA-75.01.01-2012 (60534-2-1 MOD), Flow Equations for Sizing Control Valves,")
        infostring.Append(" Approved August 27, 2012. Note that there are numerous other definitions of Cv")
        infostring.Append(" for gas valves which yield different pressure drop predictions than ANSI/ISA-75.01.01-2002.")
        infostring.Append(" Data for valve Kv, if defined according to ANSI/ISA-75.01.01-2012 (60534-2-1 MOD), can be converted to Cv")
        infostring.Append(" by the following relationship: Kv = 0.865 * Cv")
        infostring.AppendLine()
		infostring.AppendLine()

        infostring.Append("Entering valve inner diameter allows calculation of pressure losses due to inlet and outlet")
        infostring.Append(" pipe area changes, as specified in ANSI/ISA-75.01.01-2012 (60534-2-1 MOD). If the pipe and valve diameters are the same")
		infostring.Append(" this data will have no effect.")
		infostring.AppendLine()
		infostring.AppendLine()

        infostring.Append("If area change losses are accounted for elsewhere, the valve ID should be left blank.")

		Call ShowMessage(infostring.ToString, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information, Me, -1, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)

	 End Sub

	''' <summary>
	''' Cost editing goes through junction slot 0 of JctObj. When CurrentJctIndex is above 0, that
	''' slot is replaced by a fresh junction of the same type, copied from the form junction with
	''' copy mode 9. When it is 0 or less, slot 0 is used as it stands. The cost dialog works on
	''' slot 0. Only on OK is the result copied back with the same mode and the cost list refilled;
	''' otherwise FormJctObj is unchanged. The dialog is disposed in both cases.
	''' </summary>
	Private Sub BTN_SetJctCost_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles BTN_SetJctCost.Click
		'Displays the cost apply dialog box for this junction
		'and then sets it if user presses OK.	Updates the cost information
		'listbox appropriately
		Dim DialogResult As System.Windows.Forms.DialogResult
		Dim fmCostApply As CostApplyMgrForm

		'Temporarily setup the global junction to have the same info
		'as the form junction for use by the cost form
		If CurrentJctIndex > 0 Then
			JctObj(0) = Nothing
			JctObj(0) = New CJctCommon
			Call JctObj(0).InitializeJctType(FormJctObj.JctType)
			Call JctObj(0).CopyMeFrom(FormJctObj, 9)
		End If
		fmCostApply = New CostApplyMgrForm
		Call fmCostApply.SetupForm(COMPDATA.objtypesEnum.objtypeJct, 0)
		DialogResult = fmCostApply.ShowDialog(Me)
		If DialogResult = System.Windows.Forms.DialogResult.OK Then
			'Now update the form junction and cost info box
			Call FormJctObj.CopyMeFrom(JctObj(0), 9)
			Call FillJctCostInfo(LST_CostsInfo, FormJctObj)
		End If
		fmCostApply.Dispose()
	End Sub

	''' <summary>
	''' Resets enabling first: the inlet frame is always enabled, and the outlet frame is enabled
	''' only for valve types other than FCV. When unchecked, the failure options are enabled for the
	''' chosen type, and for FCV only the inlet ones. When checked, each type gets one forced
	''' choice: PRV opens the inlet fully and closes the outlet, PSV closes the inlet and opens the
	''' outlet fully, and FCV opens the inlet fully. With no valve type checked, only the frame
	''' enabling runs.
	''' </summary>
	Private Sub CHK_DefaultFailure_CheckStateChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles CHK_DefaultFailure.CheckStateChanged
		Call EnableControlsInContainer(Me, FRM_FailureInlet, True, False, True)

		If OPT_ValveType_FCV.Checked Then
            Call EnableControlsInContainer(Me, FRM_FailureOutlet, False, False, True)
        Else
            Call EnableControlsInContainer(Me, FRM_FailureOutlet, True, False, True)
        End If

		If CHK_DefaultFailure.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            If OPT_ValveType_PRV.Checked Then
                ' When user manually controls, both options are available for PRV (set on Manual Control)
                OPT_FailureInlet_OpenFully.Enabled = True
                OPT_FailureInlet_Close.Enabled = True
                OPT_FailureOutlet_OpenFully.Enabled = True
                OPT_FailureOutlet_Close.Enabled = True
            ElseIf OPT_ValveType_PSV.Checked Then
                OPT_FailureInlet_OpenFully.Enabled = True
                OPT_FailureInlet_Close.Enabled = True
                OPT_FailureOutlet_OpenFully.Enabled = True
                OPT_FailureOutlet_Close.Enabled = True
            ElseIf OPT_ValveType_FCV.Checked Then
                OPT_FailureInlet_OpenFully.Enabled = True
                OPT_FailureInlet_Close.Enabled = True
            End If
		Else
            If OPT_ValveType_PRV.Checked Then
                ' When default failure action assumed, enable only open fully inlet and close outlet options
                OPT_FailureInlet_OpenFully.Enabled = True
                OPT_FailureInlet_Close.Enabled = False
                OPT_FailureInlet_OpenFully.Checked = True
                OPT_FailureOutlet_OpenFully.Enabled = False
                OPT_FailureOutlet_Close.Enabled = True
                OPT_FailureOutlet_Close.Checked = True
            ElseIf OPT_ValveType_PSV.Checked Then
                OPT_FailureInlet_OpenFully.Enabled = False
                OPT_FailureInlet_Close.Enabled = True
                OPT_FailureInlet_Close.Checked = True
                OPT_FailureOutlet_OpenFully.Enabled = True
                OPT_FailureOutlet_Close.Enabled = False
                OPT_FailureOutlet_OpenFully.Checked = True
            ElseIf OPT_ValveType_FCV.Checked Then
                OPT_FailureInlet_OpenFully.Enabled = True
                OPT_FailureInlet_Close.Enabled = False
                OPT_FailureInlet_OpenFully.Checked = True
            End If
        End If
	End Sub

	''' <summary>
	''' Headers are reloaded only for a real selection. SelectedIndex -1, as when the box is
	''' cleared, triggers nothing.
	''' </summary>
	Private Sub CMB_ControlUnits_SelectedIndexChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles CMB_ControlUnits.SelectedIndexChanged
        If CMB_ControlUnits.SelectedIndex >= 0 Then
			Call LoadTransientGridHeaders()
		End If
	End Sub

End Class
