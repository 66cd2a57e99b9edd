' Lets the user browse, edit, rename and delete the custom junction components stored in a chosen
' engineering database. Picking a database in CMB_DataBase rebuilds TVW_JunctionTypes with one
' parent node per junction type and a child for each matching entry in CustomJctObj. Tree
' selection enables the action buttons, and the selected node's key identifies the custom
' junction. Editing copies the entry into the scratch slot JctObj(0), shows the spec form, writes
' the result back to the database, and can then push it to matching junctions in the workspace.
' Deleting or renaming goes through the shared database routines, and deleting rebuilds the tree
' afterwards.
Option Strict Off
Option Explicit On

Partial Friend Class EditComponentForm
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Set to True only while LoadUserEngDBCombo fills the database combo during form load, and
	''' False otherwise.
	''' </summary>
	Dim LoadFlag As Boolean
	
	''' <summary>
	''' Reads the Value of the selected combo item. LoadJunctionTree treats 0 as "no database" and
	''' builds nothing.
	''' </summary>
	Private Function CurrentDBIndex() As Integer
		
		CurrentDBIndex = CMB_DataBase.SelectedItem.Value
		
	End Function
	
	''' <summary>
	''' Rebuilds the tree for the selected database and disables the item buttons, because the old
	''' selection is gone. It runs when the database selection changes and after a delete.
	''' </summary>
	Private Sub LoadJunctionTree()
		
		Dim NewNode As System.Windows.Forms.TreeNode
		Dim JctText As String
		Dim JctTextParent As String
		Dim JctType As Integer
		' Per-type tally of custom junctions, indexed by junction type 1..29 (index 0 is not
		' used).
		Dim jctCount(29) As Integer
		Dim DB_Index As Integer
		Dim i As Integer
		Dim Node As Integer
		
		' Runtime errors are ignored only when EXE_Mode is set; otherwise they propagate.
		If EXE_Mode Then On Error Resume Next
		
		DB_Index = CurrentDBIndex()
		If DB_Index = 0 Then Exit Sub
		
		With TVW_JunctionTypes
			.Nodes.Clear()
			
			' Parents are created first and keyed "X" plus the type text, so each child below can
			' find its parent by that key.
			For i = 1 To 29
				If IsJctTypeValidForApp(i) Then
					JctText = JunctionTypeText(i)
					JctTextParent = "X" & JctText
					NewNode = AddNodeToTreeView(TVW_JunctionTypes, "", JctTextParent, JctText, -1, Nothing)
				End If
			Next 
			
			'Load Custom Junctions
			For Node = 1 To NumCustomJcts
				NewNode = New System.Windows.Forms.TreeNode
				' Only custom junctions from the selected database are shown. The child key is
				' "J#" plus the CustomJctObj index, which the button handlers later read back.
				If DB_Index = CustomJctObj(Node).DBSourceNum Then
					
					JctText = "J#" & ToSTR(Node)
					JctType = CInteger(CustomJctObj(Node).JctType, False)
					JctTextParent = "X" & JunctionTypeText(JctType)
					' Counts children per type so that empty parents can be pruned in the next
					' loop.
					jctCount(JctType) = jctCount(JctType) + 1
					NewNode = AddNodeToTreeView(TVW_JunctionTypes, JctTextParent, JctText, CustomJctObj(Node).CustomName, -1, Nothing)
					
				End If
			Next Node
			
			' Second pass over the same valid types: a parent with no children is removed, and any
			' other parent gets its count appended. For example, two type-3 customs make that
			' parent read "<type text> (2)".
			For i = 1 To 29
				If IsJctTypeValidForApp(i) Then
					JctText = JunctionTypeText(i)
					JctTextParent = "X" & JctText
					If jctCount(i) = 0 Then
						.Nodes.Remove(.Nodes.Item(JctTextParent))
					Else
						.Nodes.Item(JctTextParent).Text = .Nodes.Item(JctTextParent).Text & " (" & ToSTR(jctCount(i)) & ")"
					End If
				End If
			Next 
		End With
		
		' Nothing is selected after a rebuild, so the edit, rename and delete buttons stay off
		' until AfterSelect turns them back on.
		BTN_EditData.Enabled = False
		BTN_ChangeName.Enabled = False
		BTN_DeleteSelected.Enabled = False
		
	End Sub

    Private Sub BTN_Close_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Close.Click
        Me.Close()
    End Sub

    Private Sub BTN_CollapseTree_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_CollapseTree.Click
        If EXE_Mode Then On Error Resume Next

        ExpandEntireTree(False, TVW_JunctionTypes)
    End Sub

    ''' <summary>
    ''' Asks for confirmation and then removes the selected custom junction from the current
    ''' database.
    ''' </summary>
    Private Sub BTN_DeleteSelected_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DeleteSelected.Click
        Dim Answer As DialogResult
        Dim NodeMsg As String
        Dim CurDBindex As Integer
        Dim Node As Integer
        Dim VarIndex As Integer
        Dim sb As System.Text.StringBuilder
        Dim Key As String
        Dim JctType As Integer

        If EXE_Mode Then On Error Resume Next

        If TVW_JunctionTypes.SelectedNode Is Nothing Then
            NodeMsg = "First select a component to delete."
            Call ShowMessage(NodeMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        Else
            With TVW_JunctionTypes
                Key = .SelectedNode.Tag
                ' Parent keys start with "X" and stand for whole junction types, so nothing
                ' happens for them.
                If Key.Substring(0, 1) = "X" Then 'Cannot remove Junctions
                    Exit Sub
                Else
                    ' Recovers the CustomJctObj index from the child key using RightX, to learn
                    ' the junction's type.
                    Node = CInteger(RightX(Key, 2), False)
                    JctType = CustomJctObj(Node).JctType
                End If
            End With

            sb = New System.Text.StringBuilder
            sb.AppendLine("Do you want to permanently delete the following component from the database?")
            sb.AppendLine()
            sb.AppendLine(TVW_JunctionTypes.SelectedNode.Text)
            ' The default button is Button2 (No), so pressing Enter does not delete.
            Answer = _
            ShowMessage(sb, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button2, Nothing)

            If Answer = DialogResult.Yes Then
                CurDBindex = CurrentDBIndex()
                ' The component is identified by database, displayed name and type. The final True
                ' differs from the edit path, which passes False.
                Call DelCstmCompData(CurDBindex, TVW_JunctionTypes.SelectedNode.Text, JctType, VarIndex, True)

                ' Rebuilds the tree so that counts and empty parents reflect the deletion.
                Call LoadJunctionTree()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Edits a custom junction through the spec form, using JctObj(0) as scratch space. Every early
    ''' exit destroys slot 0 again so that no scratch object is left behind.
    ''' </summary>
    Private Sub BTN_EditData_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_EditData.Click
        Dim MsgAns As DialogResult
        Dim Found As Boolean
        Dim DBIndex As Integer
        Dim UserNode As Integer
        Dim VarIndex As Integer
        Dim cnt As Integer
        Dim Index As Integer
        Dim TempJctObj(MaxJctIndex) As Integer
        Dim Msg As String
        Dim OldJctName As String
        Dim Key As String

        If EXE_Mode Then On Error Resume Next

        With TVW_JunctionTypes
            If .SelectedNode Is Nothing Then Exit Sub
            Key = .SelectedNode.Name

            If Key.Substring(0, 1) = "X" Then
                Exit Sub
            Else
                UserNode = CInteger(RightX(Key, 2), False)
                Index = CustomJctObj(UserNode).JctType
            End If

        End With

        ' Clears slot 0, then creates a fresh junction of the selected type there for the spec
        ' form to work on.
        Call DestroyJctObject(0, False, VarIndex, True)
        Call CreateJctObject("", 0, Index, False, VarIndex)

        FORMWorkspace.WorkspaceJctIndex = 0
        Found = False
        Call ShowJctSpecForm(1, Found, _
        specwinUsageEnum.specwinUsageCustomJctEdit, UserNode)
        ' Here Found being True means the user cancelled the spec form, as the inline comment
        ' says.
        If Found Then ' User Canceled
            Call DestroyJctObject(0, False, VarIndex, True)
            Exit Sub
        End If

        ' A result of 0 from IsJctDefined means the edited junction lacks required data, so
        ' nothing is saved.
        If JctObj(0).IsJctDefined(True, False) = 0 Then
            Msg = "The junction cannot be updated because it is lacking required data."
            Call ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Call DestroyJctObject(0, False, VarIndex, True)

            Exit Sub
        End If

        ' The database update and workspace propagation below run only when the edited object's
        ' CustomName is "None"; otherwise only the cursor is reset.
        If JctObj(0).CustomName = "None" Then
            Msg = "The junction data has been changed. Would you like to update the database file?"
            MsgAns = ShowMessage(Msg, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            If MsgAns = DialogResult.No Then
                Call DestroyJctObject(0, False, VarIndex, True)
                Exit Sub
            End If
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            VarIndex = 0
            DBIndex = CurrentDBIndex()
            OldJctName = CustomJctObj(UserNode).CustomName
            ' The old record is removed under its original name first. The add below runs only if
            ' VarIndex is still 0 after this call.
            Call DelCstmCompData(DBIndex, OldJctName, JctObj(0).JctType, VarIndex, False)

            If VarIndex = 0 Then
                Call AddCustomCompData(DBIndex, 0, OldJctName, UserNode, VarIndex)
            End If

            'Update all of the custom junctions in the current workspace
            cnt = 0
            ' Finds only the first workspace junction of the same type and old name. Its slot is
            ' stored in TempJctObj(1) so the user is asked once before the full scan.
            For Index = 1 To MaxJctIndex
                With JctObj(Index)
                    If (.JctType = JctObj(0).JctType) And .CustomName = OldJctName Then
                        cnt = cnt + 1
                        TempJctObj(cnt) = Index
                        Exit For
                    End If
                End With
            Next Index

            If cnt > 0 Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

                Msg = "Do you want to update the junctions in the current scenario with the new data?"
                MsgAns = ShowMessage(Msg, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                If MsgAns = DialogResult.Yes Then
                    ' Continues the scan after the first match. For example, if slots 4 and 9
                    ' match, the first loop stops at 4 with cnt=1, and this loop adds 9, giving
                    ' cnt=2.
                    For Index = TempJctObj(cnt) + 1 To MaxJctIndex
                        With JctObj(Index)
                            If (.JctType = JctObj(0).JctType) And .CustomName = OldJctName Then
                                cnt = cnt + 1
                                TempJctObj(cnt) = Index
                            End If
                        End With
                    Next Index

                    If UserCancelCheck(False) Then Exit Sub
                    ' Applies the custom data to the cnt workspace slots held in
                    ' TempJctObj(1..cnt), then clears the output windows so no stale results are
                    ' shown.
                    Call UpdateCustomJcts(UserNode, cnt, TempJctObj, False, True)
                    Call ClearOutputWindows(False, True, False, False, False)
                End If
            End If
        End If
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub BTN_ExpandNode_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ExpandNode.Click
        If EXE_Mode Then On Error Resume Next

        ExpandTreeView(True, TVW_JunctionTypes)
    End Sub

    Private Sub BTN_ExpandTree_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ExpandTree.Click
        If EXE_Mode Then On Error Resume Next

        ExpandEntireTree(True, TVW_JunctionTypes)
    End Sub

    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Call Get_Help(513)
    End Sub

    Private Sub CMB_DataBase_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_DataBase.SelectedIndexChanged
        Call LoadJunctionTree()
    End Sub

    Private Sub EditComponentForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000

        ' Ctrl+K is ignored. F1 opens the same help topic as the Help button.
        If eventArgs.Modifiers = Keys.Control And eventArgs.KeyCode = Keys.K Then
            Exit Sub
        ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then
            Call BTN_Help_Click(BTN_Help, New System.EventArgs())
            KeyCode = 0
        End If
    End Sub

    Private Sub EditComponentForm_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
        SetFonts(Me)
        LoadFlag = False
        AddOrRemoveControlBox(Me, True)
        ' LoadFlag brackets only the combo fill, so it is True while CMB_DataBase is populated.
        LoadFlag = True
        Call LoadUserEngDBCombo(CMB_DataBase, 2, True)
        LoadFlag = False
        ' Selecting the first list entry raises SelectedIndexChanged, which builds the initial
        ' tree.
        CMB_DataBase.SelectedItem = CMB_DataBase.AFTList(0)

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub TVW_JunctionTypes_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TVW_JunctionTypes.AfterSelect
        Dim Node As Integer
        Dim JctType As Integer
        Dim Key As String

        With TVW_JunctionTypes
            If .SelectedNode Is Nothing Then Exit Sub
            Key = .SelectedNode.Name

            ' The edit, rename and delete buttons are enabled only for custom-junction children;
            ' type parents start with "X".
            BTN_EditData.Enabled = (Key.Substring(0, 1) <> "X")
            BTN_ChangeName.Enabled = BTN_EditData.Enabled
            BTN_DeleteSelected.Enabled = BTN_EditData.Enabled
            ' For a parent node, the leading "X" is stripped to get the type text, which is mapped
            ' back to a type number. For a child node, the type comes from CustomJctObj.
            If Key.Substring(0, 1) = "X" Then
                Key = RightX(Key, 1)
                JctType = GetJctTypeFromName(Key)
            Else
                Node = CInteger(RightX(Key, 2), False)
                JctType = CustomJctObj(Node).JctType
            End If
        End With

        ' Shows the workspace toolbox image for that junction type, indexed by type number.
        Me.IMG_Junction.Image = FORMWorkspace.IMG_Toolbox(JctType).Image
    End Sub

    Private Sub TVW_JunctionTypes_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TVW_JunctionTypes.NodeMouseClick
        With e.Node
            ' Expand Node is enabled only for a clicked node with children, while Expand Tree and
            ' Collapse Tree stay enabled either way.
            If .Nodes.Count = 0 Then
                Me.BTN_ExpandTree.Enabled = True
                Me.BTN_ExpandNode.Enabled = False
                Me.BTN_CollapseTree.Enabled = True
            Else
                Me.BTN_ExpandTree.Enabled = True
                Me.BTN_ExpandNode.Enabled = True
                Me.BTN_CollapseTree.Enabled = True
            End If
        End With

    End Sub
    ''' <summary>
    ''' Renames the selected custom junction in the current database and updates the node text in
    ''' place, without rebuilding the tree.
    ''' </summary>
    Private Sub BTN_ChangeName_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ChangeName.Click
        Dim Node As Integer
        Dim VarIndex As Integer
        Dim JctType As Integer
        Dim NewName As NameForm
        Dim CurDBindex As Integer
        Dim Key As String
        Dim Msg As String

        If EXE_Mode Then On Error Resume Next

        If Me.TVW_JunctionTypes.SelectedNode Is Nothing Then
            Msg = "First select a component to delete."
            Call ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        With Me.TVW_JunctionTypes
            Key = .SelectedNode.Tag
            If Key.Substring(0, 1) = "X" Then
                Exit Sub
            Else
                Node = CInteger(RightX(Key, 2), False)
                JctType = CustomJctObj(Node).JctType
            End If
        End With

        NewName = New NameForm
        NewName.Text = "Custom " & JunctionTypeText(JctType) & " Name"
        NewName.LBL_Header.Text = JunctionTypeText(JctType) & " Name:"
        NewName.TXT_Name.Text = Me.TVW_JunctionTypes.SelectedNode.Text
        ' The dialog opens modally and prefilled with the current name. The wait cursor is set
        ' only after it closes.
        NewName.ShowDialog(Me)
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        If NewName.DialogResult = System.Windows.Forms.DialogResult.OK Then
            ' A blank or whitespace-only name is ignored, even when the user clicked OK.
            If Not String.IsNullOrWhiteSpace(NewName.TXT_Name.Text) Then
                CurDBindex = CurrentDBIndex()

                Call ChngCstmCompName(CurDBindex, TVW_JunctionTypes.SelectedNode.Text, NewName.TXT_Name.Text, JctType, VarIndex)
                Me.TVW_JunctionTypes.SelectedNode.Text = NewName.TXT_Name.Text
            End If
        End If
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
End Class
