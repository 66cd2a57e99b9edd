' Loads and saves the scenario tree of a model file, held as a 1-based array of CScenario objects
' in which each scenario's Parent string names another scenario's FullPath. ScenarioManagerRead
' must run first: it parses the header lines, creates the scenarios and reads the multiscenario
' output settings. ReadAndConvertAllScenarios then reads each scenario's data sections and
' rebuilds that data parent-first, followed by a reverse pass against each parent.
' RecurseAndBuildFullDataStrings and the reverse pass share the mvarParent* arrays as a scratch
' copy of one parent's junction and pipe lists, which they refill before each child is handled.
' WriteScenariosStartingAt writes the header layout that the reader parses, so the field order in
' the two must change together.
Option Strict Off
Option Explicit On

Partial Friend Class CScenarioManager

    ''' <summary>
    ''' Starts as "Base Scenario", the same string the constructor uses as the name and path of the
    ''' scenario it adds.
    ''' </summary>
    Private mvarCurrentPathName As String
    Private mvarCurrentNumber As Integer
    Private mvarNumScenarios As Integer
    ''' <summary>
    ''' The array is 1-based, with entries 1 through mvarNumScenarios in use, and each index loop in
    ''' this class starts at 1.
    ''' </summary>
    Private mvarScenario() As CScenario
    Private mvarScenarioNameIndexDictionary As New Dictionary(Of String, Integer)
    Private mvarScenarioHierarchyDictionary As New Dictionary(Of String, List(Of String))
    ''' <summary>
    ''' The parent junction fields hold a scratch copy of one parent scenario's junction list. Tags
    ''' and data strings sit at indices 1 to NumParentJcts, copied from the parent's 0-based lists,
    ''' and index 0 is not used. The parent pipe fields below use the same layout.
    ''' </summary>
    Friend NumParentJcts As Integer
    Private mvarParentJctTags() As Integer
    Private mvarParentJctData() As String
    Friend NumParentPipes As Integer
    Private mvarParentPipeTags() As Integer
    Private mvarParentPipeData() As String
    ''' <summary>
    ''' Joins a parent path to a child name when a FullPath is built, and is set to the
    ''' forward-slash separator at initialization.
    ''' </summary>
    Friend ScenarioPathSeparator As String
    Friend InitialScenarioNum As Integer
    Private mvarGeneration As Integer
    ''' <summary>
    ''' Read from the "NextKBaseID" line only when ShowFullCostInfo returns True. It falls back to 1
    ''' when that line is absent.
    ''' </summary>
    Friend NextKBaseFileID As Integer
    Private mvarNumMSOutputScenarios As Integer
    ''' <summary>
    ''' Holds scenario indices in multiscenario output order at positions 1 to
    ''' mvarNumMSOutputScenarios, and position 0 is not used. The error array below is sized the
    ''' same way.
    ''' </summary>
    Private mvarMSOutputScenarioOrder() As Integer
    Private mvarMSOutputScenarioError() As MultiScenErrorEnum
    Friend MSOutputNameFormat As outscenNameEnum
    Friend MSOutputDispCurrent As outscenDispCurrentEnum


    ''' <summary>
    ''' Parses the header sections in a fixed sequence: the count, one header per scenario, the
    ''' starting scenario, output file names, the optional KBase names and ID, output order, colors,
    ''' name format and current-display mode. After each GetInputLine call, ErrNum &gt; 0 means the
    ''' line was found and its value is used. ErrNum = 0 ends the read early when AllRequired is
    ''' set, and otherwise leaves that setting unchanged. ErrLocation is cleared only after every
    ''' section has been handled, so an early exit returns without clearing it.
    ''' </summary>
    Friend Sub ScenarioManagerRead(ByRef FileNum As Integer, ByRef OrigFileAppNum As appNumbers, ByRef OrigFileVer As Single,
                                   ByRef AllRequired As Integer, ByRef ErrLocation As String)
        ' In EXE_Mode a runtime error skips the failing statement, and reading goes on with the
        ' next one.
        If EXE_Mode Then On Error Resume Next
        Dim J As Integer
        Dim LineInput As String
        Dim ErrNum As Integer
        Dim ScenarioInd As Integer
        Dim NumScenariosToRead As Integer
        Dim NumItems As Integer
        Dim ParentPath As String
        Dim ScenarioPath As String
        Dim ScenarioName As String
        Dim DisconnectFlag As Boolean
        Dim k, RetVal As Integer
        Dim Junk As String
        Dim IntData As Integer
        Dim DataErr As Integer

        Dim SEP_CHAR As Integer = 0
        ErrNum = 0

        'Read number of scenarios
        GetInputLine("Number of Scenarios", ErrNum, LineInput, ErrLocation)
        If ErrNum = 0 And AllRequired Then Exit Sub
        ' If the count line is missing and not required, NumScenariosToRead stays 0 and both
        ' header loops do nothing, but the existing scenarios are still cleared below.
        If ErrNum > 0 Then NumScenariosToRead = CInteger(LineInput, False)

        'Clear all scenarios
        ClearAllScenarios()

        'Read scenarios
        For J = 1 To NumScenariosToRead
            'Read header
            GetInputLine("Scenario #" & ToSTR(J), ErrNum, LineInput, ErrLocation)
            If ErrNum = 0 And AllRequired Then Exit Sub

            If ErrNum > 0 Then
                'We have a header
                NumItems = 1
                ' NumItems is a 1-based cursor into LineInput that the Get*Data calls carry
                ' forward, so the fields must be read in exactly the sequence the writer emits
                ' them.
                GetStringData(LineInput, NumItems, SEP_CHAR, ScenarioName, DataErr, True)
                GetStringData(LineInput, NumItems, SEP_CHAR, ParentPath, DataErr, True)

                GetIntegerData(LineInput, NumItems, SEP_CHAR, IntData, DataErr)
                ' The notes field is length-prefixed so it may contain separators. With the cursor
                ' at 6 in "A,,5,x,y z,0" and a length of 5, Substring(5, 5) yields "x,y z" and the
                ' cursor moves to 12, past the notes and the separator after them. A zero or
                ' overlong length gives empty notes and steps over a single separator instead.
                If (IntData > 0) And ((NumItems + IntData - 1) <= LineInput.Length) Then
                    Junk = LineInput.Substring(NumItems - 1, IntData)
                    NumItems = NumItems + IntData + 1
                Else
                    Junk = ""
                    NumItems = NumItems + 1
                End If

                ' The remaining fields may be missing from shorter header lines. Each failed read
                ' falls back to 0 or False, so such headers still load.
                GetIntegerData(LineInput, NumItems, SEP_CHAR, IntData, DataErr)
                If DataErr = 0 Then
                    k = IntData
                Else
                    k = 0
                End If

                GetBooleanData(LineInput, NumItems, SEP_CHAR, DisconnectFlag, DataErr)
                If DataErr <> 0 Then DisconnectFlag = False

                Dim readOnlyFlag As Integer
                Dim scenarioType As Integer

                GetIntegerData(LineInput, NumItems, SEP_CHAR, readOnlyFlag, DataErr)
                If DataErr <> 0 Then readOnlyFlag = 0

                GetIntegerData(LineInput, NumItems, SEP_CHAR, scenarioType, DataErr)
                If DataErr <> 0 Then scenarioType = 0


                'Restore commas in strings
                ScenarioName = CommonStrings.AddFluidComma(ScenarioName, True)
                ParentPath = CommonStrings.AddFluidComma(ParentPath, True)

                ' For Arrow version 2 files and Fathom files up to version 5, a parent equal to
                ' the scenario's own name is dropped. That scenario then becomes top level, and
                ' its path is just its name.
                Select Case OrigFileAppNum
                    Case appNumbers.appNumberArrow
                        If OrigFileVer = 2 Then
                            'PATHNAMES CAN NOT EQUAL SCENARIO_NAMES WITH OLD VERSIONS
                            If ScenarioName = ParentPath Then ParentPath = ""
                        End If
                    Case appNumbers.appNumberFathom
                        If OrigFileVer <= 5 Then
                            'PATHNAMES CAN NOT EQUAL SCENARIO_NAMES WITH OLD VERSIONS
                            If ScenarioName = ParentPath Then ParentPath = ""
                        End If
                End Select

                ' With a forward-slash separator, parent "Base Scenario" and name "Hot" give the
                ' path "Base Scenario/Hot". An empty parent makes the path equal to the name.
                If String.IsNullOrEmpty(ParentPath) = False Then
                    ScenarioPath = ParentPath & ScenarioPathSeparator & ScenarioName
                Else
                    ScenarioPath = ScenarioName
                End If

                'Add scenario
                DataErr = Me.AddScenario(ScenarioName, ScenarioPath, ParentPath, Junk, k, DisconnectFlag, False,
                                         readOnlyFlag, scenarioType, True)

            End If
        Next J

        ' Runs only after every header has been added, so each scenario's parent already exists
        ' when descendants are registered. It loops over the scenarios actually created, which can
        ' be fewer than NumScenariosToRead if header lines were missing.
        For k = 1 To NumScenarios
            AddDescendantsToHeirarchyDictionary(Me.Scenario(k).Parent, Me.Scenario(k).FullPath)
        Next

        'Read initial scenario number
        GetInputLine("Starting Scenario", ErrNum, LineInput, ErrLocation)
        If ErrNum = 0 And AllRequired Then Exit Sub
        If ErrNum > 0 Then InitialScenarioNum = CInteger(LineInput, False)

        'Read in output file names for all scenarios
        ScenarioPath = ""
        ' Output names are matched to scenarios by position, so Outfile line J is stored on
        ' scenario J and the lines must follow the header order.
        For J = 1 To NumScenariosToRead
            'Read header
            GetInputLine("Outfile #" & ToSTR(J), ErrNum, LineInput, ErrLocation)
            If ErrNum = 0 And AllRequired Then Exit Sub

            If ErrNum > 0 Then
                'We have an outfile name
                ScenarioPath = LineInput

                ' A name for which OUTPUT.OutputFileNameDifferentFromInput returns True is stored
                ' as an empty string.
                If String.IsNullOrEmpty(ScenarioPath) = False Then
                    'Check the output file name against the input file name
                    If OUTPUT.OutputFileNameDifferentFromInput(ScenarioPath) Then
                        ScenarioPath = ""
                    End If
                End If
                ScenarioMgr.Scenario(J).TransientOutputFileName = ScenarioPath
            End If
        Next J

        ' The KBase file names and next ID are read only when ShowFullCostInfo returns True.
        ' Otherwise the scenarios' KBase names and NextKBaseFileID are left as they are.
        If ShowFullCostInfo() Then
            'Read in KBase output file names for all scenarios
            ScenarioPath = ""
            For J = 1 To NumScenariosToRead
                'Read header
                GetInputLine("KBasefile #" & ToSTR(J), ErrNum, LineInput, ErrLocation)
                If ErrNum = 0 And AllRequired Then Exit Sub

                If ErrNum > 0 Then
                    'We have a KBasefile name
                    ScenarioPath = LineInput
                    ScenarioMgr.Scenario(J).KBaseOutputFileName = ScenarioPath

                    'Check to see if the file is still there
                    If Not (FileExists(ScenarioMgr.Scenario(J).KBaseOutputFileNameFullPath)) Then
                        'It's not, so let's see if it's there with a new last _##
                        NumItems = ScenarioMgr.Scenario(J).KBaseOutputFileName.Length - 6
                        ' The search for the last underscore starts six characters before the end
                        ' and walks left using 0-based Substring indices, stopping at index 1 at
                        ' the latest. For "Model_12.kbs" (length 12) it starts at index 6, sees
                        ' "1", then stops at 5 on "_". RightX takes the tail from that point and
                        ' FileNameWithoutExtension("") supplies the new prefix. If that file is
                        ' also missing, the name becomes "None".
                        If NumItems < 1 Then NumItems = 1
                        While (Not ((NumItems = 1) OrElse (ScenarioMgr.Scenario(J).KBaseOutputFileName.Substring(NumItems, 1) = "_")))
                            NumItems -= 1
                        End While
                        ScenarioPath = RightX(ScenarioMgr.Scenario(J).KBaseOutputFileName, NumItems)
                        ScenarioPath = FileNameWithoutExtension("") & ScenarioPath
                        ScenarioMgr.Scenario(J).KBaseOutputFileName = ScenarioPath
                        'Check for the file again
                        If Not (FileExists(ScenarioMgr.Scenario(J).KBaseOutputFileNameFullPath)) Then
                            'It doesn't look like its out there, so the folder must have been moved
                            ScenarioMgr.Scenario(J).KBaseOutputFileName = "None"
                        End If
                    End If
                Else
                    ' A missing KBase line also records "None" for that scenario.
                    ScenarioMgr.Scenario(J).KBaseOutputFileName = "None"
                End If
            Next J

            'Read in the next scnenario's KBase file ID
            GetInputLine("NextKBaseID", ErrNum, LineInput, ErrLocation)
            If ErrNum = 0 And AllRequired Then Exit Sub
            If ErrNum > 0 Then
                NextKBaseFileID = CInteger(LineInput, False)
            Else
                'Not previously saved so start at the beginning
                NextKBaseFileID = 1
            End If
        End If

        'Read order of multiscenario output
        GetInputLine("Output Scenario Order", ErrNum, LineInput, ErrLocation)
        If ErrNum = 0 And AllRequired Then Exit Sub
        If ErrNum > 0 Then
            NumItems = 1
            ScenarioInd = 0
            GetIntegerData(LineInput, NumItems, SEP_CHAR, IntData, DataErr)
            ' A negative or unreadable count is treated as 0, which leaves one-element arrays and
            ' no output scenarios.
            If (DataErr <> 0) Or (IntData < 0) Then IntData = 0
            ReDim mvarMSOutputScenarioOrder(IntData)
            ReDim mvarMSOutputScenarioError(IntData)
            For J = 1 To IntData
                GetIntegerData(LineInput, NumItems, SEP_CHAR, RetVal, DataErr)
                ' Only indices of existing scenarios are kept, and they are packed without gaps.
                ' For example, "3,2,9,1" with two scenarios gives the order (2, 1) and a count of
                ' 2. Scenario 2 then gets display order 1 and scenario 1 gets 2.
                If (DataErr = 0) And (RetVal >= 1) And (RetVal <= mvarNumScenarios) Then
                    ScenarioInd = ScenarioInd + 1
                    mvarMSOutputScenarioOrder(ScenarioInd) = RetVal
                    mvarScenario(RetVal).OutputDisplayOrder = ScenarioInd
                End If
            Next J
            mvarNumMSOutputScenarios = ScenarioInd
        End If

        'Read the colors used in multiscneario output
        Dim ColorVal As Integer
        Dim OutputColor As System.Drawing.Color
        GetInputLine("Output Scenario Color", ErrNum, LineInput, ErrLocation)
        If ErrNum = 0 And AllRequired Then Exit Sub
        If ErrNum > 0 Then
            NumItems = 1
            ScenarioInd = 0
            GetIntegerData(LineInput, NumItems, SEP_CHAR, IntData, DataErr)
            ' Colors are assigned to output positions in sequence. A color that fails to read does
            ' not use up a position, so later colors shift to earlier scenarios, and colors beyond
            ' mvarNumMSOutputScenarios are ignored.
            For J = 1 To IntData
                GetIntegerData(LineInput, NumItems, SEP_CHAR, ColorVal, DataErr)
                ' Each stored value is an OLE color integer.
                OutputColor = System.Drawing.ColorTranslator.FromOle(ColorVal)
                If (DataErr = 0) And (ScenarioInd < mvarNumMSOutputScenarios) Then
                    ScenarioInd = ScenarioInd + 1
                    RetVal = mvarMSOutputScenarioOrder(ScenarioInd)
                    mvarScenario(RetVal).OutputDisplayColor = OutputColor
                End If
            Next J
        End If

        'Read names format
        GetInputLine("Output Name Format", ErrNum, LineInput, ErrLocation)
        If ErrNum = 0 And AllRequired Then Exit Sub
        ' The integer is assigned directly to the enum field, which Option Strict Off allows
        ' without any range check; the next setting is read the same way.
        If ErrNum > 0 Then MSOutputNameFormat = CInteger(LineInput, False)

        'Read current status format
        GetInputLine("Output Display Current", ErrNum, LineInput, ErrLocation)
        If ErrNum = 0 And AllRequired Then Exit Sub
        If ErrNum > 0 Then MSOutputDispCurrent = CInteger(LineInput, False)
        ErrLocation = ""
    End Sub

    ''' <summary>
    ''' Reads the per-scenario sections that follow the headers, then converts each scenario's data
    ''' relative to its parent. It returns 0 on success, and also when the user cancels through
    ''' FormCancelGlobal. Every jump to BadNoScn happens with ErrString set, so a failed section
    ''' read returns -1. The scenarios must already exist from ScenarioManagerRead, because the
    ''' junction and pipe headings are built from each scenario's index and name.
    ''' </summary>
    Friend Function ReadAndConvertAllScenarios(ByRef FileNum As Integer, ByRef OrigFileAppNum As appNumbers, ByRef OrigFileVer As Single) As Integer

        Dim RetVal As Integer
        Dim ErrString As String
        If EXE_Mode Then On Error Resume Next
        Dim k, ScenarioInd As Integer
        Dim J As Integer
        Dim NumCoincide As Integer
        Dim JunctionTagList As Dictionary(Of Integer, Tuple(Of String, Integer))
        Dim PipeTagList As Dictionary(Of Integer, String)
        Dim InpFileInd(), FileInd As Integer
        Dim MarkerString As String

        ReadAndConvertAllScenarios = 0

        'Read the Fluid and VR Control data
        If ((OrigFileAppNum = appNumbers.appNumberFathom) And (GetAppNumber("") = appNumbers.appNumberEnvironment)) _
            Or ((OrigFileAppNum = appNumbers.appNumberImpulse) And (GetAppNumber("") = appNumbers.appNumberImpulse)) _
            Or (OrigFileAppNum = GetAppNumber("")) Then
            ' This loop runs only for a file from the running application, a Fathom file opened in
            ' Environment, or an Impulse file opened in Impulse. Other files go straight to the
            ' report control sections.
            For J = 1 To mvarNumScenarios
                FORMMDI.displayStatus("Reading Scenario #" & ToSTR(J) & " of " & ToSTR(mvarNumScenarios) & " -- Fluid Data")
                Call mvarScenario(J).ReadScenarioFluids_Arrow(FileNum, J, OrigFileAppNum, OrigFileVer, ErrString)
                If (Not String.IsNullOrEmpty(ErrString)) Then GoTo BadNoScn
            Next J
        End If
        For J = 1 To mvarNumScenarios
            FORMMDI.displayStatus("Reading Scenario #" & ToSTR(J) & " of " & ToSTR(mvarNumScenarios) & " -- Visual Report Control")
            Call mvarScenario(J).ReadScenarioVRControl(FileNum, J, OrigFileAppNum, OrigFileVer, ErrString)
            If (Not String.IsNullOrEmpty(ErrString)) Then GoTo BadNoScn
        Next J

        'Read the database information if needed
        If (OrigFileAppNum = appNumbers.appNumberMercury) Or (OrigFileAppNum = appNumbers.appNumberTitan) Then
            For J = 1 To mvarNumScenarios
                FORMMDI.displayStatus("Reading Scenario #" & ToSTR(J) & " of " & ToSTR(mvarNumScenarios) & " -- Databases")
                Call mvarScenario(J).ReadScenarioDBConnections(FileNum, J, OrigFileAppNum, OrigFileVer, ErrString)
                If (Not String.IsNullOrEmpty(ErrString)) Then GoTo BadNoScn
            Next J
        End If

        For J = 1 To mvarNumScenarios
            ' DoEvents lets a click on the cancel dialog be processed between scenarios. A cancel
            ' exits with the 0 set at the start.
            Application.DoEvents()
            If FormCancelGlobal IsNot Nothing Then
                If FormCancelGlobal.DialogResult = Windows.Forms.DialogResult.Cancel Then
                    Exit Function
                End If
            End If

            ErrString = "Scenario Junctions"
            ' Headings are found by their exact text, for example "[JUNCTIONS -- SCENARIO #2 --
            ' Hot]". If a scenario's index or name does not match the file, NEWFindHeading reports
            ' a positive RetVal and the read fails.
            MarkerString = "[JUNCTIONS -- SCENARIO #" & ToSTR(J) & " -- " & mvarScenario(J).Name & "]"
            Call NEWFindHeading(FileNum, MarkerString, RetVal, False, False)
            If (RetVal > 0) Then
                GoTo BadNoScn
            Else

                FORMMDI.displayStatus("Reading Scenario #" & ToSTR(J) & " of " & ToSTR(mvarNumScenarios) & " -- Junction Data")
                RetVal = mvarScenario(J).ReadScenarioJctData(FileNum, OrigFileAppNum, OrigFileVer)

                'Check to see if anyone has done something to terminate the file reading
                Application.DoEvents()
                If FormCancelGlobal IsNot Nothing Then
                    If FormCancelGlobal.DialogResult = Windows.Forms.DialogResult.Cancel Then
                        Exit Function
                    End If
                End If

                ErrString = "Scenario Pipes"
                MarkerString = "[PIPES -- SCENARIO #" & ToSTR(J) & " -- " & mvarScenario(J).Name & "]"
                Call NEWFindHeading(FileNum, MarkerString, RetVal, False, False)
                If (RetVal > 0) Then
                    GoTo BadNoScn
                Else
                    FORMMDI.displayStatus("Reading Scenario #" & ToSTR(J) & " of " & ToSTR(mvarNumScenarios) & " -- Pipe Data")
                    RetVal = mvarScenario(J).ReadScenarioPipeData(FileNum, OrigFileAppNum, OrigFileVer)
                End If
            End If
        Next J

        FORMMDI.displayStatus("Setting Up Registries")
        ' Both tag registers are set up after every scenario's junction and pipe sections have
        ' been read, and before the hierarchy passes below.
        PipeTagList = New Dictionary(Of Integer, String)
        Call SetTagRegisterOnReadIn(1, PipeTagList)

        JunctionTagList = New Dictionary(Of Integer, Tuple(Of String, Integer))
        Call SetTagRegisterOnReadIn(1, JunctionTagList)

        Application.DoEvents()
        If FormCancelGlobal IsNot Nothing Then
            If FormCancelGlobal.DialogResult = Windows.Forms.DialogResult.Cancel Then
                Exit Function
            End If
        End If

        'Determine the number of parent junctions
        NumParentJcts = 0
        ' The parent arrays are reset to a count of 0 with one-element arrays before the hierarchy
        ' passes refill them.
        ReDim mvarParentJctTags(1)
        ReDim mvarParentJctData(1)
        NumParentPipes = 0
        ReDim mvarParentPipeTags(1)
        ReDim mvarParentPipeData(1)
        ReDim InpFileInd(mvarNumScenarios)
        NumCoincide = 0

        'Need to create a pipe classes so the array is properly initialized
        ReDim PipeObj(1)
        PipeObj(0) = New CPipe

        'Sort the scenarios in order of hierarchy
        Call RecurseAndBuildFullDataStrings(1, OrigFileAppNum, OrigFileVer, NumCoincide, InpFileInd)

        ' InpFileInd now lists scenario indices in depth-first order starting from scenario 1,
        ' with parents before children, and NumCoincide counts them. Scenarios whose Parent chain
        ' does not lead back to scenario 1 are not listed and are not rebuilt. This forward pass
        ' therefore rebuilds each parent before its children.
        For J = 1 To NumCoincide
            Application.DoEvents()
            If FormCancelGlobal IsNot Nothing Then
                If FormCancelGlobal.DialogResult = Windows.Forms.DialogResult.Cancel Then
                    Exit Function
                End If
            End If
            FORMMDI.displayStatus("Convert and Rebuild Full Data Strings - " & J)
            FileInd = InpFileInd(J)
            Call mvarScenario(FileInd).RebuildFullDataStrings(OrigFileAppNum, OrigFileVer)
        Next J

        ' The reverse pass visits children before their parents, so a parent has not yet been
        ' passed to ResetDataAsChildOf when its child copies the parent's lists. For 1 "Base
        ' Scenario", 2 "Base Scenario/A", 3 "Base Scenario/A/B" and 4 "Base Scenario/C", the
        ' forward order is 1, 2, 3, 4 and this pass runs 4, 3, 2, 1.
        For J = NumCoincide To 1 Step -1
            Application.DoEvents()
            If FormCancelGlobal IsNot Nothing Then
                If FormCancelGlobal.DialogResult = Windows.Forms.DialogResult.Cancel Then
                    Exit Function
                End If
            End If

            FileInd = InpFileInd(J)
            FORMMDI.displayStatus("Rebuild Changed Data Strings - " & J)
            ' Index 1 is treated as the root and reset with parent 0 and empty parent arrays.
            ' Every other scenario first copies its parent's 0-based junction and pipe lists into
            ' the 1-based mvarParent* arrays.
            If FileInd > 1 Then
                ScenarioInd = GetScenarioIndex(mvarScenario(FileInd).Parent)
                NumParentJcts = mvarScenario(ScenarioInd).NumScenarioJctsTotal
                ReDim mvarParentJctTags(NumParentJcts)
                ReDim mvarParentJctData(NumParentJcts)
                NumParentPipes = mvarScenario(ScenarioInd).NumScenarioPipesTotal
                ReDim mvarParentPipeTags(NumParentPipes)
                ReDim mvarParentPipeData(NumParentPipes)
                With mvarScenario(ScenarioInd)
                    For k = 1 To NumParentJcts
                        mvarParentJctTags(k) = .GetJctTagAndNameFromList(k - 1, 1)
                        mvarParentJctData(k) = .ScenarioJctListData(k - 1, True)
                    Next k
                    For k = 1 To NumParentPipes
                        mvarParentPipeTags(k) = .GetPipeTagAndNameFromList(k - 1, 1)
                        mvarParentPipeData(k) = .ScenarioPipeListData(k - 1, True)
                    Next k
                End With
                Call mvarScenario(FileInd).ResetDataAsChildOf(ScenarioInd, False, True)
            Else
                NumParentJcts = 0
                ReDim mvarParentJctTags(NumParentJcts)
                ReDim mvarParentJctData(NumParentJcts)
                NumParentPipes = 0
                ReDim mvarParentPipeTags(NumParentPipes)
                ReDim mvarParentPipeData(NumParentPipes)
                Call mvarScenario(FileInd).ResetDataAsChildOf(0, False, True)
            End If
        Next J

        Exit Function

BadNoScn:
        If (Not String.IsNullOrEmpty(ErrString)) Then RetVal = -1   'Reading error
        ReadAndConvertAllScenarios = RetVal

    End Function

    ''' <summary>
    ''' Builds a depth-first, parent-first order of the subtree under CurrentScenarioNum. It appends
    ''' the scenario to ScenarioNumOrder, lets SetFullDataStrings report its junction and pipe
    ''' counts, then recurses into each scenario whose Parent equals its FullPath. A cancel stops
    ''' the walk early, and NumScenariosDone then counts only the scenarios reached so far.
    ''' </summary>
    Private Sub RecurseAndBuildFullDataStrings(ByRef CurrentScenarioNum As Integer, ByRef OrigFileAppNum As appNumbers, ByRef OrigFileVer As Single,
                                                    ByRef NumScenariosDone As Integer, ByRef ScenarioNumOrder() As Integer)

        Dim J As Integer
        Dim FullPath As String
        Dim NumJcts, NumPipes As Integer
        Dim I As Integer

        NumScenariosDone = NumScenariosDone + 1
        ScenarioNumOrder(NumScenariosDone) = CurrentScenarioNum

        FullPath = mvarScenario(CurrentScenarioNum).FullPath
        ' NumJcts and NumPipes are locals, so they still describe this scenario after a deeper
        ' recursive call returns.
        Call mvarScenario(CurrentScenarioNum).SetFullDataStrings(NumJcts, NumPipes, True, OrigFileAppNum, OrigFileVer)

        Application.DoEvents()
        If FormCancelGlobal IsNot Nothing Then
            If FormCancelGlobal.DialogResult = Windows.Forms.DialogResult.Cancel Then Exit Sub
        End If

        'Now recurse all the scenarios with this scenario as a parent
        For J = 1 To mvarNumScenarios
            Application.DoEvents()
            If FormCancelGlobal IsNot Nothing Then
                If FormCancelGlobal.DialogResult = Windows.Forms.DialogResult.Cancel Then Exit Sub
            End If

            FORMMDI.displayStatus("Recurse and Build Full Data Strings - " & J)
            If mvarScenario(J).Parent = FullPath Then
                'We have a match
                NumParentJcts = NumJcts
                ReDim mvarParentJctTags(NumParentJcts)
                ReDim mvarParentJctData(NumParentJcts)
                NumParentPipes = NumPipes
                ReDim mvarParentPipeTags(NumParentPipes)
                ReDim mvarParentPipeData(NumParentPipes)
                With mvarScenario(CurrentScenarioNum)
                    For I = 1 To NumParentJcts
                        mvarParentJctTags(I) = .GetJctTagAndNameFromList(I - 1, 1)
                        mvarParentJctData(I) = .ScenarioJctListData(I - 1, True)
                    Next I
                    For I = 1 To NumParentPipes
                        mvarParentPipeTags(I) = .GetPipeTagAndNameFromList(I - 1, 1)
                        mvarParentPipeData(I) = .ScenarioPipeListData(I - 1, True)
                    Next I
                End With

                Call RecurseAndBuildFullDataStrings(J, OrigFileAppNum, OrigFileVer, NumScenariosDone, ScenarioNumOrder)
            End If
        Next J
    End Sub

    ''' <summary>
    ''' Writes the starting scenario and, when IncludeChildren is set, all its descendants: first a
    ''' count line and one header line each, then full scenario sections in the same order. The
    ''' starting scenario is written with an empty path and the descendants' parent paths are cut by
    ''' parentLength, so the written tree is rooted at the starting scenario. Afterwards each
    ''' written scenario's PrunedScenarioIndex holds its 1-based position in this output, and every
    ''' other scenario holds 0.
    ''' </summary>
    Friend Sub WriteScenariosStartingAt(ByRef FileNum As Integer, ByRef StartingScenarioIndex As Integer,
                                            ByRef IncludeChildren As Boolean, ShowStatusMsgs As Boolean)
        Dim I As Integer
        Dim J As Integer
        Dim parentLength As Integer
        Dim K As Integer
        Dim ScenarioCount As Integer
        Dim ScenarioOrder() As Integer
        Dim ScenarioPaths() As String
        Dim ScenarioName As String
        Dim TmpStr As String
        Const esep = ","

        ReDim ScenarioOrder(mvarNumScenarios)
        ReDim ScenarioPaths(mvarNumScenarios)
        If EXE_Mode Then On Error Resume Next

        'Get this scenario name info
        TmpStr = mvarScenario(StartingScenarioIndex).FullPath
        ' parentLength counts the starting scenario's parent plus one separator; for a start of
        ' "Base Scenario/A" it is 14.
        parentLength = mvarScenario(StartingScenarioIndex).Parent.Length + 1
        'Clear children PrunedScenario index markers
        For I = 1 To mvarNumScenarios
            mvarScenario(I).PrunedScenarioIndex = 0
        Next I

        ScenarioCount = 1
        ScenarioOrder(ScenarioCount) = StartingScenarioIndex
        ScenarioPaths(ScenarioCount) = ""

        'Get all other scenario info
        If IncludeChildren Then
            ' Descendants are collected in array order, which need not match tree order. The
            ' starting scenario is excluded here because it already sits at position 1.
            For I = 1 To mvarNumScenarios
                If (Me.IsScenarioADescendantOf(mvarScenario(I).FullPath, TmpStr)) And (I <> StartingScenarioIndex) Then
                    'Increment the scenario count
                    ScenarioCount = ScenarioCount + 1

                    'Put the index of the scenario in
                    ScenarioOrder(ScenarioCount) = I

                    'Put the path name in after cutting off the original base portion
                    ScenarioPaths(ScenarioCount) = RightX(mvarScenario(I).Parent, parentLength)
                End If
            Next I
        End If

        'Write the number of scenarios
        TmpStr = "Number of Scenarios= " & ToSTR(ScenarioCount)
        If (DemoType <> 0) Then TmpStr = TmpStr & " "
        PrintLine(FileNum, TmpStr)

        For I = 1 To ScenarioCount
            'Get the scenario name minus comma
            TmpStr = "Scenario #" & ToSTR(I) & "= "
            J = ScenarioOrder(I)
            If mvarScenario(J).DisconnectedFlag Then
                K = Me.FindDisconnectTagInName(mvarScenario(J).Name)
                If K >= 0 Then
                    ScenarioName = mvarScenario(J).Name.Substring(0, K)
                End If
                ScenarioName = RemoveFluidComma(mvarScenario(J).Name, "", True)
            Else
                ScenarioName = RemoveFluidComma(mvarScenario(J).Name, "", True)
            End If

            ' Header fields go out in the sequence ScenarioManagerRead consumes them. The trimmed
            ' notes are preceded by their trimmed length, so notes that contain commas can be read
            ' back intact.
            TmpStr = TmpStr & ScenarioName
            'Write the scenario path minus commas
            TmpStr = TmpStr & esep & RemoveFluidComma(ScenarioPaths(I), "", True)
            'Notes length
            TmpStr = TmpStr & esep & CStr(mvarScenario(J).Notes.Trim().Length)
            'Notes
            TmpStr = TmpStr & esep & mvarScenario(J).Notes.Trim()
            'Disconnected flag
            TmpStr = TmpStr & esep & CBooleanWrite(mvarScenario(J).DisconnectedFlag)
            'IncludeInBatchFile flag
            TmpStr = TmpStr & esep & CBooleanWrite(mvarScenario(J).IncludeInBatchFile)
            'ReadOnly flag
            TmpStr = TmpStr & esep & mvarScenario(J).ReadOnlyScenarioFlag.ToString()
            'ScenarioType flag
            TmpStr = TmpStr & esep & mvarScenario(J).ScenarioTypeFlag.ToString()
            'Now write it out
            PrintLine(FileNum, TmpStr)
        Next I

        'Remember the current scenario
        mvarScenario(StartingScenarioIndex).GetDataToWriteToFile(False, False)

        ' PrunedScenarioIndex is set only after each scenario is written. So while
        ' WriteScenarioToFile runs, scenarios already written carry their new positions and later
        ' ones still hold 0.
        For I = 1 To ScenarioCount
            J = ScenarioOrder(I)
            WriteScenarioToFile(FileNum, J, I, ShowStatusMsgs)

            'Reset the current scenario marker
            mvarScenario(J).PrunedScenarioIndex = I
        Next I

        'Set back to the current scenario
        mvarScenario(StartingScenarioIndex).GetDataToWriteToFile(True, False)
    End Sub

    ''' <summary>
    ''' Releases each scenario from the highest index down, then the array itself.
    ''' </summary>
    Private Sub Class_Terminate_Renamed()
        If EXE_Mode Then On Error Resume Next
        Dim I As Integer

        'Deallocate all major arrays
        For I = mvarNumScenarios To 1 Step -1
            mvarScenario(I) = Nothing
        Next I
        mvarScenario = Nothing
    End Sub

    ''' <summary>
    ''' Sets the defaults for a new manager. It adds one scenario that uses "Base Scenario" as both
    ''' name and path with an empty parent, and sets an empty multiscenario output, short output
    ''' names and in-order display.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()

        mvarNumScenarios = 0
        mvarCurrentPathName = "Base Scenario"
        mvarCurrentNumber = 1
        ScenarioPathSeparator = GetSepTypeCharacter(sepTypeEnum.septypeForwardSlash)
        InitialScenarioNum = 1

        'Default to no outputs
        mvarNumMSOutputScenarios = 0
        ' One-element arrays with a count of 0 mean that no scenarios are in the multiscenario
        ' output.
        ReDim mvarMSOutputScenarioOrder(mvarNumMSOutputScenarios)
        ReDim mvarMSOutputScenarioError(mvarNumMSOutputScenarios)

        'Default to short output names and displays in order
        MSOutputNameFormat = outscenNameEnum.outscenNameShort
        MSOutputDispCurrent = outscenDispCurrentEnum.outscenDispCurrentInOrder

        'Add one scenario
        Call AddScenario(mvarCurrentPathName, mvarCurrentPathName, "", "", 0, False, False, 0, 0, False)

        'Set the two global tag registers
        PipeTagRegister = New CTagRegister
        ' Each new manager replaces the global PipeTagRegister and JctTagRegister with new
        ' instances.
        PipeTagRegister.RegisterType = TagRegisterType.PipeData
        JctTagRegister = New CTagRegister
        JctTagRegister.RegisterType = TagRegisterType.JunctionData

        mvarGeneration = 0
    End Sub

    Friend Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

End Class
