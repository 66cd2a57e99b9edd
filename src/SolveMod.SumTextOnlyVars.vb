' Turns valve, tank and pump summary rows into display text: names, valve type and status wording,
' tank type, pump model, pump count and impeller diameter. Each of the valve, tank and pump
' routines first picks a row range from Index, then resolves each row to a junction through its
' matching Get...JctIndexOrValueFromOutFile call and reads that junction's data. The text is
' written into the caller's string array at the row's own index. When a valve row has no live
' junction, the type and status columns fall back to scenario data through GetSpecCondAndStatus;
' other columns show the not-available text. Labels come from LanguageObj, so they follow the
' current language, and Option Compare Text makes string comparisons in this file
' case-insensitive.
Option Compare Text

Partial Module SolveMod

    ''' <summary>
    ''' Fills valve summary text: OutType 1 gives the valve type, 11 the valve status, 12 the
    ''' junction name, and any other value the not-available text. TempStrArray must have an element
    ''' for every row in the chosen range. localTimeStep lets a caller pick the output step for the
    ''' status column instead of the step currently shown.
    ''' </summary>
    Friend Sub GetValveSumTextOnlyVars(ByRef NumDataObjs As Integer, ByRef RowValveIndex() As Integer, ByRef TempStrArray() As String, ByRef OutType As Integer, ByRef Index As Integer, Optional ByRef localTimeStep As Integer = -1)
        Dim UseAveValues As Boolean
        Dim JObjCnt As Integer
        Dim JPCnt As Integer
        Dim CurrentJct As Integer
        Dim ValveType As Integer
        Dim ModelStatus As Integer
        Dim SpecialCondSolver As Integer
        Dim CurrentPipeIndex As Integer
        Dim TimeStep As Integer
        Dim ValueFromFile As Double

        Dim junctvalveStatus As String
        BuildValveSumMonths()

        ' A steady run has only one result, so it reads step 0 without averaging. Any other
        ' analysis averages values and uses either the caller's step or the step on the output
        ' form.
        If (FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady) Then
            UseAveValues = False
            TimeStep = 0
        Else
            UseAveValues = True
            ' The default of -1 means no step was given. For example, localTimeStep 5 reads step
            ' 5, while -1 falls through to FORMOutput.CurrentStep.
            If localTimeStep >= 0 Then
                TimeStep = localTimeStep
            Else
                TimeStep = FORMOutput.CurrentStep
            End If
        End If
        ' Index picks the rows. For example, 4 fills only row 4, -1 fills rows 1 to
        ' MSValveSumOutput.NumItems, and 0 or any other value below -1 fills rows 1 to
        ' NumDataObjs.
        If Index > 0 Then 'check if single or all value needed
            JObjCnt = Index
            JPCnt = Index
        Else
            If Index = -1 Then
                JObjCnt = 1
                JPCnt = MSValveSumOutput.NumItems
            Else
                JObjCnt = 1
                JPCnt = NumDataObjs
            End If
        End If


        Select Case OutType
            Case 1
                ' The To bound is evaluated once, before the loop starts, so reusing JPCnt as the
                ' counter still runs from JObjCnt up to the bound chosen above.
                For JPCnt = JObjCnt To JPCnt 'Loop though all/one valve in datass
                    ' Type does not change over time, so no step or averaging flag is passed.
                    ' Afterwards, a CurrentJct above zero selects the live junction; otherwise the
                    ' row's scenario object supplies the junction type.
                    GetValveSumJctIndexOrValueFromOutFile(Index, JPCnt, RowValveIndex, OutType, Nothing, Nothing, CurrentJct, ValueFromFile)
                    If CurrentJct > 0 Then
                        ValveType = JctObj(CurrentJct).JctType
                    Else
                        ValveType = JctObj(MSValveSumOutput.CurrentScenarioObjIndex(JPCnt)).JctType
                    End If

                    ' Junction types not listed here leave TempStrArray(JPCnt) as the caller left
                    ' it.
                    Select Case ValveType
                        Case 8 'regular valve
                            TempStrArray(JPCnt) = LanguageObj.GetLangString((LangGroupEnum.langgroupVALVE_INFO), "REGULAR")
                        Case 21 'relief valve
                            TempStrArray(JPCnt) = LanguageObj.GetLangString((LangGroupEnum.langgroupVALVE_INFO), "RELIEF")
                        Case 10 'check valve
                            TempStrArray(JPCnt) = LanguageObj.GetLangString((LangGroupEnum.langgroupVALVE_INFO), "CHECK")
                        Case 9 'control valve
                            If CurrentJct > 0 Then
                                ValveType = JctObj(CurrentJct).JControlValve.ValveType
                            Else
                                ' Without a live junction, the control valve subtype is read from
                                ' the scenario summary field 63 at the current TimeStep.
                                ValveType = GetSpecCondAndStatus(COMPDATA.objtypesEnum.objtypeValveSummary, JPCnt, 63, TimeStep)
                            End If

                            ' A subtype outside 0 to 3 leaves the array entry unchanged.
                            Select Case ValveType
                                Case 0
                                    TempStrArray(JPCnt) = LanguageObj.GetLangString((LangGroupEnum.langgroupVALVE_INFO), "PRV")
                                Case 1
                                    TempStrArray(JPCnt) = LanguageObj.GetLangString((LangGroupEnum.langgroupVALVE_INFO), "PSV")
                                Case 2
                                    TempStrArray(JPCnt) = LanguageObj.GetLangString((LangGroupEnum.langgroupVALVE_INFO), "FCV")
                                Case 3
                                    TempStrArray(JPCnt) = LanguageObj.GetLangString((LangGroupEnum.langgroupVALVE_INFO), "PDCV")
                            End Select
                        Case 27 'three-way valve
                            TempStrArray(JPCnt) = LanguageObj.GetLangString((LangGroupEnum.langgroupVALVE_INFO), "THREE-WAY")
                    End Select
                Next JPCnt
            Case 11
                For JPCnt = JObjCnt To JPCnt 'Loop though all/one valve in datass
                    ' Status is the only valve column that can change between steps, so it passes
                    ' TimeStep and UseAveValues to the row lookup.
                    GetValveSumJctIndexOrValueFromOutFile(Index, JPCnt, RowValveIndex, OutType, TimeStep, UseAveValues, CurrentJct, ValueFromFile)
                    If CurrentJct > 0 Then
                        ValveType = JctObj(CurrentJct).JctType
                        SpecialCondSolver = JctObj(CurrentJct).SpecialConditionSolver
                        ModelStatus = JctObj(CurrentJct).ModelStatus
                        CurrentPipeIndex = JctObj(CurrentJct).GetJctState
                    Else
                        ValveType = JctObj(MSValveSumOutput.CurrentScenarioObjIndex(JPCnt)).JctType
                        ' Scenario fields 61, 59 and 62 supply the same three values that a live
                        ' junction gives through SpecialConditionSolver, ModelStatus and
                        ' GetJctState.
                        SpecialCondSolver = GetSpecCondAndStatus(COMPDATA.objtypesEnum.objtypeValveSummary, JPCnt, 61, TimeStep)
                        ModelStatus = GetSpecCondAndStatus(COMPDATA.objtypesEnum.objtypeValveSummary, JPCnt, 59, TimeStep)
                        CurrentPipeIndex = GetSpecCondAndStatus(COMPDATA.objtypesEnum.objtypeValveSummary, JPCnt, 62, TimeStep)
                    End If

                    ' Open is the default for a row. It is kept by a regular valve unless
                    ' SpecialCondSolver is 1, and by check, control and three-way valves when no
                    ' branch matches. Relief valves never keep it, because their final Else gives
                    ' Closed.
                    junctvalveStatus = LanguageObj.GetLangString((LangGroupEnum.langgroupJCT_STATUS), "Open")


                    Select Case ValveType
                        Case 8 'regular valve
                            If SpecialCondSolver = 1 Then
                                junctvalveStatus = LanguageObj.GetLangString((LangGroupEnum.langgroupJCT_STATUS), "Closed By User")
                            End If
                        Case 21 'relief valve
                            ' The tests run in order, so a model result outranks a user setting.
                            ' For example, ModelStatus 7 with SpecialCondSolver 2 shows Cracked
                            ' Open.
                            If ModelStatus = 7 Then
                                junctvalveStatus = LanguageObj.GetLangString((LangGroupEnum.langgroupJCT_STATUS), "Cracked Open")
                            ElseIf ModelStatus = 8 Then
                                junctvalveStatus = LanguageObj.GetLangString((LangGroupEnum.langgroupJCT_STATUS), "No Solution")
                            ElseIf SpecialCondSolver = 2 Then
                                junctvalveStatus = LanguageObj.GetLangString((LangGroupEnum.langgroupJCT_STATUS), "Opened By User")
                            Else
                                junctvalveStatus = LanguageObj.GetLangString((LangGroupEnum.langgroupJCT_STATUS), "Closed")
                            End If
                        Case 10 'check valve
                            ' A model failure comes before user settings, and CurrentPipeIndex 1
                            ' is tested last. For example, ModelStatus 5 with SpecialCondSolver 2
                            ' gives Failed Closed.
                            If ModelStatus = 5 Then
                                junctvalveStatus = LanguageObj.GetLangString((LangGroupEnum.langgroupJCT_STATUS), "Failed Closed")
                            ElseIf SpecialCondSolver = 1 Then
                                junctvalveStatus = LanguageObj.GetLangString((LangGroupEnum.langgroupJCT_STATUS), "Closed By User")
                            ElseIf SpecialCondSolver = 2 Then
                                junctvalveStatus = LanguageObj.GetLangString((LangGroupEnum.langgroupJCT_STATUS), "Opened By User")
                            ElseIf CurrentPipeIndex = 1 Then
                                junctvalveStatus = LanguageObj.GetLangString((LangGroupEnum.langgroupJCT_STATUS), "Failed Closed")
                            End If
                        Case 9 'control valve
                            If ModelStatus = 5 Then
                                junctvalveStatus = LanguageObj.GetLangString((LangGroupEnum.langgroupJCT_STATUS), "Failed Closed")
                            ElseIf ModelStatus = 6 Then
                                junctvalveStatus = LanguageObj.GetLangString((LangGroupEnum.langgroupJCT_STATUS), "Failed Open")
                            ElseIf ModelStatus = 3 Then '  closed by
                                ' The name of the closing object is known only for a live
                                ' junction; scenario rows show the generic Another Object text
                                ' instead.
                                If CurrentJct > 0 Then
                                    junctvalveStatus = LanguageObj.GetLangString((LangGroupEnum.langgroupJCT_STATUS), "Closed By") & " " & JctObj(CurrentJct).JctClosedBy
                                Else
                                    junctvalveStatus = LanguageObj.GetLangString((LangGroupEnum.langgroupJCT_STATUS), "Closed By") & " " & LanguageObj.GetLangString((LangGroupEnum.langgroupJCT_STATUS), "Another Object")
                                End If
                            ElseIf ModelStatus = 4 Then
                                If CurrentJct > 0 Then
                                    ' Status 4 passes the junction's closed-by value through
                                    ' FirstClsBy before showing it, unlike status 3, which shows
                                    ' the value directly.
                                    junctvalveStatus = LanguageObj.GetLangString((LangGroupEnum.langgroupJCT_STATUS), "Closed By") & " " & FirstClsBy(JctObj(CurrentJct).JctClosedBy)
                                Else
                                    junctvalveStatus = LanguageObj.GetLangString((LangGroupEnum.langgroupJCT_STATUS), "Closed By") & " " & LanguageObj.GetLangString((LangGroupEnum.langgroupJCT_STATUS), "Another Object")
                                End If
                            ElseIf ModelStatus = 11 Then
                                Dim FlowValue As Single
                                If CurrentJct > 0 Then
                                    Dim PipeIndex As Integer
                                    ' The flow sign of the first connected pipe picks the wording.
                                    ' Scenario rows use 0, which counts as forward flow and gives
                                    ' Failed - Had to add pressure.
                                    PipeIndex = JctObj(CurrentJct).PipeIndex(1)
                                    FlowValue = PipeObj(PipeIndex).OutputFlowPipe
                                Else
                                    FlowValue = 0
                                End If
                                If FlowValue >= 0 Then
                                    junctvalveStatus = LanguageObj.GetLangString((LangGroupEnum.langgroupJCT_STATUS), "Failed - Had to add pressure")
                                Else
                                    junctvalveStatus = LanguageObj.GetLangString((LangGroupEnum.langgroupJCT_STATUS), "Failed - Reverse Flow/Had to add pressure")
                                End If

                            ElseIf SpecialCondSolver = 1 Then '  closed by user
                                junctvalveStatus = LanguageObj.GetLangString((LangGroupEnum.langgroupJCT_STATUS), "Closed By User")
                            ElseIf SpecialCondSolver = 2 Then '   open by user 
                                junctvalveStatus = LanguageObj.GetLangString((LangGroupEnum.langgroupJCT_STATUS), "Opened By User")
                            End If
                        Case 27 'three-way valve
                            If SpecialCondSolver = 1 Then '   closed by user
                                junctvalveStatus = LanguageObj.GetLangString((LangGroupEnum.langgroupJCT_STATUS), "Closed By User")
                            ElseIf SpecialCondSolver = 3 And RowValveIndex(JPCnt) > 0 Then
                                junctvalveStatus = LanguageObj.GetLangString((LangGroupEnum.langgroupJCT_STATUS), "Closed By User")
                            ElseIf SpecialCondSolver = 4 And RowValveIndex(JPCnt) < 0 Then
                                junctvalveStatus = LanguageObj.GetLangString((LangGroupEnum.langgroupJCT_STATUS), "Closed By User")
                            End If
                    End Select

                    ' The status is written for every row, unlike the type column, where unmatched
                    ' codes leave the old entry in place.
                    TempStrArray(JPCnt) = junctvalveStatus
                Next JPCnt

            Case 12
                For JPCnt = JObjCnt To JPCnt 'Loop though all/one valve in datass
                    ' A name needs a live junction; scenario-only rows get the not-available text.
                    GetValveSumJctIndexOrValueFromOutFile(Index, JPCnt, RowValveIndex, OutType, Nothing, Nothing, CurrentJct, ValueFromFile)
                    If CurrentJct > 0 Then
                        TempStrArray(JPCnt) = JctObj(CurrentJct).Name
                    Else
                        TempStrArray(JPCnt) = GetSpecialOutputTextNA()
                    End If
                Next JPCnt
            Case Else
                ' Unknown column codes still fill the whole range, so no entry is left stale.
                For JPCnt = JObjCnt To JPCnt 'Loop though all/one valve in datass
                    TempStrArray(JPCnt) = GetSpecialOutputTextNA()
                Next JPCnt
        End Select
    End Sub

    ''' <summary>
    ''' Fills tank summary text: OutType 2 gives the tank type and 1 the junction name; any other
    ''' value gives the not-available text. Index uses the same range rules as the valve routine,
    ''' with MSTankSumOutput.NumItems as the count for -1.
    ''' </summary>
    Friend Sub GetTankSumTextOnlyVars(ByRef NumDataObjs As Integer, ByRef RowTankIndex() As Integer, ByRef TempStrArray() As String, ByRef OutType As Integer, ByRef Index As Integer)

        Dim JObjCnt As Integer
        Dim JPCnt As Integer
        Dim CurrentJct As Integer
        Dim ValueFromFile As Double

        If Index > 0 Then 'check if single or all value needed
            JObjCnt = Index
            JPCnt = Index
        Else
            If Index = -1 Then
                JObjCnt = 1
                JPCnt = MSTankSumOutput.NumItems
            Else
                JObjCnt = 1
                JPCnt = NumDataObjs
            End If
        End If


        Select Case OutType
            Case 2 'tank type
                For JPCnt = JObjCnt To JPCnt 'Loop though all/one tank in datass
                    GetTankSumJctIndexOrValueFromOutFile(Index, JPCnt, RowTankIndex, OutType, Nothing, Nothing, CurrentJct, ValueFromFile)
                    If CurrentJct > 0 Then
                        ' TankType is turned into a text key by GetTankTypeText, and that key is
                        ' then looked up in the tank language group.
                        TempStrArray(JPCnt) = LanguageObj.GetLangString((LangGroupEnum.langgroupTANK_INFO), GetTankTypeText(JctObj(CurrentJct).JTank.TankType))
                    Else
                        TempStrArray(JPCnt) = GetSpecialOutputTextNA()
                    End If
                Next JPCnt
            Case 1 'tank ID
                For JPCnt = JObjCnt To JPCnt 'Loop though all/one tank in datass
                    GetTankSumJctIndexOrValueFromOutFile(Index, JPCnt, RowTankIndex, OutType, Nothing, Nothing, CurrentJct, ValueFromFile)
                    If CurrentJct > 0 Then
                        TempStrArray(JPCnt) = JctObj(CurrentJct).Name
                    Else
                        TempStrArray(JPCnt) = GetSpecialOutputTextNA
                    End If
                Next JPCnt
            Case Else
                For JPCnt = JObjCnt To JPCnt 'Loop though all/one tank in datass
                    TempStrArray(JPCnt) = GetSpecialOutputTextNA()
                Next JPCnt
        End Select

    End Sub

    ''' <summary>
    ''' Fills pump summary text for the name, number of pumps, impeller diameter, model and steady
    ''' curve type columns. Index uses the same range rules as the other routines, with
    ''' MSPumpSumOutput.NumItems as the count for -1. PumpCnt is the loop counter here, so JPCnt
    ''' keeps the upper bound.
    ''' </summary>
    Friend Sub GetPumpSumTextOnlyVars(ByRef NumDataObjs As Integer, ByRef RowPumpIndex() As Integer, ByRef TempStrArray() As String, ByRef OutType As pumpsumOutputEnum, ByRef Index As Integer)
        Dim JObjCnt As Integer
        Dim JPCnt As Integer
        Dim CurrentJct As Integer
        Dim PumpCnt As Integer
        Dim ValueFromFile As Double

        If Index > 0 Then 'check if single or all value needed
            JObjCnt = Index
            JPCnt = Index
        Else
            If Index = -1 Then
                JObjCnt = 1
                JPCnt = MSPumpSumOutput.NumItems
            Else
                JObjCnt = 1
                JPCnt = NumDataObjs
            End If
        End If


        Select Case OutType
            Case pumpsumOutputEnum.pumpsumName
                For PumpCnt = JObjCnt To JPCnt 'Loop though all/one pump in datass
                    GetPumpSumJctIndexOrValueFromOutFile(Index, PumpCnt, RowPumpIndex, CInteger(OutType), Nothing, Nothing, CurrentJct, ValueFromFile)
                    If CurrentJct > 0 Then
                        TempStrArray(PumpCnt) = JctObj(CurrentJct).Name
                    Else
                        TempStrArray(PumpCnt) = GetSpecialOutputTextNA
                    End If
                Next PumpCnt
            Case pumpsumOutputEnum.pumpsumNumPumps
                Dim APump As CJctPump
                For PumpCnt = JObjCnt To JPCnt 'Loop though all/one pump in datass
                    GetPumpSumJctIndexOrValueFromOutFile(Index, PumpCnt, RowPumpIndex, CInteger(OutType), Nothing, Nothing, CurrentJct, ValueFromFile)
                    If CurrentJct > 0 Then
                        APump = JctObj(CurrentJct).JPump
                        ' A parallel count above 1 is checked first. For example, 2 parallel and 3
                        ' series shows 2 parallel, and both counts at 1 or below show 1.
                        If (APump.NumberParallelPumps > 1) Then
                            TempStrArray(PumpCnt) = ToSTR(APump.NumberParallelPumps) & " " & LanguageObj.GetLangString((LangGroupEnum.langgroupPUMP_INFO), "parallel")
                        ElseIf (APump.NumberSeriesPumps > 1) Then
                            TempStrArray(PumpCnt) = ToSTR(APump.NumberSeriesPumps) & " " & LanguageObj.GetLangString((LangGroupEnum.langgroupPUMP_INFO), "series")
                        Else
                            TempStrArray(PumpCnt) = "1"
                        End If
                        APump = Nothing
                    Else
                        TempStrArray(PumpCnt) = GetSpecialOutputTextNA()
                    End If
                Next PumpCnt
            Case pumpsumOutputEnum.pumpsumImpellerInfo  'get impeller diameter
                For PumpCnt = JObjCnt To JPCnt 'Loop though all/one pump in datass
                    GetPumpSumJctIndexOrValueFromOutFile(Index, PumpCnt, RowPumpIndex, CInteger(OutType), Nothing, Nothing, CurrentJct, ValueFromFile)
                    If CurrentJct > 0 Then
                        'each config can have a different dia
                        With JctObj(CurrentJct).JPump
                            ' Only pump type 0 can show a diameter; every other type gets the
                            ' special output text for flag 3.
                            If .PumpType = 0 Then
                                TempStrArray(PumpCnt) = GetSpecialOutputText(GetSpecialOutputFlags(3))
                                ' Configurations are counted from 1, so a CurrentConfig of 0 or an
                                ' empty config list gives the flag 3 text instead of reading
                                ' PumpConfig.
                                If .NumConfigs >= 1 And .CurrentConfig >= 1 Then
                                    ' A diameter is shown only when its unit exists, as the value
                                    ' followed by the unit string. Without a unit, the flag 3 text
                                    ' is used.
                                    If UnitsExist(.PumpConfig(.CurrentConfig).ImpellerDiaUnits) Then


                                        TempStrArray(PumpCnt) = ToSTR(.PumpConfig(.CurrentConfig).ImpellerDia) & " " & .PumpConfig(.CurrentConfig).ImpellerDiaUnits
                                    Else
                                        TempStrArray(PumpCnt) = GetSpecialOutputText(GetSpecialOutputFlags(3))
                                    End If
                                Else
                                    TempStrArray(PumpCnt) = GetSpecialOutputText(GetSpecialOutputFlags(3))
                                End If
                            Else
                                TempStrArray(PumpCnt) = GetSpecialOutputText(GetSpecialOutputFlags(3))
                            End If
                        End With
                    Else
                        TempStrArray(PumpCnt) = GetSpecialOutputTextNA
                    End If
                Next PumpCnt
            Case pumpsumOutputEnum.pumpsumModel
                For PumpCnt = JObjCnt To JPCnt  'Loop though all/one pump in datass
                    GetPumpSumJctIndexOrValueFromOutFile(Index, PumpCnt, RowPumpIndex, CInteger(OutType), Nothing, Nothing, CurrentJct, ValueFromFile)
                    If CurrentJct > 0 Then
                        ' A PumpType outside 0 to 5 leaves the array entry unchanged.
                        Select Case JctObj(CurrentJct).JPump.PumpType
                            Case 0  'Compressor/Fan Curve"
                                TempStrArray(PumpCnt) = LanguageObj.GetLangString((LangGroupEnum.langgroupPUMP_INFO), "Compressor/Fan Curve")
                            Case 1  'Fixed Vol. Flow";
                                TempStrArray(PumpCnt) = LanguageObj.GetLangString((LangGroupEnum.langgroupPUMP_INFO), "Fixed Vol. Flow")
                            Case 2  'Fixed Mass Flow";
                                TempStrArray(PumpCnt) = LanguageObj.GetLangString((LangGroupEnum.langgroupPUMP_INFO), "Fixed Mass Flow")
                            Case 3  'Fixed Head Rise";
                                TempStrArray(PumpCnt) = LanguageObj.GetLangString((LangGroupEnum.langgroupPUMP_INFO), "Fixed Head Rise")
                            Case 4  'Fixed Pressure Rise";
                                TempStrArray(PumpCnt) = LanguageObj.GetLangString((LangGroupEnum.langgroupPUMP_INFO), "Fixed Pressure Rise")
                            Case 5  'Fixed Compression Ratio";
                                TempStrArray(PumpCnt) = LanguageObj.GetLangString((LangGroupEnum.langgroupPUMP_INFO), "Fixed Compression Ratio")
                        End Select
                    Else
                        TempStrArray(PumpCnt) = GetSpecialOutputTextNA
                    End If
                Next PumpCnt
            Case pumpsumOutputEnum.pumpsumSteadyCurveType
                For PumpCnt = JObjCnt To JPCnt 'Loop though all/one pump in datass
                    ' This column has no value to show, so every row in the range gets the
                    ' not-available text.
                    TempStrArray(PumpCnt) = GetSpecialOutputTextNA
                Next PumpCnt
            Case Else
                For PumpCnt = JObjCnt To JPCnt 'Loop though all/one pump in datass
                    TempStrArray(PumpCnt) = GetSpecialOutputTextNA()
                Next PumpCnt
        End Select

    End Sub


    ''' <summary>
    ''' Called before each valve summary fill. No file of the program holds or reads valve data by
    ''' month, so there is nothing to build: the summary columns come from GetValveSumTextOnlyVars.
    ''' </summary>
    Friend Sub BuildValveSumMonths()
    End Sub

End Module
