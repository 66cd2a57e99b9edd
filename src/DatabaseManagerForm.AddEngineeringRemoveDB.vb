' Lets the database manager form add a user-chosen engineering database file, remove a listed
' database, and keep the cost-multiplier grid and cost list in step. Adding checks the file,
' appends it to the parallel 1-based EngDB arrays and the available tree, then hands the same info
' string to SetNewConnectedDB, which grows DatabaseObj and adds a node to the connected tree.
' Removal finds the selected description in the engineering, cost, then energy arrays, blocks
' protected source types, asks for confirmation, then compacts the arrays by shifting entries down
' and shrinking them. ActiveCostDBIndex is shared state: grid rows 1 to 3 are written back to that
' DatabaseObj entry before the cost-list selection switches, and EnableCostDBInfoFields(False)
' resets it to 0. Most methods turn on On Error Resume Next when EXE_Mode is set, so a failing
' statement is skipped instead of raising.
Imports System.Text
Imports System.Windows.Forms

Imports System
Imports System.CodeDom.Compiler
Imports EGIS.ShapeFileLib
Imports System.ComponentModel
Imports CodeBase.CommonStrings
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class DatabaseManagerForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds a user-chosen engineering database to the available list and connects it. It stops with
    ''' a message if the picker is cancelled, the file is missing, the file or name is already
    ''' listed, or the file holds no database sections.
    ''' </summary>
    Private Sub AddEngineeringDB()
        ' In EXE_Mode, runtime errors in this sub skip to the next statement instead of
        ' propagating.
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim DBInfoString As String
        Dim i As Integer
        Dim DBFilename As String
        Dim Msg As String
        Dim Node As TreeNode
        Dim TestDB As CDatabaseObject
        Dim NewDBName As String

        Dim DBType As Integer = 1
        DBFilename = CUSTOM.PromptForFileName(DBType)

        ' The picker reports a cancelled dialog as the literal string "None", not as an empty
        ' string.
        If DBFilename = "None" Then
            Exit Sub
        End If

        If Not CommonFiles.FileExists(DBFilename) Then
            Msg = "The file you requested does not exist."
            COMMON.ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        ' The file path is matched without regard to case against slots 1 to NumEngDBs; slot 0 of
        ' the EngDB arrays is not used.
        For i = 1 To NumEngDBs
            If CommonStrings.ToUpperAFT(EngDBFilename(i)) = CommonStrings.ToUpperAFT(DBFilename) Then
                Msg = "This engineering database is already listed as available."
                COMMON.ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
        Next

        NewDBName = CUSTOM.GetDBName(DBFilename, False)

        ' A second duplicate check by database name catches the same database listed under a
        ' different path.
        If CUSTOM.GetDBIndex(NewDBName) > 0 Then
            Msg = "This engineering database is already listed as available."
            COMMON.ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        TestDB = New CDatabaseObject

        ' The info string is a comma-separated record of five fields, with the name, the
        ' engineering category and the network-user source type in fields two to four. The same
        ' string is passed to SetNewConnectedDB below, so the connected object is parsed exactly
        ' like this test object.
        DBInfoString = "0"
        DBInfoString = DBInfoString & "," & CUSTOM.GetDBName(DBFilename, False)
        DBInfoString = DBInfoString & "," & CommonStrings.ToSTR(CDatabaseObject.dbcategoryEnum.dbcategoryEng)
        DBInfoString = DBInfoString & "," & CommonStrings.ToSTR(CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetworkUser)
        DBInfoString = DBInfoString & "," & "None"

        TestDB.ParseDBInfo(DBInfoString, DBFilename)

        ' The throwaway TestDB only validates the file; nothing is added to the arrays or trees
        ' until this check passes.
        If Not TestDB.IsValidDBFile(False) Then
            Msg = "This is not a valid engineering database. It does not contain any database sections."
            COMMON.ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            TestDB = Nothing
            Exit Sub
        End If

        ' The count is raised first and ReDim Preserve then sets each upper bound to the new
        ' count. For example, 3 databases become 4, and the new entry goes in slot 4.
        NumEngDBs = NumEngDBs + 1
        ReDim Preserve EngDBFilename(NumEngDBs)
        ReDim Preserve EngDBDescription(NumEngDBs)
        ReDim Preserve EngDBSourceType(NumEngDBs)
        ReDim Preserve EngDBIsPipeMatType(NumEngDBs)

        EngDBFilename(NumEngDBs) = DBFilename
        EngDBDescription(NumEngDBs) = CUSTOM.GetDBName(EngDBFilename(NumEngDBs), False)
        EngDBSourceType(NumEngDBs) = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetworkUser
        EngDBIsPipeMatType(NumEngDBs) = False

        ' The node key is the file path and its text is the description; RemoveAvailableDB later
        ' finds the database by this text.
        Node = TVW_AvailableDB.Nodes.Add(EngDBFilename(NumEngDBs), EngDBDescription(NumEngDBs), 1, 1)

        With TVW_AvailableDB
            If .Enabled And .Visible Then .Focus()
        End With

        Node.TreeView.SelectedNode = Node

        ' Simulating a left click runs the same display code a real click on the new node would.
        TVW_AvailableDB_NodeClick(TVW_AvailableDB, New TreeNodeMouseClickEventArgs(Node, MouseButtons.Left, 1, 0, 0))

        'once we add the DB to the comdata structure, it will open the information as well.
        SetNewConnectedDB(DBInfoString, DBFilename)

        TestDB = Nothing

        Node = Nothing

        ' Marks the available list as changed so the caller knows it differs from what was loaded.
        AvailableChanged = True

    End Sub

    ''' <summary>
    ''' Setting is passed ByRef but is only read here. Whatever its value, the scale-table flags and
    ''' the comment label are always hidden.
    ''' </summary>
    Private Sub EnableCostDBInfoFields(ByRef Setting As Boolean)
        If EXE_Mode Then
            On Error Resume Next
        End If

        LBL_Global.Enabled = Setting
        CommonControls.EnableGrid(GRD_GlobalMultipliers, Setting, False)
        If Setting = False Then
            ' Disabling also blanks the scrollable multiplier cells, leaving the fixed header row
            ' and column intact.
            GRD_GlobalMultipliers.Clear(ClearWhereSettings.flexClearScrollable, ClearWhatSettings.flexClearText)
        End If
        BTN_UserCostUnity.Enabled = Setting

        LBL_ScaleTableFlags.Visible = False
        CHK_ScaleTableFlags_PumpPower.Visible = False
        CHK_ScaleTableFlags_ControlValveCv.Visible = False

        LBL_Comment.Visible = False

        If Setting = False Then
            ' ActiveCostDBIndex is cleared before the list is deselected. The SelectedIndexChanged
            ' handler returns early on -1, and on a later selection it then has no old index to
            ' save grid values into.
            ActiveCostDBIndex = 0
            LST_CostDatabases.SelectedIndex = -1
        End If

    End Sub

    ''' <summary>
    ''' Removes the selected available database together with its child nodes. It then rebuilds the
    ''' trees and reloads the connected databases from the compacted arrays.
    ''' </summary>
    Private Sub RemoveAvailableDB()
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim DBDescription As String
        Dim DBNum As Integer
        Dim CostDBNum As Integer
        Dim EngDBIndex As Integer
        Dim CostDBIndex As Integer
        Dim EnergyDBIndex As Integer
        Dim SelectNode As TreeNode
        Dim ChildNode As TreeNode
        Dim Msg As String
        Dim DialogResult As System.Windows.Forms.DialogResult
        Dim MsgBuilder As StringBuilder

        If TVW_AvailableDB.SelectedNode Is Nothing Then
            Msg = "No database selected."
            COMMON.ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        SelectNode = TVW_AvailableDB.SelectedNode
        DBDescription = SelectNode.Text

        ' The built-in cost database is recognised only by its display text.
        If DBDescription = "Kbase Cost Information" Then
            Msg = "You cannot remove the internal Kbase cost database."
            COMMON.ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        ' Lookups go by description, not file path, and the first match wins. The cost arrays are
        ' searched only if no engineering entry matched, and the energy arrays only if neither
        ' did, so at most one index ends up nonzero.
        EngDBIndex = 0
        CostDBIndex = 0
        EnergyDBIndex = 0

        For DBNum = 1 To NumEngDBs
            'find out if it is an engineering database
            If EngDBDescription(DBNum) = DBDescription Then
                EngDBIndex = DBNum
                Exit For
            End If
        Next

        If EngDBIndex = 0 Then
            For CostDBNum = 1 To NumCostDBs
                If CostDBDescription(CostDBNum) = DBDescription Then
                    CostDBIndex = CostDBNum
                    Exit For
                End If
            Next
        End If

        If EngDBIndex = 0 And CostDBIndex = 0 Then
            For DBNum = 1 To NumEnergyCostDBs
                If EnergyDBDescription(DBNum) = DBDescription Then
                    EnergyDBIndex = DBNum
                    Exit For
                End If
            Next
        End If

        ' If the node's text is in none of the three lists, the sub returns without any message.
        If EngDBIndex = 0 And CostDBIndex = 0 And EnergyDBIndex = 0 Then Exit Sub


        ' Engineering databases from the network, internal or local-user sources are protected.
        ' Cost and energy databases are blocked only when they come from the network.
        If EngDBIndex > 0 Then
            If EngDBSourceType(EngDBIndex) = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetwork Then
                Msg = "You cannot remove an external database listed in the network shared Database.lib file."
                COMMON.ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            ElseIf EngDBSourceType(EngDBIndex) = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal Or _
                EngDBSourceType(EngDBIndex) = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser Then
                Msg = "You cannot remove an internal database."
                COMMON.ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
        ElseIf CostDBIndex > 0 Then
            If CostDBSourceType(CostDBIndex) = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetwork Then
                Msg = "You cannot remove an external database listed in the network shared Database.lib file."
                COMMON.ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
        ElseIf EnergyDBIndex > 0 Then
            If EnergyDBSourceType(EnergyDBIndex) = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetwork Then
                Msg = "You cannot remove an external database listed in the network shared Database.lib file."
                COMMON.ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
        End If


        MsgBuilder = New StringBuilder
        MsgBuilder.AppendLine("Are you sure you want to remove the following database?")
        MsgBuilder.AppendLine()
        MsgBuilder.AppendLine(DBDescription)

        Msg = MsgBuilder.ToString

        ' Button2 makes No the default, so pressing Enter does not remove anything.
        DialogResult = COMMON.ShowMessage(Msg, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button2, Nothing)

        ' Only No cancels; any other result goes on to the removal.
        If DialogResult = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        'remove the objects from the main database
        Dim TREEVIEW_EES_TEMP1 As TreeView
        TREEVIEW_EES_TEMP1 = TVW_AvailableDB
        Dim DBFilename As String
        Dim DBIndex As Integer
        Dim OtherNode As TreeNode
        ' Each child node's text is treated as a file name and its Tag as a cost-array index.
        ' Children are removed one by one from position 0 until none are left.
        Do While SelectNode.Nodes.Count <> 0
            ChildNode = SelectNode.Nodes(0)
            DBFilename = ChildNode.Text
            ' The Tag is converted to Integer here; a positive value marks the child as an entry
            ' in the cost arrays.
            DBIndex = ChildNode.Tag
            If DBIndex > 0 Then
                Dim tempForEndVar1 As Integer
                tempForEndVar1 = NumCostDBs - 1
                ' Entries above DBIndex are shifted down one slot. When DBIndex equals NumCostDBs
                ' the loop does not run and the ReDim below simply drops the last slot.
                For CostDBNum = DBIndex To tempForEndVar1
                    CostDBFilename(CostDBNum) = CostDBFilename(CostDBNum + 1)
                    CostDBType(CostDBNum) = CostDBType(CostDBNum + 1)
                    CostDBDescription(CostDBNum) = CostDBDescription(CostDBNum + 1)
                    CostDBEngLinkFilename(CostDBNum) = CostDBEngLinkFilename(CostDBNum + 1)
                    CostDBEngLinkDesc(CostDBNum) = CostDBEngLinkDesc(CostDBNum + 1)
                    CostDBSourceType(CostDBNum) = CostDBSourceType(CostDBNum + 1)
                Next CostDBNum
                NumCostDBs = NumCostDBs - 1
                ReDim Preserve CostDBFilename(NumCostDBs)
                ReDim Preserve CostDBType(NumCostDBs)
                ReDim Preserve CostDBDescription(NumCostDBs)
                ReDim Preserve CostDBEngLinkFilename(NumCostDBs)
                ReDim Preserve CostDBEngLinkDesc(NumCostDBs)
                ReDim Preserve CostDBSourceType(NumCostDBs)
                ' Sibling tags above the removed index are lowered to follow the shift. For
                ' example, with tags 2, 3 and 5, removing 2 turns 3 into 2 and 5 into 4. The child
                ' being removed has a tag equal to DBIndex and is left unchanged.
                For Each OtherNode In SelectNode.Nodes
                    CostDBNum = OtherNode.Tag
                    If CostDBNum > DBIndex Then OtherNode.Tag = CostDBNum - 1
                Next
            End If
            Call RemoveDatabaseObject(DBFilename)
            ChildNode.Remove()
        Loop
        TREEVIEW_EES_TEMP1 = Nothing


        ' The same shift-down compaction is used for the engineering arrays. For example, with
        ' NumEngDBs 4 and index 2, slot 3 moves to 2, slot 4 moves to 3, and the count becomes 3.
        If EngDBIndex > 0 Then
            Dim tempForEndVar3 As Integer
            tempForEndVar3 = NumEngDBs - 1
            For CostDBNum = EngDBIndex To tempForEndVar3
                EngDBFilename(CostDBNum) = EngDBFilename(CostDBNum + 1)
                EngDBDescription(CostDBNum) = EngDBDescription(CostDBNum + 1)
                EngDBSourceType(CostDBNum) = EngDBSourceType(CostDBNum + 1)
                EngDBIsPipeMatType(CostDBNum) = EngDBIsPipeMatType(CostDBNum + 1)
            Next CostDBNum
            NumEngDBs = NumEngDBs - 1
            ReDim Preserve EngDBFilename(NumEngDBs)
            ReDim Preserve EngDBDescription(NumEngDBs)
            ReDim Preserve EngDBSourceType(NumEngDBs)
            ReDim Preserve EngDBIsPipeMatType(NumEngDBs)
        End If

        ' The selected node's own cost entry is compacted here, after any child entries were
        ' removed above.
        If CostDBIndex > 0 Then
            Dim tempForEndVar4 As Integer
            tempForEndVar4 = NumCostDBs - 1
            For CostDBNum = CostDBIndex To tempForEndVar4
                CostDBFilename(CostDBNum) = CostDBFilename(CostDBNum + 1)
                CostDBType(CostDBNum) = CostDBType(CostDBNum + 1)
                CostDBDescription(CostDBNum) = CostDBDescription(CostDBNum + 1)
                CostDBEngLinkFilename(CostDBNum) = CostDBEngLinkFilename(CostDBNum + 1)
                CostDBEngLinkDesc(CostDBNum) = CostDBEngLinkDesc(CostDBNum + 1)
                CostDBSourceType(CostDBNum) = CostDBSourceType(CostDBNum + 1)
            Next CostDBNum
            NumCostDBs = NumCostDBs - 1
            ReDim Preserve CostDBFilename(NumCostDBs)
            ReDim Preserve CostDBType(NumCostDBs)
            ReDim Preserve CostDBDescription(NumCostDBs)
            ReDim Preserve CostDBEngLinkFilename(NumCostDBs)
            ReDim Preserve CostDBEngLinkDesc(NumCostDBs)
            ReDim Preserve CostDBSourceType(NumCostDBs)
        End If


        ' Energy entries are compacted the same way, using NumEnergyCostDBs as the count.
        If EnergyDBIndex > 0 Then
            Dim tempForEndVar5 As Integer
            tempForEndVar5 = NumEnergyCostDBs - 1
            For CostDBNum = EnergyDBIndex To tempForEndVar5
                EnergyDBFilename(CostDBNum) = EnergyDBFilename(CostDBNum + 1)
                EnergyDBDescription(CostDBNum) = EnergyDBDescription(CostDBNum + 1)
                EnergyDBSourceType(CostDBNum) = EnergyDBSourceType(CostDBNum + 1)
            Next CostDBNum
            NumEnergyCostDBs = NumEnergyCostDBs - 1
            ReDim Preserve EnergyDBFilename(NumEnergyCostDBs)
            ReDim Preserve EnergyDBDescription(NumEnergyCostDBs)
            ReDim Preserve EnergyDBSourceType(NumEnergyCostDBs)
        End If

        ' The selected node's own object is removed by its description text; its children were
        ' removed by their text in the loop.
        Call RemoveDatabaseObject(DBDescription)

        ' The trees are rebuilt from the compacted arrays rather than edited node by node.
        Call FillAvailableTrees()
        LoadConnectedDB()
        AvailableChanged = True
        EnableConnectionButtons(0)

    End Sub

    ''' <summary>
    ''' Removes the first cost-list entry whose stored value equals DBIndex, the DatabaseObj index
    ''' added by SetNewConnectedDB. If no entry matches, nothing changes. Removing inside the loop
    ''' is harmless because the loop exits at once.
    ''' </summary>
    Private Sub RemoveCostDBInfoItem(ByRef DBIndex As Integer)
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim i As Integer

        With LST_CostDatabases
            For i = 0 To .AFTList.Count - 1
                If LST_CostDatabases.AFTList(i).Value = DBIndex Then
                    .AFTList.RemoveAt(i)
                    Exit For
                End If
            Next
        End With

    End Sub


    ''' <summary>
    ''' Copies the multiplier grid into the UserCostMultiplier values of the given DatabaseObj
    ''' entry. It does nothing when full cost information is hidden or the index is 0.
    ''' </summary>
    Private Sub SaveUserCostMultipliers(ByRef LocalCostDBIndex As Integer)
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim multnum As Integer
        Dim TempMult As globalmultEnum
        Dim TempRow As Integer

        If Not ShowFullCostInfo() Then Exit Sub

        If LocalCostDBIndex = 0 Then Exit Sub

        ' Rows 1 to 3 hold consecutive globalmultEnum ranges, with column 1 holding the first
        ' member of each range. The mapping therefore depends on the enum values in each range
        ' being contiguous and in column order.
        With GRD_GlobalMultipliers
            TempRow = 1
            multnum = 0
            For TempMult = globalmultEnum.globalmultPipeMaterial To globalmultEnum.globalmultPipeMaintenance
                multnum = multnum + 1
                DatabaseObj(LocalCostDBIndex).UserCostMultiplier(TempMult) = .TextMatrix(TempRow, multnum)
            Next

            TempRow = 2
            multnum = 0
            For TempMult = globalmultEnum.globalmultJctMaterial To globalmultEnum.globalmultCoatingMaterial
                multnum = multnum + 1
                DatabaseObj(LocalCostDBIndex).UserCostMultiplier(TempMult) = .TextMatrix(TempRow, multnum)
            Next

            TempRow = 3
            multnum = 0
            For TempMult = globalmultEnum.globalmultAddLossMaterial To globalmultEnum.globalmultSurgeEquipCost
                multnum = multnum + 1
                DatabaseObj(LocalCostDBIndex).UserCostMultiplier(TempMult) = .TextMatrix(TempRow, multnum)
            Next
        End With

    End Sub

    ''' <summary>
    ''' Appends a new DatabaseObj entry parsed from the info string and adds its node to the
    ''' connected tree. The node's position and image depend on the category and source type. Each
    ''' node's Tag holds the new index as a string, which is how the connected tree maps back to
    ''' DatabaseObj.
    ''' </summary>
    Private Sub SetNewConnectedDB(ByRef DBInfoString As String, _
                                  ByRef DBFilename As String)

        Dim flag As Integer
        Dim i As Integer
        Dim Node As TreeNode  'temporary node

        ' The count goes up first, so the new object lives at index NumDatabases and slot 0 stays
        ' unused.
        NumDatabases = NumDatabases + 1

        ReDim Preserve DatabaseObj(NumDatabases)
        DatabaseObj(NumDatabases) = New CDatabaseObject

        DatabaseObj(NumDatabases).ParseDBInfo(DBInfoString, DBFilename)

        With DatabaseObj(NumDatabases)

            Select Case .DBCategory
                Case CDatabaseObject.dbcategoryEnum.dbcategoryEng
                    ' Local-user engineering databases go under the pipe-material header with
                    ' image 11. Other engineering databases get a top-level node with image 0 for
                    ' internal, 2 for network and 1 otherwise.
                    If .DBSourceType <> CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser Then
                        Select Case .DBSourceType
                            Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal, CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser  'pipe database 
                                Node = TVW_ConnectedDB.Nodes.Add(.FileName, .Description, 0, 0)
                            Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetwork
                                Node = TVW_ConnectedDB.Nodes.Add(.FileName, .Description, 2, 2)
                            Case Else
                                Node = TVW_ConnectedDB.Nodes.Add(.FileName, .Description, 1, 1)
                        End Select

                        Node.Tag = CommonStrings.ToSTR(NumDatabases)
                        'reinitialize the temp values to make sure of the states of each field
                        Call .InitTempFields()
                        'select the new node to show the fields
                        Node.TreeView.SelectedNode = Node
                    Else
                        Node = CommonControls.AddNodeToTreeView(TVW_ConnectedDB, PipeMatDBHeader, .FileName, .Description, 11, Nothing)

                        Node.Tag = CommonStrings.ToSTR(NumDatabases)
                        Call .InitTempFields()
                        Node.TreeView.SelectedNode = Node
                    End If

                    ' Out of flags 1 to 23, only 1, 2, 3, 16, 19 and 20 are marked connected for
                    ' an engineering database, and only those the object reports as greater than
                    ' -1.
                    For flag = 1 To 23
                        Select Case flag
                            Case 1, 2, 3, 16, 19, 20
                                If DatabaseObj(NumDatabases)(flag) > -1 Then
                                    i = DatabaseObj(NumDatabases).SetTempField(flag, CDatabaseObject.dbFieldStatusEnum.dbFieldConnected)
                                End If
                        End Select
                    Next

                ' Pump-material and cost-parameter databases are added under their parent file's
                ' node, with image 3, 5 or 4 for internal, network or other sources.
                Case CDatabaseObject.dbcategoryEnum.dbcategoryPumpMaterial, CDatabaseObject.dbcategoryEnum.dbcategoryCostParameters
                    Select Case .DBSourceType
                        Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal
                            Node = CommonControls.AddNodeToTreeView(TVW_ConnectedDB, .DBParentFileName, .FileName, .Description, 3, Nothing)
                        Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetwork
                            Node = CommonControls.AddNodeToTreeView(TVW_ConnectedDB, .DBParentFileName, .FileName, .Description, 5, Nothing)
                        Case Else
                            Node = CommonControls.AddNodeToTreeView(TVW_ConnectedDB, .DBParentFileName, .FileName, .Description, 4, Nothing)
                    End Select

                    Node.Tag = CommonStrings.ToSTR(NumDatabases)
                    Call .InitTempFields()

                    ' The parent is expanded so the new child node can be seen when it is
                    ' selected.
                    Node.Parent.Expand()
                    'select the new node to show the fields
                    Node.TreeView.SelectedNode = Node
                    For flag = 11 To 23  'done for both pump and cost databases since they have over lapping flags
                        Select Case flag
                            Case 11, 12, 13, 14
                                If DatabaseObj(NumDatabases)(flag) > -1 Then
                                    i = DatabaseObj(NumDatabases).SetTempField(flag, CDatabaseObject.dbFieldStatusEnum.dbFieldConnected)
                                End If
                        End Select
                    Next

                    ' The list value is the DatabaseObj index; RemoveCostDBInfoItem and the
                    ' SelectedIndexChanged handler rely on this.
                    LST_CostDatabases.AFTListAdd(DatabaseObj(NumDatabases).Description, NumDatabases)

                ' Base-cost databases get a top-level node with image 7, 9 or 8, and only flag 15
                ' is marked connected.
                Case CDatabaseObject.dbcategoryEnum.dbcategoryBaseCost

                    Select Case .DBSourceType
                        Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal
                            Node = TVW_ConnectedDB.Nodes.Add(.FileName, .Description, 7, 7)
                        Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetwork
                            Node = TVW_ConnectedDB.Nodes.Add(.FileName, .Description, 9, 9)
                        Case Else
                            Node = TVW_ConnectedDB.Nodes.Add(.FileName, .Description, 8, 8)
                    End Select

                    Node.Tag = CommonStrings.ToSTR(NumDatabases)
                    Call .InitTempFields()
                    Node.TreeView.SelectedNode = Node

                    For flag = 1 To 23
                        Select Case flag
                            Case 15
                                If DatabaseObj(NumDatabases)(flag) > -1 Then
                                    i = DatabaseObj(NumDatabases).SetTempField(flag, CDatabaseObject.dbFieldStatusEnum.dbFieldConnected)
                                End If
                        End Select
                    Next
            End Select

        End With 'DatabaseObj(NumDatabases)

        With TVW_ConnectedDB
            If .Enabled And .Visible Then .Focus()
        End With

        ' The simulated click shows the new node's fields the same way a real click would.
        TVW_ConnectedDB_NodeClick(TVW_ConnectedDB, New TreeNodeMouseClickEventArgs(Node, MouseButtons.Left, 1, 0, 0))

        Node = Nothing
        DataChangedFlag = True

    End Sub

    ''' <summary>
    ''' The add-cost-database item is removed from the menu itself, so it stays gone while this menu
    ''' instance lives. The menu opens just below the button by using the button's height as the Y
    ''' offset.
    ''' </summary>
    Private Sub BTN_AddRemove_Click(ByVal Sender As Object, ByVal eventArgs As EventArgs) Handles BTN_AddRemove.Click

        If Not ShowFullCostInfo() Then cmEditAvailableList.Items.Remove(mAddCostDatabase)

        cmEditAvailableList.Show(CType(Sender, Control), 0, CType(Sender, Button).Height)

    End Sub

    ''' <summary>
    ''' Resets the user multipliers to one and flags the form's data as changed.
    ''' </summary>
    Private Sub BTN_UserCostUnity_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_UserCostUnity.Click

        Call SetUserCostMultipliersToUnity(True)

        DataChangedFlag = True

    End Sub


    ''' <summary>
    ''' F1 opens help; the Ctrl+K branch does nothing.
    ''' </summary>
    Private Sub DatabaseManagerForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000

        If eventArgs.Modifiers = Keys.Control And eventArgs.KeyCode = Keys.K Then
            ' The KB Pipe Costing
        ElseIf KeyCode = Keys.F1 Then
            BTN_Help_Click(BTN_Help, New System.EventArgs())
        End If

    End Sub

    ''' <summary>
    ''' Only marks the data as changed. The edited values reach DatabaseObj only when
    ''' SaveUserCostMultipliers runs.
    ''' </summary>
    Private Sub GRD_GlobalMultipliers_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_GlobalMultipliers.AfterEdit

        DataChangedFlag = True

    End Sub


    Private Sub GRD_GlobalMultipliers_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_GlobalMultipliers.BeforeEdit

        ' Cells showing "NA" and the header row and column cannot be edited.
        If GRD_GlobalMultipliers.TextMatrix(eventArgs.Row, eventArgs.Col) = "NA" Then
            eventArgs.Cancel = True
        ElseIf eventArgs.Col = 0 Or eventArgs.Row = 0 Then
            eventArgs.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Rejects a non-numeric or non-positive entry in columns 1 to 4, and cancels the edit after
    ''' showing the reason.
    ''' </summary>
    Private Sub GRD_GlobalMultipliers_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_GlobalMultipliers.ValidateEdit

        Dim ErrString As String
        Dim EditIsNotNumeric As Boolean
        Dim ZeroMult As Boolean
        Dim EditTextTest As String

        ErrString = "Error validating data."

        EditIsNotNumeric = False
        With GRD_GlobalMultipliers
            ' An empty edit is accepted without any check.
            If String.IsNullOrEmpty(.EditText) Then
                Exit Sub
            End If

            Select Case eventArgs.Col
                Case 1, 2, 3, 4
                    If Not IsNumeric(.EditText) Then
                        EditIsNotNumeric = True
                    Else
                        EditTextTest = .EditText
                        ' For example, "0.5" passes, while "0" or "-2" sets ZeroMult. Text such as
                        ' "abc" never reaches this conversion.
                        If CommonNumbers.CSingle(EditTextTest, False, False) <= 0 Then
                            ZeroMult = True
                        End If
                    End If
            End Select
        End With

        If EditIsNotNumeric Or ZeroMult Then
            ' When a check fails, the non-numeric message takes priority.
            If EditIsNotNumeric Then
                ErrString = "Only real numbers allowed in this field."
            ElseIf ZeroMult Then
                ErrString = "Value must be greater than zero."
            End If
            COMMON.ShowMessage(ErrString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            eventArgs.Cancel = True
        End If

    End Sub


    ''' <summary>
    ''' Switching cost databases first saves the grid into the previously active database, then
    ''' loads the newly selected one's multipliers.
    ''' </summary>
    Private Sub LST_CostDatabases_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_CostDatabases.SelectedIndexChanged

        If EXE_Mode Then
            On Error Resume Next
        End If

        If Not ShowFullCostInfo() Then Exit Sub

        If LST_CostDatabases.SelectedIndex = -1 Then Exit Sub

        ' The save must come before ActiveCostDBIndex is reassigned; otherwise the old database's
        ' grid values would be written into the newly selected database.
        If ActiveCostDBIndex > 0 Then
            Call SaveUserCostMultipliers(ActiveCostDBIndex)
        End If

        Call EnableCostDBInfoFields(True)

        ' The selected list value is a DatabaseObj index, as stored by SetNewConnectedDB.
        ActiveCostDBIndex = LST_CostDatabases.AFTListSelectedValue()

        Call LoadUserCostMultipliers(ActiveCostDBIndex)

    End Sub


End Class
