' Helpers for Windows Forms list boxes, combo boxes, checked lists and C1 flex grids. They fill
' these controls with number ranges or text lines, check or select items by value, hide unchecked
' grid rows, and build "n of m" selection labels. They also check a numeric entry against a lower
' and an upper bound. Several routines rebuild the AFT controls between BindStart and BindEnd, and
' EnableListBox calls that pair with nothing in between when the text is to be cleared.
' DisposeControls strips event handlers depth-first through RemoveAllHandlers and HelpAddEntry
' before disposing, and SetFonts caches the screen DPI in the shared CurrentDPI.
Partial Module CommonControls
    ''' <summary>
    ''' Sets every item's selection to State. The default 0 converts to False, so a call without
    ''' State deselects everything, and an empty list is left alone.
    ''' </summary>
    Friend Sub ClearListBoxSelections(ByRef List1 As AFTListBox, Optional ByRef State As Boolean = 0)

        For i As Integer = 0 To List1.Items.Count - 1
            List1.SetSelected(i, State)
        Next i

    End Sub
    ''' <summary>
    ''' Converts the parameter to text, then to Single through CommonNumbers.CSingle, and compares
    ''' it with the lower bound and then the upper bound. At most one message is built, because the
    ''' upper bound is only tested when the lower bound passes. A bound whose type is neither enum
    ''' value is not checked. Failed is only ever set to True and never reset, so callers must clear
    ''' it themselves if they reuse it across several checks.
    ''' </summary>
    Friend Sub CheckParameterMagnitudeAsValue(ByRef Parameter As Object, ByVal Description As String, ByVal MinValue As Single, ByVal MinValueType As GlobalMod.magnitudeValueTypeEnum, ByVal MaxValue As Single, ByVal MaxValueType As GlobalMod.magnitudeValueTypeEnum, Optional ByRef DisplayMessage As Boolean = True, Optional ByRef msgString As String = "", Optional ByRef Failed As Boolean = False)
        Dim ParameterString As String
        Dim ParameterSingle As Single
        Dim ConvertError As Boolean = False
        Dim enteredAsText As Boolean = False
        Dim Message As System.Text.StringBuilder
        Dim Fail As Boolean
        ParameterString = CStr(Parameter)
        ParameterSingle = CommonNumbers.CSingle(ParameterString, ConvertError, enteredAsText)

        Message = New System.Text.StringBuilder
        Fail = False

        Select Case MinValueType
            Case magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo
                If ParameterSingle < MinValue Then
                    ' With a minimum of zero, anything below it is negative, so the message uses
                    ' the plainer "negative" wording.
                    If MinValue = 0 Then
                        Message.Append("A negative ").Append(Description).Append(" is not allowed. " & "Please enter a new ").Append(Description).Append(" that is non-negative.")
                    Else
                        Message.Append("A ").Append(Description).Append(" less than ").Append(ToSTR(MinValue)).Append(" is not allowed. " & "Please enter a new ").Append(Description).Append(".")
                    End If
                    Fail = True
                End If
            Case magnitudeValueTypeEnum.magnitudeGreaterThan
                If ParameterSingle <= MinValue Then
                    ' Example: with MinValue 0 and a strict lower bound, an entry of 0 fails here
                    ' and gets the "must be greater than zero" text.
                    If MinValue = 0 Then
                        Message.Append("The ").Append(Description).Append(" must be greater than zero. " & "Please enter a new ").Append(Description).Append(".")
                    Else
                        Message.Append("A ").Append(Description).Append(" less than or equal to ").Append(ToSTR(MinValue)).Append(" is not allowed. " & "Please enter a new ").Append(Description).Append(".")
                    End If
                    Fail = True
                End If
        End Select
        If Not Fail Then
            Select Case MaxValueType
                ' For the upper bound the enum names read as inclusive or exclusive. With MaxValue
                ' 10, an entry of 10 passes under magnitudeGreaterThanOrEqualTo but fails under
                ' magnitudeGreaterThan.
                Case magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo
                    If ParameterSingle > MaxValue Then
                        Message.Append("A ").Append(Description).Append(" greater than ").Append(ToSTR(MaxValue)).Append(" is not allowed. " & "Please enter a new ").Append(Description).Append(".")
                        Fail = True
                    End If
                Case magnitudeValueTypeEnum.magnitudeGreaterThan
                    If ParameterSingle >= MaxValue Then
                        Message.Append("A ").Append(Description).Append(" greater than or equal to ").Append(ToSTR(MaxValue)).Append(" is not allowed. " & "Please enter a new ").Append(Description).Append(".")
                        Fail = True
                    End If
            End Select
        End If
        If Fail Then
            Failed = True
            If DisplayMessage Then
                ' The cursor is put back to the default so a wait cursor left by the caller does
                ' not sit over the message box.
                Cursor.Current = Cursors.Default
                ShowMessage(Message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
            Else
                ' When no message is shown, the text goes back through msgString instead. On
                ' success msgString is left untouched.
                msgString = Message.ToString
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds one item per number, with the text being LeadingText, a space, then the number, and the
    ''' item data being -1. Example: Start 2, End 6, Increment 2 and LeadingText "Row" give "Row 2",
    ''' "Row 4" and "Row 6". BindEnd runs even when ClearList skips BindStart, and the first item
    ''' ends up selected.
    ''' </summary>
    Friend Sub FillComboNumbers(ByRef Combo1 As AFTComboBox, ByRef StartNumber As Integer, ByRef EndNumber As Integer, Optional ByRef Increment As Integer = 1, Optional ByRef LeadingText As String = "", Optional ByRef ClearList As Boolean = True)
        'if there is a leadingText, then add a space between it and the number.
        Dim LeadingTextSpace As String
        Dim i As Integer

        If Not String.IsNullOrEmpty(LeadingText) Then
            LeadingTextSpace = LeadingText & " "
        Else
            LeadingTextSpace = ""
        End If

        With Combo1
            If ClearList Then
                .BindStart()
            End If
            ' If StartNumber is above EndNumber and the step is positive, no item is added and
            ' nothing is selected.
            For i = StartNumber To EndNumber Step Increment
                .AFTListAdd(LeadingTextSpace & ToSTR(i), -1)
            Next i
            .BindEnd()
            If .Items.Count > 0 Then .SelectedIndex = 0
        End With
    End Sub

    ''' <summary>
    ''' Same as FillComboNumbers, except each item's value is the number itself, so callers can read
    ''' the chosen number back from the item data.
    ''' </summary>
    Friend Sub FillComboNumbersValue(ByRef Combo1 As AFTComboBox, ByRef StartNumber As Integer, ByRef EndNumber As Integer, Optional ByRef Increment As Integer = 1, Optional ByRef LeadingText As String = "", Optional ByRef ClearList As Boolean = True)
        'if there is a leadingText, then add a space between it and the number.
        Dim LeadingTextSpace As String
        Dim i As Integer

        If Not String.IsNullOrEmpty(LeadingText) Then
            LeadingTextSpace = LeadingText & " "
        Else
            LeadingTextSpace = ""
        End If

        With Combo1
            If ClearList Then
                .BindStart()
            End If
            For i = StartNumber To EndNumber Step Increment
                .AFTListAdd(LeadingTextSpace & ToSTR(i), i)
            Next i
            .BindEnd()
            If .Items.Count > 0 Then .SelectedIndex = 0
        End With
    End Sub

    ''' <summary>
    ''' Splits only on carriage returns, so text with CR LF leaves the line feed at the start of the
    ''' next piece. Trim removes it, so such a piece still counts as blank. Nothing input adds no
    ''' items, and existing items are kept because the pieces are appended.
    ''' </summary>
    Friend Sub AddStringArrayToListBox_NotAFT(ByRef List1 As ListBox, ByRef InString As String, Optional ByRef AllowBlankLines As Boolean = True, Optional ByVal TabEachLine As Boolean = False)
        Dim TempStringArray As List(Of String)
        Dim i As Integer
        TempStringArray = New List(Of String)
        If InString Is Nothing Then
        Else
            'split takes a character array.
            TempStringArray.AddRange(InString.Split(vbCr))
            If Not AllowBlankLines Or TabEachLine Then
                'count backwards so that deletes don't impact remaining entries
                For i = TempStringArray.Count - 1 To 0 Step -1
                    If Not AllowBlankLines And TempStringArray(i).Trim = "" Then
                        TempStringArray.RemoveAt(i)
                    Else
                        ' The tab is added only to lines that survive the blank-line filter.
                        If TabEachLine Then
                            TempStringArray(i) = vbTab & TempStringArray(i)
                        End If
                    End If
                Next i
            End If
            List1.Items.AddRange(TempStringArray.ToArray)
        End If
    End Sub
    ''' <summary>
    ''' Splits on CR LF pairs and adds each piece with item data -1. Example: "a" CR LF "b" adds "a"
    ''' and then "b". Text ending in CR LF adds a final empty entry when blank lines are allowed.
    ''' </summary>
    Friend Sub AddStringArrayToListBox(ByRef List1 As AFTListBox, ByRef InString As String, Optional ByRef AllowBlankLines As Boolean = True)
        Dim jj As Integer
        Dim ThisString As String

        'line feed automatically included with carriage return
        Dim InStringTemp As String = InString
        jj = InStringTemp.IndexOf(vbCr & vbLf)
        Do While jj <> -1
            ThisString = InStringTemp.Substring(0, jj)
            If AllowBlankLines Or Not String.IsNullOrWhiteSpace(ThisString) Then
                List1.AFTListAdd(ThisString, -1)
            End If
            ' jj + 2 covers the line just added plus its two-character CR LF pair, so the next
            ' search starts on the following line.
            InStringTemp = RightX(InStringTemp, jj + 2)
            jj = InStringTemp.IndexOf(vbCr & vbLf)
        Loop
        ' The text after the last CR LF, or the whole string when there is none, is added as the
        ' final line.
        If AllowBlankLines Or Not String.IsNullOrWhiteSpace(InStringTemp) Then
            List1.AFTListAdd(InStringTemp, -1)
        End If
    End Sub
    ''' <summary>
    ''' Linear scan comparing each item's Name with TextString using the = operator. It stops at the
    ''' first match.
    ''' </summary>
    Friend Function ListItemAlreadyExists(ByRef List1 As AFTListBox, ByRef TextString As String) As Boolean
        Dim i As Integer

        ListItemAlreadyExists = False
        With List1
            For i = 0 To .Items.Count - 1
                If List1.Items.Item(i).Name = TextString Then
                    ListItemAlreadyExists = True
                    Exit For
                End If
            Next i
        End With
    End Function

    ''' <summary>
    ''' Joins StringArray(FirstItemIndex) through StringArray(LastItemIndex) with "|". The defaults
    ''' of 1 and 0 make the loop empty and return "". Example: a 1-based array holding A, B and C
    ''' with indexes 1 to 3 gives "A|B|C". Both indexes must lie inside the array.
    ''' </summary>
    Friend Function BuildFlexComboString(ByRef StringArray() As String, Optional ByRef FirstItemIndex As Integer = 1, Optional ByRef LastItemIndex As Integer = 0) As String
        'this routine returns a string that can be used to populate a flex combo cell

        Dim i As Integer
        Dim sepLine As String = "|"
        Dim FlexComboString As String = ""

        Dim FirstEntry As Boolean
        FirstEntry = True
        For i = FirstItemIndex To LastItemIndex
            If Not FirstEntry Then
                FlexComboString = FlexComboString & sepLine
            End If
            FlexComboString = FlexComboString & StringArray(i)
            FirstEntry = False
        Next i
        BuildFlexComboString = FlexComboString
    End Function


    ''' <summary>
    ''' Looks only at row StartRow, across columns StartCol to EndCol. With AllColumnsRequired it is
    ''' True only when every cell in that range has text. Otherwise it is True when any cell has
    ''' text. An empty column range returns False in both modes.
    ''' </summary>
    Friend Function GridHasData(ByRef Grid1 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, Optional ByRef StartRow As Integer = 1, Optional ByRef StartCol As Integer = 1, Optional ByRef EndCol As Integer = 1, Optional ByRef AllColumnsRequired As Boolean = False) As Boolean
        Dim j As Integer
        GridHasData = False
        With Grid1
            For j = StartCol To EndCol
                If AllColumnsRequired Then
                    GridHasData = True
                    If String.IsNullOrEmpty(.TextMatrix(StartRow, j)) Then
                        GridHasData = False
                        Exit For
                    End If
                Else
                    If Not String.IsNullOrEmpty(.TextMatrix(StartRow, j)) Then
                        GridHasData = True
                        Exit For
                    End If
                End If
            Next
        End With
    End Function

    ''' <summary>
    ''' Returns the selected item's Value, or 0 when nothing is selected. A result of 0 therefore
    ''' cannot tell "no selection" from an item whose value is 0.
    ''' </summary>
    Friend Function GetSelectedItemDataList(ByVal List1 As AFTCheckedListBox) As Integer
        With List1
            If .SelectedIndex >= 0 Then
                GetSelectedItemDataList = List1.Items.Item(.SelectedIndex).Value
            Else
                GetSelectedItemDataList = 0
            End If
        End With
    End Function

    ''' <summary>
    ''' Keeps only the checked items by copying them out first and then rebuilding the list from the
    ''' copy between BindStart and BindEnd.
    ''' </summary>
    Friend Sub RemoveListBoxUnselectedItems(ByVal List1 As AFTCheckedListBox)

        Dim listCopy As New List(Of AFTListItem)
        For Each checkedListItem As AFTListItem In List1.CheckedItems 'this didn't work because the items collection changed: List1.Items

            listCopy.Add(New AFTListItem(checkedListItem.Name, checkedListItem.Value))

        Next
        List1.BindStart()
        For Each checkedListItem As AFTListItem In listCopy
            List1.AFTList.Add(New AFTListItem(checkedListItem.Name, checkedListItem.Value))
        Next

        List1.BindEnd()
        ' The rebuilt items come back unchecked, and every remaining item was checked before, so
        ' all of them are checked again.
        For i As Integer = 0 To List1.Items.Count - 1
            List1.SetItemChecked(i, True)
        Next

    End Sub

    ''' <summary>
    ''' Row 0 is never touched, so the header row stays visible. Every data row is first shown, and
    ''' rows whose check cell is unchecked are then hidden when HideRows is True, so False leaves
    ''' every row showing. Any exception is swallowed, but EndUpdate in Finally always lets the grid
    ''' redraw.
    ''' </summary>
    Friend Sub HideGridUncheckedRows(ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef CheckColumn As Integer, ByRef HideRows As Boolean)
        Dim i As Integer
        LocalGrid.BeginUpdate()
        Try
            'reset to begin with all shown
            For i = 1 To LocalGrid.Rows - 1
                LocalGrid.RowHidden(i) = False
            Next i

            'now use callers settings to hide or show
            With LocalGrid
                For i = 1 To .Rows - 1
                    ' Only cells exactly in the unchecked state are hidden. Checked rows and rows
                    ' without a check box stay visible.
                    If .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, i, CheckColumn) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked Then
                        If HideRows Then
                            .RowHidden(i) = True
                        Else
                            .RowHidden(i) = False
                        End If
                    End If
                Next
            End With
        Catch ex As Exception


        Finally
            LocalGrid.EndUpdate()

        End Try
    End Sub

    ''' <summary>
    ''' Checks each list item whose Value equals the Value of any entry in ItemArray. Items that are
    ''' already checked but not listed are not unchecked.
    ''' </summary>
    Friend Sub SelectItemsInListfromListOfAFTITems(ByRef ListLocal As AFTCheckedListBox, ByRef ItemArray As List(Of AFTListItem))
        Dim i As Integer
        Dim j As AFTListItem
        With ListLocal
            For i = 0 To .Items.Count - 1
                For Each j In ItemArray
                    If (j.Value = ListLocal.Items.Item(i).value) Then
                        ListLocal.SetItemChecked(i, True)
                        Exit For
                    End If
                Next
            Next i
        End With
    End Sub

    ''' <summary>
    ''' Checks the list items whose values appear in the first NumItemArray entries of ItemArray.
    ''' Values of zero or below are skipped unless AllowSelectNonPositiveItemData is set. A value
    ''' with no matching item gives a negative index from AFTListGetIndex and is ignored.
    ''' </summary>
    Friend Sub SelectItemsInListFromArray(ByRef ListLocal As AFTCheckedListBox, ByRef ItemArray() As Integer, ByRef NumItemArray As Integer, Optional ByRef AllowSelectNonPositiveItemData As Boolean = False)
        Dim i, j As Integer
        With ListLocal
            If (NumItemArray <= 0 Or ListLocal.SelectionMode = SelectionMode.None) Then
                'do nothing unless enabled and an item is selected
            Else
                For i = 0 To NumItemArray - 1
                    If (ItemArray(i) > 0 Or AllowSelectNonPositiveItemData) Then
                        j = ListLocal.AFTListGetIndex(ItemArray(i))
                        If j >= 0 Then
                            .SetItemChecked(j, True)
                        End If
                    End If
                Next i
            End If
        End With
    End Sub

    ''' <summary>
    ''' Enabling always sets Enabled and the window background. Disabling greys the background, but
    ''' only clears Enabled when SetEnable is set, so the list can look disabled while still
    ''' enabled. ClearText empties it with an empty BindStart/BindEnd pair.
    ''' </summary>
    Friend Sub EnableListBox(ByRef List1 As AFTListBox, ByRef State As Boolean, Optional ByRef SetEnable As Boolean = False, Optional ByRef ClearText As Boolean = False)
        With List1
            If State Then
                .Enabled = State
                .BackColor = SystemColors.Window
            Else
                .BackColor = SystemColors.Control
                If SetEnable Then
                    .Enabled = State
                End If
                If ClearText Then
                    .BindStart()
                    .BindEnd()
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Copies names and values into arrays that start at index 1, with index 0 unused, because
    ''' Sort_String_Array_With_LongData is given NumberInList as the count. It sorts the names
    ''' carrying their values along, then rebuilds the list in that order.
    ''' </summary>
    Friend Sub SortListBox(ByRef List1 As AFTCheckedListBox)
        Dim i, NumberInList As Integer
        Dim SortList() As String
        Dim SortListData() As Integer
        With List1
            If .Items.Count <= 1 Then Exit Sub 'nothing to sort

            NumberInList = .Items.Count
            ReDim SortList(0 To NumberInList)
            ReDim SortListData(0 To NumberInList)
            For i = 1 To NumberInList
                SortList(i) = CStr(List1.Items.Item(i - 1).Name)
                SortListData(i) = CInt(List1.Items.Item(i - 1).Value)
            Next i
            CommonSort.Sort_String_Array_With_LongData(SortList, SortListData, NumberInList)
            List1.BindStart()
            For i = 1 To NumberInList
                List1.AFTListAdd(SortList(i), SortListData(i))
            Next i
            List1.BindEnd()
        End With
    End Sub
    ''' <summary>
    ''' Counts grid rows from StartRow to the end. Hidden rows add to the total but not to the shown
    ''' count, and a hidden row is never counted as checked. Both Checked and TSChecked in column 0
    ''' count. Example: 10 rows with 2 hidden and 3 visible checked give "Selected: 3 of 8" followed
    ''' by "2 not shown" passed through AddParen.
    ''' </summary>
    Friend Function BuildSelectedItemCountDescription(ByRef ListLocal As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, Optional ByVal StartRow As Integer = 0, Optional ByRef PreText As String = "Selected:") As String
        Dim NumShown, NumChecked, i As Integer
        Dim NumTotal As Integer

        For i = StartRow To ListLocal.Rows - 1
            NumTotal += 1
            If ListLocal.RowHidden(i) Then Continue For
            NumShown += 1
            If ListLocal.GetCellCheck(i, 0) = C1.Win.C1FlexGrid.CheckEnum.Checked Or ListLocal.GetCellCheck(i, 0) = C1.Win.C1FlexGrid.CheckEnum.TSChecked Then
                NumChecked += 1
            End If
        Next
        BuildSelectedItemCountDescription = ToSTR(NumChecked) & " of " & ToSTR(NumShown)
        If NumShown < NumTotal Then
            BuildSelectedItemCountDescription = BuildSelectedItemCountDescription & " " & AddParen(ToSTR(NumTotal - NumShown) & " not shown", False)
        End If
        If Not String.IsNullOrEmpty(PreText) Then BuildSelectedItemCountDescription = PreText & " " & BuildSelectedItemCountDescription
    End Function
    ''' <summary>
    ''' For check-box lists, NumTotal is supplied by the caller as the full item count. The default
    ''' of 0 means the "not shown" part never appears. NumShown stays 0 when AFTList is Nothing.
    ''' </summary>
    Friend Function BuildSelectedItemCountDescription(ByRef ListLocal As AFTCheckedListBox, Optional ByRef NumTotal As Integer = 0, Optional ByRef PreText As String = "Selected:") As String
        'used with listboxes that have checkboxes
        Dim NumShown, NumChecked As Integer

        NumChecked = ListLocal.CheckedItems.Count
        If Not ListLocal.AFTList Is Nothing Then NumShown = ListLocal.Items.Count
        BuildSelectedItemCountDescription = ToSTR(NumChecked) & " of " & ToSTR(NumShown)
        If NumShown < NumTotal Then
            BuildSelectedItemCountDescription = BuildSelectedItemCountDescription & " " & AddParen(ToSTR(NumTotal - NumShown) & " not shown", False)
        End If
        If Not String.IsNullOrEmpty(PreText) Then BuildSelectedItemCountDescription = PreText & " " & BuildSelectedItemCountDescription
    End Function

    ''' <summary>
    ''' Same label, but for lists that use highlighting, so selected items are counted instead of
    ''' checked ones.
    ''' </summary>
    Friend Function BuildSelectedItemCountDescription(ByRef ListLocal As ListBox, Optional ByRef NumTotal As Integer = 0, Optional ByRef PreText As String = "Selected:") As String
        'used with listboxes that have highlighting
        Dim NumShown, NumChecked As Integer

        NumChecked = ListLocal.SelectedItems.Count
        If Not ListLocal Is Nothing Then NumShown = ListLocal.Items.Count
        BuildSelectedItemCountDescription = ToSTR(NumChecked) & " of " & ToSTR(NumShown)
        If NumShown < NumTotal Then
            BuildSelectedItemCountDescription = BuildSelectedItemCountDescription & " " & AddParen(ToSTR(NumTotal - NumShown) & " not shown", False)
        End If
        If Not String.IsNullOrEmpty(PreText) Then BuildSelectedItemCountDescription = PreText & " " & BuildSelectedItemCountDescription
    End Function

    Friend Sub DisableTabs(ByVal ts As RENVEVIATabControl)
    End Sub

    ''' <summary>
    ''' Every tab page gets 8-pixel padding. Only the direct children of each page are styled, so
    ''' controls nested inside panels are not. Grid rows are auto-sized first, and the header height
    ''' is raised afterwards so that auto-sizing does not undo the extra padding.
    ''' </summary>
    Public Sub SetControlBorders(ByVal dt As RENVEVIATabControl, Optional ByVal ExtraPadOnHeaderRow As Integer = 0)

        For Each tp As RENVEVIATabPage In dt.TabPages
            tp.Padding = New Padding(8)
            For Each c As Control In tp.Controls
                If TypeOf c Is C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Then
                    CType(c, C1.Win.C1FlexGrid.Classic.C1FlexGridClassic).BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
                    CType(c, C1.Win.C1FlexGrid.Classic.C1FlexGridClassic).AutoSizeRows()
                    If ExtraPadOnHeaderRow > 0 Then
                        ' 0 row is header
                        CType(c, C1.Win.C1FlexGrid.Classic.C1FlexGridClassic).RowHeight(0) = CType(c, C1.Win.C1FlexGrid.Classic.C1FlexGridClassic).RowHeight(0) + ExtraPadOnHeaderRow
                    End If
                End If
                If TypeOf c Is AFTListBox Then
                    CType(c, AFTListBox).BorderStyle = BorderStyle.FixedSingle
                End If
            Next
        Next

    End Sub

    ''' <summary>
    ''' Works depth-first, so every descendant has its handlers removed and is disposed before its
    ''' container. The container passed in is disposed, but its own handlers are not removed by this
    ''' call. Exceptions from Dispose are swallowed.
    ''' </summary>
    Friend Sub DisposeControls(ByVal sourcecontainer As Control)

        For Each ctrl As Control In sourcecontainer.Controls
            RemoveAllHandlers(ctrl)
            DisposeControls(ctrl)
        Next

        Try
            sourcecontainer.Dispose()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reads the control's non-public Events property and the private head, handler, key and next
    ''' fields of its EventHandlerList through reflection, so it depends on those internal names
    ''' (.NET Framework's, or Mono's with a leading underscore).
    ''' </summary>
    Public Sub RemoveAllHandlers(ByVal ctrl As Control)
        If ctrl Is Nothing Then Exit Sub

        Dim rType As Type = ctrl.[GetType]()
        'GetProperty
        Dim eventsPropInfo As Reflection.PropertyInfo = rType.GetProperty("Events", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)

        'GetValue
        Dim evlist As System.ComponentModel.EventHandlerList = DirectCast(eventsPropInfo.GetValue(ctrl, Nothing), System.ComponentModel.EventHandlerList)
        Dim evListType As Type = evlist.[GetType]()
        'GetField
        Dim fieldInfo As Reflection.FieldInfo = If(evListType.GetField("head", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic), evListType.GetField("_head", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic))

        ' Maps each event key to the separate delegates of its handler, gathered by walking the
        ' list's entries.
        Dim dic As New Dictionary(Of Object, [Delegate]())()

        Dim eventEntry As Object = fieldInfo.GetValue(evlist)

        ' A null head means no handlers are attached, so nothing is removed.
        If eventEntry IsNot Nothing Then
            Dim entryType As Type = eventEntry.[GetType]()

            Dim handlerFI As Reflection.FieldInfo = If(entryType.GetField("handler", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic), entryType.GetField("_handler", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic))
            Dim keyFI As Reflection.FieldInfo = If(entryType.GetField("key", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic), entryType.GetField("_key", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic))
            Dim nextFI As Reflection.FieldInfo = If(entryType.GetField("next", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic), entryType.GetField("_next", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic))

            'this method minimizes the number of variables needed
            HelpAddEntry(dic, eventEntry, handlerFI, keyFI, nextFI)

            For Each item As KeyValuePair(Of Object, [Delegate]()) In dic
                ' Each delegate in an invocation list is removed on its own, starting from the
                ' last, until the combined handler stored under that key is empty.
                For i As Integer = item.Value.Length - 1 To 0 Step -1
                    evlist.RemoveHandler(item.Key, item.Value(i))
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Recursively follows each entry's next field to the end of the event list, so the recursion
    ''' depth equals the number of entries. An entry with a null handler is skipped, but the walk
    ''' still continues past it.
    ''' </summary>
    Private Sub HelpAddEntry(ByVal dict As Dictionary(Of Object, [Delegate]()), ByVal entry As Object, ByVal handlerFI As Reflection.FieldInfo, ByVal keyFI As Reflection.FieldInfo, ByVal nextFI As Reflection.FieldInfo)
        Dim handler As [Delegate] = DirectCast(handlerFI.GetValue(entry), [Delegate])
        Dim key As Object = keyFI.GetValue(entry)
        Dim [next] As Object = nextFI.GetValue(entry)

        Dim allDelegates As [Delegate]()
        If handler Is Nothing Then
        Else
            allDelegates = handler.GetInvocationList()
            If allDelegates IsNot Nothing AndAlso allDelegates.Length > 0 Then
                dict.Add(key, allDelegates)
            End If
        End If

        If [next] IsNot Nothing Then
            HelpAddEntry(dict, [next], handlerFI, keyFI, nextFI)
        End If
    End Sub
    ''' <summary>
    ''' CurrentDPI is measured once from the first form's graphics and reused for every later call.
    ''' At 96 DPI nothing changes. At any other DPI the child controls are handled through the
    ''' collection overload, and the form font is scaled by 96 / DPI. Example: at 120 DPI a 10-point
    ''' font becomes 8 points.
    ''' </summary>
    Friend Sub SetFonts(ByVal frm As ContainerControl)
        'small puter must have 100% font defined, and large puters define 125% which throws off the layout which uses anchors.
        If CurrentDPI = 0 Then
            Dim scaleW As System.Drawing.Graphics = frm.CreateGraphics()
            CurrentDPI = CInt(scaleW.DpiX)
            scaleW.Dispose()
        End If
        If CurrentDPI = 96 Then Return ' no reset needed on small puters
        SetFonts(frm.Controls)
        frm.Font = New Font(frm.Font.FontFamily.Name, frm.Font.SizeInPoints * 96F / CurrentDPI)
    End Sub
End Module
