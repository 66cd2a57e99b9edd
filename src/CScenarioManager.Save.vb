' Writes the scenario manager and every scenario to an already open file number with PrintLine.
' SaveScenarioManager writes the manager's header lines: the scenario count, one field line per
' scenario, the starting scenario, output file names, optional cost file names, and the
' multiscenario output order, colors and display flags. It then calls WriteScenarioToFile for each
' index. WriteScenarioToFile has the scenario object write its own settings sections, then adds
' bracketed junction, pipe and archive headers followed by the matching records. In EXE mode both
' routines skip failing writes and carry on.
Option Strict Off
Option Explicit On

Partial Friend Class CScenarioManager

#Region "File IO for Scenarios"

    ''' <summary>
    ''' Writes the whole scenario manager after the [SCENARIO MANAGER] header: the lines
    ''' ScenarioManagerRead reads, then every scenario's sections as ReadAllScenarios reads them.
    ''' Scenarios keep their indexes, so scenario 1 (the root) is written first.
    ''' </summary>
    Friend Sub SaveScenarioManager(ByRef FileNum As Integer, ShowStatusMsgs As Boolean)
        Dim I As Integer
        Dim TmpStr As String
        Const esep = ","

        ' Outside EXE mode there is no handler, so a failed write raises to the caller and the
        ' rest of the file is not written.
        If EXE_Mode Then On Error Resume Next

        'Write the number of scenarios
        TmpStr = "Number of Scenarios= " & ToSTR(mvarNumScenarios)
        ' A nonzero DemoType only adds a trailing space to this line; the count itself is
        ' unchanged.
        If (DemoType <> 0) Then TmpStr = TmpStr & " "
        PrintLine(FileNum, TmpStr)

        ' The field order must match ScenarioManagerRead; as in WriteScenariosStartingAt, commas
        ' are removed from names and paths and notes go behind their length.
        For I = 1 To mvarNumScenarios
            With mvarScenario(I)
                TmpStr = "Scenario #" & ToSTR(I) & "= "
                TmpStr = TmpStr & RemoveFluidComma(.Name, "", True)
                TmpStr = TmpStr & esep & RemoveFluidComma(.Parent, "", True)
                ' Notes are trimmed both here and on the next line, so the length field matches
                ' the text written. For notes "  hi, there " the fields are 9 and then "hi,
                ' there".
                TmpStr = TmpStr & esep & CStr(.Notes.Trim().Length)
                TmpStr = TmpStr & esep & .Notes.Trim()
                TmpStr = TmpStr & esep & CBooleanWrite(.DisconnectedFlag)
                TmpStr = TmpStr & esep & CBooleanWrite(.IncludeInBatchFile)
                TmpStr = TmpStr & esep & .ReadOnlyScenarioFlag.ToString()
                TmpStr = TmpStr & esep & .ScenarioTypeFlag.ToString()
            End With
            PrintLine(FileNum, TmpStr)
        Next I

        ' The scenario that is current now is the one the model opens in.
        PrintLine(FileNum, "Starting Scenario= " & ToSTR(mvarCurrentNumber))

        ' There is one Outfile line per scenario in index order, even when a scenario's file name
        ' is empty.
        For I = 1 To mvarNumScenarios
            PrintLine(FileNum, "Outfile #" & ToSTR(I) & "= " & mvarScenario(I).TransientOutputFileName)
        Next I

        ' Read back only when full cost info is shown, so written only then.
        If ShowFullCostInfo() Then
            ' These lines are written under the same ShowFullCostInfo check as the pipe cost
            ' archive in WriteScenarioToFile.
            For I = 1 To mvarNumScenarios
                PrintLine(FileNum, "KBasefile #" & ToSTR(I) & "= " & mvarScenario(I).KBaseOutputFileName)
            Next I
            PrintLine(FileNum, "NextKBaseID= " & ToSTR(NextKBaseFileID))
        End If

        'Multiscenario output order and colors, each list led by its count
        TmpStr = ToSTR(mvarNumMSOutputScenarios)
        ' With three output scenarios ordered 2, 1 and 4, the list is the count 3 followed by 2, 1
        ' and 4.
        For I = 1 To mvarNumMSOutputScenarios
            TmpStr = TmpStr & esep & ToSTR(mvarMSOutputScenarioOrder(I))
        Next I
        PrintLine(FileNum, "Output Scenario Order= " & TmpStr)

        TmpStr = ToSTR(mvarNumMSOutputScenarios)
        For I = 1 To mvarNumMSOutputScenarios
            ' Colors are looked up through the order list, so the nth color belongs to the nth
            ' scenario on the order line. ToOle stores each color as an OLE color integer.
            TmpStr = TmpStr & esep & ToSTR(System.Drawing.ColorTranslator.ToOle(mvarScenario(mvarMSOutputScenarioOrder(I)).OutputDisplayColor))
        Next I
        PrintLine(FileNum, "Output Scenario Color= " & TmpStr)

        ' Both enum settings are written as their integer values.
        PrintLine(FileNum, "Output Name Format= " & ToSTR(CInt(MSOutputNameFormat)))
        PrintLine(FileNum, "Output Display Current= " & ToSTR(CInt(MSOutputDispCurrent)))

        ' Each scenario's index is also its file number, so the headers number scenarios by their
        ' position in this manager.
        For I = 1 To mvarNumScenarios
            WriteScenarioToFile(FileNum, I, I, ShowStatusMsgs)
        Next I

    End Sub

    ''' <summary>
    ''' Writes one scenario's sections, junction and pipe records and archived results as
    ''' ReadAllScenarios reads them. ScenarioIndex is the scenario in this manager; FileScenarioNum
    ''' is its number in the file, which the section headers carry (1 gives the plain headers).
    ''' </summary>
    Friend Sub WriteScenarioToFile(ByRef FileNum As Integer, ByVal ScenarioIndex As Integer, ByVal FileScenarioNum As Integer, ShowStatusMsgs As Boolean)
        Dim Token As String
        Dim StatusText As String

        If EXE_Mode Then On Error Resume Next

        ' The status text pairs the file number with this manager's total, for example "Saving
        ' Scenario #3 of 5".
        StatusText = "Saving Scenario #" & ToSTR(FileScenarioNum) & " of " & ToSTR(mvarNumScenarios)

        ' Each settings section is written by the scenario and receives FileScenarioNum for its
        ' header. The call order here sets the section order in the file.
        With mvarScenario(ScenarioIndex)
            If ShowStatusMsgs = True Then FORMMDI.displayStatus(StatusText & " -- Database Connections")
            .WriteScenarioDBConnects(FileNum, FileScenarioNum)
            If ShowStatusMsgs = True Then FORMMDI.displayStatus(StatusText & " -- Solution Control")
            .WriteScenarioSettings(FileNum, FileScenarioNum)
            If ShowStatusMsgs = True Then FORMMDI.displayStatus(StatusText & " -- Transient Control")
            .WriteScenarioTransientControl(FileNum, FileScenarioNum)
            If ShowStatusMsgs = True Then FORMMDI.displayStatus(StatusText & " -- Fluid Data")
            .WriteScenarioFluids(FileNum, FileScenarioNum)
            If ShowStatusMsgs = True Then FORMMDI.displayStatus(StatusText & " -- Output Parameters")
            .WriteScenarioOutput(FileNum, FileScenarioNum)
            If ShowStatusMsgs = True Then FORMMDI.displayStatus(StatusText & " -- Visual Report Parameters")
            .WriteScenarioVRControl(FileNum, FileScenarioNum)
            If ShowStatusMsgs = True Then FORMMDI.displayStatus(StatusText & " -- Sizing Control")
            .WriteScenarioOptControl(FileNum, FileScenarioNum)
            If ShowStatusMsgs = True Then FORMMDI.displayStatus(StatusText & " -- Cost Settings")
            .WriteScenarioCostSettings(FileNum, FileScenarioNum)
            If ShowStatusMsgs = True Then FORMMDI.displayStatus(StatusText & " -- GSC Control")
            .WriteScenarioGSCControl(FileNum, FileScenarioNum)
            If ShowStatusMsgs = True Then FORMMDI.displayStatus(StatusText & " -- Excel Export Apply")
            .WriteScenarioExcelExportApply(FileNum, FileScenarioNum)
            If ShowStatusMsgs = True Then FORMMDI.displayStatus(StatusText & " -- Group Settings")
            .WriteScenarioGroupSettings(FileNum, FileScenarioNum)

            ' Junction and pipe headers always carry the number and name, scenario 1 included.
            If ShowStatusMsgs = True Then FORMMDI.displayStatus(StatusText & " -- Junction Data")
            ' A blank line precedes each header. For file number 2 and name A, the header reads
            ' "[JUNCTIONS -- SCENARIO #2 -- A]". The name is written as is, without the comma
            ' removal used on the scenario line.
            Token = "[JUNCTIONS -- SCENARIO #" & ToSTR(FileScenarioNum) & " -- " & .Name & "]"
            PrintLine(FileNum, "")
            PrintLine(FileNum, Token)
            .WriteScenarioJctData(FileNum)

            If ShowStatusMsgs = True Then FORMMDI.displayStatus(StatusText & " -- Pipe Data")
            Token = "[PIPES -- SCENARIO #" & ToSTR(FileScenarioNum) & " -- " & .Name & "]"
            PrintLine(FileNum, "")
            PrintLine(FileNum, Token)
            .WriteScenarioPipeData(FileNum)

            ' Archived results. The info section carries the number of archive sets; the others
            ' are read only when there are sets, under the same module conditions as here.
            If ShowStatusMsgs = True Then FORMMDI.displayStatus(StatusText & " -- Archived General Data")
            ' The archive info section is written for every scenario, even when it has no output.
            Token = "[ARCHIVE INFO -- SCENARIO #" & ToSTR(FileScenarioNum) & " -- " & .Name & "]"
            PrintLine(FileNum, "")
            PrintLine(FileNum, Token)
            .WriteScenarioArchiveInfo(FileNum)

            ' Without available output, none of the archive data sections below are written, and
            ' only the info section records the archive.
            If .IsThereOutputDataAvailable Then
                If ShowStatusMsgs = True Then FORMMDI.displayStatus(StatusText & " -- Archived Transient Messages")
                Token = "[ARCHIVE MESSAGES -- SCENARIO #" & ToSTR(FileScenarioNum) & " -- " & .Name & "]"
                PrintLine(FileNum, "")
                PrintLine(FileNum, Token)
                .WriteScenarioArchiveMessage(FileNum)

                If ShowStatusMsgs = True Then FORMMDI.displayStatus(StatusText & " -- Archived Junction Data")
                Token = "[JUNCTION ARCHIVE DATA -- SCENARIO #" & ToSTR(FileScenarioNum) & " -- " & .Name & "]"
                PrintLine(FileNum, "")
                PrintLine(FileNum, Token)
                .WriteScenarioArchiveJctData(FileNum)

                If ShowStatusMsgs = True Then FORMMDI.displayStatus(StatusText & " -- Archived Pipe Data")
                Token = "[PIPE ARCHIVE DATA -- SCENARIO #" & ToSTR(FileScenarioNum) & " -- " & .Name & "]"
                PrintLine(FileNum, "")
                PrintLine(FileNum, Token)
                .WriteScenarioArchivePipeData(FileNum)

                If ShowStatusMsgs = True Then FORMMDI.displayStatus(StatusText & " -- Archived Leg Data")
                Token = "[LEG ARCHIVE DATA -- SCENARIO #" & ToSTR(FileScenarioNum) & " -- " & .Name & "]"
                PrintLine(FileNum, "")
                PrintLine(FileNum, Token)
                .WriteScenarioArchiveLegData(FileNum)

                ' The GSC variable and goal sections are written together under a single status
                ' message.
                If GSCEnabled Then
                    If ShowStatusMsgs = True Then FORMMDI.displayStatus(StatusText & " -- Archived GSC Data")
                    Token = "[GSC VARIABLE ARCHIVE DATA -- SCENARIO #" & ToSTR(FileScenarioNum) & " -- " & .Name & "]"
                    PrintLine(FileNum, "")
                    PrintLine(FileNum, Token)
                    .WriteScenarioArchiveGSCVariableData(FileNum)

                    Token = "[GSC GOAL ARCHIVE DATA -- SCENARIO #" & ToSTR(FileScenarioNum) & " -- " & .Name & "]"
                    PrintLine(FileNum, "")
                    PrintLine(FileNum, Token)
                    .WriteScenarioArchiveGSCGoalData(FileNum)
                End If

                ' Either module being enabled is enough to write the sizing archive.
                If APSEnabled Or ANSEnabled Then
                    If ShowStatusMsgs = True Then FORMMDI.displayStatus(StatusText & " -- Archived Pipe Sizing Data")
                    Token = "[PIPE SIZING ARCHIVE DATA -- SCENARIO #" & ToSTR(FileScenarioNum) & " -- " & .Name & "]"
                    PrintLine(FileNum, "")
                    PrintLine(FileNum, Token)
                    .WriteScenarioArchiveOptPipeData(FileNum)
                End If

                ' Junction cost data is written whenever there is output. Pipe cost data also
                ' needs ShowFullCostInfo.
                If ShowStatusMsgs = True Then FORMMDI.displayStatus(StatusText & " -- Archived Junction Cost Data")
                Token = "[JUNCTION COST ARCHIVE DATA -- SCENARIO #" & ToSTR(FileScenarioNum) & " -- " & .Name & "]"
                PrintLine(FileNum, "")
                PrintLine(FileNum, Token)
                .WriteScenarioArchiveCostJctData(FileNum)

                If ShowFullCostInfo() Then
                    If ShowStatusMsgs = True Then FORMMDI.displayStatus(StatusText & " -- Archived Pipe Cost Data")
                    Token = "[PIPE COST ARCHIVE DATA -- SCENARIO #" & ToSTR(FileScenarioNum) & " -- " & .Name & "]"
                    PrintLine(FileNum, "")
                    PrintLine(FileNum, Token)
                    .WriteScenarioArchiveCostPipeData(FileNum)
                End If
            End If
        End With

    End Sub

#End Region

End Class
