Option Strict Off
Option Explicit On

Imports DevExpress.XtraEditors
Imports System.Text
Imports System.IO

Partial Friend Class DatabaseManagerForm
    Inherits System.Windows.Forms.Form

    Public WithEvents BTN_SetPipeMaterials As System.Windows.Forms.Button

    Private Sub AddCostDB()

        Dim i As Integer
        Dim DBName As String
        Dim DBDesc As String
        Dim strDBInfo As String
        Dim strDBInfoHead As String
        Dim strEngDBInfo As String
        Dim Msg As String

        Dim FormNew As New DatabaseSelectionForm

        ' Only in EXE_Mode does a runtime error skip to the next statement. Otherwise errors
        ' propagate to the caller.
        If EXE_Mode Then
            On Error Resume Next
        End If

        'if user selects cost db but has selected engineering db as parent
        'then allow this (automatically add engineering db as parent

        'so prompt for database here

        Dim Filename As String
        Dim ValidDB As Boolean
        Dim fnum As Integer
        Dim Mean As Boolean
        Dim linenum As Integer
        Dim GetVal As String
        Dim strCostDBFilename As String = ""
        Dim newdb As CDatabaseObject
        Dim FileNeedsAdded As Boolean
        Dim eq As Integer = 0
        Dim eval As String
        Dim eRes As System.Windows.Forms.DialogResult
        Dim DBNewName As String
        Dim tnNode As System.Windows.Forms.TreeNode

        'prompt for database filename
        Filename = PromptForFileName(2)
        ' "None" is the value returned when no file is chosen.
        If Filename = "None" Then Exit Sub

        'make sure the file exists
        If FileExists(Filename) = False Then
            Msg = "The file you requested does not exist. "
            Msg = Msg & "Cost databases are created using the Cost Database Manager."
            ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        'make sure database file is not already in the list of available databases
        If Filename.IndexOf(".mcd") >= 0 Then
            Mean = True
        Else
            Mean = False
        End If
        ' The same path in different letter case counts as a duplicate.
        For i = 1 To NumCostDBs
            If ToUpperAFT(CostDBFilename(i)) = ToUpperAFT(Filename) Then
                Msg = "This cost database is already listed as available."
                ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
        Next i

        ' A second duplicate check uses the derived name, so a different path that yields the same
        ' name is also refused.
        DBNewName = GetDBName(Filename, Mean)
        If GetDBIndex(DBNewName) > 0 Then
            Msg = "This cost database is already listed as available."
            ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        'read the general section of the file to check its type
        ValidDB = False
        fnum = FreeFile()
        FileOpen(fnum, Filename, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        GetVal = "[GENERAL]"
        Call LoadHeadingData(fnum, GetVal, linenum, False, Mean)

        ' The file is closed straight after the heading read. The key lookups below do not reopen
        ' it.
        FileClose(fnum)
        'make sure it contains a general section
        'if it does then check the database type
        'if not then do not add it
        If linenum > 0 Then
            'make sure its Type
            GetVal = "DatabaseType"
            Call GetInputLine(GetVal, eq, eval, strCostDBFilename)
            If eq > 0 Then
                If Mean Then
                    If CInteger(eval, False) = CDatabaseObject.dbcategoryEnum.dbcategoryMeansCostData Then ValidDB = True
                Else
                    If CInteger(eval, False) = CDatabaseObject.dbcategoryEnum.dbcategoryCost Then ValidDB = True
                End If
            End If
        End If

        'if invalid?
        If ValidDB = False Then
            Msg = "This is not a valid cost database."
            ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        'get parent engineering db filename & description if present
        GetVal = "EngDataFileName"
        Call GetInputLine(GetVal, eq, eval, strCostDBFilename)
        ' If the key is absent, "None" is used as the parent filename and description.
        DBName = "None"
        If eq > 0 Then
            DBName = eval
        End If

        GetVal = "EngDataDescription"
        Call GetInputLine(GetVal, eq, eval, strCostDBFilename)
        DBDesc = "None"
        If eq > 0 Then
            DBDesc = eval
        End If

        'fill the new dbsourceobject with basic information
        newdb = New CDatabaseObject

        'fill in information for the cost database
        strDBInfo = "0"
        If Mean Then
            strDBInfo = strDBInfo & "," & GetDBName(Filename, True)
            strDBInfo = strDBInfo & "," & ToSTR(CDatabaseObject.dbcategoryEnum.dbcategoryMeansCostData)
        Else
            strDBInfo = strDBInfo & "," & GetDBName(Filename, False)
            strDBInfo = strDBInfo & "," & ToSTR(CDatabaseObject.dbcategoryEnum.dbcategoryCost)
        End If
        strDBInfo = strDBInfo & "," & ToSTR(CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetworkUser)
        strDBInfoHead = strDBInfo
        strDBInfo = strDBInfo & "," & DBDesc
        newdb.ParseDBInfo(strDBInfo, Filename)

        'if the filename does not actually contain sections then exit sub
        If newdb.IsValidDBFile(False) = False Then
            Msg = "This is not a valid cost database. It does not contain any database sections."
            ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            newdb = Nothing
            Exit Sub
        End If

        'now check for and if necessary add the parent engineering database
        'to the list of available databases
        'if the parent database does not exist then show an error msg and let
        'the user select the engineering database instead

        FileNeedsAdded = False
        ' The first listed engineering database matching any rule wins. A description-only match
        ' on an earlier entry beats an exact match on a later one. On a match, FileNeedsAdded
        ' becomes True and no new engineering entry is added.
        For i = 1 To NumEngDBs
            'match to filename first then match to description somewhat OK

            'both match, excellent!
            If EngDBFilename(i) = DBName And EngDBDescription(i) = DBDesc Then
                FileNeedsAdded = True
                'already in list
                Exit For
            End If

            'description matches reasonably well & filename
            'though probably wrong will do
            If EngDBDescription(i) = DBDesc Then
                ' The listed filename replaces the one stored in the cost file.
                DBName = EngDBFilename(i)
                FileNeedsAdded = True
                Exit For
            End If

            'filename matches ok, but description does not
            'allow this
            If EngDBFilename(i) = DBName Then
                DBDesc = EngDBDescription(i)
                FileNeedsAdded = True
                Exit For
            End If
        Next

        'if file was not found in engineering database list then try to add it
        If FileNeedsAdded = False Then
            ' When the key was missing, DBName is "None" here.
            If FileExists(DBName) Then
                'if the file exists, but is not listed as an availale database
                'add it now
                Dim mb As New StringBuilder
                mb.AppendLine("The parent engineering database exists but is not listed as available.")
                mb.AppendLine("Do you want to add it also?")
                Msg = mb.ToString

                eRes = ShowMessage(Msg, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                If eRes = System.Windows.Forms.DialogResult.No Then
                    ' Answering No leaves nothing added or connected.
                    Exit Sub
                End If

                'add the file now (it exists but is currently not listed as available)
                'get the parent database name
                NumEngDBs = NumEngDBs + 1
                ReDim Preserve EngDBFilename(NumEngDBs)
                ReDim Preserve EngDBDescription(NumEngDBs)
                ReDim Preserve EngDBSourceType(NumEngDBs)
                ReDim Preserve EngDBIsPipeMatType(NumEngDBs)

                EngDBFilename(NumEngDBs) = DBName
                ' The description comes from the filename, not from the cost file.
                EngDBDescription(NumEngDBs) = GetDBName(EngDBFilename(NumEngDBs), False)

                EngDBSourceType(NumEngDBs) = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetworkUser

                EngDBIsPipeMatType(NumEngDBs) = False

                tnNode = TVW_AvailableDB.Nodes.Add(EngDBFilename(NumEngDBs), EngDBDescription(NumEngDBs), 1, 1)

                ' The cost entry links to the list's description, so DBDesc follows it.
                If EngDBDescription(NumEngDBs) <> DBDesc Then DBDesc = EngDBDescription(NumEngDBs)

                FileNeedsAdded = True
            Else

                'the parent engineering database does not exist, so tell user
                'and let him select the engineering database for this cost database
                Dim sb As New StringBuilder
                sb.AppendLine("The parent engineering database cannot be found.")
                sb.Append("Filename: ")
                sb.AppendLine(DBName)
                sb.Append("Description: ")
                sb.AppendLine(DBDesc)
                sb.AppendLine("Please select the engineering database associated with this cost database.")
                Msg = sb.ToString

                ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

                With FormNew
                    .DBLoadType = CDatabaseObject.dbcategoryEnum.dbcategoryEngineering
                    .ShowStaticDBLevel = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal
                    .LoadDBList()
                    .ShowDialog(Me)

                    ' Cancel leaves the cost database unadded.
                    If .DialogResult = System.Windows.Forms.DialogResult.Cancel Then
                        .Dispose()
                        Exit Sub
                    End If
                    DBName = .SelectedDBFilename
                    DBDesc = GetDBName(DBName, False)
                    FileNeedsAdded = True
                    .Dispose()
                End With
            End If

            'if the parent database is to be connected to this
            'cost database (whether selected or newly added)
            'then create a connection now
            If FileNeedsAdded = True Then
                'setup the new list database list
                strEngDBInfo = "0"
                ' The parent info uses the same layout as the cost info, with "None" as its
                ' description.
                strEngDBInfo = strEngDBInfo & "," & DBDesc
                strEngDBInfo = strEngDBInfo & "," & ToSTR(CDatabaseObject.dbcategoryEnum.dbcategoryEngineering) 'the data type stored in the file
                strEngDBInfo = strEngDBInfo & "," & ToSTR(CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetworkUser) 'obviously not default
                strEngDBInfo = strEngDBInfo & "," & "None"

                Call SetNewConnectedDB(strEngDBInfo, DBName)
            End If
        End If


        If FileNeedsAdded = True Then
            'so add the database to the list already
            NumCostDBs = NumCostDBs + 1
            ReDim Preserve CostDBFilename(NumCostDBs)
            ReDim Preserve CostDBType(NumCostDBs)
            ReDim Preserve CostDBDescription(NumCostDBs)
            ReDim Preserve CostDBEngLinkFilename(NumCostDBs)
            ReDim Preserve CostDBEngLinkDesc(NumCostDBs)
            ReDim Preserve CostDBSourceType(NumCostDBs)

            CostDBFilename(NumCostDBs) = Filename

            If Mean = True Then
                CostDBType(NumCostDBs) = CDatabaseObject.dbcategoryEnum.dbcategoryMeansCostData
            Else
                CostDBType(NumCostDBs) = CDatabaseObject.dbcategoryEnum.dbcategoryCost
            End If

            CostDBEngLinkFilename(NumCostDBs) = DBName
            CostDBEngLinkDesc(NumCostDBs) = DBDesc

            CostDBDescription(NumCostDBs) = GetDBName(Filename, Mean)

            CostDBSourceType(NumCostDBs) = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetworkUser

            'setup necessary treenodes
            tnNode = AddNodeToTreeView(TVW_AvailableDB, DBName, CostDBFilename(NumCostDBs), CostDBDescription(NumCostDBs), 4, Nothing)
            'add to available db treeview; leave disabled as this might have been called from within the object model and not from user

            With TVW_AvailableDB
                ' Focus is only requested when the tree can take it. A call that does not come
                ' from the user may leave the tree disabled or hidden.
                If .Enabled = True Then
                    If .Visible Then
                        .Focus()
                    End If
                End If
            End With

            'process only a node selected for update
            tnNode.TreeView.SelectedNode = tnNode
            Call TVW_AvailableDB_NodeClick(TVW_AvailableDB, New System.Windows.Forms.TreeNodeMouseClickEventArgs(tnNode, System.Windows.Forms.MouseButtons.Left, 1, 0, 0))
        End If

        'put the cost database in the list of connected databases
        'if it says OK

        Dim DBAllowed As Boolean
        ' The cost database is connected only when its resolved parent description matches a
        ' loaded database's description. Otherwise it stays available but unconnected.
        DBAllowed = False

        For i = 1 To NumDatabases
            If DBDesc = DatabaseObj(i).Description Then
                DBAllowed = True
                Exit For
            End If
        Next i

        If DBAllowed Then
            ' This extends the info built above with two more fields, "None" and the parent
            ' filename. The full string is "0,name,category,source type,description,None,parent
            ' filename".
            strDBInfo = strDBInfoHead & "," & DBDesc
            strDBInfo = strDBInfo & "," & "None"
            strDBInfo = strDBInfo & "," & DBName

            Call SetNewConnectedDB(strDBInfo, Filename)
        End If

        'release memory
        newdb = Nothing
        tnNode = Nothing

        ' Reached only when no earlier Exit Sub was taken.
        AvailableChanged = True
    End Sub

    ''' <summary>
    ''' Adds an energy cost database. It has no parent link, and once it passes validation it is
    ''' always connected as well as listed.
    ''' </summary>
    Private Sub AddEnergyCostDB()
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim Filename As String
        Dim i As Integer
        Dim Msg As String
        Dim strDBInfo As String
        Dim dbEnergyCost As CDatabaseObject
        Dim newnode As System.Windows.Forms.TreeNode
        Dim NewDBName As String

        'prompt for database filename
        Filename = PromptForFileName(5)
        If Filename = "None" Then Exit Sub

        'make sure the file exists
        If FileExists(Filename) = False Then
            Msg = "The file you requested does not exist."
            ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        'make sure database file is not already in the list of available databases
        For i = 1 To NumEnergyCostDBs
            If ToUpperAFT(EnergyDBFilename(i)) = ToUpperAFT(Filename) Then
                Msg = "This energy cost database is already listed as available."
                ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
        Next i

        'fill the new dbsourceobject with basic information
        'and make sure valid db format for an energy cost db
        NewDBName = GetDBName(Filename, False)
        If GetDBIndex(NewDBName) > 0 Then
            Msg = "This energy cost database is already listed as available."
            ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        dbEnergyCost = New CDatabaseObject
        strDBInfo = "0"
        strDBInfo = strDBInfo & "," & GetDBName(Filename, False)
        strDBInfo = strDBInfo & "," & ToSTR(CDatabaseObject.dbcategoryEnum.dbcategoryEnergyCost)
        strDBInfo = strDBInfo & "," & ToSTR(CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetworkUser)
        ' The description is fixed to "None".
        strDBInfo = strDBInfo & "," & "None"
        dbEnergyCost.ParseDBInfo(strDBInfo, Filename)
        If dbEnergyCost.IsValidDBFile(False) = False Then
            Msg = "This is not a valid energy cost database. It does not contain any database sections."
            ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            dbEnergyCost = Nothing
            Exit Sub
        End If

        'add the database to the list
        NumEnergyCostDBs = NumEnergyCostDBs + 1
        ' The three energy arrays must grow together to keep the indexes aligned.
        ReDim Preserve EnergyDBFilename(NumEnergyCostDBs)
        ReDim Preserve EnergyDBDescription(NumEnergyCostDBs)
        ReDim Preserve EnergyDBSourceType(NumEnergyCostDBs)

        EnergyDBFilename(NumEnergyCostDBs) = Filename
        EnergyDBDescription(NumEnergyCostDBs) = GetDBName(EnergyDBFilename(NumEnergyCostDBs), False)

        EnergyDBSourceType(NumEnergyCostDBs) = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetworkUser

        'setup necessary treenodes
        newnode = TVW_AvailableDB.Nodes.Add(EnergyDBFilename(NumEnergyCostDBs), EnergyDBDescription(NumEnergyCostDBs), 8)
        With TVW_AvailableDB
            If .Enabled = True Then
                If .Visible Then
                    .Focus()
                End If
            End If
        End With

        newnode.TreeView.SelectedNode = newnode
        TVW_AvailableDB_NodeClick(TVW_AvailableDB, New System.Windows.Forms.TreeNodeMouseClickEventArgs(newnode, System.Windows.Forms.MouseButtons.Left, 1, 0, 0))

        'add the energy cost DB as a connected database as well
        Call SetNewConnectedDB(strDBInfo, Filename)

        dbEnergyCost = Nothing
        newnode = Nothing

        AvailableChanged = True
    End Sub

End Class
