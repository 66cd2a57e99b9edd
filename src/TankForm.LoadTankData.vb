' Populates the tank junction dialog from the form's working copy of the junction, FormJctObj.
' New_JctLoad runs once the form is shown. It copies the selected junction into FormJctObj; when
' CurrentJctIndex is 0 it takes group data from JctObj(0) instead. It then loads the unit, fluid,
' custom and same-as lists, sets FillGrid and calls Load_TankData. Load_TankData blanks the inputs
' and then writes the fields, the connected-pipe grid, the optional transient and event settings
' and the design alert checks, so the lists must already be filled for its unit lookups to
' succeed. RoundLoss maps an r/D ratio to a loss factor, and SetGlblEdt disables the
' single-junction number controls.
Option Compare Text
Option Strict Off
Option Explicit On
Imports System
Imports DevExpress.XtraEditors
Imports Microsoft.VisualBasic
Imports System.Math
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Partial Friend Class TankForm
    Inherits System.Windows.Forms.Form
#Region "TankForm Control Events"
	
	'Sub to load up the form's fields with the current tank data
	Private Sub Load_TankData()

        ' Outside EXE_Mode, errors propagate to the caller. In EXE_Mode a failing statement is
        ' skipped and loading carries on, so one bad value leaves its field blank or unchanged
        ' instead of aborting the whole dialog.
        If EXE_Mode Then
            On Error Resume Next
        End If
		
		' Index is reused as the loop variable for transient slots and for design alerts.
		' JunctionID is reused both as a transient data-point row and as a list position returned
		' by AFTListGetIndex and Find_ListBox_ItemData_ListIndex.
		Dim Index As Integer
		Dim PipeIndex As Integer
		Dim PipeArrayIndex As Integer
        Dim JunctionID As Integer

        'Clear the transient grids
        GRD_TransientData_FirstTransient.Clear(ClearFlags.Content)
        ' Both transient grids are emptied up front, so a junction with fewer data points than the
        ' previous one does not leave old rows showing.
        GRD_TransientData_SecondTransient.Clear(ClearFlags.Content)

        'Blanks all the input fields
        SetupJctName(Me)
		' Inputs are blanked before anything is read. A field whose value is not written further
		' down, for instance when its unit combo rejects the stored units, shows empty rather than
		' a previous junction's value.
		TXT_LiquidElevation.Text = ""
		TXT_SurfacePressure.Text = ""
		CHK_UpdateDensity.CheckState = System.Windows.Forms.CheckState.Unchecked
		TXT_LiquidTemperature.Text = ""
		TXT_LiquidDensity.Text = ""
		TXT_TankArea.Text = ""
		TXT_TankBottom.Text = ""
		TXT_TankHeight.Text = ""
        ' Only the text of the scrollable cells is cleared, which keeps the fixed header cells of
        ' the volume grid.
        GRD_TankVolume.Clear(ClearWhereSettings.flexClearScrollable, ClearWhatSettings.flexClearText)
		TXT_Polytropic.Text = ""
		CHK_MaxPressure.CheckState = System.Windows.Forms.CheckState.Unchecked
		CHK_MinPressure.CheckState = System.Windows.Forms.CheckState.Unchecked

        Dim NumPipesFromTank As Integer
		If GRD_PipeData.Rows > 1 Then
            NumPipesFromTank = GRD_PipeData.Rows - 1
		End If

        ColOnFocus = 0
		RowOnFocus = 0

        'Fill in the grid
        If FillGrid Then
            ' The grid is rebuilt with a header row and four columns: pipe number, direction, K in
            ' and K out, as filled below. A real junction gets one row per connected pipe, plus
            ' the header, so a tank with 3 pipes gets 4 rows. A junction with no pipes still gets
            ' one blank data row, and the group case (CurrentJctIndex 0) gets a single data row.
            With GRD_PipeData
                .Rows = 1
                .Cols = 4
                If CurrentJctIndex > 0 Then
                    NumPipesFromTank = FormJctObj.NumberOfPipes
                    If NumPipesFromTank >= 1 Then
                        .Rows = NumPipesFromTank + 1
                    Else
                        .Rows = 2
                    End If
                Else
                    NumPipesFromTank = 1
                    .Rows = NumPipesFromTank + 1
                End If
            End With
        End If
		
		' OriginalCustomData stays empty unless a custom name is set. In that case it holds the
		' tank type data as built by BuildJctTypeData(True) at load time, before the user edits
		' anything.
		OriginalCustomData = ""
		
		'If there is custom data assigned then load the appropriate form values
        If Not EmptyString(FormJctObj.CustomName) Then
            SetCustomCombo(Me)
            OriginalCustomData = CType(FormJctObj.JTank, CJctTank).BuildJctTypeData(True)
        End If
		
		'Display the elevation data

		'Show the elevation and pressure field names if distance to centerline option is selected in the Reference parameters dialog
		
		If Change_ComboBox_ListIndex(CMB_ElevationUnits, FormJctObj.ElevationUnits, False, False, False) Then
			' The elevation text is written only when the units combo accepts the stored units.
			' Otherwise it stays blank, and New_JctLoad later fills it through
			' SetLastElevationData.
			TXT_Elevation.Text = ToSTR(FormJctObj.Elevation)
		End If

        ' The heading gains the centerline note only under rotational acceleration, where
        ' elevations are the radial distance from the rotation centerline.
        If SystemData.AccelerationSource = AccelerationEnum.Rms Then
            FRM_Elevation.Text = FRM_Elevation.Text & " (Distance to Centerline)"
        End If
		
		' The tank-specific settings are read from JTank, which must be a CJctTank for this cast
		' to succeed.
		With CType(FormJctObj.JTank, CJctTank)

            'Tank pressure data
            TXT_TankPressure.Text = ""
            ' Same rule as for elevation: the pressure text is shown only when its stored units
            ' are found in the units combo.
            If Change_ComboBox_ListIndex(CMB_TankPressureUnits, .SurfacePressureUnits, False, False, False) Then
                TXT_TankPressure.Text = ToSTR(.SurfacePressure)
            End If

            ' A HeatType that matches neither case leaves both radio buttons as they were.
            Select Case .HeatType
                Case GlobalMod.specwinTemperatureOrEnthalpy.specwinTemperature
                    OPT_HeatType_Temperature.Checked = True
                Case GlobalMod.specwinTemperatureOrEnthalpy.specwinEnthalpy
                    OPT_HeatType_Enthalpy.Checked = True
            End Select

            ' Tank Temperature (TXT as of 1.35)
            TXT_TankTemperature.Text = ""
            If Change_ComboBox_ListIndex(CMB_TankTemperatureUnits, .TemperatureUnits, False, False, False) Then
                TXT_TankTemperature.Text = ToSTR(.Temperature)
            End If

            'Fluid the tank contains

            If Not EmptyString(.FluidName) Then
                ' An empty fluid name leaves the fluid combo on whatever selection
                ' Load_ProjectFluids produced.
                Change_ComboBox_ListIndex(CMB_TankFluid, .FluidName, False, False, False)
            End If

            'Finds the proper state of the balance tank energy flag

            If .BalanceEnergy = -1 Then
                CHK_BalanceTankEnergy.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                CHK_BalanceTankEnergy.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If

            'Finds the proper state of the balance tank concentration flag

            If .BalanceConcentration = -1 Then
                CHK_BalanceTankConcentration.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                CHK_BalanceTankConcentration.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If
			
			' The sizing options are cleared first, so at most the one chosen below is checked.
			' For specwinOptimizeAll or any unlisted value, none is checked.
			ClearOptions(FRM_Sizing)

            Select Case .OptimizeFlag
                Case GlobalMod.specwinOptimize.specwinOptimizeNone
                    OPT_IncludeCost_DoNotInclude.Checked = True
                Case GlobalMod.specwinOptimize.specwinOptimizeCostReportOnly
                    OPT_IncludeCost_CostReportOnly.Checked = True
                Case GlobalMod.specwinOptimize.specwinOptimizeAll
                    'This was removed in 1.35, default to No Design (cost not computed)
            End Select

            ' The cost lines in LST_CostsInfo are built from the whole FormJctObj, not only its
            ' tank part.
            Call FillJctCostInfo(LST_CostsInfo, FormJctObj)

        End With
		
		With FormJctObj
			'loops through the pipes and fills in the grid with the appropriate information
			If FillGrid Then
                ' In the group case the single data row is labelled All / In and its K columns
                ' stay as cleared, since there is no per-pipe list to read.
                If CurrentJctIndex = 0 Then
                    With GRD_PipeData
                        .set_TextMatrix(1, 0, "All")
                        .set_TextMatrix(1, 1, "In")
                    End With
                    PipeIndex = 1
                Else
                    With GRD_PipeData
                        For PipeIndex = 1 To .Rows - 1
                            ' Store the pipe tag in rowdata. This is needed for transients
                            .set_RowData(PipeIndex, Abs(FormJctObj.PipeNumber(PipeIndex)))

                            'Displays the number of the pipe
                            .set_TextMatrix(PipeIndex, 0, ToSTR(Abs(FormJctObj.PipeNumber(PipeIndex))))

                            'Displays if the "pipe" is entering or leaving
                            If FormJctObj.PipeNumber(PipeIndex) > 0 Then
                                .set_TextMatrix(PipeIndex, 1, "In")
                            Else
                                .set_TextMatrix(PipeIndex, 1, "Out")
                            End If

                            'This shows the K factor if it is above zero
                            PipeArrayIndex = WORKMOD.PipeIndexFromTag(FormJctObj.PipeNumber(PipeIndex))

                            'Clear our the data
                            If PipeArrayIndex = 0 Then
                                .Col = 2
                                .set_TextMatrix(PipeIndex, 2, "0")
                                .set_TextMatrix(PipeIndex, 3, "0")
                            Else
                                .Row = PipeIndex

                                ' Zero and negative K values are both displayed as 0, so a stored
                                ' -1 shows as 0.
                                If FormJctObj.JTank.K_In(PipeIndex) > 0 Then
                                    .set_TextMatrix(PipeIndex, 2, ToSTR(FormJctObj.JTank.K_In(PipeIndex)))
                                Else
                                    .set_TextMatrix(PipeIndex, 2, "0")
                                End If

                                If FormJctObj.JTank.K_Out(PipeIndex) > 0 Then
                                    .set_TextMatrix(PipeIndex, 3, ToSTR(FormJctObj.JTank.K_Out(PipeIndex)))
                                Else
                                    .set_TextMatrix(PipeIndex, 3, "0")
                                End If
                            End If

                        Next PipeIndex

                        .set_ColAlignment(0, AlignmentSettings.flexAlignCenterBottom)

                    End With
                End If
                ' SizeGrid gets the count set during the rebuild above. That is 1 in the group
                ' case, and 0 for a real junction with no pipes even though one blank row exists.
                Call SizeGrid(NumPipesFromTank)
			End If
			
			'sets the display name/number check boxes to the correct status
			If .ShowNameNum = GlobalMod.specwinShowNameNumEnum.specwinShowNumbers Then
				CHK_DisplayNumber.Checked = True
				CHK_DisplayName.Checked = False
			ElseIf .ShowNameNum = GlobalMod.specwinShowNameNumEnum.specwinShowNames Then 
				CHK_DisplayNumber.Checked = False
				CHK_DisplayName.Checked = True
			ElseIf .ShowNameNum = GlobalMod.specwinShowNameNumEnum.specwinShowNamesAndNumbers Then 
				CHK_DisplayNumber.Checked = True
				CHK_DisplayName.Checked = True
			End If
			
			' Each item pairs its label with an icon size enum value, and AFTListGetIndex looks up
			' that value below when the stored ImageSize is not negative.
			With cCMB_IconSize
				.BindStart()
				.AFTListAdd("200%", GlobalMod.specwinIconSize.specwinIconSize200)
				.AFTListAdd("150%", GlobalMod.specwinIconSize.specwinIconSize150)
				.AFTListAdd("100%", GlobalMod.specwinIconSize.specwinIconSize100)
				.AFTListAdd("75%", GlobalMod.specwinIconSize.specwinIconSize75)
				.AFTListAdd("50%", GlobalMod.specwinIconSize.specwinIconSize50)
				.AFTListAdd("25%", GlobalMod.specwinIconSize.specwinIconSize25)
				.BindEnd()
			End With
			
			' A negative ImageSize means the default size is used, and the size controls are left
			' as they are. Otherwise the controls are enabled and the combo selects the item whose
			' data equals ImageSize.
			If FormJctObj.ImageSize < 0 Then
				CHK_DefaultIconSize.Checked = True
			Else
				CHK_DefaultIconSize.Checked = False
                LBL_IconSize.Enabled = True
                CMB_IconSize.Enabled = True
				CMB_IconSize.SelectedIndex = CMB_IconSize.AFTListGetIndex(CInt(.ImageSize))
			End If
			
			' The design factor is loaded unless the junction type is Transition or PRV. For those
			' two types the field stays blank.
			If Not (.JctType = GlobalMod.specwinJunctionSubType.specwinTransitionJct) And Not (.JctType = GlobalMod.specwinJunctionSubType.specwinPRVJct) Then
				TXT_DesignFactorJct.Text = ToSTR(.DesignFactor)
			End If
			
			'Insert notes into the form
			TXT_Notes.Text = AddNotesCRLF(.Notes, "", True)
			Call CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)
			
		End With

        ' This whole block is skipped unless XTSEnabled is set. In that case the transient grids
        ' stay cleared and the event controls keep their prior state.
        If XTSEnabled Then
            With FormJctObj

                ' Items.Count is used as a Boolean, so an empty model list skips the selection. A
                ' stored model that is not in the list falls back to the first entry.
                If CMB_TransientModel.Items.Count Then
                    Index = CMB_TransientModel.AFTListGetIndex(.JTank.TransientModel)
                    If Index >= 0 Then
                        CMB_TransientModel.SelectedIndex = Index
                    Else
                        CMB_TransientModel.SelectedIndex = 0
                    End If
                End If

                ' Slots 0 and 1 feed the first and second transient grids, each with its own
                ' repeat check box. The two branches differ only in which controls they write.
                For Index = 0 To 1

                    Select Case Index
						
                        Case 0
						
                            ' Rows are sized from NumDataPoints before writing, so rows 1 to
                            ' NumDataPoints exist. With zero points the inner loop does not run
                            ' and the grid stays empty.
                            ResetMaxGridRowsOnDataLoad(GRD_TransientData_FirstTransient, .JTank(Index).NumDataPoints, 1, True)

                            With .JTank(Index)
								
                                For JunctionID = 1 To .NumDataPoints

                                    ' Time values are stored in .XUnits and shown in the preferred
                                    ' time units. When the units match, the raw value is shown.
                                    ' Otherwise it is multiplied by the conversion factor, so a
                                    ' stored 2 with a factor of 60 is displayed as FormatStandard
                                    ' of 120.
                                    If ParameterData.PreferredUnits(specwinTime) = .XUnits Then
                                        GRD_TransientData_FirstTransient.set_TextMatrix(JunctionID, 1, ToSTR(.XValue(JunctionID)))
                                    Else
                                        GRD_TransientData_FirstTransient.set_TextMatrix(JunctionID, 1, FormatStandard(.XValue(JunctionID) * GetConversionFactor(specwinTime, .XUnits, ParameterData.PreferredUnits(specwinTime)), True))
                                    End If

                                    ' Only column 1 of YValue is displayed, and only when it
                                    ' exceeds GetSpecialOutputFlags(0, True). Anything at or below
                                    ' that value shows as an empty cell.
                                    If .YValue(JunctionID, 1) > GetSpecialOutputFlags(0, True) Then
                                        GRD_TransientData_FirstTransient.set_TextMatrix(JunctionID, 2, ToSTR(.YValue(JunctionID, 1)))
                                    Else
                                        GRD_TransientData_FirstTransient.set_TextMatrix(JunctionID, 2, "")
                                    End If

                                Next JunctionID
								
                            End With
							
                            Call SetCheckBox(CHK_RepeatTransient_FirstTransient, .JTank.RepeatTransient(Index))

                        Case 1

                            ' Same steps as slot 0, writing to the second transient grid and its
                            ' repeat check box.
                            ResetMaxGridRowsOnDataLoad(GRD_TransientData_SecondTransient, .JTank(Index).NumDataPoints, 1, True)

                            With .JTank(Index)
								
                                For JunctionID = 1 To .NumDataPoints

                                    If ParameterData.PreferredUnits(specwinTime) = .XUnits Then
                                        GRD_TransientData_SecondTransient.set_TextMatrix(JunctionID, 1, ToSTR(.XValue(JunctionID)))
                                    Else
                                        GRD_TransientData_SecondTransient.set_TextMatrix(JunctionID, 1, FormatStandard(.XValue(JunctionID) * GetConversionFactor(specwinTime, .XUnits, ParameterData.PreferredUnits(specwinTime)), True))
                                    End If

                                    If .YValue(JunctionID, 1) > GetSpecialOutputFlags(0, True) Then
                                        GRD_TransientData_SecondTransient.set_TextMatrix(JunctionID, 2, ToSTR(.YValue(JunctionID, 1)))
                                    Else
                                        GRD_TransientData_SecondTransient.set_TextMatrix(JunctionID, 2, "")
                                    End If
									
                                Next JunctionID
								
                            End With
							
                            Call SetCheckBox(CHK_RepeatTransient_SecondTransient, .JTank.RepeatTransient(Index))

                    End Select
					
                Next Index
				
                With .JTank
					
                    ' Values below the lowest enum member are raised to it and written back to
                    ' FormJctObj.JTank, so such input still finds a matching case in the Select
                    ' statements below.
                    If .PctDependentValues < specwinPctDependentOnInitial Then .PctDependentValues = specwinPctDependentOnInitial
					
                    If .TransientSpecialCondition < specwinNoTransientSpecialCondition Then .TransientSpecialCondition = specwinNoTransientSpecialCondition
					
                    If .AbsoluteTime < specwinAbsoluteTimeAbsolute Then .AbsoluteTime = specwinAbsoluteTimeAbsolute
					
                    ' Each option group is cleared before one radio is set. A stored value with no
                    ' matching case, such as one above the listed members, leaves the whole group
                    ' unchecked.
                    ClearOptions(FRM_TransientData)
                    ClearOptions(FRM_ApplyTransient)
                    ClearOptions(FRM_Event)
					
                    Select Case .PctDependentValues
                        Case specwinPctDependentOnInitial
                            OPT_AbsoluteTransient_Absolute.Checked = True
                        Case specwinPctDependentOnUpstream
                            OPT_AbsoluteTransient_Relative.Checked = True
                    End Select
					
                    Select Case .TransientSpecialCondition
                        Case specwinNoTransientSpecialCondition
                            OPT_ApplyTransient_None.Checked = True
                        Case specwinIgnoreTransientSpecialCondition
                            OPT_ApplyTransient_Ignore.Checked = True
                    End Select
					
                    Select Case .AbsoluteTime
                        Case specwinAbsoluteTimeAbsolute
                            OPT_StartTransient_Time.Checked = True
                        Case specwinAbsoluteTimeEventBased
                            OPT_StartTransient_Single.Checked = True
                        Case specwinAbsoluteTimeEventBasedCyclic
                            OPT_StartTransient_DualCyclic.Checked = True
                        Case specwinAbsoluteTimeSequential
                            OPT_StartTransient_DualSequential.Checked = True
                    End Select
					
                    ' Which event controls load depends on the enum ordering of AbsoluteTime. The
                    ' first event loads when it is at or past EventBased, and the second only when
                    ' it is at or past EventBasedCyclic. So for EventBased only the first event is
                    ' filled, and under absolute time neither is.
                    For Index = 0 To 1
						
                        Select Case Index
                            Case 0
                                If .AbsoluteTime >= specwinAbsoluteTimeEventBased Then
                                    Call LoadEventsinCombo(CMB_EventParameter_FirstEvent)

                                    ' A negative EventParameter leaves this slot's combos as
                                    ' LoadEventsinCombo and earlier loads left them.
                                    If .EventParameter(Index) >= 0 Then

                                        ' Each lookup result is applied only when the stored value
                                        ' is found (index 0 or more). A missing value leaves that
                                        ' combo's selection unchanged.
                                        JunctionID = CMB_EventParameter_FirstEvent.AFTListGetIndex(.EventParameter(Index))
                                        If JunctionID >= 0 Then
                                            CMB_EventParameter_FirstEvent.SelectedIndex = JunctionID
                                        End If

                                        ' When the parameter sits at list index 0, the
                                        ' multi-condition control held in the tab's Tag gets an ID
                                        ' of M plus the operator number in three digits, so
                                        ' operator 7 gives M007. The Tag must hold an
                                        ' EventMultiCondition_UC, or DirectCast throws.
                                        If JunctionID = 0 Then
                                            DirectCast(FRM_EventTab_FirstEvent.Tag, EventMultiCondition_UC).EventMultiConditionCurrentID = "M" & Format(.EventOperator(Index), "000")
                                        End If

                                        JunctionID = CMB_EventOperator_FirstEvent.AFTListGetIndex(.EventOperator(Index))
                                        If JunctionID >= 0 Then
                                            CMB_EventOperator_FirstEvent.SelectedIndex = JunctionID
                                        End If

                                        ' The event value text is written only if its stored units
                                        ' are found in the units combo.
                                        If Change_ComboBox_ListIndex(CMB_EventValueUnits_FirstEvent, .EventValueUnits(Index), False, False, False) Then
                                            TXT_EventValue_FirstEvent.Text = ToSTR(.EventValue(Index))
                                        End If

                                        JunctionID = CMB_EventFirstLocation_FirstEvent.AFTListGetIndex(.EventFirstLocation(Index))
                                        If JunctionID >= 0 Then
                                            CMB_EventFirstLocation_FirstEvent.SelectedIndex = JunctionID
                                        End If

                                        JunctionID = CMB_EventFirstObject_FirstEvent.AFTListGetIndex(.EventFirstObject(Index))
                                        If JunctionID >= 0 Then
                                            CMB_EventFirstObject_FirstEvent.SelectedIndex = JunctionID
                                        End If

                                        JunctionID = CMB_EventSecondLocation_FirstEvent.AFTListGetIndex(.EventSecondLocation(Index))
                                        If JunctionID >= 0 Then
                                            CMB_EventSecondLocation_FirstEvent.SelectedIndex = JunctionID
                                        End If

                                        JunctionID = CMB_EventSecondObject_FirstEvent.AFTListGetIndex(.EventSecondObject(Index))
                                        If JunctionID >= 0 Then
                                            CMB_EventSecondObject_FirstEvent.SelectedIndex = JunctionID
                                        End If
                                    End If
                                End If

                            Case 1
                                ' The second-event controls repeat the first-event steps, behind
                                ' the higher EventBasedCyclic threshold.
                                If .AbsoluteTime >= specwinAbsoluteTimeEventBasedCyclic Then
                                    Call LoadEventsinCombo(CMB_EventParameter_SecondEvent)

                                    If .EventParameter(Index) >= 0 Then

                                        JunctionID = CMB_EventParameter_SecondEvent.AFTListGetIndex(.EventParameter(Index))
                                        If JunctionID >= 0 Then
                                            CMB_EventParameter_SecondEvent.SelectedIndex = JunctionID
                                        End If

                                        If JunctionID = 0 Then
                                            DirectCast(FRM_EventTab_SecondEvent.Tag, EventMultiCondition_UC).EventMultiConditionCurrentID = "M" & Format(.EventOperator(Index), "000")
                                        End If

                                        JunctionID = CMB_EventOperator_SecondEvent.AFTListGetIndex(.EventOperator(Index))
                                        If JunctionID >= 0 Then
                                            CMB_EventOperator_SecondEvent.SelectedIndex = JunctionID
                                        End If

                                        If Change_ComboBox_ListIndex(CMB_EventValueUnits_SecondEvent, .EventValueUnits(Index), False, False, False) Then
                                            TXT_EventValue_SecondEvent.Text = ToSTR(.EventValue(Index))
                                        End If

                                        JunctionID = CMB_EventFirstLocation_SecondEvent.AFTListGetIndex(.EventFirstLocation(Index))
                                        If JunctionID >= 0 Then
                                            CMB_EventFirstLocation_SecondEvent.SelectedIndex = JunctionID
                                        End If

                                        JunctionID = CMB_EventFirstObject_SecondEvent.AFTListGetIndex(.EventFirstObject(Index))
                                        If JunctionID >= 0 Then
                                            CMB_EventFirstObject_SecondEvent.SelectedIndex = JunctionID
                                        End If

                                        JunctionID = CMB_EventSecondLocation_SecondEvent.AFTListGetIndex(.EventSecondLocation(Index))
                                        If JunctionID >= 0 Then
                                            CMB_EventSecondLocation_SecondEvent.SelectedIndex = JunctionID
                                        End If

                                        JunctionID = CMB_EventSecondObject_SecondEvent.AFTListGetIndex(.EventSecondObject(Index))
                                        If JunctionID >= 0 Then
                                            CMB_EventSecondObject_SecondEvent.SelectedIndex = JunctionID
                                        End If
                                    End If
                                End If
                        End Select
						
                    Next Index
					
                End With
				
            End With
        End If

        With FormJctObj
            ' SaveDAIDs is sized to NumDesignAlerts and filled from index 1, so element 0 is not
            ' written here. It captures every alert ID, whatever its version.
            NumSaveDAIDs = .NumDesignAlerts
            ReDim SaveDAIDs(NumSaveDAIDs)

            For Index = 1 To .NumDesignAlerts
                SaveDAIDs(Index) = CInt(.DesignAlertSetID(Index))
            Next Index

            ' The checked list is rebuilt before the loop below, because the loop finds items by
            ' their item data.
            DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 26, True)

            For Index = 1 To .NumDesignAlerts

                ' Only alerts with DesignAlertVersion 2 or higher are ticked. An ID that is not in
                ' the list returns -1 and is skipped.
                If .DesignAlertVersion(Index) >= 2 Then
                    ' Find this one
                    JunctionID = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, CInt(.DesignAlertSetID(Index)))
                    If JunctionID >= 0 Then LST_DesignAlerts.SetItemChecked(JunctionID, True)
                End If
            Next Index
        End With

        'Loads the common attributes
        LoadCommonJctData(Me)
				
		'Checks if there is any data on the Transient Data tab
		CheckTransientOnTab()
		
		'Checks if there is any data on the Optional Data tab
		CheckOptionalDataOnTab()
		
		'Checks if there are any dropped Design Alerts on the Design Alerts tab
		CheckDesignAlertsOnTab()
		
	End Sub
	
	Private Sub LoadUnits()
		
		Load_Length_Units(CMB_ElevationUnits)
		Load_Pressure_Units(CMB_TankPressureUnits)
        Load_Temperature_Units(CMB_TankTemperatureUnits)
        Call WORKMOD.Load_ProjectFluids(CMB_TankFluid)

    End Sub
	
	'Format the form for a new tank connection
	Private Sub New_JctLoad()

        ' As in Load_TankData, errors are resumed only in EXE_Mode.
        If EXE_Mode Then
            On Error Resume Next
        End If
		
		Dim Index As Integer
        Dim ParentIndex As Integer
		
		' Loading waits until the form is shown. A call before that returns without touching
		' FormJctObj or any control.
		If Not isShown Then
			Exit Sub
		End If
		
        BTN_Cancel.Enabled = True

        ' LoadFlag stays True from here until after the grid selection handler has run, and is
        ' cleared before the F2 key call.
        LoadFlag = True

        'Sets which popup form is in use
        Popup = GlobalMod.specwinFormsEnum.specwinTank

        'if this junction is a part of junction set, connect everything
        If CurrentJctIndex = 0 Then
			
            ' CurrentJctIndex 0 is the group case. There is no single junction, so the number
            ' field and the Jump button are disabled and the data comes from JctObj(0).
            SetGlblEdt()
			
            If FormUsage = GlobalMod.specwinUsageEnum.specwinUsageCustomJctReview Then
                ' In custom junction review the whole of JctObj(0) is copied. Otherwise only its
                ' icon index and rotation are taken at this point.
                FormJctObj.CopyMeFrom(JctObj(0), 1)
            Else
                With FormJctObj
                    .IconIndex = JctObj(0).IconIndex
                    .IconRotation = JctObj(0).IconRotation
                End With

                If FormUsage = GlobalMod.specwinUsageEnum.specwinUsageGlobalEdit Then
                    ' For global edit, a pipe entry with tag 0 is added to both objects before the
                    ' full copy below, so FormJctObj carries it after that copy.
                    JctObj(0).AddPipe(0, 0, False)
                    FormJctObj.AddPipe(0, 0, False)
                End If
            End If
			
            If FormUsage = GlobalMod.specwinUsageEnum.specwinUsageGlobalEdit Then
                FormJctObj.CopyMeFrom(JctObj(0), 1)
            End If
			
        Else
			
            ' Connected pipes are set on the stored junction before it is copied, so FormJctObj's
            ' pipe list reflects the connections that Load_TankData will list.
            Index = JctObj(CurrentJctIndex).SetConnectedPipes(True)
			
            FormJctObj.CopyMeFrom(JctObj(CurrentJctIndex), 1)
			
            TXT_JctNumber.Text = ToSTR(FormJctObj.Number)
			
            ' The copy records its source index, and ParentJctIndex gets the negated index;
            ' junction index 5 stores -5.
            FormJctObj.JctIndex = CurrentJctIndex
			
            FormJctObj.SpecificJunctionType.ParentJctIndex = -CurrentJctIndex
			
        End If
		
        GRD_PipeData.Cols = 4
		
        'Changes CheckBox to Check
        CHK_BalanceTankEnergy.Enabled = True
        CHK_BalanceTankConcentration.Enabled = True
		
		'Loads all the units into the combo boxes

        Call LoadUnits()

        Call WORKMOD.Load_ProjectFluids(CMB_TankFluid)
		
        ' The custom entries are loaded before Load_TankData, which calls SetCustomCombo when
        ' FormJctObj has a custom name.
        Call LoadCustomData(CMB_CustomList, 2)

        'Loads all the tanks into the same as dialog

        LoadJctsIntoCombo(CMB_SameAs, GlobalMod.specwinJunctionSubType.specwinTankJct, False, FormJctObj.Number, False, False, True, False)

        ' The parent lookup is by junction number. A positive result inserts a Parent Junction
        ' Data entry at the top of the same-as list, with that index as its item data and nothing
        ' selected.
        ParentIndex = ScenarioMgr.FindParentArrayIndex(specwinJunction, JctObj(CurrentJctIndex).Number)
		
        If ParentIndex > 0 Then
            CMB_SameAs.AFTListInsert(0, "Parent Junction Data", ParentIndex)
            CMB_SameAs.SelectedIndex = -1
        End If
		
		'Ensures the data on the form is filled in
		
		FillGrid = True
        ' FillGrid is set just before this call, so Load_TankData rebuilds the pipe grid instead
        ' of keeping its rows.
        Load_TankData()
		
        'If we are in window viewer, make all fields read-only

        If (FormUsage = GlobalMod.specwinUsageEnum.specwinUsageDataReview) Or (FormUsage = GlobalMod.specwinUsageEnum.specwinUsageCustomJctReview) Then
            ' The review usages and read-only scenarios lock the form. NormalNoJump only disables
            ' the Jump button.
            SetupReadOnly()
        Else
            If ScenarioMgr.ActiveScenario.ReadOnlyScenarioFlag > 0 Then
                SetupReadOnly()
            Else
                If FormUsage = GlobalMod.specwinUsageEnum.specwinUsageNormalNoJump Then
                    BTN_Jump.Enabled = False
                End If
            End If
        End If
		
        ' Column 1 and the first pipe row are selected, or the header row when there are no pipes.
        ' The selection-change handler is then called directly, so its state matches this starting
        ' cell.
        GRD_PipeData.Col = 1
        If FormJctObj.NumberOfPipes > 0 Then
            GRD_PipeData.Row = 1
        Else
            GRD_PipeData.Row = 0
        End If

        Call GRD_PipeData_SelChange(GRD_PipeData, New EventArgs())
		
		LoadFlag = False
		
		CloseFormFlag = False
		
		HighlightOn = CheckHighlight()
		
		' F2 is passed through the form's KeyDown handler as if pressed, after LoadFlag has been
		' cleared.
		Call TankForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))

        ' An elevation left blank by Load_TankData, because no value was stored or its units were
        ' not found, is filled from the last elevation data.
        If String.IsNullOrEmpty(TXT_Elevation.Text) Then
            SetLastElevationData(CMB_ElevationUnits, TXT_Elevation)

        End If

        Cursor.Current = System.Windows.Forms.Cursors.Default

        ' The same-as combo is deselected again at the end, after the handlers above have run.
        CMB_SameAs.SelectedIndex = -1

    End Sub
	
	
	Private Sub LST_Undefined_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Undefined.SelectedIndexChanged
		' Any selection in LST_Undefined is cancelled as soon as it is made, so the list shows its
		' entries but never keeps one selected.
		With LST_Undefined
			If .AFTList.Count > 0 Then
				.SelectedIndex = -1
			End If
		End With
	End Sub
	
	'This function computes the K factor
    Private Function RoundLoss(ByVal R_D As Single) As Single

        ' The warning does not stop the calculation. A ratio above 0.5, like any ratio above 0.15,
        ' still falls through to the Case Else value of 0.04.
        If R_D > 0.5 Then
            ShowMessage("r/D ratios above 0.5 are not physically possible. Please select an r/D ratio between 0 and 0.5.", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation, Me, -1, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
        End If

        ' K follows a piecewise curve over r/D, and each band interpolates between its two end
        ' points. Adjacent bands share end values (0.28 at 0.02, 0.24 at 0.04, 0.15 at 0.06, 0.09
        ' at 0.1, 0.04 at 0.15), so there are no jumps between bands. Example: 0.03 lies in the
        ' band from 0.02 to 0.04, between 0.28 and 0.24. A negative ratio misses Case 0 and lands
        ' in the first band.
        Select Case R_D
            Case 0
                RoundLoss = 0.5
            Case Is <= 0.02
                RoundLoss = Interpolate_Y(R_D, 0, 0.02, 0.5, 0.28)
            Case Is <= 0.04
                RoundLoss = Interpolate_Y(R_D, 0.02, 0.04, 0.28, 0.24)
            Case Is <= 0.06
                RoundLoss = Interpolate_Y(R_D, 0.04, 0.06, 0.24, 0.15)
            Case Is <= 0.1
                RoundLoss = Interpolate_Y(R_D, 0.06, 0.1, 0.15, 0.09)
            Case Is <= 0.15
                RoundLoss = Interpolate_Y(R_D, 0.1, 0.15, 0.09, 0.04)
            Case Else
                RoundLoss = 0.04
        End Select

    End Function
	
	'This function sets the global edit toggle icons to the proper state
	Private Sub SetGlblEdt()
		
		' With no single junction selected, the number is blanked and the number field, its label
		' and the Jump button are disabled.
		TXT_JctNumber.Text = ""
		TXT_JctNumber.Enabled = False
        LBL_JctNumber.Enabled = False
        BTN_Jump.Enabled = False

    End Sub
#End Region
End Class
