' Holds per-scenario state for CScenario and turns the scenario's settings into key/value lines
' for the model file. Counts and indexed getters guard against lists that are Nothing or indexes
' out of range, returning 0 or an empty value; list items are 0-based and archive entries 1-based.
' The Update routines clear their dictionary and refill it from lines built by OutputDataLines or
' VRDataLines, or from the model's databases. Each line is compared with the same line built from
' the parent's data, so a child scenario keeps only its differences. The Write routines print a
' stored dictionary under a section header, the Read routines fill stored data back in, and the
' SameAsParent routines copy parent data into the live settings and the GSC manager. Under
' EXE_Mode many routines use On Error Resume Next, so a runtime error moves on to the next
' statement instead of raising.
Option Strict Off
Option Explicit On

Imports System.Drawing

Partial Friend Class CScenario

    ' Scenario state that Class_Initialize_Renamed sets and the scenario manager reads and writes.
    Friend DisconnectedFlag As Boolean 'the scenario no longer takes changes from its parent
    Friend ReadOnlyScenarioFlag As Integer '0 - editable, > 0 read only
    Friend ScenarioTypeFlag As Integer '1 - scenario whose transient output frequency is fixed at 1
    Friend OutputDisplayOrder As Integer 'position in the output scenario list, 0 - not set
    Friend OutputDisplayColor As Color
    Friend Notes As String
    Friend DoneFlag As Boolean 'used while the scenario tree is rebuilt
    Friend TreeNodeIndex As Integer
    Friend PrunedScenarioIndex As Integer
    Friend IncludeInBatchFile As Boolean
    Friend ScenarioDataSavedFlag As Boolean

    ' Copies of the junction and pipe data lists kept by GetDataToWriteToFile while the lists hold
    ' the full data for writing; ResetData puts them back.
    Friend mvarScenarioJctDataSaveList As New List(Of String)
    Friend mvarScenarioPipeDataSaveList As New List(Of String)

    ''' <summary>
    ''' Written only through the KBaseOutputFileName setter in this file, which keeps
    ''' mvarKBaseOutputFileNameFullPath in step with it.
    ''' </summary>
    Private mvarKBaseOutputFileName As String
    Private mvarKBaseOutputFileNameFullPath As String

    ''' <summary>
    ''' Name of the cost database (KBase) file of the scenario, kept in the model's folder; "None"
    ''' when there is none.
    ''' </summary>
    Friend Property KBaseOutputFileName() As String
        Get
            Return mvarKBaseOutputFileName
        End Get
        Set(value As String)
            ' VB string comparison treats Nothing and "" as equal, so swapping one for the other
            ' changes neither field. Setting the same name again also skips rebuilding the path.
            If value <> mvarKBaseOutputFileName Then
                mvarKBaseOutputFileName = value
                ' An empty or Nothing name clears the full path instead of passing an empty name
                ' to BuildFilePath.
                If String.IsNullOrEmpty(mvarKBaseOutputFileName) Then
                    mvarKBaseOutputFileNameFullPath = ""
                Else
                    ' The full path is recomputed only here, when the name changes; reading
                    ' KBaseOutputFileNameFullPath never rebuilds it.
                    mvarKBaseOutputFileNameFullPath = BuildFilePath(mvarKBaseOutputFileName, 7, 0)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Read-only: the only way to change it is to set KBaseOutputFileName.
    ''' </summary>
    Friend ReadOnly Property KBaseOutputFileNameFullPath() As String
        Get
            Return mvarKBaseOutputFileNameFullPath
        End Get
    End Property

    ''' <summary>
    ''' Plain pass-through to mvarScenarioOutputFileName; unlike KBaseOutputFileName, no derived
    ''' path is kept alongside it.
    ''' </summary>
    Friend Property ScenarioOutputFileName() As String
        Get
            Return mvarScenarioOutputFileName
        End Get
        Set(value As String)
            mvarScenarioOutputFileName = value
        End Set
    End Property

#Region "List counts"
    ''' <summary>
    ''' Reports 0 while the list is still Nothing, so callers may read the count before
    ''' ClearScenarioJctTagLists has created the list.
    ''' </summary>
    Friend ReadOnly Property NumScenarioJcts() As Integer
        Get
            If mvarScenarioJctDataList Is Nothing Then Return 0
            Return mvarScenarioJctDataList.Count
        End Get
    End Property

    Friend ReadOnly Property NumScenarioPipes() As Integer
        Get
            If mvarScenarioPipeDataList Is Nothing Then Return 0
            Return mvarScenarioPipeDataList.Count
        End Get
    End Property

    ''' <summary>
    ''' Counts the tag list of all junctions, which ClearScenarioJctTagTotals empties together with
    ''' the name and type lists.
    ''' </summary>
    Friend ReadOnly Property NumScenarioJctsTotal() As Integer
        Get
            If mvarScenarioJctTagsTotal Is Nothing Then Return 0
            Return mvarScenarioJctTagsTotal.Count
        End Get
    End Property

    Friend ReadOnly Property NumScenarioPipesTotal() As Integer
        Get
            If mvarScenarioPipeTagsTotal Is Nothing Then Return 0
            Return mvarScenarioPipeTagsTotal.Count
        End Get
    End Property

    ''' <summary>
    ''' ScenarioGroupDataLineTitle uses this count as its bound, so the title list is only read at
    ''' indexes that the line list also has.
    ''' </summary>
    Friend ReadOnly Property NumScenarioGroupDataLines() As Integer
        Get
            If mvarScenarioGroupDataLine Is Nothing Then Return 0
            Return mvarScenarioGroupDataLine.Count
        End Get
    End Property

    ''' <summary>
    ''' Shared by every dictionary-backed count below. A Nothing dictionary counts as 0, so the
    ''' Write routines exit early rather than print an empty section.
    ''' </summary>
    Private Function DictionaryCount(ByVal Data As Dictionary(Of String, String)) As Integer
        If Data Is Nothing Then Return 0
        Return Data.Count
    End Function

    Friend ReadOnly Property NumSysPropLines() As Integer
        Get
            Return DictionaryCount(mvarSysPropData)
        End Get
    End Property

    Friend ReadOnly Property NumSettingsLines() As Integer
        Get
            Return DictionaryCount(mvarSettingsData)
        End Get
    End Property

    Friend ReadOnly Property NumOutputLines() As Integer
        Get
            Return DictionaryCount(mvarOutputData)
        End Get
    End Property

    Friend ReadOnly Property NumTransientControlLines() As Integer
        Get
            Return DictionaryCount(mvarTransientControlData)
        End Get
    End Property

    Friend ReadOnly Property NumOptCtrlLines() As Integer
        Get
            Return DictionaryCount(mvarOptCtrlData)
        End Get
    End Property

    Friend ReadOnly Property NumDBConnectionLines() As Integer
        Get
            Return DictionaryCount(mvarDBConnection)
        End Get
    End Property

    Friend ReadOnly Property NumVRLines() As Integer
        Get
            Return DictionaryCount(mvarVRData)
        End Get
    End Property

    Friend ReadOnly Property NumGSCCtrlLines() As Integer
        Get
            Return DictionaryCount(mvarGSCCtrlData)
        End Get
    End Property

    Friend ReadOnly Property NumCostSettingsLines() As Integer
        Get
            Return DictionaryCount(mvarCostSettingsData)
        End Get
    End Property

    Friend ReadOnly Property NumExcelExportApplyLines() As Integer
        Get
            Return DictionaryCount(mvarExcelExportApplyData)
        End Get
    End Property
#End Region

#Region "List items"
    ''' <summary>
    ''' Data line of a junction of the scenario (0-based): from the full list built by
    ''' SetFullDataStrings when FromTotal is set, else from the scenario's own changes.
    ''' </summary>
    Friend ReadOnly Property ScenarioJctListData(ByVal Index As Integer, ByVal FromTotal As Boolean) As String
        Get
            ' With EXE_Mode on, a runtime error in the bound checks or the list access skips to
            ' the next statement, so the getter can fall through to the final Return "".
            If EXE_Mode Then On Error Resume Next
            If FromTotal Then
                ' Index is 0-based. For a total list of 3 lines, indexes 0 to 2 return a line, and
                ' 3 or -1 return "".
                If Index >= 0 And Index < mvarScenarioJctDataTotal.Count Then Return mvarScenarioJctDataTotal(Index)
            Else
                ' The own-changes list is bounded by NumScenarioJcts, which also treats a Nothing
                ' list as empty.
                If Index >= 0 And Index < NumScenarioJcts Then Return mvarScenarioJctDataList(Index)
            End If
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' Same rules as ScenarioJctListData, applied to the pipe lists.
    ''' </summary>
    Friend ReadOnly Property ScenarioPipeListData(ByVal Index As Integer, ByVal FromTotal As Boolean) As String
        Get
            If EXE_Mode Then On Error Resume Next
            If FromTotal Then
                If Index >= 0 And Index < mvarScenarioPipeDataTotal.Count Then Return mvarScenarioPipeDataTotal(Index)
            Else
                If Index >= 0 And Index < NumScenarioPipes Then Return mvarScenarioPipeDataList(Index)
            End If
            Return ""
        End Get
    End Property

    Friend ReadOnly Property ScenarioGroupDataLineTitle(Index As Integer) As String
        Get
            If EXE_Mode Then On Error Resume Next
            ' Bounded by the count of group data lines, not of titles, so the title list must be
            ' at least as long as the line list.
            If Index >= 0 And Index < NumScenarioGroupDataLines Then
                Return mvarScenarioGroupDataLineTitle(Index)
            Else
                Return ""
            End If
        End Get
    End Property
#End Region

#Region "Archives"
    ''' <summary>
    ''' Archive counts are plain fields; the archive getters below use them as 1-based upper bounds.
    ''' </summary>
    Friend ReadOnly Property NumArchiveSets() As Integer
        Get
            Return mvarNumArchiveSets
        End Get
    End Property

    Friend ReadOnly Property NumArchiveJcts() As Integer
        Get
            Return mvarNumArchiveJcts
        End Get
    End Property

    Friend ReadOnly Property NumArchivePipes() As Integer
        Get
            Return mvarNumArchivePipes
        End Get
    End Property

    Friend ReadOnly Property JctArchiveData(JctPointer As Integer, ArchiveNum As Integer) As String
        Get
            ' Both indexes are 1-based and checked against the archive counts. Out of range, the
            ' getter reaches End Get without a Return and so gives Nothing, not "". For example,
            ' with 2 archive sets, ArchiveNum 3 gives Nothing.
            If JctPointer > 0 And JctPointer <= mvarNumArchiveJcts And ArchiveNum > 0 And ArchiveNum <= mvarNumArchiveSets Then Return mvarJctArchiveData(JctPointer, ArchiveNum)
        End Get
    End Property

    Friend ReadOnly Property PipeArchiveData(PipePointer As Integer, ArchiveNum As Integer) As String
        Get
            If PipePointer > 0 And PipePointer <= mvarNumArchivePipes And ArchiveNum > 0 And ArchiveNum <= mvarNumArchiveSets Then Return mvarPipeArchiveData(PipePointer, ArchiveNum)
        End Get
    End Property

    Friend ReadOnly Property GeneralDataArchive(ArchiveNum As Integer) As String
        Get
            ' Same 1-based check as above; ArchiveNum 0 gives Nothing.
            If ArchiveNum > 0 And ArchiveNum <= mvarNumArchiveSets Then Return mvarGeneralDataArchive(ArchiveNum)
        End Get
    End Property

    Friend ReadOnly Property SpecialValveChange(ArchiveNum As Integer) As String
        Get
            If ArchiveNum > 0 And ArchiveNum <= mvarNumArchiveSets Then Return mvarSpecialValveChange(ArchiveNum)
        End Get
    End Property
#End Region

#Region "Tag lists"
    ''' <summary>Empties the junction tag and data lists of the scenario's own changes.</summary>
    Friend Sub ClearScenarioJctTagLists()
        ' Both lists are created if missing, so after this call the count properties and
        ' ScenarioJctListData see an empty list rather than Nothing.
        If mvarScenarioJctTagsList Is Nothing Then mvarScenarioJctTagsList = New List(Of Integer)
        If mvarScenarioJctDataList Is Nothing Then mvarScenarioJctDataList = New List(Of String)
        mvarScenarioJctTagsList.Clear()
        mvarScenarioJctDataList.Clear()
    End Sub

    Friend Sub ClearScenarioPipeTagLists()
        ' Same as the junction version: both pipe lists exist and are empty afterwards.
        If mvarScenarioPipeTagsList Is Nothing Then mvarScenarioPipeTagsList = New List(Of Integer)
        If mvarScenarioPipeDataList Is Nothing Then mvarScenarioPipeDataList = New List(Of String)
        mvarScenarioPipeTagsList.Clear()
        mvarScenarioPipeDataList.Clear()
    End Sub

    ''' <summary>Empties the list of every junction (tag, name, type) the scenario holds.</summary>
    Friend Sub ClearScenarioJctTagTotals()
        ' Junction totals keep three lists (tag, name, type) against the pipes' two; each is
        ' created if Nothing and then emptied.
        If mvarScenarioJctTagsTotal Is Nothing Then mvarScenarioJctTagsTotal = New List(Of Integer)
        If mvarScenarioJctNameTotal Is Nothing Then mvarScenarioJctNameTotal = New List(Of String)
        If mvarScenarioJctTypeTotal Is Nothing Then mvarScenarioJctTypeTotal = New List(Of Integer)
        mvarScenarioJctTagsTotal.Clear()
        mvarScenarioJctNameTotal.Clear()
        mvarScenarioJctTypeTotal.Clear()
    End Sub

    Friend Sub ClearScenarioPipeTagTotals()
        If mvarScenarioPipeTagsTotal Is Nothing Then mvarScenarioPipeTagsTotal = New List(Of Integer)
        If mvarScenarioPipeNameTotal Is Nothing Then mvarScenarioPipeNameTotal = New List(Of String)
        mvarScenarioPipeTagsTotal.Clear()
        mvarScenarioPipeNameTotal.Clear()
    End Sub
#End Region

#Region "Saved results and settings"
    ' Set when the scenario's file data is empty (nothing stored for the scenario yet).
    Friend EmptyScenarioFile As Boolean

    ''' <summary>Puts the GSC variable results of archive set ArchiveNum back into the GSC manager.</summary>
    Friend Sub UnarchiveGSCVariableData(ByVal ArchiveNum As Integer)
        If EXE_Mode Then On Error Resume Next
        Dim I As Integer
        ' ArchiveNum must be 1 to the number of archive sets; anything else returns without
        ' touching the GSC manager.
        If ArchiveNum < 1 Or ArchiveNum > mvarNumArchiveSets Then Exit Sub
        ' Stops at the smaller of the archived and current variable counts. With 5 archived and 3
        ' in the manager, only variables 1 to 3 are restored; with 3 archived and 5 in the
        ' manager, variables 4 and 5 keep their present output.
        For I = 1 To System.Math.Min(mvarNumArchiveGSCVariables, GSCManager.NumVariables)
            GSCManager.VariableObj(I).UnarchiveOutput(mvarGSCVariableArchiveData(I, ArchiveNum))
        Next I
    End Sub

    ''' <summary>Puts the GSC goal results of archive set ArchiveNum back into the GSC manager.</summary>
    Friend Sub UnarchiveGSCGoalData(ByVal ArchiveNum As Integer)
        If EXE_Mode Then On Error Resume Next
        Dim I As Integer
        If ArchiveNum < 1 Or ArchiveNum > mvarNumArchiveSets Then Exit Sub
        ' Goals follow the same limit: only goals present both in the archive and in the manager
        ' are restored.
        For I = 1 To System.Math.Min(mvarNumArchiveGSCGoals, GSCManager.NumGoals)
            GSCManager.GoalObj(I).UnarchiveOutput(mvarGSCGoalArchiveData(I, ArchiveNum))
        Next I
    End Sub

    ''' <summary>A renamed group keeps its place in the fluid groups applied to the scenario and its parent.</summary>
    Friend Sub ChangeFluidGroupsOnGroupRename(ByRef OldName As String, ByRef NewName As String)
        If EXE_Mode Then On Error Resume Next
        Dim Groups As CDynArray
        Dim I As Integer
        ' The array literal lets one loop walk both the scenario's and the parent's applied
        ' groups; a Nothing array is skipped.
        For Each Groups In New CDynArray() {ScenarioFluidGroupApplied, mvarParentFluidGroupApplied}
            If Groups IsNot Nothing Then
                For I = 1 To Groups.NumElements
                    ' Elements are 1-based, and every matching element is replaced, not just the
                    ' first.
                    If CStr(Groups(I)) = OldName Then Groups(I) = NewName
                Next I
            End If
        Next
    End Sub

    ''' <summary>
    ''' Reads the archived sizing results of the pipes (the lines WriteScenarioArchiveOptPipeData
    ''' writes). Returns 0, or -1 when the count line cannot be read.
    ''' </summary>
    Friend Function ReadScenarioArchiveOptPipeData(ByRef FileNum As Integer) As Integer
        If EXE_Mode Then On Error Resume Next
        Dim NumLines, I, j As Integer
        Dim sdata As String

        ' 0 is set first, so every path except the count failure returns success.
        ReadScenarioArchiveOptPipeData = 0
        Call READMOD.NEWReadNumberOfItems(FileNum, "NumberOfArchiveOptPipes", mvarNumArchiveOptPipes, NumLines, False)
        ' A non-zero NumLines from NEWReadNumberOfItems is taken as failure. Nothing further is
        ' read from FileNum, and the archive array is left as it was.
        If NumLines <> 0 Then
            ReadScenarioArchiveOptPipeData = -1
            Exit Function
        End If

        ' Sized from the count just read and the existing mvarNumArchiveSets, so the archive sets
        ' must be known before this is called. Index 0 in each dimension stays unused.
        ReDim mvarOptPipeArchiveData(mvarNumArchiveOptPipes, mvarNumArchiveSets)
        ' Set-major order: the file holds all pipes of set 1, then all pipes of set 2. With 2 sets
        ' and 3 pipes, six lines are read, and the fourth is pipe 1 of set 2.
        For I = 1 To mvarNumArchiveSets
            For j = 1 To mvarNumArchiveOptPipes
                sdata = NewLineInput(FileNum)
                ' Surrounding spaces are trimmed from each stored line.
                mvarOptPipeArchiveData(j, I) = sdata.Trim()
            Next j
        Next I
    End Function

    ''' <summary>
    ''' Reads the scenario's transient control section ("[TRANSIENT CONTROL]" for the base scenario,
    ''' else "[TRANSIENT CONTROL -- SCENARIO #n -- name]") into its stored lines.
    ''' </summary>
    Friend Sub ReadScenarioTransientControl(ByRef FileNum As Integer, ByRef ScenarioNum As Integer, ByRef ErrLocation As String)
        If EXE_Mode Then On Error Resume Next
        Dim Terminate As Integer

        ' ErrLocation names this section while reading. If an exception leaves the sub early, it
        ' stays set for the caller; it is cleared at the normal end.
        ErrLocation = "Scenario Transient Control"
        Terminate = 0
        ' The base scenario tries the plain header first and falls back to the numbered header
        ' only when Terminate is still 0. Other scenarios look only for the numbered header, which
        ' embeds ScenarioNum and Me.Name, so both must match what WriteScenarioTransientControl
        ' wrote.
        If ScenarioNum = 1 Then
            NEWLoadHeadingData(FileNum, "[TRANSIENT CONTROL]", Terminate, False, False, True)
            If Terminate = 0 Then
                NEWLoadHeadingData(FileNum, "[TRANSIENT CONTROL -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Me.Name & "]", Terminate, True, False, False)
            End If
        Else
            NEWLoadHeadingData(FileNum, "[TRANSIENT CONTROL -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Me.Name & "]", Terminate, True, False, False)
        End If
        ' Stored lines are moved into mvarTransientControlData only when a heading was loaded;
        ' otherwise the dictionary is left as it was.
        If Terminate > 0 Then
            ReturnLinesStoredAsDictionary(mvarTransientControlData)
        End If
        ErrLocation = ""
    End Sub

    ''' <summary>
    ''' Rebuilds the stored database connection lines ("Number of Databases", "Database1" ...) from
    ''' the model's non-static databases, as BuildDBConnects reads them: only connections that
    ''' differ from the parent's, plus a deleted marker for each parent connection the scenario
    ''' no longer has; every connection for the base scenario, a disconnected scenario or a forced
    ''' full build.
    ''' </summary>
    Friend Sub UpdateCurrentScenarioDBConnections(Optional ByRef ForceFullBuild As Boolean = False)
        If EXE_Mode Then On Error Resume Next
        Dim XBuild As Boolean
        Dim Loc, I, NumLines As Integer
        Dim DBStr As String
        Dim Found As Boolean
        Dim Lines As New List(Of String)

        ' Cleared first, so when no line qualifies the dictionary ends empty, with no count line
        ' at all.
        mvarDBConnection.Clear()
        ' A full build happens for a forced call, a disconnected scenario or the scenario at index
        ' 1. In that case every non-static database is written and no deleted markers are added.
        XBuild = ForceFullBuild Or DisconnectedFlag Or ScenarioMgr.GetScenarioIndex(FullPath) = 1

        ' Databases 1 to NumStaticDatabases are skipped; only those after them are stored with the
        ' scenario.
        For Loc = COMPDATA.NumStaticDatabases + 1 To COMPDATA.NumDatabases
            DBStr = COMPDATA.DatabaseObj(Loc).BuildDBString()
            Found = False
            If Not XBuild Then
                For I = 1 To mvarNumParentDBConnects
                    ' Matched by the whole database string, so a connection is left out only if
                    ' the parent has one identical in every field.
                    If mvarParentDBObjs(I).BuildDBString() = DBStr Then
                        Found = True
                        Exit For
                    End If
                Next I
            End If
            If Not Found Then Lines.Add(DBStr)
        Next Loc

        If Not XBuild Then
            ' Deletion is judged by Description alone. For example, if the parent has a database
            ' described X and the scenario changed its settings but kept X, the first loop adds
            ' the new string and no deleted marker is added here; if X is gone, DeletedDBString of
            ' the parent's X is added.
            For I = 1 To mvarNumParentDBConnects
                Found = False
                For Loc = COMPDATA.NumStaticDatabases + 1 To COMPDATA.NumDatabases
                    If COMPDATA.DatabaseObj(Loc).Description = mvarParentDBObjs(I).Description Then
                        Found = True
                        Exit For
                    End If
                Next Loc
                If Not Found Then Lines.Add(DeletedDBString(mvarParentDBObjs(I)))
            Next I
        End If

        If Lines.Count = 0 Then Exit Sub
        ' Keys are 1-based: two lines give "Number of Databases"=2, then "Database1" and
        ' "Database2" in the order the lines were collected.
        mvarDBConnection.Add("Number of Databases", ToSTR(Lines.Count))
        For NumLines = 1 To Lines.Count
            mvarDBConnection.Add("Database" & ToSTR(NumLines), Lines(NumLines - 1))
        Next NumLines
    End Sub

    ''' <summary>
    ''' The database string with a negative connection count and no connections, which
    ''' CDatabaseObject.ParseDBInfo reads as a deleted connection.
    ''' </summary>
    Private Function DeletedDBString(ByVal DBObj As CDatabaseObject) As String
        ' The string starts with a connection count followed by two integer fields per connection;
        ' these are read off only to move IPos past them.
        Dim Full As String = DBObj.BuildDBString()
        Dim IPos As Integer = 1
        Dim NumConn, Dummy, ErrFlag, I As Integer
        GetIntegerData(Full, IPos, sepTypeEnum.SepTypeComma, NumConn, ErrFlag)
        ' For example, a leading count of 2 means four more integer fields are read and dropped,
        ' leaving IPos at the first character after them.
        For I = 1 To 2 * NumConn
            GetIntegerData(Full, IPos, sepTypeEnum.SepTypeComma, Dummy, ErrFlag)
        Next I
        ' IPos is 1-based, hence the -1 for Substring. The rest of the string after the connection
        ' fields is kept, now behind a count of -1.
        Return "-1," & Full.Substring(IPos - 1)
    End Function

    ''' <summary>
    ''' Gives the scenario its parent's goal seek and control settings, variables and goals, and
    ''' applies them to the GSC manager. SelectType returns 0: variables, goals and parameters all
    ''' changed and are to be reloaded.
    ''' </summary>
    Friend Sub SetGSCSameAsParent(ByRef SelectType As Integer)
        If EXE_Mode Then On Error Resume Next
        Dim i, Index As Integer

        ' Both the scenario's stored copy and the live GSCData are filled from the parent's
        ' settings.
        ScenarioGSCCtrl.CopyMeFrom(mvarParentGSCCtrl)
        GSCData.CopyMeFrom(mvarParentGSCCtrl)
        ScenarioGSCVariables.CopyArrayFrom(mvarParentGSCVariables)
        ScenarioGSCGoals.CopyArrayFrom(mvarParentGSCGoals)

        With GSCManager
            ' Every variable is switched off first, so only IDs in the copied list end up applied.
            ' An ID the manager no longer has (index 0 or less) is skipped.
            For i = 1 To .NumVariables
                .VariableObj(i).Apply = False
            Next i
            For i = 1 To ScenarioGSCVariables.NumElements
                Index = .GetVariableIndexFromID(CInt(ScenarioGSCVariables.Element(i)))
                If Index > 0 Then .VariableObj(Index).Apply = True
            Next i
            ' Goals are reset the same way: all off, then only those whose IDs are in the copied
            ' goal list are switched on.
            For i = 1 To .NumGoals
                .GoalObj(i).Apply = False
            Next i
            For i = 1 To ScenarioGSCGoals.NumElements
                Index = .GetGoalIndexFromID(CInt(ScenarioGSCGoals.Element(i)))
                If Index > 0 Then .GoalObj(Index).Apply = True
            Next i
        End With
        SelectType = 0
    End Sub
#End Region

    ''' <summary>
    ''' Writes the stored transient control lines under "[TRANSIENT CONTROL]" for the base scenario,
    ''' else "[TRANSIENT CONTROL -- SCENARIO #n -- name]", as ReadScenarioTransientControl reads them.
    ''' </summary>
    Friend Sub WriteScenarioTransientControl(ByRef FileNum As Integer, ByRef ScenarioNum As Integer)
        Dim SectionHeader As String
        Dim kvPair As KeyValuePair(Of String, String)

        If EXE_Mode Then On Error Resume Next

        ' Nothing is printed, not even the header, when no lines are stored.
        If NumTransientControlLines = 0 Then Exit Sub

        If ScenarioNum = 1 Then
            SectionHeader = "[TRANSIENT CONTROL]"
        Else
            SectionHeader = "[TRANSIENT CONTROL -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Name & "]"
        End If

        ' A blank line precedes each section header. Each pair is then written as key=value, in
        ' the dictionary's enumeration order.
        PrintLine(FileNum, "")
        PrintLine(FileNum, SectionHeader)

        For Each kvPair In mvarTransientControlData
            PrintLine(FileNum, kvPair.Key & "=" & kvPair.Value)
        Next kvPair

    End Sub

    ''' <summary>
    ''' Writes the stored cost settings lines under "[COST SETTINGS]" for the base scenario,
    ''' else "[COST SETTINGS -- SCENARIO #n -- name]", as ReadScenarioCostSettings reads them.
    ''' </summary>
    Friend Sub WriteScenarioCostSettings(ByRef FileNum As Integer, ByRef ScenarioNum As Integer)
        Dim SectionHeader As String
        Dim kvPair As KeyValuePair(Of String, String)

        If EXE_Mode Then On Error Resume Next

        ' Same layout as WriteScenarioTransientControl; an empty dictionary writes no section.
        If NumCostSettingsLines = 0 Then Exit Sub

        If ScenarioNum = 1 Then
            SectionHeader = "[COST SETTINGS]"
        Else
            SectionHeader = "[COST SETTINGS -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Name & "]"
        End If

        PrintLine(FileNum, "")
        PrintLine(FileNum, SectionHeader)

        For Each kvPair In mvarCostSettingsData
            PrintLine(FileNum, kvPair.Key & "=" & kvPair.Value)
        Next kvPair

    End Sub

    ''' <summary>
    ''' Rebuilds the stored output lines from ScenarioOutputData and the junction deltas, with the
    ''' keys and value forms BuildOutputData and BuildOutputDataAndJctDeltas read: the base scenario
    ''' or a forced full build stores every line, other scenarios only lines that differ from the
    ''' parent's.
    ''' </summary>
    Friend Sub UpdateCurrentScenarioOutputData(Optional ByRef ForceFullBuild As Boolean = False)
        If EXE_Mode Then On Error Resume Next

        Dim XBuild As Boolean
        Dim ScenarioLines As Dictionary(Of String, String)
        Dim ParentLines As Dictionary(Of String, String)
        Dim ParentValue As String = ""

        ' Cleared first, so a child scenario whose settings all match the parent's ends with no
        ' output lines.
        mvarOutputData.Clear()

        XBuild = False
        ' Unlike UpdateCurrentScenarioDBConnections, DisconnectedFlag does not force a full build
        ' here; only index 1 or ForceFullBuild does.
        If ScenarioMgr.GetScenarioIndex(FullPath) = 1 Then
            XBuild = True
        ElseIf ForceFullBuild = True Then
            XBuild = True
        End If

        ' Both sides are built by the same OutputDataLines, so the keys line up and only the
        ' values need comparing.
        ScenarioLines = OutputDataLines(ScenarioOutputData, NumScenarioJctDeltas, ScenarioJctDeltas)
        ParentLines = OutputDataLines(mvarParentOutputData, NumParentJctDeltas, ParentJctDeltas)

        For Each kvPair As KeyValuePair(Of String, String) In ScenarioLines
            ' A line is kept when a full build is on, the parent lacks the key, or the values
            ' differ. For example, parent Digits=4 with scenario Digits=4 is dropped, while
            ' scenario Digits=5 is stored. Keys only the parent has are not recorded: if only the
            ' parent has deltas, the differing "Num Jct Deltas"=0 line records that.
            If XBuild = True OrElse Not ParentLines.TryGetValue(kvPair.Key, ParentValue) OrElse ParentValue <> kvPair.Value Then
                mvarOutputData.Add(kvPair.Key, kvPair.Value)
            End If
        Next kvPair

    End Sub

    ''' <summary>
    ''' The output section's lines for one set of output settings, in reading order.
    ''' </summary>
    Private Function OutputDataLines(ByRef LocalOutputUDT As OutputStyle, ByVal NumDeltas As Integer, ByRef DeltaArray() As JctDeltaType) As Dictionary(Of String, String)
        If EXE_Mode Then On Error Resume Next

        ' Each key is added once; Dictionary.Add raises on a repeated key, so any new line needs a
        ' key not already used in this function.
        Dim Lines As New Dictionary(Of String, String)
        Dim I As Integer
        Dim S As String

        With LocalOutputUDT
            ' Only these nine tables are written here. The pipe and junction transient and slurry
            ' orders that SetOutputDataSameAsParent copies are not part of these lines.
            AddOutputTableLines(Lines, "Pipe Data", .NumPipeParamsUsed, .DisplayOrderPipe)
            AddOutputTableLines(Lines, "Junction Data", .NumJctParamsUsed, .DisplayOrderJct)
            AddOutputTableLines(Lines, "Pump Summary", .NumPumpSumParamsUsed, .DisplayOrderPumpSum)
            AddOutputTableLines(Lines, "Valve Summary", .NumValveSumParamsUsed, .DisplayOrderValveSum)
            AddOutputTableLines(Lines, "Hex Summary", .NumHexSumParamsUsed, .DisplayOrderHexSum)
            AddOutputTableLines(Lines, "Tank Summary", .NumTankSumParamsUsed, .DisplayOrderTankSum)
            AddOutputTableLines(Lines, "Pipe Sizing", .NumPipeOptParamsUsed, .DisplayOrderPipeOpt)
            AddOutputTableLines(Lines, "Pipe HT Data", .NumPipeHTParamsUsed, .DisplayOrderPipeHT)
            AddOutputTableLines(Lines, "Cost Report", .NumCostReportParamsUsed, .DisplayOrderCostReport)

            Lines.Add("Show Optimized Only", ToSTR(.ShowOptOnly))
            Lines.Add("Highlight Optimized", ToSTR(.HighlightOpt))
            Lines.Add("Dont Show Zero Cost", ToSTR(.DontShowZeroCost))
            Lines.Add("Group Pipe Costs", ToSTR(.GroupPipeCosts))
            Lines.Add("Show Subtotals Only", ToSTR(.ShowSubTotalsOnly))
            Lines.Add("Unit Style", ToSTR(.UnitStyle))
            Lines.Add("SubtotalNumDecimal", ToSTR(.SubtotalNumDecimal))
            Lines.Add("ItemsNumDecimal", ToSTR(.ItemsNumDecimal))

            ' Positional, as SaveOutputPref writes it: seven empty fields, the flags at 8 to 13, an
            ' empty fourteenth field and ShowThreeWayValves at 15.
            S = ",,,,,,,"
            S = S & ToSTR(.BalanceDetail) & ","
            S = S & ToSTR(.ShowControlValves) & ","
            S = S & ToSTR(.ShowReliefValves) & ","
            S = S & ToSTR(.ShowCheckValves) & ","
            S = S & ToSTR(.ShowRegularValves) & ","
            S = S & ToSTR(.DetailedOptControls) & ","
            S = S & ","
            S = S & ToSTR(.ShowThreeWayValves)
            ' For example, with all six flags 0 and ShowThreeWayValves 1, the stored value is
            ' ",,,,,,,0,0,0,0,0,0,,1".
            Lines.Add("General Section Options", S)

            Lines.Add("Wrap Headers", ToSTR(.WrapHeaders))
            Lines.Add("Digits", ToSTR(.Digits))
            Lines.Add("Use Exponential", ToSTR(.Exponential))
            Lines.Add("Column Alignment", ToSTR(.DecAlign))
            Lines.Add("Magnitude Limit", ToSTR(.Limit))
            Lines.Add("Output To Printer", ToSTR(.OutputToPrinter))
            Lines.Add("Output To File", ToSTR(.OutputToFile))
            Lines.Add("Auto Transfer Results", ToSTR(.AutoTransfer))
            Lines.Add("Transfer Valve State", ToSTR(.XferValveState))
            Lines.Add("Save Model After Transfer", ToSTR(.SaveModel))
            Lines.Add("Analysis Title", .Title)
            Lines.Add("Analysis Reference", RemoveNotesCRLF(.OutputReference))
            Lines.Add("TimeFormat", .TimeFormat)
            Lines.Add("MultiScenOutput", ToSTR(.MultiScenDisplay))
            Lines.Add("DAReverseColors", CBooleanWrite(.DesignAlertReverseColors))
            ' Colours are stored as OLE colour integers through ColorTranslator.ToOle.
            Lines.Add("DABackColor", ToSTR(System.Drawing.ColorTranslator.ToOle(.DesignAlertBackColor)))
            Lines.Add("DAForeColor", ToSTR(System.Drawing.ColorTranslator.ToOle(.DesignAlertForeColor)))
            Lines.Add("GridHeaderColor", ToSTR(System.Drawing.ColorTranslator.ToOle(.HeaderColor)))
            Lines.Add("GridFixedColumnColor", ToSTR(System.Drawing.ColorTranslator.ToOle(.FixedColColor)))
            Lines.Add("ShowGridsBW", CBooleanWrite(.ShowGridsBW))
            Lines.Add("ShowResultsDiagCol", ToSTR(.ShowResultsDiagCol))
            Lines.Add("NFPAGroupName", RemoveFluidComma(.NFPAGroupName, "", True))
        End With

        'Jct Deltas
        Lines.Add("Num Jct Deltas", ToSTR(NumDeltas))
        ' "Num Jct Deltas" is always present. The four parallel lines follow only when there is at
        ' least one delta, so with 0 the reader sees just the count.
        If NumDeltas > 0 Then
            Dim TypeLine As String = "", UnitsLine As String = "", UpLine As String = "", DownLine As String = ""
            ' DeltaArray is read from index 1. For example, two deltas give a type line of two
            ' comma-separated DeltaType values, and the units, upstream and downstream lines hold
            ' two fields each, in the same order.
            For I = 1 To NumDeltas
                If I > 1 Then
                    TypeLine = TypeLine & ","
                    UnitsLine = UnitsLine & ","
                    UpLine = UpLine & ","
                    DownLine = DownLine & ","
                End If
                TypeLine = TypeLine & ToSTR(DeltaArray(I).DeltaType)
                UnitsLine = UnitsLine & DeltaArray(I).JctDeltaUnits
                UpLine = UpLine & ToSTR(DeltaArray(I).UpJct)
                DownLine = DownLine & ToSTR(DeltaArray(I).DownJct)
            Next I
            Lines.Add("Jct Delta Type", TypeLine)
            Lines.Add("Jct Delta Units", UnitsLine)
            Lines.Add("Jct Delta Upstream", UpLine)
            Lines.Add("Jct Delta Downstream", DownLine)
        End If

        OutputDataLines = Lines
    End Function

    ''' <summary>Adds a report table's "... Order" and "... Units" lines, paired by position.</summary>
    Private Sub AddOutputTableLines(ByVal Lines As Dictionary(Of String, String), ByVal TableName As String, ByVal NumUsed As Integer, ByRef DisplayOrder() As OutputDisplayStruct)
        Dim I As Integer
        Dim OrderLine As String = ""
        Dim UnitsLine As String = ""
        ' NumUsed 0 still adds both keys with empty values, so a table's keys are present whether
        ' or not it has parameters.
        For I = 1 To NumUsed
            If I > 1 Then
                OrderLine = OrderLine & ","
                UnitsLine = UnitsLine & ","
            End If
            ' DisplayOrder is read from index 1, so entry 0 is never written. For example, two
            ' parameters with IDs 7 and 9 give Order "7,9" and a Units line with two fields.
            OrderLine = OrderLine & ToSTR(DisplayOrder(I).ParamID)
            UnitsLine = UnitsLine & DisplayOrder(I).OutputDisplayUnits
        Next I
        Lines.Add(TableName & " Order", OrderLine)
        Lines.Add(TableName & " Units", UnitsLine)
    End Sub

    ''' <summary>
    ''' Sets one group of the current output settings (OutputData, JctDeltas) back to the parent
    ''' scenario's. SelectType follows the output control's menu: 1 pipe, 2 junction, 3 pipe
    ''' transient, 4 junction transient, 5 pump, 6 valve, 7 heat exchanger and 8 tank summaries,
    ''' 9 pipe sizing, 10 cost report, 11 general sections, 12 format and action, 13 junction
    ''' deltas, 14 slurry; 0 copies everything.
    ''' </summary>
    Friend Sub SetOutputDataSameAsParent(ByRef SelectType As Integer)
        If EXE_Mode Then On Error Resume Next

        Dim I As Integer

        With mvarParentOutputData
            Select Case SelectType
                Case 0
                    OutputData.CopyMeFrom(mvarParentOutputData)
                    ' Set after CopyMeFrom, so the flag is True whatever value the copy brought
                    ' over.
                    OutputData.NeedToCheckChildOutput = True
                Case 1
                    ' Each table case copies the count and a fresh array from CopyDisplayOrder, so
                    ' the scenario holds its own array object rather than the parent's.
                    OutputData.NumPipeParamsUsed = .NumPipeParamsUsed
                    OutputData.DisplayOrderPipe = CopyDisplayOrder(.DisplayOrderPipe, .NumPipeParamsUsed)
                Case 2
                    OutputData.NumJctParamsUsed = .NumJctParamsUsed
                    OutputData.DisplayOrderJct = CopyDisplayOrder(.DisplayOrderJct, .NumJctParamsUsed)
                Case 3
                    OutputData.NumPipeTransParamsUsed = .NumPipeTransParamsUsed
                    OutputData.DisplayOrderPipeTrans = CopyDisplayOrder(.DisplayOrderPipeTrans, .NumPipeTransParamsUsed)
                Case 4
                    OutputData.NumJctTransParamsUsed = .NumJctTransParamsUsed
                    OutputData.DisplayOrderJctTrans = CopyDisplayOrder(.DisplayOrderJctTrans, .NumJctTransParamsUsed)
                Case 5
                    OutputData.NumPumpSumParamsUsed = .NumPumpSumParamsUsed
                    OutputData.DisplayOrderPumpSum = CopyDisplayOrder(.DisplayOrderPumpSum, .NumPumpSumParamsUsed)
                Case 6
                    OutputData.NumValveSumParamsUsed = .NumValveSumParamsUsed
                    OutputData.DisplayOrderValveSum = CopyDisplayOrder(.DisplayOrderValveSum, .NumValveSumParamsUsed)
                Case 7
                    OutputData.NumHexSumParamsUsed = .NumHexSumParamsUsed
                    OutputData.DisplayOrderHexSum = CopyDisplayOrder(.DisplayOrderHexSum, .NumHexSumParamsUsed)
                Case 8
                    OutputData.NumTankSumParamsUsed = .NumTankSumParamsUsed
                    OutputData.DisplayOrderTankSum = CopyDisplayOrder(.DisplayOrderTankSum, .NumTankSumParamsUsed)
                Case 9
                    OutputData.NumPipeOptParamsUsed = .NumPipeOptParamsUsed
                    OutputData.DisplayOrderPipeOpt = CopyDisplayOrder(.DisplayOrderPipeOpt, .NumPipeOptParamsUsed)
                Case 10
                    OutputData.NumCostReportParamsUsed = .NumCostReportParamsUsed
                    OutputData.DisplayOrderCostReport = CopyDisplayOrder(.DisplayOrderCostReport, .NumCostReportParamsUsed)
                    ' Case 10 also copies the cost report flags that OutputDataLines writes next
                    ' to the Cost Report lines.
                    OutputData.ShowOptOnly = .ShowOptOnly
                    OutputData.HighlightOpt = .HighlightOpt
                    OutputData.DontShowZeroCost = .DontShowZeroCost
                    OutputData.GroupPipeCosts = .GroupPipeCosts
                    OutputData.ShowSubTotalsOnly = .ShowSubTotalsOnly
                    OutputData.UnitStyle = .UnitStyle
                    OutputData.SubtotalNumDecimal = .SubtotalNumDecimal
                    OutputData.ItemsNumDecimal = .ItemsNumDecimal
                Case 11
                    OutputData.BalanceDetail = .BalanceDetail
                    OutputData.ShowControlValves = .ShowControlValves
                    OutputData.ShowReliefValves = .ShowReliefValves
                    OutputData.ShowCheckValves = .ShowCheckValves
                    OutputData.ShowRegularValves = .ShowRegularValves
                    OutputData.DetailedOptControls = .DetailedOptControls
                    OutputData.ShowThreeWayValves = .ShowThreeWayValves
                Case 12
                    OutputData.WrapHeaders = .WrapHeaders
                    OutputData.Digits = .Digits
                    OutputData.Exponential = .Exponential
                    OutputData.DecAlign = .DecAlign
                    OutputData.Limit = .Limit
                    OutputData.OutputToPrinter = .OutputToPrinter
                    OutputData.OutputToFile = .OutputToFile
                    OutputData.AutoTransfer = .AutoTransfer
                    OutputData.XferValveState = .XferValveState
                    OutputData.SaveModel = .SaveModel
                    OutputData.TimeFormat = .TimeFormat
                ' SelectType 13 matches no case in this Select and is handled only by the block
                ' after it; Case 14 copies both slurry tables.
                Case 14
                    OutputData.NumSlurryParamsUsed = .NumSlurryParamsUsed
                    OutputData.DisplayOrderSlurry = CopyDisplayOrder(.DisplayOrderSlurry, .NumSlurryParamsUsed)
                    OutputData.NumSlurryTransParamsUsed = .NumSlurryTransParamsUsed
                    OutputData.DisplayOrderSlurryTrans = CopyDisplayOrder(.DisplayOrderSlurryTrans, .NumSlurryTransParamsUsed)
            End Select
        End With

        ' Runs for 0 as well as 13, so a full reset restores both the output settings above and
        ' the junction deltas.
        If SelectType = 0 Or SelectType = 13 Then
            ' JctDeltas is used from index 1; with no deltas six elements are still allocated.
            NumJctDeltas = NumParentJctDeltas
            If NumJctDeltas > 0 Then
                ReDim JctDeltas(NumJctDeltas)
            Else
                ReDim JctDeltas(5)
            End If
            ' Entries are copied by assignment, from index 1 up to the parent's count.
            For I = 1 To NumJctDeltas
                JctDeltas(I) = ParentJctDeltas(I)
            Next I
        End If

    End Sub

    ''' <summary>A new array holding entries 1 to NumUsed of Source.</summary>
    Private Function CopyDisplayOrder(ByVal Source() As OutputDisplayStruct, ByVal NumUsed As Integer) As OutputDisplayStruct()
        ' Bounds are 0 to NumUsed, with entry 0 left at its default; NumUsed 0 gives a one-element
        ' array and copies nothing.
        Dim Result(NumUsed) As OutputDisplayStruct
        Dim I As Integer
        For I = 1 To NumUsed
            Result(I) = Source(I)
        Next I
        CopyDisplayOrder = Result
    End Function

    ''' <summary>
    ''' Rebuilds the stored visual report lines from ScenarioVRData with the keys and value forms
    ''' BuildVRControlData reads: the base scenario or a forced full build stores every line, other
    ''' scenarios only lines that differ from the parent's.
    ''' </summary>
    Friend Sub UpdateCurrentScenarioVRControl(Optional ByRef ForceFullBuild As Boolean = False)
        If EXE_Mode Then On Error Resume Next

        Dim XBuild As Boolean
        Dim ScenarioLines As Dictionary(Of String, String)
        Dim ParentLines As Dictionary(Of String, String)
        Dim ParentValue As String = ""

        ' Cleared first; VR lines follow the same keep-only-differences rule as the output lines.
        mvarVRData.Clear()

        XBuild = False
        If ScenarioMgr.GetScenarioIndex(FullPath) = 1 Then
            XBuild = True
        ElseIf ForceFullBuild = True Then
            XBuild = True
        End If

        ' Built by the same VRDataLines for both sides, so the keys compare one to one.
        ScenarioLines = VRDataLines(ScenarioVRData)
        ParentLines = VRDataLines(mvarParentVRData)

        For Each kvPair As KeyValuePair(Of String, String) In ScenarioLines
            ' Same test as in UpdateCurrentScenarioOutputData: kept on a full build, a missing
            ' parent key or a differing value.
            If XBuild = True OrElse Not ParentLines.TryGetValue(kvPair.Key, ParentValue) OrElse ParentValue <> kvPair.Value Then
                mvarVRData.Add(kvPair.Key, kvPair.Value)
            End If
        Next kvPair

    End Sub

    ''' <summary>
    ''' The visual report section's lines for one set of settings, in reading order.
    ''' </summary>
    Friend Function VRDataLines(ByRef LocalUDT As VisualPrefInfo) As Dictionary(Of String, String)
        If EXE_Mode Then On Error Resume Next

        Dim Lines As New Dictionary(Of String, String)
        Dim MapNum As Integer
        Dim I As Integer
        Dim S As String

        With LocalUDT
            Lines.Add("VRShowOptions", BuildFullVRShowString(LocalUDT))
            Lines.Add("AutoRefresh", ToSTR(.AutoRefresh))
            Lines.Add("VRNumDigits", ToSTR(.Digits))
            ' A font that is Nothing adds no lines, so both its name key and its style key are
            ' absent.
            AddVRFontLines(Lines, "VRFont", .Font)
            AddVRFontLines(Lines, "VRTitleFont", .TitleFont)
            AddVRFontLines(Lines, "VRLegendFont", .LegendFont)
            Lines.Add("VRColorMapOptions", ToSTR(.VRColorMapOptions))

            ' Three colour maps, 0 to 2. The count line is always written; the param, absolute,
            ' value, operation and colour lines are written only when the map has entries.
            For MapNum = 0 To 2
                Lines.Add("VRNumColorMaps" & ToSTR(MapNum), ToSTR(.VRColorMaps(MapNum)))
                If .VRColorMaps(MapNum) > 0 Then
                    Lines.Add("VRColorMapParam" & ToSTR(MapNum), CDecimalWrite(ToSTR(.VRColorMapParam(MapNum))) & "," & .VRColorMapUnits(MapNum))
                    Lines.Add("VRColorMapAbsolute" & ToSTR(MapNum), ToSTR(.VRColorMapAbs(MapNum)))
                    S = ""
                    ' Values, operations and colours are three parallel comma lists indexed 1 to
                    ' the map's count. For example, a map with 3 entries gives three fields in
                    ' each of VRColorMapValue, VRColorMapOperation and VRColorMapColor.
                    For I = 1 To .VRColorMaps(MapNum)
                        If I > 1 Then S = S & ","
                        S = S & CDecimalWrite(ToSTR(.VRColorMapValue(MapNum, I)))
                    Next I
                    Lines.Add("VRColorMapValue" & ToSTR(MapNum), S)
                    S = ""
                    For I = 1 To .VRColorMaps(MapNum)
                        If I > 1 Then S = S & ","
                        S = S & ToSTR(.VRColorMapOper(MapNum, I))
                    Next I
                    Lines.Add("VRColorMapOperation" & ToSTR(MapNum), S)
                    S = ""
                    For I = 1 To .VRColorMaps(MapNum)
                        If I > 1 Then S = S & ","
                        S = S & ToSTR(.VRColorMapColor(MapNum, I))
                    Next I
                    Lines.Add("VRColorMapColor" & ToSTR(MapNum), S)
                End If
            Next MapNum

            Lines.Add("InOutType", ToSTR(.CurrentVRImage))
            ' Filter index 1 is written as the output filter and index 0 as the input filter,
            ' matching image 1 for output and image 0 for input below.
            Lines.Add("VROutputFilter", ToSTR(.VRParamFilter(1)))
            Lines.Add("VRInputFilter", ToSTR(.VRParamFilter(0)))
            ' Each group's picked parameters as BuildVRControlData reads them back (output: image 1, and
            ' input: image 0, for pipes and junctions): "count,id,..." and "count,units,...".
            Dim Groups() As VisualOptionsForm.OutputParamGroupEnum = {VisualOptionsForm.OutputParamGroupEnum.paramGroupPipe, VisualOptionsForm.OutputParamGroupEnum.paramGroupSlurry, VisualOptionsForm.OutputParamGroupEnum.paramGroupPipeSizing, VisualOptionsForm.OutputParamGroupEnum.paramGroupJct, VisualOptionsForm.OutputParamGroupEnum.paramGroupPmpSmry, VisualOptionsForm.OutputParamGroupEnum.paramGroupValveSmry, VisualOptionsForm.OutputParamGroupEnum.paramGroupHexSmry, VisualOptionsForm.OutputParamGroupEnum.paramGroupTankSmry}
            Dim GroupNames() As String = {"Pipe", "PipeSlurry", "PipeSizing", "Jct", "Pump", "Valve", "HEX", "Tank"}
            ' Groups and GroupNames are parallel: the group at position G is named GroupNames(G)
            ' in its keys.
            For G As Integer = 0 To Groups.Length - 1
                For Image As Integer = 0 To 1
                    Dim Num() As Integer = .GetVRNumGroupArray(Groups(G))
                    ' Output lines (image 1) are written for every group, input lines (image 0)
                    ' only for Pipe and Jct, and only when that image has at least one parameter.
                    ' For example, Pipe output with IDs 7 and 9 gives VRPipeOutput "2,7,9", and
                    ' VRPipeOutputUnits is "2" followed by the two unit strings.
                    If (Image = 1 OrElse GroupNames(G) = "Pipe" OrElse GroupNames(G) = "Jct") AndAlso Num(Image) > 0 Then
                        Dim IDs(,) As Integer = .GetVRParamIDGroupArray(Groups(G))
                        Dim Units(,) As String = .GetVRUnitsGroupArray(Groups(G))
                        Dim U As String = ToSTR(Num(Image))
                        S = ToSTR(Num(Image))
                        For I = 1 To Num(Image)
                            S = S & "," & ToSTR(IDs(Image, I))
                            U = U & "," & Units(Image, I)
                        Next I
                        Lines.Add("VR" & GroupNames(G) & If(Image = 1, "Output", "Input"), S)
                        Lines.Add("VR" & GroupNames(G) & If(Image = 1, "Output", "Input") & "Units", U)
                    End If
                Next Image
            Next G
            Lines.Add("VRTitleLocation", ToSTR(.VRTitleX) & "," & ToSTR(.VRTitleY))
            Lines.Add("VRLegendLocation", ToSTR(.VRLegendX) & "," & ToSTR(.VRLegendY))
            Lines.Add("AnimateOn", CBooleanWrite(.AnimateOn))
            Lines.Add("AnimateDataType", ToSTR(.AnimateDataType))
            Lines.Add("AnimateParameter", ToSTR(.AnimateParameter))
            Lines.Add("AnimateParameterUnits", .AnimateParameterUnits)
            Lines.Add("AnimateScaleMax", CDecimalWrite(ToSTR(.AnimateScaleMax)))
            Lines.Add("AnimateScaleMin", CDecimalWrite(ToSTR(.AnimateScaleMin)))
            Lines.Add("AnimateShowSmoothColors", CBooleanWrite(.AnimateShowSmoothColors))
            Lines.Add("AnimateShowBorders", CBooleanWrite(.AnimateShowBorders))
            Lines.Add("AnimatePipeThickness", ToSTR(.AnimatePipeThickness))
            S = ""
            ' A Nothing tag collection still writes the key, with an empty value.
            If .AnimatePipeTagsDisabled IsNot Nothing Then
                For Each Tag As Integer In .AnimatePipeTagsDisabled
                    If S.Length > 0 Then S = S & ","
                    S = S & ToSTR(Tag)
                Next Tag
            End If
            Lines.Add("AnimatePipeTagsDisabled", S)
            Lines.Add("AnimateLabelTimeLocation", CDecimalWrite(ToSTR(.AnimateLabelTimeLocation.X)) & "," & CDecimalWrite(ToSTR(.AnimateLabelTimeLocation.Y)))
            Lines.Add("AnimateLabelScaleLocation", CDecimalWrite(ToSTR(.AnimateLabelScaleLocation.X)) & "," & CDecimalWrite(ToSTR(.AnimateLabelScaleLocation.Y)))
            Lines.Add("AnimateAutoScale", CBooleanWrite(.AnimateAutoScale))
            Lines.Add("AnimateJunctionSize", ToSTR(.AnimateJunctionSize))
            Lines.Add("AnimateJunctionLines", ToSTR(.AnimateJunctionLines))
            ' An empty colour is written as -1, which the reader turns back into Color.Empty.
            If .VRBackColor.IsEmpty Then
                Lines.Add("VRBackColor", "-1")
            Else
                Lines.Add("VRBackColor", ToSTR(System.Drawing.ColorTranslator.ToOle(.VRBackColor)))
            End If
            Lines.Add("AnimateUseInvertedScale", CBooleanWrite(.AnimateUseInvertedScale))
        End With

        VRDataLines = Lines
    End Function

    ''' <summary>Adds a font's name line and its "size,bold,italic" style line.</summary>
    Private Sub AddVRFontLines(ByVal Lines As Dictionary(Of String, String), ByVal KeyName As String, ByVal LocalFont As System.Drawing.Font)
        If LocalFont Is Nothing Then Exit Sub
        Lines.Add(KeyName, LocalFont.Name)
        ' The size goes through CDecimalWrite, and bold and italic become 1 or 0, so a bold,
        ' non-italic font's style line ends in ",1,0".
        Lines.Add(KeyName & "Style", CDecimalWrite(ToSTR(LocalFont.Size)) & "," & If(LocalFont.Bold, "1", "0") & "," & If(LocalFont.Italic, "1", "0"))
    End Sub

End Class
