' Button and menu handlers for the database manager form. They expand or collapse the connected
' and available database trees, open a viewer on the selected database, and select all, none or
' inverted items in the source and target lists. They also copy or move section items between two
' database files and choose which pipe-material databases are connected. Most handlers call shared
' form helpers such as ExpandEntireTree, ListSelect, ChangeDBSectionItems and CheckAddEnable, then
' refresh button state or set DataChangedFlag. Runtime errors are suppressed with On Error Resume
' Next only while EXE_Mode is set.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.XtraMessageBox
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraNavBar

Partial Friend Class DatabaseManagerForm
    Inherits System.Windows.Forms.Form


#Region "Treeview Navigation"
    ''' <summary>
    ''' Expands every node of the connected tree and then returns focus to it. Focus is given only
    ''' when the tree is both enabled and visible; this test is repeated in each tree button below.
    ''' </summary>
    Private Sub BTN_ExpandTree_ConnectedDB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_ExpandTree_ConnectedDB.Click
        If EXE_Mode Then
            On Error Resume Next
        End If
        ExpandEntireTree(True, TVW_ConnectedDB)
        With TVW_ConnectedDB
            If .Enabled And .Visible Then .Focus()
        End With
    End Sub
    Private Sub BTN_ExpandTree_AvailableDB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_ExpandTree_AvailableDB.Click
        If EXE_Mode Then
            On Error Resume Next
        End If
        ExpandEntireTree(True, TVW_AvailableDB)
        With TVW_AvailableDB
            If .Enabled And .Visible Then .Focus()
        End With
    End Sub
    ''' <summary>
    ''' The node buttons call ExpandTreeView, while the tree buttons call ExpandEntireTree; True
    ''' expands and False collapses.
    ''' </summary>
    Private Sub BTN_ExpandNode_AvailableDB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_ExpandNode_AvailableDB.Click
        If EXE_Mode Then
            On Error Resume Next
        End If

        ExpandTreeView(True, TVW_AvailableDB)
        With TVW_AvailableDB
            If .Enabled And .Visible Then .Focus()
        End With
    End Sub

    Private Sub BTN_ExpandNode_ConnectedDB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_ExpandNode_ConnectedDB.Click
        If EXE_Mode Then
            On Error Resume Next
        End If

        ExpandTreeView(True, TVW_ConnectedDB)
        With TVW_ConnectedDB
            If .Enabled And .Visible Then .Focus()
        End With
    End Sub

    ''' <summary>
    ''' The collapse buttons pass False to the same ExpandEntireTree helper that the expand buttons
    ''' use.
    ''' </summary>
    Private Sub BTN_CollapseTree_AvailableDB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_CollapseTree_AvailableDB.Click
        If EXE_Mode Then
            On Error Resume Next
        End If
        ExpandEntireTree(False, TVW_AvailableDB)
        With TVW_AvailableDB
            If .Enabled And .Visible Then .Focus()
        End With
    End Sub
    Private Sub BTN_CollapseTree_ConnectedDB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_CollapseTree_ConnectedDB.Click
        If EXE_Mode Then
            On Error Resume Next
        End If
        ExpandEntireTree(False, TVW_ConnectedDB)
        With TVW_ConnectedDB
            If .Enabled And .Visible Then .Focus()
        End With
    End Sub
#End Region 'Treeview Navigation

#Region "Datagrid Navigation"

    ''' <summary>
    ''' Change modes passed to ChangeDBSectionItems; in this file the copy and move handlers use
    ''' only dbmCopyItems and dbmEraseMovedItems.
    ''' </summary>
    Private Enum dbmChangeMode
        dbmCopyItems
        dbmEraseMovedItems
        dbmDeleteItems
        dbmDeleteAllSectionItems
    End Enum

#End Region '' DataGrid Navigation

#Region "Image Row Navigation"

    ''' <summary>
    ''' Members take the values 0 through 11 in declaration order, so adding or reordering members
    ''' shifts every later value.
    ''' </summary>
    Private Enum imageEnum
        imageEDBAFT
        imageEDBNetwork
        imageEDBUser
        imageCDBAFT
        imageCDBNetwork
        imageCDBUser
        imageCDBKbase
        imageECDAFT
        imageECDNetwork
        imageECDUser
        imagePDBAFTHeader
        imagePDBAFT
    End Enum
#End Region 'Image Row Navigation

#Region " Buttons and Controls "

    ''' <summary>
    ''' Opens a modal viewer on the selected database's file. The available tree's selection is used
    ''' only while BTN_AddConnection is enabled; otherwise the connected tree's selection is used,
    ''' and an empty label stops with a message.
    ''' </summary>
    Private Sub BTN_Content_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_Content.Click
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim Index As Integer
        Dim FormName As String

        Dim NodeLabel As String
        NodeLabel = ""
        If BTN_AddConnection.Enabled And Not TVW_AvailableDB.SelectedNode Is Nothing Then
            NodeLabel = TVW_AvailableDB.SelectedNode.Text
        ElseIf Not TVW_ConnectedDB.SelectedNode Is Nothing Then
            NodeLabel = TVW_ConnectedDB.SelectedNode.Text
        End If
        If NodeLabel = "" Then
            ShowMessage("No database selected.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        Dim FormObject As New ShowDBForm 'ShowDBForm is not Me
        ' The sign of the index picks the file table: a positive index reads EngDBFilename, a
        ' negative one reads CostDBFilename at its absolute value (for example -3 reads
        ' CostDBFilename(3)), and zero exits.
        Index = GetAvailableIndex(NodeLabel)
        If Index = 0 Then Exit Sub
        If Index > 0 Then
            FormName = EngDBFilename(Index)
        Else
            FormName = CostDBFilename(Math.Abs(Index))
        End If
        ' The file is loaded into the viewer before ShowDialog blocks. The viewer is disposed
        ' explicitly because a form shown with ShowDialog is not disposed when it closes.
        FormObject.ShowPredefinedFile(Me, FormName, NodeLabel)
        FormObject.ShowDialog(Me)
        FormObject.Dispose()

        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' ListSelect's first argument picks the action: the All buttons pass -1, Invert passes 1 and
    ''' None passes 0. Only the source-list handlers call CheckAddEnable afterwards.
    ''' </summary>
    Private Sub BTN_SelSource_All_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_SelSource_All.Click
        'called select all button . . .
        ListSelect(-1, LST_SourceDBItems, True)

        CheckAddEnable()

    End Sub
    Private Sub BTN_SelSource_Invert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_SelSource_Invert.Click
        ListSelect(1, LST_SourceDBItems, True)

        CheckAddEnable()

    End Sub
    Private Sub BTN_SelSource_None_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_SelSource_None.Click
        ListSelect(0, LST_SourceDBItems, True)

        CheckAddEnable()

    End Sub
    Private Sub BTN_SelTarget_All_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_SelTarget_All.Click
        'called select all button . . .
        ListSelect(-1, LST_TargetDBItems, True)
    End Sub
    Private Sub BTN_SelTarget_Invert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_SelTarget_Invert.Click
        ListSelect(1, LST_TargetDBItems, True)
    End Sub
    Private Sub BTN_SelTarget_None_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_SelTarget_None.Click
        ListSelect(0, LST_TargetDBItems, True)
    End Sub

    ''' <summary>
    ''' Copies the selected items of the chosen source section into the target file. The two file
    ''' names are compared after ToUpperAFT, so paths that differ only in letter case are refused as
    ''' the same database.
    ''' </summary>
    Private Sub BTN_TransferItems_Copy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_TransferItems_Copy.Click
        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim TargetFilePath As String = LBL_TargetDBFileName.Text
        Dim SourceTableKey As Integer = CMB_SourceSection.AFTListSelectedValue

        If ToUpperAFT(LBL_SourceDBFileName.Text) = ToUpperAFT(LBL_TargetDBFileName.Text) Then
            ShowMessage("The source and target databases are the same.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
        ChangeDBSectionItems(dbmChangeMode.dbmCopyItems, TargetFilePath, SourceTableKey)
        CheckAddEnable()
        DataChangedFlag = True

    End Sub

    ''' <summary>
    ''' Moves items by copying them to the target and then erasing them from the source file under
    ''' the same section key.
    ''' </summary>
    Private Sub BTN_TransferItems_Move_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_TransferItems_Move.Click
        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim TargetFilePath As String = LBL_TargetDBFileName.Text
        Dim SourceTableKey As Integer = CMB_SourceSection.AFTListSelectedValue()

        If ToUpperAFT(LBL_SourceDBFileName.Text) = ToUpperAFT(LBL_TargetDBFileName.Text) Then
            ShowMessage("The source and target databases are the same.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        Dim Index As Integer

        'first copy
        Err.Clear()
        ChangeDBSectionItems(dbmChangeMode.dbmCopyItems, TargetFilePath, SourceTableKey)
        If Err.Number <> 0 Then Exit Sub

        'Now erase items (without triggering the reselect in section list box)
        ChangeDBSectionItems(dbmChangeMode.dbmEraseMovedItems, LBL_SourceDBFileName.Text, SourceTableKey)

        ' SwitchFlag is raised while the section combo is refilled and its selection is cleared,
        ' then lowered again before the section is reselected.
        SwitchFlag = True
        'check to see if any more items exist in original section
        TempSourceDBObj.FillDBSections_Combo(CMB_SourceSection, -1, "", True)
        CMB_SourceSection.SelectedIndex = -1 ' Need this because setting the same value won't trigger the event
        SwitchFlag = False
        'try to reselect the section if it still exists

        Index = CMB_SourceSection.AFTListGetIndex(SourceTableKey)
        If Index >= 0 Then
            Me.CMB_SourceSection.SelectedIndex = Index
        Else
            If CMB_SourceSection.AFTList.Count > 0 Then
                CMB_SourceSection.SelectedIndex = 0
            Else
                LST_SourceDBItems.BindStart()
                LST_SourceDBItems.BindEnd()
            End If
        End If
        CheckAddEnable()
        DataChangedFlag = True
    End Sub

#Region "SameAsParent Shortcut Menu Listview 5/28/2018"

    ''' <summary>
    ''' Only the database-sections item acts: it calls SetDBConnectsSameAsParent(1) on the current
    ''' scenario. The connected tree is reloaded after any item is clicked.
    ''' </summary>
    Private Sub cmSameAsParent_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles cmSameAsParent.ItemClicked
        Cursor = Cursors.WaitCursor
        Select Case e.ClickedItem.Name
            Case mDatabaseSections.Name
                COMPDATA.ScenarioMgr.Scenario(COMPDATA.ScenarioMgr.CurrentNumber).SetDBConnectsSameAsParent(1)
        End Select
        LoadConnectedDB()
        Cursor = Cursors.Default
    End Sub

    Private Sub cmSameAsParent_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmSameAsParent.Opening
    End Sub

#End Region

#Region "Shortcut Menu Subs"
    Private Sub cmEditAvailableList_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs)
    End Sub
    ''' <summary>
    ''' The menu is hidden first, then the clicked item's Name picks the add or remove action; a
    ''' name that matches no case does nothing.
    ''' </summary>
    Private Sub cmEditAvailableList_ItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles cmEditAvailableList.ItemClicked
        ' This item is clicked when you select something from the right click menu.  e.ClickedItem 

        cmEditAvailableList.Hide()

        Select Case e.ClickedItem.Name
            Case mAddEngineeringDatabase.Name
                AddEngineeringDB()
            Case mAddCostDatabase.Name
                AddCostDB()
            Case mAddEnergyCostDatabase.Name
                AddEnergyCostDB()
            Case mRemoveSelectedDatabase.Name
                RemoveAvailableDB()
        End Select

    End Sub
#End Region

    ''' <summary>
    ''' Shows every engineering database flagged as pipe material in a check list, keyed by its
    ''' engineering index. Entries whose description already resolves to a connected index above 0
    ''' start checked.
    ''' </summary>
    Private Sub BTN_SetPipeMaterials_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_SetPipeMaterials.Click

        Dim FormObj As New GeneralChkListForm
        With FormObj
            .Text = "Pipe Material Databases"
            .LBL_GeneralCheckListHeader.Text = "Select Pipe Material Databases to Use"
            .HelpContextID = 635

            Dim i, fn As Integer
            For i = 1 To NumEngDBs
                If EngDBIsPipeMatType(i) Then
                    If GetDBIndex(EngDBDescription(i)) > 0 Then
                        .AddItemToList(i, EngDBDescription(i), True)
                    Else
                        .AddItemToList(i, EngDBDescription(i), False)
                    End If
                End If
            Next i

            .FinializeLists()

            .ShowDialog(Me)
            ' After OK, a first pass connects newly checked databases and a second pass
            ' disconnects unchecked ones; cancelling changes nothing.
            If .DialogResult <> DialogResult.OK Then Exit Sub

            Dim Index As Integer
            Dim LL As String

            For Index = 0 To .FormChkListChecked.Count - 1 ' Add DBs

                fn = .FormChkListChecked.Keys(Index)
                If .FormChkListChecked.Item(fn) Then
                    ' Only unconnected databases are added. The connection line has the form
                    ' index,label,include,type,scale. For example, a database with source type 2
                    ' gives "0,<description>,1,2,None", where index 0 means connect it without a
                    ' fixed position.
                    If GetDBIndex(.FormChkListItems.Item(fn)) = 0 Then
                        LL = "0" 'DB Index (0=Just set it as a connected DB)
                        LL = LL & "," & EngDBDescription(fn) 'Label
                        LL = LL & "," & ToSTR(1) 'Include = Other options?
                        LL = LL & "," & ToSTR(EngDBSourceType(fn)) 'Type
                        LL = LL & "," & "None" 'Scale
                        SetNewConnectedDB(LL, EngDBFilename(fn))
                    End If
                End If
            Next

            For Index = 0 To .FormChkListChecked.Count - 1 ' Remove DBs

                fn = .FormChkListChecked.Keys(Index)
                If .FormChkListChecked.Item(fn) = False Then
                    Dim dbi As Integer
                    dbi = GetDBIndex(.FormChkListItems.Item(fn))
                    If dbi > 0 Then
                        Dim n As TreeNode
                        ' The connected node is found by a key equal to the file name, searching
                        ' every tree level. It is selected and then disconnected through the
                        ' Disconnect button handler, which acts on the selected node.
                        n = TVW_ConnectedDB.Nodes.Find(EngDBFilename(fn), True).FirstOrDefault()
                        If Not n Is Nothing Then
                            TVW_ConnectedDB.SelectedNode = n
                            BTN_DisconnectDB_Click(TVW_ConnectedDB, Nothing)

                        End If
                    End If
                End If
            Next

        End With

    End Sub

    ''' <summary>
    ''' Only the sign of Delta is used, so a wheel event of any size moves TopRow by three rows.
    ''' </summary>
    Private Sub GRD_GlobalMultipliers_MouseWheel(sender As Object, e As MouseEventArgs) Handles GRD_GlobalMultipliers.MouseWheel
        With GRD_GlobalMultipliers
            ' Each wheel event scrolls three rows. It scrolls up only while TopRow is at least 1
            ' and down only while BottomRow is below the last row.
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow -= 3 'mouse up
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow += 3 'mouse down
            End If
        End With
    End Sub

#End Region

End Class
