' Runs a dialog that finds a pipe or junction by its number, either to select and center it in the
' workspace (Find) or to hand its index back to the caller (Jump), and it also keeps a list of
' bookmarked numbers. ShowFind or ShowJump must set the usage mode before Load runs, because Load
' reads it to decide whether to hide the bookmark group. Picking a row in the pipe, junction or
' bookmark list writes that object's number into TXT_Number and clears the other two lists.
' BTN_Find_Click then turns the number into an array index and acts on it. DisplayType and
' LoadFlag are shared by several handlers: DisplayType picks which rows LoadListBoxes lists, and
' LoadFlag stops focus from moving while the form is loading.
Option Compare Text
Option Strict Off
Option Explicit On


Imports VB = Microsoft.VisualBasic
Imports System.Text

Partial Friend Class FindFrm
    Inherits System.Windows.Forms.Form


    '--- Variables for bookmark options
    Private DisplayType As Integer
    ''' <summary>
    ''' Usage modes stored in mvarFormUsageType; the value decides which branch BTN_Find_Click takes
    ''' and whether Load hides the bookmark group.
    ''' </summary>
    Private Enum formusageEnum
        formusageFind = 1
        formusageJump = 2
    End Enum
    ''' <summary>
    ''' Holds a formusageEnum value as a plain Integer. It stays 0 until ShowFind or ShowJump sets
    ''' it.
    ''' </summary>
    Private mvarFormUsageType As Integer

    ''' <summary>
    ''' Set True in Load and cleared by the first Activated, which selects the text. While it is
    ''' True, the type buttons do not move focus to the number box.
    ''' </summary>
    Dim LoadFlag As Boolean

    '--- Variables for return from form
    Friend JumpToPipeIndex As Integer
    ''' <summary>
    ''' JumpToPipeIndex and JumpToJctIndex are array indexes, not object numbers. After a successful
    ''' Jump, one of them holds the index found and the other is 0.
    ''' </summary>
    Friend JumpToJctIndex As Integer
    ''' <summary>
    ''' Set True only by the Cancel button; closing the form any other way leaves it unchanged.
    ''' </summary>
    Friend Cancelled As Boolean

    ''' <summary>
    ''' InitListControls runs after InitializeComponent, because the controls it adjusts only exist
    ''' once the designer code has built them.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Common Routine to Adjust Controls.
        InitListControls(Me)
    End Sub

    '------------------------------------------------------------------------------
    ' PROCEDURE:    ShowFind
    '
    ' DESCRIPTION:  call this form from another form/sub.
    '   As a "FIND" form  it passes in statuses  to indicate where called from
    '------------------------------------------------------------------------------
    Friend Sub ShowFind(ByRef ParentForm_Renamed As System.Windows.Forms.Form)
        ' Set before ShowDialog, because Load runs inside ShowDialog and reads this mode.
        mvarFormUsageType = formusageEnum.formusageFind
        Me.Text = "Find"
        Me.BTN_Find.Text = "&Find"
        ' ShowDialog blocks until the form closes, so the caller can read JumpToPipeIndex,
        ' JumpToJctIndex and Cancelled right after this returns.
        Me.ShowDialog() '--- Will NOT return until user clicks OK
    End Sub

    ''' <summary>
    ''' Sets only the mode and the captions and leaves showing the form to the caller. It must be
    ''' called before the form is shown, so that Load sees formusageJump and hides the bookmark
    ''' group.
    ''' </summary>
    Friend Sub ShowJump(ByRef ParentForm_Renamed As System.Windows.Forms.Form)
        mvarFormUsageType = formusageEnum.formusageJump
        Me.Text = "Jump"
        Me.BTN_Find.Text = "&Jump"
    End Sub

    ''' <summary>
    ''' Bookmarks store the object number the user typed, not its array index. The index lookup only
    ''' confirms that the object exists. On success the bookmark list is rebuilt, its last row is
    ''' selected, and Add is disabled until the selection or the text changes again.
    ''' </summary>
    Private Sub BTN_AddBookmark_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_AddBookmark.Click
        Dim TextStr As StringBuilder = New StringBuilder()
        Dim JctIndex As Integer
        Dim SearchNumber As Integer
        Dim SearchIndex As Integer

        ' Errors are skipped only when EXE_Mode is set; otherwise they propagate to the caller.
        If EXE_Mode Then
            On Error Resume Next
        End If

        'Do if bookmark button present
        If (String.IsNullOrWhiteSpace(TXT_Number.Text)) Then
            Return
        End If

        Dim NumString = TXT_Number.Text
        SearchNumber = CInteger(NumString, False)

        ' The branch follows the value GetOption returns for this form. If that value matches
        ' neither NodeType case, no bookmark is added, but the list is still refilled and its last
        ' row selected.
        Select Case GetOption(Me.FindForm(), -1)
            Case NodeType.Junction
                ' An index greater than 0 means a junction with this number exists.
                JctIndex = JctIndexFromTag(SearchNumber)
                If JctIndex > 0 Then
                    COMPDATA.Bookmarks.AddBookmark(SearchNumber, MyObjectType.OBJJuntion)
                Else
                    TextStr.Append("Junction ").Append(TXT_Number.Text).Append(" not found.")
                    Dim SearchNumString As String = TextStr.ToString()
                    ShowMessage(SearchNumString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    Return
                End If

            Case NodeType.Pipe
                SearchIndex = PipeIndexFromTag(SearchNumber)
                If SearchIndex > 0 Then
                    COMPDATA.Bookmarks.AddBookmark(SearchNumber, MyObjectType.OBJPipe)
                Else
                    TextStr.Append("Pipe ").Append(TXT_Number.Text).Append(" not found.")
                    Dim SearchNumString As String = TextStr.ToString()
                    ShowMessage(SearchNumString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    Return
                End If
        End Select

        'Update Bookmark List Box
        COMPDATA.Bookmarks.FillBookmarkList(Me.LST_Bookmarks)

        'Select the new bookmark
        Me.LST_Bookmarks.SelectedIndex = Me.LST_Bookmarks.AFTList.Count - 1

        'Disable Add Button
        Me.BTN_AddBookmark.Enabled = False

    End Sub


    ''' <summary>
    ''' Sets Cancelled as well as DialogResult, so callers that check either one see the cancel.
    ''' </summary>
    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click

        Cancelled = True
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub BTN_ClearBookmarks_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ClearBookmarks.Click

        Dim answer As DialogResult

        If EXE_Mode Then
            On Error Resume Next
        End If

        'Ask if proceed with bookmark deletion
        answer = ShowMessage("Do you want to clear all bookmarks?", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

        ' Bookmarks are cleared only when the user answers Yes; with No, the list and the buttons
        ' stay as they were.
        If answer = System.Windows.Forms.DialogResult.Yes Then
            'Delete All Workspace Bookmarks
            COMPDATA.Bookmarks.ClearAllBookmarks()

            'Remove All Items From Bookmark List
            Me.LST_Bookmarks.BindStart()
            ' A BindStart followed directly by BindEnd, with nothing added between them, leaves
            ' the bookmark list empty without rebuilding it from the data.
            Me.LST_Bookmarks.BindEnd()

            'Disable Clear Option
            Me.BTN_ClearBookmarks.Enabled = False

            'Disable Delete Option
            Me.BTN_DelBookmark.Enabled = False

        End If

    End Sub

    Private Sub BTN_DelBookmark_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DelBookmark.Click

        'If no selected bookmark exit
        If Me.LST_Bookmarks.SelectedIndex < 0 Then Exit Sub

        ' update the data
        COMPDATA.Bookmarks.RemoveBookmark(Me.LST_Bookmarks.AFTListSelectedValue, 0) '--- Returns to Item Data from selected List Item
        ' The list is rebuilt from the bookmark data rather than by removing one row, so its rows
        ' always match what RemoveBookmark left behind.
        COMPDATA.Bookmarks.FillBookmarkList(Me.LST_Bookmarks)

        'Disable Delete Option
        Me.BTN_DelBookmark.Enabled = False

        'if no bookmarks at all disable clear all button also
        If (Me.LST_Bookmarks.AFTList.Count = 0) Then
            ' Clear All stays enabled while any bookmark remains.
            Me.BTN_ClearBookmarks.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Resolves the typed number to an array index through the lookup for the checked type. In Find
    ''' mode it selects the object, saves the current view and recenters the workspace. In Jump mode
    ''' it stores the index in the return fields and in FORMWorkspace. When the number is not found,
    ''' it shows a message and leaves the dialog open so the user can correct it.
    ''' </summary>
    Private Sub BTN_Find_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Find.Click
        Dim JctIndex As Integer
        Dim PipeIndex As Integer
        Dim SearchNumber As Integer

        Dim TextStr As StringBuilder = New StringBuilder()

        If EXE_Mode Then
            On Error Resume Next
        End If

        ' This test uses IsNullOrEmpty, so whitespace-only text goes on to CInteger here, unlike
        ' in the Add Bookmark handler.
        If Not String.IsNullOrEmpty(TXT_Number.Text) Then
            Dim NumString = TXT_Number.Text
            SearchNumber = CInteger(NumString, False)
        Else
            Exit Sub
        End If

        Select Case GetOption(Me.FindForm(), -1)
            Case NodeType.Junction
                JctIndex = JctIndexFromTag(SearchNumber)

                ' And does not short-circuit, so both sides are always evaluated; only the mode
                ' decides between Find and Jump.
                If JctIndex > 0 And mvarFormUsageType = formusageEnum.formusageFind Then
                    ' Junctions are passed to SelectObjectGraphics as a positive index.
                    SelectObjectGraphics((JctIndex), False)
                ElseIf JctIndex > 0 And mvarFormUsageType = formusageEnum.formusageJump Then
                    JumpToPipeIndex = 0
                    JumpToJctIndex = JctIndex
                    ' The pipe side is set to 0 so that only the junction is current in the
                    ' workspace.
                    FORMWorkspace.WorkspacePipeIndex = 0
                    FORMWorkspace.WorkspaceJctIndex = JctIndex
                Else
                    TextStr.Append("Junction ").Append(TXT_Number.Text).Append(" not found.")
                    Dim SearchNumString As String = TextStr.ToString()
                    ShowMessage(SearchNumString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    Exit Sub
                End If

            Case NodeType.Pipe
                PipeIndex = PipeIndexFromTag(SearchNumber)

                If PipeIndex > 0 And mvarFormUsageType = formusageEnum.formusageFind Then
                    ' Pipes are passed as a negated index, which is how they are told apart from
                    ' junctions; for example, pipe index 7 is passed as -7.
                    SelectObjectGraphics((-PipeIndex), False)
                ElseIf PipeIndex > 0 And mvarFormUsageType = formusageEnum.formusageJump Then
                    JumpToPipeIndex = PipeIndex
                    JumpToJctIndex = 0
                    FORMWorkspace.WorkspacePipeIndex = PipeIndex
                    FORMWorkspace.WorkspaceJctIndex = 0 '// Turn off junction selection
                Else
                    TextStr.Append("Pipe ").Append(TXT_Number.Text).Append(" not found.")
                    Dim SearchNumString As String = TextStr.ToString()
                    ShowMessage(SearchNumString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    Exit Sub
                End If

        End Select

        ' Only Find mode recenters. SaveLastWorkspaceView runs first, and SaveLastViewFlag is held
        ' False while ChangeWorkspaceCenter runs, then set back to True.
        If mvarFormUsageType = formusageEnum.formusageFind Then
            FORMWorkspace.SaveLastWorkspaceView(False)
            FORMWorkspace.SaveLastViewFlag = False
            ChangeWorkspaceCenter(ObjSelectEnum.ObjSelectWorkspaceSelected)
            FORMWorkspace.SaveLastViewFlag = True
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            ' Jump mode just closes; the caller reads JumpToPipeIndex and JumpToJctIndex
            ' afterwards.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click

        ' Also reached through the F1 key in the form's KeyDown handler.
        Get_Help(515)

    End Sub

    ''' <summary>
    ''' The two LoadJctsIntoList calls differ only in their last argument, which is True when the
    ''' combo's value is 0. The junction selection is cleared afterwards, so no row stays
    ''' highlighted after the reload.
    ''' </summary>
    Private Sub CMB_JunctionTypes_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_JunctionTypes.SelectedIndexChanged

        Dim JctTypeIndex As Integer

        'Determine Selected index
        JctTypeIndex = CMB_JunctionTypes.AFTListSelectedValue

        'Update Junctions List
        If JctTypeIndex = 0 Then
            LoadJctsIntoList(Me.LST_Junctions, JctTypeIndex, False, 0, False, False, True, True)
        Else
            LoadJctsIntoList(Me.LST_Junctions, JctTypeIndex, False, 0, False, False, True, False)
        End If

        'Unselect Junctions
        Me.LST_Junctions.SelectedItems.Clear()

    End Sub

    ''' <summary>
    ''' Does its work only on the first activation after Load, because it clears LoadFlag at the
    ''' end. It selects all the text so that typing replaces it, and moves focus only when the box
    ''' can take it.
    ''' </summary>
    Private Sub FindForm_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        If EXE_Mode Then
            On Error Resume Next
        End If


        If Not LoadFlag Then Exit Sub

        With Me.TXT_Number
            If Not String.IsNullOrEmpty(.Text) Then
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
                If .Visible And .Enabled Then
                    .Focus()
                End If
            End If
        End With

        LoadFlag = False

    End Sub

    Private Sub FindForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000

        ' Ctrl+K matches this empty branch, so it never reaches the F1 test.
        If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then
        ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then '--- Help Screen
            BTN_Help_Click(Me.BTN_Help, New System.EventArgs())
            KeyCode = 0
        End If

    End Sub

    ''' <summary>
    ''' LoadFlag is set before any option button is checked, so the type handlers do not pull focus
    ''' to TXT_Number while the form is being built.
    ''' </summary>
    Private Sub FindForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        SetFonts(Me)
        LoadFlag = True

        'Set form properties
        SetFormStyles(Me, 0)
        ' Pipes are preferred when any exist: the pipe option and the first pipe row are selected,
        ' and TXT_Number gets that row's number. Otherwise the first junction row is selected.
        Me.ForeColor = System.Drawing.SystemColors.WindowText

        'Load junction types into combo box
        LoadJctTypes(Me.CMB_JunctionTypes, True)

        'Load junctions into list order by number
        LoadJctsIntoList(Me.LST_Junctions, 0, False, 0, False, False, True, True)

        'Set list format
        DisplayType = 0

        'Load pipes
        LoadListBoxes()

        'Select Pipe Option
        If Me.LST_Pipes.AFTList.Count > 0 Then
            'Set pipe option to true
            Me.OPT_Type_Pipe.Checked = True

            'Select first item in list box
            Me.LST_Pipes.SelectedIndex = 0

            'Set textbox text
            Me.TXT_Number.Text = FindTextBeforeTab((Me.LST_Pipes.Text))

            'Unselect all junctions
            Me.LST_Junctions.SelectedItems.Clear()
            ' SelectedIndex is also set to -1 so that no junction row stays current once the pipe
            ' row is the one chosen.
            Me.LST_Junctions.SelectedIndex = -1
            'Select Junction Option
        ElseIf Me.LST_Junctions.AFTList.Count > 0 Then
            Me.OPT_Type_Junction.Checked = True
            Me.LST_Junctions.SelectedIndex = 0
        End If

        ' If this changes the check state, the ShowAll handler runs and rebuilds both lists with
        ' DisplayType 0, which also resets both list selections to -1.
        Me.OPT_Filter_ShowAll.Checked = True

        'Set form height (if bookmark form group not visible)
        If (mvarFormUsageType = formusageEnum.formusageJump) Then
            ' Jump mode hides the bookmark group and shrinks the form to end 50 pixels below the
            ' bottom of FRM_Search.
            FRM_Bookmarks.Visible = False
            Me.Height = FRM_Search.Top + FRM_Search.Height + 50
        End If

        'Update Bookmark List Box
        COMPDATA.Bookmarks.FillBookmarkList(Me.LST_Bookmarks)

        ' Sets the cursor back to the default once loading is finished.
        Cursor.Current = Cursors.Default

    End Sub

    ' This user-defined function loads the junction and pipe names
    ' into the two listboxes for this form

    Private Sub LoadListBoxes()

        ' Fills LST_Pipes and LST_Junctions in object-number order, filtered by DisplayType. The
        ' number arrays are sized one larger than the object count, and slots 1 to Max hold the
        ' numbers.
        Dim PipeNumber() As Integer
        Dim JctNumber() As Integer
        Dim i As Integer, PipeIndex As Integer, JctIndex As Integer

        Dim TextString As String

        ReDim PipeNumber(MaxPipeIndex)
        ReDim JctNumber(MaxJctIndex)

        If EXE_Mode Then
            On Error Resume Next
        End If

        'Load arrays of junction and pipe numbers
        For PipeIndex = 1 To MaxPipeIndex
            ' Only the numbers are collected here; each one is mapped back to its array index
            ' after the sort.
            PipeNumber(PipeIndex) = PipeObj(PipeIndex).Number
        Next PipeIndex

        'Sort pipe numbers
        Sort_Integer_Array(PipeNumber, MaxPipeIndex)

        'Load arrays of junction numbers
        For JctIndex = 1 To MaxJctIndex
            JctNumber(JctIndex) = JctObj(JctIndex).Number
        Next JctIndex

        'Sort junction numbers
        Sort_Integer_Array(JctNumber, MaxJctIndex)

        With Me.LST_Pipes
            .BindStart()

            'Load pipe names into listbox in number order
            For PipeIndex = 1 To MaxPipeIndex
                ' The index is looked up again from the sorted number. For example, if the numbers
                ' at indexes 1 to 3 are 30, 10 and 20, the rows are added as 10, 20, 30.
                i = PipeIndexFromTag(PipeNumber(PipeIndex))

                'Load pipe into list based on selected option
                Select Case (DisplayType)
                    ' Each row is the number, then a tab, then the name. FindTextBeforeTab reads
                    ' the number back from a row when it is selected.
                    Case 0
                        '--- List ALL pipes
                        .AFTListAdd((ToSTR((PipeNumber(PipeIndex))) & vbTab & PipeObj(i).Name), -1)

                    ' DisplayType 1 lists only objects whose Defined flag is False.
                    Case 1
                        '--- List UNDEFINED pipes only
                        If Not PipeObj(i).Defined Then
                            '--- Unselected, Undefined pipes only
                            .AFTListAdd((ToSTR((PipeNumber(PipeIndex))) & vbTab & PipeObj(i).Name), -1)
                        End If

                    ' DisplayType 2 lists only objects whose SpecialCondition is greater than 0.
                    Case 2
                        '--- List ALL Pipes having special conditions
                        If PipeObj(i).SpecialCondition > 0 Then
                            .AFTListAdd((ToSTR((PipeNumber(PipeIndex))) & vbTab & PipeObj(i).Name), -1)
                        End If

                End Select
            Next PipeIndex
            ' No row is selected after the rebuild, so any earlier selection is lost each time the
            ' filter changes.
            .BindEnd()
            .SelectedIndex = -1
        End With

        With Me.LST_Junctions
            .BindStart()
            'Load junctions into list in number order
            For JctIndex = 1 To MaxJctIndex
                'Load junction into list based on selected option
                i = JctIndexFromTag(JctNumber(JctIndex))

                Select Case (DisplayType)
                    Case 0
                        '--- List ALL Junctions
                        TextString = ToSTR((JctNumber(JctIndex))) & vbTab & JctObj(i).Name
                        ' The junction type is appended in parentheses only when the name differs
                        ' from the type text, so a junction still named after its type does not
                        ' show the type twice.
                        If JctObj(i).Name <> JunctionTypeText(JctObj(i).JctType) Then
                            TextString = TextString & " " & AddParen(JunctionTypeText(JctObj(i).JctType), False)
                        End If
                        .AFTListAdd((TextString), -1)

                    ' Same filter rules and row format as for pipes, with the type suffix added.
                    Case 1
                        '--- List UNDEFINED Junctions only
                        If Not JctObj(i).Defined Then
                            TextString = ToSTR((JctNumber(JctIndex))) & vbTab & JctObj(i).Name
                            If JctObj(i).Name <> JunctionTypeText(JctObj(i).JctType) Then
                                TextString = TextString & " " & AddParen(JunctionTypeText(JctObj(i).JctType), False)
                            End If
                            .AFTListAdd((TextString), -1)
                        End If

                    Case 2
                        '--- List ALL Special Condition Junctions
                        If JctObj(i).SpecialCondition > 0 Then
                            TextString = ToSTR((JctNumber(JctIndex))) & vbTab & JctObj(i).Name
                            If JctObj(i).Name <> JunctionTypeText(JctObj(i).JctType) Then
                                TextString = TextString & " " & AddParen(JunctionTypeText(JctObj(i).JctType), False)
                            End If
                            .AFTListAdd((TextString), -1)
                        End If
                End Select
            Next JctIndex
            ' The junction list is left with no selection, just like the pipe list.
            .BindEnd()
            .SelectedIndex = -1
        End With

    End Sub

    Private Sub LST_Bookmarks_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Bookmarks.SelectedIndexChanged

        Dim Id As Integer
        Dim BKType As Integer

        If EXE_Mode Then
            On Error Resume Next
        End If

        ' The Focused test makes this handler ignore changes made in code, such as
        ' FillBookmarkList or the other lists setting SelectedIndex to -1. Only a user's selection
        ' reaches the code below.
        If Not LST_Bookmarks.Focused Then
            Exit Sub
        End If

        If LST_Bookmarks.SelectedItems.Count > 0 Then

            'Unselect all pipes and junctions
            Me.LST_Pipes.SelectedItems.Clear()
            ' Other lists are cleared so that only the bookmark decides what TXT_Number and the
            ' type option show.
            Me.LST_Pipes.SelectedIndex = -1
            Me.LST_Junctions.SelectedItems.Clear()
            Me.LST_Junctions.SelectedIndex = -1

            ' Add is disabled because the selected item is already a bookmark; Delete and Clear
            ' All act on existing bookmarks.
            Me.BTN_AddBookmark.Enabled = False
            Me.BTN_DelBookmark.Enabled = True
            Me.BTN_ClearBookmarks.Enabled = True

            With LST_Bookmarks
                If Not .SelectedItem Is Nothing Then
                    ' The item's Value is the key into the bookmark collection: indexing by it
                    ' gives the stored object number, and BookmarkObjType gives its kind.
                    Id = COMPDATA.Bookmarks(CInt(Me.LST_Bookmarks.SelectedItem.Value))
                    BKType = COMPDATA.Bookmarks.BookmarkObjType(CInt(Me.LST_Bookmarks.SelectedItem.Value))
                End If
            End With

            'Update radio buttons
            If BKType = MyObjectType.OBJJuntion Then
                ' Any type other than junction is shown as a pipe.
                Me.OPT_Type_Junction.Checked = True
            Else
                Me.OPT_Type_Pipe.Checked = True
            End If

            'Update textbox
            Me.TXT_Number.Text = ToSTR((Id))

        End If

    End Sub

    ''' <summary>
    ''' Runs only when the user selected the row, because of the Focused test. It makes the junction
    ''' the current choice by clearing the other lists, enabling Add and copying the row's number
    ''' into TXT_Number.
    ''' </summary>
    Private Sub LST_Junctions_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Junctions.SelectedIndexChanged

        'Select All is okay not checking index

        If Not LST_Junctions.Focused Then
            Exit Sub
        End If

        'Remove any prior pipe and bookmark selections
        Me.LST_Pipes.SelectedItems.Clear()
        Me.LST_Pipes.SelectedIndex = -1
        Me.LST_Bookmarks.SelectedItems.Clear()
        Me.LST_Bookmarks.SelectedIndex = -1

        Me.BTN_AddBookmark.Enabled = True
        Me.BTN_DelBookmark.Enabled = False
        Me.BTN_ClearBookmarks.Enabled = False

        Me.OPT_Type_Junction.Checked = True
        ' Only the text before the tab, which is the junction number, goes into the box.
        Me.TXT_Number.Text = FindTextBeforeTab((Me.LST_Junctions.Text))

    End Sub

    ''' <summary>
    ''' Double-clicking a row acts like pressing Find or Jump with the number that row's selection
    ''' placed in TXT_Number.
    ''' </summary>
    Private Sub LST_Junctions_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Junctions.DoubleClick
        BTN_Find_Click(Me.BTN_Find, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' Mirror of the junction handler: runs only for a selection by the user, clears the junction
    ''' and bookmark lists, and copies the pipe's number into TXT_Number.
    ''' </summary>
    Private Sub LST_Pipes_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Pipes.SelectedIndexChanged
        'Select All is okay not checking index

        If Not LST_Pipes.Focused Then
            Exit Sub
        End If

        'Remove any prior junction and bookmark selections
        Me.LST_Junctions.SelectedItems.Clear()
        Me.LST_Junctions.SelectedIndex = -1
        Me.LST_Bookmarks.SelectedItems.Clear()
        Me.LST_Bookmarks.SelectedIndex = -1

        Me.BTN_AddBookmark.Enabled = True
        Me.BTN_DelBookmark.Enabled = False
        Me.BTN_ClearBookmarks.Enabled = False

        Me.OPT_Type_Pipe.Checked = True
        Me.TXT_Number.Text = FindTextBeforeTab((Me.LST_Pipes.Text))
    End Sub

    ''' <summary>
    ''' Same as pressing Find or Jump with the selected pipe's number.
    ''' </summary>
    Private Sub LST_Pipes_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Pipes.DoubleClick
        BTN_Find_Click(Me.BTN_Find, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' Any key pressed in the box clears all three list selections, so the typed number rather than
    ''' a list row is what Find and Add Bookmark use.
    ''' </summary>
    Private Sub TXT_Number_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles TXT_Number.KeyDown

        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000

        Me.LST_Pipes.SelectedIndex = -1
        Me.LST_Junctions.SelectedIndex = -1
        Me.LST_Bookmarks.SelectedIndex = -1

        ' A typed number can be bookmarked, while Delete and Clear All wait for a bookmark to be
        ' selected.
        Me.BTN_AddBookmark.Enabled = True
        Me.BTN_DelBookmark.Enabled = False
        Me.BTN_ClearBookmarks.Enabled = False

    End Sub

    Private Sub TXT_Number_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Number.Leave
        Dim Cancel As Boolean
        ' Checks the entered number each time focus leaves the box.
        CheckParameterMagnitude(Me.TXT_Number, "Object Number", 0, 1, 0, 99999, Cancel, True)
    End Sub

    Private Sub OPT_Type_Pipe_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Type_Pipe.CheckedChanged

        ' Unchecking a type clears its list; checking it enables the list again and, once loading
        ' is over, moves focus to the number box.
        If Not OPT_Type_Pipe.Checked Then
            'Unselect all Pipes
            Me.LST_Pipes.SelectedItems.Clear()
            Me.LST_Pipes.SelectedIndex = -1
        Else
            Me.LST_Pipes.Enabled = True
            If Not LoadFlag Then Me.TXT_Number.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the pipe option, and it also enables the junction type combo.
    ''' </summary>
    Private Sub OPT_Type_Junction_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Type_Junction.CheckedChanged

        If Not OPT_Type_Junction.Checked Then
            'Unselect all junctions
            Me.LST_Junctions.SelectedItems.Clear()
            Me.LST_Junctions.SelectedIndex = -1
        Else
            Me.CMB_JunctionTypes.Enabled = True
            Me.LST_Junctions.Enabled = True
            If Not LoadFlag Then Me.TXT_Number.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The three filter handlers each set the list labels and DisplayType, then rebuild both lists.
    ''' The labels keep their &amp; access keys.
    ''' </summary>
    Private Sub OPT_Filter_ShowAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Filter_ShowAll.CheckedChanged
        LBL_Pipe.Text = "&Pipes:"
        LBL_Junction.Text = "&Junctions:"
        ' DisplayType 0 lists every pipe and junction.
        DisplayType = 0
        LoadListBoxes()
    End Sub

    ''' <summary>
    ''' DisplayType 1 lists only objects that are not defined.
    ''' </summary>
    Private Sub OPT_Filter_Undefined_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Filter_Undefined.CheckedChanged
        LBL_Pipe.Text = "Undefined &Pipes:"
        LBL_Junction.Text = "Undefined &Junctions:"
        DisplayType = 1
        LoadListBoxes()
    End Sub

    ''' <summary>
    ''' DisplayType 2 lists only objects whose SpecialCondition is greater than 0.
    ''' </summary>
    Private Sub OPT_Filter_SpecialConditions_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Filter_SpecialConditions.CheckedChanged
        LBL_Pipe.Text = "&Pipes With Special Condition:"
        LBL_Junction.Text = "&Junctions With Special Condition:"
        DisplayType = 2
        LoadListBoxes()
    End Sub
End Class
