' Builds a discrete candidate set of pipe or duct sizes for one material. A tree view lists the
' material's sizes and types, grouped size-over-type or type-over-size by two radio buttons.
' Entries copied from the tree land in LST_PipeDataSet as "size, type" items whose value is the
' inside diameter in feet times 10000, and each add or delete re-sorts that list by value and
' drops repeated names that end up side by side. OK writes the list back into
' PipeSizeRange(CurrentCandidateSetIndex) only when that record exists and differs; for
' rectangular materials, swapped-dimension duplicates are removed and missing height/width
' combinations are reported first. MaterialName must be set before the form loads, because Load
' builds the tree from it.
Option Explicit On
Imports System.Windows.Forms
Imports System.Math
Imports VB = Microsoft.VisualBasic


Partial Friend Class PipeSizeSelectionForm
    ''' <summary>
    ''' Material whose sizes fill the tree. Most lookups here pass it to GetMatNameIndex, and the
    ''' material combo overwrites it on each selection.
    ''' </summary>
    Friend MaterialName As String
    ''' <summary>
    ''' Index into PipeSizeRange of the set being edited; a value of zero or below makes OK close
    ''' without storing anything.
    ''' </summary>
    Friend CurrentCandidateSetIndex As Integer

    ''' <summary>
    ''' Last material the combo handler processed; choosing the same material again leaves the tree
    ''' and the list untouched.
    ''' </summary>
    Friend PreviousMaterialName As String

    ''' <summary>
    ''' F1 calls the Help button's handler directly, so pressing it shows the same help topic as
    ''' clicking Help.
    ''' </summary>
    Private Sub PipeSizeSelectionForm_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Integer = e.KeyCode
        Dim shift As Integer = CInt(e.KeyData \ &H10000)
        If e.Modifiers = Keys.Control And e.KeyCode = Keys.K Then
            KeyCode = 0
        ElseIf KeyCode = Keys.F1 Then
            Call BTN_Help_Click(BTN_Help, New System.EventArgs())
            KeyCode = 0
        End If
    End Sub

    ''' <summary>
    ''' Prepares the form each time it opens: the default cursor, the shared fonts, the initial tree
    ''' grouped by type/schedule/class, and the duct range button for rectangular materials only.
    ''' </summary>
    Private Sub PipeSizeSelectionForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.Default

        Call CommonControls.SetFonts(Me)

        ' In EXE_Mode any runtime error jumps to the handler below and is shown with its number
        ' and description; otherwise errors propagate to the caller.
        If EXE_Mode = True Then On Error GoTo ERR_PipeSizeSelectionForm_Load
        '------------------------------------------------------------------------------------------
        'This procedure loads the pipe size info from the database and extracts
        'all information on the requested material
        '------------------------------------------------------------------------------------------
        Dim i, j As Integer

        ' When this changes the button's state, its CheckedChanged handler rebuilds the tree
        ' grouped by type. The explicit call that follows passes the Standard button, and the
        ' handler returns at once unless that button is still checked.
        OPT_Sort_TypeScheduleClass.Checked = True
        Call OPT_Sort_Standard_Clicked(OPT_Sort_Standard, New System.EventArgs())
        ' Geometry 4 is the rectangle code, which the duplicate and range checks below also
        ' assume; only those materials get the duct range button.
        If (PipeMaterialList(GetMatNameIndex(MaterialName)).Geometry = 4) Then
            BTN_AddDuct.Visible = True
        Else
            BTN_AddDuct.Visible = False
        End If

        ' Keeps the normal path from falling into the error message.
        Exit Sub

ERR_PipeSizeSelectionForm_Load:
        MsgBox("Err = " & Str(Err.Number) & ". " & Err.Description, MsgBoxStyle.OkOnly)
    End Sub

    Private Function GetSelectedType() As String
        'Returns string identifier for a selected item in the tree control,
        'regardless of whether the tree is being sorted by diameter or by
        'pipe types/schedules/classes.  When sorting by schedule, the DEFAULT
        'SCHEDULE on a node item selection is the first schedule displayed for
        'that diameter.
        '------------------------------------------------------------------------------------------
        'Inputs: None, but tree has an item selected
        'Return: descriptive string
        '------------------------------------------------------------------------------------------
        Dim SchedIndex As Integer
        ' SD records the grouping: 0 when sizes are roots with types beneath, 1 when types are
        ' roots with sizes beneath. The type name is read from the child text, the parent text or
        ' the root text, depending on which level is selected.
        Dim SD As Long

        GetSelectedType = ""

        If OPT_Sort_Standard.Checked Then
            SD = 0
        Else
            SD = 1
        End If

        ' The result stays empty when nothing is selected or when a selected root has no children,
        ' and BTN_AddDuct_Click then falls back to the first schedule.
        If TVW_MaterialSizes.SelectedNode Is Nothing Then
            GetSelectedType = ""
        ElseIf TVW_MaterialSizes.SelectedNode.Parent Is Nothing Then
            Select Case SD
                Case 0
                    If TVW_MaterialSizes.SelectedNode.Nodes.Count > 0 Then
                        SchedIndex = TVW_MaterialSizes.SelectedNode.Nodes.Item(0).Index
                        GetSelectedType = TVW_MaterialSizes.Nodes(SchedIndex).Text
                    End If
                ' When grouped by type, a selected root is itself the type, so selecting root "Sch
                ' 40" returns "Sch 40".
                Case 1
                    GetSelectedType = TVW_MaterialSizes.SelectedNode.Text
            End Select
        Else
            ' A selected child is a type node when grouped by size. When grouped by type it is a
            ' size node under its type root, so the parent's text is used in that case.
            Select Case SD
                Case 0
                    GetSelectedType = TVW_MaterialSizes.SelectedNode.Text
                Case 1
                    GetSelectedType = TVW_MaterialSizes.SelectedNode.Parent.Text
            End Select
        End If
    End Function

    ''' <summary>
    ''' Returns True when TempType equals SelectedSchedule and the duct's width and height in feet
    ''' each land on one step of the requested ranges, in either orientation. Steps run Min,
    ''' Min+Incr, and so on up to Max, all already in feet, and each comparison goes through
    ''' NearRealNumbers with 0.99999. For example, heights from 1 to 2 by 0.5 test 1, 1.5 and 2 ft,
    ''' so a 1.5 by 1 ft duct matches when the width steps include 1.
    ''' </summary>
    Private Function IsValidDuct(ByVal TempSize As String, ByVal TempType As String, ByVal MaxWidth As Single, _
            ByVal MinWidth As Single, ByVal IncrWidth As Single, ByVal MaxHeight As Single, _
            ByVal MinHeight As Single, ByVal IncrHeight As Single, ByVal SelectedSchedule As String) As Boolean
        '------------------------------------------------------------------------------
        '06/27/13 Expand for weird duct shapes.
        '------------------------------------------------------------------------------
        Dim Tstr As String
        Dim TrueHeight As Single
        Dim TrueWidth As Single
        Dim EqMinWidth As Single
        Dim EqMinHeight As Single

        Tstr = TempType
        ' Only nodes of the schedule chosen in the duct dialog can qualify; any other type returns
        ' False before the size lookups run.
        If Tstr <> SelectedSchedule Then
            IsValidDuct = False
            GoTo ExitRoutine
        End If

        'A duct matches when its width and height (in either orientation) fall on the
        'requested width and height steps.
        TrueWidth = GetMaterialDuctWidth_Feet(MaterialName, TempSize, TempType)
        TrueHeight = GetMaterialDuctHeight_Feet(MaterialName, TempSize, TempType)

        With Me
            ' When Min is above Max and the step is positive, the loop runs no iterations and the
            ' result is False. A zero step would never advance, which is why the caller replaces a
            ' zero increment with 1.
            For EqMinHeight = MinHeight To MaxHeight Step IncrHeight
                If NearRealNumbers(TrueHeight, EqMinHeight, 0.99999) Then
                    For EqMinWidth = MinWidth To MaxWidth Step IncrWidth
                        If NearRealNumbers(TrueWidth, EqMinWidth, 0.99999) Then
                            IsValidDuct = True
                            GoTo ExitRoutine
                        End If
                    Next EqMinWidth
                Else
                    ' This is the swapped orientation: the true width is matched against the
                    ' height step and the true height against the width steps. This branch is
                    ' tried only for a height step that the true height did not match.
                    If NearRealNumbers(TrueWidth, EqMinHeight, 0.99999) Then
                        For EqMinWidth = MinWidth To MaxWidth Step IncrWidth
                            If NearRealNumbers(TrueHeight, EqMinWidth, 0.99999) Then
                                IsValidDuct = True
                                GoTo ExitRoutine
                            End If
                        Next EqMinWidth
                    End If
                End If
            Next EqMinHeight
        End With
' Any path that never set the result returns the Boolean default, False.
ExitRoutine:
    End Function

    ''' <summary>
    ''' Rebuilds LST_PipeDataSet in value order and removes repeated names. Items are copied into
    ''' 1-based arrays and sorted through CommonSort, with names carried alongside values. A name
    ''' equal to its predecessor is blanked so that it is skipped when the list is refilled.
    ''' </summary>
    Private Sub SortDataSetByDiameter()
        Dim i As Integer
        Dim Temp As Long

        Dim TempName() As String
        Dim TempValue() As Integer

        Dim Isize As Integer

        With Me.LST_PipeDataSet
            'Convert data set to array form for easy sorting.
            Temp = .AFTList.Count
            ' An empty list has nothing to sort and is left untouched.
            If Temp = 0 Then Exit Sub

            Isize = CInt(Temp)
            ' ReDim to Isize gives indexes 0 to Isize; slot 0 stays unused so that the loops can
            ' run from 1 to Isize.
            ReDim TempName(Isize), TempValue(Isize)

            For i = 1 To Isize
                TempName(i) = .AFTList.Item(i - 1).Name
                TempValue(i) = .AFTList.Item(i - 1).Value
            Next i

            Call CommonSort.Sort_Long_Array_With_StringData(TempValue, TempName, Isize)

            For i = 1 To Isize - 1
                ' Only neighbours are compared: A, A, B becomes A, "", B, but a repeat separated
                ' by a different name survives.
                If TempName(i) = TempName(i + 1) Then TempName(i + 1) = ""
            Next i

            ' The list is refilled between BindStart and BindEnd from the cleaned arrays, in
            ' sorted order.
            .BindStart()

            For i = 1 To Isize
                If Not String.IsNullOrEmpty(TempName(i)) Then
                    .AFTListAdd(TempName(i), TempValue(i))
                End If
            Next i

            .BindEnd()
        End With

    End Sub

    ''' <summary>
    ''' Copies tree entries into the data set. With a root selected, every child under it is added;
    ''' with a child selected, only that size/type pair is added. Each item is named "size, type"
    ''' and valued CInt(inside diameter in feet × ScaleFactor), so 0.1723 ft is stored as 1723.
    ''' </summary>
    Private Sub BTN_Add_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Add.Click
        '------------------------------------------------------------------------------------------
        'This procedure "adds" a value to the data set for sizing.
        '------------------------------------------------------------------------------------------
        Dim i As Integer
        Dim Str As String
        Dim Tstr, strDupMessage, strList As String
        Dim CellText() As String
        Dim ListItemText As String
        Dim TrueDiameter As Single
        Dim SelectedSort As Long
        Dim CoMatIndex, SizeIndex, TypeIndex As Integer

        Dim D As Integer
        Dim ScaleFactor As Integer
        Dim StartText As String
        Dim SizeText As String
        Dim ScheduleText As String
        Dim IndexSize, IndexSchedule As Integer
        Dim QuestionText As String

        ScaleFactor = 10000 'Converted ID is multiplied by this factor to give an integer value

        With Me

            If OPT_Sort_Standard.Checked Then
                SelectedSort = 0
            Else
                SelectedSort = 1
            End If

            If .TVW_MaterialSizes.SelectedNode Is Nothing Then
                QuestionText = "Please select a size/type from the list on the left."
                Call ShowMessage(QuestionText, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            ElseIf .TVW_MaterialSizes.SelectedNode.Parent Is Nothing Then
                'Add all sizes.
                If .TVW_MaterialSizes.SelectedNode.Nodes.Count > 0 Then
                    ' The first child's index starts the loop below.
                    IndexSchedule = .TVW_MaterialSizes.SelectedNode.Nodes(0).Index
                    If SelectedSort = 0 Then
                        SizeText = .TVW_MaterialSizes.SelectedNode.Text
                        ScheduleText = .TVW_MaterialSizes.SelectedNode.Nodes(IndexSchedule).Text
                    Else
                        Call GetPipeMST(MaterialName, .TVW_MaterialSizes.Nodes(IndexSchedule).Text, _
                            .TVW_MaterialSizes.SelectedNode.Text, CoMatIndex, SizeIndex, TypeIndex)
                        If CoMatIndex > 0 And SizeIndex > 0 And TypeIndex > 0 Then
                            With PipeMaterialList(CoMatIndex).PipeSize(SizeIndex)
                                SizeText = .Name
                                ScheduleText = .PipeType(TypeIndex).Name
                            End With
                        Else
                            SizeText = .TVW_MaterialSizes.Nodes(IndexSchedule).Text
                            ScheduleText = .TVW_MaterialSizes.SelectedNode.Text
                        End If
                    End If
                    TrueDiameter = GetMaterialID_Feet(MaterialName, SizeText, ScheduleText)
                    ' Adding from a root skips the duplicate check that a single add makes. The
                    ' re-sort at the end drops a repeated name when it lands next to its copy.
                    For IndexSchedule = IndexSchedule To .TVW_MaterialSizes.SelectedNode.LastNode.Index
                        If SelectedSort = 0 Then
                            SizeText = .TVW_MaterialSizes.SelectedNode.Text
                            ScheduleText = .TVW_MaterialSizes.SelectedNode.Nodes(IndexSchedule).Text
                        Else
                            ' When grouped by type, the child text is the size and the root text
                            ' is the type. GetPipeMST resolves the indexes, and when all three are
                            ' positive, the stored names from PipeMaterialList replace the tree
                            ' texts.
                            Call GetPipeMST(MaterialName, .TVW_MaterialSizes.SelectedNode.Nodes(IndexSchedule).Text, _
                                .TVW_MaterialSizes.SelectedNode.Text, CoMatIndex, SizeIndex, TypeIndex)
                            If CoMatIndex > 0 And SizeIndex > 0 And TypeIndex > 0 Then
                                With PipeMaterialList(CoMatIndex).PipeSize(SizeIndex)
                                    SizeText = .Name
                                    ScheduleText = .PipeType(TypeIndex).Name
                                End With
                            Else
                                SizeText = .TVW_MaterialSizes.SelectedNode.Nodes(IndexSchedule).Text
                                ScheduleText = .TVW_MaterialSizes.SelectedNode.Text
                            End If
                        End If
                        TrueDiameter = GetMaterialID_Feet(MaterialName, SizeText, ScheduleText)
                        .LST_PipeDataSet.AFTListAdd(SizeText & ", " & ScheduleText, CInt(TrueDiameter * ScaleFactor))
                    Next
                End If
            Else
                'Add a single item.
                If SelectedSort = 0 Then
                    ' When grouped by size, the parent is the size and the selected node is the
                    ' type.
                    ListItemText = .TVW_MaterialSizes.SelectedNode.Parent.Text & ", " & .TVW_MaterialSizes.SelectedNode.Text
                    TrueDiameter = GetMaterialID_Feet(MaterialName, .TVW_MaterialSizes.SelectedNode.Parent.Text, .TVW_MaterialSizes.SelectedNode.Text)
                    ' A pair already in the list with the same name and value is not added again;
                    ' it is collected instead for one warning at the end.
                    If .LST_PipeDataSet.AFTListcontains(.TVW_MaterialSizes.SelectedNode.Parent.Text & ", " & .TVW_MaterialSizes.SelectedNode.Text, _
                            CInt(TrueDiameter * ScaleFactor)) Then
                        strDupMessage = strDupMessage & .TVW_MaterialSizes.SelectedNode.Parent.Text & ", " & .TVW_MaterialSizes.SelectedNode.Text & vbCrLf
                    Else
                        .LST_PipeDataSet.AFTListAdd(.TVW_MaterialSizes.SelectedNode.Parent.Text & ", " & .TVW_MaterialSizes.SelectedNode.Text, _
                           CInt(TrueDiameter * ScaleFactor))
                    End If
                Else
                    ' When grouped by type the roles flip: the selected node holds the size and
                    ' its parent holds the type.
                    Call GetPipeMST(MaterialName, .TVW_MaterialSizes.SelectedNode.Text, _
                        .TVW_MaterialSizes.SelectedNode.Parent.Text, CoMatIndex, SizeIndex, TypeIndex)
                    ListItemText = .TVW_MaterialSizes.SelectedNode.Text & ", " & .TVW_MaterialSizes.SelectedNode.Parent.Text
                    If CoMatIndex > 0 And SizeIndex > 0 And TypeIndex > 0 Then
                        With PipeMaterialList(CoMatIndex).PipeSize(SizeIndex)
                            SizeText = .Name
                            ScheduleText = .PipeType(TypeIndex).Name
                        End With
                    Else
                        SizeText = .TVW_MaterialSizes.SelectedNode.Text
                        ScheduleText = .TVW_MaterialSizes.SelectedNode.Parent.Text
                    End If
                    TrueDiameter = GetMaterialID_Feet(MaterialName, SizeText, ScheduleText)
                    ' Both branches below add or report the pair the same way; the resolved names
                    ' matter only through SizeText and ScheduleText.
                    If CoMatIndex > 0 And SizeIndex > 0 And TypeIndex > 0 Then
                        With PipeMaterialList(CoMatIndex).PipeSize(SizeIndex)
                            If LST_PipeDataSet.AFTListcontains(SizeText & ", " & ScheduleText, _
                                    CInt(TrueDiameter * ScaleFactor)) Then
                                strDupMessage = strDupMessage & SizeText & ", " & ScheduleText & vbCrLf
                            Else
                                LST_PipeDataSet.AFTListAdd(SizeText & ", " & ScheduleText, _
                                   CInt(TrueDiameter * ScaleFactor))
                            End If
                        End With
                    Else
                        If .LST_PipeDataSet.AFTListcontains(SizeText & ", " & ScheduleText, _
                        CInt(TrueDiameter * ScaleFactor)) Then
                            strDupMessage = strDupMessage & SizeText & ", " & ScheduleText & vbCrLf
                        Else
                            .LST_PipeDataSet.AFTListAdd(SizeText & ", " & ScheduleText, _
                                CInt(TrueDiameter * ScaleFactor))
                        End If
                    End If
                End If
            End If

            ' All skipped pairs are reported together in one message rather than one message per
            ' pair.
            If strDupMessage <> "" Then
                strList = "You are trying to add items already in the list: " & vbCrLf & strDupMessage
                Call ShowMessage(strList, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            End If

            ' Re-sorting after every add keeps the list in value order, whatever order the items
            ' were picked in.
            Call SortDataSetByDiameter()

        End With

    End Sub

    ''' <summary>
    ''' Adds every tree pair of one schedule whose width and height fall on user-given ranges.
    ''' DuctSizeForm is shown with its schedule list filled from the material's types. After OK the
    ''' ranges are read and converted to feet, and every size/type pair in the tree is tested with
    ''' IsValidDuct. Cancel adds nothing.
    ''' </summary>
    Private Sub BTN_AddDuct_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_AddDuct.Click
        Dim strCandType As String
        Dim CoMatIndex, SD As Integer
        Dim SelectedSort As Long
        Dim FromIndex, ToIndex As Integer
        Dim InputText(1) As String
        Dim OldCursor As Cursor
        Dim Tnode As System.Windows.Forms.TreeNode
        Dim ANode As System.Windows.Forms.TreeNode
        Dim DiscreteArea As Single
        Dim DiscreteSize As String
        Dim DiscreteSched As String
        Dim DuctForm As DuctSizeForm

        Dim dlgResult As System.Windows.Forms.DialogResult

        Dim UnitsToFeet As Single
        Dim MaxWidth As Single
        Dim MinWidth As Single
        Dim IncrWidth As Single
        Dim MaxHeight As Single
        Dim MinHeight As Single
        Dim IncrHeight As Single
        Dim SelectedSchedule As String

        OldCursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor

        ' SD plays the role of ScaleFactor in BTN_Add_Click, so duct items share the same value
        ' scale and sort among the hand-picked items.
        SD = 10000
        If OPT_Sort_Standard.Checked Then
            SelectedSort = 0
        Else
            SelectedSort = 1
        End If

        DuctForm = New DuctSizeForm
        With DuctForm
            CoMatIndex = GetMatNameIndex(MaterialName)
            ' GetAllMaterialTypes fills InputText from index 1 to ToIndex, and those names become
            ' the dialog's schedule choices.
            Call GetAllMaterialTypes(PipeMaterialList(CoMatIndex), InputText, ToIndex, False)
            With .CMB_Schedule
                .BindStart()
                For FromIndex = 1 To ToIndex
                    .AFTListAdd(InputText(FromIndex), 0)
                Next
                .BindEnd()

                ' Only when the tree is grouped by type can its selection name a schedule, so that
                ' selection preselects the matching entry; the other cases start at index 0.
                If OPT_Sort_TypeScheduleClass.Checked Then
                    'Typical ValidData = pipe sizes data set.
                    'Return type, schedule, and size.
                    strCandType = GetSelectedType()

                    If Not String.IsNullOrEmpty(strCandType) Then
                        .SelectedIndex = .AFTListGetIndex(strCandType)
                    Else
                        'Regardless, set index to 0
                        .SelectedIndex = 0
                    End If
                Else
                    .SelectedIndex = 0
                End If
            End With
            ' The wait cursor is removed before the modal dialog opens, so the user does not see
            ' it while typing.
            Cursor.Current = OldCursor

            .StartPosition = FormStartPosition.CenterParent
            dlgResult = .ShowDialog(Me)

        End With

        ' Any result other than Cancel goes on to the search.
        If dlgResult = System.Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor

        With DuctForm
            'Assume max/min are all multiples of incr.
            'All widths and heights are converted to feet.
            UnitsToFeet = Convert_To_Feet(.CMB_Units.AFTListSelectedNameText())
            ' Each entry is multiplied by the selected unit's feet factor, so a factor of 0.5 and
            ' an entry of 4 gives 2 ft.
            MaxHeight = UnitsToFeet * CommonNumbers.CSingle(.TXT_MaxHeight.Text, False, False)
            MinHeight = UnitsToFeet * CommonNumbers.CSingle(.TXT_MinHeight.Text, False, False)
            IncrHeight = UnitsToFeet * CommonNumbers.CSingle(.TXT_IncrHeight.Text, False, False)
            MaxWidth = UnitsToFeet * CommonNumbers.CSingle(.TXT_MaxWidth.Text, False, False)
            MinWidth = UnitsToFeet * CommonNumbers.CSingle(.TXT_MinWidth.Text, False, False)
            IncrWidth = UnitsToFeet * CommonNumbers.CSingle(.TXT_IncrWidth.Text, False, False)

            ' IsValidDuct compares this text for exact equality with each node's type text.
            SelectedSchedule = .CMB_Schedule.Text

            'While entering widths, heights, and areas, default values are zero because app is too
            'picky about not getting a 0 as an answer.  This next part prevents the increments from
            'messing up the for loops.
            If IncrWidth = 0 Then IncrWidth = 1
            ' The values are already in feet, so a blank increment becomes a step of 1 ft.
            If IncrHeight = 0 Then IncrHeight = 1
        End With

        With TVW_MaterialSizes
            ' The roots and their children cover every size/type pair in the tree, whichever
            ' grouping is shown.
            For FromIndex = 0 To .Nodes.Count - 1
                Tnode = .Nodes.Item(FromIndex)
                For Each ANode In Tnode.Nodes
                    ' When grouped by size, the child is the type and its parent is the size; when
                    ' grouped by type the roles are swapped.
                    If SelectedSort = 0 Then
                        DiscreteSched = ANode.Text
                        DiscreteSize = ANode.Parent.Text
                    Else
                        DiscreteSize = ANode.Text
                        DiscreteSched = ANode.Parent.Text
                    End If

                    If IsValidDuct(DiscreteSize, DiscreteSched, MaxWidth, _
                            MinWidth, IncrWidth, MaxHeight, MinHeight, IncrHeight, SelectedSchedule) Then

                        DiscreteArea = GetMaterialID_Feet(MaterialName, DiscreteSize, DiscreteSched)
                        ' The value uses the same inside-diameter-in-feet key as BTN_Add_Click. No
                        ' duplicate check is made here; the sort below drops a repeated name when
                        ' it lands beside its copy.
                        LST_PipeDataSet.AFTListAdd(DiscreteSize & ", " & DiscreteSched, CInt(DiscreteArea * SD))
                        LST_PipeDataSet.BindEnd()
                    End If
                Next
            Next FromIndex

        End With

        Call SortDataSetByDiameter()
        Me.Cursor = Cursors.Default

    End Sub



    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
        '------------------------------------------------------------------------------------------
        'Make sure there's at least one valid size in the custom set.
        '------------------------------------------------------------------------------------------
        Dim TempStr As String

        With Me
            ' An empty set is refused with a message, and the form stays open.
            If .LST_PipeDataSet.AFTList.Count < 1 Then
                TempStr = "Add at least one pipe size, or select Cancel."
                Call ShowMessage(TempStr, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Else
                ' The candidate set is written back before the dialog result is set, so the caller
                ' sees the updated PipeSizeRange once ShowDialog returns OK.
                Call UpdateCurrentPipeCandidateSetInfo()
                .DialogResult = DialogResult.OK
                .Close()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Compares the list with the stored record position by position. A different count, or a
    ''' different size or type at the same 1-based position, returns True, while an empty list
    ''' returns False. Each name splits at its first comma, so "2 in, Sch 40" gives the size "2 in"
    ''' and, after trimming, the type "Sch 40".
    ''' </summary>
    Private Function RangeSetChanged(ByVal rsIndex As Long) As Boolean
        '------------------------------------------------------------------------------------------
        'Determines if an already-defined CandidateSet was changed in any way.
        '------------------------------------------------------------------------------------------
        Dim i, D As Integer
        Dim P As String

        RangeSetChanged = False
        Dim LI_PipeDataSetList As AFTListBox
        LI_PipeDataSetList = Me.LST_PipeDataSet

        With LI_PipeDataSetList
            If .AFTList.Count = 0 Then Exit Function
        End With

        With PipeSizeRange(rsIndex)
            ' Different counts mean a change without looking at the items.
            If .NumDiscreteSizes <> LI_PipeDataSetList.AFTList.Count Then
                RangeSetChanged = True
                Exit Function
            End If

            For i = 1 To LI_PipeDataSetList.AFTList.Count
                D = LI_PipeDataSetList.AFTList.Item(i - 1).Name.IndexOf(",")
                P = LI_PipeDataSetList.AFTList.Item(i - 1).Name.Substring(0, D)
                ' Order matters here: the same pairs in a different order count as a change.
                If .DiscreteSizeList(i).MSize <> P Then
                    RangeSetChanged = True
                    Exit Function
                End If
                P = LI_PipeDataSetList.AFTList.Item(i - 1).Name.Substring(D + 1).Trim
                If .DiscreteSizeList(i).MType <> P Then
                    RangeSetChanged = True
                    Exit Function
                End If
            Next i
        End With
    End Function

    ''' <summary>
    ''' For rectangular materials, removes list items that describe the same rectangle with height
    ''' and width swapped. Each pair with q before p is compared on ID, ID units, and cross-matched
    ''' dimensions with their units. When a pair matches, the item whose NonCylinder2 (width) is
    ''' larger is removed, so the survivor's height is at least its width. For example, 10 high by
    ''' 20 wide against 20 by 10 removes the first item.
    ''' </summary>
    Private Sub RemoveDuplicateRectangles()
        '------------------------------------------------------------------------------
        '06/27/13 Added this sub, so more general conditions are considered here.
        '           I first excluded all base conditions and now only exclude all
        '           other shapes.
        '------------------------------------------------------------------------------
        Dim i, j As Integer
        Dim MatName As String
        Dim D As Integer
        Dim SizeName, TypeName, SizeName2, TypeName2 As String
        Dim CoMatIndex, SI, TI, SI2, TI2 As Integer
        Dim TS, TS2 As CPipeType
        Dim bDuplicate As Boolean
        Dim q, p As Long
        Dim CellText As String
        Dim Msg As String

        ' In EXE_Mode an error jumps to the label at the end, and the sub returns without a
        ' message.
        If EXE_Mode = True Then On Error GoTo RemoveDuplicateRectangles_Error

        ' The material comes from the combo text, which the combo handler also copies into
        ' MaterialName.
        MatName = CMB_PipeMaterials.Text
        i = PipeMaterialList(GetMatNameIndex(MatName)).Geometry

        'Here, 4 = Rectangle
        If i <> 4 Then Exit Sub

        With Me.LST_PipeDataSet
            If .AFTList.Count = 0 Then Exit Sub

            Dim MouseCursor As Cursor = Cursor.Current
            Cursor.Current = Cursors.WaitCursor

            bDuplicate = True
            j = 0
            ' Each removal shifts the remaining indexes, and the For bounds were fixed when the
            ' loops began. The scan therefore exits both loops after a removal and restarts from
            ' the top; the While ends after a pass with no removal, and j counts the removals for
            ' the closing message.
            While bDuplicate = True
                bDuplicate = False
                For q = 1 To .AFTList.Count
                    D = .AFTList.Item(q - 1).Name.IndexOf(",")
                    SizeName = .AFTList.Item(q - 1).Name.Substring(0, D)
                    TypeName = .AFTList.Item(q - 1).Name.Substring(D + 1).Trim
                    Call GetPipeMST(MatName, SizeName, TypeName, CoMatIndex, SI, TI)
                    For p = .AFTList.Count To q + 1 Step -1
                        D = .AFTList.Item(p - 1).Name.IndexOf(",")
                        SizeName2 = .AFTList.Item(p - 1).Name.Substring(0, D)
                        TypeName2 = .AFTList.Item(p - 1).Name.Substring(D + 1).Trim
                        Call GetPipeMST(MatName, SizeName2, TypeName2, CoMatIndex, SI2, TI2)
                        TS = PipeMaterialList(CoMatIndex).PipeSize(SI).PipeType(TI)
                        TS2 = PipeMaterialList(CoMatIndex).PipeSize(SI2).PipeType(TI2)

                        'Here, 0 = Equivalent or Square, 1 = Circle, 2 = D-Shape, 3 = Round Ducts (tubes/pipes), 4 = Rectangle
                        'A duplicate is the same rectangle with width and height swapped.
                        If TS2.ID = TS.ID Then
                            ' IDs are compared as exact Single values; ID units are lowercased and
                            ' compared with Like.
                            If LCase(PipeMaterialList(CoMatIndex).PipeSize(SI2).PipeType(TI2).IDUnits) _
                                    Like LCase(TS.IDUnits) Then
                                ' This is the cross match: the second item's first dimension is
                                ' checked against the first item's second, then the reverse, which
                                ' is what identifies a swapped rectangle.
                                If TS2.NonCylinder1 = TS.NonCylinder2 _
                                        And LCase(PipeMaterialList(CoMatIndex).PipeSize(SI2).PipeType(TI2).NonCylinder1Units) _
                                        Like LCase(TS.NonCylinder2Units) Then
                                    If TS2.NonCylinder2 = TS.NonCylinder1 _
                                            And LCase(PipeMaterialList(CoMatIndex).PipeSize(SI2).PipeType(TI2).NonCylinder2Units) _
                                            Like LCase(TS.NonCylinder1Units) Then
                                        If TS2.NonCylinder2 > TS.NonCylinder2 Then
                                            .AFTList.Remove(.AFTList.Item(p - 1))
                                        Else
                                            .AFTList.Remove(.AFTList.Item(q - 1))
                                        End If
                                        bDuplicate = True
                                        j = j + 1
                                        Exit For
                                    End If
                                End If
                            End If
                        End If

                    Next p
                    If bDuplicate = True Then GoTo ExitForLoop
                Next q
ExitForLoop:
            End While
            Cursor.Current = MouseCursor

            ' One message, singular or plural, reports how many items were removed.
            If j > 0 Then
                If j = 1 Then
                    Msg = "There was 1 duplicate duct size."
                Else
                    Msg = "There were " & j & " duplicate duct sizes."
                End If
                Msg = Msg & " All duplicates were removed from the candidate set."
                Call ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            End If

        End With

RemoveDuplicateRectangles_Error:
    End Sub

    ''' <summary>
    ''' For rectangular materials, lists the height/width combinations that the candidate set lacks.
    ''' Distinct heights and widths in feet are gathered from the items, and every pair whose height
    ''' is not less than its width must match some item. Missing pairs are shown in an InfoForm in
    ''' the preferred units. For example, items 20×10, 30×10 and 30×20 (height × width) give heights
    ''' 20 and 30 and widths 10 and 20, so only 20×20 is missing.
    ''' </summary>
    Private Sub ValidDuctSizeRange()
        '------------------------------------------------------------------------------
        '07/09/13 Added this sub to check respective size and type combinations
        '               for duct (here only rectangles) before ending the work and
        '               adding a Candidate Set.
        '------------------------------------------------------------------------------

        'Here, HeightList and WidthList hold each distinct duct height and width
        '   in the candidate set, in feet.
        '
        'Here, SingleHeightArray and SingleWidthArray hold the height and width
        '   of each item in the candidate set, in feet.
        '------------------------------------------------------------------------------
        Dim i, j, k As Integer
        Dim SizeName, TypeName As String
        Dim CoMatIndex, SI, TI As Integer
        Dim IsValidCondition As Boolean
        Dim NumHeights, NumWidths, q As Integer
        Dim TrueHeight, TrueWidth As Single
        Dim SingleHeightArray(1) As Single
        Dim SingleWidthArray(1) As Single
        Dim HeightList(1) As Single
        Dim WidthList(1) As Single
        Dim MatName As String
        Dim D As Integer                        'Delimiter Index for the DataSet
        Dim strInputText(1) As String
        Dim CheckHeight As Single
        Dim CheckWidth As Single
        Dim InfoBox As InfoForm
        Dim dlgResult As DialogResult

        If EXE_Mode = True Then On Error GoTo ValidDuctSizeRange_Error

        MatName = CMB_PipeMaterials.Text
        i = PipeMaterialList(GetMatNameIndex(MatName)).Geometry

        'Here, 4 = Rectangle
        If i <> 4 Then Exit Sub

        If Me.LST_PipeDataSet.AFTList.Count = 0 Then Exit Sub
        Dim MouseCursor As Cursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor

        NumHeights = 0
        NumWidths = 0
        ' The per-item arrays are 1-based to match the list loop; an item that GetPipeMST cannot
        ' resolve keeps 0 in both arrays.
        ReDim SingleHeightArray(Me.LST_PipeDataSet.AFTList.Count)
        ReDim SingleWidthArray(Me.LST_PipeDataSet.AFTList.Count)

        For i = 1 To Me.LST_PipeDataSet.AFTList.Count
            With Me.LST_PipeDataSet
                D = .AFTList.Item(i - 1).Name.IndexOf(",")
                SizeName = .AFTList.Item(i - 1).Name.Substring(0, D)
                TypeName = .AFTList.Item(i - 1).Name.Substring(D + 1).Trim
            End With
            'Here, CoMatIndex = PipeMaterialList, SI = PipeSize, TI = PipeType
            Call GetPipeMST(MatName, SizeName, TypeName, CoMatIndex, SI, TI)

            ' Items whose size or type cannot be resolved are left out of the distinct lists.
            If CoMatIndex > 0 And SI > 0 And TI > 0 Then
                'TrueHeight and TrueWidth are the true SIDE and HEIGHT of the duct size in feet.
                IsValidCondition = False
                With PipeMaterialList(CoMatIndex).PipeSize(SI).PipeType(TI)
                    TrueHeight = .NonCylinder1 * Convert_To_Feet(.NonCylinder1Units)
                    SingleHeightArray(i) = TrueHeight
                End With
                ' A linear search looks for an already collected height using NearRealNumbers with
                ' 0.99999; a new value grows HeightList by one.
                For q = 1 To NumHeights
                    If NearRealNumbers(TrueHeight, HeightList(q), 0.99999) Then
                        IsValidCondition = True
                        Exit For
                    End If
                Next q
                If IsValidCondition = False Then
                    NumHeights = NumHeights + 1
                    ReDim Preserve HeightList(NumHeights)
                    HeightList(NumHeights) = TrueHeight
                End If

                IsValidCondition = False
                With PipeMaterialList(CoMatIndex).PipeSize(SI).PipeType(TI)
                    TrueWidth = .NonCylinder2 * Convert_To_Feet(.NonCylinder2Units)
                    SingleWidthArray(i) = TrueWidth
                End With
                For q = 1 To NumWidths
                    If NearRealNumbers(TrueWidth, WidthList(q), 0.99999) Then
                        IsValidCondition = True
                        Exit For
                    End If
                Next q
                If IsValidCondition = False Then
                    NumWidths = NumWidths + 1
                    ReDim Preserve WidthList(NumWidths)
                    WidthList(NumWidths) = TrueWidth
                End If
            End If
        Next i

        'Check each height and width combination (NonCylinder1 = Height, NonCylinder2 = Width)
        k = 0
        For i = 1 To NumHeights
            For q = 1 To NumWidths
                ' Only pairs whose height is at least their width are required. This matches
                ' RemoveDuplicateRectangles, which keeps the orientation whose height is not less
                ' than its width.
                If HeightList(i) >= WidthList(q) Then
                    IsValidCondition = False
                    With Me.LST_PipeDataSet
                        ' Any single item that carries both the height and the width satisfies the
                        ' pair.
                        For j = 1 To .AFTList.Count
                            If NearRealNumbers(SingleHeightArray(j), HeightList(i), 0.99999) _
                                    And NearRealNumbers(SingleWidthArray(j), WidthList(q), 0.99999) Then
                                IsValidCondition = True
                                Exit For
                            End If
                        Next j
                    End With
                    If IsValidCondition = False Then
                        k = k + 1
                        ReDim Preserve strInputText(k)
                        ' The feet values are converted to the preferred units for display only;
                        ' the comparisons above stay in feet.
                        CheckHeight = HeightList(i) * GetConversionFactor(10, "feet", ParameterData.PreferredUnits(10))
                        CheckWidth = WidthList(q) * GetConversionFactor(10, "feet", ParameterData.PreferredUnits(10))

                        strInputText(k) = "Width= " & FormatStandard(CheckHeight, True) _
                            & " x Height= " & FormatStandard(CheckWidth, True) & " " _
                            & ParameterData.PreferredUnits(10)
                    End If
                End If
            Next q
        Next i

        Cursor.Current = MouseCursor

        'Show the missing duct size combinations.
        If k > 0 Then
            InfoBox = New InfoForm
            With InfoBox
                If .HelpTopic = 0 Then .HelpTopic = 2522

                .Text = "Missing Required Duct Sizes"
                .LBL_Header.Text = "Missing Duct Size Combinations That Must Be Added"
                .LST_Info.AFTListAdd("The duct size combinations shown below do not exist in the current")
                .LST_Info.AFTListAdd("candidate set '" & LBL_ConstraintName.Text & "'.")
                .LST_Info.AFTListAdd("These duct sizes must be added before you can use this candidate set in")
                .LST_Info.AFTListAdd("an actual automated sizing run.")
                .LST_Info.AFTListAdd("")

                For i = 1 To k
                    .LST_Info.AFTListAdd(strInputText(i))
                Next i

            End With

            ' The dialog only informs. UpdateCurrentPipeCandidateSetInfo goes on to store the set
            ' either way.
            dlgResult = InfoBox.ShowDialog(Me)
        End If

' In EXE_Mode an error ends the sub here without a message.
ValidDuctSizeRange_Error:

    End Sub

    ''' <summary>
    ''' Writes the list into PipeSizeRange(CurrentCandidateSetIndex) for an existing set whose
    ''' contents changed. The record is reset, and its material and geometry are taken from the
    ''' combo. Rectangles then get duplicate removal and the range check, and each remaining item is
    ''' stored in the 1-based DiscreteSizeList with its size, type and inside diameter in feet, plus
    ''' the duct width and height for rectangles.
    ''' </summary>
    Private Sub UpdateCurrentPipeCandidateSetInfo()
        '------------------------------------------------------------------------------------------
        'Set the new data in the data structure.
        '------------------------------------------------------------------------------------------
        Dim i As Integer
        Dim j As Long
        Dim D As Integer
        Dim CoMatIndex As Integer

        If Me.LST_PipeDataSet.AFTList.Count < 1 Then Exit Sub

        If EXE_Mode = True Then On Error GoTo UpdateCurrentPipeCandidateSetInfo_Error

        With Me

            'Only a valid candidate set that was changed is updated.
            Select Case CurrentCandidateSetIndex
                ' An index of zero or below names no stored set, so nothing is written.
                Case Is <= 0
                    Exit Sub
                Case Else
                    ' An unchanged set is left exactly as stored.
                    If RangeSetChanged(CurrentCandidateSetIndex) = False Then Exit Sub
            End Select

            'Clear out the range info.
            With PipeSizeRange(CurrentCandidateSetIndex)
                .Material = "None"
                .NumDiscreteSizes = 0
                .DiscreteSizeList = Nothing
            End With

            With PipeSizeRange(CurrentCandidateSetIndex)
                .Material = CMB_PipeMaterials.Text

                CoMatIndex = GetMatNameIndex(.Material)
                .Geometry = PipeMaterialList(CoMatIndex).Geometry

                ' These two calls run before NumDiscreteSizes is read, because
                ' RemoveDuplicateRectangles can shrink the list.
                If .Geometry = 4 Then
                    Call RemoveDuplicateRectangles()
                    Call ValidDuctSizeRange()
                End If

                .NumDiscreteSizes = Me.LST_PipeDataSet.AFTList.Count

                If .NumDiscreteSizes > 0 Then
                    ' ReDim to the count leaves index 0 unused; the entries run from 1 to
                    ' NumDiscreteSizes, the same positions that RangeSetChanged compares.
                    ReDim .DiscreteSizeList(.NumDiscreteSizes)
                    For j = 1 To .NumDiscreteSizes
                        .Geometry = PipeMaterialList(CoMatIndex).Geometry
                        With .DiscreteSizeList(j)
                            ' This uses the same first-comma split as RangeSetChanged: the text
                            ' before the comma is the size, and the trimmed text after it is the
                            ' type.
                            D = Me.LST_PipeDataSet.AFTList.Item(j - 1).Name.IndexOf(",")
                            .MSize = Me.LST_PipeDataSet.AFTList.Item(j - 1).Name.Substring(0, D)
                            .MType = Me.LST_PipeDataSet.AFTList.Item(j - 1).Name.Substring(D + 1).Trim
                            .TrueDiameter = GetMaterialID_Feet(PipeSizeRange(CurrentCandidateSetIndex).Material, _
                                .MSize, .MType)
                            If PipeSizeRange(CurrentCandidateSetIndex).Geometry = 4 Then
                                .TrueDuctWidth = GetMaterialDuctWidth_Feet(PipeSizeRange(CurrentCandidateSetIndex).Material, _
                                    .MSize, .MType)
                                .TrueDuctHeight = GetMaterialDuctHeight_Feet(PipeSizeRange(CurrentCandidateSetIndex).Material, _
                                    .MSize, .MType)
                            End If
                        End With

                    Next j
                End If

                ' SetupDuctDiscreteSizes receives the record's Name once all entries are stored.
                If .Geometry = 4 Then
                    Call SetupDuctDiscreteSizes(.Name)
                End If
            End With

        End With 'Me


        Exit Sub

' In EXE_Mode errors land here and are reported with their number and description.
UpdateCurrentPipeCandidateSetInfo_Error:

        Call ShowMessage("Error Number: " & Err.Number & "  " & _
            Err.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

    End Sub

    ''' <summary>
    ''' Closes with Cancel and stores nothing, whatever the list holds.
    ''' </summary>
    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        With Me
            .DialogResult = DialogResult.Cancel
            .Close()
        End With
    End Sub

    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        '------------------------------------------------------------------------------------------
        Call Get_Help(2502)
    End Sub


    Private Sub LST_PipeDataSet_DblClick() Handles LST_PipeDataSet.DoubleClick
        '------------------------------------------------------------------------------------------
        'Double clicking the list deletes the selected items.
        '------------------------------------------------------------------------------------------
        With Me

            ' Nothing is deleted without a selection; otherwise the delete button's handler
            ' removes the selected items and re-sorts the list.
            If .LST_PipeDataSet.SelectedIndex = -1 Then Exit Sub
            Call BTN_Select_Delete_Click(Nothing, Nothing)

        End With
    End Sub

    Private Sub TVW_MaterialSizes_DblClick() Handles TVW_MaterialSizes.DoubleClick
        '------------------------------------------------------------------------------------------
        'Double clicking a child node adds that single item.
        '------------------------------------------------------------------------------------------
        With Me

            ' Double-clicking a root adds nothing; only a child node calls BTN_Add_Click, which
            ' adds that single pair.
            If .TVW_MaterialSizes.SelectedNode Is Nothing Then
            ElseIf .TVW_MaterialSizes.SelectedNode.Parent Is Nothing Then
            Else
                Call BTN_Add_Click(Nothing, Nothing)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Both radio buttons share this handler, and the call from the button being unchecked returns
    ''' at once. When grouped by size, each size is a root keyed "S" with its types beneath keyed
    ''' "T". When grouped by type, each type from GetAllMaterialTypes is a root keyed "O" with its
    ''' matching sizes keyed "R". The keys embed the material, size and type indexes, as in
    ''' "T3-2-5".
    ''' </summary>
    Private Sub OPT_Sort_Standard_Clicked(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Sort_Standard.CheckedChanged, OPT_Sort_TypeScheduleClass.CheckedChanged
        '------------------------------------------------------------------------------------------
        'This procedure toggles between subscripted array data for the option buttons
        'giving the user a choice of how the data is displayed in the treeview
        '------------------------------------------------------------------------------------------
        Dim ToIndex As Integer
        Dim i, j, k As Long
        Dim MatIndex As Integer
        Dim S, T, ts As String
        Dim TempNode As System.Windows.Forms.TreeNode
        Dim RB As System.Windows.Forms.RadioButton
        Dim Data(1) As String

        RB = CType(eventSender, System.Windows.Forms.RadioButton)
        If RB.Checked = False Then Exit Sub

        With Me
            .Cursor = Cursors.WaitCursor

            ' Clearing the tree first means both groupings start from empty.
            .TVW_MaterialSizes.Nodes.Clear()
            MatIndex = GetMatNameIndex(MaterialName)

            If RB.Name = .OPT_Sort_Standard.Name Then
                'Start with a system of records containing ALL available pipe sizes.
                With PipeMaterialList(MatIndex)
                    For j = 1 To .NumSizes
                        S = "S" & MatIndex & "-" & j
                        ' An empty parent key makes the node a root, and its key S then serves as
                        ' the parent key of its type children.
                        TempNode = AddNodeToTreeView(Me.TVW_MaterialSizes, "", S, _
                            .PipeSize(j).Name, -1, Nothing)
                        With .PipeSize(j)
                            For i = 1 To .NumTypes
                                T = "T" & MatIndex & "-" & j & "-" & i
                                TempNode = AddNodeToTreeView(Me.TVW_MaterialSizes, S, T, _
                                        .PipeType(i).Name, -1, Nothing)
                            Next i
                        End With
                    Next j
                End With
            Else
                'ReturnType is all sched2, sched10, etc, for the particular material name.
                Call GetAllMaterialTypes(PipeMaterialList(MatIndex), Data, ToIndex, True)
                With PipeMaterialList(MatIndex)
                    'Start with a system of records containing ALL available pipe sizes.
                    For i = 1 To ToIndex
                        T = "O" & MatIndex & "-" & i
                        TempNode = AddNodeToTreeView(Me.TVW_MaterialSizes, "", T, Data(i), -1, Nothing)
                        For j = 1 To .NumSizes
                            With .PipeSize(j)
                                For k = 1 To .NumTypes
                                    ' MSTMatch decides whether a size carries this type, and Exit
                                    ' For adds each size at most once under a given type root.
                                    If MSTMatch(Data(i), .PipeType(k).Name) Then
                                        'ts is the MST number (m-s-t all separated by a "-"
                                        ts = "R" & MatIndex & "-" & j & "-" & k

                                        TempNode = AddNodeToTreeView(Me.TVW_MaterialSizes, T, ts, .Name, -1, Nothing)
                                        Exit For
                                    End If
                                Next k
                            End With
                        Next j
                    Next i
                End With
            End If

            .Cursor = Cursors.Default
        End With 'Me
    End Sub

    Private Sub BTN_Select_Delete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Select_Delete.Click
        '------------------------------------------------------------------------------------------
        'Delete the selected items.
        '------------------------------------------------------------------------------------------
        With Me
            ' AFTDeleteSelectedItems removes the selected rows, and the re-sort then rebuilds the
            ' list.
            .LST_PipeDataSet.AFTDeleteSelectedItems()
            Call SortDataSetByDiameter()
        End With
    End Sub

    Private Sub BTN_Select_All_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Select_All.Click
        Dim x As Integer
        With Me
            For x = 0 To .LST_PipeDataSet.Items.Count - 1
                .LST_PipeDataSet.SetSelected(x, True)
            Next x
        End With
    End Sub

    Private Sub BTN_Select_None_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Select_None.Click
        Dim x As Integer
        With Me
            For x = 0 To .LST_PipeDataSet.Items.Count - 1
                .LST_PipeDataSet.SetSelected(x, False)
            Next x
        End With
    End Sub

    Private Sub BTN_Select_Invert_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Select_Invert.Click
        Dim x As Integer
        With Me
            For x = 0 To .LST_PipeDataSet.Items.Count - 1
                ' Each item's selection flips on its own, so selected rows become unselected and
                ' the rest become selected.
                .LST_PipeDataSet.SetSelected(x, Not .LST_PipeDataSet.GetSelected(x))
            Next x
        End With
    End Sub

    Private Sub BTN_ExpandTree_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ExpandTree.Click
        ' In EXE_Mode a failure while expanding the tree is ignored.
        If EXE_Mode = True Then On Error GoTo ERR_MNU200EXPAND1_Click
        Call ExpandEntireTree(True, Me.TVW_MaterialSizes)

        Exit Sub
ERR_MNU200EXPAND1_Click:

    End Sub

    Private Sub BTN_ExpandNode_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ExpandNode.Click
        If EXE_Mode = True Then On Error GoTo ERR_MNU200EXPAND2_Click
        Call ExpandTreeView(True, Me.TVW_MaterialSizes)
        Exit Sub
ERR_MNU200EXPAND2_Click:
    End Sub

    Private Sub BTN_CollapseTree_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_CollapseTree.Click
        If EXE_Mode = True Then On Error GoTo ERR_MNU2001_Click
        Call ExpandEntireTree(False, Me.TVW_MaterialSizes)
        Exit Sub
ERR_MNU2001_Click:

    End Sub

    Private Sub LST_PipeDataSet_DblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_PipeDataSet.DoubleClick
    End Sub

    Private Sub CMB_PipeMaterials_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_PipeMaterials.SelectedIndexChanged
        '-------------------------------------------------------------------------------------------
        '11/06/09 Changed the displayed selections upon selecting a new pipe material.
        '           The AFTListBox is cleared.
        '-------------------------------------------------------------------------------------------
        MaterialName = CMB_PipeMaterials.Text

        ' Choosing the current material again keeps the tree and the candidate list as they are.
        If PreviousMaterialName = MaterialName Then Exit Sub

        'Clear out the candidate set being created
        OPT_Sort_Standard.Checked = True
        ' Checking Standard and then the type button leaves the tree grouped by type. If checking
        ' Standard did not clear the type button, its CheckedChanged would not fire, so the
        ' handler is called directly to rebuild the tree for the new material.
        If OPT_Sort_TypeScheduleClass.Checked = False Then
            OPT_Sort_TypeScheduleClass.Checked = True
        Else
            Call OPT_Sort_Standard_Clicked(OPT_Sort_TypeScheduleClass, New System.EventArgs())
        End If

        ' Emptying the list keeps sizes of the previous material out of the new set.
        With Me.LST_PipeDataSet
            .BindStart()
            .BindEnd()
        End With

        PreviousMaterialName = MaterialName
        'Here is a check to see whether to show the AddDuct button or not.

        If (PipeMaterialList(GetMatNameIndex(MaterialName)).Geometry = 4) Then
            BTN_AddDuct.Visible = True
        Else
            BTN_AddDuct.Visible = False
        End If


    End Sub
End Class
