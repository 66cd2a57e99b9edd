' Fills per-row output arrays for tank summary rows, and resolves a valve summary row either to a
' live junction or to a value read from a transient output file. GetTankSumOutputVars first uses
' the analysis type, Index and its optional arguments to decide whether values come from the live
' junction objects or from a file at a time step. It then calls
' GetTankSumJctIndexOrValueFromOutFile for each row in the selected range. A positive JctIndex on
' return means the live tank is read; otherwise TransValue is used. The valve routine returns the
' same JctIndex/TransValue pair.
Option Compare Text

Partial Module SolveMod

#Region " Module-level constant declarations "

#End Region

#Region " Module-level variable declarations "

#End Region

#Region " Class/Enum/Type/Structure declarations "

#End Region

#Region " Module-level methods "

#End Region

    'Get value of valve sum or junction sum out file data row variable
    Private Sub GetValveSumJctIndexOrValueFromOutFile(ByRef Index As Integer, ByRef OutputRow As Integer, ByRef RowValveIndex() As Integer,
                                                      ByRef OutType As Integer, ByRef TimeStep As Integer, ByRef GetDataFromTransientFile As Boolean,
                                                      ByRef JctIndex As Integer, ByRef TransValue As Double)
        ' Index -1 selects a multi-scenario row, whose file index and object slot come from
        ' MSValveSumOutput. Otherwise the sign of RowValveIndex is copied onto the valve number
        ' used as the file tag, for example -4 gives junction 4 and the number negated.
        Dim ValveNumber As Integer
        Dim TransIndex As Integer
        Dim OutFileIndex As Integer

        If Index = -1 Then
            JctIndex = Math.Abs(MSValveSumOutput(OutputRow))
            TransIndex = MSValveSumOutput.ObjTypeIndex(OutputRow)
            OutFileIndex = MSOutputTransFileIndex(MSValveSumOutput.MSOutScenIndex(OutputRow))
        ElseIf RowValveIndex(OutputRow) > 0 Then
            JctIndex = RowValveIndex(OutputRow)
            ValveNumber = GlobalMod.JctObj(JctIndex).Number
        Else
            JctIndex = Math.Abs(RowValveIndex(OutputRow))
            ValveNumber = -1 * GlobalMod.JctObj(JctIndex).Number
        End If

        ' A zero junction index means the row has no object, so it gets special flag 3 and
        ' JctIndex 0.
        If JctIndex > 0 Then
            If GetDataFromTransientFile Then
                ' Multi-scenario rows already have their file and TransIndex from the row data, so
                ' only single-scenario rows look up the current scenario's file by valve tag.
                If Index >= 0 Then
                    OutFileIndex = GetCurrentScenarioTransOutFileIndex()
                    If OutFileIndex > 0 Then
                        If MSOutputTransFile(OutFileIndex).FileIsOpen Then
                            TransIndex = GetTransFileIndexFromTag(OutFileIndex, GlobalMod.TransObjTypeEnum.TransObjTypeValve, ValveNumber, 0)
                        Else
                            ' A scenario file that is not open falls back to the main TransOutFile
                            ' (file index 0). If that is also closed, -1 marks that no file is
                            ' available.
                            OutFileIndex = 0
                        End If
                    End If
                    If OutFileIndex = 0 Then
                        If GlobalMod.TransOutFile.FileIsOpen Then
                            TransIndex = GetTransFileIndexFromTag(0, GlobalMod.TransObjTypeEnum.TransObjTypeValve, ValveNumber, 0)
                        Else
                            OutFileIndex = -1
                        End If
                    End If
                End If
                ' File index 0 reads the main transient file and a positive index reads the
                ' scenario file. A negative index yields flag 3 instead of a value.
                If OutFileIndex = 0 Then
                    TransValue = GlobalMod.TransOutFile.GetSingleValue(GlobalMod.TransObjTypeEnum.TransObjTypeValve, TransIndex, OutType, 0.0F, TimeStep, "None", True, 0L)
                ElseIf OutFileIndex > 0 Then
                    TransValue = MSOutputTransFile(OutFileIndex).GetSingleValue(GlobalMod.TransObjTypeEnum.TransObjTypeValve, TransIndex, OutType, 0.0F, TimeStep, "None", True, 0L)
                Else
                    TransValue = COMMON.GetSpecialOutputFlags(3, False)
                End If
                ' Clearing JctIndex tells the caller to use TransValue rather than read a live
                ' junction.
                JctIndex = 0
            Else
                TransValue = 0
                If Index = -1 Then
                    ' For multi-scenario rows, the live object is the one in the currently loaded
                    ' scenario. A text-only output type for a row from another scenario sets -1 so
                    ' no live value is read.
                    JctIndex = Math.Abs(MSValveSumOutput.CurrentScenarioObjIndex(OutputRow))
                    If COMPDATA.ValveSumOutputParams(OutType).TextOnlyOutput AndAlso MSValveSumOutput.ScenIndex(OutputRow) <> COMPDATA.ScenarioMgr.CurrentNumber Then
                        JctIndex = -1
                    End If
                End If
            End If
        Else
            TransValue = COMMON.GetSpecialOutputFlags(3, False)
            JctIndex = 0
        End If
    End Sub

    'Get tank summary output variables
    Friend Sub GetTankSumOutputVars(ByRef NumDataObjs As Integer, ByRef RowTankIndex() As Integer, ByRef TempArray() As Double,
                                    ByRef OutType As Integer, ByRef Units As String, ByRef Index As Integer,
                                    Optional ByRef ConvertUnits As Boolean = True, Optional ByVal TimeStep As Integer = -1,
                                    Optional ByRef UseOutputFile As Boolean = False)
        ' UseFile is a local copy, so the caller's UseOutputFile is never changed. TimeStep is
        ' ByVal, so the adjustments below stay local.
        Dim LastIndex As Integer
        Dim ConvFactor As Single
        Dim UseFile As Boolean = UseOutputFile

        ' In steady and TransientWH analyses, only multi-scenario requests (Index -1) may read a
        ' file, and they read step 0. Single-row and all-row requests always use live data with
        ' TimeStep -1.
        If GlobalMod.FORMMDI.AnalysisType = GlobalMod.analysisTypeEnum.analysisTypeSteady Or GlobalMod.FORMMDI.AnalysisType = GlobalMod.analysisTypeEnum.analysisTypeTransientWH Then
            If Index = -1 Then
                If UseOutputFile Then
                    TimeStep = 0
                Else
                    TimeStep = -1
                End If
            Else
                UseFile = False
                TimeStep = -1
            End If
        Else
            ' In other analyses, a file request without a step uses the output form's current
            ' step. Any non-negative step forces a file read, for example TimeStep 7 with
            ' UseOutputFile False still reads the file.
            If TimeStep = -1 And UseFile Then
                TimeStep = GlobalMod.FORMOutput.CurrentStep
            End If
            If TimeStep >= 0 Then
                UseFile = True
            End If
        End If

        Dim JctValues() As Double = Nothing
        Dim JctIndex As Integer
        Dim I As Integer
        Dim FirstIndex As Integer

        ' Index > 0 fills one row and -1 fills every multi-scenario row. Any other value fills
        ' rows 1 to NumDataObjs, so TempArray must be sized to at least LastIndex.
        If Index > 0 Then
            FirstIndex = Index
            LastIndex = Index
        ElseIf Index = -1 Then
            FirstIndex = 1
            LastIndex = MSTankSumOutput.NumItems
        Else
            FirstIndex = 1
            LastIndex = NumDataObjs
        End If

        ' Cases 6, 14, 10 and 12 set ConvFactor themselves when converting. Pressure and
        ' temperature convert through the UNITS routines instead.
        If Not ConvertUnits Then
            ConvFactor = 1
        End If

        Dim TransValue As Double
        Dim PipeIndex As Integer

        ' Output types are handled by number. Types not listed fill every row with flag 3.
        Select Case OutType
            Case 5
                For I = FirstIndex To LastIndex
                    GetTankSumJctIndexOrValueFromOutFile(Index, I, RowTankIndex, OutType, TimeStep, UseFile, JctIndex, TransValue)
                    If JctIndex > 0 Then
                        TempArray(I) = GlobalMod.JctObj(JctIndex).JTank.SurfacePressureSolver
                        If ConvertUnits Then
                            ' Live surface pressure is held in psia and converted to the requested
                            ' Units.
                            TempArray(I) = CodeBase.UNITS.ConvertPressure(CSng(TempArray(I)), "psia", Units, -1)
                        End If
                    Else
                        ' Values at or below the threshold from GetSpecialOutputFlags(0, True) are
                        ' flags. They are copied unconverted so a flag never turns into a
                        ' plausible-looking number.
                        If TransValue > COMMON.GetSpecialOutputFlags(0, True) Then
                            TempArray(I) = TransValue
                            If ConvertUnits Then
                                TempArray(I) = CodeBase.UNITS.ConvertPressure(CSng(TempArray(I)), "psia", Units, -1)
                            End If
                        Else
                            TempArray(I) = TransValue
                        End If
                    End If
                Next I

            Case 13
                For I = FirstIndex To LastIndex
                    GetTankSumJctIndexOrValueFromOutFile(Index, I, RowTankIndex, OutType, TimeStep, UseFile, JctIndex, TransValue)
                    If JctIndex > 0 Then
                        TempArray(I) = GlobalMod.JctObj(JctIndex).JTank.TemperatureSolver
                        If ConvertUnits Then
                            ' The empty source unit string is passed to ConvertTemperature as it
                            ' stands, converting the solver temperature to Units.
                            TempArray(I) = CodeBase.UNITS.ConvertTemperature(CSng(TempArray(I)), "", Units)
                        End If
                    Else
                        If TransValue > COMMON.GetSpecialOutputFlags(0, True) Then
                            TempArray(I) = TransValue
                            If ConvertUnits Then
                                TempArray(I) = CodeBase.UNITS.ConvertTemperature(CSng(TempArray(I)), "", Units)
                            End If
                        Else
                            TempArray(I) = TransValue
                        End If
                    End If
                Next I

            Case 6
                If ConvertUnits Then
                    ' ConvFactor is the feet-cubed conversion, so file values are scaled into
                    ' Units by simple multiplication.
                    ConvFactor = CodeBase.UNITS.Convert_From_Feet_Cubed(Units)
                End If
                For I = FirstIndex To LastIndex
                    GetTankSumJctIndexOrValueFromOutFile(Index, I, RowTankIndex, OutType, TimeStep, UseFile, JctIndex, TransValue)
                    If JctIndex > 0 Then
                        ' A live tank whose TankType is not 2 gets flag 3 for this type.
                        If GlobalMod.JctObj(JctIndex).JTank.TankType <> 2 Then
                            TempArray(I) = COMMON.GetSpecialOutputFlags(3, False)
                        End If
                    Else
                        If TransValue > COMMON.GetSpecialOutputFlags(0, True) Then
                            TempArray(I) = ConvFactor * TransValue
                        Else
                            TempArray(I) = TransValue
                        End If
                    End If
                Next I

            Case 14
                If ConvertUnits Then
                    ConvFactor = CodeBase.UNITS.Convert_From_lbm(Units)
                End If
                For I = FirstIndex To LastIndex
                    GetTankSumJctIndexOrValueFromOutFile(Index, I, RowTankIndex, OutType, TimeStep, UseFile, JctIndex, TransValue)
                    If JctIndex > 0 Then
                        ' A live tank of TankType 0 gets flag 3 for this mass output.
                        If GlobalMod.JctObj(JctIndex).JTank.TankType = 0 Then
                            TempArray(I) = COMMON.GetSpecialOutputFlags(3, False)
                        End If
                    Else
                        If TransValue > COMMON.GetSpecialOutputFlags(0, True) Then
                            TempArray(I) = ConvFactor * TransValue
                        Else
                            TempArray(I) = TransValue
                        End If
                    End If
                Next I

            Case 10
                If ConvertUnits Then
                    ConvFactor = CodeBase.UNITS.Convert_from_lbm_s(Units)
                End If
                For I = FirstIndex To LastIndex
                    GetTankSumJctIndexOrValueFromOutFile(Index, I, RowTankIndex, OutType, TimeStep, UseFile, JctIndex, TransValue)
                    If JctIndex > 0 Then
                        PipeIndex = GlobalMod.JctObj(JctIndex).PipeIndex(1)
                        ' Before computing the imbalance, fluid properties are refreshed. With
                        ' concentration balance on, sources 2 and 3 set concentrations, while
                        ' source 6 updates STP conditions. This uses the first connected pipe when
                        ' the junction has a single pipe, otherwise the junction itself.
                        If (COMPDATA.SystemData.DatabaseSource = 2 Or COMPDATA.SystemData.DatabaseSource = 3) And COMPDATA.SolutionData.ConcentrationBalance Then
                            If GlobalMod.JctObj(JctIndex).NumberOfPipes = 1 Then
                                Chempak.AFTSetConcentrations(NumberOfPureFluids, PipeIndex, COMPDATA.objtypesEnum.objtypePipe, COMPDATA.SolutionData.ConcentrationBalance)
                            Else
                                Chempak.AFTSetConcentrations(NumberOfPureFluids, JctIndex, COMPDATA.objtypesEnum.objtypeJct, COMPDATA.SolutionData.ConcentrationBalance)
                            End If
                        ElseIf COMPDATA.SystemData.DatabaseSource = 6 And COMPDATA.SolutionData.ConcentrationBalance Then
                            If GlobalMod.JctObj(JctIndex).NumberOfPipes = 1 Then
                                SOLVMOD2.UpdateSTPConditions(CShort(PipeIndex), COMPDATA.objtypesEnum.objtypePipe)
                            Else
                                SOLVMOD2.UpdateSTPConditions(CShort(JctIndex), COMPDATA.objtypesEnum.objtypeJct)
                            End If
                        End If
                        ' The result is the FlowImbalance value with its sign reversed, then
                        ' scaled by ConvFactor.
                        TempArray(I) = -ConvFactor * FlowImbalance(JctIndex, 1, False)
                    Else
                        If TransValue > COMMON.GetSpecialOutputFlags(0, True) Then
                            TempArray(I) = ConvFactor * TransValue
                        Else
                            TempArray(I) = TransValue
                        End If
                    End If
                Next I

            Case 12
                If ConvertUnits Then
                    ConvFactor = CodeBase.UNITS.Convert_From_lbm(Units)
                End If
                ' Live values for type 12 come from junction output 55, gathered once for all
                ' junctions. This happens only in XTS transient analyses that are not reading a
                ' file, at a non-zero step, and with Index not -1.
                If Not UseFile And GlobalMod.FORMMDI.AnalysisType = GlobalMod.analysisTypeEnum.analysisTypeTransientXTS And Not (TimeStep = 0) And Index >= 0 Then
                    ReDim JctValues(GlobalMod.MaxJctIndex)
                    GetJctOutputVars(JctValues, 55, "", Index, False, -1, False, 3)
                End If
                For I = FirstIndex To LastIndex
                    GetTankSumJctIndexOrValueFromOutFile(Index, I, RowTankIndex, OutType, TimeStep, UseFile, JctIndex, TransValue)
                    ' Steady analyses always give flag 3 for this output, and step 0 always gives
                    ' 0, before the junction or file value is checked.
                    If GlobalMod.FORMMDI.AnalysisType = GlobalMod.analysisTypeEnum.analysisTypeSteady Then
                        TempArray(I) = COMMON.GetSpecialOutputFlags(3, False)
                    ElseIf TimeStep = 0 Then
                        TempArray(I) = 0
                    ElseIf JctIndex > 0 Then
                        ' When JctValues was not filled, for example for Index -1 or any non-XTS
                        ' analysis, a live row falls back to flag 3.
                        If JctValues Is Nothing Then
                            TempArray(I) = COMMON.GetSpecialOutputFlags(3, False)
                        ElseIf JctValues(JctIndex) > COMMON.GetSpecialOutputFlags(0, True) Then
                            TempArray(I) = ConvFactor * JctValues(JctIndex)
                        Else
                            TempArray(I) = JctValues(JctIndex)
                        End If
                    Else
                        If TransValue > COMMON.GetSpecialOutputFlags(0, True) Then
                            TempArray(I) = ConvFactor * TransValue
                        Else
                            TempArray(I) = TransValue
                        End If
                    End If
                Next I

            ' Unrecognised output types overwrite every row in the range with flag 3.
            Case Else
                For I = FirstIndex To LastIndex
                    TempArray(I) = COMMON.GetSpecialOutputFlags(3, False)
                Next I
        End Select
    End Sub

End Module
