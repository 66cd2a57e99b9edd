Partial Module SolveMod

    'This subroutine fills an array of doubles (representing a column of an existing 2D array)
    '   with Heat Exchanger data.
    '   NumDataObjs is set equal to the number of rows in the 2D array.
    '   The rows in the 2D array are mapped to a RowHexIndex array.  RowHexIndex array has the same size as NumDataObjs
    '   and the values in RowHexIndex are the corresponding Heat Exchanger trueindexes
    'OutType specifies the type of variable being requested from the output file(primary/secondary tube wall)
    '   Units is desired units, whether included as part of value in file or not
    '   Index specifies desired timestep
    'ConvertUnits is a flag used to do unit conversion
    'TimeStep is the specific time step that is being requested.  If negative, the current timestep is used.
    'This is either called with a non-zero 'Index' to request a single value for a specific JctIndex
    'This is either called with 'Index' set to -1, and then one call returns all JctIndexes.
    '   'Index' is not used at all in this latter case, but if the value is -1 it indicates that the text array is targeted for the Multi-Scenario Summary Form
    'Returned TempArray is the requested data array with physically appropriate units.
    Friend Sub GetHexSumOutputVars(ByRef NumDataObjs As Integer, ByRef RowHexIndex() As Integer, ByRef TempArray() As Double,
                               ByRef OutType As Integer, ByRef Units As String, ByRef Index As Integer,
                               Optional ByRef ConvertUnits As Boolean = True, Optional TimeStep As Integer = -1, Optional ByRef UseOutputFile As Boolean = False)
        Dim DP As Double
        Dim QLoss As Double
        Dim JctIndex As Integer
        Dim TempHexVal As Double
        Dim LMTD As Double
        Dim IndexStart As Integer
        Dim IndexEnd As Integer
        Dim PipeIndex As Integer
        Dim PipeEnd As Integer
        Dim nextno As Integer
        ' Single precision, so every scaled value carries a factor with about seven significant
        ' digits.
        Dim ConversionFactor As Single
        Dim VelHex As Single

        Dim ReturnedValue As Double
        ' GetJctOutputVars writes at TempValues(JctIndex), so this array must cover every junction
        ' index.
        Dim TempValues(GlobalMod.MaxJctIndex) As Double

        Dim UseTransientOutput As Boolean

        'turn on flags if doing transient output
        UseTransientOutput = UseOutputFile
        If (GlobalMod.FORMMDI.AnalysisType = GlobalMod.analysisTypeEnum.analysisTypeSteady) Or (GlobalMod.FORMMDI.AnalysisType = GlobalMod.analysisTypeEnum.analysisTypeTransientWH) Then
            ' With Index -1, UseTransientOutput keeps the caller's UseOutputFile even for steady
            ' and WH runs. Step 0 is read when writing to a file, and the current solution
            ' otherwise.
            If Index = -1 Then
                'We want the current timestep, unless we are saving output to a file
                If UseOutputFile Then
                    TimeStep = 0
                Else
                    TimeStep = -1
                End If
            Else
                'Transient output does not exist for STEADY or WH cases.
                'Steady state will act upon the solved value.  WH will act upon step 0 data
                UseTransientOutput = False
                TimeStep = -1
            End If
        Else    'TRFUNC
            ' If the caller gave no step but wants file output, the step currently shown on the
            ' output form is used.
            If (TimeStep = -1) And UseTransientOutput Then
                TimeStep = GlobalMod.FORMOutput.CurrentStep
            End If

            ' Any non-negative step forces the file path, even when UseOutputFile was False.
            If TimeStep >= 0 Then
                UseTransientOutput = True
            End If
        End If

        'set up indexes
        'Index of -1 means entire column is targeted
        If Index > 0 Then
            'Only one object is targeted.  Use that index
            IndexStart = Index
            ' A single row is filled, so TempArray and RowHexIndex must both reach Index.
            IndexEnd = Index
        ElseIf Index = -1 Then
            'Entire column is targeted
            IndexStart = 1
            ' Every Multi-Scenario row is filled, and TempArray must reach
            ' MSHexSumOutput.NumItems.
            IndexEnd = MSHexSumOutput.NumItems
        Else
            'Transient output, using row indexes instead of object indexes
            IndexStart = 1
            ' Index 0 or below -1 fills rows 1 to NumDataObjs. TempArray and RowHexIndex must
            ' reach NumDataObjs, and zero rows fill nothing.
            IndexEnd = NumDataObjs
        End If

        If ConvertUnits = False Then
            ' Every case that scales by ConversionFactor sets it itself when ConvertUnits is True.
            ' The temperature cases never read it.
            ConversionFactor = 1.0#
        End If

        Select Case OutType
            ' Nothing is written, and TempArray keeps whatever the caller put in this column.
            Case COMMON.hexSumNotDefined
                'This is just a blank column
            Case COMMON.hexSumQ_point
                'Heat Flow from pipe 1
                'Shared function to get heat flow value and sign
                If ConvertUnits Then
                    ConversionFactor = CodeBase.UNITS.Convert_from_lbm_s(Units)
                End If

                For nextno = IndexStart To IndexEnd
                    Call GetHexSumJctIndexOrValueFromOutFile(Index, nextno, RowHexIndex, OutType, TimeStep, UseTransientOutput, JctIndex, ReturnedValue)

                    ' A side-stream bypass or a junction closed by another object reports zero
                    ' rather than a computed flow.
                    If JctIndex > 0 Then
                        'indexed by JctIndex
                        If GlobalMod.JctObj(JctIndex).SpecialConditionSolver = COMMON.JunctionSpecialCondition.Hex_SideStreamBypass Or Not String.IsNullOrEmpty(GlobalMod.JctObj(JctIndex).JctClosedBy) Then
                            'If Endpoint 2 is closed, SidestreamHeatFlow will acutally have a delta temperature between SideStream
                            'and the Pipe1 EP1. Since pipe 1 is closed this isn't an issue.
                            TempArray(nextno) = 0.0#
                        Else
                            PipeIndex = GlobalMod.JctObj(JctIndex).PipeIndex(1)
                            ' For these database sources with a concentration balance, pipe 1's
                            ' fluid state is set first and the factor is taken afterwards. Keep
                            ' that order.
                            If ((COMPDATA.SystemData.DatabaseSource = 2 Or COMPDATA.SystemData.DatabaseSource = 3) And COMPDATA.SolutionData.ConcentrationBalance) Then
                                Call Chempak.AFTSetConcentrations(NumberOfPureFluids, PipeIndex, COMPDATA.objtypesEnum.objtypePipe, COMPDATA.SolutionData.ConcentrationBalance)
                                If ConvertUnits Then
                                    ConversionFactor = CodeBase.UNITS.Convert_from_lbm_s(Units)
                                End If
                            ElseIf COMPDATA.SystemData.DatabaseSource = COMMON.PipeFluidSourceEnum.CoolPropDB And COMPDATA.SolutionData.ConcentrationBalance Then
                                ' The CoolProp path likewise updates pipe 1's conditions before
                                ' the factor is taken.
                                Call UpdateSTPConditions(CShort(PipeIndex), COMPDATA.objtypesEnum.objtypePipe)
                                If ConvertUnits Then
                                    ConversionFactor = CodeBase.UNITS.Convert_from_lbm_s(Units)
                                End If
                            End If
                            ' The heat-flow column reads pipe 1's OutputFlowPipe directly.
                            TempArray(nextno) = ConversionFactor * GlobalMod.PipeObj(PipeIndex).OutputFlowPipe
                        End If
                    Else
                        'this is already the correct value/units
                        'comes from output file
                        TempArray(nextno) = ConversionFactor * ReturnedValue
                    End If
                Next nextno
            Case COMMON.HexSumTHP_pt
                'Junction total pressure change
                If ConvertUnits Then
                    ConversionFactor = CodeBase.UNITS.Convert_From_psid(Units)
                End If

                For nextno = IndexStart To IndexEnd
                    Call GetHexSumJctIndexOrValueFromOutFile(Index, nextno, RowHexIndex, OutType, TimeStep, UseTransientOutput, JctIndex, ReturnedValue)

                    If JctIndex > 0 Then
                        ' A bypassed or closed junction reports zero instead of a pressure change.
                        If GlobalMod.JctObj(JctIndex).SpecialConditionSolver = COMMON.JunctionSpecialCondition.Hex_SideStreamBypass Or Not String.IsNullOrEmpty(GlobalMod.JctObj(JctIndex).JctClosedBy) Then
                            TempArray(nextno) = 0.0#
                        Else
                            DP = DP_Jct(JctIndex)
                            ' Values not above the GetSpecialOutputFlags(0, True) threshold are
                            ' flag codes, not data. They are never scaled, and here they are
                            ' replaced by flag 3.
                            If DP > GetSpecialOutputFlags(0, True) Then
                                If ConvertUnits Then
                                    ' The pressure is narrowed to Single before conversion.
                                    TempArray(nextno) = CodeBase.UNITS.ConvertPressure(CType(DP, Single), "", Units, -1)
                                Else
                                    TempArray(nextno) = DP
                                End If
                            Else
                                TempArray(nextno) = GetSpecialOutputFlags(3, False)
                            End If
                        End If
                    Else
                        ' A file value at or below the threshold is a flag code and is passed
                        ' through unscaled. The same rule is used in every case that reads the
                        ' file.
                        If ReturnedValue > GetSpecialOutputFlags(0, True) Then
                            TempArray(nextno) = ConversionFactor * ReturnedValue
                        Else
                            TempArray(nextno) = ReturnedValue
                        End If
                    End If
                Next nextno
            Case COMMON.HexSumDP_pt
                If ConvertUnits Then
                    ConversionFactor = CodeBase.UNITS.Convert_From_psid(Units)
                End If

                For nextno = IndexStart To IndexEnd
                    Call GetHexSumJctIndexOrValueFromOutFile(Index, nextno, RowHexIndex, OutType, TimeStep, UseTransientOutput, JctIndex, ReturnedValue)

                    If JctIndex > 0 Then
                        If GlobalMod.JctObj(JctIndex).SpecialConditionSolver = COMMON.JunctionSpecialCondition.Hex_SideStreamBypass Or Not String.IsNullOrEmpty(GlobalMod.JctObj(JctIndex).JctClosedBy) Then
                            TempArray(nextno) = 0.0#
                        Else
                            With GlobalMod.JctObj(JctIndex)
                                ' DP is taken in the direction of flow through pipe 1. With
                                ' forward flow it is pipe 1 at end 2 minus pipe 2 at end 1, so 50
                                ' upstream and 45 downstream give 5. Zero flow takes the reverse
                                ' branch.
                                If GlobalMod.PipeObj(.PipeIndex(1)).OutputFlowPipe > 0.0# Then
                                    DP = GlobalMod.PipeObj(.PipeIndex(1)).OutputPressureStatic(2) - GlobalMod.PipeObj(.PipeIndex(2)).OutputPressureStatic(1)
                                Else
                                    DP = GlobalMod.PipeObj(.PipeIndex(2)).OutputPressureStatic(1) - GlobalMod.PipeObj(.PipeIndex(1)).OutputPressureStatic(2)
                                End If
                            End With

                            If DP > GetSpecialOutputFlags(0, True) Then
                                If ConvertUnits Then
                                    TempArray(nextno) = CodeBase.UNITS.ConvertPressure(CType(DP, Single), "", Units, -1)
                                Else
                                    TempArray(nextno) = DP
                                End If
                            Else
                                TempArray(nextno) = GetSpecialOutputFlags(3, False)
                            End If
                        End If
                    Else
                        If ReturnedValue > GetSpecialOutputFlags(0, True) Then
                            TempArray(nextno) = ConversionFactor * ReturnedValue
                        Else
                            TempArray(nextno) = ReturnedValue
                        End If
                    End If
                Next nextno
            ' No values are written for this OutType, and TempArray keeps the caller's contents.
            Case COMMON.hexSumQ_total
                'Total Heat Flow
            Case COMMON.HexSumDT_external
                'Outside/External temperature change
                If ConvertUnits Then
                    ConversionFactor = CodeBase.UNITS.Convert_From_DeltaRankine(Units)
                End If

                For nextno = IndexStart To IndexEnd
                    Call GetHexSumJctIndexOrValueFromOutFile(Index, nextno, RowHexIndex, OutType, TimeStep, UseTransientOutput, JctIndex, ReturnedValue)

                    If JctIndex > 0 Then
                        ' Without heat transfer modelled, the row is N/A. GetJctOutputVars handles
                        ' units itself, and ConversionFactor applies only to file values.
                        If OUTPUT.IsHeatTransferModeled Then
                            Call GetJctOutputVars(TempValues, 16, Units, JctIndex, ConvertUnits, -1, False, GetSpecialData_NA)
                            'Negate value so that positive value means cooler
                            TempArray(nextno) = -TempValues(JctIndex)
                        Else
                            TempArray(nextno) = GetSpecialOutputFlags(GetSpecialData_NA, False)
                        End If
                    Else
                        If ReturnedValue > GetSpecialOutputFlags(0, True) Then
                            TempArray(nextno) = ConversionFactor * ReturnedValue
                        Else
                            TempArray(nextno) = ReturnedValue
                        End If
                    End If
                Next nextno
            Case COMMON.hexSumDT_internal
                'Calculated Internal Temperature Change
                If ConvertUnits Then
                    ConversionFactor = CodeBase.UNITS.Convert_From_DeltaRankine(Units)
                End If

                For nextno = IndexStart To IndexEnd
                    Call GetHexSumJctIndexOrValueFromOutFile(Index, nextno, RowHexIndex, OutType, TimeStep, UseTransientOutput, JctIndex, ReturnedValue)

                    If JctIndex > 0 Then
                        If OUTPUT.IsHeatTransferModeled Then
                            ' Codes 12 and 13 of GetJctOutputVars are combined as code 12 minus
                            ' code 13, so 30 and 10 give 20. If either is not above the flag
                            ' threshold, the row gets the N/A flag instead.
                            Call GetJctOutputVars(TempValues, 12, Units, JctIndex, ConvertUnits, -1, False, GetSpecialData_NA)
                            LMTD = TempValues(JctIndex)
                            If LMTD > GetSpecialOutputFlags(0, True) Then
                                Call GetJctOutputVars(TempValues, 13, Units, JctIndex, ConvertUnits, -1, False, GetSpecialData_NA)
                                If TempValues(JctIndex) > GetSpecialOutputFlags(0, True) Then
                                    LMTD = TempValues(JctIndex) - LMTD  'subtract since the LMTD value actually represents reduction
                                    LMTD = -LMTD 'negate value
                                Else
                                    LMTD = GetSpecialOutputFlags(GetSpecialData_NA, False)
                                End If
                            Else
                                LMTD = GetSpecialOutputFlags(GetSpecialData_NA, False)
                            End If
                            TempArray(nextno) = LMTD
                        Else
                            TempArray(nextno) = GetSpecialOutputFlags(GetSpecialData_NA, False)
                        End If
                    Else
                        If ReturnedValue > GetSpecialOutputFlags(0, True) Then
                            TempArray(nextno) = ConversionFactor * ReturnedValue
                        Else
                            TempArray(nextno) = ReturnedValue
                        End If
                    End If
                Next nextno
            Case 21         'Pipe 1 closest total Temperature adjacent to Jct
                For nextno = IndexStart To IndexEnd
                    Call GetHexSumJctIndexOrValueFromOutFile(Index, nextno, RowHexIndex, OutType, TimeStep, UseTransientOutput, JctIndex, ReturnedValue)

                    'the output is pipe 1 except in the case of a reverse flow, then it is 2
                    If JctIndex > 0 Then
                        PipeIndex = GlobalMod.JctObj(JctIndex).PipeIndex(1)
                        ' Zero flow counts as forward. Forward reads pipe 2 at end 1 and reverse
                        ' reads pipe 1 at end 2. Case 22 uses the opposite pairing, so the two
                        ' columns swap sides when the flow reverses.
                        If GlobalMod.PipeObj(PipeIndex).OutputFlowPipe >= 0 Then
                            TempHexVal = GlobalMod.PipeObj(GlobalMod.JctObj(JctIndex).PipeIndex(2)).OutputTemperatureStag(1)
                        Else
                            TempHexVal = GlobalMod.PipeObj(PipeIndex).OutputTemperatureStag(2)
                        End If
                    Else
                        TempHexVal = ReturnedValue
                    End If

                    ' Live and file temperatures are both in deg. R and are converted only when
                    ' ConvertUnits is True.
                    If ConvertUnits Then
                        'units passed in during solution
                        TempArray(nextno) = CodeBase.UNITS.ConvertTemperature(CType(TempHexVal, Single), "deg. R", Units)
                    Else
                        TempArray(nextno) = TempHexVal
                    End If
                Next nextno
            Case 6          'Pipe 1 closest static temperature adjacent to Jct
                For nextno = IndexStart To IndexEnd
                    Call GetHexSumJctIndexOrValueFromOutFile(Index, nextno, RowHexIndex, OutType, TimeStep, UseTransientOutput, JctIndex, ReturnedValue)

                    'the output is pipe 1 except in the case of a reverse flow, then it is 2
                    If JctIndex > 0 Then
                        PipeIndex = GlobalMod.JctObj(JctIndex).PipeIndex(1)
                        If GlobalMod.PipeObj(PipeIndex).OutputFlowPipe >= 0 Then
                            TempHexVal = GlobalMod.PipeObj(GlobalMod.JctObj(JctIndex).PipeIndex(2)).OutputTemperatureStatic(1)
                        Else
                            TempHexVal = GlobalMod.PipeObj(PipeIndex).OutputTemperatureStatic(2)
                        End If

                    Else
                        TempHexVal = ReturnedValue
                    End If

                    If ConvertUnits Then
                        'units passed in during solution
                        TempArray(nextno) = CodeBase.UNITS.ConvertTemperature(CType(TempHexVal, Single), "deg. R", Units)
                    Else
                        TempArray(nextno) = TempHexVal
                    End If
                Next nextno
            Case 22         'Pipe 2 closest total Temperature adjacent to Jct
                For nextno = IndexStart To IndexEnd
                    Call GetHexSumJctIndexOrValueFromOutFile(Index, nextno, RowHexIndex, OutType, TimeStep, UseTransientOutput, JctIndex, ReturnedValue)

                    'the output is pipe 2 except in the case of a reverse flow, then it is 1
                    If JctIndex > 0 Then
                        PipeIndex = GlobalMod.JctObj(JctIndex).PipeIndex(1)
                        ' This is the pairing opposite to case 21: forward or zero flow reads pipe
                        ' 1 at end 2, and reverse flow reads pipe 2 at end 1.
                        If GlobalMod.PipeObj(PipeIndex).OutputFlowPipe >= 0 Then
                            TempHexVal = GlobalMod.PipeObj(PipeIndex).OutputTemperatureStag(2)
                        Else
                            TempHexVal = GlobalMod.PipeObj(GlobalMod.JctObj(JctIndex).PipeIndex(2)).OutputTemperatureStag(1)
                        End If
                    Else
                        TempHexVal = ReturnedValue
                    End If
                    If ConvertUnits Then
                        'units passed in during solution
                        TempArray(nextno) = CodeBase.UNITS.ConvertTemperature(CType(TempHexVal, Single), "deg. R", Units)
                    Else
                        TempArray(nextno) = TempHexVal
                    End If
                Next nextno
            Case 14         'Pipe 2 closest static Temperature adjacent to Jct
                For nextno = IndexStart To IndexEnd
                    Call GetHexSumJctIndexOrValueFromOutFile(Index, nextno, RowHexIndex, OutType, TimeStep, UseTransientOutput, JctIndex, ReturnedValue)

                    'the output is pipe 2 except in the case of a reverse flow, then it is 1
                    If JctIndex > 0 Then
                        PipeIndex = GlobalMod.JctObj(JctIndex).PipeIndex(1)
                        If GlobalMod.PipeObj(PipeIndex).OutputFlowPipe >= 0 Then
                            TempHexVal = GlobalMod.PipeObj(PipeIndex).OutputTemperatureStatic(2)
                        Else
                            TempHexVal = GlobalMod.PipeObj(GlobalMod.JctObj(JctIndex).PipeIndex(2)).OutputTemperatureStatic(1)
                        End If
                    Else
                        TempHexVal = ReturnedValue
                    End If
                    If ConvertUnits Then
                        'units passed in during solution
                        TempArray(nextno) = CodeBase.UNITS.ConvertTemperature(CType(TempHexVal, Single), "deg. R", Units)
                    Else
                        TempArray(nextno) = TempHexVal
                    End If
                Next nextno
            Case COMMON.hexSumQ_external
                'Heat Flow from outside, external temperature source
                If ConvertUnits Then
                    ConversionFactor = CodeBase.UNITS.Convert_From_Btu_p_s(Units)
                End If

                For nextno = IndexStart To IndexEnd
                    Call GetHexSumJctIndexOrValueFromOutFile(Index, nextno, RowHexIndex, OutType, TimeStep, UseTransientOutput, JctIndex, ReturnedValue)

                    If JctIndex > 0 Then
                        'indexed by JctIndex
                        PipeIndex = GlobalMod.JctObj(JctIndex).PipeIndex(1)
                        ' This needs heat transfer modelled, non-zero flow and no special
                        ' condition on the junction; anything else gives N/A.
                        If OUTPUT.IsHeatTransferModeled And GlobalMod.PipeObj(PipeIndex).OutputFlowPipe <> 0.0# And GlobalMod.JctObj(JctIndex).SpecialCondition = COMMON.JunctionSpecialCondition.Hex_NoSpecialCondition Then
                            ' Flow times the enthalpy change from pipe 1 end 2 to pipe 2 end 1, so
                            ' a flow of 2 with enthalpies of 100 and 110 gives 20. Reverse flow
                            ' flips the sign through the negative flow rate.
                            QLoss = GlobalMod.PipeObj(PipeIndex).OutputFlowPipe * (GlobalMod.PipeObj(GlobalMod.JctObj(JctIndex).PipeIndex(2)).OutputEnthalpyStag(1) -
                                     GlobalMod.PipeObj(PipeIndex).OutputEnthalpyStag(2))
                            TempArray(nextno) = ConversionFactor * QLoss
                        Else
                            TempArray(nextno) = GetSpecialOutputFlags(GetSpecialData_NA, False)
                        End If
                    Else
                        If ReturnedValue > GetSpecialOutputFlags(0, True) Then
                            TempArray(nextno) = ConversionFactor * ReturnedValue
                        Else
                            TempArray(nextno) = ReturnedValue
                        End If
                    End If
                Next nextno
            Case 9          'Velocity Across Heat Exchanger
                If ConvertUnits Then
                    ConversionFactor = CodeBase.UNITS.Convert_From_FPS(Units)
                End If
                For nextno = IndexStart To IndexEnd
                    Call GetHexSumJctIndexOrValueFromOutFile(Index, nextno, RowHexIndex, OutType, TimeStep, UseTransientOutput, JctIndex, ReturnedValue)

                    'indexed by JctIndex
                    If JctIndex > 0 Then

                        PipeIndex = GlobalMod.JctObj(JctIndex).PipeIndex(1)
                        'HEX VELOCITY
                        'ABS VEL ACROSS HX = Qtot / (# Hex Tubes / # Passes * 0.7854 * Tube ID^2)
                        If GlobalMod.JctObj(JctIndex).JHeatExch.LossType = 4 Then
                            With GlobalMod.JctObj(JctIndex).JHeatExch
                                If .PctBlockedTubes > 0 Then
                                    VelHex = CSng(System.Math.Abs(GlobalMod.PipeObj(PipeIndex).OutputFlowPipe) /
                                        (CDbl(.TotalNumTubes) / CDbl(.NumPasses) * (100 - .PctBlockedTubes) / AutoDetectMultiplier))
                                Else
                                    VelHex = CSng(System.Math.Abs(GlobalMod.PipeObj(PipeIndex).OutputFlowPipe) /
                                        (CDbl(.TotalNumTubes) / CDbl(.NumPasses)))
                                End If

                                ' The value written is the velocity of pipe 1 at the end attached
                                ' to this junction, scaled by the FPS factor.
                                PipeEnd = FindPipeEndpoint(PipeIndex, JctIndex)
                                TempArray(nextno) = ConversionFactor * VelocityInPipe(PipeIndex, PipeEnd)
                            End With
                        Else
                            TempArray(nextno) = GetSpecialOutputFlags(GetSpecialData_NA, False)
                        End If
                    Else
                        If ReturnedValue > GetSpecialOutputFlags(0, True) Then
                            TempArray(nextno) = ConversionFactor * ReturnedValue
                        Else
                            TempArray(nextno) = ReturnedValue
                        End If
                    End If
                Next nextno
            Case 10         'Pipe 2 closest min Temperature adjacent to Jct
                For nextno = IndexStart To IndexEnd
                    Call GetHexSumJctIndexOrValueFromOutFile(Index, nextno, RowHexIndex, OutType, TimeStep, UseTransientOutput, JctIndex, ReturnedValue)

                    If JctIndex > 0 Then
                        Select Case GlobalMod.JctObj(JctIndex).JHeatExch.HexType
                            ' Exchanger types without a second stream report N/A in this column.
                            Case COMMON.hexTypeNone, COMMON.hexTypeFINT, COMMON.hexTypeCoolingTower, COMMON.hexTypeCondenser, COMMON.hexTypeCondReboiler, COMMON.hexTypeDirectContact
                                TempArray(nextno) = GetSpecialOutputFlags(GetSpecialData_NA, False)
                            Case COMMON.hexTypeINTB, COMMON.hexTypeINTDS, COMMON.hexTypeINTO, COMMON.hexTypeINTC, COMMON.hexTypeINTS, COMMON.hexTypeINTF, COMMON.hexTypeDistillation
                                PipeIndex = GlobalMod.JctObj(JctIndex).PipeIndex(1)
                                With GlobalMod.JctObj(JctIndex).JHeatExch
                                    ' A zero flow or a zero HexCSecond returns the secondary inlet
                                    ' temperature unchanged, and this guard also keeps the
                                    ' division by zero out. Otherwise inlet 500, HeatRateSolver
                                    ' 1000 and HexCSecond 50 give 480.
                                    If GlobalMod.PipeObj(PipeIndex).OutputFlowPipe = 0.0# Or .HexCSecond = 0.0# Then
                                        TempHexVal = .SecondInletTempSolver
                                    Else
                                        TempHexVal = -(.HeatRateSolver / .HexCSecond) + .SecondInletTempSolver 'this is outlet of second minus inlet of second
                                    End If
                                End With
                                If ConvertUnits Then
                                    TempArray(nextno) = CodeBase.UNITS.ConvertTemperature(CType(TempHexVal, Single), "deg. R", Units)
                                Else
                                    TempArray(nextno) = TempHexVal
                                End If
                            ' An unrecognised type is logged and the row is still filled with N/A,
                            ' so the loop continues.
                            Case Else
                                'invalid heat exchanger type
                                WriteLog()
                                TempArray(nextno) = GetSpecialOutputFlags(GetSpecialData_NA, False)
                        End Select

                    Else
                        If ReturnedValue > GetSpecialOutputFlags(0, True) Then
                            TempHexVal = ReturnedValue
                            ' File temperatures here are converted from deg. R whenever they are
                            ' above the threshold, whatever ConvertUnits says.
                            TempArray(nextno) = CodeBase.UNITS.ConvertTemperature(CType(TempHexVal, Single), "deg. R", Units)
                        Else
                            TempArray(nextno) = ReturnedValue
                        End If
                    End If
                Next nextno
            ' No values are written for this OutType, and TempArray keeps the caller's contents.
            Case 11
            Case COMMON.hexSum_Mass_Flow_Rate_Total
                If ConvertUnits Then
                    ConversionFactor = CodeBase.UNITS.Convert_From_lbm(Units)
                End If

                For nextno = IndexStart To IndexEnd
                    Call GetHexSumJctIndexOrValueFromOutFile(Index, nextno, RowHexIndex, OutType, TimeStep, UseTransientOutput, JctIndex, ReturnedValue)

                    ' Order matters. Steady runs always get N/A, and step 0 always gets 0, even
                    ' when a file value was returned. Only after those checks is a live or file
                    ' value used.
                    If GlobalMod.FORMMDI.AnalysisType = GlobalMod.analysisTypeEnum.analysisTypeSteady Then
                        TempArray(nextno) = GetSpecialOutputFlags(GetSpecialData_NA, False)
                    ElseIf TimeStep = 0 Then
                        'no value at time 0
                        TempArray(nextno) = 0.0#
                    ElseIf JctIndex > 0 Then
                        'indexed by JctIndex
                        TempArray(nextno) = GlobalMod.JctObj(JctIndex).JHeatExch.OutputMassFlowAcc
                        ' Accumulated values are scaled only when above the flag threshold, so
                        ' flag codes survive unchanged.
                        If TempArray(nextno) > GetSpecialOutputFlags(0, True) Then
                            TempArray(nextno) = ConversionFactor * TempArray(nextno)
                        End If

                    Else
                        'Value coming from output file
                        If ReturnedValue > GetSpecialOutputFlags(0, True) Then
                            TempArray(nextno) = ConversionFactor * ReturnedValue
                        Else
                            TempArray(nextno) = ReturnedValue
                        End If
                    End If
                Next nextno
            Case COMMON.hexSum_Energy_Total
                If ConvertUnits Then
                    ConversionFactor = CodeBase.UNITS.Convert_From_Btu_p_s(Units)
                End If

                For nextno = IndexStart To IndexEnd
                    Call GetHexSumJctIndexOrValueFromOutFile(Index, nextno, RowHexIndex, OutType, TimeStep, UseTransientOutput, JctIndex, ReturnedValue)

                    If GlobalMod.FORMMDI.AnalysisType = GlobalMod.analysisTypeEnum.analysisTypeSteady Then
                        TempArray(nextno) = GetSpecialOutputFlags(GetSpecialData_NA, False)
                    ElseIf TimeStep = 0 Then
                        'no value at time 0
                        TempArray(nextno) = 0.0#
                    ElseIf JctIndex > 0 Then
                        'indexed by JctIndex
                        TempArray(nextno) = GlobalMod.JctObj(JctIndex).JHeatExch.OutputEnergyAcc
                        If TempArray(nextno) > GetSpecialOutputFlags(0, True) Then
                            TempArray(nextno) = ConversionFactor * TempArray(nextno)
                        End If
                    Else
                        'Value coming from output file
                        If ReturnedValue > GetSpecialOutputFlags(0, True) Then
                            TempArray(nextno) = ConversionFactor * ReturnedValue
                        Else
                            TempArray(nextno) = ReturnedValue
                        End If
                    End If
                Next nextno
            Case 15         'Pipe 1 closest minimum Temperature adjacent to Jct
                For nextno = IndexStart To IndexEnd
                    Call GetHexSumJctIndexOrValueFromOutFile(Index, nextno, RowHexIndex, OutType, TimeStep, UseTransientOutput, JctIndex, ReturnedValue)

                    If JctIndex > 0 Then
                        Select Case GlobalMod.JctObj(JctIndex).JHeatExch.HexType
                            Case COMMON.hexTypeNone, COMMON.hexTypeFINT, COMMON.hexTypeCoolingTower, COMMON.hexTypeCondenser, COMMON.hexTypeCondReboiler, COMMON.hexTypeDirectContact
                                TempArray(nextno) = GetSpecialOutputFlags(GetSpecialData_NA, False)
                            Case COMMON.hexTypeINTB, COMMON.hexTypeINTDS, COMMON.hexTypeINTO, COMMON.hexTypeINTC, COMMON.hexTypeINTS, COMMON.hexTypeINTF, COMMON.hexTypeDistillation
                                ' For interchanging types this column is the secondary inlet
                                ' temperature as solved.
                                TempHexVal = GlobalMod.JctObj(JctIndex).JHeatExch.SecondInletTempSolver
                                If ConvertUnits Then
                                    TempArray(nextno) = CodeBase.UNITS.ConvertTemperature(CType(TempHexVal, Single), "deg. R", Units)
                                Else
                                    TempArray(nextno) = TempHexVal
                                End If
                            Case Else
                                'invalid heat exchanger type
                                WriteLog()
                                TempArray(nextno) = GetSpecialOutputFlags(GetSpecialData_NA, False)
                        End Select

                    Else
                        If ReturnedValue > GetSpecialOutputFlags(0, True) Then
                            TempHexVal = ReturnedValue
                            TempArray(nextno) = CodeBase.UNITS.ConvertTemperature(CType(TempHexVal, Single), "deg. R", Units)
                        Else
                            TempArray(nextno) = ReturnedValue
                        End If
                    End If
                Next nextno
            Case COMMON.hexSumLMTD
                'LMTD - Rankine type units (DeltaR, DeltaF, DeltaC, DeltaK) Log Mean Temperature Difference
                For nextno = IndexStart To IndexEnd
                    Call GetHexSumJctIndexOrValueFromOutFile(Index, nextno, RowHexIndex, OutType, TimeStep, UseTransientOutput, JctIndex, ReturnedValue)

                    If JctIndex > 0 Then
                        'indexed by JctIndex
                        Select Case GlobalMod.JctObj(JctIndex).JHeatExch.HexType
                            Case COMMON.hexTypeNone, COMMON.hexTypeFINT, COMMON.hexTypeCoolingTower, COMMON.hexTypeCondenser, COMMON.hexTypeCondReboiler, COMMON.hexTypeDirectContact
                                TempArray(nextno) = GetSpecialOutputFlags(GetSpecialData_NA, False)
                            Case COMMON.hexTypeINTB, COMMON.hexTypeINTDS, COMMON.hexTypeINTO, COMMON.hexTypeINTC, COMMON.hexTypeINTS, COMMON.hexTypeINTF, COMMON.hexTypeDistillation
                                LMTD = GetLMTDHex(JctIndex)
                                If ConvertUnits Then
                                    ' LMTD is a temperature difference, so it is scaled by the
                                    ' delta factor with no offset, and 18 delta R becomes 10 delta
                                    ' K. ConvertTemperature would add an offset here.
                                    TempArray(nextno) = LMTD * CodeBase.UNITS.Convert_From_DeltaRankine(Units)
                                Else
                                    TempArray(nextno) = LMTD
                                End If
                            Case Else
                                'invalid heat exchanger type
                                WriteLog()
                                TempArray(nextno) = GetSpecialOutputFlags(GetSpecialData_NA, False)
                        End Select
                    Else
                        'this is already the correct value/units
                        'comes from output file
                        If ReturnedValue > GetSpecialOutputFlags(0, True) Then
                            LMTD = ReturnedValue
                            ' The file LMTD is always scaled by the delta factor when above the
                            ' threshold, independent of ConvertUnits.
                            TempArray(nextno) = LMTD * CodeBase.UNITS.Convert_From_DeltaRankine(Units)
                        Else
                            TempArray(nextno) = ReturnedValue
                        End If
                    End If
                Next nextno
            ' An unknown OutType fills every row in the range with N/A.
            Case Else
                For nextno = IndexStart To IndexEnd
                    TempArray(nextno) = GetSpecialOutputFlags(GetSpecialData_NA, False)
                Next nextno
        End Select

    End Sub

    'If not using output file, then JctIndex will be filled with the new mapping index.  TransValue contains invalid Value
    'If using ouput file then JctIndex will be filled with 0, and if it finds value, the TransValue will be filled
    '  If value not found, then TransValue contains default value
    Private Sub GetHexSumJctIndexOrValueFromOutFile(ByRef Index As Integer, ByRef OutputRow As Integer, ByRef RowHexIndex() As Integer,
                                           ByRef OutType As Integer, ByRef TimeStep As Integer,
                                           ByRef GetDataFromTransientFile As Boolean, ByRef JctIndex As Integer, ByRef TransValue As Double)

        'This Sub is used for both the Solution Summary Form and the Multiscenario Form
        'In both cases, when requesting the Index column for a Transient run, pass in a negative Index value because the Output File does not contain objects, only Rows
        'For Multiscenario form, pass in a non-negative Index

        'OutputRow is an index into the RowHexIndex array

        'Good description of special encodings used in the output file as 7 digit negative integers
        'http://www.fortran.com/fortran/F77_std/rjcnf0001-sh-13.html

        'There probably is a better way of implementing/seperating these functions depending on whether
        '   you are using a transient output file or getting values directly from Output object
        'Regardless, the way that it stands now you have to call this sub.  Then you'll have to
        '   call a sub to actually assign data to the column.  The call-up 'sequence' is different
        '   depending on whether or not you need to get the data straight from the Output object
        '   or from the file

        Dim HexSumTransIndex As Integer
        Dim OutputTransFileIndex As Integer
        Dim TransObjType As TransObjTypeEnum
        Dim Number As Integer
        Dim OutScen As Integer

        ' Multi-Scenario rows get their junction, file object index and file from MSHexSumOutput.
        ' Solution-summary rows get their junction from RowHexIndex.
        If Index = -1 Then       'we are getting values for the text array of the Multiscenario form
            'Need to use the Output Object to determine which OutputTransFile contains which object values
            JctIndex = MSHexSumOutput(OutputRow)
            HexSumTransIndex = MSHexSumOutput.ObjTypeIndex(OutputRow)
            ' The row's scenario slot is translated through MSOutputTransFileIndex to find which
            ' scenario file holds it.
            OutputTransFileIndex = MSOutputTransFileIndex(MSHexSumOutput.MSOutScenIndex(OutputRow))
        Else
            'We are getting values for the solution summary form and we are targeting a specific object
            JctIndex = RowHexIndex(OutputRow)
        End If

        ' A row with no junction gets the N/A flag and JctIndex 0, so the caller takes its
        ' file-value branch.
        If JctIndex > 0 Then
            If GetDataFromTransientFile Then
                ' Only non-negative Index values look up the file here. Index -1 keeps the file
                ' and object index taken from MSHexSumOutput.
                If Index >= 0 Then
                    OutputTransFileIndex = GetCurrentScenarioTransOutFileIndex()

                    If OutputTransFileIndex > 0 Then
                        ' A scenario file that is not open falls back to TransOutFile.
                        If MSOutputTransFile(OutputTransFileIndex).FileIsOpen Then
                            TransObjType = TransObjTypeEnum.TransObjTypeHex
                            Number = JctObj(JctIndex).Number
                            ' Files index objects by their Number tag, not by JctIndex.
                            HexSumTransIndex = GetTransFileIndexFromTag(OutputTransFileIndex, TransObjType, Number, 0)
                        Else
                            'This object is on the current Scenario Branch or it is on the Common Branch, but this object is not in the Common Branch
                            OutputTransFileIndex = 0 'Use the transdatfile
                        End If
                    End If

                    If OutputTransFileIndex = 0 Then
                        ' If TransOutFile is also closed, -1 sends the row to the N/A flag below.
                        If TransOutFile.FileIsOpen Then
                            OutScen = 0
                            TransObjType = TransObjTypeEnum.TransObjTypeHex
                            Number = JctObj(JctIndex).Number
                            HexSumTransIndex = GetTransFileIndexFromTag(OutScen, TransObjType, Number, 0)
                        Else
                            OutputTransFileIndex = -1
                        End If
                    End If
                End If
                If OutputTransFileIndex = 0 Then
                    'Using TransOutFile
                    TransValue = TransOutFile.GetSingleValue(TransObjTypeEnum.TransObjTypeHex, HexSumTransIndex, OutType, 0.0!, TimeStep, "None", True, 0)
                ElseIf OutputTransFileIndex > 0 Then
                    'Using Scenario Transient Output File
                    TransValue = MSOutputTransFile(OutputTransFileIndex).GetSingleValue(TransObjTypeEnum.TransObjTypeHex, HexSumTransIndex, OutType, 0.0!, TimeStep, "None", True, 0)
                Else
                    'Scenario Output File is not open
                    TransValue = GetSpecialOutputFlags(GetSpecialData_NA, False)
                End If
                ' JctIndex 0 tells the caller the value is in TransValue and must not be read from
                ' live objects.
                JctIndex = 0
            Else
                ' On the live path TransValue is 0 and JctIndex stays a live junction index.
                TransValue = 0.0#
                If Index = -1 Then       'We are dealing with Multiscenario form
                    ' The row is remapped to this object's index in the current scenario.
                    JctIndex = MSHexSumOutput.CurrentScenarioObjIndex(OutputRow)
                    If HexSumOutputParams(OutType).TextOnlyOutput Then
                        ' Text-only outputs from another scenario get JctIndex -1, so the caller
                        ' uses TransValue, which is 0.
                        If MSHexSumOutput.ScenIndex(OutputRow) <> ScenarioMgr.CurrentNumber Then
                            JctIndex = -1
                        End If
                    End If

                End If
            End If
        Else
            TransValue = GetSpecialOutputFlags(GetSpecialData_NA, False)
            JctIndex = 0
        End If
    End Sub

End Module
