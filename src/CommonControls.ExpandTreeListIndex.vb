Imports System.Math
Imports CodeBase.LocCode
Imports CoolProp
Imports DCProp
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraCharts
Imports DevExpress.XtraNavBar
Imports DevExpress.XtraTreeList.Nodes

Partial Module CommonControls
#Region "Methods shared across projects"


    Friend Sub ExpandEntireGrid(ByRef ActiveGrid As C1FlexGridClassic)
        Dim X As Integer
        ' Errors raised below go to the caller rather than being handled here.
        If EXE_Mode Then On Error GoTo 0
        With ActiveGrid
            For X = 1 To (.Rows - 1)
                ' Row 0 is never touched, and rows with a negative outline level are left as they
                ' are. Each row expanded here is also deselected.
                If .RowOutlineLevel(X) >= 0 Then
                    .IsCollapsed(X) = False 'False to be expanded
                    .IsSelected(X) = False
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Use this to expand or collapase entire treeview.
    ''' </summary>
    ''' <param name="ActionType"> true to expand, else to collapse</param>
    ''' <param name="ActiveTreeView">  The treeview to expand or collapse</param>
    Friend Sub ExpandEntireTree(ByRef ActionType As Boolean, ByRef ActiveTreeView As TreeView)
        If ActionType Then
            ActiveTreeView.ExpandAll()
        Else
            ActiveTreeView.CollapseAll()
        End If
    End Sub

    Friend Function FormWasCancelled(ByRef AForm As Form) As Boolean
        ' Any result other than OK counts as cancelled, including None.
        If AForm.DialogResult <> DialogResult.OK Then
            FormWasCancelled = True
        Else
            FormWasCancelled = False
        End If
    End Function

    Friend Sub SetCheckBox(ByRef LocalCheckBox As CheckBox, ByRef LocalValue As Boolean)
        ' Only Checked or Unchecked is ever set, never Indeterminate.
        If LocalValue Then
            LocalCheckBox.CheckState = CheckState.Checked
        Else
            LocalCheckBox.CheckState = CheckState.Unchecked
        End If
    End Sub

    '''---------------------------------------------------------------------------------------------
    '''<summary>
    ''' Use this to expand or collapase specific treeview.
    ''' It expands/collapses tree at the selected node.
    '''</summary>
    '''
    ''' <param name="ActionType"> true to expand, else to collapse</param>
    ''' <param name="ActiveTreeView">  The treeview to expand or collapse</param>
    '''---------------------------------------------------------------------------------------------
    Friend Sub ExpandTreeView(ByRef ActionType As Boolean, ByRef ActiveTreeView As TreeView)

        Dim localTreeNode = New TreeNode

        If EXE_Mode Then On Error GoTo 0

        ' With no selected node, nothing is expanded or collapsed.
        If Not ActiveTreeView.SelectedNode Is Nothing Then
            localTreeNode = ActiveTreeView.SelectedNode
            ExpTreeViewRecursive(ActionType, localTreeNode)
        End If

CleanUp:
        localTreeNode = Nothing

    End Sub

    '''---------------------------------------------------------------------------------------------
    '''<summary>
    ''' Use this to expand or collapase specific treeview.
    ''' It expands/collapses tree at the specified node.
    '''</summary>
    '''
    ''' <param name="ActionType"> true to expand, else to collapse</param>
    ''' <param name="ActiveTreeView">  The treeview to expand or collapse</param>
    '''---------------------------------------------------------------------------------------------
    Friend Sub ExpandTreeViewAtNode(ByRef ActionType As Boolean, ByRef ActiveTreeView As TreeView,
                                    ByVal StartNode As TreeNode)

        Dim localTreeNode = New TreeNode

        If EXE_Mode Then On Error GoTo 0

        ' A missing tree or start node does nothing.
        If Not ActiveTreeView Is Nothing Then
            If Not StartNode Is Nothing Then
                localTreeNode = StartNode

                ' Climbs to the highest ancestor that is still hidden, stopping below the first
                ' parent that is already expanded, or at the root. Example: root expanded, A
                ' collapsed, B under A, StartNode C under B; the walk stops at A, so A's whole
                ' branch gets the action, not just C.
                Do Until localTreeNode.Parent Is Nothing
                    If localTreeNode.Parent.IsExpanded Then Exit Do
                    localTreeNode = localTreeNode.Parent
                Loop


                Call ExpTreeViewRecursive(ActionType, localTreeNode)
            End If
        End If

    End Sub

    Private Sub ExpTreeViewRecursive(ByRef ActionType As Boolean, ByRef localTreeNode As TreeNode)

        Dim aNode As New TreeNode

        If EXE_Mode Then On Error GoTo 0

        If localTreeNode Is Nothing Then Exit Sub

        With localTreeNode
            If .Nodes.Count > 0 Then
                ' The first child is handled here, and the loop below reaches the later siblings
                ' by following NextNode up to the last child. Every child subtree gets the action
                ' before its parent does.
                aNode = .FirstNode
                Call ExpTreeViewRecursive(ActionType, aNode)

                For Each aNode In localTreeNode.Nodes
                    Do Until aNode.Index = .LastNode.Index
                        aNode = aNode.NextNode
                        Call ExpTreeViewRecursive(ActionType, aNode)
                    Loop
                Next
            End If

            ' The node itself is expanded or collapsed only after all of its descendants. A
            ' collapse therefore leaves the whole subtree collapsed, not just its top level.
            If ActionType Then
                .Expand()
            Else
                .Collapse()
            End If

        End With

    End Sub

    Friend Function NumLinesInLabel(ByRef AForm As Form, ByRef Label1 As Label) As Integer
        Dim AString As String

        AString = Label1.Text   'Grab a copy of whatever string is in the label

    End Function

    Friend Sub SizeGridGeneric(ByRef grd As C1FlexGridClassic,
                                      Optional ByRef ExtraColPadding As Integer = 10,
                                      Optional ByRef ExtraRowPadding As Integer = 0,
                                      Optional ByRef ColOnly As Boolean = False,
                                      Optional ByRef RowOnly As Boolean = False)

        With grd
            ' RowOnly skips column sizing and ColOnly skips row sizing. Setting both means nothing
            ' is sized.
            If RowOnly = False Then
                .AutoSizeCols(0, 0, .Rows - 1, .Cols - 1, ExtraColPadding)
            End If
            If ColOnly = False Then
                .AutoSizeRows(0, 0, .Rows - 1, .Cols - 1, ExtraRowPadding)
            End If
        End With

    End Sub

    Public Sub SizeGridGenericTopBottomRowsOnly(ByRef Grid1 As C1FlexGridClassic,
                                                Optional ByRef ExtraColPadding As Integer = 10,
                                                Optional ByRef ExtraRowPadding As Integer = 0)

        Dim ColX As Integer
        Dim HeaderWidth As Integer

        If Grid1.Rows <= 0 Then Exit Sub ' Grid has NO Rows

        Dim NumFrozenRows As Integer = Grid1.FrozenRows

        ' Column widths are measured only on rows 0 through FrozenRows (inclusive) and on the last
        ' row. Rows in between are never measured.
        For ColX = 0 To (Grid1.Cols - 1)
            If Grid1.TextMatrix(Grid1.Rows - 1, ColX).Length > 0 Then
                Grid1.AutoSizeCols(Grid1.Rows - 1, ColX, Grid1.Rows - 1, ColX, ExtraColPadding)
                HeaderWidth = Grid1.ColWidth(ColX)
                ' The column ends at the wider of the header sizing and the last-row sizing.
                ' Example: last row needs 120 and headers need 80; the header pass shrinks it to
                ' 80, 120 > 80, so it is resized back to 120. If the headers need 150, 150 is
                ' kept.
                Grid1.AutoSizeCols(0, ColX, NumFrozenRows, ColX, ExtraColPadding)
                If HeaderWidth > Grid1.ColWidth(ColX) Then Grid1.AutoSizeCols(Grid1.Rows - 1, ColX, Grid1.Rows - 1, ColX, ExtraColPadding)
            Else
                Grid1.AutoSizeCols(0, ColX, NumFrozenRows, ColX, ExtraColPadding)
            End If
        Next ColX

        ' Only row 0's height is adjusted, and it is measured on its first cell alone.
        Grid1.AutoSizeRows(0, 0, 0, 0, ExtraRowPadding)

    End Sub

    Friend Sub SetGridMaxRows(ByRef Grid1 As C1FlexGridClassic,
                                     Optional ByRef NumHeaderRows As Integer = 1)

        If (GeneralPref.MaxDataPointsInTables <= 0) Then
            ' With no positive maximum, the row count is forced to 50 plus headers, whether that
            ' grows or shrinks the grid.
            Grid1.Rows = 50 + NumHeaderRows
        Else
            ' With a positive maximum, the grid is only ever shrunk here, never grown. Example:
            ' maximum 100 with 1 header row; 150 rows become 101, and 80 rows stay 80.
            If Grid1.Rows <= GeneralPref.MaxDataPointsInTables + NumHeaderRows Then
                'number of grid rows less than max allowed, do nothing
            Else
                'set number of grid rows to specified max
                Grid1.Rows = GeneralPref.MaxDataPointsInTables + NumHeaderRows
            End If
        End If

    End Sub

    ''' <summary>
    ''' This adds the proper number of rows if the max is then NumDatapoints (+ headers). This usually 
    ''' is called immediately prior to loading more data. The new rows are filled with sequential values, 
    ''' i.e. 1, 2, 3. etc.
    ''' </summary>
    ''' <remarks></remarks>
    ''' <param name="Grid1"></param>
    ''' <param name="NumDataPoints"></param>
    ''' <param name="NumHeaderRows"></param>
    Friend Sub ResetMaxGridRowsOnDataLoad(ByRef Grid1 As C1FlexGridClassic,
                                                 ByVal NumDataPoints As Integer, Optional ByRef NumHeaderRows As Integer = 1,
                                                 Optional ByVal ResizeGrid As Boolean = True)

        '12/16/15 This will add the proper number of rows if the max is then NumDatapoints (+ headers)

        Dim TotalRowsNeeded As Integer
        Dim TotalCurrentRows As Integer
        Dim RowX As Integer
        Dim StartRow As Integer
        Dim InvalidIndicator As Boolean = False

        TotalCurrentRows = Grid1.Rows
        TotalRowsNeeded = NumDataPoints + NumHeaderRows

        ' This only grows the grid; a grid already at or above the needed size is left untouched,
        ' numbering included.
        If TotalCurrentRows >= TotalRowsNeeded Then Exit Sub 'nothing to do

        'allocate more rows
        Grid1.Rows = TotalRowsNeeded

        'Now number additional rows sequentially

        StartRow = CInteger(Grid1.TextMatrix(TotalCurrentRows - 1, 0), False)

        ' Numbering continues from the value in column 0 of the last existing row, so the grid
        ' must hold at least one row beforehand. RowX is 1-based, hence RowX - 1. Example: 11 rows
        ' (1 header + 10 data) ending in "10" and NumDataPoints 15 give 16 rows, and rows 11 to 15
        ' get "11" to "15".
        For RowX = TotalCurrentRows + 1 To TotalRowsNeeded
            StartRow = StartRow + 1
            Grid1.TextMatrix((RowX - 1), 0) = StartRow.ToString
        Next

        ' The resize measures only the header rows and the last row, using the default padding of
        ' 10 and 0.
        If ResizeGrid Then Call CodeBase.SizeGridGenericTopBottomRowsOnly(Grid1)

    End Sub

    Friend Function FirstSelectedItemInList(ByRef List1 As AFTListBox) As Integer
        '9/29/2010 - return 1st selected item in list, -1 if no items are selected

        Dim X As Integer
        ' Returns the lowest selected index; -1 when nothing is selected or the list is empty.
        FirstSelectedItemInList = -1

        With List1
            For X = 0 To (.Items.Count - 1)
                If .GetSelected(X) Then
                    FirstSelectedItemInList = X
                    Exit For
                End If
            Next
        End With

    End Function

    Friend Function FirstSelectedItemInList(ByRef List1 As AFTCheckedListBox) As Integer
        '9/29/2010 - return 1st selected item in list, -1 if no items are selected

        Dim X As Integer
        ' Returns the lowest selected index; -1 when nothing is selected or the list is empty.
        FirstSelectedItemInList = -1

        With List1
            For X = 0 To (.Items.Count - 1)
                If .GetSelected(X) Then
                    FirstSelectedItemInList = X
                    Exit For
                End If
            Next
        End With

    End Function

    ''' <summary>
    ''' Find gets the index for the specified combo box text; set uses this index to
    ''' set the new index; get retrieves new index from Find to compare to original index; if different
    ''' then change the index and set combo_listindex=true. See cmbCoverTypeSelectedIndexChanged for use.
    ''' </summary>
    ''' <param name="Combo"></param>
    ''' <param name="ComboBox_Text"></param>
    ''' <param name="PartialMatch">IndexOf 1st try exact match, then partial match (includes substring)</param>
    ''' <param name="ResetIndex"></param>
    ''' <returns></returns>
    Public Function Change_ComboBox_ListIndex(ByRef Combo As AFTComboBox,
                                              ByVal ComboBox_Text As String,
                                              Optional ByRef PartialMatch As Boolean = False,
                                              Optional ByRef ResetIndex As Boolean = False,
                                              Optional ByRef STDPartialMatch As Boolean = False) As Boolean
        'Modifications:
        '   5/20/09     -   A number of standards which contain combobox_text have been placed in the combo. In order
        '                       to minimize changes to original by not having to change the code for each invocation, then simply do the following:
        '                           1. Change this call to the function to include partialmatch = false
        '                           2. Add a call to this new function, Change_ListBox_ListIndex2, in place of original.

        Dim CurrentIndex As Integer
        Dim TargetIndex As Integer

        CurrentIndex = Combo.SelectedIndex
        ' With ResetIndex, a failed search leaves the selection cleared (-1) and returns False.
        ' Without it, the old selection stays.
        If ResetIndex Then Combo.SelectedIndex = -1
        TargetIndex = Find_ComboBox_ListIndex(Combo, ComboBox_Text, PartialMatch, STDPartialMatch)

        If TargetIndex >= 0 Then
            'Changes Listbox text to next combobox_text whose first letter matches the keydown combobox_text character
            Combo.SelectedIndex = TargetIndex
            Return True
        Else
            Return False
        End If
    End Function


    ''' <summary>
    ''' Find gets the index for the specified listbox text; set uses this index to
    ''' set the new index; get retrieves new index from Find to compare to original index; if different
    ''' then change the index and set combo_listindex=true. See cmbCoverTypeSelectedIndexChanged for use.
    ''' </summary>
    ''' <param name="List1"></param>
    ''' <param name="ListBox_Text"></param>
    ''' <param name="PartialMatch">IndexOf 1st try exact match, then partial match (includes substring)</param>
    ''' <param name="ResetIndex"></param>
    ''' <returns></returns>
    Public Function Change_ListBox_ListIndex(ByRef List1 As AFTListBox,
                                             ByVal ListBox_Text As String,
                                             Optional ByRef PartialMatch As Boolean = False,
                                             Optional ByRef ResetIndex As Boolean = False,
                                             Optional ByRef STDPartialMatch As Boolean = False) As Boolean
        'Modifications:
        '   5/20/09     -   A number of standards which contain listbox_text have been placed in the combo. In order
        '                       to minimize changes to original by not having to change the code for each invocation, then simply do the following:
        '                           1. Change this call to the function to include partialmatch = false
        '                           2. Add a call to this new function, Change_ListBox_ListIndex2, in place of original.

        Dim CurrentIndex As Integer
        Dim TargetIndex As Integer

        CurrentIndex = List1.SelectedIndex

        ' With ResetIndex, a failed search leaves the selection cleared (-1) and returns False.
        ' Without it, the old selection stays.
        If ResetIndex Then List1.SelectedIndex = -1
        TargetIndex = Find_ListBox_ListIndex(List1, ListBox_Text, PartialMatch, STDPartialMatch)

        If TargetIndex >= 0 Then
            'Changes Listbox text to next listbox_text whose first letter matches the keydown listbox_text character
            List1.SelectedIndex = TargetIndex
            Return True
        Else
            Return False
        End If
    End Function

    Public Function Find_ComboBox_ItemData_ListIndex_DEAD(ByRef LocalCombo As AFTComboBox,
                                                 ByVal ListItemData As Integer) As Integer
        ' Dead, replaced by fue_ComboBox.Set_ComboBoxValue
        '6/21 - works with AFT list boxes which load a type of list item rather than the
        ' default text item found in the normal list box.


    End Function

    Public Function Find_ListBox_ListIndex(ByRef List1 As AFTListBox,
                                           ByVal ListBox_Text As String,
                                           Optional ByRef PartialMatch As Boolean = False,
                                           Optional ByRef STDPartialMatch As Boolean = False) As Integer

        '  3/30/09 PartialMatch - first search for substring, then find standard substring.
        '                   Substring includes XXS and therefore is checked before STD

        Dim X As Integer
        Dim STDStandard As String = "STD"
        Dim XSStandard As String = "XS" ' in case of X52XS pipe
        Dim XXSStandard As String = "XXS" ' in case of XX52 pipe

        If EXE_Mode Then On Error GoTo 0

        ' Null or empty text is searched as "". The text is trimmed, but item names are compared
        ' as they stand.
        If String.IsNullOrEmpty(ListBox_Text) Then
            ListBox_Text = ""
        Else
            ListBox_Text = ListBox_Text.Trim
        End If

        'first try an exact match
        With List1
            ' An exact match always wins over any partial or standard match, even one at a lower
            ' index.
            For X = 0 To (.Items.Count - 1)
                If ListBox_Text = .Items(X).Name Then
                    Return X
                End If
            Next
        End With

        If PartialMatch Then
            With List1
                '      Look for a partial match where binary = 0, instead of an exact match, then find
                '       the matching listbox value

                For X = 0 To (.Items.Count - 1)
                    ' The first item whose name contains the text anywhere wins, so the order of
                    ' items decides between several hits. With empty text every name contains it,
                    ' and the first item is returned whenever the list is not empty.
                    If .Items(X).Name.IndexOf(ListBox_Text) >= 0 Then
                        Return X
                    End If
                Next

            End With      'List1
        End If

        ' This pass runs only when the text is exactly STD, XS or XXS. An item matches if its name
        ' starts with the text, or if its name is the start of the text. With PartialMatch also
        ' on, the first test was already covered above, so this pass only adds names that are a
        ' prefix of the text.
        If STDPartialMatch Then
            If ListBox_Text = STDStandard Or ListBox_Text = XXSStandard Or ListBox_Text = XSStandard Then
                With List1
                    For X = 0 To (.Items.Count - 1)
                        ' Example: text "XXS" matches an item "XXS-80" through the first test and
                        ' an item "XX" through the second. The lowest matching index wins.
                        If .Items(X).Name.IndexOf(ListBox_Text) = 0 Or _
                            ListBox_Text.IndexOf(.Items(X).Name) = 0 Then
                            Return X
                        End If
                    Next
                End With      'List1
            End If
        End If

        Return -1

    End Function


    Public Function Find_ListBox_ListIndex(ByRef List1 As AFTCheckedListBox,
                                             ByVal ListBox_Text As String,
                                             Optional ByRef PartialMatch As Boolean = False,
                                             Optional ByRef STDPartialMatch As Boolean = False) As Integer

        '  3/30/09 PartialMatch - first search for substring, then find standard substring.
        '                 Substring includes XXS and therefore is checked before STD

        Dim X As Integer
        Dim STDStandard As String = "STD"
        Dim XSStandard As String = "XS" ' in case of X52XS pipe
        Dim XXSStandard As String = "XXS" ' in case of XX52 pipe

        If EXE_Mode Then On Error GoTo 0

        If String.IsNullOrEmpty(ListBox_Text) Then
            ListBox_Text = ""
        Else
            ListBox_Text = ListBox_Text.Trim
        End If

        'first try an exact match
        With List1
            For X = 0 To (.Items.Count - 1)
                ' An exact match always wins over any partial or standard match, even one at a
                ' lower index.
                If ListBox_Text = .Items(X).Name Then
                    Return X
                End If
            Next
        End With

        If PartialMatch Then
            With List1
                'Look for a partial match where binary = 0, instead of an exact match
                For X = 0 To (.Items.Count - 1)
                    ' Same rules as the list box version: first item containing the text wins, and
                    ' empty text returns the first item.
                    If .Items(X).Name.IndexOf(ListBox_Text) >= 0 Then
                        Return X
                    End If
                Next

            End With      'List1
        End If

        ' Only exactly STD, XS or XXS reach this pass; matches names starting with the text or
        ' forming a prefix of it.
        If STDPartialMatch Then
            If ListBox_Text = STDStandard Or ListBox_Text = XXSStandard Or ListBox_Text = XSStandard Then
                With List1
                    For X = 0 To (.Items.Count - 1)
                        If .Items(X).Name.IndexOf(ListBox_Text) = 0 Or ListBox_Text.IndexOf(.Items(X).Name) = 0 Then
                            Return X
                        End If
                    Next
                End With      'List1
            End If
        End If

        Return -1

    End Function

    ''' <summary>
    ''' This returns the item index from the specified itemdata value. 
    ''' </summary>
    ''' <param name="LocalList"></param>
    ''' <param name="ListItemData">The value used to load contorl, use Find_ComboBox_ListIndex when
    ''' search is based on name not value</param>
    ''' <returns></returns>
    Public Function Find_ListBox_ItemData_ListIndex(ByRef LocalList As AFTListBox,
                                               ByVal ListItemData As Integer) As Integer

        Dim X As Integer

        If EXE_Mode Then On Error GoTo 0

        With LocalList
            For X = 0 To (.Items.Count - 1)
                ' The first item whose Value equals the number wins. No match or an empty list
                ' gives -1.
                If .Items(X).Value = ListItemData Then
                    Find_ListBox_ItemData_ListIndex = X
                    Exit Function
                End If
            Next
        End With

        Find_ListBox_ItemData_ListIndex = -1

    End Function

    Public Function Find_ListBox_ItemData_ListIndex(ByRef LocalList As AFTCheckedListBox,
                                                ByVal ListItemData As Integer) As Integer

        Dim X As Integer

        If EXE_Mode Then On Error GoTo 0

        With LocalList
            For X = 0 To (.Items.Count - 1)
                ' The first item whose Value equals the number wins. No match or an empty list
                ' gives -1.
                If .Items(X).Value = ListItemData Then
                    Find_ListBox_ItemData_ListIndex = X
                    Exit Function
                End If
            Next
        End With

        Find_ListBox_ItemData_ListIndex = -1

    End Function


    ''' <summary>
    '''  Find_ComboBox_ListIndex returns the index of the text as listed in the combo.items list.
    ''' </summary>
    ''' <param name="Combo"></param>
    ''' <param name="ComboBox_Text"></param>
    ''' <param name="PartialMatch">IndexOf 1st try exact match, then partial match (includes substring)</param>
    ''' <returns>The index as listed in the combo.items list</returns>
    ''' <remarks> If the text is found then returns the index in the combo list, else -1.</remarks>
    Public Function Find_ComboBox_ListIndex(ByRef Combo As AFTComboBox,
                                            ByVal ComboBox_Text As String,
                                            Optional ByRef PartialMatch As Boolean = False,
                                            Optional ByRef STDPartialMatch As Boolean = False) As Integer

        ' 6/21/10 Additional search using xs and xxs converts to std

        Dim X As Integer
        Dim ComboIndex As Integer
        Dim STDStandard As String = "STD"
        Dim XSStandard As String = "XS" ' in case of X52XS pipe
        Dim XXSStandard As String = "XXS" ' in case of XX52 pipe

        If EXE_Mode Then On Error GoTo 0

        If String.IsNullOrEmpty(ComboBox_Text) Then
            ComboBox_Text = ""
        Else
            ComboBox_Text = ComboBox_Text.Trim
        End If

        'first try an exact match
        ComboIndex = Combo.AFTListGetIndex(ComboBox_Text)
        ' Exact matching is left to the combo's own lookup. Only a negative result falls through
        ' to the partial passes.
        If ComboIndex >= 0 Then Return ComboIndex

        If PartialMatch Then
            With Combo
                '      Look for a partial match where binary = 0, instead of an exact match, then find
                '      the matching combobox value

                For X = 0 To (.Items.Count - 1)
                    ' The first item whose name contains the text wins. With empty text this is
                    ' the first item.
                    If .Items(X).Name.IndexOf(ComboBox_Text) >= 0 Then
                        Return X
                    End If
                Next
            End With      'Combo
        End If

        If STDPartialMatch Then
            ' Only exactly STD, XS or XXS reach this pass; it matches names starting with the text
            ' or forming a prefix of it.
            If ComboBox_Text = STDStandard Or ComboBox_Text = XXSStandard Or ComboBox_Text = XSStandard Then
                With Combo
                    For X = 0 To (.Items.Count - 1)
                        If .Items(X).Name.IndexOf(ComboBox_Text) = 0 Or _
                                ComboBox_Text.IndexOf(.Items(X).Name) = 0 Then
                            Return X
                        End If
                    Next
                End With      'Combo
            End If
        End If

        Return -1

    End Function


#End Region
End Module
