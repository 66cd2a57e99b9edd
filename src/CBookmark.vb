' Keeps an ordered list of bookmarks, each a pair of an object tag and an object type (1 for a
' junction, 2 for a pipe), held in two parallel 1-based arrays. Bookmarks are added without
' duplicates, retagged, removed, listed, and written to and read from a file section.
' CycleBookmark steps through them with NextBookmark or PreviousBookmark, which move a shared
' current position, then selects and centres on the object found. Tags are resolved to live object
' indexes only when used, so bookmarks of deleted objects stay in the list and are skipped.
Option Strict Off
Option Explicit On

Friend Class CBookmark
    Private mvarNumBookmarks As Integer 'local copy
    Private mvarBookmarkTag() As Integer
    Private mvarBookmarkObjType() As Integer
    ''' <summary>
    ''' Position used for cycling. Removal and clearing do not change it, so it can point past the
    ''' end, which CycleBookmark and the step functions handle.
    ''' </summary>
    Private mvarCurrentBookmarkIndex As Integer 'local copy

    ''' <summary>
    ''' A bookmark whose tag and type both match an existing one is not added again, but the same
    ''' tag with a different type is a separate bookmark.
    ''' </summary>
    Friend Sub AddBookmark(ByRef NewTag As Integer, ByRef NewObjType As Integer)
        If EXE_Mode Then On Error Resume Next

        For LoopIndex As Integer = 1 To mvarNumBookmarks
            If mvarBookmarkTag(LoopIndex) = NewTag Then
                If mvarBookmarkObjType(LoopIndex) = NewObjType Then Return
            End If
        Next LoopIndex

        mvarNumBookmarks = mvarNumBookmarks + 1
        ReDim Preserve mvarBookmarkTag(mvarNumBookmarks)
        ReDim Preserve mvarBookmarkObjType(mvarNumBookmarks)

        mvarBookmarkTag(mvarNumBookmarks) = NewTag
        mvarBookmarkObjType(mvarNumBookmarks) = NewObjType
    End Sub

    ''' <summary>
    ''' An out-of-range index returns 0, the Integer default, instead of raising an error.
    ''' </summary>
    Default Friend ReadOnly Property BookmarkTag(ByVal Index As Integer) As Integer
        Get
            If EXE_Mode Then On Error Resume Next
            If (Index > 0) And (Index <= mvarNumBookmarks) Then
                BookmarkTag = mvarBookmarkTag(Index)
            End If
        End Get
    End Property

    Friend ReadOnly Property BookmarkObjType(ByVal Index As Integer) As Integer
        Get
            If EXE_Mode Then On Error Resume Next
            If (Index > 0) And (Index <= mvarNumBookmarks) Then
                BookmarkObjType = mvarBookmarkObjType(Index)
            End If
        End Get
    End Property

    Friend ReadOnly Property NumBookmarks() As Integer
        Get
            NumBookmarks = mvarNumBookmarks
        End Get
    End Property

    Friend Sub ChangeBookmarkTag(ByRef OldTag As Integer, ByRef NewTag As Integer, ByRef ObjType As Integer)
        If EXE_Mode Then On Error Resume Next
        Dim I As Integer = GetBookmarkIndex(OldTag, ObjType)
        ' GetBookmarkIndex returns 0 when the pair is missing, so an unknown bookmark is left
        ' unchanged.
        If (I <= 0) Or (I > mvarNumBookmarks) Then Exit Sub

        mvarBookmarkTag(I) = NewTag
    End Sub

    Friend Sub ClearAllBookmarks()
        If EXE_Mode Then On Error Resume Next

        mvarBookmarkTag = Nothing
        mvarBookmarkObjType = Nothing
        mvarNumBookmarks = 0
    End Sub

    Friend Sub CycleBookmark(ByRef Direction As Integer)
        If EXE_Mode Then On Error Resume Next

        Dim AllowSaveView As Boolean = False
        Dim StartIndex As Integer = mvarCurrentBookmarkIndex
        ' A stale position past the end is treated as having no starting point.
        If StartIndex > mvarNumBookmarks Then StartIndex = 0
        Dim newBookmarkIndex, newIndex As Integer
        Dim NotFirstPass As Boolean = False
        Do
            ' Ends after a full lap. For example, with three bookmarks, current 2 and all their
            ' objects deleted, stepping forward checks 3, 1 and 2 and then stops here without
            ' selecting anything.
            If StartIndex = mvarCurrentBookmarkIndex And NotFirstPass Then Exit Sub

            If Direction > 0 Then
                newBookmarkIndex = NextBookmark()
            Else
                newBookmarkIndex = PreviousBookmark()
            End If
            If newBookmarkIndex = 0 Then Exit Sub

            ' With no current bookmark in range at the start, the first bookmark reached becomes
            ' the lap's starting point.
            If StartIndex = 0 Then
                StartIndex = mvarCurrentBookmarkIndex
            Else
                NotFirstPass = True
            End If

            ' Junctions are selected with a positive index and pipes with a negative one.
            If mvarBookmarkObjType(newBookmarkIndex) = 1 Then
                newIndex = JctIndexFromTag(mvarBookmarkTag(newBookmarkIndex))
                If newIndex = 0 Then
                    'Skip deleted Junctions
                    Continue Do
                End If

                SelectObjectGraphics(newIndex, AllowSaveView)
        
            ElseIf mvarBookmarkObjType(newBookmarkIndex) = 2 Then
                newIndex = PipeIndexFromTag(mvarBookmarkTag(newBookmarkIndex))
                If newIndex = 0 Then
                    'Skip deleted Pipes
                    Continue Do
                End If

                SelectObjectGraphics(-newIndex, AllowSaveView)
            Else
                ' An unknown object type ends the cycle without moving the view.
                Exit Sub
            End If
            Exit Do
        Loop
        FORMWorkspace.SaveLastWorkspaceView(False)
        FORMWorkspace.SaveLastViewFlag = False
        ChangeWorkspaceCenter(ObjSelectEnum.ObjSelectWorkspaceSelected)
        FORMWorkspace.SaveLastViewFlag = False

        ' AllowSaveView starts False and is passed to SelectObjectGraphics; the selected arrays
        ' are set only if it is True afterwards.
        If AllowSaveView Then SetSelectedArrays()
    End Sub

    Friend Sub FillBookmarkList(ByRef LocalList As AFTListBox)
        If EXE_Mode Then On Error Resume Next
        With LocalList
            .BindStart()
            .BindEnd()

            Dim DataIndex As Integer

            ' Bookmarks whose tags are not in the current scenario are left out, so the list can
            ' have fewer rows than there are bookmarks. Each row carries its bookmark index as
            ' item data, not its row number.
            For I As Integer = 1 To mvarNumBookmarks
                Select Case mvarBookmarkObjType(I)
                    Case 1
                        If JctTagRegister.IsTagInCurrentScenario(mvarBookmarkTag(I)) Then
                            DataIndex = JctIndexFromTag(mvarBookmarkTag(I))
                            .AFTListAdd("J" & ToSTR(mvarBookmarkTag(I)) & vbTab & JctObj(DataIndex).Name, I)
                        End If
                    Case 2
                        If PipeTagRegister.IsTagInCurrentScenario(mvarBookmarkTag(I)) Then
                            DataIndex = PipeIndexFromTag(mvarBookmarkTag(I))
                            .AFTListAdd("P" & ToSTR(mvarBookmarkTag(I)) & vbTab & PipeObj(DataIndex).Name, I)
                        End If
                End Select
            Next I
        End With
    End Sub

    ''' <summary>
    ''' Returns the first bookmark matching both tag and type, or 0 when none does.
    ''' </summary>
    Friend Function GetBookmarkIndex(ByRef FindTag As Integer, ByRef ObjType As Integer) As Integer
        If EXE_Mode Then On Error Resume Next

        Dim I As Integer = 0
        For LoopIndex As Integer = 1 To mvarNumBookmarks
            If mvarBookmarkTag(LoopIndex) = FindTag Then
                If mvarBookmarkObjType(LoopIndex) = ObjType Then
                    I = LoopIndex
                    Exit For
                End If
            End If
        Next LoopIndex

        Return I
    End Function

    Private Function NextBookmark() As Integer
        If EXE_Mode Then On Error Resume Next
        If mvarNumBookmarks = 0 Then
            mvarCurrentBookmarkIndex = 0
        Else
            mvarCurrentBookmarkIndex = mvarCurrentBookmarkIndex + 1
            ' Wraps forward: with 3 bookmarks, current 3 gives 1.
            If (mvarCurrentBookmarkIndex > mvarNumBookmarks) Then mvarCurrentBookmarkIndex = 1
        End If
        NextBookmark = mvarCurrentBookmarkIndex
    End Function

    Private Function PreviousBookmark() As Integer
        If EXE_Mode Then On Error Resume Next
        If mvarNumBookmarks = 0 Then
            mvarCurrentBookmarkIndex = 0
        Else
            mvarCurrentBookmarkIndex = mvarCurrentBookmarkIndex - 1
            ' Wraps backward and also resets a position past the end: with 3 bookmarks, current 1
            ' or current 5 gives 3.
            If (mvarCurrentBookmarkIndex < 1) Or (mvarCurrentBookmarkIndex > mvarNumBookmarks) Then mvarCurrentBookmarkIndex = mvarNumBookmarks
        End If
        PreviousBookmark = mvarCurrentBookmarkIndex
    End Function

    ''' <summary>
    ''' With ObjType 0, RemoveTag is taken directly as a bookmark index, such as the item data
    ''' stored by FillBookmarkList; otherwise the tag and type are looked up.
    ''' </summary>
    Friend Sub RemoveBookmark(ByRef RemoveTag As Integer, ByRef ObjType As Integer)
        If EXE_Mode Then On Error Resume Next
        Dim RemoveIndex As Integer
        If ObjType = 0 Then
            RemoveIndex = RemoveTag
        Else
            RemoveIndex = GetBookmarkIndex(RemoveTag, ObjType)
        End If
        If (RemoveIndex <= 0) Or (RemoveIndex > mvarNumBookmarks) Then Exit Sub

        'Move Bookmarks down by one to overwrite
        For I As Integer = RemoveIndex + 1 To mvarNumBookmarks
            mvarBookmarkTag(I - 1) = mvarBookmarkTag(I)
            mvarBookmarkObjType(I - 1) = mvarBookmarkObjType(I)
        Next I
        'Reduce Bookmarks by 1
        mvarNumBookmarks = mvarNumBookmarks - 1
        ' Removing the last bookmark leaves an array holding only element 0, which keeps the
        ' 1-based layout.
        ReDim Preserve mvarBookmarkTag(mvarNumBookmarks)
        ReDim Preserve mvarBookmarkObjType(mvarNumBookmarks)
    End Sub

    Friend Sub SaveAllBookmarks(ByRef FileNum As Integer)
        If EXE_Mode Then On Error Resume Next
        ' With no bookmarks, no section is written at all.
        If mvarNumBookmarks = 0 Then Exit Sub
        Dim Temp As String

        PrintLine(FileNum, " ")
        PrintLine(FileNum, "[BOOKMARKS]")
        PrintLine(FileNum, "NumberOfBookmarks =" & ToSTR(mvarNumBookmarks))
        For I As Integer = 1 To mvarNumBookmarks
            ' Each line has the form Bookmark N =tag,type, which ReadAllBookmarks parses back.
            Temp = "Bookmark " & ToSTR(I) & " =" & mvarBookmarkTag(I) & "," & mvarBookmarkObjType(I)
            PrintLine(FileNum, Temp)
        Next I
    End Sub

    Friend Sub ReadAllBookmarks(ByRef FileNum As Integer, ByRef ErrLocation As String)
        Dim Temp As String = ""
        If EXE_Mode Then On Error Resume Next
        Dim NameStr As String
        Dim CharsRead As Integer
        Dim strLen As Integer = 0
        Dim LoopIndex, LineError As Integer
        Dim SepType As Integer = 0
        Dim NumBookmarks As Integer = 0
        Dim BookmarkTag, BookmarkObjType As Integer

        ErrLocation = ""

        Dim NumberOfBookmarksKey As String = "NumberOfBookmarks"
        GetInputLine(NumberOfBookmarksKey, strLen, Temp, ErrLocation)
        If (strLen > 0) Then
            ' A missing count line leaves NumBookmarks at 0, so the loop below reads nothing and
            ' the list simply ends up cleared.
            NumBookmarks = CInteger(Temp, False)
        End If
        
        ClearAllBookmarks()

        For LoopIndex = 1 To NumBookmarks
            NameStr = "Bookmark " & ToSTR(LoopIndex)
            GetInputLine(NameStr, strLen, Temp, ErrLocation)
            If strLen > 0 Then
                ' Parsing starts at the first character of each line, and tag and type are read in
                ' that order through the same position variable.
                CharsRead = 1
                GetIntegerData(Temp, CharsRead, SepType, BookmarkTag, LineError)
                GetIntegerData(Temp, CharsRead, SepType, BookmarkObjType, LineError)
                ' AddBookmark drops duplicate pairs, so the loaded count can be lower than the
                ' stored one.
                AddBookmark(BookmarkTag, BookmarkObjType)
            End If
        Next LoopIndex
    End Sub

    Private Sub Class_Initialize_Renamed()
        mvarNumBookmarks = 0
        mvarCurrentBookmarkIndex = 0
    End Sub
    Friend Sub New()
        Class_Initialize_Renamed()
    End Sub

    Private Sub Class_Terminate_Renamed()
        If EXE_Mode Then On Error Resume Next
        mvarBookmarkTag = Nothing
        mvarBookmarkObjType = Nothing
        mvarNumBookmarks = 0
    End Sub
End Class
