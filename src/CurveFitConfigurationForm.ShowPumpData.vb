' Sets up the curve-fit configuration form for a pump-type junction (pump, compressor, fan or pump
' as turbine) from the junction object passed in by the calling pump form. ShowPumpData first
' builds the per-column metadata arrays for the data grid, then the chart definitions that point
' at those grid columns. It then writes the parameter names and units into the grid header rows
' and restores the reference inlet or density settings. Last, it loads either the current
' configuration or every stored configuration before refreshing the curve-fit display. Form-level
' fields such as LoadFlag, PumpConfigDataStatus, mvarCurrentConfig and RawDataObj are shared with
' the other form members called here.
Partial Friend Class CurveFitConfigurationForm
	 Inherits System.Windows.Forms.Form

#Region "Pump Data Input"

	''' <summary>
	''' Fills the form from FormJctObj.JPump and FormJctObj.SpecificJunctionType. The order matters:
	''' column metadata comes first, then chart definitions that use the grid columns found from it,
	''' then grid headers and units, and only then configuration data and the equation update.
	''' </summary>
	Friend Sub ShowPumpData(ByRef FormJctObj As CJctCommon, ByVal LocalCallingForm As PumpForm)
		'calling form MUST set PumpObj=NewPump, if the pump is to be a new pump
		If EXE_Mode Then On Error Resume Next

		' The wait cursor stays in place until the Default cursor is set at the end of this
		' routine.
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

		' LoadFlag remains True through all the control and data loading below and is cleared only
		' just before UpdateEqn runs.
		LoadFlag = True

		HelpContextID = 611

		LoadFormControls()

		ClearGraphs()


		' Marks the form as being used for pump data, as opposed to other uses of the same form.
		mvarFormUsageType = formusageEnum.formusagePump

        ' There is no Case Else, so any other component type keeps the form's existing caption.
        Select Case PumpCompType
            Case pumpcomptypeEnum.pumpcomptypePump
                Me.Text = "Pump Configuration"
            Case pumpcomptypeEnum.pumpcomptypeCompressor
                Me.Text = "Compressor Configuration"
            Case pumpcomptypeEnum.pumpcomptypeFan
                Me.Text = "Fan Configuration"
            Case pumpcomptypeEnum.pumpcomptypePAT
                Me.Text = "Pump as Turbine Configuration"
        End Select
		'grab object characteristics
		mvarPumpName = FormJctObj.Name
		' The name and junction index are copied into form fields so later code can use them
		' without the junction object.
		mvarPumpJctIndex = FormJctObj.JctIndex

		' The ReDims below use NumDataCols as the upper bound, so each array has indices 0 to 3:
		' column 0 is the row-count column and columns 1 to 3 hold data.
		NumDataCols = 3

		'build array of things about the datacolumns

		ReDim ColDataType(NumDataCols)
		ReDim ColEditType(NumDataCols)
		ReDim ColUnitFamily(NumDataCols)
		ReDim ColUnits(NumDataCols)
		ReDim ColCurveFitConstants(NumDataCols)
		ReDim ColDependantType(NumDataCols)
		ReDim ColYRawDataIndex(NumDataCols)
		ReDim ColPropertyObjIndex(NumDataCols)

		Dim i, icol, xcol, j, ycol, thiscol As Integer

		' Each data column 1 to 3 starts as an empty polynomial fit with ConstVal slots 0 to 4.
		' Column 0 gets no curve-fit setup because it is never fitted.
		For i = 1 To NumDataCols
			ColCurveFitConstants(i).NumConstants = 0
            ColCurveFitConstants(i).CurveFitType = curvefittypeEnums.curvefittypePolynomial
			ReDim ColCurveFitConstants(i).ConstVal(4)
		Next

		' Column 0 is a fixed count column that is not curve fitted, and -1 marks that it has no
		' raw data group.
		icol = 0
		ColDataType(icol) = colDataTypeEnum.colDataTypeCount
		ColEditType(icol) = colEditTypeEnum.colEditFixed
		ColDependantType(icol) = colDependantTypeEnum.colNotCurveFit
		ColYRawDataIndex(icol) = -1

        ' Flow is the editable independent X column and maps to raw data group 0.
        icol = icol + 1 'for flow data 
        ColDataType(icol) = colDataTypeEnum.colDataTypeVolMassFlow
        ColEditType(icol) = colEditTypeEnum.colEditYes
        ColDependantType(icol) = colDependantTypeEnum.colIndependantX
        ColYRawDataIndex(icol) = 0

		'this column of data is always a curve fit vs some other numeric quantity
		icol = icol + 1
        ' Head or pressure is a required dependent Y column and maps to raw data group 1.
        ColDataType(icol) = colDataTypeEnum.colDataTypeHeadPressure    'this may be head or pressure
		ColEditType(icol) = colEditTypeEnum.colEditYes
		ColDependantType(icol) = colDependantTypeEnum.colDependantY
		ColYRawDataIndex(icol) = 1

        icol = icol + 1
        ColDataType(icol) = colDataTypeEnum.colDataTypeEffPower
        ColEditType(icol) = colEditTypeEnum.colEditOptional
        ColDependantType(icol) = colDependantTypeEnum.colDependantY
        ' Here icol is 3, so icol - 1 gives raw data group 2 for the optional efficiency or power
        ' column.
        ColYRawDataIndex(icol) = icol - 1

		' Grid columns are found by data type rather than taken from icol. The results are used
		' both as chart X/Y columns and as the header cells to fill.
		xcol = GetGridColForDataType(colDataTypeEnum.colDataTypeVolMassFlow)
        ycol = GetGridColForDataType(colDataTypeEnum.colDataTypeHeadPressure)
		Dim npshcol As Integer
        npshcol = GetGridColForDataType(colDataTypeEnum.colDataTypeNPSH)
		thiscol = GetGridColForDataType(colDataTypeEnum.colDataTypeEffPower)

		'now define the chart layouts

		NumDataCharts = 3
		ReDim DataChartDefinition(NumDataCharts - 1)  '0=xboth, 1=Pressure, 2=eff/power(for id'ing the curvefit we don't care here)

		'start with composite chart
        With DataChartDefinition(0)
            ' The composite chart plots head or pressure on the left axis and efficiency or power
            ' on the right. The Y arrays are sized to NumYCols, and only indices 1 to NumYCols are
            ' filled.
            .ChartOrder = 0
            .NumYCols = 2
            ReDim .YCol(.NumYCols)
            ReDim .YOnRight(.NumYCols)
            ReDim .YDataOnly(.NumYCols)
            ReDim .ShowYAxisText(.NumYCols)
            .XCol = xcol
            .YCol(1) = ycol
            .YCol(2) = thiscol
            .YOnRight(1) = False
            .YOnRight(2) = True
            .YDataOnly(1) = False
            .YDataOnly(2) = False
            .ShowYAxisText(1) = True
            .ShowYAxisText(2) = True
            .TabCaption = "Composite Graph"
            ' Only compressor and fan get a title here, so pump and pump-as-turbine composite
            ' charts keep whatever title they already had.
            Select Case PumpCompType
                Case pumpcomptypeEnum.pumpcomptypeCompressor
                    .Title = "Compressor Performance"
                Case pumpcomptypeEnum.pumpcomptypeFan
                    .Title = "Fan Performance"
            End Select
        End With

        ' Head or pressure alone against flow, titled by component type.
        With DataChartDefinition(1)
            .ChartOrder = 1
            .NumYCols = 1
            ReDim .YCol(.NumYCols)
            ReDim .YOnRight(.NumYCols)
            ReDim .YDataOnly(.NumYCols)
            ReDim .ShowYAxisText(.NumYCols)
            .XCol = xcol
            .YCol(1) = ycol
            .YOnRight(1) = False
            .YDataOnly(1) = False
            .ShowYAxisText(1) = True
            .TabCaption = "Performance Graph"
            Select Case PumpCompType
                Case pumpcomptypeEnum.pumpcomptypePump
                    .Title = "Pump Performance"
                Case pumpcomptypeEnum.pumpcomptypeCompressor
                    .Title = "Compressor Performance"
                Case pumpcomptypeEnum.pumpcomptypeFan
                    .Title = "Fan Performance"
                Case pumpcomptypeEnum.pumpcomptypePAT
                    .Title = "Pump as Turbine Performance"
            End Select
        End With

        ' Efficiency or power alone against flow. The tab caption and title follow the junction's
        ' PowerType, and any other mode leaves them unset.
        With DataChartDefinition(2)
            .ChartOrder = 3
            .NumYCols = 1
            ReDim .YCol(.NumYCols)
            ReDim .YOnRight(.NumYCols)
            ReDim .YDataOnly(.NumYCols)
            ReDim .ShowYAxisText(.NumYCols)
            .XCol = xcol
            .YCol(1) = thiscol
            .YOnRight(1) = False
            .YDataOnly(1) = False
            .ShowYAxisText(1) = True

            Select Case FormJctObj.JPump.PowerType
                Case efficiencyMode.effmodePercent
                    .TabCaption = "Efficiency Graph"
                    .Title = "Efficiency"
                Case efficiencyMode.effmodePower
                    .TabCaption = "Power Graph"
                    .Title = "Power"
            End Select

        End With

		' No chart is flagged as having data yet; loading configuration data is what fills them.
		For j = 0 To NumDataCharts - 1
			DataChartDefinition(j).DoesChartHaveData = False
		Next

		' The form is given a fixed starting size, with a minimum size of 610 by 430.
		Me.Height = 650
		Me.Width = SinglePumpFormWidth
        Me.MinimumSize = New System.Drawing.Size(610, 430)

		' The headers written below use grid row 1 for parameter names and row 2 for units.
		' FirstDataRowOffset copies the frozen row count so other row calculations follow it.
		GRD_Data.FrozenRows = 2

		FirstDataRowOffset = GRD_Data.FrozenRows

        ' The grid and the form layout are sized after the form dimensions above are set.
        SizeGrid(True, True)
        ArrangeForm()

        'Set to unknown to start with and let code set it.
        ' So if it defaults to the readdata version for some reason, 
        ' it should now register an error. 
        PumpConfigDataStatus = ConfigStatus.statusNONE

        With FormJctObj.JPump

            ' Zero configurations, or a single configuration whose RPM is not positive, counts as
            ' simple. For example, NumConfigs = 1 with RPM = 0 gives simple, while NumConfigs = 1
            ' with RPM = 1800 or NumConfigs = 3 gives multiple.
            If .NumConfigs = 0 Then
                OPT_ConfigurationMethod_Simple.Checked = True
            ElseIf .NumConfigs <= 1 And .PumpConfig(1).RPM <= 0 Then
                OPT_ConfigurationMethod_Simple.Checked = True
            Else
                OPT_ConfigurationMethod_Multiple.Checked = True
            End If
            'load column headers with correct names

            FlowType = .FlowType
            ' Each header column follows the same pattern: set the unit family, write the name in
            ' row 1, then write the stored units in row 2 if UnitsExist accepts them, otherwise
            ' the preferred units for that family.
            ColUnitFamily(xcol) = FlowParameterUnitType(FlowType)
            GRD_Data.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 1, xcol) = FlowParameterText(FlowType, 2)

            If UnitsExist(.FlowUnits) = True Then
                GRD_Data.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 2, xcol) = .FlowUnits
                ColUnits(xcol) = .FlowUnits
            Else
                GRD_Data.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 2, xcol) = ParameterData.PreferredUnits(FlowParameterUnitType(FlowType))
                ColUnits(xcol) = ParameterData.PreferredUnits(FlowParameterUnitType(FlowType))
            End If

            PressureType = .PressureType

            'select correct units type
            ColUnitFamily(ycol) = PressureParameterUnitType(PressureType)
            ' A pressure-ratio type needs a wider column and the compression-ratio reference
            ' panel, and the reference frame is relabelled for inlet conditions instead of
            ' density.
            GRD_Data.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 1, ycol) = PressureParameterText(PressureType, 1, 2, False)
            If PressureType = PressureTypes.RatioTPRS Then
                GRD_Data.ColWidth(ycol) = 120
                PNL_CompressionRatioReference.Visible = True
                FRM_ReferenceDensity.Text = "Reference Inlet Conditions"
                BTN_RefDesnityInfo.Left = 140
            End If
            If UnitsExist(.PressureUnits) = True Then
                GRD_Data.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 2, ycol) = .PressureUnits
                ColUnits(ycol) = .PressureUnits
            Else
                GRD_Data.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 2, ycol) = ParameterData.PreferredUnits(PressureParameterUnitType(PressureType))
                ColUnits(ycol) = ParameterData.PreferredUnits(PressureParameterUnitType(PressureType))
            End If

            ' NPSH units will be same as units for Pressure/head results.
            ColUnits(npshcol) = ColUnits(ycol)
            ' Do the same for NPSH.
            GRD_Data.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 2, npshcol) = ColUnits(npshcol)

            ' PowerType decides whether the third data column holds efficiency or power, so its
            ' header and graph caption both come from EfficiencyParameterText.
            PowerType = .PowerType
            'select correct units type (this may be effeciency or power)
            ColUnitFamily(thiscol) = EfficiencyParameterUnitType(PowerType)
            GRD_Data.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 1, thiscol) = EfficiencyParameterText(PowerType, 0)
            If UnitsExist(.PowerUnits) = True Then
                GRD_Data.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 2, thiscol) = .PowerUnits
                ColUnits(thiscol) = .PowerUnits
            Else
                GRD_Data.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 2, thiscol) = ParameterData.PreferredUnits(EfficiencyParameterUnitType(PowerType))
                ColUnits(thiscol) = ParameterData.PreferredUnits(EfficiencyParameterUnitType(PowerType))
            End If

            ' Graph tabs start at tab index 3, so a graph index of 2 captions tab page 5. The
            ' caption is padded with two spaces on each side.
            TAB_Data.TabPages(3 + GetGraphIndexForType(colDataTypeEnum.colDataTypeEffPower)).Text = "  " & EfficiencyParameterText(PowerType, 0) & " Graph  "

            ' Places the grid's current cell on the name header row of the flow column.
            GRD_Data.Row = 1
            GRD_Data.Col = xcol

            OPT_BEP_Calculate.Checked = True

            'set up form for user defined reference if required
            Call Load_Pressure_Units(CMB_RefInletStaticPressureUnits)
            ' The unit combos are filled before the Select Case below tries to select the saved
            ' units in them.
            Call Load_Temperature_Units(CMB_RefInletStaticTemperatureUnits)
            Call Load_Density_Units(CMB_UserRefDensityUnits)

            ' Pressure-ratio data uses reference inlet conditions, while all other pressure types
            ' use a reference density. An enum value not listed in either Select Case leaves its
            ' options unchanged.
            If PressureType = PressureTypes.RatioTPRS Then
                With FormJctObj.SpecificJunctionType
                    Select Case .RefInletConditionsType

                        Case refInletConditionsEnum.ISO
                            OPT_ISOConditions.Checked = True

                        Case refInletConditionsEnum.UserSpecified
                            OPT_UserSpecifiedInletConditions.Checked = True
                            TXT_RefInletStaticPressure.Text = .RefInletStaticPressure
                            TXT_RefInletStaticTemperature.Text = .RefInletStaticTemperature
                            CMB_RefInletStaticPressureUnits.AFTListSetSelectedItem(.RefInletStaticPressureUnits)
                            CMB_RefInletStaticTemperatureUnits.AFTListSetSelectedItem(.RefInletStaticTemperatureUnits)

                    End Select
                End With
            Else
                With FormJctObj.SpecificJunctionType
                    Select Case .RefDensityType
                        Case refdensityEnum.NoCorrection
                            OPT_NoDensityCorrection.Checked = True
                        Case refdensityEnum.WaterAtSTP
                            OPT_WaterSTP.Checked = True
                        Case refdensityEnum.UserSpecified
                            OPT_UserSpecified.Checked = True
                            TXT_UserRefDensity.Text = .RefDensityUserValue
                            CMB_UserRefDensityUnits.AFTListSetSelectedItem(.RefDensityUserUnits)
                    End Select
                End With
            End If

            ' In simple mode with no configurations, a new raw data set with two Y groups is
            ' created, and mvarCurrentConfig = 0 signals that there is nothing to load. Otherwise
            ' only the junction's current configuration is added.
            If mvarConfigType = pumpconfigtype.configSimple Then
                If .NumConfigs = 0 Then
                    RawDataObj = Nothing
                    RawDataObj = New CRawDataSet
                    RawDataObj.ResetNumYGroups(2)
                    mvarCurrentConfig = 0
                    mvarMaxGraphX = -1
                Else
                    AddPumpConfig(FormJctObj, .CurrentConfig, LocalCallingForm)
                    mvarCurrentConfig = .CurrentConfig
                End If
                'Set to unknown to start with and let code set it.
                ' So if it defaults to the readdata version for some reason, 
                ' it should now register an error. 
                PumpConfigDataStatus = ConfigStatus.statusNONE
            Else
                ' In multiple mode every configuration from 1 to NumConfigs is added and shown in
                ' the tree. The simple option is disabled so the user cannot switch back.
                For i = 1 To .NumConfigs
                    AddPumpConfig(FormJctObj, i, LocalCallingForm)
                Next i
                mvarCurrentConfig = .CurrentConfig
                BuildConfigTree()
                OPT_ConfigurationMethod_Simple.Enabled = False
            End If

            ' When a configuration was loaded its data is displayed in view status. Otherwise the
            ' constants grid and unit labels are set up empty.
            If mvarCurrentConfig > 0 Then
                LoadConfigData()
                PumpConfigDataStatus = ConfigStatus.statusView 'LoadConfigData
            Else
                Call SetConstantGridHeaders()
                Call DisplayConstants()
                SetRunoutUnitText()
                SetAORUnitText()
                PumpConfigDataStatus = ConfigStatus.statusNONE 'SetConstantGridHeaders
                'need to zero out check state for PORNone and AORNone
                OPT_PORNone.Checked = True
                ' The handlers are called directly because a WinForms CheckedChanged event does
                ' not fire when Checked already holds the value being assigned, and their effects
                ' are still needed.
                OPT_PORNone_CheckedChanged(OPT_PORNone, Nothing)
                OPT_AORNone.Checked = True
                OPT_AORNone_CheckedChanged(OPT_AORNone, Nothing)
            End If
        End With

		ColorDataGridOptionalColumns()

        ' Only pump-as-turbine hides columns here.
        If PumpCompType = pumpcomptypeEnum.pumpcomptypePAT Then
            HideHiddenColumns()
        End If

        BTN_CreateQuadratic.Visible = False
        'show curve fit if it is there
        LoadCurveFitComponents()
        ' Index 3 of ItemSelectedToFitCurve is marked for fitting before the equation update.
        ItemSelectedToFitCurve(3) = True
        ' Loading is finished, so LoadFlag is cleared before UpdateEqn and SetRefDensityFrame run.
        LoadFlag = False
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Call UpdateEqn()
        SetRefDensityFrame()
        For i = 0 To 4
        Next

        ' Restores the normal cursor that was replaced by the wait cursor at the start.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

#End Region

End Class
