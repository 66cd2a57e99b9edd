' Runs post-solution consistency checks and adds caution or critical-warning lines to
' GlobalMod.FORMOutput.LST_GeneralWarnings, raising FORMOutput.WarningLevel as it goes. Two
' helpers serve the solver. BuildClosedByTags merges the closed-by tag strings of the legs that
' meet at a junction. CalcTRef returns a flow-weighted stagnation temperature at a junction. The
' flow and pump checks read steady results through GetPipeOutputVars or GetJctOutputVars, filled
' once per pass, and read transient results one object at a time through the time-range calls
' followed by GetMaxMin2D.
Option Compare Text
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module SolveMod
	
	''' <summary>
	''' Builds ClosedByTag for junction JctIndex. It starts from the closed-by string of leg
	''' LegIndex, then adds each tag from the other legs whose pipes attach to the junction. A tag
	''' is a letter J or P followed by the characters up to the next J or P. Changed is set to -1
	''' when at least one tag is added, and is otherwise left as the caller passed it.
	''' </summary>
	Private Sub BuildClosedByTags(ByRef JctIndex As Integer, ByRef LegIndex As Integer, ByRef ClosedByTag As String, ByRef Changed As Integer)
		Dim TagIndex As Integer
		Dim PosJct As Integer
		Dim PosPipe As Integer
		
		Dim BuildString As String
		Dim TagPipeOrJct As String
		Dim LegClosedArray() As Boolean
		
		Dim fp_index As Integer
		Dim pipeIndex As Integer
		Dim pipe_in_which_leg As Integer
		
		'OK, now lets first guarantee that we`ve at least got the close by tags for pipes attached or part of Last operational leg retained
		
		pipeIndex = SolverLegObj(LegIndex).PipeIndex(1)
		' ClosedByTag is overwritten, not extended. Any tag added later is therefore new relative
		' to the starting leg's own string, and only such additions set Changed.
		ClosedByTag = GlobalMod.PipeObj(pipeIndex).PipeClosedBy
		' Indexed by leg number, from 0 to NumSolverLegObjs. It marks legs already merged, so a
		' leg with several pipes on this junction is read only once.
		ReDim LegClosedArray(NumSolverLegObjs)
		
		For fp_index = 1 To GlobalMod.JctObj(JctIndex).NumberOfPipes
			pipeIndex = JUNCTION.GetNthPipeIndex(JctIndex, fp_index, False)
			If pipeIndex > 0 Then
				pipe_in_which_leg = GlobalMod.PipeObj(pipeIndex).PipeInWhichLeg
				If pipe_in_which_leg <> LegIndex And LegClosedArray(pipe_in_which_leg) = False Then
					' The leg's tags come from its first pipe, whichever of its pipes touches the
					' junction.
					pipeIndex = SolverLegObj(pipe_in_which_leg).PipeIndex(1)
					
					BuildString = GlobalMod.PipeObj(pipeIndex).PipeClosedBy
					LegClosedArray(pipe_in_which_leg) = True
					
					Do While BuildString <> ""
						' The search starts at index 1, so the current tag's own leading letter is
						' skipped and the next letter found starts the following tag. For "J4P7"
						' this gives TagIndex 2 and the tag "J4". On the remaining "P7" neither
						' letter is found after index 0, so "P7" becomes the last tag.
						PosJct = BuildString.IndexOf("J", 1)
						PosPipe = BuildString.IndexOf("P", 1)
						If PosJct = -1 Then
							TagIndex = PosPipe
						ElseIf PosPipe = -1 Then 
							TagIndex = PosJct
						ElseIf PosJct < PosPipe Then 
							TagIndex = PosJct
						Else
							TagIndex = PosPipe
						End If
						' When no later J or P exists, the whole remainder is the final tag and
						' the loop ends.
						If TagIndex = -1 Then
							TagPipeOrJct = BuildString
							BuildString = ""
						Else
							TagPipeOrJct = BuildString.Substring(0, TagIndex)
							BuildString = BuildString.Substring(TagIndex)
						End If
						' A tag is appended only when it is not already present as a whole tag in
						' ClosedByTag. Changed is only ever set to -1 (True) here and is never
						' cleared.
						If (ClosedByTag & "J").IndexOf(TagPipeOrJct & "J") = -1 And (ClosedByTag & "J").IndexOf(TagPipeOrJct & "P") = -1 Then
							ClosedByTag = ClosedByTag & TagPipeOrJct
							Changed = -1
						End If
					Loop 
				End If
			End If
		Next fp_index
	End Sub
	
    ''' <summary>
    ''' Returns a flow-weighted mean of the stagnation temperatures at the junction ends of the
    ''' qualifying legs, weighted by absolute pipe flow. For example, flows of 2 and 3 at
    ''' temperatures 500 and 600 give (2*500 + 3*600) / 5 = 560.
    ''' </summary>
    Private Function CalcTRef(ByRef jct As Integer) As Single
        Dim leg_index As Integer
        Dim leg_t As Double
        Dim numer As Double
        Dim denom As Double
        Dim last_pipe As Integer
        Dim pipe_index As Integer
        Dim i_mix As Integer

        For i_mix = 1 To GlobalMod.JctObj(jct).NumLegsAtJct
            leg_index = GlobalMod.JctObj(jct).LegsAtJct(i_mix)
            ' A leg counts only when the sign of its signed entry at this junction equals the sign
            ' of its leg flow. A leg with zero flow has sign 0, so it never matches a nonzero
            ' entry.
            If System.Math.Sign(GlobalMod.JctObj(jct).LegsAtJctSigned(i_mix)) = System.Math.Sign(SolverLegObj(leg_index).FlowLeg) Then
                ' For a positive entry, the leg's last pipe and its station-2 values are used. For
                ' a negative entry, the leg's first pipe and its station-1 values are used.
                If GlobalMod.JctObj(jct).LegsAtJctSigned(i_mix) > 0 Then
                    last_pipe = SolverLegObj(leg_index).LastPipeIndex(False)
                    denom = denom + System.Math.Abs(GlobalMod.PipeObj(last_pipe).OutputFlowPipe)
                    leg_t = GlobalMod.PipeObj(last_pipe).OutputTemperatureStag(2)
                    numer = numer + System.Math.Abs(GlobalMod.PipeObj(last_pipe).OutputFlowPipe) * leg_t
                Else
                    pipe_index = SolverLegObj(leg_index).PipeIndex(1)
                    denom = denom + System.Math.Abs(GlobalMod.PipeObj(pipe_index).OutputFlowPipe)
                    leg_t = GlobalMod.PipeObj(pipe_index).OutputTemperatureStag(1)
                    numer = numer + System.Math.Abs(GlobalMod.PipeObj(pipe_index).OutputFlowPipe) * leg_t
                End If
            End If
        Next i_mix
        ' With no qualifying leg, or only zero flows, the result is 0 rather than a division by
        ' zero.
        If denom <> 0 Then
            CalcTRef = numer / denom
        Else
            CalcTRef = 0
        End If
    End Function
	
	''' <summary>
	''' Makes three passes and warns where results are negative. The first pass covers pipes that
	''' carry loss entries, using pipe output variable 4 in lbm/sec. The second covers most junction
	''' types, using junction variable 29. The third covers only type-16 junctions, using junction
	''' variable 27. Each warning sets WarningLevel to 2, and a transient XTS warning also carries
	''' the time location returned by GetMaxMin2D.
	''' </summary>
	Private Sub ChkForwardFlow()
		
		Dim row_index As Integer
		
		Dim i As Integer
        Dim jct As Integer

        Dim pipe_index As Integer

        Dim MatArray() As Double
        Dim MatArray2D(,) As Double
		
		Dim dLoss As Double
		Dim InputLine As String
		
		Dim str As String
		
		Dim CatRequested As CAddLoss.addlossCatEnum
		Dim PreviousLoss As Integer
        Dim Loss As Integer
        Dim LossMaxVal As Single
        Dim Catid As Integer
        Dim MaxVal As Double

		Dim TimeLocation As String
		
		Dim PercentFullIn As Single
		
        Dim s As String

        Dim varType As Integer
		Dim Checked As Boolean
		Dim StorageType As Integer
		Dim CheckCases As Boolean
		Dim ArrayCode As Integer
		Dim TimeIndexGroup As Integer
		Dim ExtraArgs As Boolean
		Dim CalculateType As Integer

        '*****Display to make sure a loss coef was not omitted

        'First run through the pipes

        Dim PipeObject As CPipe
		Dim frstime As Boolean
		Dim PipeHeaderWritten As Boolean
		
		frstime = True
		PipeHeaderWritten = True
		
		For row_index = 1 To GlobalMod.MaxPipeIndex
			pipe_index = PipeIndexFromRow(row_index)
			PipeObject = GlobalMod.PipeObj(pipe_index)
			' Pipes without a loss string are not checked at all.
			If Not CommonStrings.EmptyString(PipeObject.PipeLossString) Then
				
				InputLine = PipeObject.PipeLossString
				i = 1
				' i starts at 1 and is passed with InputLine to ParseLossString on each pass.
				' Parsing continues until a negative Loss comes back.
				Do 
					COMPDATA.AddLossMgr.ParseLossString(i, InputLine, CatRequested, Loss, PreviousLoss, PercentFullIn, LossMaxVal, Catid)
					
					' Entries with Loss 0 or 800 do not trigger the flow check, but parsing
					' continues past them.
					If Loss > 0 And Loss <> 800 Then
						' In steady runs, the flows of all pipes are fetched into MatArray once,
						' at the first qualifying entry. Later pipes then read their value from
						' that array.
						If frstime Then
                            'Calculate flows for all pipes first

                            If GlobalMod.FORMMDI.AnalysisType = GlobalMod.analysisTypeEnum.analysisTypeSteady Then

                                ReDim MatArray(GlobalMod.MaxPipeIndex)
                                varType = 4
                                str = "lbm/sec"
                                TimeIndexGroup = 0
                                Checked = False
                                CheckCases = True
                                StorageType = -1
                                ExtraArgs = False
                                CalculateType = 3
                                GetPipeOutputVars(MatArray, varType, str, TimeIndexGroup, Checked, CheckCases, StorageType, ExtraArgs, CalculateType)

                                dLoss = MatArray(pipe_index)
                            End If
                            frstime = False
                        End If

                        If GlobalMod.FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then
                            dLoss = MatArray(pipe_index)
                        Else
                            ' In transient runs, each pipe's time history is fetched separately.
                            ' The array is sized so that row pipe_index exists, and GetMaxMin2D
                            ' reduces the history to the single value in MaxVal and the time
                            ' location used in the message.
                            ReDim MatArray2D(pipe_index, COMPDATA.TransientControl.TotalTimeSteps)

                            varType = 4
                            str = "lbm/sec"
                            Checked = False
                            CheckCases = True
                            StorageType = -1
                            ArrayCode = -1

                            GetPipeOutputVarsTimeRange(MatArray2D, varType, str, pipe_index, Checked, CheckCases, StorageType, ArrayCode)

                            ArrayCode = -1
                            StorageType = -1

                            GetMaxMin2D(MatArray2D, COMPDATA.objtypesEnum.objtypePipe, pipe_index, 0, MaxVal, "", TimeLocation, ArrayCode, StorageType)

                            dLoss = MaxVal
                        End If

                        ' The value must be negative and also above the number returned by
                        ' GetSpecialOutputFlags(0, True). Values at or below that number are never
                        ' reported.
                        If dLoss < 0 And dLoss > COMMON.GetSpecialOutputFlags(0, True) Then
                            If PipeHeaderWritten = False Then

                                AddBlankLineIfNeeded(GlobalMod.FORMOutput.LST_GeneralWarnings)
                                PipeHeaderWritten = True

                            End If

                            s = "***" & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CAUTION") & "*** " & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Flow is negative through Pipe xxxx", PipeObj(pipe_index).NumberAndName(False, 1)) & ". " & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Loss factors may be in error") & "."

                            If GlobalMod.FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
                                s = s & " " & CommonStrings.AddParen(TimeLocation & " " & CStr(COMPDATA.OutputData.TimeFormat))
                            End If
                            GlobalMod.FORMOutput.LST_GeneralWarnings.Items.Add(s)
                            GlobalMod.FORMOutput.WarningLevel = 2

                            ' Leaving the parse loop means each pipe gets at most one warning,
                            ' however many loss entries it has.
                            Exit Do
                        End If
                    End If
                Loop While Loss >= 0
            End If
            PipeObject = Nothing
		Next row_index
		
		'Next run through the junctions
		
		Dim JctHeaderWritten As Boolean

        ' frstime is reset so that MatArray is refilled with junction variable 29. Without this,
        ' indexes would be read from the pipe flows of the first pass.
        frstime = True
        JctHeaderWritten = True
        For row_index = 1 To GlobalMod.MaxJctIndex
			jct = JctIndexFromRow(row_index)
			' These junction types are never checked in this pass. Type 16 is examined separately
			' in the pump pass below.
			Select Case GlobalMod.JctObj(jct).JctType
				Case 1, 2, 4, 7, 16, 17, 22, 23, 24, 25, 26, 27
					Continue For
			End Select
			
			If GlobalMod.JctObj(jct).JctType = 9 And Not JctIsPDCV(jct) Then
				Continue For
			End If
			' A type-3 relief valve whose spray junction is open is skipped.
			If ReliefValveType(jct) = 3 And SOLVMOD2.SprayTypeJctIsOpen(jct) Then
				Continue For
			End If
			
			If frstime Then
				If GlobalMod.FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then
					ReDim MatArray(GlobalMod.MaxJctIndex)
					
                    varType = 29
                    str = ""
                    TimeIndexGroup = 0
                    Checked = False
                    StorageType = -1
                    ExtraArgs = False
                    CalculateType = 3
                    GetJctOutputVars(MatArray, varType, str, TimeIndexGroup, Checked, StorageType, ExtraArgs, CalculateType)

                    dLoss = MatArray(jct)
                End If
				frstime = False
			End If
			
			If GlobalMod.FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then
				dLoss = MatArray(jct)
			Else
				ReDim MatArray2D(jct, COMPDATA.TransientControl.TotalTimeSteps)
                varType = 29
                str = ""
                CheckCases = False
                StorageType = -1
                ArrayCode = -1

                GetJctOutputVarsTimeRange(MatArray2D, varType, str, jct, CheckCases, StorageType, ArrayCode)
				
                ArrayCode = -1
                StorageType = -1
                GetMaxMin2D(MatArray2D, COMPDATA.objtypesEnum.objtypeJct, jct, 0, MaxVal, "", TimeLocation, ArrayCode, StorageType)
                dLoss = MaxVal
			End If
			
			' This applies the same negative-value and special-flag test as the pipe pass.
			If dLoss < 0 And dLoss > COMMON.GetSpecialOutputFlags(0, True) Then
				If JctHeaderWritten = False Then
					AddBlankLineIfNeeded(GlobalMod.FORMOutput.LST_GeneralWarnings)
					JctHeaderWritten = True
				End If
				s = "***" & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CAUTION") & "*** " & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Flow is negative through Junction xxxx", JctObj(jct).NumberAndName(False, 1)) & ". " & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Loss factors may be in error") & "."
                If GlobalMod.FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
                    s = s & " " & CommonStrings.AddParen(TimeLocation & " " & CStr(COMPDATA.OutputData.TimeFormat))
                End If
                GlobalMod.FORMOutput.LST_GeneralWarnings.Items.Add(s)
                GlobalMod.FORMOutput.WarningLevel = 2
			End If
		Next row_index
		
		
        '*******************************************************************************
        '************************* Now the pumps  **************************************
        '*******************************************************************************

		'Run through the pump junctions to see if flow actions are consistent
		frstime = True
        ' This pass runs only for type-16 junctions and uses variable 27. frstime is reset so that
        ' the steady array is fetched again for this variable.
        For row_index = 1 To GlobalMod.MaxJctIndex
			jct = JctIndexFromRow(row_index)
            Select Case GlobalMod.JctObj(jct).JctType
                Case 16

                    If frstime Then
                        If GlobalMod.FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then
                            ReDim MatArray(GlobalMod.MaxJctIndex)

                            varType = 27
                            str = ""
                            TimeIndexGroup = 0

                            Checked = False
                            StorageType = -1

                            ExtraArgs = False
                            CalculateType = 3
                            GetJctOutputVars(MatArray, varType, str, TimeIndexGroup, Checked, StorageType, ExtraArgs, CalculateType)

                            dLoss = MatArray(jct)
                        End If
                        frstime = False
                    End If

                    If GlobalMod.FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then
                        dLoss = MatArray(jct)
                    Else
                        ReDim MatArray2D(jct, COMPDATA.TransientControl.TotalTimeSteps)

                        varType = 27
                        str = ""
                        CheckCases = False
                        StorageType = -1

                        ArrayCode = -1

                        GetJctOutputVarsTimeRange(MatArray2D, varType, str, jct, CheckCases, StorageType, ArrayCode)

                        ArrayCode = -1
                        StorageType = -1
                        GetMaxMin2D(MatArray2D, COMPDATA.objtypesEnum.objtypeJct, jct, 0, MaxVal, "", TimeLocation, ArrayCode, StorageType)

                        dLoss = MaxVal
                    End If

                    ' Unlike the other passes, there is no GetSpecialOutputFlags lower bound here,
                    ' so any negative value produces a warning.
                    If dLoss < 0 Then
                        If JctHeaderWritten = False Then

                            AddBlankLineIfNeeded(GlobalMod.FORMOutput.LST_GeneralWarnings)

                            JctHeaderWritten = True

                        End If

                        s = "***" & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CAUTION") & "*** " & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Flow is negative through Junction xxxx", JctObj(jct).NumberAndName(False, 1)) & ". " & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Loss factors may be in error") & "."

                        If GlobalMod.FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
                            s = s & " " & CommonStrings.AddParen(TimeLocation & " " & COMPDATA.OutputData.TimeFormat)
                        End If

                        GlobalMod.FORMOutput.LST_GeneralWarnings.Items.Add(s)
                        GlobalMod.FORMOutput.WarningLevel = 2
                    End If

                Case Else

            End Select
        Next row_index
    End Sub
    Private Sub ChkNegDepthInFlow()
        Dim wks(1) As Integer
    End Sub
	
    ''' <summary>
    ''' Warns for each pipe, visited by index from 1 to MaxPipeIndex, whose absolute end-to-end
    ''' elevation change exceeds its total length. A blank line is added before the first warning
    ''' only.
    ''' </summary>
    Private Sub ChkPipeLen()
        Dim first_time As Boolean
        Dim pipe_index As Integer

        Dim Pipe As CPipe
        Dim ElevationDiff As Single

        first_time = True

        For pipe_index = 1 To GlobalMod.MaxPipeIndex
            Pipe = GlobalMod.PipeObj(pipe_index)
            ElevationDiff = System.Math.Abs(Pipe.PipeElevationFeet(1) - Pipe.PipeElevationFeet(2))

            ' The 1.001 factor allows a 0.1% margin. For a 100 ft pipe the limit is 100.1 ft, so
            ' an elevation difference of 100.05 passes and 100.2 warns.
            If ElevationDiff > 1.001 * Pipe.LengthTotalFeet Then
                If first_time Then
                    AddBlankLineIfNeeded(FORMOutput.LST_GeneralWarnings)
                    first_time = False
                End If
                GlobalMod.FORMOutput.LST_GeneralWarnings.Items.Add("*** " & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CAUTION") & "." & _
                        "*** " & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Pipe xxxx length is shorter than the elevation change (between Junction yyyy and zzzz)", Pipe.NumberAndName(False, 1, True), JctObj(Pipe.UpstreamJctIndex).NumberAndName(False, 1), JctObj(Pipe.DownstreamJctIndex).NumberAndName(False, 1)) & ".")
                GlobalMod.FORMOutput.WarningLevel = 2
            End If
            Pipe = Nothing
        Next pipe_index
    End Sub

    Private Sub ChkPipePress()
	End Sub
	
	''' <summary>
	''' Checks type-17 junctions whose pump has an integral check valve. In steady runs it warns
	''' when the junction state is closed. In transient XTS runs it warns when the largest value of
	''' junction variable 62 over time is positive. Other analysis types produce no message.
	''' </summary>
	Private Sub ChkPumpResults()
		
        Dim MaxVal, MinVal, outvar(,) As Double
		Dim str As String
		Dim jct As Integer
		
		Dim TimeLocation As String
		Dim MinTimeLocation As String
		
		Dim s As String
		
		Dim PumpObject As CJctPump
		
		Dim row_index As Integer
		Dim varType As Integer
		Dim Checked As Boolean
		Dim StorageType As Integer
		Dim ArrayCode As Integer
		
		For row_index = 1 To GlobalMod.MaxJctIndex
			If GlobalMod.JctObj(JctIndexFromRow(row_index)).JctType = 17 Then
				jct = JctIndexFromRow(row_index)
				PumpObject = GlobalMod.JctObj(jct).JPump
				
				If GlobalMod.JctObj(jct).JPump.IntegralCheckValve Then
					If GlobalMod.FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then
						If GlobalMod.JctObj(jct).GetJctState() = GlobalMod.JctStatusEnum.jctstatusClosed Then
							GlobalMod.FORMOutput.LST_GeneralWarnings.Items.Add("***" & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CAUTION") & "*** " & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupSPECIAL_VALVE_INFO, "Compressor/Fan with Check Valve closed at Junction xxxx", JctObj(jct).NumberAndName(False, 1)))
							GlobalMod.FORMOutput.WarningLevel = 2
							' After a steady closed-valve warning, the jump skips the transient
							' block and goes straight to clearing PumpObject.
							GoTo CheckNextRow
						End If
					End If
					
					If GlobalMod.FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
                        ReDim outvar(jct, COMPDATA.TransientControl.TotalTimeSteps)
                        varType = 62
                        str = ""
                        Checked = False
                        StorageType = -1
                        ArrayCode = -1
                        GetJctOutputVarsTimeRange(outvar, varType, str, jct, Checked, StorageType, ArrayCode)
                        ArrayCode = -1
                        StorageType = -1
                        ' Here GetMaxMin2D fills both MaxVal and MinVal, and TimeLocation gives
                        ' the time of MaxVal for the message.
                        GetMaxMin2D(outvar, COMPDATA.objtypesEnum.objtypeJct, jct, MaxVal, MinVal, TimeLocation, MinTimeLocation, ArrayCode, StorageType)
                        If MaxVal > 0 Then
                            s = "***" & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CAUTION") & "*** " & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupSPECIAL_VALVE_INFO, "Compressor/Fan with Check Valve closed at Junction xxxx", JctObj(jct).NumberAndName(False, 1))
                            s = s & " " & CommonStrings.AddParen(TimeLocation & " " & CStr(COMPDATA.OutputData.TimeFormat))
                            GlobalMod.FORMOutput.LST_GeneralWarnings.Items.Add(s)
                            GlobalMod.FORMOutput.WarningLevel = 2
                        End If
                    End If
                End If
CheckNextRow: 
				PumpObject = Nothing
			End If
		Next row_index
	End Sub
	
	
    ''' <summary>
    ''' Raises a critical warning, at WarningLevel 4, when the pressure or flow relaxation is not
    ''' above its matching relative tolerance. Each check applies only when its solution type in
    ''' COMPDATA.SolutionData is nonzero.
    ''' </summary>
    Private Sub ChkRelax()
        If COMPDATA.SolutionData.PressureType <> 0 Then
            ' The comparison includes equality, so a relaxation of 0.0001 with a tolerance of
            ' 0.0001 already triggers the warning.
            If PressureRelax <= RelPressureTolerance Then
                GlobalMod.FORMOutput.WarningLevel = 4
                GlobalMod.FORMOutput.LST_GeneralWarnings.Items.Add("***" & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CRITICAL WARNING") & _
                        "*** " & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Setting relaxation lower than relative pressure tolerance gives unreliable results") & ".")

            End If
        End If

        If COMPDATA.SolutionData.FlowType <> 0 Then
			If FlowRelax <= RelFlowTolerance Then
				GlobalMod.FORMOutput.WarningLevel = 4
                GlobalMod.FORMOutput.LST_GeneralWarnings.Items.Add("***" & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CRITICAL WARNING") & _
                    "*** " & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Setting relaxation lower than relative flow tolerance gives unreliable results") & ".")
            End If
        End If
    End Sub
	
	
End Module
