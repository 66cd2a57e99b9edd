' Fills the iteration display form with the solver's convergence tolerances, optimization setup,
' iteration and relaxation limits and solution method, all read from module-level solution,
' parameter and optimization data. SetFormIterate only writes label and text box contents on
' FORMIterate and changes no solver values. ResetJctFlows walks the junctions from 1 to
' MaxJctIndex and seeds FlowJct from control valve, known-flow and pump settings, converted
' through Convert_To_CFS or Convert_To_lbm_s. It then forces zero flow for closed or shut-down
' junctions. That closure check runs after the component settings, so it wins over any seeded or
' override value.
Option Compare Text
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports DevExpress.Utils
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraEditors

Partial Module SolveMod
    
    ''' <summary>
    ''' Each tolerance label gets two lines. The first shows the absolute value with its units, or
    ''' the relative value when only relative change is used. The second says the other tolerance is
    ''' not used, or joins it with OR (type 2) or AND (type 3). Values use the format 0.0#####E+00,
    ''' so 0.00012345 shows as 1.2345E-04 and 5 shows as 5.0E+00. Type values outside 0 to 3 leave
    ''' the label text unchanged.
    ''' </summary>
    Friend Sub SetFormIterate()
        '-----------------------------------------------------------------------------------
        '	Sets Iterate Data Display
        '-----------------------------------------------------------------------------------
        Dim Label As System.Windows.Forms.Label
        ' Fifteen spaces that indent the second line of each two-line tolerance label.
        Dim BlankLabel As String = "".PadLeft(15)
        Dim LabelStr, UnitStr As String
        Dim TempValue As Single
        Dim ConvertedValue As Single
        Dim OptText As String
        Dim i As Integer

        '       Flow Rate Data
        If ParameterData.FlowType = 0 Then
            LabelStr = "Vol. Flow Rate: "
            UnitStr = ParameterData.PreferredUnits(4)
        Else
            LabelStr = "Mass Flow Rate: "
            UnitStr = ParameterData.PreferredUnits(5)
        End If

        Label = FORMIterate.LBL_Flow
        ' SolutionData.FlowType chooses which tolerances are shown, independently of the parameter
        ' flow type tested above.
        Select Case SolutionData.FlowType
            Case 0
                Label.Text = LabelStr _
                             & Format(SolutionData.AbsFlow, "0.0#####E+00") & " " & SolutionData.FlowUnits & " Absolute Change"
                Label.Text &= vbNewLine & BlankLabel & "Not used (Relative Change)"
            Case 1
                Label.Text = LabelStr _
                             & Format(SolutionData.RelFlow, "0.0#####E+00") & " Relative Change"
                ' UnitStr appears only in this relative-only case, naming the units the unused
                ' absolute change would have had.
                Label.Text &= vbNewLine & BlankLabel & "Not used (Absolute Change " & UnitStr & ")"
            Case 2
                Label.Text = LabelStr _
                             & Format(SolutionData.AbsFlow, "0.0#####E+00") & " " & SolutionData.FlowUnits & " Absolute Change"
                Label.Text &= vbNewLine & BlankLabel & "OR " & Format(SolutionData.RelFlow, "0.0#####E+00") & " Relative Change"
            Case 3
                Label.Text = LabelStr _
                             & Format(SolutionData.AbsFlow, "0.0#####E+00") & " " & SolutionData.FlowUnits & " Absolute Change"
                Label.Text &= vbNewLine & BlankLabel & "AND " & Format(SolutionData.RelFlow, "0.0#####E+00") & " Relative Change"
        End Select
        Label = Nothing

        '       Pressure Data
        Label = FORMIterate.LBL_Pressure
        ' Pressure type 0 labels the tolerance as head in the preferred head units. Any other
        ' value labels it as pressure and takes its unit text from the absolute-pressure
        ' conversion.
        If ParameterData.PressureType = 0 Then
            LabelStr = "Head: "
            UnitStr = ParameterData.PreferredUnits(0)
        Else
            LabelStr = "Pressure: "
            ' UnitStr is passed to CnvToAbsPress together with PreferredUnits(6) so the
            ' relative-only case can name the absolute pressure units.
            TempValue = 1.0#
            UNITS.CnvToAbsPress(TempValue, ParameterData.PreferredUnits(6), _
                                         ConvertedValue, UnitStr)
        End If

        Select Case SolutionData.PressureType
            Case 0
                Label.Text = LabelStr _
                             & Format(SolutionData.AbsPressure, "0.0#####E+00") & " " & SolutionData.PressureUnits & " Absolute Change"
                Label.Text &= vbNewLine & BlankLabel & "Not used (Relative Change)"
            Case 1
                Label.Text = LabelStr _
                             & Format(SolutionData.RelPressure, "0.0#####E+00") & " Relative Change"
                Label.Text &= vbNewLine & BlankLabel & "Not used (Absolute Change " & UnitStr & ")"
            Case 2
                Label.Text = LabelStr _
                             & Format(SolutionData.AbsPressure, "0.0#####E+00") & " " & SolutionData.PressureUnits & " Absolute Change"
                Label.Text &= vbNewLine & BlankLabel & "OR " & Format(SolutionData.RelPressure, "0.0#####E+00") & " Relative Change"
            Case 3
                Label.Text = LabelStr _
                             & Format(SolutionData.AbsPressure, "0.0#####E+00") & " " & SolutionData.PressureUnits & " Absolute Change"
                Label.Text &= vbNewLine & BlankLabel & "AND " & Format(SolutionData.RelPressure, "0.0#####E+00") & " Relative Change"
        End Select
        Label = Nothing

        '       Enthalpy Data
        Label = FORMIterate.LBL_TemperatureEnthalpy
        ' Enthalpy labels always use the same heading. In the relative-only case the unused
        ' absolute units come from PreferredUnits(21) rather than from the solution data.
        Select Case SolutionData.TemperatureEnthalpyType
            Case 0
                Label.Text = "Enthalpy: " & Format(SolutionData.AbsTemperatureEnthalpy, "0.0#####E+00") _
                             & " " & SolutionData.TemperatureEnthalpyUnits & " Absolute Change"
                Label.Text &= vbNewLine & BlankLabel & "Not used (Relative Change)"
            Case 1
                Label.Text = "Enthalpy: " & Format(SolutionData.RelTemperatureEnthalpy, "0.0#####E+00") _
                             & " Relative Change"
                Label.Text &= vbNewLine & BlankLabel & "Not used (Absolute Change " _
                              & ParameterData.PreferredUnits(21) & ")"
            Case 2
                Label.Text = "Enthalpy: " & Format(SolutionData.AbsTemperatureEnthalpy, "0.0#####E+00") _
                             & " " & SolutionData.TemperatureEnthalpyUnits & " Absolute Change"
                Label.Text &= vbNewLine & BlankLabel & "OR " & Format(SolutionData.RelTemperatureEnthalpy, "0.0#####E+00") _
                              & " Relative Change"
            Case 3
                Label.Text = "Enthalpy: " & Format(SolutionData.AbsTemperatureEnthalpy, "0.0#####E+00") _
                             & " " & SolutionData.TemperatureEnthalpyUnits & " Absolute Change"
                Label.Text &= vbNewLine & BlankLabel & "AND " & Format(SolutionData.RelTemperatureEnthalpy, "0.0#####E+00") _
                              & " Relative Change"
        End Select
        Label = Nothing

        '       Concentration Data
        Label = FORMIterate.LBL_Concentration
        Select Case SolutionData.ConcentrationType
            ' Concentration units are trimmed before display. The relative-only case names no
            ' units for the unused absolute change.
            Case 0
                Label.Text = "Concentration: " _
                             & Format(SolutionData.AbsConcentration, "0.0#####E+00") & " " & SolutionData.ConcentrationUnits.Trim() & " Absolute Change"
                Label.Text &= vbNewLine & BlankLabel & "Not Used (Relative Change)"
            Case 1
                Label.Text = "Concentration: " _
                             & Format(SolutionData.RelConcentration, "0.0#####E+00") & " Relative Change"
                Label.Text &= vbNewLine & BlankLabel & "Not Used (Absolute Change)"
            Case 2
                Label.Text = "Concentration: " _
                             & Format(SolutionData.AbsConcentration, "0.0#####E+00") & " " & SolutionData.ConcentrationUnits.Trim() & " Absolute Change"
                Label.Text &= vbNewLine & BlankLabel & "OR " _
                             & Format(SolutionData.RelConcentration, "0.0#####E+00") & " Relative Change"
            Case 3
                Label.Text = "Concentration: " _
                             & Format(SolutionData.AbsConcentration, "0.0#####E+00") & " " & SolutionData.ConcentrationUnits.Trim() & " Absolute Change"
                Label.Text &= vbNewLine & BlankLabel & "AND " _
                             & Format(SolutionData.RelConcentration, "0.0#####E+00") & " Relative Change"
        End Select
        Label = Nothing


        '       Optimization

        With FORMIterate
            ' GSC mode is checked first, so automated sizing settings are ignored whenever it is
            ' active. When neither applies, the optimization heading and boxes keep whatever text
            ' they already had.
            If FORMMDI.gscAccess = gscAccessEnum.gscAccessUse Then
                .LBL_Optimization.Text = "GSC Calls To Solver:"
                ' The call counter starts at 1 and the cost boxes are cleared for the coming run.
                .TXT_Opt_Iter.Text = "1"
                .TXT_Cost.Text = ""
                .TXT_BestCost.Text = ""
            ElseIf IsAutomatedSizingUsedAny() Then
                .LBL_Optimization.Text = "Sizing Calls To Solver:"
                ' Optimization levels are cumulative. Level 2 and up sets cost report units, 3 and
                ' up appends the objective units to the heading, and 4 and up shows the method and
                ' objective rows. Level 4 is described as continuous and anything higher as
                ' discrete.
                If OptimizationData.OptimizeLevel >= 4 Then
                    .TXT_Opt_Iter.Text = "1"
                End If
                .TXT_Cost.Text = ""
                .TXT_BestCost.Text = ""
                If OptimizationData.OptimizeLevel >= 2 Then
                    ' Runs before the heading reads CostSettings.UserCostUnits, since every level
                    ' that reaches that read also passes this call first.
                    SetUserCostReportUnits()
                End If
                If OptimizationData.OptimizeLevel >= 3 Then
                    Select Case OptimizationData.ObjectiveCategory
                        Case optobjCategoryEnum.optobjCatMonetary
                            OptText = " (Objective Cost Units - " & CostSettings.UserCostUnits & ")"
                        Case optobjCategoryEnum.optobjCatEngineering
                            OptText = " (Objective Units - " & CostSettings.UserCostUnits & ")"
                    End Select
                    .LBL_Optimization.Text &= OptText
                End If
                If OptimizationData.OptimizeLevel >= 4 Then
                    .LBL_OptMethodHeader.Visible = True
                    .LBL_OptObjHeader.Visible = True
                    .LBL_OptMethod.Visible = True
                    .LBL_OptObj.Visible = True
                    If OptimizationData.OptimizeLevel = 4 Then
                        OptText = "Continuous"
                    Else
                        OptText = "Discrete"
                    End If
                    OptText &= " - Objective Costs Include: "
                    If OptimizationData.NumObjectiveCostTypes > 0 Then
                        Dim IsFirstCost As Boolean = True
                        ' Cost types are indexed from 1 and joined with commas. With two types the
                        ' text reads like "Continuous - Objective Costs Include: A, B", and with
                        ' none it ends in "None".
                        For i = 1 To OptimizationData.NumObjectiveCostTypes
                            If Not IsFirstCost Then OptText &= ", "
                            IsFirstCost = False
                            OptText &= GetObjectiveCostTypeName(OptimizationData.ObjectiveCostType(i), False)
                        Next
                    Else
                        OptText &= "None"
                    End If
                    .LBL_OptObj.Text = OptText
                    ' The method name comes from Optimization.GetOptimizationMethodText and may be
                    ' extended just below.
                    .LBL_OptMethod.Text = Optimization.GetOptimizationMethodText(OptimizationData.Method, False)
                    ' When IsGATypeMethod is true, the population from GACtrlData(2) is appended.
                    ' The generation count from GACtrlData(3) is added only when GACtrlData(5),
                    ' rounded by NearLong, is zero or less.
                    If IsGATypeMethod() Then
                        .LBL_OptMethod.Text = .LBL_OptMethod.Text & " - Population = " & ToSTR(OptimizationData.GACtrlData(2).ParamVal)
                        If NearLong(OptimizationData.GACtrlData(5).ParamVal, True) <= 0 Then
                            .LBL_OptMethod.Text = .LBL_OptMethod.Text & ", Generations = " & ToSTR(NearLong(OptimizationData.GACtrlData(3).ParamVal, True))
                        End If
                    End If
                Else
                    .LBL_OptMethodHeader.Visible = False
                    .LBL_OptObjHeader.Visible = False
                    .LBL_OptMethod.Visible = False
                    .LBL_OptObj.Visible = False
                End If
            End If

            ' Runs in every mode, including when neither optimization branch applied.
            .LBL_MaxIter.Text = ToSTR(maxIter)
            ' Relaxation type 0 displays Automatic. Any other value shows the flow and pressure
            ' relaxation factors.
            If SolutionData.RelaxationType = 0 Then
                .LBL_Relaxation.Text = "Automatic"
            Else
                .LBL_Relaxation.Text = "Flow Rate = " & ToSTR(FlowRelax) _
                                       & ", Pressure = " & ToSTR(PressureRelax)
            End If
        End With

        '       Solution Method
        Label = FORMIterate.LBL_Solution
        With SolutionData
            ' Methods 2 to 7 each get a description, and other values leave the label unchanged.
            ' When SegmentLength is 0, the length increment or limit is shown without units;
            ' otherwise the trimmed length units are appended. Method 5 always ends with the Mach
            ' limit after the length part.
            Select Case .SolutionMethod
                Case 2
                    Label.Text = "Mach Number March - Increment = " & ToSTR(.MachSize)
                Case 3
                    If SegmentLength = 0 Then
                        Label.Text = "Length March - Increment = " & ToSTR(.LengthSegments)
                    Else
                        Label.Text = "Length March - Increment = " _
                                     & ToSTR(.LengthSegments) & " " & .LengthSegmentUnits.Trim()
                    End If
                Case 4
                    Label.Text = "Mach Number March with Length Limit" _
                                 & " - Mach # Increment = " & ToSTR(.MachSize)
                    If SegmentLength = 0 Then
                        Label.Text &= ", Length Limit = " & ToSTR(.LengthSegments)
                    Else
                        Label.Text &= ", Length Limit = " _
                                      & ToSTR(.LengthSegments) & " " & .LengthSegmentUnits.Trim()
                    End If
                Case 5
                    If SegmentLength = 0 Then
                        Label.Text = "Length March with Mach # Limit" _
                                     & " - Length Increment = " & ToSTR(.LengthSegments)
                    Else
                        Label.Text = "Length March with Mach # Limit" _
                                     & " - Length Increment = " & ToSTR(.LengthSegments) & " " _
                                     & .LengthSegmentUnits.Trim()
                    End If
                    Label.Text &= ", Mach Limit = " & ToSTR(.MachSize)
                Case 6
                    Label.Text = "Lumped Adiabatic"
                Case 7
                    Label.Text = "Lumped Isothermal - Temperature = " _
                                 & ToSTR(.IsothermalTemperature) & " " & .IsothermalTemperatureUnits.Trim()
            End Select
        End With

        Label = Nothing
    End Sub

    ''' <summary>
    ''' Seeds FlowJct for each control valve, known-flow junction and pump from its settings, then
    ''' zeroes it if the junction is closed, its valve is closed or its pump is shut down. Junctions
    ''' of other types keep their current FlowJct apart from that closure check.
    ''' </summary>
    Private Sub ResetJctFlows()
        '-----------------------------------------------------------------------------------
        '	Sets Junction Flows for Controlled Junctions
        '-----------------------------------------------------------------------------------

        Dim ControlValve As CJctControlValve
        Dim FlowKnown As CJctFlowKnown
        Dim Pump As CJctPump
        Dim j As Integer

        For j = 1 To MaxJctIndex
            Select Case JctObj(j).JctType
                Case ComponentType.gsJUNCTION_CONTROLVALVE
                    ControlValve = JctObj(j).JControlValve
                    With ControlValve
                        ' Only valve type 2 sets a flow from its control value. Control type 0
                        ' converts with Convert_To_CFS, any other control type uses
                        ' Convert_To_lbm_s, and missing units give 0. Valve state 2 then forces 0
                        ' regardless.
                        Select Case .ValveType
                            Case 2
                                If UnitsExist(.ControlUnits) Then
                                    If .ControlType = 0 Then
                                        JctObj(j).FlowJct = .ControlValue * Convert_To_CFS(.ControlUnits)
                                    Else
                                        JctObj(j).FlowJct = .ControlValue * Convert_To_lbm_s(.ControlUnits)
                                    End If
                                Else
                                    JctObj(j).FlowJct = 0.0#
                                End If
                                If .ValveState = 2 Then
                                    JctObj(j).FlowJct = 0.0#
                                End If
                        End Select
                        ' An active high-flow override replaces whatever was set above with
                        ' OverrideControlSolver, including the zero from valve state 2, and
                        ' applies to every valve type. The closure check after the Select still
                        ' has the last word.
                        If .OverrideState = cvoverrideStateEnum.cvoverrideStateOverrideActive Then
                            If .OverrideFunction = cvoverrideFunctionEnum.cvoverrideFunctionHighFlow Then
                                JctObj(j).FlowJct = .OverrideControlSolver
                            End If
                        End If
                    End With
                    ControlValve = Nothing
                Case ComponentType.gsJUNCTION_FLOWKNOWN
                    FlowKnown = JctObj(j).JFlowKnown
                    With FlowKnown
                        ' Only flow type 1 converts the given flow; other flow types keep the
                        ' current FlowJct. That value is still negated when Position is 1, so a
                        ' flow of 3 becomes -3. Missing units give 0.
                        If UnitsExist(.FlowUnits) Then
                            Select Case .FlowType
                                Case 1
                                    JctObj(j).FlowJct = .Flow * Convert_To_lbm_s(.FlowUnits)
                            End Select
                            Select Case .Position
                                Case 1 : JctObj(j).FlowJct = -JctObj(j).FlowJct
                            End Select
                        Else
                            JctObj(j).FlowJct = 0.0#
                        End If
                    End With
                    FlowKnown = Nothing
                Case ComponentType.gsJUNCTION_PUMP
                    Pump = JctObj(j).JPump
                    With Pump
                        ' Types 1 and 2 scale the converted design flow by the number of parallel
                        ' pumps, so a design flow of 100 with 2 pumps gives 200 times the
                        ' conversion factor. Types 3 and 4 with units, and type 5, leave FlowJct
                        ' unchanged. The And operators evaluate UnitsExist even when the type test
                        ' fails.
                        If .PumpType = 1 And UnitsExist(.DesignFlowHeadUnits) Then
                            JctObj(j).FlowJct = .DesignFlowHead * Convert_To_CFS(.DesignFlowHeadUnits) * .NumberParallelPumps
                        ElseIf .PumpType = 2 And UnitsExist(.DesignFlowHeadUnits) Then
                            JctObj(j).FlowJct = .DesignFlowHead * Convert_To_lbm_s(.DesignFlowHeadUnits) * .NumberParallelPumps
                        ElseIf .PumpType = 3 And UnitsExist(.DesignFlowHeadUnits) Then
                        ElseIf .PumpType = 4 And UnitsExist(.DesignFlowHeadUnits) Then
                        ElseIf .PumpType = 5 Then
                        ElseIf UnitsExist(.PressureUnits) And UnitsExist(.FlowUnits) Then
                            ' Pressure-controlled pumps keep their current flow. Flow-controlled
                            ' pumps use PumpControlFlow directly for control type 2. For control
                            ' type 1 they multiply CompressorControlFlowVol by OutputRhoStatic(1),
                            ' falling back to a fixed factor of 0.07 when that value is not
                            ' positive.
                            If .IsControlDischargePressurePump Or .IsControlSuctionPressurePump Then
                            ElseIf .IsControlFlowPump Then
                                If .ControlType = 2 Then
                                    JctObj(j).FlowJct = .PumpControlFlow
                                ElseIf .ControlType = 1 Then
                                    If .OutputRhoStatic(1) > 0 Then
                                        JctObj(j).FlowJct = .OutputRhoStatic(1) * .CompressorControlFlowVol
                                    Else
                                        JctObj(j).FlowJct = 0.07 * .CompressorControlFlowVol
                                    End If
                                End If
                            End If
                        End If
                    End With
                    Pump = Nothing
            End Select
            ' Runs after every component branch, so a closed junction, closed valve or shut-down
            ' pump always ends with zero flow, overriding seeded and override values.
            If JctObj(j).ModelStatus = modelStatusTypes.gsCLOSE Then
                JctObj(j).FlowJct = 0.0#
            ElseIf JctObj(j).ModelStatus = modelStatusTypes.gsVALVECLOSED _
                Or JctObj(j).ModelStatus = modelStatusTypes.gsPUMPSHUTDOWN Then
                JctObj(j).FlowJct = 0.0#
            End If
        Next
    End Sub
End Module
