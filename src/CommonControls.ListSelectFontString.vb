' Helpers that drive WinForms selection controls: they select or check list and grid items in
' bulk, turn fonts into text and back, read radio-button groups, and check that numeric entries
' fall within bounds. ListSelect and ListSelectItem-style helpers map list items to pipe or
' junction objects through each item's Value, either used directly as an index or passed through
' PipeIndexFromTag or JctIndexFromTag. FontToString writes the NAME=,STYLE=,SIZE= text that
' FontFromString parses back, and FontFromString falls back to the workspace or first open form's
' font when parsing fails. The two magnitude checks share the same rules for inclusive and
' exclusive minimum and maximum bounds; on failure they show a message and set the caller's Failed
' flag to True, and nothing in them ever sets it back to False.
Imports DevExpress.XtraBars
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports System.Collections.Generic
Imports DevExpress.XtraPrinting
Imports DevExpress.Data
Imports DevExpress.XtraCharts

Partial Module CommonControls

    ' LIST BOX
    Public Sub ListSelect(ByVal Setting As Integer, ByRef List1 As AFTListBox, Optional ByRef ItemDataIsObjIndex As Boolean = True)

        '    Setting  -1 none selected
        '              0 All selected
        '              1 Inverse selection
        '              2 Pipe Selected
        '              3 Junction Selected

        Dim I As Integer
        Dim ObjIndex As Integer

        With List1

            ' The list stays hidden while its items are changed and is shown again once the Select
            ' Case ends; any Setting other than -1 to 3 only hides and re-shows it.
            .Visible = False
            Select Case Setting
                ' Traced from the code, Setting -1 passes True, so every item is selected, and
                ' Setting 0 passes False, so every item is cleared.
                Case -1, 0
                    For I = .Items.Count - 1 To 0 Step -1
                        .SetSelected(I, (Setting <> 0))
                    Next I
                Case 1
                    For I = .Items.Count - 1 To 0 Step -1
                        .SetSelected(I, Not (.GetSelected(I)))
                    Next I
                ' Case 2 copies the pipe objects' Selected flags onto the list: ObjIndex is the
                ' item's Value itself, or the Value passed through PipeIndexFromTag when
                ' ItemDataIsObjIndex is False.
                Case 2
                    For I = .Items.Count - 1 To 0 Step -1
                        If ItemDataIsObjIndex Then
                            ObjIndex = .Items(I).Value
                        Else
                            ObjIndex = PipeIndexFromTag(.Items.Item(I).Value)
                        End If
                        ' Only indices above zero are applied, so an item that resolves to 0 or
                        ' less keeps its current selection.
                        If ObjIndex > 0 Then
                            .SetSelected(I, PipeObj(ObjIndex).Selected)
                        End If
                    Next I
                ' Case 3 does the same as case 2, but takes JctObj flags, resolving the index
                ' through JctIndexFromTag.
                Case 3
                    For I = .Items.Count - 1 To 0 Step -1
                        If ItemDataIsObjIndex Then
                            ObjIndex = .Items(I).Value
                        Else
                            ObjIndex = JctIndexFromTag(.Items.Item(I).Value)
                        End If
                        If ObjIndex > 0 Then
                            .SetSelected(I, JctObj(ObjIndex).Selected)
                        End If
                    Next I
            End Select
            .Visible = True

        End With

    End Sub

    ' CHECKED LIST BOX
    Public Sub ListSelect(ByVal Setting As Integer, ByRef List1 As AFTCheckedListBox, Optional ByRef ItemDataIsObjIndex As Boolean = True)

        '    Setting  -1 none selected
        '              0 All selected
        '              1 Inverse selection
        '              2 Pipe Selected
        '              3 Junction Selected

        Dim I As Integer
        Dim ObjIndex As Integer

        With List1

            .Visible = False
            Select Case Setting
                ' This overload drives check marks rather than selection: -1 checks every item and
                ' 0 unchecks every item, as in the list-box overload.
                Case -1, 0
                    For I = 0 To .Items.Count - 1
                        .SetItemChecked(I, (Setting <> 0))
                    Next I
                Case 1
                    For I = 0 To .Items.Count - 1
                        .SetItemChecked(I, Not (.GetItemChecked(I)))
                    Next I
                Case 2
                    For I = 0 To .Items.Count - 1
                        If ItemDataIsObjIndex Then
                            ObjIndex = .Items(I).Value
                        Else
                            ObjIndex = PipeIndexFromTag(.Items.Item(I).Value)
                        End If
                        ' Unlike the list-box overload, no index test is made here, so every item
                        ' is set from whatever PipeObj index is resolved.
                        .SetItemChecked(I, PipeObj(ObjIndex).Selected)
                    Next I
                Case 3
                    For I = 0 To .Items.Count - 1
                        If ItemDataIsObjIndex Then
                            ObjIndex = .Items(I).Value
                        Else
                            ObjIndex = JctIndexFromTag(.Items.Item(I).Value)
                        End If
                        ' Each item's check mark follows JctObj(ObjIndex).Selected, with the index
                        ' resolved as in case 2.
                        .SetItemChecked(I, JctObj(ObjIndex).Selected)
                    Next I
            End Select
            .Visible = True

        End With

    End Sub

    ''' <summary>
    ''' Sets the check boxes in one grid column: -1 checks them, 0 unchecks them and 1 toggles them;
    ''' HeaderRow True skips row 0. Only rows where CellChecked, read with that row and the column
    ''' current, is non-zero are touched.
    ''' </summary>
    Public Sub GridCheckBoxSelect(ByVal Setting As Integer, ByRef Grid1 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef Column As Integer, Optional ByRef HeaderRow As Boolean = True)
        Dim I As Integer
        Dim J As Integer
        Dim OldRow As Integer
        Dim OldCol As Integer
        Dim StartRow As Integer

        If HeaderRow Then
            StartRow = 1
        Else
            StartRow = 0
        End If

        With Grid1

            .Visible = False

            ' Walking the rows moves the grid cursor, so the cursor is saved here and restored at
            ' the end.
            OldRow = .Row      'Save the cell cursor position
            OldCol = .Col

            .Col = Column

            Select Case Setting
                Case -1
                    For I = StartRow To .Rows - 1
                        .Row = I
                        If .CellChecked Then
                            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, I, Column) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
                        End If
                    Next I
                Case 0
                    For I = StartRow To .Rows - 1
                        .Row = I
                        If .CellChecked Then
                            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, I, Column) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked
                        End If
                    Next I
                Case 1
                    For I = StartRow To .Rows - 1
                        .Row = I
                        If .CellChecked Then
                            ' When toggling, an unchecked cell becomes checked and any other
                            ' checked value becomes unchecked.
                            If .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, I, Column) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked Then
                                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, I, Column) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
                            Else
                                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, I, Column) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked
                            End If
                        End If
                    Next I

            End Select

            .Row = OldRow
            .Col = OldCol

            .Visible = True

        End With

        Exit Sub

    End Sub

    ''' <summary>
    ''' Gives the text that FontFromString reads back; for a 10-point bold font the result is
    ''' NAME=&lt;family&gt;,STYLE=1,SIZE=10, because Bold is 1 in the FontStyle flags. A Nothing
    ''' font gives an empty string.
    ''' </summary>
    Friend Function FontToString(ByVal fnt As Font) As String

        ' Returns font string
        ' Font--> String

        If fnt Is Nothing Then
            FontToString = ""
        Else
            FontToString = "NAME=" & fnt.FontFamily.Name & ",STYLE=" & CInt(fnt.Style) & ",SIZE=" & fnt.SizeInPoints
        End If

    End Function

    ''' <summary>
    ''' Parses NAME=,STYLE=,SIZE= text, optionally wrapped as [FONT: ...], into a Font. The default
    ''' font is assigned first, so any failure inside the Try returns that default.
    ''' </summary>
    Friend Function FontFromString(ByVal FontString As String) As Font
        ' Returns font object
        ' String --> Font

        Dim FontFamily As FontFamily
        Dim FontSize As Single
        Dim FontStyle As FontStyle

        ' The default is the workspace form's font, or the first open form's font when no
        ' workspace form exists.
        If FORMWorkspace Is Nothing Then
            FontFromString = My.Application.OpenForms(0).Font()
        Else
            FontFromString = FORMWorkspace.Font
        End If

        ' Stripping the prefix keeps the text after the first ": ", and both steps keep the
        ' ToUpperAFT form of the string.
        If ToUpperAFT(FontString).StartsWith("[FONT:") Then FontString = ToUpperAFT(FontString).Substring(ToUpperAFT(FontString).IndexOf(": ") + 2)
        If ToUpperAFT(FontString).EndsWith("]") Then FontString = ToUpperAFT(FontString).Substring(0, FontString.Length - 1)

        Try
            ' Each comma-separated pair is split on "=" and matched by name, ignoring case and
            ' surrounding spaces. A pair without "=" makes ParamName(1) throw, which ends the
            ' parse with the default font.
            Dim [ParamArray]() = FontString.Split(",")
            For Each paramSet In [ParamArray]
                Dim ParamName() = paramSet.Split("=")
                Select Case ToUpperAFT(ParamName(0)).Trim
                    Case "NAME"
                        FontFamily = New FontFamily(ParamName(1).Trim)
                    Case "SIZE"
                        FontSize = CDecimalRead(ParamName(1).Trim)
                    Case "STYLE"
                        ' The style text is converted to the FontStyle flags value, so "3" gives
                        ' Bold plus Italic.
                        FontStyle = ParamName(1).Trim
                End Select
            Next
            ' A missing NAME leaves FontFamily as Nothing, and a missing SIZE leaves the size at
            ' 0; the Font constructor rejects both, and the catch keeps the default.
            FontFromString = New Font(FontFamily, FontSize, FontStyle)
        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Builds readable text such as "&lt;name&gt; 9.5 pt. Bold Italic", with the size shown to at
    ''' most one decimal place. Errors are suppressed only when EXE_Mode is set.
    ''' </summary>
    Friend Function GetFontString(ByRef LocalFont As Font) As String
        If EXE_Mode Then On Error Resume Next
        With LocalFont
            GetFontString = .Name
            GetFontString = GetFontString & " " & Format(.Size, "##0.#") & " pt."
            If .Bold Then GetFontString = GetFontString & " Bold"
            If .Italic Then GetFontString = GetFontString & " Italic"
        End With
    End Function

    ''' <summary>
    ''' Returns the Tag of the first checked RadioButton directly inside opts, converted to Integer,
    ''' or ValueIfNoSelect when none is checked. A Tag that can't convert goes to the catch, which
    ''' shows the error and returns 0.
    ''' </summary>
    Friend Function GetOption(ByVal opts As Control, Optional ByVal ValueIfNoSelect As Object = -1) As Integer

        ' Returns setting of option group
        ' Group of radio buttons --> Integer

        Try
            For Each rbtn As Control In opts.Controls
                ' Checked is read late-bound through CObj, and only RadioButton children are
                ' tested; buttons nested deeper, for example in a panel, are not seen.
                If TypeOf rbtn Is RadioButton AndAlso CObj(rbtn).Checked Then
                    GetOption = rbtn.Tag
                    Exit Function
                End If
            Next

            'If no selections then return default value
            GetOption = ValueIfNoSelect

        Catch ex As Exception
            ShowMessage(ex)
        End Try

    End Function

    ''' <summary>
    ''' Like GetOption, but a checked button with no Tag gives its position in opts.Controls,
    ''' counting every kind of child control.
    ''' </summary>
    Friend Function GetOptionGD(ByVal opts As Control) As Integer

        ' Returns setting of option group
        ' GROUP OF OPTIONS--> Integer

        Try
            Dim I As Integer

            For I = 0 To opts.Controls.Count - 1
                If TypeOf opts.Controls(I) Is RadioButton AndAlso (CType(opts.Controls(I), RadioButton).Checked) Then
                    If opts.Controls(I).Tag Is Nothing Then
                        GetOptionGD = I
                        Exit Function
                    Else
                        GetOptionGD = opts.Controls(I).Tag
                        Exit Function
                    End If
                End If
            Next

            ' No checked button gives 0, which is also the result for an untagged button at
            ' position 0, so the two can't be told apart.
            GetOptionGD = 0

        Catch ex As Exception
            ShowMessage(ex)
        End Try

    End Function

    ''' <summary>
    ''' Hides only the form's direct child controls; their own children keep their Visible setting.
    ''' </summary>
    Friend Sub HideAllControls(ByRef AForm As Form)
        For Each ctrl As Control In AForm.Controls
            ctrl.Visible = False
        Next
    End Sub


    Friend Function GetSelectedItemData_DEAD(ByRef Combo1 As AFTComboBox) As Integer

    End Function


    ''' <summary>
    ''' Checks a text box entry against a minimum and a maximum. GreaterThanOrEqualTo makes a bound
    ''' inclusive and GreaterThan makes it exclusive; for example, a minimum of 0 with GreaterThan
    ''' rejects 0 with "must be greater than zero". Failed is only ever set to True, so callers
    ''' reset it before a series of checks.
    ''' </summary>
    Public Sub CheckParameterMagnitude(ByRef TXT_Parameter As Control, ByVal Description As String, ByVal MinValue As Single, ByVal MinValueType As magnitudeValueTypeEnum, ByVal MaxValue As Single, ByVal MaxValueType As magnitudeValueTypeEnum, Optional ByRef Failed As Boolean = False, Optional ByRef StringMustExist As Boolean = False)

        Dim ValueOK As Boolean
        Dim ErrMsg As String
        Dim ActiveWin As Object = Nothing
        Dim Value1 As Single
        Dim x As Boolean = Nothing

        ValueOK = False
        ' An empty box passes unless StringMustExist is True.
        If Not String.IsNullOrEmpty(TXT_Parameter.Text) Then

            'Get the current parameter value
            Value1 = CSingle(TXT_Parameter.Text)
            If (Err.Number > 0 Or Not IsNumeric(TXT_Parameter.Text)) Then ' the value is not numeric

                ErrMsg = "Improper entry for " & Description & "."

            ElseIf Value1 < MinValue And MinValueType = magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo Then

                If MinValue = CSng(0) Then
                    ErrMsg = "A negative " & Description & " is not allowed."
                    ErrMsg = ErrMsg & " Please enter a new " & Description & " that is non-negative."
                Else
                    ErrMsg = "A " & Description & " less than " & ToSTR(MinValue) & " is not allowed."
                    ErrMsg = ErrMsg & " Please enter a new " & Description & "."      'FixDNR
                End If

            ElseIf Value1 <= MinValue And MinValueType = magnitudeValueTypeEnum.magnitudeGreaterThan Then

                If MinValue = 0 Then
                    ErrMsg = "The " & Description & " must be greater than zero."
                    ErrMsg = ErrMsg & " Please enter a new " & Description & "."      'FixDNR
                Else
                    ErrMsg = "A " & Description & " less or equal to " & ToSTR(MinValue) & " is not allowed."
                    ErrMsg = ErrMsg & " Please enter a new " & Description & "."      'FixDNR
                End If

            ElseIf Value1 > MaxValue And MaxValueType = magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo Then

                ErrMsg = "A " & Description & " greater than " & ToSTR(MaxValue) & " is not allowed."
                ErrMsg = ErrMsg & " Please enter a new " & Description & "."      'FixDNR

            ElseIf Value1 >= MaxValue And MaxValueType = magnitudeValueTypeEnum.magnitudeGreaterThan Then


                ErrMsg = "A " & Description & " greater or equal to " & ToSTR(MaxValue) & " is not allowed."
                ErrMsg = ErrMsg & " Please enter a new " & Description & "."      'FixDNR
            Else

                'Passed the above tests so the value is OK (a valid number properly positive and within range)
                'NOTE: negative values are enforced only when a value is entered!
                TXT_Parameter.Text = ToSTR(CSingle(TXT_Parameter.Text))
                ValueOK = True

            End If

        ElseIf StringMustExist Then
            ErrMsg = "A value must be entered for " & Description & "."
        Else
            ValueOK = True
        End If

        If ValueOK = False Then
            ActiveWin = Nothing
            Try
                ' Walks up the Parent chain to the owning form so the message box gets an owner;
                ' when the chain ends, the late-bound Parent call on Nothing throws and the owner
                ' stays Nothing.
                ActiveWin = TXT_Parameter.Parent
                While Not TypeOf ActiveWin Is Form
                    Try
                        ActiveWin = ActiveWin.Parent
                    Catch ex As Exception
                        ActiveWin = Nothing
                        Exit While
                    End Try
                End While
            Catch ex As Exception
                ActiveWin = Nothing
            End Try
            Cursor.Current = Cursors.Default
            ShowMessage(ErrMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, ActiveWin)
            ' After the message, a negative entry is replaced by its absolute value, so -5 becomes
            ' 5.
            If CSingle(TXT_Parameter.Text) < 0 Then TXT_Parameter.Text = ToSTR(-CSingle(TXT_Parameter.Text))

            Failed = True
        End If
        Exit Sub

    End Sub

    ''' <summary>
    ''' Applies the same bound rules to one grid column, from the row after UnitRow to the last row,
    ''' and skips empty cells. It stops at the first failing row, shows one message, sets Failed to
    ''' True and returns False; when every row passes it returns True.
    ''' </summary>
    Friend Function CheckGridParameterMagnitude(ByVal Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal ColumnToCheck As Integer, ByVal ParamName As String, ByVal Desciption As String, ByVal MinValue As Single, ByVal MinValueType As magnitudeValueTypeEnum, ByVal MaxValue As Single, ByVal MaxValueType As magnitudeValueTypeEnum, ByRef Failed As Boolean, Optional ByVal UnitRow As Integer = 0) As Boolean

        Dim Count As Integer
        Dim yes As Boolean = True
        Dim ErrMsg As String

        For i As Integer = UnitRow + 1 To Grid.Rows - 1
            Count = 0
            Dim gdata As Object = Grid.TextMatrix(i, ColumnToCheck)
            If Not String.IsNullOrEmpty(CStr(gdata)) Then

                Dim MagnitudeValue As Double
                ' Cells are parsed with Double.TryParse in the current culture; text that won't
                ' parse fails with "Improper entry".
                If Not Double.TryParse(CStr(gdata), MagnitudeValue) Then
                    ErrMsg = "Improper entry for " & ParamName & "."
                    yes = False

                Else

                    If MagnitudeValue < MinValue And MinValueType = magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo Then

                        If MinValue = CSng(0) Then
                            ErrMsg = "A negative " & Desciption & " is not allowed. Please ensure that all " & ParamName & " values are non-negative."
                        Else
                            ErrMsg = "A " & Desciption & " less than " & ToSTR(MinValue) & " is not allowed. Please ensure that all " & ParamName & " values meet this requirement."
                        End If
                        yes = False

                    ElseIf yes AndAlso MagnitudeValue <= MinValue And MinValueType = magnitudeValueTypeEnum.magnitudeGreaterThan Then

                        If MinValue = 0 Then
                            ErrMsg = "The " & Desciption & " must be greater than zero. Please ensure that all " & ParamName & " values meet this requirement."
                        Else
                            ErrMsg = "A " & Desciption & " less or equal to " & ToSTR(MinValue) & " is not allowed. Please ensure that all " & ParamName & " values meet this requirement."
                        End If
                        yes = False                 'prevent more check after first set of subsets submitted fails

                    End If

                    If yes AndAlso MagnitudeValue > MaxValue And MaxValueType = magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo Then
                        ErrMsg = "A " & Desciption & " greater than " & ToSTR(MaxValue) & " is not allowed. Please ensure that all " & ParamName & " values meet this requirement."
                        yes = False

                    ElseIf MagnitudeValue >= MaxValue And MaxValueType = magnitudeValueTypeEnum.magnitudeGreaterThan Then
                        ErrMsg = "A " & Desciption & " greater or equal to " & ToSTR(MaxValue) & " is not allowed. Please ensure that all " & ParamName & " values meet this requirement."
                        yes = False
                    End If

                End If

            End If

            If Not yes Then
                Exit For
            End If
        Next

        Cursor.Current = Cursors.Default

        If Not yes Then
            ShowMessage(ErrMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Failed = True
            CheckGridParameterMagnitude = False
        Else
            CheckGridParameterMagnitude = True
        End If


    End Function

    ''' <summary>
    ''' Despite the Integer type, a form whose Text exactly matches the caption gives -1, which is
    ''' True converted to Integer; otherwise the result is 0.
    ''' </summary>
    Public Function IsFormLoaded(ByVal WindowCaption As String) As Integer
        ' Check to see if a Window Caption is already loaded
        ' returns true if already loaded
        Dim IsLoadedBefore As Integer = 0
        For I = 0 To My.Application.OpenForms.Count - 1
            If My.Application.OpenForms.Item(I).Text = WindowCaption Then
                IsLoadedBefore = True
                Exit For
            End If
        Next I
        Return IsLoadedBefore
    End Function

    ''' <summary>
    ''' True when CheckedItems holds at least one item; errors are suppressed only in EXE_Mode.
    ''' </summary>
    Friend Function IsAtleastOneItemChecked(ByRef LocalList As AFTCheckedListBox) As Boolean

        'Determines if Atleast one item in the ListBox is selected.
        'The function returns TRUE if the atleast one item in the listbox is selected

        If EXE_Mode Then On Error Resume Next

        IsAtleastOneItemChecked = False
        If LocalList.CheckedItems.Count > 0 Then
            IsAtleastOneItemChecked = True
        End If

        Exit Function

    End Function

    ''' <summary>
    ''' Only CheckState.Checked counts, so an indeterminate box returns False.
    ''' </summary>
    Friend Function IsCheckBoxChecked(ByRef LocalCheckBox As CheckBox) As Boolean
        'Determines if check box is selected
        'The function returns TRUE if the item is selected
        If LocalCheckBox.CheckState = CheckState.Checked = True Then
            IsCheckBoxChecked = True
        Else
            IsCheckBoxChecked = False
        End If
        Exit Function
    End Function

    ''' <summary>
    ''' A non-empty NewText matches on item Name; otherwise Item1 matches on item Value. The
    ''' selection state of the first match is returned, and False is returned when nothing matches.
    ''' </summary>
    Friend Function ListItemDataIsSelected(ByRef List1 As AFTListBox, Optional ByRef Item1 As Integer = 0, Optional ByRef NewText As String = "") As Boolean

        ' Returns marked/selected state of item with given data value
        ' List Box, (Itemdata or Newtext)-->Boolean

        Dim ListIndex As Integer
        ListItemDataIsSelected = False

        With List1

            If Not String.IsNullOrEmpty(NewText) Then
                For ListIndex = 0 To .Items.Count - 1
                    ' Find it
                    If .Items.Item(ListIndex).Name = NewText Then
                        ListItemDataIsSelected = .GetSelected(ListIndex)
                        Exit Function
                    End If
                Next ListIndex
            Else
                For ListIndex = 0 To .Items.Count - 1
                    ' Find it
                    If .Items.Item(ListIndex).Value = Item1 Then
                        ListItemDataIsSelected = .GetSelected(ListIndex)
                        Exit Function
                    End If
                Next ListIndex
            End If

        End With

    End Function

    ''' <summary>
    ''' Returns True when NewText is found in an AFTListBox, AFTCheckedListBox or AFTComboBox; any
    ''' other control type gives False.
    ''' </summary>
    Friend Function ItemIsInList(ByRef ListCombo1 As Control, ByRef NewText As String) As Boolean

        'Check if item with text equal to "NewText" exists in ListBox or ComboBox

        Dim ListIndex As Integer
        ItemIsInList = False

        If TypeOf ListCombo1 Is AFTListBox Then

            ListIndex = Find_ListBox_ListIndex(CType(ListCombo1, AFTListBox), NewText)
            If ListIndex >= 0 Then ItemIsInList = True    ' Find it
        ElseIf TypeOf ListCombo1 Is AFTCheckedListBox Then

            ListIndex = Find_ListBox_ListIndex(CType(ListCombo1, AFTCheckedListBox), NewText)
            If ListIndex >= 0 Then ItemIsInList = True    ' Find it

        ElseIf TypeOf ListCombo1 Is AFTComboBox Then
            ListIndex = Find_ComboBox_ListIndex(ListCombo1, NewText)
            If ListIndex >= 0 Then ItemIsInList = True    ' Find it

        End If

    End Function

    ''' <summary>
    ''' A non-empty NewText finds the item by text; otherwise ItemData1 finds it by data value.
    ''' Nothing happens when no item is found, which the finders report as a negative index.
    ''' </summary>
    Friend Sub SelectItemInList(ByRef List1 As AFTListBox, Optional ByRef NewText As String = "", Optional ByRef ItemData1 As Integer = 0, Optional ByRef SelectState As Boolean = True)

        ' Marks item with given data value as selected ..HighLight
        ' List Box, (Itemdata or Newtext), SelectedState --> Actions

        Dim ListIndex As Integer

        'FIND INDEX
        If Not String.IsNullOrEmpty(NewText) Then
            ListIndex = Find_ListBox_ListIndex(List1, NewText)
        Else
            ListIndex = Find_ListBox_ItemData_ListIndex(List1, ItemData1)
        End If

        If ListIndex >= 0 Then List1.SetSelected(ListIndex, SelectState) 'Select it.

    End Sub

    ''' <summary>
    ''' This overload finds the item by data through AFTListGetIndex and changes its selection with
    ''' SetSelected, not the check mark that SetItemChecked sets in ListSelect.
    ''' </summary>
    Friend Sub SelectItemInList(ByRef List1 As AFTCheckedListBox, Optional ByRef NewText As String = "", Optional ByRef ItemData1 As Integer = 0, Optional ByRef SelectState As Boolean = True)

        ' Marks item with given data value as selected ..HighLight
        ' List Box, (Itemdata or Newtext), SelectedState --> Actions

        Dim ListIndex As Integer

        'FIND INDEX
        If Not String.IsNullOrEmpty(NewText) Then
            ListIndex = Find_ListBox_ListIndex(List1, NewText)
        Else
            ListIndex = List1.AFTListGetIndex(ItemData1)
        End If

        If ListIndex >= 0 Then List1.SetSelected(ListIndex, SelectState) 'Select it.

    End Sub

    ''' <summary>
    ''' Sets the selection state of every item to State, so the default False clears them all;
    ''' SetSelected is used here, not SetItemChecked.
    ''' </summary>
    Friend Sub ClearListBoxSelections(ByRef List1 As AFTCheckedListBox, Optional ByRef State As Boolean = False)

        'Initializes the all items in a list box to false or true.
        'The function sets all the items in the listboxes to false or true.

        Dim I As Integer

        With List1

            For I = 0 To .Items.Count - 1
                .SetSelected(I, State)
            Next I

        End With

        Exit Sub
    End Sub

End Module
