' Lays out the curve-fit configuration form for its current usage, clears its data grids and
' switches its curve-fit controls on or off as a group. ArrangeForm reads several values:
' mvarFormUsageType, PumpCompType, ComplexityLevel, EnableMisaVoFeatures, NumDataCharts,
' DataChartDefinition and the unit system. It uses them to choose which frames, panels, tabs and
' buttons are visible, and it sets their captions and positions. Those values must already hold
' their final values when it runs. ClearGrid blanks one of three grids, and for the main data grid
' it also refreshes headers and colours and drops PumpConfigDataStatus back to editing. EnableTabs
' returns the tab control to its first page and enables or disables the data grid, curve order,
' fit and accept controls together.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Printing
Imports EGIS.ShapeFileLib
Imports DevExpress.XtraCharts
Imports ARROW.MATH
Partial Friend Class CurveFitConfigurationForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs one layout pass chosen by mvarFormUsageType. Grid header setup and the final
    ''' ComplexityLevel check apply to every usage; everything between them applies only to the
    ''' matching case. Each listed usage hides all six graph tabs, and several usages stretch
    ''' PNL_CurveData down to 10 pixels above PNL_OKCancelHelp. For example, if PNL_OKCancelHelp.Top
    ''' is 500 and PNL_CurveData.Top is 100, the new height is 390.
    ''' </summary>
    Private Sub ArrangeForm()
        Dim i As Integer
        Dim Temp As Single
        ' In EXE_Mode a failing statement is skipped and layout continues with the next one, so
        ' one bad control setting does not stop the rest of the form being arranged; outside
        ' EXE_Mode errors propagate to the caller.
        If EXE_Mode Then On Error Resume Next

        ' Applied before any usage-specific change, so the per-usage visibility, text and
        ' positions below take effect on top of whatever it sets.
        SetFormStyles(Me, 0)

        ' The loop starts at column 1, so column 0 is never touched; with only one column it does
        ' nothing. Rows 1 and 2 of each data column get cell data 1 and left-centre alignment.
        ' ClearGrid clears data text from row 3 onward, leaving these two rows in place.
        With GRD_Data
            For i = 1 To .Cols - 1
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, 1, i) = 1
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, 2, i) = 1
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpAlignment, 1, i) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftCenter
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpAlignment, 2, i) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftCenter
            Next i
        End With

        ' Subtracting PNL_RawDataTop.Left turns the grid's left edge into an offset from the
        ' panel's left edge. For example, a grid at 20 and a panel at 8 put the label at 12.
        LBL_RawData.Left = GRD_Data.Left - PNL_RawDataTop.Left

        ' A usage value that matches no case keeps the designer layout apart from the grid rows
        ' set above and the ComplexityLevel check at the end.
        Select Case mvarFormUsageType
            Case formusageEnum.formusagePump
                LBL_Name.Visible = False
                TXT_Name.Visible = False
                FRM_Independent.Visible = False
                FRM_Enthalpy.Visible = False
                FRM_NPSH.Visible = True
                FRM_Runout.Visible = True
                FRM_BEP.Visible = True
                FRM_PoissonRatio.Visible = False
                PNL_SolidProps.Hide()
                PNL_FluidProps.Visible = False
                ' At ComplexityLevel 100 or more the configuration-type panel is hidden; below
                ' that it keeps whatever visibility it already had.
                If ComplexityLevel >= 100 Then
                    PNL_PumpConfigType.Visible = False
                End If
                FRM_NPSH.Visible = False
                ' For example, an OK/Cancel panel top of 520 and a curve data top of 110 give a
                ' height of 400.
                PNL_CurveData.Height = PNL_OKCancelHelp.Top - PNL_CurveData.Top - 10
                ' Only the data tab caption and configuration label change with PumpCompType; the
                ' & makes D the tab's access key. The turbine case keeps the pump wording on the
                ' label. An unmatched PumpCompType leaves both texts as they were.
                Select Case PumpCompType
                    Case pumpcomptypeEnum.pumpcomptypePump
                        TAB_PumpData.Text = "Pump &Data"
                        LBL_PumpConfigurations.Text = "Pump Configurations Defined"
                    Case pumpcomptypeEnum.pumpcomptypeCompressor
                        TAB_PumpData.Text = "Compressor &Data"
                        LBL_PumpConfigurations.Text = "Comp. Configurations Defined"
                    Case pumpcomptypeEnum.pumpcomptypeFan
                        TAB_PumpData.Text = "Fan &Data"
                        LBL_PumpConfigurations.Text = "Fan Configurations Defined"
                    Case pumpcomptypeEnum.pumpcomptypePAT
                        TAB_PumpData.Text = "Turbine &Data"
                        LBL_PumpConfigurations.Text = "Pump Configurations Defined"
                End Select
                ' Only the pump data tab is forced visible. The enthalpy tab and all six graph
                ' tabs are hidden, and the configuration tab is left alone.
                TAB_PumpData.TabVisible = True
                TAB_EnthalpyData.TabVisible = False
                TAB_Graph_0.TabVisible = False
                TAB_Graph_1.TabVisible = False
                TAB_Graph_2.TabVisible = False
                TAB_Graph_3.TabVisible = False
                TAB_Graph_4.TabVisible = False
                TAB_Graph_5.TabVisible = False

                PNL_RefDensity.Visible = True
                OPT_WaterSTP.Visible = False

                ' Turbines get the simple configuration method with its selector frame hidden.
                ' They also get the None choice for both the preferred and allowable range
                ' options, and the POR and AOR frames are not repositioned for them.
                If PumpCompType = pumpcomptypeEnum.pumpcomptypePAT Then
                    OPT_ConfigurationMethod_Simple.Checked = True
                    FRM_ConfigurationMethod.Visible = False

                    OPT_AORNone.Checked = True
                    OPT_PORNone.Checked = True

                    FRM_NPSH.Visible = False

                Else

                    ' POR sits 8 pixels right of the BEP frame and level with it, and AOR stacks 8
                    ' pixels below POR. For example, a BEP right edge of 300 gives POR a left of
                    ' 308; with POR at top 20 and height 150, AOR's top becomes 178.
                    FRM_POR.Visible = True
                    FRM_POR.Left = FRM_BEP.Right + 8
                    FRM_POR.Top = FRM_BEP.Top

                    FRM_AOR.Visible = True
                    FRM_AOR.Left = FRM_POR.Left
                    FRM_AOR.Top = FRM_POR.Top + FRM_POR.Height + 8


                    ' With EnableMisaVoFeatures on, the only change is hiding the two per-bound
                    ' AOR unit labels; the AOR frame keeps its designed layout and both range
                    ' frames stay visible even for fans.
                    If EnableMisaVoFeatures Then

                        LBL_AORFlowUnitsLower.Visible = False
                        LBL_AORFlowUnitsUpper.Visible = False

                    Else
                        ' Fans show neither the preferred nor the allowable range frame.
                        If PumpCompType = pumpcomptypeEnum.pumpcomptypeFan Then
                            FRM_POR.Visible = False
                            FRM_AOR.Visible = False
                        Else
                            ' Compressors lose the HI Standard and API 610 options along with the
                            ' specific speed label and combo. Temp is the gap between the HI
                            ' Standard option and the user-specified option. The user option, its
                            ' low and high rows and the AOR frame all move up by Temp, and the POR
                            ' frame shrinks by the same amount so AOR stays 8 pixels below it. For
                            ' example, tops of 20 and 68 give Temp 48, so a POR height of 150
                            ' becomes 102.
                            Select Case PumpCompType
                                Case pumpcomptypeEnum.pumpcomptypeCompressor
                                    OPT_PORHIStandard.Visible = False
                                    LBL_SpecificSpeed.Visible = False
                                    CMB_HIStandard.Visible = False
                                    OPT_PORAPI610.Visible = False
                                    Temp = OPT_PORUserSpec.Top - OPT_PORHIStandard.Top
                                    OPT_PORUserSpec.Top = OPT_PORUserSpec.Top - Temp
                                    LBL_PORLowEnd.Top = LBL_PORLowEnd.Top - Temp
                                    TXT_PORLow.Top = TXT_PORLow.Top - Temp
                                    LBL_PORLowBEPQ.Top = LBL_PORLowBEPQ.Top - Temp
                                    LBL_PORHighEnd.Top = LBL_PORHighEnd.Top - Temp
                                    TXT_PORHigh.Top = TXT_PORHigh.Top - Temp
                                    LBL_PORHighBEPQ.Top = LBL_PORHighBEPQ.Top - Temp
                                    FRM_POR.Height = FRM_POR.Height - Temp
                                    FRM_AOR.Top = FRM_AOR.Top - Temp
                            End Select
                            ' Reduces the allowable range to one low/high pair. The full-speed
                            ' labels are recaptioned as the two ends, the min-speed boxes and flow
                            ' headings are hidden, and each row gets its own units label. Rows
                            ' start at top 70 and are 26 pixels apart, so the high-end label lands
                            ' at 96.
                            LBL_AORFlowUnitsLower.Visible = True
                            LBL_AORFlowUnitsUpper.Visible = True
                            LBL_AORFlowUnits.Visible = False

                            LBL_AORFullSpeed.Text = "Low End"
                            LBL_AORMinSpeed.Text = "High End"
                            LBL_AORFullSpeed.Top = 70
                            LBL_AORMinSpeed.Top = LBL_AORFullSpeed.Top + 26

                            ' Each text box sits 3 pixels above its label so the two line up
                            ' visually. With the label at 70, the low box is at 67 and the high
                            ' box at 93, both at left 64.
                            TXT_AORLowFlowFullSpeed.Top = LBL_AORFullSpeed.Top - 3
                            TXT_AORLowFlowFullSpeed.Left = 64

                            TXT_AORHighFlowFullSpeed.Top = TXT_AORLowFlowFullSpeed.Top + 26
                            TXT_AORHighFlowFullSpeed.Left = TXT_AORLowFlowFullSpeed.Left

                            ' The units labels share the label rows and sit at left 126, to the
                            ' right of the text boxes at 64.
                            LBL_AORFlowUnitsLower.Top = LBL_AORFullSpeed.Top
                            LBL_AORFlowUnitsLower.Left = 126

                            LBL_AORFlowUnitsUpper.Top = LBL_AORMinSpeed.Top
                            LBL_AORFlowUnitsUpper.Left = LBL_AORFlowUnitsLower.Left

                            LBL_AORLowFlow.Visible = False
                            LBL_AORHighFlow.Visible = False
                            TXT_AORHighFlowMinSpeed.Visible = False
                            TXT_AORLowFlowMinSpeed.Visible = False

                            ' The frame ends 10 pixels below the high-end box. For example, a top
                            ' of 93 and a height of 20 give a frame height of 123.
                            FRM_AOR.Height = TXT_AORHighFlowFullSpeed.Top + TXT_AORHighFlowFullSpeed.Height + 10

                        End If
                    End If

                    ' The four specific-speed bands are added between BindStart and BindEnd with
                    ' keys 1 to 4 in ascending order. Sorting is turned off first so the items
                    ' keep that order rather than being reordered by their text. English and
                    ' metric units change only the band texts, so a given key means the same band
                    ' in either unit system.
                    CMB_HIStandard.Sorted = False
                    CMB_HIStandard.BindStart()
                    If UNITS.IsEnglishDefaultUnits Then
                        CMB_HIStandard.AFTListAdd("<=4500", 1)
                        CMB_HIStandard.AFTListAdd(">4500 and <=7000", 2)
                        CMB_HIStandard.AFTListAdd(">7000 and <=10000", 3)
                        CMB_HIStandard.AFTListAdd(">10000", 4)

                    Else
                        LBL_SpecificSpeed.Text = "Specific Speed (Metric):"
                        CMB_HIStandard.AFTListAdd("<=90", 1)
                        CMB_HIStandard.AFTListAdd(">90 and <=140", 2)
                        CMB_HIStandard.AFTListAdd(">140 and <=200", 3)
                        CMB_HIStandard.AFTListAdd(">200", 4)
                    End If
                    CMB_HIStandard.BindEnd()

                    ' Selects key 1, the lowest band, and checks the HI Standard option. This runs
                    ' for every non-turbine pump type, including compressors whose HI Standard
                    ' controls were hidden above and fans whose frames were hidden.
                    CMB_HIStandard.AFTListSetSelectedItem(1, True)
                    OPT_PORHIStandard.Checked = True

                End If

            ' Junctions and relief valves share one layout. Unlike pumps, the configuration tab is
            ' hidden here, leaving the data tab as the only visible page touched by this case.
            Case formusageEnum.formusageNonPumpJct, formusageEnum.formusageReliefValve
                LBL_Name.Visible = False
                TXT_Name.Visible = False
                FRM_Independent.Visible = False
                FRM_Enthalpy.Visible = False
                FRM_PoissonRatio.Visible = False
                PNL_SolidProps.Visible = False
                PNL_FluidProps.Visible = False
                PNL_PumpConfigType.Visible = False
                PNL_CurveData.Height = PNL_OKCancelHelp.Top - PNL_CurveData.Top - 10

                ' The caption depends on the grid's columns when ArrangeForm runs. A positive
                ' column index for the Cv data type gives Cv captions; any other result gives Kv
                ' captions.
                If mvarFormUsageType = formusageEnum.formusageReliefValve Then
                    'Check whether Cv data exists
                    If GetGridColForDataType(colDataTypeEnum.colDataTypeCvVariable) > 0 Then
                        TAB_PumpData.Text = "Cv &Data"
                        TAB_Graph_0.Text = "Cv &Graph"
                    Else
                        TAB_PumpData.Text = "Kv &Data"
                        TAB_Graph_0.Text = "Kv &Graph"
                    End If
                Else
                    TAB_PumpData.Text = "Junction &Data"
                    TAB_Graph_0.Text = "Junction &Graph"
                End If
                TAB_ConfigData.TabVisible = False
                TAB_EnthalpyData.TabVisible = False
                TAB_Graph_0.TabVisible = False
                TAB_Graph_1.TabVisible = False
                TAB_Graph_2.TabVisible = False
                TAB_Graph_3.TabVisible = False
                TAB_Graph_4.TabVisible = False
                TAB_Graph_5.TabVisible = False

                BTN_Accept.Visible = False
                If mvarFormUsageType = formusageEnum.formusageReliefValve Then
                    BTN_CreateQuadratic.Visible = False
                Else
                    ' Puts the button at the right edge of grid columns 0 and 1, measured in
                    ' PNL_RawDataTop coordinates. If that would overlap the raw data label, the
                    ' button moves to 4 pixels past the label's right edge. For example, a grid
                    ' left of 20, column widths of 40 and 80 and a panel left of 8 give 132. A
                    ' label at 12 with width 150 ends at 162, so the button moves to 166.
                    With BTN_CreateQuadratic
                        .Left = GRD_Data.Left + GRD_Data.ColWidth(0) + GRD_Data.ColWidth(1) - PNL_RawDataTop.Left
                        If .Left < LBL_RawData.Left + LBL_RawData.Width Then .Left = LBL_RawData.Left + LBL_RawData.Width + 4
                        .Visible = True
                    End With
                End If


                ' Row-selection buttons are hidden for junction and relief valve data.
                BTN_Select_All.Visible = False
                BTN_Select_None.Visible = False
                BTN_Select_Invert.Visible = False

                PNL_RefDensity.Visible = True
                OPT_WaterSTP.Visible = False
            ' Check valve deceleration data uses the junction layout minus the quadratic button,
            ' and it also hides the reference density panel.
            Case formusageEnum.formusageCheckValveDecelData
                LBL_Name.Visible = False
                TXT_Name.Visible = False
                FRM_Independent.Visible = False
                FRM_Enthalpy.Visible = False
                FRM_PoissonRatio.Visible = False
                PNL_SolidProps.Visible = False
                PNL_FluidProps.Visible = False
                PNL_PumpConfigType.Visible = False
                PNL_CurveData.Height = PNL_OKCancelHelp.Top - PNL_CurveData.Top - 10
                TAB_PumpData.Text = "Performance Data"
                TAB_Graph_0.Text = "&Graph"
                TAB_ConfigData.TabVisible = False
                TAB_EnthalpyData.TabVisible = False
                TAB_Graph_0.TabVisible = False
                TAB_Graph_1.TabVisible = False
                TAB_Graph_2.TabVisible = False
                TAB_Graph_3.TabVisible = False
                TAB_Graph_4.TabVisible = False
                TAB_Graph_5.TabVisible = False

                BTN_Accept.Visible = False
                BTN_CreateQuadratic.Visible = False

                BTN_Select_All.Visible = False
                BTN_Select_None.Visible = False
                BTN_Select_Invert.Visible = False

                PNL_RefDensity.Visible = False

            Case formusageEnum.formusageFluidProperties
                ' Fluid properties use a fixed 876 by 600 window. The configuration tab is hidden,
                ' while the enthalpy tab is kept and renamed for other data.
                Me.Width = 876
                Me.Height = 600
                FRM_PoissonRatio.Visible = False
                PNL_SolidProps.Visible = False
                PNL_FluidProps.Visible = True
                PNL_PumpConfigType.Visible = False
                FRM_PipeDensity.Visible = False

                TAB_PumpData.Text = "Fluid Property &Data"

                TAB_ConfigData.TabVisible = False
                TAB_EnthalpyData.Text = "Other &Data"

                TAB_Graph_0.TabVisible = False
                TAB_Graph_1.TabVisible = False
                TAB_Graph_2.TabVisible = False
                TAB_Graph_3.TabVisible = False
                TAB_Graph_4.TabVisible = False
                TAB_Graph_5.TabVisible = False
                ' Each graph caption is taken only when NumDataCharts shows that the definition
                ' exists. Charts beyond the sixth have no tab, and the tabs themselves stay hidden
                ' here.
                If NumDataCharts > 0 Then
                    TAB_Graph_0.Text = DataChartDefinition(0).TabCaption
                End If
                If NumDataCharts > 1 Then
                    TAB_Graph_1.Text = DataChartDefinition(1).TabCaption
                End If
                If NumDataCharts > 2 Then
                    TAB_Graph_2.Text = DataChartDefinition(2).TabCaption
                End If
                If NumDataCharts > 3 Then
                    TAB_Graph_3.Text = DataChartDefinition(3).TabCaption
                End If
                If NumDataCharts > 4 Then
                    TAB_Graph_4.Text = DataChartDefinition(4).TabCaption
                End If
                If NumDataCharts > 5 Then
                    TAB_Graph_5.Text = DataChartDefinition(5).TabCaption
                End If


                ' The enthalpy, constants and density-pressure frames are both shown and enabled,
                ' so they are editable whatever state they were left in before.
                TAB_EnthalpyData.TabVisible = True
                FRM_Enthalpy.Visible = True
                FRM_Enthalpy.Enabled = True
                FRM_Constants.Visible = True
                FRM_Constants.Enabled = True
                FRM_DensityPressures.Visible = True
                FRM_DensityPressures.Enabled = True
                LBL_RefEnthUnits.Visible = False 'Set by Update from Flow Units
                CMB_RefEnthalpyUnits.Visible = True

                'Hide Ref Density Temperature PressureControls
                PNL_RefDensity.Visible = False

                ' Fluid properties allow row selection, so all three selection buttons are shown
                ' while accept and quadratic are hidden.
                BTN_Accept.Visible = False
                BTN_CreateQuadratic.Visible = False

                BTN_Select_All.Visible = True
                BTN_Select_None.Visible = True
                BTN_Select_Invert.Visible = True

            ' Pipe materials use a fixed width of 675; the height is left unchanged.
            Case formusageEnum.formusagePipeProperties
                Me.Width = 675

                FRM_PoissonRatio.Visible = False
                PNL_SolidProps.Visible = False
                PNL_FluidProps.Visible = True
                PNL_PumpConfigType.Visible = False
                FRM_Enthalpy.Visible = False
                ' With the independent-variable combo hidden, Temp is the gap between it and the
                ' max temperature box. Every temperature control moves up by Temp so the max box
                ' takes the combo's place, and the frame and fluid panel shrink by the same
                ' amount. For example, tops of 60 and 30 give Temp 30.
                CMB_FluidPropertyIndependentVariable.Visible = False
                FRM_Independent.Text = "Temperature Range"
                Temp = TXT_MaxTemp.Top - CMB_FluidPropertyIndependentVariable.Top
                TXT_MaxTemp.Top = TXT_MaxTemp.Top - Temp
                TXT_MinTemp.Top = TXT_MinTemp.Top - Temp
                LBL_MaxTemp.Top = LBL_MaxTemp.Top - Temp
                LBL_MinTemp.Top = LBL_MinTemp.Top - Temp
                LBL_MaxTempUnits.Top = LBL_MaxTempUnits.Top - Temp
                LBL_MinTempUnits.Top = LBL_MinTempUnits.Top - Temp
                FRM_Independent.Height = FRM_Independent.Height - Temp
                PNL_FluidProps.Height = PNL_FluidProps.Height - Temp
                FRM_Independent.Visible = True

                With FRM_PipeDensity
                    .Visible = True
                End With
                LBL_Name.Text = "Pipe Material Name:"
                TAB_PumpData.Text = "Pipe Material Property &Data"
                TAB_ConfigData.TabVisible = False
                TAB_EnthalpyData.TabVisible = True
                TAB_EnthalpyData.Text = "Density &Data"
                TAB_Graph_0.TabVisible = False
                ' Reads DataChartDefinition(0) without checking NumDataCharts, so entry 0 must
                ' exist for this usage.
                TAB_Graph_0.Text = DataChartDefinition(0).TabCaption
                TAB_Graph_1.TabVisible = False
                TAB_Graph_2.TabVisible = False
                TAB_Graph_3.TabVisible = False
                TAB_Graph_4.TabVisible = False
                TAB_Graph_5.TabVisible = False
                BTN_Accept.Visible = False

                'Hide Ref Density Temperature PressureControls
                PNL_RefDensity.Visible = False

                BTN_CreateQuadratic.Visible = False

                BTN_Select_All.Visible = True
                BTN_Select_None.Visible = True
                BTN_Select_Invert.Visible = True

            ' Insulation follows the pipe material layout, including the same upward shift of the
            ' temperature range controls.
            Case formusageEnum.formusageInsulationProperties
                FRM_PoissonRatio.Visible = False
                PNL_SolidProps.Visible = False
                PNL_FluidProps.Visible = True
                PNL_PumpConfigType.Visible = False
                CMB_FluidPropertyIndependentVariable.Visible = False
                FRM_Independent.Text = "Temperature Range"
                Temp = TXT_MaxTemp.Top - CMB_FluidPropertyIndependentVariable.Top
                TXT_MaxTemp.Top = TXT_MaxTemp.Top - Temp
                TXT_MinTemp.Top = TXT_MinTemp.Top - Temp
                LBL_MaxTemp.Top = LBL_MaxTemp.Top - Temp
                LBL_MinTemp.Top = LBL_MinTemp.Top - Temp
                LBL_MaxTempUnits.Top = LBL_MaxTempUnits.Top - Temp
                LBL_MinTempUnits.Top = LBL_MinTempUnits.Top - Temp
                FRM_Independent.Height = FRM_Independent.Height - Temp
                PNL_FluidProps.Height = PNL_FluidProps.Height - Temp
                FRM_Independent.Visible = True

                With FRM_PipeDensity
                    .Visible = True
                End With
                LBL_Name.Text = "Insulation &Name"
                ' The density conversion button is hidden, and the density frame is trimmed to 10
                ' pixels below the material density box. For example, a box at top 40 with height
                ' 20 gives a frame height of 70.
                BTN_DensityConversion.Visible = False
                FRM_PipeDensity.Height = TXT_MaterialDensity.Top + TXT_MaterialDensity.Height + 10

                TAB_PumpData.Text = "Insulation Property &Data"
                TAB_ConfigData.TabVisible = False
                TAB_EnthalpyData.TabVisible = True
                TAB_EnthalpyData.Text = "Density &Data"
                TAB_Graph_0.TabVisible = False
                TAB_Graph_0.Text = DataChartDefinition(0).TabCaption
                TAB_Graph_1.TabVisible = False
                TAB_Graph_2.TabVisible = False
                TAB_Graph_3.TabVisible = False
                TAB_Graph_4.TabVisible = False
                TAB_Graph_5.TabVisible = False
                BTN_Accept.Visible = False

                'Hide Ref Density Temperature PressureControls
                PNL_RefDensity.Visible = False

                BTN_CreateQuadratic.Visible = False

                BTN_Select_All.Visible = True
                BTN_Select_None.Visible = True
                BTN_Select_Invert.Visible = True


            ' Special valves change fewer controls than the other usages. The curve data height,
            ' property panels, configuration type panel and quadratic and selection buttons are
            ' left as they were, and only accept is hidden.
            Case formusageEnum.formusageSpecialValve
                FRM_PoissonRatio.Visible = False
                LBL_Name.Visible = False
                TXT_Name.Visible = False
                FRM_Independent.Visible = False
                FRM_Enthalpy.Visible = False
                TAB_PumpData.Text = "Junction Loss &Data"
                TAB_ConfigData.TabVisible = False
                TAB_EnthalpyData.TabVisible = False
                TAB_Graph_0.TabVisible = False
                TAB_Graph_0.Text = DataChartDefinition(0).TabCaption
                TAB_Graph_1.TabVisible = False
                TAB_Graph_2.TabVisible = False
                TAB_Graph_3.TabVisible = False
                TAB_Graph_4.TabVisible = False
                TAB_Graph_5.TabVisible = False
                BTN_Accept.Visible = False

                'Hide Ref Density Temperature PressureControls
                PNL_RefDensity.Visible = False
            ' Heat exchanger heat rate uses the junction-style layout with all property panels
            ' hidden and no row selection.
            Case formusageEnum.formusageHexHeatRate
                LBL_Name.Visible = False
                TXT_Name.Visible = False
                FRM_Independent.Visible = False
                FRM_Enthalpy.Visible = False
                FRM_PoissonRatio.Visible = False
                PNL_SolidProps.Visible = False
                PNL_FluidProps.Visible = False
                PNL_PumpConfigType.Visible = False
                PNL_CurveData.Height = PNL_OKCancelHelp.Top - PNL_CurveData.Top - 10
                TAB_PumpData.Text = "Heat Rate &Data"
                TAB_Graph_0.Text = "Heat Rate &Graph"
                TAB_ConfigData.TabVisible = False
                TAB_EnthalpyData.TabVisible = False
                TAB_Graph_0.TabVisible = False
                TAB_Graph_1.TabVisible = False
                TAB_Graph_2.TabVisible = False
                TAB_Graph_3.TabVisible = False
                TAB_Graph_4.TabVisible = False
                TAB_Graph_5.TabVisible = False

                'Hide Ref Density Temperature PressureControls
                PNL_RefDensity.Visible = False

                BTN_Accept.Visible = False
                BTN_CreateQuadratic.Visible = False

                BTN_Select_All.Visible = False
                BTN_Select_None.Visible = False
                BTN_Select_Invert.Visible = False

            ' Solids show their own panel with the constants frame 6 pixels narrower than it. The
            ' bulk modulus row is hidden. The terminal velocity and M exponent frames are placed
            ' at left 16, and the particle size frame at 242.
            Case formusageEnum.formusageSolidProperties
                FRM_PoissonRatio.Visible = False
                PNL_SolidProps.Visible = True
                PNL_FluidProps.Visible = False
                PNL_PumpConfigType.Visible = False
                FRM_SolidConstants.Width = PNL_SolidProps.Width - 6
                CMB_FluidPropertyIndependentVariable.Visible = False
                FRM_NPSH.Visible = False
                FRM_Runout.Visible = False
                LBL_Name.Text = "Solids &Name"
                FRM_PipeDensity.Visible = False

                TAB_PumpData.Text = "Solids Property &Data"
                TAB_ConfigData.Text = "Other Solids Parameters"
                TAB_EnthalpyData.TabVisible = False
                TAB_Graph_0.TabVisible = False
                ' Chart definitions 0 to 2 are read without a NumDataCharts check, so all three
                ' must exist for solids.
                TAB_Graph_0.Text = DataChartDefinition(0).TabCaption
                TAB_Graph_1.TabVisible = False
                TAB_Graph_1.Text = DataChartDefinition(1).TabCaption
                TAB_Graph_2.TabVisible = False
                TAB_Graph_2.Text = DataChartDefinition(2).TabCaption
                TAB_Graph_3.TabVisible = False
                TAB_Graph_4.TabVisible = False
                TAB_Graph_5.TabVisible = False
                FRM_SolidConstants.Visible = True
                LBL_SolidBulkMod.Visible = False
                TXT_SolidBulkMod.Visible = False
                CMB_SolidBulkModUnits.Visible = False
                FRM_TermVelParam.Visible = True
                FRM_TermVelParam.Left = 16
                FRM_MExponent.Left = 16
                ' In Jalbelia slurry mode only the Vt/Vts parameter is offered and the M exponent
                ' is always calculated. The remaining option and text box move up to top 28 to
                ' fill the space.
                If WORKMOD.SlurryMode = slurrymodeEnum.slurrymodeJalbelia Then
                    OPT_TermVelParam_ShapeFactorK.Visible = False
                    OPT_TermVelParam_VtVts.Checked = True
                    OPT_TermVelParam_VtVts.Top = 28
                    TXT_SolidTermVelParam.Top = 28
                    FRM_MExponent.Visible = False
                    OPT_MCalc_Calculated.Checked = True
                Else
                    ' In other slurry modes the M exponent frame is shown. The shape factor option
                    ' and the control positions keep whatever state they already had.
                    FRM_MExponent.Visible = True
                End If
                FRM_ParticleSize.Visible = True
                FRM_ParticleSize.Left = 242

                'Hide Ref Density Temperature PressureControls
                PNL_RefDensity.Visible = False

                BTN_Accept.Visible = False
                BTN_CreateQuadratic.Visible = False

                BTN_Select_All.Visible = False
                BTN_Select_None.Visible = False
                BTN_Select_Invert.Visible = False


            ' Both rheology models share one layout that also hides the equation image and the
            ' constants grid. Only the graph caption differs between them.
            Case formusageEnum.formusageNSLPowerLaw, formusageEnum.formusageNSLBinghamPlastic
                LBL_Name.Visible = False
                TXT_Name.Visible = False
                FRM_Independent.Visible = False
                FRM_Enthalpy.Visible = False
                FRM_PoissonRatio.Visible = False
                PNL_SolidProps.Visible = False
                PNL_FluidProps.Visible = False
                PNL_PumpConfigType.Visible = False
                IMG_Equation.Visible = False

                GRD_Constants.Visible = False
                PNL_CurveData.Height = PNL_OKCancelHelp.Top - PNL_CurveData.Top - 10
                TAB_PumpData.Text = "Rheological &Data"
                Select Case mvarFormUsageType

                    Case formusageEnum.formusageNSLPowerLaw
                        TAB_Graph_0.Text = "Power Law &Graph"

                    Case formusageEnum.formusageNSLBinghamPlastic
                        TAB_Graph_0.Text = "Bingham Plastic &Graph"

                End Select
                TAB_ConfigData.TabVisible = False
                TAB_EnthalpyData.TabVisible = False
                TAB_Graph_0.TabVisible = False
                TAB_Graph_1.TabVisible = False
                TAB_Graph_2.TabVisible = False
                TAB_Graph_3.TabVisible = False
                TAB_Graph_4.TabVisible = False
                TAB_Graph_5.TabVisible = False

                'Hide Ref Density Temperature PressureControls
                PNL_RefDensity.Visible = False

                BTN_Accept.Visible = False
                BTN_CreateQuadratic.Visible = False

                BTN_Select_All.Visible = False
                BTN_Select_None.Visible = False
                BTN_Select_Invert.Visible = False

        End Select

        ' Runs after every case and overrides any case that showed the reference density panel,
        ' such as pumps, junctions and relief valves.
        If ComplexityLevel >= 100 Then
            PNL_RefDensity.Visible = False
        End If

    End Sub


    ''' <summary>
    ''' Only cell text is cleared, so the data and alignment values set in ArrangeForm's header rows
    ''' remain. The pressure-density and pressure-enthalpy grids are blanked from row 1, column 1 to
    ''' their last cell. Any other enum value clears GRD_Data from row 3 instead, leaving rows 1 and
    ''' 2 untouched.
    ''' </summary>
    Private Sub ClearGrid(ByVal LocalEditGrid As EditGridEnum)
        With GRD_Data
            Select Case LocalEditGrid
                Case EditGridEnum.editgridPressDensity
                    With GRD_PressDensity
                        .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 1, 1, .Rows - 1, .Cols - 1) = ""
                    End With
                Case EditGridEnum.editgridPressEnthalpy
                    With GRD_PressEnthalpy
                        .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 1, 1, .Rows - 1, .Cols - 1) = ""
                    End With
                Case Else
                    With GRD_Data
                        .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 3, 1, .Rows - 1, .Cols - 1) = ""
                        ' For pumps the runout flow box is emptied too, so it does not keep a
                        ' value from data that has just been cleared.
                        If mvarFormUsageType = formusageEnum.formusagePump Then
                            TXT_RunoutFlowRate.Text = ""
                        End If
                    End With
                    ' Headers and optional-column colours are refreshed after the data text is
                    ' gone, so they reflect the empty grid.
                    SetConstantGridHeaders()
                    ColorDataGridOptionalColumns()
                    ' Any status ordered above statusEditing falls back to it after the data is
                    ' cleared; statuses at or below editing are left as they are.
                    If PumpConfigDataStatus > ConfigStatus.statusEditing Then
                        PumpConfigDataStatus = ConfigStatus.statusEditing
                    End If
            End Select
        End With
    End Sub


    ''' <summary>
    ''' Selects the first tab before changing enablement, so the data page is shown whether the
    ''' controls are being enabled or disabled. All contents of the optional and curve-fit-to frames
    ''' follow ActionFlag, and so do the grid, curve order, fit and accept controls and the tab
    ''' control. ActionFlag is passed ByRef but is only read here.
    ''' </summary>
    Private Sub EnableTabs(ByRef ActionFlag As Boolean)

        ' In EXE_Mode a failing statement is skipped, so the remaining controls still get their
        ' enabled state.
        If EXE_Mode Then On Error Resume Next

        TAB_Data.SelectedIndex = 0
        EnableControlsInContainer(Me, FRM_Optional, ActionFlag, False, True)

        EnableControlsInContainer(Me, FRM_CurveFitTo, ActionFlag, False, True)
        ' Marks item 3 for fitting only when enabling and not while LoadFlag is set, so a load
        ' does not overwrite the stored selection and disabling leaves it unchanged.
        If ActionFlag And Not LoadFlag Then ItemSelectedToFitCurve(3) = True
        GRD_Data.Enabled = ActionFlag
        LBL_CurveOrder.Enabled = ActionFlag
        CMB_CurveOrder.Enabled = ActionFlag
        BTN_PerformCurveFit.Enabled = ActionFlag
        BTN_Accept.Enabled = ActionFlag
        TAB_Data.Enabled = ActionFlag
    End Sub

End Class
