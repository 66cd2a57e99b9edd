' Supports the output screens and files: it clears which output parameters are selected per object
' type, looks up display positions and units, maps a transient time to a saved step index, and
' builds unique output file names. The lookups share the global COMPDATA.OutputData display-order
' tables, so GetOutputUnitsForType goes through GetOutputParameterOrder to turn a parameter ID
' into a display position. File naming compares candidates with the names held by every scenario
' in ScenarioMgr. Option Compare Text makes every = and <> string test here case-insensitive, but
' not List.Contains, which is why the transient name check upper-cases both sides.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Collections.Generic

Partial Friend Module OUTPUT
	'**********************************************************************************************************
	Friend Sub ClearOutParamSelected(ByRef ObjType As COMPDATA.objtypesEnum)
		
        Dim i As Integer
		
        ' Summary and transient tables of the same kind share a count (172 for pipes, 66 for
        ' junctions, 47 for pumps), so a change to one table's size must be made in both loops.
        Select Case ObjType
            Case COMPDATA.objtypesEnum.objtypePipe
                For i = 1 To 172
                    COMPDATA.PipeOutputParams(i).Selected = False
                Next 
            Case COMPDATA.objtypesEnum.objtypePipeTransient
                For i = 1 To 172
                    COMPDATA.PipeTransOutputParams(i).Selected = False
                Next 
            Case COMPDATA.objtypesEnum.objtypePipeHTOutput
                For i = 1 To 30
                    COMPDATA.PipeHTOutputParams(i).Selected = False
                Next 
            Case COMPDATA.objtypesEnum.objtypePipeOptOutput
                For i = 1 To 19
                    COMPDATA.PipeOptOutputParams(i).Selected = False
                Next 
            Case COMPDATA.objtypesEnum.objtypeJct
				
                For i = 1 To 66
                    COMPDATA.JctOutputParams(i).Selected = False
                Next 
            Case COMPDATA.objtypesEnum.objtypeJctTransient
				
                For i = 1 To 66
                    COMPDATA.JctTransOutputParams(i).Selected = False
                Next 
            Case COMPDATA.objtypesEnum.objtypePumpSummary
				
                For i = 1 To 47
                    COMPDATA.PumpSumOutputParams(i).Selected = False
                Next 
            Case COMPDATA.objtypesEnum.objtypePumpTransient
				
                For i = 1 To 47
                    COMPDATA.PumpTransSumOutputParams(i).Selected = False
                Next 
            Case COMPDATA.objtypesEnum.objtypeValveSummary
				
                For i = 1 To 24
                    COMPDATA.ValveSumOutputParams(i).Selected = False
                Next 
            Case COMPDATA.objtypesEnum.objtypeValveTransient
				
                For i = 1 To 24
                    COMPDATA.ValveTransSumOutputParams(i).Selected = False
                Next 
            Case COMPDATA.objtypesEnum.objtypeHexSummary
				
                For i = 1 To 22
                    COMPDATA.HexSumOutputParams(i).Selected = False
                Next 
            Case COMPDATA.objtypesEnum.objtypeHexTransient
				
                For i = 1 To 22
                    COMPDATA.HexTransSumOutputParams(i).Selected = False
                Next 
            Case COMPDATA.objtypesEnum.objtypeTankSummary
				
                For i = 1 To 14
                    COMPDATA.TankSumOutputParams(i).Selected = False
                Next 
            Case COMPDATA.objtypesEnum.objtypeTankTransient
				
                For i = 1 To 14
                    COMPDATA.TankTransSumOutputParams(i).Selected = False
                Next 
            Case COMPDATA.objtypesEnum.objtypeSlurryOutput
                For i = 1 To 52
                    COMPDATA.SlurryOutputParams(i).Selected = False
                Next 
            Case COMPDATA.objtypesEnum.objtypeSlurryTransient
                For i = 1 To 52
                    COMPDATA.SlurryTransOutputParams(i).Selected = False
                Next 
            Case COMPDATA.objtypesEnum.objtypeForceSet
                For i = 1 To 16
                    COMPDATA.ForceSumOutputParams(i).Selected = False
                Next


            ' Types without a table here, such as the cost report or pipe internal types, reach
            ' this branch; only a log entry is written and no flag is changed.
            Case Else
                WriteLog()
			
		End Select
	End Sub
	''' <summary>
	''' Finds which display slot is shown in grid column CheckColumn by scanning slots 1 to
	''' NumParamsUsed in order. It returns the first match, or 0 when no slot uses that column or
	''' NumParamsUsed is 0 or less. None of the ByRef arguments are changed.
	''' </summary>
	Friend Function GetDisplayIndexFromColumn(ByRef NumParamsUsed As Integer, ByRef LocalDisplay() As COMPDATA.OutputDisplayStruct, ByRef CheckColumn As Integer) As Integer
		
		' In EXE_Mode an error inside the scan, such as an index beyond the bounds of
		' LocalDisplay, is skipped, and the loop carries on with whatever result was set so far.
		If EXE_Mode Then On Error Resume Next
		
		Dim i As Integer
		GetDisplayIndexFromColumn = 0
        For i = 1 To NumParamsUsed
            If LocalDisplay(i).GridColumn = CheckColumn Then
                GetDisplayIndexFromColumn = i
				Exit For
			End If
			
        Next i
	End Function
	
	''' <summary>
	''' Converts a time in seconds into a time step index, clamped to the range 0 to TotalTimeSteps.
	''' When output is saved only every Frequency steps, the index is snapped to a multiple of
	''' Frequency unless GetActualSimulationTime asks for the raw step.
	''' </summary>
	Friend Function GetNearestTimeStep(ByRef Time As Single, Optional ByRef GetActualSimulationTime As Boolean = False) As Integer
		
		Dim StepID As Integer
		
		' A zero step size would divide by zero below, so step 0 is returned instead.
		If TransientControl.TimeStepSeconds = 0 Then
			GetNearestTimeStep = 0
			Exit Function
		End If
		
		' Frequency 1 means every step is saved, so the rounded raw step is used as is. The caller
		' can force the same path to get the real simulation step.
		If TransientControl.Frequency = 1 Or GetActualSimulationTime Then
            StepID = NearLong((Time - TransientControl.StartTimeSeconds) / TransientControl.TimeStepSeconds)
            If StepID > TransientControl.TotalTimeSteps Then StepID = TransientControl.TotalTimeSteps
        Else
            StepID = NearLong((Time - TransientControl.StartTimeSeconds) / TransientControl.TimeStepSeconds)
            If StepID > TransientControl.TotalTimeSteps Then StepID = TransientControl.TotalTimeSteps
            ' Snaps to the nearest saved step. With StartTimeSeconds 0, TimeStepSeconds 0.01,
            ' Frequency 6, TotalTimeSteps 100 and Time 1.0, StepID is 100. Then 100/6 rounds to
            ' 17, giving 102, which is past the end, so one Frequency is taken off and the result
            ' is 96.
            Dim AdjSteps As Integer = NearLong(StepID / TransientControl.Frequency)
            StepID = AdjSteps * TransientControl.Frequency
            If StepID > TransientControl.TotalTimeSteps Then StepID -= TransientControl.Frequency
        End If

        ' A time before StartTimeSeconds gives a negative quotient, so the index is floored at 0.
        If StepID < 0 Then StepID = 0
        GetNearestTimeStep = StepID
	End Function
    ''' <summary>
    ''' Builds a transient output name of the form base_A1.out, base_A2.out and so on, where base is
    ''' the input file name without its extension. It returns the first candidate that no scenario
    ''' already uses as its transient output file.
    ''' </summary>
    Friend Function GetAvailableTransientOutputFilename() As String
        'Returns a unique transient output file name
        Dim BaseFileName, FileName As String
        Dim I, Stub As Integer

        BaseFileName = FileNameWithoutExtension()

        Dim Used As New List(Of String)

        ' List.Contains ignores Option Compare Text and matches exact strings, so stored names and
        ' candidates are both upper-cased to compare without regard to case.
        For I = 1 To ScenarioMgr.NumScenarios
            Used.Add(ToUpperAFT(ScenarioMgr.Scenario(I).TransientOutputFileName))
        Next I

        For Stub = 1 To 10000
            FileName = BaseFileName & "_A" & ToSTR(Stub) & ".out"
            If Not Used.Contains(ToUpperAFT(FileName)) Then
                GetAvailableTransientOutputFilename = FileName
                Exit Function
            End If
        Next

        ' Reached only when stubs 1 to 10000 are all taken; this is logged and Nothing is
        ' returned, so callers must handle a missing name.
        WriteLog()
        Return Nothing
    End Function
    ''' <summary>
    ''' Returns a file name ending in "." &amp; Extension, where Extension is passed without a dot,
    ''' for example "txt". It first tries the active scenario's transient output name. If that is
    ''' unusable, it tries base_1, base_2 and so on until the stem matches no scenario's
    ''' ScenarioOutputFileName.
    ''' </summary>
    Friend Function GetAvailableOutputFilename(ByRef Extension As String) As String
        '** Auto-naming of output files **
        Dim BaseFileName, TestName As String
        Dim Stub As Integer
        Dim S As Integer
        Dim ExistingOutputName As Boolean

        'TransientOutputFileName is where the scenario name can be changed if desired, so check first and if specify use it, let scenario name change add "_#" to the base
        If Not EmptyString(ScenarioMgr.ActiveScenario.TransientOutputFileName) Then
            ' The custom name is tried only when its stem, with the extension and last "_" suffix
            ' removed, equals the input file's base name. For input Model, a transient name
            ' Model_A3.out qualifies and yields Model_A3.txt, while Other_A1.out falls through to
            ' the numbered search.
            If Not OutputFileNameDifferentFromInput(ScenarioMgr.ActiveScenario.TransientOutputFileName) Then
                'Make sure the name is unique
                TestName = FileNameWithoutExtension(ScenarioMgr.ActiveScenario.TransientOutputFileName)

                ExistingOutputName = False
                For S = 1 To ScenarioMgr.NumScenarios
                    ' ScenarioOutputFileName is compared as a stem without an extension, and
                    ' Option Compare Text makes the match case-insensitive.
                    If TestName = ScenarioMgr.Scenario(S).ScenarioOutputFileName Then
                        ExistingOutputName = True
                        Exit For
                    End If
                Next S

                If Not ExistingOutputName Then
                    Return TestName & "." & Extension
                End If
            End If
		End If

        ' Numbered candidates use a plain "_" plus number, so for input Model and extension dat
        ' they run Model_1.dat, Model_2.dat and on.
        BaseFileName = FileNameWithoutExtension()

        ' Prepare to loop until a unique filename found.
        Stub = 0
        ' A Return inside the loop ends the search on the first free stem; the loop condition only
        ' limits how many stems are tried.
        Do
            Stub = Stub + 1
            TestName = BaseFileName & "_" & ToSTR(Stub)

			' See if this file matches an existing runstream scenario name
            ExistingOutputName = False
            For S = 1 To ScenarioMgr.NumScenarios
                If TestName = ScenarioMgr.Scenario(S).ScenarioOutputFileName Then
                    ExistingOutputName = True
                    Exit For
                End If
            Next S

            ' If not, the TestName is unique
            If Not ExistingOutputName Then
                Return TestName & "." & Extension
            End If
        Loop While Stub <= 10000


        ' Falling out of the loop means every stem tried was taken, so Stub is past 10000 here and
        ' Nothing is returned after logging.
        If Stub > 10000 Then
            WriteLog()
        End If

        Return Nothing
    End Function
    ''' <summary>
    ''' Gives a debug text file name for automated sizing, or Nothing when no sizing is in use. The
    ''' name is a fixed prefix plus the numbered output name with a .txt extension, so Model_1.txt
    ''' gets the prefix in front.
    ''' </summary>
    Friend Function GetAvailableSizingDebugFileName() As String
        Dim OutFileHead, OutFile As String
        If Not IsAutomatedSizingUsedAny() Then Return Nothing


        ' Reuses the numbered output naming so the debug file follows the same stem as the
        ' scenario output files.
        OutFile = GetAvailableOutputFilename("txt")

        OutFileHead = ""
        ' When no unique name could be found, a fixed name with no stem is used instead.
        If OutFile Is Nothing Then
            GetAvailableSizingDebugFileName = "siz_aft.txt"
            Exit Function
        ElseIf OutFile.Length > 0 Then
            ' OutFile already carries the .txt extension from GetAvailableOutputFilename, so
            ' nothing is added after it.
            OutFileHead &= "siz_aft_" & OutFile
            GetAvailableSizingDebugFileName = OutFileHead
        Else
            ' An empty name from the helper also falls back to the fixed name.
            GetAvailableSizingDebugFileName = "siz_aft.txt"
            Exit Function
        End If
    End Function
    ''' <summary>
    ''' Looks up the display units string for a parameter ID of one object type. The ID is mapped to
    ''' its display position by GetOutputParameterOrder, and that position indexes the matching
    ''' DisplayOrder table.
    ''' </summary>
    Friend Function GetOutputUnitsForType(ByRef ObjType As COMPDATA.objtypesEnum, ByRef CheckParamID As Integer) As String
        Dim i As Integer
        ' "None" is the result whenever the parameter is not in the display order, since the order
        ' lookup then gives 0 and no table is read.
        GetOutputUnitsForType = "None"
        Select Case ObjType
            Case COMPDATA.objtypesEnum.objtypePipe
                i = GetOutputParameterOrder(COMPDATA.objtypesEnum.objtypePipe, CheckParamID)
                If i > 0 Then
                    GetOutputUnitsForType = COMPDATA.OutputData.DisplayOrderPipe(i).OutputDisplayUnits
                End If
            Case COMPDATA.objtypesEnum.objtypePipeTransient
                i = GetOutputParameterOrder(COMPDATA.objtypesEnum.objtypePipeTransient, CheckParamID)
                If i > 0 Then
                    GetOutputUnitsForType = COMPDATA.OutputData.DisplayOrderPipeTrans(i).OutputDisplayUnits
                End If
            Case COMPDATA.objtypesEnum.objtypeJct
                i = GetOutputParameterOrder(COMPDATA.objtypesEnum.objtypeJct, CheckParamID)
                If i > 0 Then
                    GetOutputUnitsForType = COMPDATA.OutputData.DisplayOrderJct(i).OutputDisplayUnits
                End If
            Case COMPDATA.objtypesEnum.objtypeJctTransient
                i = GetOutputParameterOrder(COMPDATA.objtypesEnum.objtypeJctTransient, CheckParamID)
                If i > 0 Then
                    GetOutputUnitsForType = COMPDATA.OutputData.DisplayOrderJctTrans(i).OutputDisplayUnits
                End If
            Case COMPDATA.objtypesEnum.objtypePumpSummary
                i = GetOutputParameterOrder(COMPDATA.objtypesEnum.objtypePumpSummary, CheckParamID)
                If i > 0 Then
                    GetOutputUnitsForType = COMPDATA.OutputData.DisplayOrderPumpSum(i).OutputDisplayUnits
                End If
            Case COMPDATA.objtypesEnum.objtypePumpTransient
                i = GetOutputParameterOrder(COMPDATA.objtypesEnum.objtypePumpTransient, CheckParamID)
                If i > 0 Then
                    GetOutputUnitsForType = COMPDATA.OutputData.DisplayOrderPumpTrans(i).OutputDisplayUnits
                End If
            Case COMPDATA.objtypesEnum.objtypeValveSummary
                i = GetOutputParameterOrder(COMPDATA.objtypesEnum.objtypeValveSummary, CheckParamID)
                If i > 0 Then
                    GetOutputUnitsForType = COMPDATA.OutputData.DisplayOrderValveSum(i).OutputDisplayUnits
                End If
            Case COMPDATA.objtypesEnum.objtypeValveTransient
                i = GetOutputParameterOrder(COMPDATA.objtypesEnum.objtypeValveTransient, CheckParamID)
                If i > 0 Then
                    GetOutputUnitsForType = COMPDATA.OutputData.DisplayOrderValveTrans(i).OutputDisplayUnits
                End If
            Case COMPDATA.objtypesEnum.objtypeHexSummary
                i = GetOutputParameterOrder(COMPDATA.objtypesEnum.objtypeHexSummary, CheckParamID)
                If i > 0 Then
                    GetOutputUnitsForType = COMPDATA.OutputData.DisplayOrderHexSum(i).OutputDisplayUnits
                End If
            Case COMPDATA.objtypesEnum.objtypeHexTransient
                i = GetOutputParameterOrder(COMPDATA.objtypesEnum.objtypeHexTransient, CheckParamID)
                If i > 0 Then
                    GetOutputUnitsForType = COMPDATA.OutputData.DisplayOrderHexTrans(i).OutputDisplayUnits
                End If
            Case COMPDATA.objtypesEnum.objtypeTankSummary
                i = GetOutputParameterOrder(COMPDATA.objtypesEnum.objtypeTankSummary, CheckParamID)
                If i > 0 Then
                    GetOutputUnitsForType = COMPDATA.OutputData.DisplayOrderTankSum(i).OutputDisplayUnits
                End If
            Case COMPDATA.objtypesEnum.objtypeTankTransient
                i = GetOutputParameterOrder(COMPDATA.objtypesEnum.objtypeTankTransient, CheckParamID)
                If i > 0 Then
                    GetOutputUnitsForType = COMPDATA.OutputData.DisplayOrderTankTrans(i).OutputDisplayUnits
                End If

            Case COMPDATA.objtypesEnum.objtypePipeOptOutput
                i = GetOutputParameterOrder(COMPDATA.objtypesEnum.objtypePipeOptOutput, CheckParamID)
                If i > 0 Then GetOutputUnitsForType = COMPDATA.OutputData.DisplayOrderPipeOpt(i).OutputDisplayUnits
            Case COMPDATA.objtypesEnum.objtypePipeHTOutput
                i = GetOutputParameterOrder(COMPDATA.objtypesEnum.objtypePipeHTOutput, CheckParamID)
                If i > 0 Then GetOutputUnitsForType = COMPDATA.OutputData.DisplayOrderPipeHT(i).OutputDisplayUnits

            Case COMPDATA.objtypesEnum.objtypeCostReport
                i = GetOutputParameterOrder(COMPDATA.objtypesEnum.objtypeCostReport, CheckParamID)
                If i > 0 Then GetOutputUnitsForType = COMPDATA.OutputData.DisplayOrderCostReport(i).OutputDisplayUnits

            ' GetOutputParameterOrder has no case for objtypePipeInternal, so i is 0 here and the
            ' result stays "None".
            Case COMPDATA.objtypesEnum.objtypePipeInternal
                i = GetOutputParameterOrder(COMPDATA.objtypesEnum.objtypePipeInternal, CheckParamID)
                If i > 0 Then GetOutputUnitsForType = COMPDATA.OutputData.DisplayOrderPipeInternal(i).OutputDisplayUnits
            Case COMPDATA.objtypesEnum.objtypeForceSet
                i = GetOutputParameterOrder(COMPDATA.objtypesEnum.objtypeForceSet, CheckParamID)
                If i > 0 Then GetOutputUnitsForType = COMPDATA.OutputData.DisplayOrderForceSum(i).OutputDisplayUnits

            ' Slurry types are listed in GetOutputParameterOrder but have no case here, so they
            ' reach this branch and only a log entry is written.
            Case Else
                WriteLog()
        End Select
    End Function
    ''' <summary>
    ''' Scans the type's display order from 1 to its used count and returns the first position whose
    ''' ParamID equals CheckParamID. If the ID is absent, the count is 0, or the type has no case,
    ''' the result is 0. Callers treat 0 as meaning the parameter is not displayed.
    ''' </summary>
    Friend Function GetOutputParameterOrder(ByRef ObjType As COMPDATA.objtypesEnum, ByRef CheckParamID As Integer) As Integer
        'Returns the order the variable is printed 1..number
        Dim j As Integer

        ' In EXE_Mode a run-time error, such as a used count larger than the table, does not stop
        ' the scan; the function returns whatever was set before the error.
        If EXE_Mode Then On Error Resume Next

        ' Set up front so every path that ends without a match, including types with no case,
        ' returns 0.
        GetOutputParameterOrder = 0

        Select Case ObjType
            Case COMPDATA.objtypesEnum.objtypePipe
                For j = 1 To COMPDATA.OutputData.NumPipeParamsUsed
                    If COMPDATA.OutputData.DisplayOrderPipe(j).ParamID = CheckParamID Then
                        GetOutputParameterOrder = j
                        Exit Function
                    End If
                Next j
            Case COMPDATA.objtypesEnum.objtypePipeTransient
                For j = 1 To COMPDATA.OutputData.NumPipeTransParamsUsed
                    If COMPDATA.OutputData.DisplayOrderPipeTrans(j).ParamID = CheckParamID Then
                        GetOutputParameterOrder = j
                        Exit Function
                    End If

                Next j
            Case COMPDATA.objtypesEnum.objtypeJct
                For j = 1 To COMPDATA.OutputData.NumJctParamsUsed
                    If COMPDATA.OutputData.DisplayOrderJct(j).ParamID = CheckParamID Then
                        GetOutputParameterOrder = j
                        Exit Function
                    End If

                Next j
            Case COMPDATA.objtypesEnum.objtypeJctTransient
                For j = 1 To COMPDATA.OutputData.NumJctTransParamsUsed
                    If COMPDATA.OutputData.DisplayOrderJctTrans(j).ParamID = CheckParamID Then
                        GetOutputParameterOrder = j
                        Exit Function
                    End If

                Next j
            Case COMPDATA.objtypesEnum.objtypePumpSummary
                For j = 1 To COMPDATA.OutputData.NumPumpSumParamsUsed
                    If COMPDATA.OutputData.DisplayOrderPumpSum(j).ParamID = CheckParamID Then
                        GetOutputParameterOrder = j
                        Exit Function
                    End If

                Next j
            Case COMPDATA.objtypesEnum.objtypePumpTransient
                For j = 1 To COMPDATA.OutputData.NumPumpTransSumParamsUsed
                    If COMPDATA.OutputData.DisplayOrderPumpTrans(j).ParamID = CheckParamID Then
                        GetOutputParameterOrder = j
                        Exit Function
                    End If

                Next j
            Case COMPDATA.objtypesEnum.objtypeValveSummary
                For j = 1 To COMPDATA.OutputData.NumValveSumParamsUsed
                    If COMPDATA.OutputData.DisplayOrderValveSum(j).ParamID = CheckParamID Then
                        GetOutputParameterOrder = j
                        Exit Function
                    End If

                Next j
            Case COMPDATA.objtypesEnum.objtypeValveTransient
                For j = 1 To COMPDATA.OutputData.NumValveTransSumParamsUsed
                    If COMPDATA.OutputData.DisplayOrderValveTrans(j).ParamID = CheckParamID Then
                        GetOutputParameterOrder = j
                        Exit Function
                    End If

                Next j
            Case COMPDATA.objtypesEnum.objtypeHexSummary
                For j = 1 To COMPDATA.OutputData.NumHexSumParamsUsed
                    If COMPDATA.OutputData.DisplayOrderHexSum(j).ParamID = CheckParamID Then
                        GetOutputParameterOrder = j
                        Exit Function
                    End If

                Next j
            Case COMPDATA.objtypesEnum.objtypeHexTransient
                For j = 1 To COMPDATA.OutputData.NumHexTransSumParamsUsed
                    If COMPDATA.OutputData.DisplayOrderHexTrans(j).ParamID = CheckParamID Then
                        GetOutputParameterOrder = j
                        Exit Function
                    End If

                Next j
            Case COMPDATA.objtypesEnum.objtypeTankSummary
                For j = 1 To COMPDATA.OutputData.NumTankSumParamsUsed
                    If COMPDATA.OutputData.DisplayOrderTankSum(j).ParamID = CheckParamID Then
                        GetOutputParameterOrder = j
                        Exit Function
                    End If

                Next j
            Case COMPDATA.objtypesEnum.objtypeTankTransient
                For j = 1 To COMPDATA.OutputData.NumTankTransSumParamsUsed
                    If COMPDATA.OutputData.DisplayOrderTankTrans(j).ParamID = CheckParamID Then
                        GetOutputParameterOrder = j
                        Exit Function
                    End If

                Next j

            Case COMPDATA.objtypesEnum.objtypePipeOptOutput
                For j = 1 To COMPDATA.OutputData.NumPipeOptParamsUsed
                    If COMPDATA.OutputData.DisplayOrderPipeOpt(j).ParamID = CheckParamID Then
                        GetOutputParameterOrder = j
                        Exit Function
                    End If
                Next j
            Case COMPDATA.objtypesEnum.objtypePipeHTOutput
                For j = 1 To COMPDATA.OutputData.NumPipeHTParamsUsed
                    If COMPDATA.OutputData.DisplayOrderPipeHT(j).ParamID = CheckParamID Then
                        GetOutputParameterOrder = j
                        Exit Function
                    End If
                Next j

            Case COMPDATA.objtypesEnum.objtypeCostReport
                For j = 1 To COMPDATA.OutputData.NumCostReportParamsUsed
                    If COMPDATA.OutputData.DisplayOrderCostReport(j).ParamID = CheckParamID Then
                        GetOutputParameterOrder = j
                        Exit Function
                    End If
                Next j

            ' Slurry display order is searched here even though ClearOutParamSelected resets flags
            ' in the separate SlurryOutputParams tables.
            Case COMPDATA.objtypesEnum.objtypeSlurryOutput
                For j = 1 To COMPDATA.OutputData.NumSlurryParamsUsed
                    If COMPDATA.OutputData.DisplayOrderSlurry(j).ParamID = CheckParamID Then
                        GetOutputParameterOrder = j
                        Exit Function
                    End If
                Next j
            Case COMPDATA.objtypesEnum.objtypeSlurryTransient
                For j = 1 To COMPDATA.OutputData.NumSlurryTransParamsUsed
                    If COMPDATA.OutputData.DisplayOrderSlurryTrans(j).ParamID = CheckParamID Then
                        GetOutputParameterOrder = j
                        Exit Function
                    End If
                Next j
            Case COMPDATA.objtypesEnum.objtypeForceSet
                For j = 1 To COMPDATA.OutputData.NumForceSumParamsUsed
                    If COMPDATA.OutputData.DisplayOrderForceSum(j).ParamID = CheckParamID Then
                        GetOutputParameterOrder = j
                        Exit Function
                    End If
                Next j
        End Select
    End Function
    ''' <summary>
    ''' Returns True when the output name, with its extension and last "_" suffix removed, differs
    ''' from the input file's base name. The &lt;&gt; test is case-insensitive under Option Compare
    ''' Text, so MODEL_2.out counts as the same as input Model.
    ''' </summary>
    Friend Function OutputFileNameDifferentFromInput(ByRef LocalOutFileName As String) As Boolean
        Dim InputFileName, LocalOutFileNameWithoutExt As String
        InputFileName = FileNameWithoutExtension()
        ' The True flag strips the stub, so the scenario number suffix on the output name does not
        ' count as a difference.
        LocalOutFileNameWithoutExt = OutputFileNameWithoutExtension(LocalOutFileName, True)

        If InputFileName <> LocalOutFileNameWithoutExt Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Removes everything from the last "." onward. When WithoutStub is set, it then also removes
    ''' everything from the last "_" onward. For example, Model_3.out becomes Model_3, or Model with
    ''' the stub removed. A name such as My_Model.dat without a numeric stub becomes just My.
    ''' </summary>
    Friend Function OutputFileNameWithoutExtension(ByRef FileName As String, Optional ByRef WithoutStub As Boolean = False) As String
        Dim S As String
        Dim U As Integer
        Dim i As Integer
        S = FileName

        ' U stays -1 when there is no dot, so a name without an extension is kept whole.
        U = -1
        For i = S.Length - 1 To 0 Step -1
            If S.Substring(i, 1) = "." Then U = i : Exit For
        Next i
        If U >= 0 Then S = S.Substring(0, U)

        ' The scan for "_" runs on the name with its extension already removed, so underscores
        ' after the dot are never used as the split point.
        If Not WithoutStub Then Return S
        ' Find the *LAST* occurrence of "_" in the string for split
        U = -1
        For i = S.Length - 1 To 0 Step -1
            If S.Substring(i, 1) = "_" Then
                U = i
                Exit For
            End If
        Next i
        ' With no "_" in the name, the extension-free name is returned unchanged.
        If U >= 0 Then S = S.Substring(0, U)
        Return S
    End Function
    ''' <summary>
    ''' Gives the default output path with extension EXT, which is passed without a dot. This
    ''' applies only when no output path is set yet or an error is pending in Err; in any other case
    ''' nothing is assigned and the caller receives Nothing.
    ''' </summary>
    Friend Function CreateDefaultOutfileName(Optional ByRef EXT As String = "dat") As String
        'Defaults to .dat when no extension is given
        Dim i As Integer

        ' Or is not short-circuit, so both tests are always evaluated. An error recorded earlier
        ' in Err also forces a new default name.
        If String.IsNullOrEmpty(OutputFilePathName) Or Err.Number > 0 Then 'Create a default name based on project path name

            ' Interactive runs put the output next to the project with only the extension changed.
            ' Batch runs instead use the numbered unique naming so scenarios do not overwrite each
            ' other's files.
            If Not BatchMode Then
                'Only use if not in batch mode
                i = ProjectPathName.Length - 1
                ' Walks back from the last character to the final "." so that dots in folder names
                ' are kept. A project path of Models\Plant.v2\Case.xyz with EXT dat becomes
                ' Models\Plant.v2\Case.dat.
                Do While ProjectPathName.Substring(i, 1) <> "."
                    i = i - 1
                Loop
                CreateDefaultOutfileName = ProjectPathName.Substring(0, i) & "." & EXT
            Else
                ' Batch naming can return Nothing when every numbered stem is taken.
                CreateDefaultOutfileName = GetAvailableOutputFilename(EXT)
            End If

        End If
    End Function
End Module
