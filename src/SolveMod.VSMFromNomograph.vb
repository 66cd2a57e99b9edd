' Solver helper routines that refresh per-junction solver inputs from the current iteration's pipe
' results, add warnings to FORMOutput.LST_GeneralWarnings after a run, and turn a pipe diameter,
' particle size and solids density into a VSM value by reading nomograph tables held in local
' arrays. UpdateThermalLinkHex reads the pipe outputs around a linked junction to set the
' second-side inputs of type 15 junctions. UpdatePumpData and UpdateCompressorBEP push state into
' the JPump objects. CheckGSCResults and CheckTemperatureLimits follow one pattern: a separator
' line goes in before the first warning they add, and FORMOutput.WarningLevel is raised to 3.
' GetVSMFromNomograph chains its lookups, each result feeding the next, and returns early when the
' density is 2.65.
Option Compare Text
Option Strict Off
Option Explicit On
Partial Module SolveMod

    ''' <summary>
    ''' Copies the current solver state of a linked junction into the JHeatExch of type 15
    ''' junctions. Inlet flow and stagnation temperature come from the linked junction's first pipe.
    ''' Specific heat comes from CP_Arrow at the average static temperature and pressure of that
    ''' junction's two pipes, and HexCSecond is the product of flow and specific heat. A JctIndex of
    ''' 0 processes every entry of JctHeatExch; a positive index processes only that junction, and
    ''' only if it is type 15.
    ''' </summary>
    Friend Sub UpdateThermalLinkHex(Optional ByRef JctIndex As Integer = 0)

        ' The early return on a type 15 count of one or less happens even when JctIndex names a
        ' junction.
        If COMPDATA.NumberOfComponentTypes(15) <= 1 Then
            Exit Sub
        ElseIf JctIndex > 0 Then
            'only want to update a single heatexchanger

            If JctObj(JctIndex).JctType <> 15 Then
                Exit Sub
            End If
        End If

        Dim JctArrM As Integer
        Dim JctArrP As Integer
        Dim JctFrom As Integer

        Dim PipeRef1 As Integer
        Dim PipeRef2 As Integer

        Dim TempAvgPress As Double
        Dim TempAvgTemp As Double
        Dim i As Integer
        Dim JctArr() As Integer


        'If JctIndex is specified, only update the heatexchanger specified
        If JctIndex > 0 Then
            ' JctArr is used from index 1; element 0 is never filled or read, so the loop below
            ' runs from JctArrM to JctArrP.
            JctArrM = 1
            JctArrP = JctArrM
            ReDim JctArr(JctArrP)
            JctArr(1) = JctIndex
        Else
            'If JctIndex=0 then update all heatexchangers

            JctArrM = 1
            JctArrP = COMPDATA.NumberOfComponentTypes(15)
            ReDim JctArr(JctArrP)

            ' Entries 1 to the type 15 count of JctHeatExch are mapped back to JctObj indexes
            ' through ParentJctIndex, because the loop body works on JctObj.
            For i = 1 To COMPDATA.NumberOfComponentTypes(15)
                JctArr(i) = JctHeatExch(i).JHeatExch.ParentJctIndex
            Next
        End If
        ' The For bounds are evaluated once when the loop starts, so reusing JctArrM and JctArrP
        ' below as pipe-end numbers does not change which entries are visited.
        For i = JctArrM To JctArrP

            JctFrom = JctArr(i)

            With JctObj(JctFrom).JHeatExch
                ' A junction with no link number or a nonzero SpecialCondition is skipped, and so
                ' is one whose linked junction has a nonzero SpecialCondition.
                If (.LinkThermalToHexNumber) > 0 And JctObj(JctFrom).SpecialCondition = 0 Then
                    ' A link index of zero or less is looked up from the tag number; if
                    ' JctIndexFromTag still gives no positive index, the next test skips the
                    ' junction.
                    If .LinkThermalToHexIndex <= 0 Then .LinkThermalToHexIndex = JctIndexFromTag(.LinkThermalToHexNumber)
                    If .LinkThermalToHexIndex > 0 And JctObj(.LinkThermalToHexIndex).SpecialCondition = 0 Then
                        PipeRef1 = JctObj(.LinkThermalToHexIndex).PipeIndex(1)
                        PipeRef2 = JctObj(.LinkThermalToHexIndex).PipeIndex(2)
                        'LinkThermalToHexIndex tells which heat exchanger, now find which end
                        JctArrP = FindPipeEndpoint(PipeRef1, .LinkThermalToHexIndex)
                        JctArrM = FindPipeEndpoint(PipeRef2, .LinkThermalToHexIndex)
                        ' Flow and stagnation temperature come from the first pipe only, narrowed
                        ' to Single.
                        .SecondFlowRateSolver = CSng(PipeObj(PipeRef1).OutputFlowPipe)
                        .SecondInletTempSolver = CSng(PipeObj(PipeRef1).OutputTemperatureStag(JctArrP))

                        ' Static temperature and pressure are averaged over both pipes at the ends
                        ' that meet the linked junction, then passed to CP_Arrow along with the
                        ' first pipe.
                        TempAvgTemp = Avg_D(PipeObj(PipeRef1).OutputTemperatureStatic(JctArrP), PipeObj(PipeRef2).OutputTemperatureStatic(JctArrM))

                        TempAvgPress = Avg_D(PipeObj(PipeRef1).OutputPressureStatic(JctArrP), PipeObj(PipeRef2).OutputPressureStatic(JctArrM))

                        'set thermalheatexch variables based on current solver iteration info
                        .SecondSpecificHeatSolver = SOLVMOD2.CP_Arrow(PipeRef1, TempAvgTemp, TempAvgPress)
                        ' For example, a flow of 2 and a specific heat of 4180 give 8360, in
                        ' whatever units those two values carry.
                        .HexCSecond = .SecondFlowRateSolver * .SecondSpecificHeatSolver
                        .HexInletTemp = .SecondInletTempSolver
                    End If
                End If
            End With

        Next i
    End Sub

    ''' <summary>
    ''' Sets its result to True and does no other work, so every caller sees success.
    ''' </summary>
    Private Function AssignMultiFluidIndices(Optional ByRef ShowFormIterateMessages As Boolean = False) As Boolean

        Dim Msg(1) As String
        Dim warn As New InfoForm

        AssignMultiFluidIndices = True
ExitFunction:
        On Error GoTo 0

    End Function

    ''' <summary>
    ''' Has each pump object indexed 1 to the count of type 17 junctions reset its solver variables,
    ''' passing ForceUpdate through unchanged.
    ''' </summary>
    Private Sub UpdatePumpData(ByRef ForceUpdate As Boolean)
        Dim i As Integer

        For i = 1 To COMPDATA.NumberOfComponentTypes(17)
            JctPump(i).JPump.InitializeSolverVariables(ForceUpdate)
        Next i

    End Sub

    ''' <summary>
    ''' Scans every junction from 1 to MaxJctIndex when JctIndex is 0, or only the given one
    ''' otherwise. Because it walks JctObj rather than JctPump, it must test the junction type
    ''' itself. For type 17 junctions whose JPump has PumpType 0 and PowerType 1, it calls UpdateBEP
    ''' with the current configuration and the static density at end 2 of the junction's first pipe.
    ''' </summary>
    Private Sub UpdateCompressorBEP(Optional ByVal JctIndex As Integer = 0)

        Dim JctFrom As Integer
        Dim JctTo As Integer
        Dim i As Integer

        If JctIndex = 0 Then
            JctFrom = 1
            JctTo = MaxJctIndex
        Else
            JctFrom = JctIndex
            JctTo = JctIndex
        End If


        For i = JctFrom To JctTo

            If JctObj(i).JctType = 17 Then
                With JctObj(i).JPump
                    If .PumpType = 0 And .PowerType = 1 Then
                        'set BEP Rel if needed
                        .UpdateBEP(.CurrentConfig, 0.0#, PipeObj(JctObj(i).PipeIndex(1)).OutputRhoStatic(2), 100)
                    End If
                End With
            End If
        Next i

    End Sub

    ''' <summary>
    ''' After a run, checks each applied goal in GSCManager and adds one warning per failed goal to
    ''' the general warning list, then a single recommendation if any goal failed. Nothing is
    ''' written unless GSC access is in use. Any exception is only passed to WriteLog, so the caller
    ''' never sees it.
    ''' </summary>
    Private Sub CheckGSCResults()
        Dim Dummy As String
        Dim GSCWarnSent As Boolean
        Dim ItemIndex As Integer
        Dim Msg As String

        Try

            If FORMMDI.gscAccess <> gscAccessEnum.gscAccessUse Then GoTo ExitSub3

            ' Cleared first so a flag from an earlier run does not remain when no goal fails this
            ' time.
            FORMOutput.GSCWarning = False

            GSCWarnSent = False
            For ItemIndex = 1 To GSCManager.NumGoals
                With GSCManager.GoalObj(ItemIndex)
                    If .Apply Then
                        If Not (.CheckGoalResult(Dummy)) Then
                            ' GSCWarnSent makes the separator line go in once, ahead of the first
                            ' warning, and later decides whether the recommendation is added.
                            If Not (GSCWarnSent) Then
                                CommonControls.AddBlankLineIfNeeded(FORMOutput.LST_GeneralWarnings)
                                GSCWarnSent = True
                            End If
                            Msg = "***" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "WARNING") & "*** " & Dummy
                            FORMOutput.LST_GeneralWarnings.Items.Add(Msg)
                            ' One failed goal is enough to raise the output warning level to 3.
                            FORMOutput.WarningLevel = 3
                        End If
                    End If
                End With
            Next

            If (GSCWarnSent) Then
                FORMOutput.GSCWarning = True
                Msg = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "It is recommended that Solution Control tolerances or Goal Seek and Control numerical parameters be adjusted. Press the xxxx key to automatically adjust parameters.", "F2")
                Msg = "***" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "RECOMMENDATION") & "*** " & Msg
                FORMOutput.LST_GeneralWarnings.Items.Add(Msg)
            End If

' The GoTo lands here when GSC access is not in use, leaving the warning flag and the list
' untouched.
ExitSub3:
        Catch ex As Exception
            WriteLog(ex)
        End Try
    End Sub

    Private Sub DbgPrintOutput()

        If EXE_Mode Then Exit Sub

        Dim JIndex As Integer = 82
        With PipeObj(JIndex)
        End With

        JIndex = 18
        With PipeObj(JIndex)
        End With

        JIndex = 23
        With PipeObj(JIndex)
        End With

    End Sub

    Friend Sub DbgPrintOpenLegsWithSmallFlow(Optional ByRef FlowVal As Single = 0.0#)

        Dim LegIndex As Integer
        For LegIndex = 1 To NumSolverLegObjs
            If SolverLegObj(LegIndex).LegType < LegTypeEnum.legClosed And System.Math.Abs(SolverLegObj(LegIndex).FlowLeg) <= FlowVal Then
            End If
        Next LegIndex

    End Sub


    Private Sub TankBalanceCalc(ByRef JctIndex As Integer, ByRef VolFlowIn As Single, ByRef LevelChange As Single, ByRef SpecialConditionChange As Boolean, Optional ByRef AllowSpecialConditionChange As Boolean = True)

    End Sub


    ''' <summary>
    ''' Reports True only when output data exists and NEQNS is 0; with no output the result is False
    ''' whatever NEQNS holds.
    ''' </summary>
    Friend Function ModelIsSinglePath() As Boolean

        If Not COMPDATA.OutputData.IsThereOutput Then
            ModelIsSinglePath = False
        ElseIf NEQNS = 0 Then
            ModelIsSinglePath = True
        Else
            ModelIsSinglePath = False
        End If
    End Function

    ''' <summary>
    ''' Forwards to UpdateSprayJcts_Arrow with no work of its own.
    ''' </summary>
    Private Sub UpdateSprayJcts()
        UpdateSprayJcts_Arrow()
    End Sub

    ''' <summary>
    ''' Compares the temperature at both ends of every pipe from 1 to MaxPipeIndex with the user's
    ''' limits and adds a warning per pipe for each limit reached, so one pipe can add two lines. A
    ''' temperature within NearRealNumbers tolerance of a limit counts as reaching it, just like one
    ''' beyond it.
    ''' </summary>
    Private Sub CheckTemperatureLimits()

        Dim MaxTempLimitHit As Boolean
        Dim MinTempLimitHit As Boolean
        Dim ItemIndex As Integer
        Dim Msg As String

        ' And binds tighter than Or, so this exits when VariableProperties is below 2, or when
        ' both limits are below -9999. For example, limits of -10000 and 500 do not exit, and the
        ' -10000 minimum is then checked like any other limit.
        If ((COMPDATA.SystemData.VariableProperties < 2) Or (COMPDATA.SolutionData.MaxTemperatureLimit < -9999) And (COMPDATA.SolutionData.MinTemperatureLimit < -9999)) Then Exit Sub

        ' Stored in the module-level MaxTemperatureLimit and MinTemperatureLimit, which the
        ' comparisons below read; the warning text takes its numbers from COMPDATA instead.
        MaxTemperatureLimit = COMPDATA.SolutionData.MaxTemperatureLimit
        MinTemperatureLimit = COMPDATA.SolutionData.MinTemperatureLimit

        Dim TempLimitHit As Boolean

        TempLimitHit = False
        For ItemIndex = 1 To GlobalMod.MaxPipeIndex
            ' Reset for each pipe so a hit on one pipe does not carry a warning over to the next.
            MaxTempLimitHit = False
            MinTempLimitHit = False
            With PipeObj(ItemIndex)
                Dim EndItemIndex As Integer
                ' Either end reaching a limit is enough; when both ends reach the same limit, only
                ' one warning is written for that limit.
                For EndItemIndex = 1 To 2
                    If CommonNumbers.NearRealNumbers(.OutputPipeTemperature(EndItemIndex), MaxTemperatureLimit, 0.99999) Or .OutputPipeTemperature(EndItemIndex) > MaxTemperatureLimit Then MaxTempLimitHit = True
                    If CommonNumbers.NearRealNumbers(.OutputPipeTemperature(EndItemIndex), MinTemperatureLimit, 0.99999) Or .OutputPipeTemperature(EndItemIndex) < MinTemperatureLimit Then MinTempLimitHit = True
                Next
                If MaxTempLimitHit Then
                    ' TempLimitHit is not reset between pipes, so the warning level and the blank
                    ' separator are set only before the first warning of the whole check.
                    If Not (TempLimitHit) Then
                        FORMOutput.WarningLevel = 3
                        FORMOutput.LST_GeneralWarnings.Items.Add("")
                    End If
                    Msg = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe xxxx temperature is equal to or greater than the maximum temperature limit of yyyy set by the user in Solution Control. Results may be incorrect.", .NumberAndName(False, 1, True), CStr(COMPDATA.SolutionData.MaxTemperatureLimit) & " " & COMPDATA.SolutionData.MaxMinTemperatureLimitUnits)
                    Msg = "***" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "WARNING") & "*** " & Msg
                    FORMOutput.LST_GeneralWarnings.Items.Add(Msg)
                    TempLimitHit = True
                End If

                If MinTempLimitHit Then
                    If Not (TempLimitHit) Then
                        FORMOutput.WarningLevel = 3
                        FORMOutput.LST_GeneralWarnings.Items.Add("")
                    End If
                    Msg = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe xxxx temperature is equal to or less than the minimum temperature limit of yyyy set by the user in Solution Control. Results may be incorrect.", .NumberAndName(False, 1, True), CStr(COMPDATA.SolutionData.MinTemperatureLimit) & " " & COMPDATA.SolutionData.MaxMinTemperatureLimitUnits)
                    Msg = "***" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "WARNING") & "*** " & Msg
                    FORMOutput.LST_GeneralWarnings.Items.Add(Msg)
                    TempLimitHit = True
                End If
            End With
        Next

    End Sub

    ''' <summary>
    ''' Writes a header line for each solver leg to the general debug file when SendToGenDebugFile
    ''' is True, and on every pass asks the leg to print its own object list with the same flag.
    ''' </summary>
    Friend Sub dbgPrintLegObjList(ByVal SendToGenDebugFile As Boolean)

        Dim LegObjIndex As Integer
        Dim Item As String

        For LegObjIndex = 1 To NumSolverLegObjs
            Item = "==== Leg #" & ToSTR(LegObjIndex) & " ===="
            If SendToGenDebugFile Then Call WriteDebugLineToFile(Item, 0, "", 1, 0, False)
            SolverLegObj(LegObjIndex).dbgPrintObjList(SendToGenDebugFile)
        Next LegObjIndex


    End Sub

    ''' <summary>
    ''' Derives a VSM value in chained lookups. The pipe diameter gives a position from the first
    ''' table. A straight line through that position and a point set by particle size is extended to
    ''' a fixed x. The result is then read off a third table whose values run from 10 down to 1.1.
    ''' For a density that is not near 2.65, the line construction is repeated with the density
    ''' tables, starting from the first line's result, and read off a table that runs the opposite
    ''' way. Any input of zero or below returns 0.
    ''' </summary>
    Friend Function GetVSMFromNomograph(ByVal LocalPipeDiaMeters As Single, ByVal LocalParticleSize As Single, ByVal LocalParticleSG As Single) As Single


        '---------------------------------------------------------------

        'Inputs
        'LocalPipeDiaMeters = pipe diameter (meters)
        'LocalParticleSize = d50 particle diameter (micrometers)
        'LocalParticleSG = solids density (dimensionless, units are kg/(cubic meter*1000))

        Dim ArrayX1Values(36) As Single
        ' All tables are filled from index 1; element 0 of each stays 0 and is never read, because
        ' every lookup below keeps its lower index at 1 or more.
        Dim ArrayY1Values(36) As Integer

        Dim ArrayX2Values(33) As Single
        Dim ArrayY2Values(33) As Integer
        Dim ArrayY2Values6x6(33) As Integer

        'Notes: ArrayX2ValuesSG() contains cubic meter * 1000 values for y2 axis of nomograph for all SG values
        Dim ArrayX2ValuesSG(32) As Single
        ' The density tables hold 32 points and the particle-size tables 33, so each search below
        ' passes the count of the table it searches.
        Dim ArrayY2ValuesSG(32) As Integer
        Dim ArrayY2ValuesSG6x6(32) As Integer

        ' ArrayY3Values holds the VSM results used by both final lookups; ArrayX3Values rises from
        ' 298 while ArrayX3ValuesSG falls from 4119, so the same row sits at a different position
        ' in each.
        Dim ArrayY3Values(20) As Single
        Dim ArrayX3Values(20) As Integer
        Dim ArrayX3ValuesSG(20) As Integer


        'resulting VSM value
        Dim ResultVSMValue As Single

        Dim ResultIndex As Single
        Dim ResultIndexPrev As Single


        ' Any non-positive input returns 0 before the tables are filled.
        If (LocalPipeDiaMeters <= 0 Or LocalParticleSize <= 0 Or LocalParticleSG <= 0) Then
            GetVSMFromNomograph = 0.0#
            Exit Function
        End If


        'Fill arrays of data points---------------------------------

        ArrayX1Values(1) = 0.1
        ArrayX1Values(2) = 0.11
        ArrayX1Values(3) = 0.12
        ArrayX1Values(4) = 0.13
        ArrayX1Values(5) = 0.14
        ArrayX1Values(6) = 0.15
        ArrayX1Values(7) = 0.16
        ArrayX1Values(8) = 0.17
        ArrayX1Values(9) = 0.18
        ArrayX1Values(10) = 0.19
        ArrayX1Values(11) = 0.2
        ArrayX1Values(12) = 0.21
        ArrayX1Values(13) = 0.22
        ArrayX1Values(14) = 0.23
        ArrayX1Values(15) = 0.24
        ArrayX1Values(16) = 0.25
        ArrayX1Values(17) = 0.26
        ArrayX1Values(18) = 0.27
        ArrayX1Values(19) = 0.28
        ArrayX1Values(AutoDetectCount) = 0.29
        ArrayX1Values(21) = 0.3
        ArrayX1Values(22) = 0.32
        ArrayX1Values(23) = 0.34
        ArrayX1Values(24) = 0.36
        ArrayX1Values(25) = 0.38
        ArrayX1Values(26) = 0.4
        ArrayX1Values(27) = 0.42
        ArrayX1Values(28) = 0.44
        ArrayX1Values(29) = 0.46
        ArrayX1Values(30) = 0.48
        ArrayX1Values(31) = 0.5
        ArrayX1Values(32) = 0.6
        ArrayX1Values(33) = 0.7
        ArrayX1Values(34) = 0.8
        ArrayX1Values(35) = 0.9
        ArrayX1Values(36) = 1.0

        ArrayY1Values(1) = 298
        ArrayY1Values(2) = 570
        ArrayY1Values(3) = 836
        ArrayY1Values(4) = 1066
        ArrayY1Values(5) = 1270
        ArrayY1Values(6) = 1476
        ArrayY1Values(7) = 1608
        ArrayY1Values(8) = 1750
        ArrayY1Values(9) = 1880
        ArrayY1Values(10) = 2004
        ArrayY1Values(11) = 2110
        ArrayY1Values(12) = 2212
        ArrayY1Values(13) = 2304
        ArrayY1Values(14) = 2386
        ArrayY1Values(15) = 2466
        ArrayY1Values(16) = 2540
        ArrayY1Values(17) = 2608
        ArrayY1Values(18) = 2674
        ArrayY1Values(19) = 2734
        ArrayY1Values(AutoDetectCount) = 2792
        ArrayY1Values(21) = 2848
        ArrayY1Values(22) = 2940
        ArrayY1Values(23) = 3028
        ArrayY1Values(24) = 3114
        ArrayY1Values(25) = 3182
        ArrayY1Values(26) = 3254
        ArrayY1Values(27) = 3312
        ArrayY1Values(28) = 3370
        ArrayY1Values(29) = 3424
        ArrayY1Values(30) = 3468
        ArrayY1Values(31) = 3516
        ArrayY1Values(32) = 3704
        ArrayY1Values(33) = 3848
        ArrayY1Values(34) = 3958
        ArrayY1Values(35) = 4044
        ArrayY1Values(36) = 4119

        ArrayX2Values(1) = 0.15
        ArrayX2Values(2) = 0.18
        ArrayX2Values(3) = 0.2
        ArrayX2Values(4) = 0.25
        ArrayX2Values(5) = 0.3
        ArrayX2Values(6) = 0.35
        ArrayX2Values(7) = 0.4
        ArrayX2Values(8) = 0.45
        ArrayX2Values(9) = 0.5
        ArrayX2Values(10) = 0.55
        ArrayX2Values(11) = 0.6
        ArrayX2Values(12) = 0.65
        ArrayX2Values(13) = 0.7
        ArrayX2Values(14) = 0.75
        ArrayX2Values(15) = 0.8
        ArrayX2Values(16) = 0.85
        ArrayX2Values(17) = 0.9
        ArrayX2Values(18) = 0.95
        ArrayX2Values(19) = 1.0
        ArrayX2Values(AutoDetectCount) = 1.5
        ArrayX2Values(21) = 2.0
        ArrayX2Values(22) = 2.5
        ArrayX2Values(23) = 3.0
        ArrayX2Values(24) = 3.5
        ArrayX2Values(25) = 4.0
        ArrayX2Values(26) = 4.5
        ArrayX2Values(27) = 5.0
        ArrayX2Values(28) = 7.5
        ArrayX2Values(29) = 10.0
        ArrayX2Values(30) = 15.0
        ArrayX2Values(31) = 20.0
        ArrayX2Values(32) = 25.0
        ArrayX2Values(33) = 30.0

        ArrayY2Values(1) = 2350
        ArrayY2Values(2) = 2333
        ArrayY2Values(3) = 2316
        ArrayY2Values(4) = 2284
        ArrayY2Values(5) = 2255
        ArrayY2Values(6) = 2236
        ArrayY2Values(7) = 2216
        ArrayY2Values(8) = 2200
        ArrayY2Values(9) = 2183
        ArrayY2Values(10) = 2167
        ArrayY2Values(11) = 2156
        ArrayY2Values(12) = 2144
        ArrayY2Values(13) = 2133
        ArrayY2Values(14) = 2124
        ArrayY2Values(15) = 2114
        ArrayY2Values(16) = 2105
        ArrayY2Values(17) = 2096
        ArrayY2Values(18) = 2084
        ArrayY2Values(19) = 2069
        ArrayY2Values(AutoDetectCount) = 2013
        ArrayY2Values(21) = 1966
        ArrayY2Values(22) = 1936
        ArrayY2Values(23) = 1903
        ArrayY2Values(24) = 1878
        ArrayY2Values(25) = 1854
        ArrayY2Values(26) = 1835
        ArrayY2Values(27) = 1817
        ArrayY2Values(28) = 1739
        ArrayY2Values(29) = 1676
        ArrayY2Values(30) = 1601
        ArrayY2Values(31) = 1545
        ArrayY2Values(32) = 1494
        ArrayY2Values(33) = 1450

        ArrayY2Values6x6(1) = 2308
        ArrayY2Values6x6(2) = 2022
        ArrayY2Values6x6(3) = 1906
        ArrayY2Values6x6(4) = 1734
        ArrayY2Values6x6(5) = 1650
        ArrayY2Values6x6(6) = 1615
        ArrayY2Values6x6(7) = 1598
        ArrayY2Values6x6(8) = 1592
        ArrayY2Values6x6(9) = 1590
        ArrayY2Values6x6(10) = 1595
        ArrayY2Values6x6(11) = 1604
        ArrayY2Values6x6(12) = 1616
        ArrayY2Values6x6(13) = 1627
        ArrayY2Values6x6(14) = 1638
        ArrayY2Values6x6(15) = 1651
        ArrayY2Values6x6(16) = 1665
        ArrayY2Values6x6(17) = 1677
        ArrayY2Values6x6(18) = 1694
        ArrayY2Values6x6(19) = 1716
        ArrayY2Values6x6(AutoDetectCount) = 1810
        ArrayY2Values6x6(21) = 1889
        ArrayY2Values6x6(22) = 1936
        ArrayY2Values6x6(23) = 1990
        ArrayY2Values6x6(24) = 2033
        ArrayY2Values6x6(25) = 2072
        ArrayY2Values6x6(26) = 2105
        ArrayY2Values6x6(27) = 2134
        ArrayY2Values6x6(28) = 2262
        ArrayY2Values6x6(29) = 2366
        ArrayY2Values6x6(30) = 2489
        ArrayY2Values6x6(31) = 2584
        ArrayY2Values6x6(32) = 2666
        ArrayY2Values6x6(33) = 2739

        ArrayY3Values(1) = 10.0
        ArrayY3Values(2) = 9.0
        ArrayY3Values(3) = 8.0
        ArrayY3Values(4) = 7.0
        ArrayY3Values(5) = 6.0
        ArrayY3Values(6) = 5.0
        ArrayY3Values(7) = 4.0
        ArrayY3Values(8) = 3.5
        ArrayY3Values(9) = 3.0
        ArrayY3Values(10) = 2.5
        ArrayY3Values(11) = 2.0
        ArrayY3Values(12) = 1.9
        ArrayY3Values(13) = 1.8
        ArrayY3Values(14) = 1.7
        ArrayY3Values(15) = 1.6
        ArrayY3Values(16) = 1.5
        ArrayY3Values(17) = 1.4
        ArrayY3Values(18) = 1.3
        ArrayY3Values(19) = 1.2
        ArrayY3Values(AutoDetectCount) = 1.1

        ArrayX3Values(1) = 298
        ArrayX3Values(2) = 342
        ArrayX3Values(3) = 400
        ArrayX3Values(4) = 482
        ArrayX3Values(5) = 588
        ArrayX3Values(6) = 738
        ArrayX3Values(7) = 962
        ArrayX3Values(8) = 1130
        ArrayX3Values(9) = 1342
        ArrayX3Values(10) = 1644
        ArrayX3Values(11) = 2094
        ArrayX3Values(12) = 2214
        ArrayX3Values(13) = 2344
        ArrayX3Values(14) = 2492
        ArrayX3Values(15) = 2658
        ArrayX3Values(16) = 2848
        ArrayX3Values(17) = 3060
        ArrayX3Values(18) = 3312
        ArrayX3Values(19) = 3602
        ArrayX3Values(AutoDetectCount) = 3944

        ArrayX2ValuesSG(1) = 1.1
        ArrayX2ValuesSG(2) = 1.15
        ArrayX2ValuesSG(3) = 1.2
        ArrayX2ValuesSG(4) = 1.25
        ArrayX2ValuesSG(5) = 1.3
        ArrayX2ValuesSG(6) = 1.4
        ArrayX2ValuesSG(7) = 1.5
        ArrayX2ValuesSG(8) = 1.6
        ArrayX2ValuesSG(9) = 1.7
        ArrayX2ValuesSG(10) = 1.8
        ArrayX2ValuesSG(11) = 1.9
        ArrayX2ValuesSG(12) = 2.0
        ArrayX2ValuesSG(13) = 2.1
        ArrayX2ValuesSG(14) = 2.2
        ArrayX2ValuesSG(15) = 2.3
        ArrayX2ValuesSG(16) = 2.4
        ArrayX2ValuesSG(17) = 2.5
        ArrayX2ValuesSG(18) = 2.65
        ArrayX2ValuesSG(19) = 2.8
        ArrayX2ValuesSG(AutoDetectCount) = 3.0
        ArrayX2ValuesSG(21) = 3.5
        ArrayX2ValuesSG(22) = 4.0
        ArrayX2ValuesSG(23) = 4.5
        ArrayX2ValuesSG(24) = 5.0
        ArrayX2ValuesSG(25) = 6.0
        ArrayX2ValuesSG(26) = 7.0
        ArrayX2ValuesSG(27) = 8.0
        ArrayX2ValuesSG(28) = 9.0
        ArrayX2ValuesSG(29) = 10.0
        ArrayX2ValuesSG(30) = 12.0
        ArrayX2ValuesSG(31) = 16.0
        ArrayX2ValuesSG(32) = 20.0

        'for SG=1.5
        ArrayY2ValuesSG(1) = 804
        ArrayY2ValuesSG(2) = 884
        ArrayY2ValuesSG(3) = 982
        ArrayY2ValuesSG(4) = 1032
        ArrayY2ValuesSG(5) = 1089
        ArrayY2ValuesSG(6) = 1175
        ArrayY2ValuesSG(7) = 1251
        ArrayY2ValuesSG(8) = 1314
        ArrayY2ValuesSG(9) = 1368
        ArrayY2ValuesSG(10) = 1414
        ArrayY2ValuesSG(11) = 1453
        ArrayY2ValuesSG(12) = 1493
        ArrayY2ValuesSG(13) = 1530
        ArrayY2ValuesSG(14) = 1558
        ArrayY2ValuesSG(15) = 1590
        ArrayY2ValuesSG(16) = 1617
        ArrayY2ValuesSG(17) = 1643
        ArrayY2ValuesSG(18) = 1677
        ArrayY2ValuesSG(19) = 1710
        ArrayY2ValuesSG(AutoDetectCount) = 1750
        ArrayY2ValuesSG(21) = 1828
        ArrayY2ValuesSG(22) = 1899
        ArrayY2ValuesSG(23) = 1954
        ArrayY2ValuesSG(24) = 2001
        ArrayY2ValuesSG(25) = 2077
        ArrayY2ValuesSG(26) = 2139
        ArrayY2ValuesSG(27) = 2187
        ArrayY2ValuesSG(28) = 2232
        ArrayY2ValuesSG(29) = 2269
        ArrayY2ValuesSG(30) = 2324
        ArrayY2ValuesSG(31) = 2411
        ArrayY2ValuesSG(32) = 2470

        'for SG=6.0
        ArrayY2ValuesSG6x6(1) = 677
        ArrayY2ValuesSG6x6(2) = 815
        ArrayY2ValuesSG6x6(3) = 987
        ArrayY2ValuesSG6x6(4) = 1076
        ArrayY2ValuesSG6x6(5) = 1174
        ArrayY2ValuesSG6x6(6) = 1326
        ArrayY2ValuesSG6x6(7) = 1459
        ArrayY2ValuesSG6x6(8) = 1568
        ArrayY2ValuesSG6x6(9) = 1664
        ArrayY2ValuesSG6x6(10) = 1747
        ArrayY2ValuesSG6x6(11) = 1813
        ArrayY2ValuesSG6x6(12) = 1886
        ArrayY2ValuesSG6x6(13) = 1949
        ArrayY2ValuesSG6x6(14) = 1999
        ArrayY2ValuesSG6x6(15) = 2054
        ArrayY2ValuesSG6x6(16) = 2103
        ArrayY2ValuesSG6x6(17) = 2146
        ArrayY2ValuesSG6x6(18) = 2209
        ArrayY2ValuesSG6x6(19) = 2267
        ArrayY2ValuesSG6x6(AutoDetectCount) = 2338
        ArrayY2ValuesSG6x6(21) = 2476
        ArrayY2ValuesSG6x6(22) = 2597
        ArrayY2ValuesSG6x6(23) = 2692
        ArrayY2ValuesSG6x6(24) = 2774
        ArrayY2ValuesSG6x6(25) = 2906
        ArrayY2ValuesSG6x6(26) = 3014
        ArrayY2ValuesSG6x6(27) = 3099
        ArrayY2ValuesSG6x6(28) = 3178
        ArrayY2ValuesSG6x6(29) = 3242
        ArrayY2ValuesSG6x6(30) = 3341
        ArrayY2ValuesSG6x6(31) = 3493
        ArrayY2ValuesSG6x6(32) = 3600

        'for SG=2.65
        ArrayX3ValuesSG(1) = 4119
        ArrayX3ValuesSG(2) = 4075
        ArrayX3ValuesSG(3) = 4017
        ArrayX3ValuesSG(4) = 3935
        ArrayX3ValuesSG(5) = 3829
        ArrayX3ValuesSG(6) = 3679
        ArrayX3ValuesSG(7) = 3455
        ArrayX3ValuesSG(8) = 3287
        ArrayX3ValuesSG(9) = 3075
        ArrayX3ValuesSG(10) = 2773
        ArrayX3ValuesSG(11) = 2323
        ArrayX3ValuesSG(12) = 2203
        ArrayX3ValuesSG(13) = 2073
        ArrayX3ValuesSG(14) = 1925
        ArrayX3ValuesSG(15) = 1759
        ArrayX3ValuesSG(16) = 1569
        ArrayX3ValuesSG(17) = 1357
        ArrayX3ValuesSG(18) = 1105
        ArrayX3ValuesSG(19) = 815
        ArrayX3ValuesSG(AutoDetectCount) = 473

        ' A search result of 1 is moved to 2, so the pair used is entries 1 and 2 and
        ' ResultIndexPrev never reaches the unused element 0; the same guard follows every search
        ' below.
        ResultIndex = FindIndexJustAfterSingle(LocalPipeDiaMeters, ArrayX1Values, 36, False)
        If (ResultIndex = 1) Then ResultIndex = 2
        ResultIndexPrev = ResultIndex - 1

        ' ResultY2Value is the diameter's position on the first scale, read between the two
        ' bracketing table points.
        Dim ResultY2Value As Single = Interpolate_Y(LocalPipeDiaMeters, ArrayX1Values(ResultIndexPrev), ArrayX1Values(ResultIndex), ArrayY1Values(ResultIndexPrev), ArrayY1Values(ResultIndex))

        ResultIndex = FindIndexJustAfterSingle(LocalParticleSize, ArrayX2Values, 33, False)

        If (ResultIndex = 1) Then ResultIndex = 2
        ResultIndexPrev = ResultIndex - 1

        Dim Slope As Single

        ' Slope holds the particle size read against ArrayY2Values and serves below as the x of
        ' the line's second point; ResultY2Value6x6, read from the same bracket, is that point's
        ' y.
        Slope = Interpolate_Y(LocalParticleSize, ArrayX2Values(ResultIndexPrev), ArrayX2Values(ResultIndex), ArrayY2Values(ResultIndexPrev), ArrayY2Values(ResultIndex))

        Dim ResultY2Value6x6 As Single

        ResultY2Value6x6 = Interpolate_Y(LocalParticleSize, ArrayX2Values(ResultIndexPrev), ArrayX2Values(ResultIndex), ArrayY2Values6x6(ResultIndexPrev), ArrayY2Values6x6(ResultIndex))

        ' Slope1 is the gradient of the line through (326, ResultY2Value) and (Slope,
        ' ResultY2Value6x6).
        Dim Slope1 As Single = (ResultY2Value6x6 - ResultY2Value) / (Slope - 326.0!) '326 instead of 474 because of unachievable goal point

        ' Extends that line to x = 3027. For example, ResultY2Value 2000, Slope 2200 and
        ' ResultY2Value6x6 1600 give Slope1 = -400 / 1874 ≈ -0.2134, so ResultY2Value1 ≈ -0.2134 ×
        ' 2701 + 2000 ≈ 1423.5.
        Dim ResultY2Value1 As Single = Slope1 * (3027.0! - 326.0!) + ResultY2Value
        ' The extended value is placed on ArrayX3Values, and the matching ArrayY3Values entries
        ' give the VSM that is returned for a density of 2.65.
        ResultIndex = FindIndexJustAfterInteger(ResultY2Value1, ArrayX3Values, AutoDetectCount, False)

        If (ResultIndex = 1) Then ResultIndex = 2
        ResultIndexPrev = ResultIndex - 1

        ResultVSMValue = Interpolate_Y(ResultY2Value1, ArrayX3Values(ResultIndexPrev), ArrayX3Values(ResultIndex), ArrayY3Values(ResultIndexPrev), ArrayY3Values(ResultIndex))

        ' A density within NearRealNumbers tolerance of 2.65 returns the base-table result and
        ' skips the density correction.
        If CommonNumbers.NearRealNumbers(LocalParticleSG, 2.65, 0.99999) Then
            GetVSMFromNomograph = ResultVSMValue
            Exit Function
        End If

        ' The density correction repeats the line construction. SlopeSG and ResultY2ValueSG are
        ' read at the density from the two SG tables, the line now starts at (326,
        ' ResultY2Value1), and its value at x = 3027 is placed on ArrayX3ValuesSG.
        ResultIndex = FindIndexJustAfterSingle(LocalParticleSG, ArrayX2ValuesSG, 32, False)

        If (ResultIndex = 1) Then ResultIndex = 2
        ResultIndexPrev = ResultIndex - 1

        Dim SlopeSG As Single

        SlopeSG = Interpolate_Y(LocalParticleSG, ArrayX2ValuesSG(ResultIndexPrev), ArrayX2ValuesSG(ResultIndex), ArrayY2ValuesSG(ResultIndexPrev), ArrayY2ValuesSG(ResultIndex))

        Dim ResultY2ValueSG As Single

        ResultY2ValueSG = Interpolate_Y(LocalParticleSG, ArrayX2ValuesSG(ResultIndexPrev), ArrayX2ValuesSG(ResultIndex), ArrayY2ValuesSG6x6(ResultIndexPrev), ArrayY2ValuesSG6x6(ResultIndex))

        Dim Slope2 As Single
        Slope2 = (ResultY2ValueSG - ResultY2Value1) / (SlopeSG - 326.0!)

        Dim ResultY2Value2 As Single

        ResultY2Value2 = Slope2 * (3027.0! - 326.0!) + ResultY2Value1

        ' ArrayX3ValuesSG falls from 4119 to 473, and this search passes True as its last argument
        ' where the search on the rising base table passed False.
        ResultIndex = FindIndexJustAfterInteger(ResultY2Value2, ArrayX3ValuesSG, AutoDetectCount, True)
        If (ResultIndex = 1) Then ResultIndex = 2
        ResultIndexPrev = ResultIndex - 1

        ' The shared ArrayY3Values scale is read here with the bracketing pair found in the
        ' reversed table.
        ResultVSMValue = Interpolate_Y(ResultY2Value2, ArrayX3ValuesSG(ResultIndexPrev), ArrayX3ValuesSG(ResultIndex), ArrayY3Values(ResultIndexPrev), ArrayY3Values(ResultIndex))

        GetVSMFromNomograph = ResultVSMValue

    End Function

    ''' <summary>
    ''' For each leg at the junction, adds the size of the leg's flow when the sign of the stored
    ''' leg number agrees with the sign of its flow, and subtracts it otherwise. For legs +3 with
    ''' flow 5 and -4 with flow 2, the result is |5 - 2| = 3.
    ''' </summary>
    Private Function SumFlowAtJct(ByRef JctIndex As Integer) As Single
        'have to consider reverse flow split because of the way flow is propagated

        SumFlowAtJct = 0.0#
        Dim PosLegNum As Integer
        With JctObj(JctIndex)
            Dim JctArrP As Integer
            For JctArrP = 1 To .NumLegsAtJct
                PosLegNum = .LegsAtJctSigned(JctArrP)
                With SolverLegObj(System.Math.Abs(PosLegNum))
                    ' A leg with zero flow has sign 0, which never matches a signed leg number, so
                    ' it falls to the subtraction of 0 and changes nothing.
                    If System.Math.Sign(PosLegNum) = System.Math.Sign(.FlowLeg) Then
                        SumFlowAtJct += System.Math.Abs(.FlowLeg)
                    Else
                        SumFlowAtJct -= System.Math.Abs(.FlowLeg)
                    End If
                End With
            Next
        End With

        ' Only the size of the net is returned; a net of -3 and a net of +3 both give 3.
        SumFlowAtJct = System.Math.Abs(SumFlowAtJct)
    End Function
End Module
