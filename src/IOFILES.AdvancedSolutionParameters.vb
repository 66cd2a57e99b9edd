' Serializes solver settings as "Key= value" text lines. WriteSolutionControlToFile writes the
' main solution control block to a file the caller already has open. The INI routines rewrite one
' bracketed section of the INI file in place: they copy the file into a temp file up to the
' heading, write fresh key lines, skip the old section body, copy the rest, then copy the temp
' file over the INI and call BackupFile. The reader finds the heading with LoadHeadingData and
' fetches keys with GetInputLine in the same order the writer emits them. Option Compare Text
' makes the heading string comparisons below ignore case.
Option Compare Text

#Region "Imports"

Imports EdgeCADControl
Imports EPAHWModClass
Imports EXCELINTERFACE
Imports GraphingControl
Imports MSFINDINFO
Imports PropertyGridCustomCtrl
Imports TabControlViewer
Imports TEXTFILES
Imports UnitModelDialogs
Imports VBObjectSerializer

Imports System.ComponentModel
Imports System.IO

#End Region

Partial Module IOFILES
	
#Region "Write Solution Control Data"

	'=========================================================================
	' This routine writes the solution control data to the input file.
	'=========================================================================
	Private Sub WriteSolutionControlToFile(ByRef FileNum As Integer)

		' The caller owns FileNum: it must already be open for output, and nothing here closes it.
		' Tolerance and limit entries append a comma and the unit string after the value, so one
		' line carries both.
		PrintLine(FileNum, "PresTolType= " & CDecimalWrite(ToSTR(SolutionData.PressureType)))
		PrintLine(FileNum, "PresAbsTolType= " & CDecimalWrite(ToSTR(SolutionData.AbsPressureType)))
		PrintLine(FileNum, "PresAbsTol= " & CDecimalWrite(ToSTR(SolutionData.AbsPressure)) & "," & SolutionData.PressureUnits)
		PrintLine(FileNum, "PresRelTol= " & CDecimalWrite(ToSTR(SolutionData.RelPressure)))
		PrintLine(FileNum, "Exhaustive= " & CDecimalWrite(ToSTR(SolutionData.UseExhaustivePressureTolerance)))

		PrintLine(FileNum, "EnthTolType= " & CDecimalWrite(ToSTR(SolutionData.TemperatureEnthalpyType)))
		PrintLine(FileNum, "EnthAbsTol= " & CDecimalWrite(ToSTR(SolutionData.AbsTemperatureEnthalpy)) & "," & SolutionData.TemperatureEnthalpyUnits)
		PrintLine(FileNum, "EnthRelTol= " & CDecimalWrite(ToSTR(SolutionData.RelTemperatureEnthalpy)))
		PrintLine(FileNum, "FlowTolType= " & CDecimalWrite(ToSTR(SolutionData.FlowType)))
		PrintLine(FileNum, "FlowAbsTolType= " & CDecimalWrite(ToSTR(SolutionData.AbsFlowType)))
		PrintLine(FileNum, "FlowAbsTol= " & CDecimalWrite(ToSTR(SolutionData.AbsFlow)) & "," & SolutionData.FlowUnits)
		PrintLine(FileNum, "FlowRelTol= " & CDecimalWrite(ToSTR(SolutionData.RelFlow)))
		PrintLine(FileNum, "ConsTolType= " & CDecimalWrite(ToSTR(SolutionData.ConcentrationType)))
		PrintLine(FileNum, "ConsAbsTol= " & CDecimalWrite(ToSTR(SolutionData.AbsConcentration)) & "," & SolutionData.ConcentrationUnits)
		PrintLine(FileNum, "ConsRelTol= " & CDecimalWrite(ToSTR(SolutionData.RelConcentration)))

		PrintLine(FileNum, "Method= " & CDecimalWrite(ToSTR(SolutionData.SolutionMethod)))
		' Segment Units and IsothermalTempUnits are passed to CDecimalWrite directly, without
		' ToSTR, unlike the numeric and flag fields around them.
		PrintLine(FileNum, "Segment Units= " & CDecimalWrite(SolutionData.LengthSegmentUnits))
		PrintLine(FileNum, "Segments= " & CDecimalWrite(ToSTR(SolutionData.LengthSegments)))
		PrintLine(FileNum, "Mach Size= " & CDecimalWrite(ToSTR(SolutionData.MachSize)))
		PrintLine(FileNum, "IsothermalTemp= " & CDecimalWrite(ToSTR(SolutionData.IsothermalTemperature)))
		PrintLine(FileNum, "IsothermalTempUnits= " & CDecimalWrite(SolutionData.IsothermalTemperatureUnits))
		PrintLine(FileNum, "UsePipeIsothermal= " & CDecimalWrite(ToSTR(SolutionData.UsePipeIsothermalWhenAvailable)))
		PrintLine(FileNum, "UseLumpedMethodToInitialize= " & CDecimalWrite(ToSTR(SolutionData.UseLumpedMethodToInitialize)))
		PrintLine(FileNum, "RelaxationType= " & CDecimalWrite(ToSTR(SolutionData.RelaxationType)))
		PrintLine(FileNum, "FlowRelaxation= " & CDecimalWrite(ToSTR(SolutionData.FlowRelaxation)))
		PrintLine(FileNum, "PresRelaxation= " & CDecimalWrite(ToSTR(SolutionData.PressureRelaxation)))
		PrintLine(FileNum, "ResistRelaxation= " & CDecimalWrite(ToSTR(SolutionData.ResistanceRelaxation)))
		' The four limit lines share two unit strings, one for temperature and one for pressure,
		' and Trim them before writing; the tolerance unit strings above are written untrimmed.
		PrintLine(FileNum, "TempLimitUpper= " & CDecimalWrite(ToSTR(SolutionData.MaxTemperatureLimit)) & "," & SolutionData.MaxMinTemperatureLimitUnits.Trim())
		PrintLine(FileNum, "TempLimitLower= " & CDecimalWrite(ToSTR(SolutionData.MinTemperatureLimit)) & "," & SolutionData.MaxMinTemperatureLimitUnits.Trim())
		PrintLine(FileNum, "PresLimitUpper= " & CDecimalWrite(ToSTR(SolutionData.MaxPressureLimit)) & "," & SolutionData.MaxMinPressureLimitUnits.Trim())
		PrintLine(FileNum, "PresLimitLower= " & CDecimalWrite(ToSTR(SolutionData.MinPressureLimit)) & "," & SolutionData.MaxMinPressureLimitUnits.Trim())
		PrintLine(FileNum, "FlowBalance= " & CDecimalWrite(ToSTR(SolutionData.FlowBalance)))
		PrintLine(FileNum, "EnergyBalance= " & CDecimalWrite(ToSTR(SolutionData.EnergyBalance)))
		PrintLine(FileNum, "ConcentrationBalance= " & CDecimalWrite(ToSTR(SolutionData.ConcentrationBalance)))
		PrintLine(FileNum, "Maximum Iterations= " & CDecimalWrite(ToSTR(SolutionData.MaxIterations)))
		PrintLine(FileNum, "Maximum Local Iterations= " & CDecimalWrite(ToSTR(SolutionData.Max_Local_Iterations)))
		PrintLine(FileNum, "MaxLocalIterationRetries= " & CDecimalWrite(ToSTR(SolutionData.MaxLocalIterationRetries)))
		PrintLine(FileNum, "Local Iteration Tolerance= " & CDecimalWrite(ToSTR(SolutionData.ToleranceOnLocalIteration)))
		PrintLine(FileNum, "NumInternalSectionsSimplied= " & CDecimalWrite(ToSTR(SolutionData.NumInternalSectionsForSimpliedMethods)))
		PrintLine(FileNum, "SolverNonProgress= " & CDecimalWrite(ToSTR(SolutionData.SolverNonProgressIterations)))
		PrintLine(FileNum, "Keep Iteration History= " & CDecimalWrite(ToSTR(SolutionData.KeepHistory)))
		PrintLine(FileNum, "Matrix Method= " & CDecimalWrite(ToSTR(SolutionData.MatrixMethod)))
		PrintLine(FileNum, "GS Relax= " & CDecimalWrite(ToSTR(SolutionData.GSRelax)))
		' The key "AutoDetect" holds MaxIterBetweenFlowChangeLowering, and "AutoRelax" holds
		' UseAutoRelaxWhenFixed, so searching the file by field name will not find these values.
		PrintLine(FileNum, "AutoDetect= " & CDecimalWrite(ToSTR(SolutionData.MaxIterBetweenFlowChangeLowering)))
		PrintLine(FileNum, "AutoRelax= " & CDecimalWrite(ToSTR(SolutionData.UseAutoRelaxWhenFixed)))
		
		PrintLine(FileNum, "NumHEXThermSections= " & CDecimalWrite(ToSTR(SolutionData.NumHEXThermSections)))

	End Sub

#End Region

	'=========================================================================
	' Write system data
	'=========================================================================
	Private Sub WriteSystemDataToFile(ByRef FileNum As Integer)
	End Sub

#Region "Read Advanced Solution Control Parameters from the INI File"

	'=========================================================================
	' This routine writes all advanced solution control data(that does not
	' appear on the dialog box) to the Ini File. Since the Ini file is also
	' simply used as a container for our default values, this method replaces
	' the defaults when the user has custom set some values.
	'=========================================================================
	Public Sub Write_INI_AdvancedSolutionParameters()

		Dim TempFileNum As Integer
		Dim FileNum As Integer
		Dim TempFileName As String
		Dim HeadingName As String
		Dim Line As String

		' The rewritten INI is built in this temp file; the INI itself is only opened for input
		' until FileCopy replaces it at the end.
		TempFileName = GetTempFileName(CPathObj.pathtypeEnum.pathtypeINIFile)
		HeadingName = "[Advanced Solution Parameters]"
		TempFileNum = FreeFile()
		FileOpen(TempFileNum, TempFileName, OpenMode.Output)

		' FreeFile is called after the temp file is opened so the two handles get different
		' numbers; two FreeFile calls before either FileOpen would return the same number.
		FileNum = FreeFile()
		FileOpen(FileNum, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
		Line = ""
		' Copies each line, trimmed, up to and including the heading. Because of Option Compare
		' Text the match ignores case. The test runs before each read, so the loop also stops at
		' EOF when the heading is absent.
		Do Until Line = HeadingName Or EOF(FileNum)
			Line = LineInput(FileNum)
			Line = Line.Trim()
			PrintLine(TempFileNum, Line)
		Loop

		' Ending the loop without the heading means it was not found, so a new section is added at
		' the end of the file.
		If Line <> HeadingName Then
			PrintLine(TempFileNum, " ")
			PrintLine(TempFileNum, HeadingName)
		End If
		' The new values go directly under the heading, followed by a blank separator line.
		WriteAdvancedSolutionControlToFile(TempFileNum)
		PrintLine(TempFileNum, " ")

		Line = ""
		' Skips the old section body without copying it. AndAlso binds tighter than OrElse, so the
		' loop stops at the first nonempty line starting with "[" or at EOF, and IsNullOrEmpty
		' guards Substring on blank lines. Example: if the heading was missing, the first loop
		' already hit EOF, so this body never runs and nothing more is copied.
		Do Until (Not String.IsNullOrEmpty(Line)) AndAlso
				 Line.Substring(0, 1) = "[" OrElse
				 EOF(FileNum)
			Line = LineInput(FileNum)
		Loop
		' Only when a next heading was found are it and all following lines (trimmed) copied; if
		' the old section ran to EOF, its last line read is dropped.
		If (Not String.IsNullOrEmpty(Line)) AndAlso Line.Substring(0, 1) = "[" Then
			PrintLine(TempFileNum, Line)
			Line = ""
			Do Until EOF(FileNum)
				Line = LineInput(FileNum)
				Line = Line.Trim()
				PrintLine(TempFileNum, Line)
			Loop
		End If
		' Both handles are closed before FileCopy so the temp file is flushed before it overwrites
		' the INI; the temp file is then deleted and BackupFile runs on the rewritten INI.
		FileClose(TempFileNum)
		FileClose(FileNum)
		FileCopy(TempFileName, INI_FileName)
		FileSystem.Kill(TempFileName)
		BackupFile(CPathObj.pathtypeEnum.pathtypeINIFile)

	End Sub

	''' <summary>
	''' The keys written here are the ones ReadAdvancedSolutionControlFromFile requests, in the same
	''' order, so a new advanced setting has to be added to both.
	''' </summary>
	Private Sub WriteAdvancedSolutionControlToFile(ByRef FileNum As Integer)
		PrintLine(FileNum, "CheckRelaxResistance= " & CDecimalWrite(ToSTR(SolutionData.CheckRelaxResistance)))
		PrintLine(FileNum, "ResistanceTol= " & CDecimalWrite(ToSTR(SolutionData.ResistanceTol)))
		PrintLine(FileNum, "DisableEnthalpyMatchLogic= " & CDecimalWrite(ToSTR(SolutionData.DisableEnthalpyMatchLogic)))
		PrintLine(FileNum, "UseImprovedStagStaticMethod= " & CDecimalWrite(ToSTR(SolutionData.UseImprovedStagStaticMethod)))
		PrintLine(FileNum, "PressureMinAllowed= " & CDecimalWrite(ToSTR(SolutionData.PressureMinAllowed)))
	End Sub

	'=========================================================================
	' This routine reads all advanced solution control data(that does not
	' appear on the dialog box) from the Ini File.
	'=========================================================================
	Public Sub Read_INI_AdvancedSolutionParameters(ByRef LocalUDT As COMPDATA.SolutionInfo)

		Dim HeadingName As String = "[Advanced Solution Parameters]"
		Dim ErrLocation As String = "Opening " & INI_FileName
		Dim FileNum As Integer = FreeFile()
		FileOpen(FileNum, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
		Dim HeadingFound, OneHeadingFound As Boolean
		Dim LineNum As Integer

		' LoadHeadingData reports through its ByRef arguments. Only LineNum is tested afterward,
		' and 0 is taken to mean the heading was not found.
		Call LoadHeadingData(FileNum, HeadingName, LineNum, HeadingFound, OneHeadingFound)

		If LineNum = 0 Then
			' With no heading, control falls through to NoGood with ErrLocation naming the missing
			' heading.
			ErrLocation = "Can't find heading " & HeadingName

		Else
			Dim ErrorFound As Integer = FALSE
			' On this path the file is closed and GoTo jumps past NoGood, so the later FileClose
			' is not reached.
			Call ReadAdvancedSolutionControlFromFile(LocalUDT, ErrLocation)
			If (Not String.IsNullOrEmpty(ErrLocation)) And ErrorFound Then GoTo NoGood

			'--- No error occurred, so read the next line(should be a heading) ---
			FileClose(FileNum)
			GoTo LeaveThisSub
		End If

NoGood:
		' The message and the reset to defaults happen only when the file is not at EOF. At EOF
		' the sub just closes the file, and LocalUDT keeps whatever values it had.
		If Not EOF(FileNum) Then
			Dim Msg As String
			Msg = "Error reading " & INI_FileName & " custom advanced solution control parameters. "
			Msg &= AFTAppName & " default advanced solution control parameters were used."
			If Not String.IsNullOrEmpty(ErrLocation) Then Msg &= vbNewLine & ErrLocation
			ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
			' LoadSolutionCtrlPrefDefaults fills LocalUDT again, replacing any values read before
			' the error.
			LoadSolutionCtrlPrefDefaults(LocalUDT)
		End If
		FileClose(FileNum)

LeaveThisSub:

	End Sub

	'    ^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
	Private Sub ReadAdvancedSolutionControlFromFile(ByRef LocalUDT As COMPDATA.SolutionInfo, ByRef ErrLocation As String)
		' GetInputLine fills Value and NumValues through ByRef. NumValues > 0 means a value was
		' found for the key, and only then is the field assigned, so a missing key leaves that
		' field of LocalUDT unchanged.
		Dim Value As String
		Dim SaveError As Integer = FALSE
		Dim NumValues As Integer = 0
		ErrLocation = ""

		Const CheckRelaxResistanceText As String = "CheckRelaxResistance"
		Call GetInputLine(CheckRelaxResistanceText, NumValues, Value, ErrLocation)
		If SaveError And NumValues = 0 Then GoTo LeaveThisSub
		' CBoolean and the three-argument CSingle are the program's own converters, not the VB
		' intrinsics CBool and CSng.
		If NumValues > 0 Then LocalUDT.CheckRelaxResistance = CBoolean(Value)

		Const ResistanceTolText As String = "ResistanceTol"
		Call GetInputLine(ResistanceTolText, NumValues, Value, ErrLocation)
		If SaveError And NumValues = 0 Then GoTo LeaveThisSub
		If NumValues > 0 Then LocalUDT.ResistanceTol = CSingle(Value, False, False)

		Const DisableEnthalpyMatchLogicText As String = "DisableEnthalpyMatchLogic"
		Call GetInputLine(DisableEnthalpyMatchLogicText, NumValues, Value, ErrLocation)
		If SaveError And NumValues = 0 Then GoTo LeaveThisSub
		If NumValues > 0 Then LocalUDT.DisableEnthalpyMatchLogic = CBoolean(Value)

		Const UseImprovedStagStaticMethodText As String = "UseImprovedStagStaticMethod"
		Call GetInputLine(UseImprovedStagStaticMethodText, NumValues, Value, ErrLocation)
		If SaveError And NumValues = 0 Then GoTo LeaveThisSub
		If NumValues > 0 Then LocalUDT.UseImprovedStagStaticMethod = CBoolean(Value)

		Const PressureMinAllowedText As String = "PressureMinAllowed"
		Call GetInputLine(PressureMinAllowedText, NumValues, Value, ErrLocation)
		If SaveError And NumValues = 0 Then GoTo LeaveThisSub
		If NumValues > 0 Then LocalUDT.PressureMinAllowed = CSingle(Value, False, False)


LeaveThisSub:

	End Sub
	
	'=========================================================================
	' This routine reads all advanced solution control data(that does not
	' appear on the dialog box) from the Ini File.
	'=========================================================================
	Public Sub Read_INI_AdvancedSolutionParameters_Impulse(ByRef LocalUDT As COMPDATA.TransientControlStyle)

		' Uses the same heading search and error message as Read_INI_AdvancedSolutionParameters,
		' but takes a TransientControlStyle and loads no defaults on error, so LocalUDT is left as
		' it was passed in.
		Dim HeadingName As String = "[Advanced Solution Parameters]"
		Dim ErrLocation As String = "Opening " & INI_FileName
		Dim FileNum As Integer = FreeFile()
		FileOpen(FileNum, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
		Dim HeadingFound, OneHeadingFound As Boolean
		Dim LineNum As Integer

		Call LoadHeadingData(FileNum, HeadingName, LineNum, HeadingFound, OneHeadingFound)

		If LineNum = 0 Then
			ErrLocation = "Can't find heading " & HeadingName

		Else
			Dim ErrorFound As Integer = FALSE
			Call ReadAdvancedSolutionControlFromFile_Impulse(LocalUDT, ErrLocation)
			If (Not String.IsNullOrEmpty(ErrLocation)) And ErrorFound Then GoTo NoGood

			'--- No error occurred, so read the next line(should be a heading) ---
			FileClose(FileNum)
			GoTo LeaveThisSub
		End If

NoGood:
		If Not EOF(FileNum) Then
			Dim Msg As String
			Msg = "Error reading " & INI_FileName & " custom advanced solution control parameters. "
			Msg &= AFTAppName & " default advanced solution control parameters were used."
			If Not String.IsNullOrEmpty(ErrLocation) Then Msg &= vbNewLine & ErrLocation
			ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
		End If
		FileClose(FileNum)

LeaveThisSub:

	End Sub

	'    ^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
	Private Sub ReadAdvancedSolutionControlFromFile_Impulse(ByRef LocalUDT As COMPDATA.TransientControlStyle, ByRef ErrLocation As String)
		Dim SaveError As Integer = FALSE
		Dim NumValues As Integer = 0
		ErrLocation = ""
	End Sub
	
#End Region

#Region "GSC Preferences"

	''' <summary>
	''' Writes the GSC preferences
	''' </summary>
	Friend Sub Write_INI_GSCPreferences()

		Dim TempFileNum As Integer
		Dim FileNum As Integer
		Dim TempFileName As String
		Dim HeadingName As String
		Dim Line As String

		' Follows the same rewrite-in-place sequence as Write_INI_AdvancedSolutionParameters,
		' applied to the [GSC Preferences] section, with WriteGSCPrefToFile supplying the body.
		TempFileName = GetTempFileName(CPathObj.pathtypeEnum.pathtypeINIFile)
		HeadingName = "[GSC Preferences]"
		TempFileNum = FreeFile()
		FileOpen(TempFileNum, TempFileName, OpenMode.Output)

		FileNum = FreeFile()
		FileOpen(FileNum, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
		Line = ""
		Do Until Line = HeadingName Or EOF(FileNum)
			Line = LineInput(FileNum)
			Line = Line.Trim()
			PrintLine(TempFileNum, Line)
		Loop

		' Reaching this means the first loop hit EOF, so the section is appended at the end and
		' the skip loop that follows does not run.
		If Line <> HeadingName Then
			PrintLine(TempFileNum, " ")
			PrintLine(TempFileNum, HeadingName)
		End If
		WriteGSCPrefToFile(TempFileNum)
		PrintLine(TempFileNum, " ")

		Line = ""
		Do Until (Not String.IsNullOrEmpty(Line)) AndAlso
				 Line.Substring(0, 1) = "[" OrElse
				 EOF(FileNum)
			Line = LineInput(FileNum)
		Loop
		If (Not String.IsNullOrEmpty(Line)) AndAlso Line.Substring(0, 1) = "[" Then
			PrintLine(TempFileNum, Line)
			Line = ""
			Do Until EOF(FileNum)
				Line = LineInput(FileNum)
				Line = Line.Trim()
				PrintLine(TempFileNum, Line)
			Loop
		End If
		FileClose(TempFileNum)
		FileClose(FileNum)
		FileCopy(TempFileName, INI_FileName)
		FileSystem.Kill(TempFileName)
		BackupFile(CPathObj.pathtypeEnum.pathtypeINIFile)

	End Sub

	''' <summary>
	''' This routine also writes the GSC Data Control info (for SETDIGI's)
	''' </summary>
	Private Sub WriteGSCPrefToFile(ByRef FileNum As Integer)
		'--- GSC Data
		For I As Integer = 1 To GSCData.NumDOTCtrlData
			' The loop is 1-based up to NumDOTCtrlData. For 3 entries it writes GSC Data1=, GSC
			' Data2= and GSC Data3=; for 0 it writes nothing, leaving only the heading and a blank
			' line. Unlike the other writers, no space follows "=".
			PrintLine(FileNum, "GSC Data" & ToSTR(I) & "=" & CDecimalWrite(ToSTR(GSCData.DOTCtrlData(I).ParamVal)))
		Next
	End Sub

#End Region

End Module
