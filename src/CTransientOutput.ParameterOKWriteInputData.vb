Option Strict Off
Option Explicit On

Imports System.IO

Partial Friend Class CTransientOutput

    'keeps track of the output file record order for parameter values.

    Friend Function GetMaxMinValueTime(ByRef ObjectType As TransObjTypeEnum, ByRef ObjectIndexInFile As Integer, ByRef ParamType As Integer, ByRef MaxMin As MaxMinEnum, Optional ByRef AllTime As Boolean = True, Optional ByRef timeStart As Single = 0, Optional ByRef timeEnd As Single = -1, Optional ByRef timeStepStart As Integer = -1, Optional ByRef timeStepEnd As Integer = -1, Optional ByRef Units As String = "None", Optional ByRef ReturnInBaseUnits As Boolean = True) As Single
        Dim TimeOfMax As Single
        Dim MaxMinValue As Single
        Dim TempTime As Single
        Dim i As Long
        Dim NInputDone As Long
        Dim Array_Renamed() As Single

        ReDim Array_Renamed(NInputDone)

        ' The range arguments are ByRef, so AllTime also overwrites the caller's timeStart,
        ' timeEnd, timeStepStart and timeStepEnd.
        If AllTime Then
            timeStepStart = 0
            timeStepEnd = NumTimeSteps
            timeStart = 0
            timeEnd = -1
        End If

        Call GetRangeValues(ObjectType, ObjectIndexInFile, ParamType, NInputDone, Array_Renamed, timeStart, timeEnd, timeStepStart, timeStepEnd, Units, ReturnInBaseUnits) 'If you want the units to be something besides the solver units then Units will need to be added here

        ' The function returns the time of the extreme, not the value itself. Strict comparisons
        ' keep the first occurrence on ties. If no sample beats the ±1.0E+30 start value, the time
        ' stays 0.
        TimeOfMax = 0
        If MaxMin = MaxMinEnum.MaxFlag Then
            MaxMinValue = -1.0E+30
        Else
            MaxMinValue = 1.0E+30
        End If
        For i = 0 To NInputDone
            Select Case MaxMin
                Case MaxMinEnum.MaxFlag
                    If Array_Renamed(i) > MaxMinValue Then
                        MaxMinValue = Array_Renamed(i)
                        ' For example, StartTime 0, DeltaTime 0.005 and index 40 give a time of
                        ' 0.2.
                        TimeOfMax = StartTime + (i * DeltaTime)
                    End If
                Case MaxMinEnum.MinFlag
                    If Array_Renamed(i) < MaxMinValue Then
                        MaxMinValue = Array_Renamed(i)
                        TimeOfMax = StartTime + (i * DeltaTime)
                    End If
            End Select
        Next i

        'If you want the units to be something besides the solver units then Units will need to be added here
        If ReturnInBaseUnits Then
            GetMaxMinValueTime = TimeOfMax
        Else
            GetMaxMinValueTime = CodeBase.UNITS.ConvertValue(ObjectType, TimeOfMax, Units, "None")
        End If

    End Function

    Private Sub GetVersion()

        'reads the version stored in row one column one
        'It is stored as an integer but actually is a float
        'This is to allow the possibility of append names(old file status versus new file status)
        'Also, stores the app number and version (appear after id on new reports)

        Dim TempSingle As Single
        Dim TempString As String

        On Error GoTo ErrHandler

        ' Preset to 0 so that a failed read, which the handler swallows, leaves version 0.
        FileVersion = 0

        If Not ASCIIFile Then
            FileGet(OutFileNum, TempSingle, 1)
            FileVersion = CInteger(TempSingle, False)
            ' The creator's app number and version exist only from version 7 on, in records 2 and
            ' 3. Older files leave OrigFileAppNum and OrigFileAppVer unchanged.
            If FileVersion >= 7 Then
                'get the orginal creators app num and app version num
                FileGet(OutFileNum, TempSingle, 2)
                OrigFileAppNum = CInteger(TempSingle, False)
                FileGet(OutFileNum, TempSingle, 3)
                OrigFileAppVer = CInteger(TempSingle, False)
            End If
        Else
            Call Seek(OutFileNum, 1)

            TempString = LineInput(OutFileNum)
            FileVersion = CInteger(TempString, False)

            If FileVersion >= 7 Then
                'get the orginal creators app num and app version num
                Call Seek(OutFileNum, 2)

                TempString = LineInput(OutFileNum)
                OrigFileAppNum = CInteger(TempString, False)

                Call Seek(OutFileNum, 3)

                TempString = LineInput(OutFileNum)
                OrigFileAppVer = CInteger(TempString, False)

            End If

        End If

        Exit Sub
ErrHandler:
        Exit Sub

    End Sub
    Private Sub GetAppNumAndVersionWritten(ByRef AppNumWritten As appNumbers, ByRef AppVerWritten As Single)

        'This sub assumes that the version of the file has already been determined
        'and it is valid so checks for invalid values are not tried here.
        'Also assumes that the file is not empty!!!!!!

        Dim TempSingle As Single
        Dim TempString As String

        'use the current app number in the event of an old file that doesn't have the app numbers in it
        AppNumWritten = appNumbers.appNumberCurrent
        AppVerWritten = 0.0#


        If Not ASCIIFile Then
            FileGet(OutFileNum, TempSingle, 2)
            AppNumWritten = CInteger(TempSingle, False)
            FileGet(OutFileNum, TempSingle, 3)
            ' Unlike GetVersion, the app version is kept as a Single and is not rounded to an
            ' integer.
            AppVerWritten = TempSingle
        Else
            Call Seek(OutFileNum, 1)
            TempString = LineInput(OutFileNum)

            TempString = LineInput(OutFileNum)
            AppNumWritten = CInteger(TempString, False)
            TempString = LineInput(OutFileNum)
            AppVerWritten = CSng(TempString)
        End If

    End Sub
    Private Function ParameterOK(ByRef ObjectType As TransObjTypeEnum, ByRef ObjectIndex As Integer, ByRef ParamType As Integer, ByRef CheckFluidID As Long) As Boolean

        'this function verifies that a parameter actually exists in the output file

        Dim i As Integer

		ParameterOK = False

		' A parameter counts as present when its record order entry is above zero. The upper
		' bounds are the sizes of each record order table. Pipe and junction parameters also count
		' when present only in the static tables.
		Select Case ObjectType
			Case TransObjTypeEnum.TransObjTypePipe
				If (ParamType > 0) And (ParamType <= 172) Then
					If PipeParamRecOrder(ParamType) > 0 Then
						ParameterOK = True
					ElseIf (PipeParamRecOrderStatic(ParamType) > 0) Then
						ParameterOK = True
					End If
				End If
			Case TransObjTypeEnum.TransObjTypeJct
				If (ParamType > 0) And (ParamType <= 66) Then
					If JctParamRecOrder(ParamType) > 0 Then
						ParameterOK = True
					ElseIf JctParamRecOrderStatic(ParamType) > 0 Then
						ParameterOK = True
					End If
				End If
			Case TransObjTypeEnum.TransObjTypePump
				If (ParamType > 0) And (ParamType <= 47) Then
					If PumpParamRecOrder(ParamType) > 0 Then
						ParameterOK = True
					End If
				End If
			Case TransObjTypeEnum.TransObjTypeValve
				If (ParamType > 0) And (ParamType <= 24) Then
					If ValveParamRecOrder(ParamType) > 0 Then
						ParameterOK = True
					End If
				End If
			Case TransObjTypeEnum.TransObjTypeHex
				If (ParamType > 0) And (ParamType <= 22) Then
					If HexParamRecOrder(ParamType) > 0 Then
						ParameterOK = True
					End If
				End If
			Case TransObjTypeEnum.TransObjTypeTank
				If (ParamType > 0) And (ParamType <= 14) Then
					If TankParamRecOrder(ParamType) > 0 Then
						ParameterOK = True
					End If
				End If
			' Goal seek variables and goals are checked by ObjectIndex, not by ParamType, and only
			' when the access mode is gscAccessUse.
			Case TransObjTypeEnum.TransObjTypeVariable
				If (FORMMDI.gscAccess = gscAccessEnum.gscAccessUse) Then
					If (ObjectIndex > 0) And (ObjectIndex <= GSCManager.NumVariables) Then
						If GSCVariableParamRecOrder(ObjectIndex) > 0 Then
							ParameterOK = True
						End If
					End If
				End If
			Case TransObjTypeEnum.TransObjTypeGoal
                If (FORMMDI.gscAccess = gscAccessEnum.gscAccessUse) Then
					If (ObjectIndex > 0) And (ObjectIndex <= GSCManager.NumGoals) Then
						If GSCGoalParamRecOrder(ObjectIndex) > 0 Then
							ParameterOK = True
						End If
					End If
				End If


			Case TransObjTypeEnum.TransObjTypeOptPipe


				If IsAutomatedSizingUsedAny() Then
					If (ParamType > 0) And (ParamType <= 19) Then
						If OptPipeParamRecOrder(ParamType) > 0 Then
							ParameterOK = True
						End If
					End If
				Else
					ParameterOK = False
				End If
			' These optimization types are never reported as present.
			Case TransObjTypeEnum.TransObjTypeOptPump, TransObjTypeEnum.TransObjTypeOptCV, TransObjTypeEnum.TransObjTypeOptGenJct
				ParameterOK = False
			Case TransObjTypeEnum.TransObjTypeSlurry
				' Slurry parameters count only when SSLFlag is 2.
				If SSLFlag = 2 Then
					If (ParamType > 0) And (ParamType <= 52) Then
						If SlurryParamRecOrder(ParamType) > 0 Then
							ParameterOK = True
						End If
					End If
				End If
			Case TransObjTypeEnum.TransObjTypeFluidPipeInfo
				' A fluid parameter must both appear in the per-pipe ID list and have a
				' CheckFluidID that resolves to a fluid object.
				If NumPureFluidsInFile > 0 Then
					For i = 1 To NumFluidPramsPerPipe
						If FluidPipeParamID(i) = ParamType Then
							ParameterOK = True
							Exit For
						End If
					Next i

					If ParameterOK Then
						'verify that FluidID is numFluuidsin the file
						If GetFluidObjectFromIR(CheckFluidID, 0) = 0 Then 'Should be ok because two arguaments were passed
							ParameterOK = False
						End If
					End If
				End If

				'first find out if the parameter is in the list

				'then verify that the fluid ID is a valid one

			Case TransObjTypeEnum.TransObjTypeFluidJctInfo
				If NumPureFluidsInFile > 0 Then
					For i = 1 To NumFluidPramsPerJct
						If FluidJctParamID(i) = ParamType Then
							ParameterOK = True
							Exit For
						End If
					Next i

					If ParameterOK Then
						'verify that FluidID is numFluuidsin the file
						If GetFluidObjectFromIR(CheckFluidID, 0) = 0 Then 'Shoudl be ok because two params are being passed
							ParameterOK = False
						End If
					End If

				End If

				'first find out if the parameter is in the list

				'then verify that the fluid ID is a valid one
			Case TransObjTypeEnum.TransObjTypePipeCostReport, TransObjTypeEnum.TransObjTypeAddLossCostReport


				' Cost report parameters need level 2 or higher: the optimization level when
				' automated sizing is used, otherwise the cost level.
				If IsAutomatedSizingUsedAny() Then

					If OptimizationData.OptimizeLevel >= 2 Then
						If (ObjectIndex > 0) And (ParamType <= 14) Then
							If PipeParamRecOrderCostReport(ParamType) > 0 Then
								ParameterOK = True
							End If
						End If
					End If

				Else
                    If CostSettings.CostLevel >= 2 Then
                        If (ObjectIndex > 0) And (ParamType <= 14) Then
                            If PipeParamRecOrderCostReport(ParamType) > 0 Then
                                ParameterOK = True
                            End If
                        End If
                    End If


                End If
			Case TransObjTypeEnum.TransObjTypeJctCostReport


				If IsAutomatedSizingUsedAny() Then
					If OptimizationData.OptimizeLevel >= 2 Then
						If (ObjectIndex > 0) And (ParamType <= 14) Then
							If JctParamRecOrderCostReport(ParamType) > 0 Then
								ParameterOK = True
							End If
						End If
					End If
                Else
                    If CostSettings.CostLevel >= 2 Then
                        If (ObjectIndex > 0) And (ParamType <= 14) Then
                            If JctParamRecOrderCostReport(ParamType) > 0 Then
                                ParameterOK = True
                            End If
                        End If
                    End If
                End If

		End Select

	End Function
    Friend Sub UpdateTankOutput(ByRef CurrentTimeStep As Integer)
        Dim i As Integer
        Dim j As Integer

        Dim NumRecsLeft As Integer
        Dim StartPos As Long
        Dim StartingTankOutput As Long

        If EXE_Mode Then
            ' Errors are ignored only in EXE_Mode; otherwise they propagate to the caller.
            On Error Resume Next
        End If

        If FileIsOpen = False Then
            Exit Sub
        End If

        If XTSEnabled = False Or FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then Exit Sub 'Transient disabled or steady state model

        If TransientControl.DifferenceMethod = 0 Then Exit Sub

        'Only bother if there are tanks in the model
        If NumberOfComponentTypes(2) = 0 Then Exit Sub

        ' The current position is saved and restored at the end. Tank values are overwritten in
        ' place at this time step's tank block, and the caller's sequential writes must then
        ' resume where they left off.
        StartPos = CLng(Seek(OutFileNum)) 'Gets and stores the current record location

        'Start by calculating the Tank output
        If NumTanksInFile > 0 Then
            ' Index 0 is unused; tanks run from 1 to NumTanksInFile.
            Dim TempSngs(NumTanksInFile) As Double 'Must be double for the GetTankSumOutputVars function
            Dim g As COutputParam = Nothing
            Dim ObjectType As TransObjTypeEnum = TransObjTypeEnum.TransObjTypeTank
            Dim FileObjIndex As Integer = 1
            Dim Timestep As Integer = -1
            StartingTankOutput = GetRecord(ObjectType, FileObjIndex, Timestep, CurrentTimeStep, 0)
            FileSystem.Seek(OutFileNum, StartingTankOutput)
            ' Parameters are written in order 1 to 14, one value per tank for each stored
            ' parameter. This order must match the tank block layout that GetRecord assumes.
            ' Parameters with a record order of zero take no space.
            For j = 1 To 14
                g = TankSumOutputParams(j)
                If TankParamRecOrder(j) > 0 Then
                    'need to calculaate this one
                    Call GetTankSumOutputVars(CInteger(NumTanksInFile, False),
                  TankObjIndex, TempSngs, j,
                  OutputData.DisplayOrderTankSum(TankParamRecOrder(j) - 1).OutputDisplayUnits,
                  0, False,
                  -1, False)

                    For i = 1 To NumTanksInFile
                        If Not ASCIIFile Then
                            FilePut(OutFileNum, CSng(TempSngs(i)), -1)
                        Else
                            PrintLine(OutFileNum, CSng(TempSngs(i)))
                        End If
                    Next i

                End If
                g = Nothing
            Next j

        End If

        Seek(OutFileNum, StartPos)

    End Sub

    Friend Function GetPAmbientTransValue(ByRef LocalElevation As Single) As Single
		Dim YValue As Single

		Select Case PAmbientVariation
			Case 0
				GetPAmbientTransValue = PAmbient
				Exit Function

			Case 1
				If LocalElevation >= 0 Then
					YValue = PAmbient
				Else
					' The two constant factors together equal 1/144. For example, an elevation of
					' -100 with SubZeroDensity 62.4 adds 100 * 62.4 / 144, about 43.3, to
					' PAmbient. Elevations at or above zero use PAmbient unchanged.
					YValue = -LocalElevation * SubZeroDensity * 32.17404 * 0.0002158399718807119
					YValue = YValue + PAmbient
				End If

			Case 2
				YValue = PAmbientTable.GetInterpolatedValueSolverUnits(LocalElevation, 1, True, 0, False, False, True)

		End Select

		GetPAmbientTransValue = YValue

	End Function
	Private Function GetPipeSectionIndex(ByRef FilePipeIndex As Integer, ByRef nSec As Long) As Long
		'It turns out that the transient solver only uses section info for support of the WH. When no WH is used
		'then section # doesn't matter. When it is used, the solver only deals with the number of points selected
		'for WH output and only the outflux parameters are set for plotting. Therefore, if a section of a pipe breaks
		'during the solver's analysis then the WH used flag or other section error checks should be set so that certain
		'summary variables will not be caluclated in the summarizing classes.

		Dim SectionToUse As Long
		Dim CalcVarSize As Long
		Dim i As Integer


		' Output type 0 uses the section as given and type 4 gives -1. Type 1 maps section 0 to 0
		' and any other section to 1. Types 2 and 3 always give 0.
		Select Case PipeTransWHOutType(FilePipeIndex)
			Case 0
				SectionToUse = nSec
			Case 4
				SectionToUse = -1
			Case 1
				If nSec = 0 Then
					SectionToUse = 0
				Else
					SectionToUse = 1
				End If
			Case 2, 3
				SectionToUse = 0

			Case 5
				' Type 5 looks nSec up among the five stored section numbers and uses its
				' zero-based slot. If it is not found, the slot stays 0.
				For i = 1 To 5
					If (PipeSecNums(FilePipeIndex, i) = nSec) Then
						SectionToUse = i - 1
						Exit For
					End If
				Next i

		End Select

		' Each output section holds as many values as ReadParamOrderAndDesc counts per location:
		' 2 without cavitation, 4 with it, and 3 more when SSLFlag is 2.
		If CavitationModelUsed = 0 Then
			CalcVarSize = 2
		Else
			CalcVarSize = 4
		End If
		If SSLFlag = 2 Then CalcVarSize = CalcVarSize + 3
		SectionToUse = SectionToUse * CalcVarSize
		GetPipeSectionIndex = SectionToUse

	End Function

	Private Function GetIntegratedXStreamVolFlow(ByRef FilePipeIndex As Integer, ByRef nSection As Long, Optional ByRef EndTime As Single = -1, Optional ByRef EndTimeStep As Long = -1) As Single
		GetIntegratedXStreamVolFlow = 0
	End Function

	Private Function GetIntegratedXStreamMassFlow(ByRef FilePipeIndex As Integer, ByRef nSection As Long, Optional ByRef EndTime As Single = -1, Optional ByRef EndTimeStep As Long = -1) As Single
		GetIntegratedXStreamMassFlow = 0
	End Function
	Private Function GetIntegratedMassFlowUp(ByRef FilePipeIndex As Integer, ByRef nSec As Long, Optional ByRef EndTime As Single = -1, Optional ByRef EndTimeStep As Long = -1) As Single
		Dim EndSum As Single
		Dim MassFlowAtTimeStep As Single
		Dim RecCount As Long
		Dim RecordLocation As Long
		Dim TimeStepToEnd As Long


		TimeStepToEnd = EndTimeStep
		If TimeStepToEnd < 0 Then
			TimeStepToEnd = GetNearestTimeStep(EndTime, False)
		End If

		' Returns 0 when the end resolves to step zero or earlier, because the function value is
		' never set on that path.
		If TimeStepToEnd <= 0 Then
			Exit Function
		End If

		EndSum = 0
		' This is the trapezoid rule over stored steps, with the first and last samples halved.
		' With Frequency 2, DeltaTime 0.01 and TimeStepToEnd 4, steps 0, 2 and 4 are read and the
		' result is (m0/2 + m2 + m4/2) * 0.02. Only a step equal to TimeStepToEnd is halved, so an
		' end step that is not a multiple of Frequency gets no half weight at the end.
		For RecCount = 0 To TimeStepToEnd Step Frequency
			RecordLocation = GetTransWHRecord(FilePipeIndex, nSec, 0, RecCount, -1, False)
			FileGet(OutFileNum, MassFlowAtTimeStep, RecordLocation + 3)
			If RecCount = 0 Or RecCount = TimeStepToEnd Then
				EndSum = EndSum + (MassFlowAtTimeStep / 2)
			Else
				EndSum = EndSum + MassFlowAtTimeStep
			End If
		Next RecCount

		GetIntegratedMassFlowUp = EndSum * DeltaTime * Frequency
        End Function
	Private Function GetIntegratedMassFlowDown(ByRef FilePipeIndex As Integer, ByRef nSec As Long, Optional ByRef EndTime As Single = -1, Optional ByRef EndTimeStep As Long = -1) As Single

		Dim EndSum As Single
		Dim MassFlowAtTimeStep As Single
		Dim RecCount As Long
		Dim RecordLocation As Long
		Dim TimeStepToEnd As Long

		' Without a cavitation model the downstream flow equals the upstream one, so record offset
		' +3 is reused. With cavitation, the downstream value is read from offset +2.
		If CavitationModelUsed = 0 Then
			GetIntegratedMassFlowDown = GetIntegratedMassFlowUp(FilePipeIndex, nSec, EndTime, EndTimeStep)
			Exit Function
		End If
		TimeStepToEnd = EndTimeStep
		If TimeStepToEnd < 0 Then
			TimeStepToEnd = GetNearestTimeStep(EndTime, False)
		End If

		If TimeStepToEnd <= 0 Then
			Exit Function
		End If

		EndSum = 0
		For RecCount = 0 To TimeStepToEnd Step Frequency
			RecordLocation = GetTransWHRecord(FilePipeIndex, nSec, 0, RecCount, -1, False)
			FileGet(OutFileNum, MassFlowAtTimeStep, RecordLocation + 2)
			If RecCount = 0 Or RecCount = TimeStepToEnd Then
				EndSum = EndSum + (MassFlowAtTimeStep / 2)
			Else
				EndSum = EndSum + MassFlowAtTimeStep
			End If
		Next RecCount

		GetIntegratedMassFlowDown = EndSum * DeltaTime * Frequency
	End Function

	Friend Sub WriteWHDesignAlertStatus()

		'Write the Design Alert Status Objects to the Start of the File So we can sort them by
		'Trans Run in the Presentation Program.
		Dim k As Integer
		Dim i As Integer
		Dim tempWHStatusStorage() As Integer

        Try

			' Records are written at the current position, so the file must already be positioned
			' at the design alert block. The count written must equal TotalNumDARecords for
			' ReadWHDesignAlertStatus to read it back. Slot 0 of the array is unused, and any
			' exception is swallowed.
			k = TotalNumDARecords
            ReDim tempWHStatusStorage(k)
            DesignAlertMgr.GetOutFileRecArray(k, tempWHStatusStorage)
            For i = 1 To k
                If Not ASCIIFile Then
                    FilePut(OutFileNum, CInt(tempWHStatusStorage(i)), -1)
                Else
                    PrintLine(OutFileNum, CInt(tempWHStatusStorage(i)))
                End If
            Next

        Catch exc As System.Exception

        Finally

		End Try

	End Sub
    Friend Sub ReadWHDesignAlertStatus()
        Dim i As Integer
        Dim NumRecsLeft As Integer
        Dim StartPos As Long
        Dim tempText As String
        Dim tempInteger As Integer
        Dim tempWHStatusStorage() As Integer

        Try

            If FileIsOpen = False Then
                OpenFile(False, -1, False)
			End If

			If TotalNumDARecords = 0 Then
                Exit Sub
            End If

            StartPos = StartingDesignAlertRecord - 1
            ' A start record of 1 or less means no design alert block was located, so nothing is
            ' read.
            If StartPos <= 0 Then Exit Sub

            NumRecsLeft = TotalNumDARecords
            ReDim tempWHStatusStorage(NumRecsLeft)
            For i = 1 To NumRecsLeft
                StartPos = StartPos + 1
                If ASCIIFile = False Then
                    FileGet(OutFileNum, tempInteger, StartPos)
                Else
                    FileSystem.Seek(OutFileNum, StartPos)
                    tempText = FileSystem.LineInput(OutFileNum)
                    ' A blank text line is read as status 0.
                    If String.IsNullOrWhiteSpace(tempText) = False Then
                        tempInteger = CInt(tempText)
                    Else
                        tempInteger = 0
                    End If
                End If
                tempWHStatusStorage(i) = tempInteger
            Next
            DesignAlertMgr.SetOutFileRecArray(NumRecsLeft, tempWHStatusStorage)

        Catch EXC As System.Exception
            Throw

        Finally

        End Try

    End Sub
    Private Function MakeFluidIRFromStrings(ByVal TempString As String, ByVal TempString2 As String, ByVal TempString3 As String) As Long
		'This function converts the id record info into an actual fliud IR number

		Dim FluidIRString As String

		' The three parts are zero-padded to 7, 6 and 6 digits, giving 19 digits, which fits a
		' Long. PadLeft never truncates, so a part longer than its width shifts the later digits.
		TempString = TempString.Trim().PadLeft(7, "0"c)

		TempString2 = TempString2.Trim().PadLeft(6, "0"c)

		TempString3 = TempString3.Trim().PadLeft(6, "0"c)

		FluidIRString = TempString & TempString2 & TempString3
		MakeFluidIRFromStrings = CLng(FluidIRString)

	End Function

	Private Sub SplitFluidIRToStrings(ByVal LocalFluidIR As Long, ByRef TempString As String, ByRef TempString2 As String, ByRef TempString3 As String)

		Dim FluidIRString As String

		FluidIRString = LocalFluidIR.ToString
		' This is the inverse of MakeFluidIRFromStrings. For example, 1234 pads to
		' "0000000000000001234" and splits into "0000000", "000000" and "001234".
		FluidIRString = FluidIRString.PadLeft(19, "0")

		TempString = FluidIRString.Substring(0, 7)
		TempString2 = FluidIRString.Substring(7, 6)
		TempString3 = FluidIRString.Substring(13, 6)

	End Sub

	Friend Function GetFileVersion() As Integer
		GetFileVersion = FileVersion
	End Function
	Friend Sub SetupAndWriteInputData()

		Dim IOCount As Long
		Dim i As Integer
		Dim IDCount As Integer
		Dim JCount As Integer
		Dim PCount As Integer


		IOCount = 0

		'first do the pipe records
		'Create a record for every pipe input variable
		ReDim PipeInputRec(MaxPipeIndex)
		For i = 1 To MaxPipeIndex

			With PipeObj(i)
				'store starting place of the pipes data
				PipeInputRec(i) = StartingPipeInputRecord + IOCount

				' Every value is written as a Single, so labels and counts stay exact only up to
				' 16,777,216. In text mode nothing is written and IOCount stays 0, so every pipe
				' and junction start record equals StartingPipeInputRecord.
				If Not ASCIIFile Then
					FilePut(OutFileNum, CSng(.rho), -1) '----------------000
					FilePut(OutFileNum, CSng(.Area(diaChangeEnum.diaSolverReduced)), -1) '-------------001
					FilePut(OutFileNum, CSng(.HToP), -1) '--------------002
					FilePut(OutFileNum, CSng(.UpstreamJctLabel), -1) '-------------003
					FilePut(OutFileNum, CSng(.DownstreamJctLabel), -1) '------------004
					FilePut(OutFileNum, CSng(.LengthTotalFeet), -1)
					FilePut(OutFileNum, CSng(.NumLengthSegments), -1)
					FilePut(OutFileNum, CSng(.BeginElevFeet), -1) '------------007
					FilePut(OutFileNum, CSng(0#), -1) '---------------------008 not used
					FilePut(OutFileNum, CSng(0#), -1) '---------------------009 not used
					' Each pipe takes 10 fixed values plus 2 per length segment; a pipe with 3
					' segments uses 16 records. IOCount must match the number of FilePut calls
					' exactly, or every later start record is shifted.
					IOCount = IOCount + 10
					For IDCount = 1 To .NumLengthSegments
						FilePut(OutFileNum, CSng(.LengthSegmentLengthFeet(IDCount)), -1)
						FilePut(OutFileNum, CSng(.LengthSegmentEndElevFeet(IDCount)), -1)
						IOCount = IOCount + 2 'every import record consists of two items
					Next IDCount
				End If
			End With
		Next i

		StartingJctInputRecord = StartingPipeInputRecord + IOCount

		'now do the junctions
		ReDim JctInputRec(MaxJctIndex)
		For JCount = 1 To MaxJctIndex

			With JctObj(JCount)
				'store locations of first input for junctions
				JctInputRec(JCount) = StartingPipeInputRecord + IOCount
				If Not ASCIIFile Then
					FilePut(OutFileNum, CSng(.JctType), -1) '-----------000
                    FilePut(OutFileNum, CSng(.JctElevation(1)), -1)
                    FilePut(OutFileNum, CSng(.JctElevation(2)), -1)

                    FilePut(OutFileNum, CSng(0), -1)
                    FilePut(OutFileNum, CSng(.SpecialCondition), -1) '-----------004
                    FilePut(OutFileNum, CSng(CInt(Is_Exit_Type(JCount))), -1)
                    Dim TempElevIndex As Integer
                    TempElevIndex = 0
                    FilePut(OutFileNum, CSng(TempElevIndex), -1)
                    FilePut(OutFileNum, CSng(.NumberOfPipes), -1) '----------007

                    ' Each junction takes 8 fixed values and one per connected pipe, plus 2 for
                    ' type 17 or 1 for types 8 and 16. For example, a type 8 junction with 3 pipes
                    ' uses 12 records.
                    IOCount = IOCount + 8
                    For PCount = 1 To .NumberOfPipes
                        FilePut(OutFileNum, CSng(.PipeNumber(PCount)), -1) '--------008 - ...
                        IOCount = IOCount + 1
                    Next PCount

                    Dim JPress As Single
                    Select Case .JctType
                        Case 17
                            FilePut(OutFileNum, CSng(.JPump.RatedSpeed), -1) 'Outputs the RPM value of the pump for the Design Alert System

                            'If this is a submerged pump, then the exit condition should be output
                            If Is_Exit_Type(JCount) Then
                                JPress = ConvertExitValueToPressure(JCount, .JPump.SubmergedPumpPressureType, .JPump.SubmergedPumpPressure, .JPump.SubmergedPumpPressureUnits, 1)
                                FilePut(OutFileNum, CSng(JPress), -1)
                            Else
                                ' A zero is written when there is no exit, so the record count
                                ' does not depend on whether an exit exists.
                                FilePut(OutFileNum, CSng(0), -1) 'Placeholder for the exit press value
                            End If
                            IOCount = IOCount + 2
                        Case 8
                            'If exit condition exists, output pressure
                            If Is_Exit_Type(JCount) Then
                                JPress = ConvertExitValueToPressure(JCount, .JValve.BackPressureType, .JValve.BackPressure, .JValve.BackPressureUnits, 2)
                                FilePut(OutFileNum, CSng(JPress), -1)
                            Else
                                FilePut(OutFileNum, CSng(0), -1)
                            End If
                            IOCount = IOCount + 1
                        Case 16
                            'check to see if this spray is conected to the exit. if so, then get press
                            JPress = ConvertExitValueToPressure(JCount, .JSpray.ExitPressureType, .JSpray.ExitPressure, .JSpray.ExitPressureUnits, 2)
                            FilePut(OutFileNum, CSng(JPress), -1)
                            IOCount = IOCount + 1
                    End Select

                End If
            End With
		Next JCount
		' The transient output description starts right after the last junction record.
		StartingTransWHDescRecord = StartingPipeInputRecord + IOCount
	End Sub

End Class
