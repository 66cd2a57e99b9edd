' Loads one scenario's output selections, settings, archive data and per-scenario pipe and
' junction lines from an input file. It also rewrites entries written by older versions of the
' family applications into the current layout. The output and settings readers find a section
' heading, copy its key/value lines into mvarOutputData or mvarSettingsData, then patch keys or
' value codes by source application and version. ReadScenarioArchiveInfo sets mvarNumArchiveSets
' and sizes the per-set arrays, and the archive junction, pipe and message readers index by that
' count, so it has to run first. The pipe and junction readers append each trimmed line to a data
' list and its tag to a parallel tag list.
Option Strict Off
Option Explicit On

Imports EGIS.ShapeFileLib
Imports DevExpress.Utils.Drawing
Imports ArrowGlobals
Imports ArrowGlobals.Constants
Imports ArrowGlobals.Structures
Imports System.Runtime.InteropServices
Imports VB = Microsoft.VisualBasic
Imports System.Text

Partial Friend Class CScenario

    ''' <summary>
    ''' Tag of each junction read by ReadScenarioJctData, added in the same order as the lines in
    ''' mvarScenarioJctDataList, so index k of one list matches index k of the other.
    ''' </summary>
    Dim mvarScenarioJctTagsList As New List(Of Integer)
    ''' <summary>
    ''' Tag of each pipe read by ReadScenarioPipeData, index-aligned with mvarScenarioPipeDataList
    ''' in the same way.
    ''' </summary>
    Dim mvarScenarioPipeTagsList As New List(Of Integer)
    ''' <summary>
    ''' Key/value lines of this scenario's settings section; the whole dictionary is replaced when
    ''' the section is found, then patched for older files.
    ''' </summary>
    Dim mvarSettingsData As New Dictionary(Of String, String)
    ''' <summary>
    ''' Key/value lines of this scenario's output section, replaced when the section is found and
    ''' then patched by ReadScenarioOutput for older files.
    ''' </summary>
    Dim mvarOutputData As New Dictionary(Of String, String)
    ''' <summary>
    ''' One entry per archive set, indexed from 1; ReadScenarioArchiveInfo resizes it together with
    ''' the other archive arrays.
    ''' </summary>
    Dim mvarArtificialTransientArchive() As String

#Region "Input/Output"
    ''' <summary>
    ''' Read selected output variables for scenario
    ''' </summary>
    Friend Sub ReadScenarioOutput(ByRef FileNum As Integer, ByRef ScenarioNum As Integer,
                                  ByRef OrigFileAppNum As GlobalMod.appNumbers, ByRef OrigFileVer As Single,
                                  ByRef ErrLocation As String)

        Dim SubNum As Integer
        Dim BoolVar As Integer
        Dim dataString As String
        Dim TempStr2 As String = ""
        Dim stringVar As String


        ' In EXE mode a runtime error moves on to the next statement instead of stopping the read,
        ' so later steps still run after a failed one.
        If GlobalMod.EXE_Mode = True Then On Error Resume Next

        ' ErrLocation names the section being read so errors can be reported against it; it is
        ' cleared only when the method reaches its end.
        ErrLocation = "Scenario Output Control"

        Dim IOError As Integer = 0
        Dim ObjectTypeNum As Integer

        ' Scenario 1 may be stored under the database's generic output header; if that lookup
        ' leaves IOError at 0, the heading built from the scenario number and Name is tried
        ' instead.
        If ScenarioNum = 1 Then
            Dim dbObject As CDatabaseObject = COMPDATA.DatabaseObj(1)
            Dim Heading As String = dbObject.GetDBSectionHeader(4, False)

            NEWLoadHeadingData(FileNum, Heading, IOError, False, False, True)

            If IOError = 0 Then
                Heading = "[OUTPUT -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Name & "]"

                NEWLoadHeadingData(FileNum, Heading, IOError, False, False, True)
            End If
        Else
            Dim Heading As String = "[OUTPUT -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Name & "]"

            NEWLoadHeadingData(FileNum, Heading, IOError, False, False, True)
        End If


        ' Stored lines are copied into the dictionary only when IOError is positive; otherwise the
        ' existing mvarOutputData is kept and still goes through the patches below.
        If IOError > 0 Then
            mvarOutputData.Clear()
            Call READMOD.ReturnLinesStoredAsDictionary(mvarOutputData)


        End If

        'modify already read output variable information if necessary

        '(1) renumber the codes of "Cost Report Order"
        If ((OrigFileAppNum = GlobalMod.appNumbers.appNumberFathom Or OrigFileAppNum = GlobalMod.appNumbers.appNumberMercury) And OrigFileVer <= 6) Then

            ' Codes 1 and 2 keep their value, codes 3 to 10 go up by 7 and codes 11 to 14 go up by
            ' 9; any other code is dropped. For example, '1,3,11' becomes '1,10,20'.
            TempStr2 = ""
            ' The loop only records the matching key, because a Dictionary cannot be changed while
            ' it is being enumerated; if several keys match, the last one enumerated is used.
            For Each dataString In mvarOutputData.Keys

                'compare uppercase strings to original text
                If ToUpperAFT(dataString) = "COST REPORT ORDER" Then

                    TempStr2 = dataString

                End If

            Next dataString


            If TempStr2 <> "" Then
                stringVar = ""
                SubNum = 1

                Do
                    ' SubNum carries the read position through the comma-separated list from one
                    ' call to the next; a nonzero BoolVar means no further integer was found and
                    ' ends the loop.
                    Call READMOD.GetIntegerData(mvarOutputData(TempStr2), SubNum, GlobalMod.sepTypeEnum.SepTypeComma, ObjectTypeNum, BoolVar)

                    If BoolVar <> 0 Then
                        Exit Do
                    End If

                    Select Case ObjectTypeNum
                        Case 1, 2
                            stringVar = stringVar & ToSTR(ObjectTypeNum) & ","
                        Case 3 To 10
                            stringVar = stringVar & ToSTR(ObjectTypeNum + 7) & ","
                        Case 11 To 14
                            stringVar = stringVar & ToSTR(ObjectTypeNum + 9) & ","
                    End Select

                Loop While BoolVar = 0

                ' Drops the trailing comma left after the last code; an empty result stays empty.
                If stringVar.Length > 0 Then stringVar = stringVar.Substring(0, stringVar.Length - 1)

                ' Remove followed by Add stores the rebuilt list under the same key.
                mvarOutputData.Remove(TempStr2)
                mvarOutputData.Add(TempStr2, stringVar)

            End If
        End If


        '(2) replace "Reservoir Summary Order" with "Tank Summary Order"
        If ((OrigFileAppNum = GlobalMod.appNumbers.appNumberFathom Or OrigFileAppNum = GlobalMod.appNumbers.appNumberMercury) And OrigFileVer <= 7) Then

            ' Only the key text changes; the value is moved unchanged under the renamed key.
            TempStr2 = ""
            For Each dataString In mvarOutputData.Keys

                'compare uppercase strings to original text
                If ToUpperAFT(dataString).Contains(ToUpperAFT("Reservoir Summary Order")) Then

                    TempStr2 = dataString

                End If

            Next dataString


            If TempStr2 <> "" Then
                stringVar = mvarOutputData.Item(TempStr2)
                mvarOutputData.Remove(TempStr2)
                mvarOutputData.Add(ReplaceStringWithString(TempStr2, "Reservoir Summary Order", "Tank Summary Order", False) _
                                             , stringVar)
            End If
        End If


        '(3) for Arrow and Titan (versions 4 and previous), change "Data Units" from "Fraction" to "Decimal" (version 2 only)
        If ((OrigFileAppNum = GlobalMod.appNumbers.appNumberArrow Or OrigFileAppNum = GlobalMod.appNumbers.appNumberTitan) And OrigFileVer <= 4) Then

            ' Within this Arrow/Titan branch, the Data Units change applies only to version 2 and
            ' the summary renumbering only to version 3, while the Compressor-to-Pump rename
            ' further down applies to every version up to 4.
            If OrigFileVer = 2 Then

                TempStr2 = ""
                For Each dataString In mvarOutputData.Keys

                    'compare uppercase strings to original text
                    If ToUpperAFT(dataString).Contains(ToUpperAFT("Data Units")) Then

                        TempStr2 = dataString

                    End If
                Next dataString

                If TempStr2 <> "" Then
                    stringVar = mvarOutputData.Item(TempStr2)

                    stringVar = ReplaceStringWithString(stringVar, "Fraction", "Decimal", False)

                    mvarOutputData.Item(TempStr2) = stringVar
                End If
            End If


            'renumber the codes of "Valve Summary Order", "Compressor Summary Order" and "Hex Summary Order" (version 3 only)
            If OrigFileVer = 3 Then

                TempStr2 = ""
                For Each dataString In mvarOutputData.Keys

                    'compare uppercase strings to original text
                    If ToUpperAFT(dataString).Contains(ToUpperAFT("Valve Summary Order")) Then

                        TempStr2 = dataString

                    End If
                Next dataString

                If TempStr2 <> "" Then
                    stringVar = mvarOutputData.Item(TempStr2)

                    ' The replacements run from the highest code down, so a code that was just
                    ' rewritten is not moved a second time: '13,17' becomes '13,21' and then
                    ' '17,21', not '21,21'.
                    stringVar = ReplaceStringWithString(stringVar, "17", "21", False)
                    stringVar = ReplaceStringWithString(stringVar, "16", "20", False)
                    stringVar = ReplaceStringWithString(stringVar, "15", "19", False)
                    stringVar = ReplaceStringWithString(stringVar, "14", "18", False)
                    stringVar = ReplaceStringWithString(stringVar, "13", "17", False)

                    mvarOutputData.Item(TempStr2) = stringVar
                End If

                TempStr2 = ""
                For Each dataString In mvarOutputData.Keys

                    'compare uppercase strings to original text
                    If ToUpperAFT(dataString).Contains(ToUpperAFT("Compressor Summary Order")) Then

                        TempStr2 = dataString

                    End If
                Next dataString

                If TempStr2 <> "" Then
                    stringVar = mvarOutputData.Item(TempStr2)

                    ' None of the new codes here matches a source code replaced later, so each old
                    ' code is moved exactly once; for example, '22,27' becomes '22,31' and then
                    ' '32,31'.
                    stringVar = ReplaceStringWithString(stringVar, "27", "31", False)
                    stringVar = ReplaceStringWithString(stringVar, "26", "29", False)
                    stringVar = ReplaceStringWithString(stringVar, "25", "35", False)
                    stringVar = ReplaceStringWithString(stringVar, "24", "34", False)
                    stringVar = ReplaceStringWithString(stringVar, "23", "33", False)
                    stringVar = ReplaceStringWithString(stringVar, "22", "32", False)

                    mvarOutputData.Item(TempStr2) = stringVar
                End If

                TempStr2 = ""
                For Each dataString In mvarOutputData.Keys

                    'compare uppercase strings to original text
                    If ToUpperAFT(dataString).Contains(ToUpperAFT("Hex Summary Order")) Then

                        TempStr2 = dataString

                    End If
                Next dataString

                If TempStr2 <> "" Then

                    stringVar = mvarOutputData.Item(TempStr2)

                    ' Matching ',9' instead of '9' leaves the 9 inside codes such as 19 alone.
                    ' Worked example: '9,10,13' becomes '9,10,22', then '9,20,22', then
                    ' '19,20,22'.
                    stringVar = ReplaceStringWithString(stringVar, "13", "22", False)
                    stringVar = ReplaceStringWithString(stringVar, "12", "14", False)
                    stringVar = ReplaceStringWithString(stringVar, "10", "20", False)
                    stringVar = ReplaceStringWithString(stringVar, "11", "21", False)
                    stringVar = ReplaceStringWithString(stringVar, ",9", ",19", False) 'code 9 at the front of the list is handled below
                    If stringVar.StartsWith("9,", StringComparison.Ordinal) Then stringVar = "19," & stringVar.Substring(2)

                    mvarOutputData.Item(TempStr2) = stringVar

                End If
            End If


            'replace "Compressor Summary Order" with "Pump Summary Order" for both Arrow and Titan
            TempStr2 = ""
            ' This rename runs after the version-3 renumbering above, which still finds the key by
            ' its Compressor name.
            For Each dataString In mvarOutputData.Keys

                'compare uppercase strings to original text
                If ToUpperAFT(dataString).Contains(ToUpperAFT("Compressor Summary Order")) Then

                    TempStr2 = dataString

                End If
            Next dataString


            If TempStr2 <> "" Then
                stringVar = mvarOutputData.Item(TempStr2)
                mvarOutputData.Remove(TempStr2)

                mvarOutputData.Add(ReplaceStringWithString(TempStr2, "Compressor Summary Order", "Pump Summary Order", False) _
                                             , stringVar)
            End If

        End If

        'replace "Optimization" with "Sizing" for any scenario output strings
        If OrigFileAppNum = GlobalMod.appNumbers.appNumberMercury Or OrigFileAppNum = GlobalMod.appNumbers.appNumberTitan Then
            TempStr2 = ""

            ' Applies to Mercury and Titan files of any version; both the mixed-case and the
            ' upper-case spelling in the key are replaced, and the value is moved unchanged under
            ' the new key.
            For Each dataString In mvarOutputData.Keys

                'compare uppercase strings to original text
                If ToUpperAFT(dataString).Contains(ToUpperAFT("Optimization")) Then

                    TempStr2 = dataString

                End If

            Next dataString

            If TempStr2 <> "" Then

                stringVar = ReplaceStringWithString(TempStr2, "Optimization", "Sizing", False)
                stringVar = ReplaceStringWithString(stringVar, "OPTIMIZATION", "SIZING", False)

                Dim stringOutputGrid As String

                stringOutputGrid = mvarOutputData.Item(TempStr2)
                mvarOutputData.Remove(TempStr2)

                mvarOutputData.Add(stringVar, stringOutputGrid)

            End If
        End If

        ErrLocation = ""

    End Sub


    ''' <summary>
    ''' Read archive set information from scenario INP
    ''' </summary>
    Friend Sub ReadScenarioArchiveInfo(ByRef ErrLocation As String)

        Dim IOError As Integer = 0
        Dim Heading As String
        Dim DataLine As String
        Dim linesRead As Integer = 0
        Dim i As Integer

        ErrLocation = ""

        linesRead = 0
        ' If there is no NumberOfArchiveSets line, the method returns early and leaves the archive
        ' count and arrays as they were.
        Heading = "NumberOfArchiveSets"
        READMOD.GetInputLine(Heading, linesRead, DataLine, ErrLocation)
        If linesRead = 0 Then Exit Sub
        If linesRead > 0 Then mvarNumArchiveSets = CommonNumbers.CInteger(DataLine, False)

        'redim archive variables
        If mvarNumArchiveSets > 0 Then
            ' The arrays are indexed by archive set from 1, so index 0 is unused; with no sets
            ' they are still sized to 1 so later indexing stays within bounds.
            ReDim mvarGeneralDataArchive(mvarNumArchiveSets)
            ReDim mvarSpecialValveChange(mvarNumArchiveSets)
            ReDim mvarGenOptDataArchive(mvarNumArchiveSets)
            ReDim mvarTransientMessageArchiveNumber(mvarNumArchiveSets)
            ' The message arrays get a second dimension of 1 for now; ReadScenarioArchiveMessage
            ' resizes them once the message count is known.
            ReDim mvarTransientMessageArchive(mvarNumArchiveSets, 1)
            ReDim mvarTransientMessageArchiveJctTag(mvarNumArchiveSets, 1)
            ReDim mvarArtificialTransientArchive(mvarNumArchiveSets)
            ReDim mvarTransientJctExtrapolation(mvarNumArchiveSets)
        Else
            ReDim mvarGeneralDataArchive(1)
            ReDim mvarSpecialValveChange(1)
            ReDim mvarGenOptDataArchive(1)
            ReDim mvarTransientMessageArchiveNumber(1)
            ReDim mvarTransientMessageArchive(1, 1)
            ReDim mvarTransientMessageArchiveJctTag(1, 1)
            ReDim mvarArtificialTransientArchive(1)
            ReDim mvarTransientJctExtrapolation(1)
        End If

        'read variable for each archive set
        For i = 1 To mvarNumArchiveSets

            ' Each set's lines are looked up by heading plus set number, e.g. 'GeneralData 2' for
            ' set 2; a missing GeneralData or SpecialValve line ends the read and leaves the later
            ' sets empty.
            Heading = "GeneralData " & ToSTR(i)
            READMOD.GetInputLine(Heading, linesRead, DataLine, ErrLocation)
            If linesRead = 0 Then Exit Sub
            If linesRead > 0 Then mvarGeneralDataArchive(i) = DataLine.Trim

            Heading = "SpecialValve " & ToSTR(i)
            READMOD.GetInputLine(Heading, linesRead, DataLine, ErrLocation)
            If linesRead = 0 Then Exit Sub
            If linesRead > 0 Then mvarSpecialValveChange(i) = DataLine.Trim

            ' TransientJctExtrapolation is read only for XTS transient analyses, and a missing
            ' line becomes an empty entry.
            If XTSEnabled And FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then

                Heading = "TransientJctExtrapolation " & ToSTR(i)
                READMOD.GetInputLine(Heading, linesRead, DataLine, ErrLocation)
                If linesRead = 0 And IOError Then Exit Sub
                If linesRead > 0 Then
                    mvarTransientJctExtrapolation(i) = DataLine.Trim
                Else

                    'not in older files - if not found set to "" and clear ErrLocation
                    mvarTransientJctExtrapolation(i) = ""
                    ErrLocation = ""
                End If
            End If

            ' GenOptData is read only when automated sizing is used anywhere, and a missing line
            ' becomes an empty entry.
            If IsAutomatedSizingUsedAny() Then

                Heading = "GenOptData " & ToSTR(i)
                READMOD.GetInputLine(Heading, linesRead, DataLine, ErrLocation)
                If linesRead = 0 And IOError Then Exit Sub
                If linesRead > 0 Then
                    mvarGenOptDataArchive(i) = DataLine.Trim
                Else
                    'not in older files - if not found set to "" and clear ErrLocation
                    mvarGenOptDataArchive(i) = ""
                    ErrLocation = ""
                End If
            End If

        Next i


    End Sub


    ''' <summary>
    ''' Reads archive message info from the scenario INP file
    ''' </summary>
    Friend Function ReadScenarioArchiveMessage(ByRef FileNum As Integer) As Integer

        If GlobalMod.EXE_Mode = True Then On Error Resume Next

        Dim DataLine As String
        Dim ErrorCode As Integer
        Dim StartPos As Integer
        Dim i As Integer
        Dim J As Integer
        ' Returns 0 on success and -1 only when the message count cannot be read.
        ReadScenarioArchiveMessage = 0
        StartPos = 1
        Dim DataType As Integer = 0

        ' With no archive sets nothing is read and the function returns 0.
        If mvarNumArchiveSets > 0 Then
            ' Messages are stored only against the last archive set, index mvarNumArchiveSets, and
            ' the message count is kept in that set's slot.
            NEWReadNumberOfItemsLong(FileNum, "NumberOfMessages", mvarTransientMessageArchiveNumber(mvarNumArchiveSets), ErrorCode)
            If ErrorCode Then GoTo ErrorHandler

            If mvarTransientMessageArchiveNumber(mvarNumArchiveSets) > 0 Then
                ' ReDim without Preserve discards any messages already held in these arrays for
                ' earlier sets.
                ReDim mvarTransientMessageArchive(mvarNumArchiveSets, mvarTransientMessageArchiveNumber(mvarNumArchiveSets))
                ReDim mvarTransientMessageArchiveJctTag(mvarNumArchiveSets, mvarTransientMessageArchiveNumber(mvarNumArchiveSets))
            Else
                ReDim mvarTransientMessageArchive(mvarNumArchiveSets, 1)
                ReDim mvarTransientMessageArchiveJctTag(mvarNumArchiveSets, 1)
            End If

            ' This outer loop runs exactly once, for the last archive set.
            For i = mvarNumArchiveSets To mvarNumArchiveSets
                For J = 1 To mvarTransientMessageArchiveNumber(mvarNumArchiveSets)
                    DataLine = NewLineInput(FileNum)
                    StartPos = 1
                    ' Each message line starts with a junction tag; GetIntegerData moves StartPos
                    ' past the parsed integer, so the Substring keeps the rest of the line from
                    ' StartPos on as the message text.
                    Call READMOD.GetIntegerData(DataLine, StartPos, DataType, mvarTransientMessageArchiveJctTag(mvarNumArchiveSets, J), ErrorCode)
                    mvarTransientMessageArchive(mvarNumArchiveSets, J) = DataLine.Substring(StartPos - 1)

                Next J
            Next i

        End If
        Exit Function

ErrorHandler:
        ReadScenarioArchiveMessage = -1
    End Function


    ''' <summary>
    ''' Reads input pipe data for scenario to ScenarioPipeDataArray
    ''' </summary>
    Friend Function ReadScenarioPipeData(ByRef FileNum As Integer,
                                   Optional ByRef OrigFileAppNum As GlobalMod.appNumbers = GlobalMod.appNumbers.appNumberCurrent,
                                   Optional ByRef OrigFileVer As Single = 0.0) As Integer

        Dim NumberPipes As Integer
        Dim ErrorCode As Integer
        Dim PipeNum As Integer
        Dim dataString As String

        If GlobalMod.EXE_Mode = True Then On Error Resume Next

        ReadScenarioPipeData = 0
        NumberPipes = 0
        ' The count line gives how many pipe lines follow, and they are read one after another
        ' with no headings in between.
        Call READMOD.NEWReadNumberOfItems(FileNum, "NumberOfPipes", NumberPipes, ErrorCode, False)

        If ErrorCode Then Return -1 'error message is already presented to the user

        ' The tag lists are rebuilt from scratch so that they match the lines read from this file.
        ClearScenarioPipeTagLists()

        For PipeNum = 1 To NumberPipes

            dataString = NewLineInput(FileNum)

            ' Fathom and Mercury lines are kept as read; Arrow version 2 lines are converted to
            ' the newer pipe layout before they are stored.
            Select Case OrigFileAppNum
                Case GlobalMod.appNumbers.appNumberFathom, GlobalMod.appNumbers.appNumberMercury
                Case GlobalMod.appNumbers.appNumberArrow
                    If OrigFileVer = 2 Then
                        'Arrow Ver 3 changed to 3-node pipe
                        dataString = COMPDATA.ConvertA2PipeDataLine(dataString)
                    End If
            End Select

            ' The data line and its tag are added together, keeping the two lists index-aligned;
            ' GetObjTag gets 2 here and 1 in the junction reader.
            mvarScenarioPipeDataList.Add(dataString.Trim)
            Call mvarScenarioPipeTagsList.Add(COMPDATA.GetObjTag(2, dataString))

        Next PipeNum

    End Function


    ''' <summary>
    ''' Reads input junction data for scenario
    ''' </summary>
    Friend Function ReadScenarioJctData(ByRef FileNum As Integer,
                    Optional ByRef OrigFileAppNum As GlobalMod.appNumbers = GlobalMod.appNumbers.appNumberCurrent,
                    Optional ByRef OrigFileVer As Single = 0.0) As Integer

        Dim NumberJcts As Integer
        Dim ErrorCode As Integer
        Dim JctNum As Integer
        Dim FirstCommaPos As Integer
        Dim dataString As String
        Dim deleteFlag As Integer

        If GlobalMod.EXE_Mode = True Then On Error Resume Next


        ReadScenarioJctData = 0
        NumberJcts = 0
        Call READMOD.NEWReadNumberOfItems(FileNum, "NumberOfJunctions", NumberJcts, ErrorCode, False)

        If ErrorCode Then Return -1
        ClearScenarioJctTagLists()

        For JctNum = 1 To NumberJcts

            dataString = NewLineInput(FileNum)
            deleteFlag = 0

            Select Case OrigFileAppNum
                Case GlobalMod.appNumbers.appNumberFathom, GlobalMod.appNumbers.appNumberMercury
                    ' Older Fathom and Mercury junction lines get two new fields, the source
                    ' application number and 0, inserted after the second comma; a line starting
                    ' with DELETED has one extra leading field, so the insertion moves to the
                    ' third comma.
                    If OrigFileVer <= 5 Then
                        If dataString.StartsWith("DELETED") Then deleteFlag = 1
                        FirstCommaPos = CommonStrings.GetPosOfNthCharacter(dataString, ",", 2 + deleteFlag)
                        dataString = dataString.Substring(0, FirstCommaPos) & ToSTR(CInt(OrigFileAppNum)) & ",0," & RightX(dataString, FirstCommaPos + 1)
                    End If
                Case GlobalMod.appNumbers.appNumberArrow
                    If OrigFileVer = 2 Then
                        dataString = COMPDATA.ConvertA2JctDataLine(dataString)
                    End If
                Case GlobalMod.appNumbers.appNumberImpulse
                    If OrigFileVer = 2 Then
                        If dataString.StartsWith("DELETED") Then deleteFlag = 1
                        FirstCommaPos = CommonStrings.GetPosOfNthCharacter(dataString, ",", 2 + deleteFlag)
                        ' Older Impulse lines get the literal fields 9 and 0 inserted at the same
                        ' position.
                        dataString = dataString.Substring(0, FirstCommaPos) & "9,0," & RightX(dataString, FirstCommaPos + 1)
                    End If
            End Select

            ' The line is stored and its tag added together, so the junction data and tag lists
            ' stay index-aligned.
            mvarScenarioJctDataList.Add(dataString.Trim)

            mvarScenarioJctTagsList.Add(COMPDATA.GetObjTag(1, dataString))

        Next JctNum

    End Function


    ''' <summary>
    ''' Read scenario archived junction data
    ''' </summary>
    Friend Function ReadScenarioArchiveJctData(ByRef FileNum As Integer) As Integer

        Dim ErrorCode As Integer
        Dim ArchiveJct As Integer
        Dim ArchiveSet As Integer
        Dim dataString As String

        If GlobalMod.EXE_Mode = True Then On Error Resume Next

        ReadScenarioArchiveJctData = 0

        ' Relies on mvarNumArchiveSets having been set by ReadScenarioArchiveInfo; with zero sets
        ' the array is still allocated but no lines are read.
        Call READMOD.NEWReadNumberOfItems(FileNum, "NumberOfArchiveJcts", mvarNumArchiveJcts, ErrorCode, False)

        If ErrorCode Then Return -1

        ReDim mvarJctArchiveData(mvarNumArchiveJcts, mvarNumArchiveSets)

        ' Lines are stored one set at a time, all junctions of set 1 and then all junctions of set
        ' 2, matching the file order; the array is indexed (junction, set).
        For ArchiveSet = 1 To mvarNumArchiveSets
            For ArchiveJct = 1 To mvarNumArchiveJcts

                dataString = NewLineInput(FileNum)
                mvarJctArchiveData(ArchiveJct, ArchiveSet) = dataString.Trim

            Next ArchiveJct
        Next ArchiveSet

    End Function


    ''' <summary>
    ''' read scenario archived pipe data
    ''' </summary>
    Friend Function ReadScenarioArchivePipeData(ByRef FileNum As Integer) As Integer

        Dim ErrorCode As Integer
        Dim ArchivePipes As Integer
        Dim ArchiveSet As Integer
        Dim dataString As String

        If GlobalMod.EXE_Mode = True Then On Error Resume Next

        ReadScenarioArchivePipeData = 0
        Call READMOD.NEWReadNumberOfItems(FileNum, "NumberOfArchivePipes", mvarNumArchivePipes, ErrorCode, False)

        If ErrorCode Then Return -1

        ' Same layout as the junction archive: indexed (pipe, set) and filled one set at a time in
        ' file order.
        ReDim mvarPipeArchiveData(mvarNumArchivePipes, mvarNumArchiveSets)

        For ArchiveSet = 1 To mvarNumArchiveSets
            For ArchivePipes = 1 To mvarNumArchivePipes
                dataString = NewLineInput(FileNum)
                mvarPipeArchiveData(ArchivePipes, ArchiveSet) = dataString.Trim
            Next ArchivePipes
        Next ArchiveSet

    End Function


    ''' <summary>
    ''' Reads SettingsData that differs from the global values
    ''' </summary>
    Friend Sub ReadScenarioSettings(ByRef FileNum As Integer, ByRef ScenarioNum As Integer,
                                    ByRef OrigFileAppNum As GlobalMod.appNumbers, ByRef OrigFileVer As Single,
                                    ByRef ErrLocation As String)

        Dim Heading As String
        Dim dataString As String
        Dim DictionaryKey As String
        Dim key2 As String
        Dim statusFlagsAsArray() As Integer
        Dim NumberValues As Integer
        Dim sb As System.Text.StringBuilder

        If GlobalMod.EXE_Mode = True Then On Error Resume Next

        ' ErrLocation labels this section for error reporting and is cleared when the method
        ' completes.
        ErrLocation = "Scenario Settings"

        'NOTE: Heading for FIRST instance of data is always "[SETTINGS]"
        '      Heading for other instances includes the number and name of the scenario
        Dim IOError As Integer = 0

        ' Scenario 1 is first looked up under the plain settings heading, and the numbered heading
        ' with the scenario Name is tried only if that leaves IOError at 0.
        If ScenarioNum = 1 Then

            Heading = "[SETTINGS]"
            NEWLoadHeadingData(FileNum, Heading, IOError, False, False, True)

            If IOError = 0 Then
                Heading = "[SETTINGS -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Name & "]"

                NEWLoadHeadingData(FileNum, Heading, IOError, False, False, True)
            End If
        Else

            Heading = "[SETTINGS -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Name & "]"
            NEWLoadHeadingData(FileNum, Heading, IOError, False, False, True)
        End If

        ' mvarSettingsData is replaced with the lines stored for the section only when IOError is
        ' positive.
        If IOError > 0 Then
            mvarSettingsData.Clear()
            READMOD.ReturnLinesStoredAsDictionary(mvarSettingsData)
        End If

        'special updates
        'older Fathom and Impulse files: an ANALYSISTYPE of 0 is replaced by the application's own analysis type
        If (OrigFileAppNum = GlobalMod.appNumbers.appNumberFathom And OrigFileVer <= 7) Or (OrigFileAppNum = GlobalMod.appNumbers.appNumberImpulse And OrigFileVer <= 4) Then
            dataString = ""
            ' The key match ignores case and stops at the first match; the value is changed only
            ' when it is exactly '0', to 2 for Fathom or 3 for Impulse.
            For Each key2 In mvarSettingsData.Keys
                If ToUpperAFT(key2) = "ANALYSISTYPE" Then
                    dataString = key2
                    Exit For
                End If
            Next
            If dataString <> "" Then
                If mvarSettingsData(dataString) = "0" Then
                    If OrigFileAppNum = GlobalMod.appNumbers.appNumberFathom Then
                        mvarSettingsData(dataString) = ToSTR(2)
                    ElseIf OrigFileAppNum = GlobalMod.appNumbers.appNumberImpulse Then
                        mvarSettingsData(dataString) = ToSTR(3)
                    End If
                End If
            End If
        End If

        'older Impulse files: merge the scenario checklist flags into the stored checklist flags
        If OrigFileAppNum = GlobalMod.appNumbers.appNumberImpulse And OrigFileVer <= 4 Then
            DictionaryKey = ""
            ' The key match ignores case and the first matching key is used.
            For Each key2 In mvarSettingsData.Keys
                If ToUpperAFT(key2) = "CHECKLISTFLAGS" Then
                    DictionaryKey = key2
                    Exit For
                End If
            Next key2

            If DictionaryKey <> "" Then

                'read values stored in value list
                'there are actually 9 values
                ReDim statusFlagsAsArray(8)
                Call READMOD.GetIntArray(mvarSettingsData(DictionaryKey), 0, 6, statusFlagsAsArray, NumberValues, ErrLocation, False)
                If NumberValues > 0 Then Exit Sub

                'modify key entry for impulse with scenario setting flags array
                sb = New System.Text.StringBuilder
                ' Builds a nine-value list: entries 0 to 3 and entry 5 come from the stored flags,
                ' entries 4, 6 and 7 come from ScenarioChecklist, and the last entry takes stored
                ' flag 4, so that flag moves to the end.
                sb.Append(ToSTR(statusFlagsAsArray(0)))
                sb.Append(", " & ToSTR(statusFlagsAsArray(1)))
                sb.Append(", " & ToSTR(statusFlagsAsArray(2)))
                sb.Append(", " & ToSTR(statusFlagsAsArray(3)))
                sb.Append(", " & ToSTR(ScenarioChecklist(4)))
                sb.Append(", " & ToSTR(statusFlagsAsArray(5)))
                sb.Append(", " & ToSTR(ScenarioChecklist(6)))
                sb.Append(", " & ToSTR(ScenarioChecklist(7)))
                sb.Append(", " & ToSTR(statusFlagsAsArray(4)))
                mvarSettingsData(DictionaryKey) = sb.ToString
            End If
        End If

        ' Reached only when the method runs to its end; the Exit Sub after GetIntArray returns
        ' before this line and leaves ErrLocation set.
        ErrLocation = ""

    End Sub

#End Region

End Class
