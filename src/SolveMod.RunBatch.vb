' RunBatch works through the batch list one entry at a time, solving, exporting or converting each
' model. It records status lines for each entry through AddStringToBatchErrorArray and shows them
' in one dialog at the end. Module-level state carries settings and results between this loop and
' the routines it calls: BatchMode, the BatchFlag options, ProjectName, the AutoVary cycle-time
' fields and SolverError. GetObjCostValue returns a pipe or junction cost, read either from an
' output transfer file or from the live model object, and returns zero for values at or below a
' special-output threshold.
Option Compare Text
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid

Partial Module SolveMod



    ''' <summary>
    ''' Normal completion, a cancel and any trapped runtime error all end at HandleError, so the
    ''' status dialog is always shown and BatchMode is cleared on every exit path.
    ''' </summary>
    Friend Sub RunBatch()
        Dim InfoForm As InfoForm
        Dim i As Integer
        Dim batchRunFileName As String
        Dim BatchSolverError, BatchFailure As Boolean
        Dim SaveCursor As System.Windows.Forms.Cursor
        Dim ValveIndex As Integer

        ' With ErrorTrap on, a runtime error skips all remaining entries and jumps straight to the
        ' summary.
        If ErrorTrap Then On Error GoTo HandleError

        ' Start Batch Mode
        BatchMode = True
        ' The cursor saved here is restored only after the status dialog closes.
        SaveCursor = System.Windows.Forms.Cursor.Current
        ' ************************************************
        ReDim BatchErrorArray(1)
        NumBatchErrorArray = 0
        ' *******************Set Output Options***********
        BatchFlagPrintOutput = False
        ' Only file and PDF output come from the batch manager's checkboxes; printing is always
        ' off in batch mode.
        BatchFlagSaveOutputFile = IsCheckBoxChecked(FormBatchManager.CHK_File)
        BatchFlagSavePDFFile = IsCheckBoxChecked(FormBatchManager.CHK_PDFFile)

        '*************** Output Setting Options End ************

        BatchFlagExportOutput = False
        ' Both flags start off and turn on only when a list entry is the keyword EXPORT or
        ' CONVERT. Nothing in the loop turns them off again, so a keyword affects every later
        ' entry in the list.
        BatchFlagConvertFiles = False

        If ErrorTrap Then On Error GoTo HandleError

        ' Clearing every scenario's batch flag first means only the listed scenarios end up
        ' marked.
        If BatchRunTypeSelected = BatchRunTypeEnum.SelectedScenarios Then
            'mark those scenarios to be run in batch mode
            ScenarioMgr.ClearBatchFlag()
            For i = 1 To NumberOfBatchFiles
                Dim scenIndex As Integer = ScenarioMgr.GetScenarioIndex(BatchFiles(i))
                ScenarioMgr.Scenario(scenIndex).IncludeInBatchFile = True
            Next
        End If

        BatchFailure = False
        ' BatchSolverError is reset for each entry, while BatchFailure builds up across the whole
        ' batch and decides the final summary line.
        For i = 1 To NumberOfBatchFiles
            BatchSolverError = False
            ' In project-list mode the entry is a project name that OldProject opens. In the other
            ' modes it is a scenario name, and ProjectName keeps whatever value it already had.
            If BatchRunTypeSelected = BatchRunTypeEnum.ProjectFileList Then
                ProjectName = BatchFiles(i)
                ProjectName = ProjectName.Trim
            Else
                batchRunFileName = BatchFiles(i)
            End If

            '**************  Solve the current model  **************
            BatchErrorArrayString = BatchFiles(i)
            ' The entry's name is logged first so the status lines that follow sit under it.
            AddStringToBatchErrorArray(BatchErrorArrayString)
            ' Keywords are matched after upper-casing and trimming. A blank name is skipped, with
            ' only its name logged.
            If (ToUpperAFT(ProjectName).Trim = "EXPORT") Then
                BatchFlagExportOutput = True      'turn export on and do not run solver
            ElseIf (ToUpperAFT(ProjectName).Trim = "CONVERT") Then
                BatchFlagConvertFiles = True
            ElseIf ProjectName.Trim.Length = 0 Then
                GoTo Next_File
            Else
                BatchMode = True
                If BatchRunTypeSelected = BatchRunTypeEnum.ProjectFileList Then
                    OldProject()
                Else
                    FORMWorkspace.ClearLastView()
                    ScenarioMgr.CurrentPathName = batchRunFileName
                    ScenarioMgr.LoadNewScenario(batchRunFileName, False, False)
                End If

                'only shuts off output when exporting
                If BatchFlagExportOutput Then
                    OutputData.OutputToPrinter = OutputOption.noOutput
                    OutputData.OutputToFile = OutputOption.noOutput
                End If

                ' If any valve setup raises AutoVaryBatchError, the entry is abandoned and counted
                ' as a failure. AutoVaryValveFinish still runs at Next_File.
                If BatchRunTypeSelected = BatchRunTypeEnum.AutomaticVariation Then
                    AutoVaryBatchError = False      'initialize
                    For ValveIndex = 1 To NumAutoVaryValves
                        AutoVaryValveSetup(AutoVaryValveJctIndex(ValveIndex))
                    Next ValveIndex
                    If AutoVaryBatchError Then
                        AutoVaryBatchError = False      'reset for subsequent runs
                        BatchFailure = True
                        Call Err.Clear()
                        GoTo Next_File
                    End If
                    AutoVaryCurrentCycleTime_ms = AutoVaryValveSearchMinTime_ms
                End If
                ' For modes other than automatic variation, the Loop While condition is false, so
                ' the body runs once. For automatic variation it repeats from the minimum cycle
                ' time in fixed increments while the time is at or below the maximum. For example,
                ' with min 100, increment 50 and max 200 it runs at 100, 150 and 200. At 200,
                ' 200+50 exceeds 200, so AutoVaryComplete is set for that last pass.
                Do
                    If BatchRunTypeSelected = BatchRunTypeEnum.AutomaticVariation Then
                        AutoVaryValveUpdate(AutoVaryCurrentCycleTime_ms)
                        If AutoVaryCurrentCycleTime_ms + AutoVaryValveSearchIncrTime_ms > AutoVaryValveSearchMaxTime_ms Then
                            AutoVaryComplete = True
                        End If
                    End If
                    'Solve the Model and Print out the Results
                    If BatchFlagConvertFiles Then
                        SolverCancelFlag = False
                    ElseIf (FORMMDI.ModelReady And Not (ProjectName = "Untitled")) Then
                        ' Export-only mode exports existing results without solving. The export is
                        ' attempted even when the .out file is missing, but that case is logged
                        ' and counted as a failure.
                        If BatchExportOnly Then
                            If ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).DoesOutFileExist Then
                                ExcelExportMgr.ExportBatchRun()
                            Else
                                ExcelExportMgr.ExportBatchRun()
                                BatchErrorArrayString = "  - The .out file does not exist or could not be opened. Please rerun this scenario."
                                AddStringToBatchErrorArray(BatchErrorArrayString)
                                BatchSolverError = True
                                BatchFailure = True
                            End If
                        Else    'not batchexportonly
                            ' Only a solve that returns NO_ERRORS has its build file saved and its
                            ' results exported.
                            StartSolver()
                            If SolverError <> SolverErrorEnum.NO_ERRORS Then
                                BatchSolverError = True
                                BatchFailure = True
                            Else
                                SaveBuildFile(0, 0, True, False, True)

                                ExcelExportMgr.ExportBatchRun()
                            End If
                        End If
                    ElseIf (ProjectName = "Untitled") Then
                        BatchErrorArrayString = "  - Model must be saved before running in Batch Mode - unable to run model."
                        AddStringToBatchErrorArray(BatchErrorArrayString)
                        BatchSolverError = True
                        BatchFailure = True
                    Else
                        BatchErrorArrayString = "  - Model could not be run because it is not defined."
                        AddStringToBatchErrorArray(BatchErrorArrayString)
                        BatchSolverError = True
                        BatchFailure = True
                    End If
                    ' Clears any pending error state left by the calls above before the cancel and
                    ' success checks.
                    Call Err.Clear()

                    ' A cancel stops all remaining cycles and entries and goes straight to the
                    ' summary, so AutoVaryValveFinish is not reached on this path.
                    If SolverCancelFlag Then
                        BatchErrorArrayString = "  - Cancelled"
                        AddStringToBatchErrorArray(BatchErrorArrayString)
                        BatchFailure = True

                        GoTo HandleError        'Go to printing of error message.  No need to check error within loop
                    End If

                    '******************  Print error check here if any errors encountered
                    If (Not BatchSolverError) And (Not BatchFlagConvertFiles) Then
                        ' In automatic variation, the success line is written only on the final
                        ' cycle, so each entry gets one success line.
                        If ((BatchRunTypeSelected = BatchRunTypeEnum.AutomaticVariation And AutoVaryComplete) Or (BatchRunTypeSelected <> BatchRunTypeEnum.AutomaticVariation)) Then
                            BatchErrorArrayString = "  - Run Completed Successfully"
                            AddStringToBatchErrorArray(BatchErrorArrayString)
                            ' Project lists save the build file, while scenario runs store the
                            ' current scenario's settings instead.
                            If BatchRunTypeSelected = BatchRunTypeEnum.ProjectFileList Then
                                SaveBuildFile(0, 0, True, False, True)
                            Else
                                ScenarioMgr.ActiveScenario.UpdateCurrentScenarioSettings(True)
                            End If

                        End If
                    End If
                    ' While the convert flag is on, every later entry is saved in the new format
                    ' without being solved.
                    If BatchFlagConvertFiles Then
                        SaveBuildFile(0, 0, True, False, True)
                        BatchErrorArrayString = "  - Model Converted and Saved Successfully (.bak_F7 file is the old version)"
                        AddStringToBatchErrorArray(BatchErrorArrayString)
                    End If

                    BatchErrorArrayString = " "
                    ' A blank separator ends each entry's block. In automatic variation it is
                    ' added only on the final cycle or after an error.
                    If ((BatchRunTypeSelected = BatchRunTypeEnum.AutomaticVariation And AutoVaryComplete) Or (BatchRunTypeSelected <> BatchRunTypeEnum.AutomaticVariation) Or (BatchSolverError = True)) Then
                        AddStringToBatchErrorArray(BatchErrorArrayString)
                    End If

                    ' ----------------------Next line executed only during last
                    ' ----------------------cycle of automatic valve model
                    If BatchRunTypeSelected = BatchRunTypeEnum.AutomaticVariation Then
                        'write automatic variation results to output file
                        FormGlobalMesssage = New CancelForm
                        ' Each cycle writes results for every auto-vary valve and then advances
                        ' the cycle time that the Loop While condition tests.
                        FormGlobalMesssage.ShowGenericMessage(AFTAppName, "Writing output report file. Please wait.", False)
                        FormGlobalMesssage.Show()
                        Application.DoEvents()
                        'loop through all auto vary nodes set for this run
                        For ValveIndex = 1 To NumAutoVaryValves
                            AutoVaryWriteOutput(AutoVaryValveJctIndex(ValveIndex), True)
                        Next ValveIndex
                        AutoVaryCurrentCycleTime_ms = AutoVaryCurrentCycleTime_ms + AutoVaryValveSearchIncrTime_ms
                        FormGlobalMesssage.Close()
                    End If
                    ' ----------------------Last line of this code is executed at the very end
                    ' ----------------------of cycles for an automatic valve model

                Loop While (AutoVaryCurrentCycleTime_ms <= AutoVaryValveSearchMaxTime_ms And BatchRunTypeSelected = BatchRunTypeEnum.AutomaticVariation)
            End If
Next_File:
            ' In automatic variation this runs once per entry, including entries skipped by a
            ' setup error or a blank name.
            If BatchRunTypeSelected = BatchRunTypeEnum.AutomaticVariation Then
                AutoVaryValveFinish()
            End If

        Next i
        'this completes the batch mode operation
        '  The remainder of this routine simply provides the error
        ' reporting functionality
HandleError:
        ' Resume Next keeps the cleanup and reporting below from jumping back into this handler.
        If ErrorTrap Then On Error Resume Next

        If BatchRunTypeSelected = BatchRunTypeEnum.ProjectFileList Then
            ' The last model's lock file goes with it, as File > New removes it.
            If System.IO.File.Exists(ProjectPathNameLocked(ProjectPathName)) Then
                ' The file's attributes are reset to Normal before Kill so that a read-only
                ' attribute does not block the delete.
                System.IO.File.SetAttributes(ProjectPathNameLocked(ProjectPathName), IO.FileAttributes.Normal)
                Kill(ProjectPathNameLocked(ProjectPathName))
            End If
            ' These calls leave the application in an empty new project after the last model, in
            ' order: clear model objects, clear output windows, reinitialise project objects, set
            ' up the new project.
            Call WORKMOD.ClearModelObjects()            'init TGO to be just the valve
            Call GRAPHICS.ClearOutputWindows(False, False, False, False, False)
            Call WORKMOD.InitializeProjectObjects()
            Call WORKMOD.SetupNewProject()
        End If

        BatchErrorArrayString = " "
        AddStringToBatchErrorArray(BatchErrorArrayString)
        ' The summary reports success only when there is no pending error and no entry set
        ' BatchFailure.
        If Err.Number = 0 And Not BatchFailure Then
            BatchErrorArrayString = "All batch runs completed without errors!"
            AddStringToBatchErrorArray(BatchErrorArrayString)
        Else
            BatchErrorArrayString = "Errors encountered during batch runs..."
            AddStringToBatchErrorArray(BatchErrorArrayString)
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        InfoForm = New InfoForm
        With InfoForm
            ' Help topic 521 is used only if the form has not already set one.
            If .HelpTopic = 0 Then .HelpTopic = 521
            .Text = "Batch Run Status"
            .LBL_Header.Text = "Batch Run Status Messages:"
            ' ShowDialog is modal, so the accumulator is cleared only after the user closes the
            ' report.
            .ShowDataWithArray(0, 0, BatchErrorArray, NumBatchErrorArray, True, True)
            .ShowDialog()
        End With
        ReDim BatchErrorArray(1)
        NumBatchErrorArray = 0
        System.Windows.Forms.Cursor.Current = SaveCursor
        ' End Batch Mode
        BatchMode = False

    End Sub

    ''' <summary>
    ''' A positive TransFileIndex reads the cost from that output transfer file; zero or less reads
    ''' it from the live pipe or junction object. CostType is converted to an integer through its
    ''' string form and passed as the value selector. Any object type other than pipe or junction
    ''' leaves the value at zero.
    ''' </summary>
    Friend Function GetObjCostValue(ByRef TransFileIndex As Integer, ByRef ObjType As objtypesEnum,
                                    ByRef ObjIndex As Integer, ByRef CostType As optobjCostTypeEnum,
                                    Optional ByRef PipeCostType As objtypesEnum = objtypesEnum.objtypePipe) As Single

        Dim CurrValue As Single
        Dim CurrValueNonZero As Boolean
        Dim TransObjType As TransObjTypeEnum
        If TransFileIndex > 0 Then
            Select Case ObjType
                Case objtypesEnum.objtypePipe
                    ' The default PipeCostType reads the pipe cost report; any other value reads
                    ' the additional-loss cost report for the same pipe index.
                    If PipeCostType = objtypesEnum.objtypePipe Then
                        TransObjType = TransObjTypeEnum.TransObjTypePipeCostReport
                        CurrValue = MSOutputTransFile(TransFileIndex).GetSingleValue(TransObjType, ObjIndex, CInteger(CStr(CostType), False), 0, -1, "None", True, 0)
                    Else
                        TransObjType = TransObjTypeEnum.TransObjTypeAddLossCostReport
                        CurrValue = MSOutputTransFile(TransFileIndex).GetSingleValue(TransObjType, ObjIndex, CInteger(CStr(CostType), False), 0, -1, "None", True, 0)
                    End If
                Case objtypesEnum.objtypeJct
                    TransObjType = TransObjTypeEnum.TransObjTypeJctCostReport
                    'returns the cost for this branch only
                    CurrValue = MSOutputTransFile(TransFileIndex).GetSingleValue(TransObjType, ObjIndex, CInteger(CStr(CostType), False), 0, -1, "None", True, 0)
            End Select
        Else
            Select Case ObjType
                Case objtypesEnum.objtypePipe
                    CurrValue = PipeObj(ObjIndex).GetCostForType(CostType, PipeCostType)
                Case objtypesEnum.objtypeJct
                    CurrValue = JctObj(ObjIndex).GetCostForType(CostType)
            End Select
        End If
        ' Values not above the special-output threshold, such as output flag values or negatives,
        ' are returned as zero rather than passed through.
        CurrValueNonZero = CBool(CurrValue > GetSpecialOutputFlags(0, True))
        'store current value if non-zero
        If CurrValueNonZero Then
            GetObjCostValue = CurrValue
        Else
            GetObjCostValue = 0
        End If
    End Function

End Module
