Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports DevExpress.XtraCharts
Imports Northwoods.Go
Imports System.IO
Partial Friend Class CostDatabaseForm
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    'Required by the Windows Form Designer

#End Region
#Region "Control Variables"
    'keep track of row/col w/ current/last focus

    'has currently loaded db been modified since last save?

    'these store component data for current engineering database
    'these store component data for current cost database

    'flags to tell if grids have changed

#End Region
#Region "PopulateControl subroutines"
    Private Sub FillPipeTree(ByRef FillOrder As Integer)
        Const ThisMethod As String = "FillPipeTree"
        'lists all materials, sizes, types available for cost-item entry (based
        'upon what's in the DB)

        Dim tempstring As String
        Dim NumTypes As Integer
        Dim t As Integer
        Dim s As Integer
        Dim m As Integer
        Dim TypeIdx As Integer
        Dim tnKey As String, tnStrTxt As String
        Dim tn As System.Windows.Forms.TreeNode
        Dim NewPipeMat As CPipeMaterial

        ' With EXE_Mode set, a failing statement is skipped and the next one runs, so one bad
        ' entry does not stop the rest of the tree from filling.
        If EXE_Mode Then
            On Error Resume Next
        End If

        'clear tvw first
        TVW_Materials.Nodes.Clear()
        TVW_Materials.ImageList = CostDBIcons

        ' Size-first view. Keys chain from parent to child: material 3, size 2, type 1 give "m3",
        ' "s2 m3" and "t1 s2 m3", taking ToSTR to give plain digits. Image indices are 1/2/3 for
        ' materials, 4/5/6 for sizes and 7/8/9 for types, for internal or AFTPipeMat, other, and
        ' local-user sources.
        If FillOrder = 0 Then
            'no T
            For m = 1 To NumTempMaterials
                ' Material, size and type arrays are read from index 1 up to their counts, so
                ' index 0 is never used here.
                NewPipeMat = TempMaterials(m)
                tempstring = "m" & ToSTR(m)
                Select Case GetMatDBSourceType(NewPipeMat.MSTSourceDBIndex)
                    Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal, CDatabaseObject.dbsourcetypeEnum.dbsourcetypeAFTPipeMat
                        'For internal, level 1 data, use special images
                        tn = TVW_Materials.Nodes.Add(tempstring, NewPipeMat.Name, 1, 1)
                        tn.Tag = CStr(tempstring)
                    Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser
                        tn = TVW_Materials.Nodes.Add(tempstring, NewPipeMat.Name, 3, 3)
                        tn.Tag = CStr(tempstring)
                    Case Else
                        tn = TVW_Materials.Nodes.Add(tempstring, NewPipeMat.Name, 2, 2)
                        tn.Tag = CStr(tempstring)
                End Select
                For s = 1 To NewPipeMat.NumSizes
                    tnKey = "s" & ToSTR(s) & " " & tempstring
                    Select Case GetMatDBSourceType(NewPipeMat.PipeSize(s).MSTSourceDBIndex)
                        Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal, CDatabaseObject.dbsourcetypeEnum.dbsourcetypeAFTPipeMat
                            'For internal, level 1 data, use special images
                            tn = AddNodeToTreeView(TVW_Materials, tempstring, tnKey, NewPipeMat.PipeSize(s).Name, 4, Nothing)
                        Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser
                            tn = AddNodeToTreeView(TVW_Materials, tempstring, tnKey, NewPipeMat.PipeSize(s).Name, 6, Nothing)
                        Case Else
                            tn = AddNodeToTreeView(TVW_Materials, tempstring, tnKey, NewPipeMat.PipeSize(s).Name, 5, Nothing)
                    End Select
                    For t = 1 To NewPipeMat.PipeSize(s).NumTypes
                        tnStrTxt = "t" & ToSTR(t) & " " & tnKey
                        Select Case GetMatDBSourceType(NewPipeMat.PipeSize(s).PipeType(t).MSTSourceDBIndex)
                            Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal, CDatabaseObject.dbsourcetypeEnum.dbsourcetypeAFTPipeMat
                                'For internal, level 1 data, use special images
                                tn = AddNodeToTreeView(TVW_Materials, tnKey, tnStrTxt, NewPipeMat.PipeSize(s).PipeType(t).Name, 7, Nothing)
                            Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser
                                tn = AddNodeToTreeView(TVW_Materials, tnKey, tnStrTxt, NewPipeMat.PipeSize(s).PipeType(t).Name, 9, Nothing)
                            Case Else
                                tn = AddNodeToTreeView(TVW_Materials, tnKey, tnStrTxt, NewPipeMat.PipeSize(s).PipeType(t).Name, 8, Nothing)
                        End Select
                    Next t
                Next s
            Next m
        Else
            For m = 1 To NumTempMaterials
                Dim MOP(1) As String
                Call GetAllMaterialTypes(TempMaterials(m), MOP, NumTypes, True)
                tempstring = "m" & ToSTR(m)
                Select Case GetMatDBSourceType(TempMaterials(m).MSTSourceDBIndex)
                    Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal, CDatabaseObject.dbsourcetypeEnum.dbsourcetypeAFTPipeMat
                        tn = TVW_Materials.Nodes.Add(tempstring, TempMaterials(m).Name, 1, 1)
                        tn.Tag = CStr(tempstring)
                    Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser
                        tn = TVW_Materials.Nodes.Add(tempstring, TempMaterials(m).Name, 3, 3)
                        tn.Tag = CStr(tempstring)
                    Case Else
                        tn = TVW_Materials.Nodes.Add(tempstring, TempMaterials(m).Name, 2, 2)
                        tn.Tag = CStr(tempstring)
                End Select
                ' Grouped view: one "o" node per type name found by GetAllMaterialTypes, and under
                ' it each size holding that type. For material 3, type name 1 and size 2 with type
                ' index 4, the keys are "o1 m3" and "t4 s2 m3", taking ToSTR to give plain digits.
                For t = 1 To NumTypes
                    tnStrTxt = "o" & ToSTR(t) & " " & tempstring
                    'add node under "m" for every occurence of
                    'one of the material's types in the cost database
                    tn = AddNodeToTreeView(TVW_Materials, tempstring, tnStrTxt, MOP(t), 7, Nothing)

                    For s = 1 To TempMaterials(m).NumSizes
                        For TypeIdx = 1 To TempMaterials(m).PipeSize(s).NumTypes
                            If MSTMatch(MOP(t), TempMaterials(m).PipeSize(s).PipeType(TypeIdx).Name) Then
                                tnKey = "t" & ToSTR(TypeIdx) & " " & "s" & ToSTR(s) & " " & tempstring
                                Select Case GetMatDBSourceType(TempMaterials(m).PipeSize(s).MSTSourceDBIndex)
                                    Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal, CDatabaseObject.dbsourcetypeEnum.dbsourcetypeAFTPipeMat
                                        tn = AddNodeToTreeView(TVW_Materials, tnStrTxt, tnKey, TempMaterials(m).PipeSize(s).Name, 4, Nothing)
                                    Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser
                                        tn = AddNodeToTreeView(TVW_Materials, tnStrTxt, tnKey, TempMaterials(m).PipeSize(s).Name, 6, Nothing)
                                    Case Else
                                        tn = AddNodeToTreeView(TVW_Materials, tnStrTxt, tnKey, TempMaterials(m).PipeSize(s).Name, 5, Nothing)
                                End Select
                                ' Each size shows at most once under a given type name; the first
                                ' matching type index becomes part of the size's key.
                                Exit For 'stop searching for multiple types in this size
                            End If
                        Next TypeIdx
                    Next s
                Next t
            Next m
        End If

    End Sub

    Private Sub PromptForEngDB(ByRef FileName As String, ByRef NewCostDBFlag As Boolean, ByRef ErrFlag As Integer)
        Const ThisMethod As String = "PromptForEngDB"
        Dim NewMsg As String
        Dim DBForm As DatabaseSelectionForm
        DBForm = New DatabaseSelectionForm
        'This form prompts for the file of an Engineering database to
        'associate with a new cost-database.  If an engineering
        'database has already been loaded, user is prompted to chose
        'another file--otherwise add-on modules would be forced to load
        'a new database before they could open a cost DB for the
        'associated Engineering database

        If EXE_Mode Then
            On Error Resume Next
        End If
        ' 0 means a file was chosen; 1 means the dialog was cancelled, and FileName is then left
        ' as it was passed in.
        ErrFlag = 0 'reaches end of procedure

        With DBForm
            NewMsg = "The Cost database must be associated with an Engineering database "
            NewMsg = NewMsg & "of components and materials. Please choose a engineering "
            NewMsg = NewMsg & "database to which this new cost database should be associated."
            .DBLoadType = CDatabaseObject.dbcategoryEnum.dbcategoryEngineering
            .ShowStaticDBLevel = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal
            .LoadDBList()

            'copy info to dialog box
            .LBL_Information.Text = NewMsg

            'show the form
            DBForm.ShowDialog(Me)

            'find out what happened to dialog
            If DBForm.DialogResult = System.Windows.Forms.DialogResult.OK Then
            Else
                ErrFlag = 1
                .Dispose()
                Exit Sub
            End If

            FileName = .SelectedDBFilename

        End With
        DBForm.Dispose()

    End Sub


    Private Sub LoadJctsInDB()
        Const ThisMethod As String = "LoadJctsInDb"
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim filenum As Integer
        Dim ErrNum As Integer
        Dim NewMsg As String
        Dim TempJctType As Integer
        Dim FoundFlag As Integer

        Dim SearchOK As Boolean
        Dim PartialOK As Boolean

        ' This runs before the file is read, so it does not act on data loaded by this call.
        ClearCustJctsAndTree()

        FoundFlag = 0
        filenum = FreeFile()

        FileOpen(filenum, EngineeringDBFilename, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        If Not EXE_Mode Then On Error GoTo CloseJctFile
        ' Junction types 1 to 29 are scanned; each valid type whose custom header is found has its
        ' records appended to TempCustomJct, with NumTempCustomJcts as the count.
        For TempJctType = 1 To 29
            If IsJctTypeValidForApp(TempJctType) Then
                'get header taken by current junction-type don't read in junction data
                'record since associated subroutines expect that this junction-header
                'has already been read

                NewMsg = AllJctTypeObj.GetCustomHeader(TempJctType)
                SearchOK = False
                PartialOK = False
                FindHeading(filenum, NewMsg, ErrNum, SearchOK, PartialOK)
                If ErrNum = 0 Then

                    'load custom junctions if present in DB and in cost DB
                    FoundFlag = -1

                    ReadCustCompTypeFromFile(filenum, 0, TempJctType, TempCustomJct, NumTempCustomJcts)
                End If
            End If
        Next TempJctType

        'if no custom junctions in DB, don't display junction tree
        If FoundFlag = -1 Then
        Else
            ' The tab is only hidden here, never shown again, so a later load that finds junctions
            ' relies on other code to make it visible.
            TAB_Junctions.TabVisible = False
        End If

        ' The file is closed even after a read error when EXE_Mode is set, since errors then fall
        ' through to this line.
        FileClose(filenum)
        Exit Sub

CloseJctFile:
        FileClose(filenum)
        Throw Err.GetException()

    End Sub

    Private Sub FillJctTree()
        Const ThisMethod As String = "FillJctTree"
        'lists junctions available for cost-item entry (based upon what's
        'in the DB)
        Dim MTRTemp As CJctPump
        Dim tempstring As String
        Dim tempnodename As String
        Dim custnodename As String
        Dim pumpnodename As String
        Dim PumpNum As Integer
        Dim SubType As Integer
        Dim JT As Integer
        Dim Cj As Integer
        Dim TempFlag As Boolean
        Dim tnCj As System.Windows.Forms.TreeNode
        Dim tnstr As System.Windows.Forms.TreeNode


        If EXE_Mode Then
            On Error Resume Next
        End If

        'clear tree before filling
        TVW_Junctions.Nodes.Clear()

        'user-file junctions
        For JT = 1 To 29
            If IsJctTypeValidForApp(JT) Then
                TempFlag = False
                For Cj = 1 To NumTempCustomJcts
                    If TempCustomJct(Cj).JctType = JT Then
                        ' One type node "T<JT>" is created the first time a custom junction of
                        ' that type is found; types without any custom junction get no node.
                        If Not TempFlag Then 'create type node if nec
                            tempnodename = "T" & ToSTR(JT)
                            tnstr = TVW_Junctions.Nodes.Add(tempnodename, JunctionTypeText(JT))
                            tnstr.Tag = tempnodename
                            TempFlag = True
                        End If
                        'custom junction nodes named "C1", "C2", etc.
                        custnodename = "C" & ToSTR(Cj)
                        'populate tree with Custom components
                        tnCj = AddNodeToTreeView(TVW_Junctions, tempnodename, custnodename, TempCustomJct(Cj).CustomName, -1, Nothing)

                        'Pump Configuration Stuff
                        If TempCustomJct(Cj).JctType = 17 Then 'pump
                            Dim tempIndex As Integer
                            tempIndex = GetCustomCompIndex(TempCustomJct(Cj).CustomName)
                            ' Pump configuration nodes are added only when the name resolves to an
                            ' index above zero.
                            If tempIndex > 0 Then
                                'user configurations
                                CustomJctObj(tempIndex).SetUpCustomData(SubType, "")
                                MTRTemp = New CJctPump
                                MTRTemp = CustomJctObj(tempIndex).InternalJctObj
                                With MTRTemp
                                    ' Configurations are listed only for a pump bank with more
                                    ' than one configuration; a single configuration adds no child
                                    ' nodes.
                                    If .NumConfigs > 1 And .PumpType = CPump.PumpTypeEnum.PumpBank Then
                                        For PumpNum = 1 To .NumConfigs
                                            ' Format pads the junction index to four digits so
                                            ' keys stay distinct; for Cj = 12 and PumpNum = 3 the
                                            ' key is "P0012" followed by the pump number, and Cj =
                                            ' 1, pump 12 cannot collide with Cj = 11, pump 2. The
                                            ' padding holds this only up to 9999 custom junctions.
                                            pumpnodename = "P" & Format(Cj, "0000") & ToSTR(PumpNum)
                                            tempstring = BuildPumpConfigReferToText(.PumpConfig(PumpNum))
                                            tnstr = AddNodeToTreeView(TVW_Junctions, custnodename, pumpnodename, tempstring, -1, Nothing)
                                        Next PumpNum
                                    End If
                                End With
                            End If
                        End If
                    End If
                Next Cj
            End If
        Next JT

        MTRTemp = Nothing

    End Sub
#End Region
#Region "AddLoss Grid Events"
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''''''''''''''''' AddLoss-Costs Grid Events """""""""""""""""""""""""""""
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    Private Sub GRD_AddLossCosts_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_AddLossCosts.AfterEdit
        Const ThisMethod As String = "GRD_AddLossCosts_AfterEdit"

        'reset row/col values for next entry
        RowOnFocusAddLoss = 0
        ColOnFocusAddLoss = 0
        ' Clearing the saved mark and setting the grid flag together records that the cost
        ' database has unsaved changes.
        CostDBSaved = False
        AddLossGridChanged = True

    End Sub

    Private Sub GRD_AddLossCosts_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_AddLossCosts.BeforeEdit
        Const ThisMethod As String = "GRD_AddLossCosts_BeforeEdit"

        Dim MatlIndex As Integer
        Dim SizeIndex As Integer
        Dim PriceUnits As Integer
        Dim JctIsRecurring As Boolean
        Dim tempstring As String
        Dim IsRecurring As Boolean
        Dim TableListType As scaletableEnum
        Dim TableUsage As tableUsageEnum

        With GRD_AddLossCosts
            'clear combobox list before editing
            .ComboList = ""

            'turn off cell editing for cells that have not yet been activated
            If eventArgs.Col = 0 Then Exit Sub
            If .get_TextMatrix(eventArgs.Row, eventArgs.Col) = "NA" Then
                'don't allow cell to be edited
                eventArgs.Cancel = True
                Exit Sub
            End If

            'load the combo list with the correct items
            Select Case eventArgs.Row
                Case 2 'addloss/head
                    .ComboList = CostListAddLoss()
                Case 3 'material list
                    .ComboList = CostListMaterialNames(False)
                Case 4 'size list names
                    ' The size list depends on the material text in row 3, and the type list below
                    ' on rows 3 and 4, so these rows only give sensible lists when filled from top
                    ' to bottom.
                    MatlIndex = GetMatNameIndex(.get_TextMatrix(3, eventArgs.Col))
                    .ComboList = CostListMaterialSizes(MatlIndex)
                Case 5 'types
                    MatlIndex = GetMatNameIndex(.get_TextMatrix(3, eventArgs.Col))
                    SizeIndex = PipeMaterialList(MatlIndex).GetSizeIndex(.get_TextMatrix(4, eventArgs.Col))
                    .ComboList = CostListMaterialTypes(MatlIndex, SizeIndex)
                Case 6 'table usage
                    .ComboList = TableUsageList(0)
                Case 8 'per (length)
                    'if line-rate cost, then "price per" is the user's choice
                    'if not, it is chosen by the AddLoss type.
                    'sets to "length per" if cell is line-rate cost type;
                    'otherwise, uses AddLoss type
                    'indicates whether item cost is recurring or not
                    JctIsRecurring = RecurringCostItem(.get_TextMatrix(2, eventArgs.Col))
                    If GetTableUsageFromText(.get_TextMatrix(6, eventArgs.Col)) = tableUsageEnum.tableUsageNone Then
                        .ComboList = CostPerListJunction(JctIsRecurring, 0, False)
                    Else
                        .ComboList = CostPerListJunction(JctIsRecurring, 0, True)
                    End If
                    'changing the "per" should change the units in the time
                    'slot, if the unit is part of the same unit family
                    'as the previous units.  New units must share the
                    'same unit-family and global index as the units
                    'now listed in the grid
                    PriceUnits = UnitTypeForCost(.get_TextMatrix(eventArgs.Row, eventArgs.Col))

                    If PriceUnits = -1 Then
                        .set_TextMatrix(9, eventArgs.Col, "NA")
                    Else
                        'set unit type to preferred unit in cached units
                        'if it's a recurring cost, then preferred is the user defined value

                        If Not IsUnitsInFamily(PriceUnits, .get_TextMatrix(9, eventArgs.Col)) Then
                            .set_TextMatrix(9, eventArgs.Col, ParameterData.PreferredUnits(PriceUnits))
                        End If
                    End If
                Case 9 'units.  Clear combo box list before
                    PriceUnits = UnitTypeForCost(.get_TextMatrix(8, eventArgs.Col))

                    ' Units are editable only when row 8 maps to a unit type; -1 means the price
                    ' basis has no units.
                    If PriceUnits = -1 Then
                        'don't allow cell to be edited
                        eventArgs.Cancel = True
                        Exit Sub
                    Else
                        .ComboList = GetGridComboUnitString(PriceUnits)
                    End If
                Case 12 'size entry
                    ' When the item is not size-based no list is set, so the cell edits as free
                    ' text.
                    If SizeCostItem(.get_TextMatrix(2, eventArgs.Col)) Then
                        .ComboList = CostDB.ListTablesInCombo(scaletableEnum.scaletableSize, Optimization.GetTableUsageFromText(.get_TextMatrix(6, eventArgs.Col)))
                    End If
                Case 13 'time entry
                    'list size/time tables in db
                    'only list if time-unit is selected
                    tempstring = .get_TextMatrix(2, eventArgs.Col)
                    IsRecurring = RecurringCostItem(tempstring)
                    If IsRecurring Then
                        TableListType = scaletableEnum.scaletableTime
                        TableUsage = tableUsageEnum.tableUsageMultiplier
                        'list the tables
                        .ComboList = CostDB.ListTablesInCombo(TableListType, TableUsage)
                    Else
                        ' A time table only applies to recurring items; for any other item the
                        ' cell cannot be edited at all.
                        eventArgs.Cancel = True
                        Exit Sub
                    End If
            End Select
        End With

    End Sub

    Private Sub SetPipeMaterialComboBoxIndices()

        Dim Col As Integer
        Dim Row As Integer

        'loop thru all column in grid
        With GRD_MaterialCosts
            ' Row 0 and column 0 are skipped. Data 1 marks a drop-down cell and 0 a plain cell;
            ' the result depends on rows 2 and 8, so it must be recomputed after those change.
            For Col = 1 To .Cols - 1
                'loop thru rows in each column
                For Row = 1 To .Rows - 1
                    If IsPipeMaterialCellCombo(Row, Col) Then
                        .Cell(CellPropertySettings.flexcpData, Row, Col, Row, Col) = 1
                    Else
                        .Cell(CellPropertySettings.flexcpData, Row, Col, Row, Col) = 0
                    End If
                Next Row
            Next Col
        End With
    End Sub

    Private Sub SetAddLossComboBoxIndices()

        Dim Col As Integer
        Dim Row As Integer

        'loop thru all column in grid
        With GRD_AddLossCosts
            ' Same marking as for the material grid, using the AddLoss rules.
            For Col = 1 To .Cols - 1
                'loop thru rows in each column
                For Row = 1 To .Rows - 1
                    If IsAddLossCellCombo(Row, Col) Then
                        .Cell(CellPropertySettings.flexcpData, Row, Col, Row, Col) = 1
                    Else
                        .Cell(CellPropertySettings.flexcpData, Row, Col, Row, Col) = 0
                    End If
                Next Row
            Next Col
        End With
    End Sub
    Private Function IsPipeMaterialCellCombo(ByRef Row As Integer, ByRef Col As Integer) As Boolean

        IsPipeMaterialCellCombo = False

        With GRD_MaterialCosts
            'if "NA" do nothing
            If .get_TextMatrix(Row, Col) = "NA" Then Exit Function
            'Check type of combo based upon Row
            Select Case Row
                Case 2 'tablename
                    IsPipeMaterialCellCombo = True
                Case 8 'per (length)
                    IsPipeMaterialCellCombo = True
                Case 9 'units
                    IsPipeMaterialCellCombo = True
                Case 10 'calc-base
                    IsPipeMaterialCellCombo = True
                Case 13 'time entry
                    ' Row 13 offers a time table only for recurring items, judged from row 2.
                    If RecurringCostItem(.get_TextMatrix(2, Col)) Then
                        IsPipeMaterialCellCombo = True
                    End If
            End Select

        End With
    End Function
    Private Function IsJunctionCellCombo(ByRef Row As Integer, ByRef Col As Integer) As Boolean

        Dim CompConfig As Integer
        Dim JctIndex As Integer

        IsJunctionCellCombo = False

        'if "NA" do nothing
        If GRD_JctCosts.get_TextMatrix(Row, Col) = "NA" Then Exit Function

        'get custom junction index so we can retrieve
        'info about junction type
        JctIndex = GetCustomJctIndex()
        CompConfig = TempCustomJct(JctIndex).JctType

        With GRD_JctCosts
            'Check type of combo based upon Row
            Select Case Row
                Case 3
                    IsJunctionCellCombo = True 'tablename
                Case 4
                    IsJunctionCellCombo = True 'time-base
                Case 5
                    IsJunctionCellCombo = True 'cost-base-1
                Case 6
                    IsJunctionCellCombo = True 'cost-base-2
                Case 2
                    IsJunctionCellCombo = True  'addloss/head
                Case 8
                    IsJunctionCellCombo = True  'per
                Case 9
                    ' Units are a drop-down only when row 8 gives a unit type.
                    If UnitTypeForCost(.get_TextMatrix(8, Col)) = -1 Then
                    Else
                        IsJunctionCellCombo = True  'units
                    End If
                Case 12
                    If CompConfig = CComponent.ComponentConfigEnum.CompConfig_Pump Then
                        If SizeCostItem(.get_TextMatrix(2, Col)) Then
                            IsJunctionCellCombo = True
                        End If
                    ElseIf CompConfig = CComponent.ComponentConfigEnum.CompConfig_CustomJunc Then
                        If SizeCostItem(.get_TextMatrix(2, Col)) Then
                            IsJunctionCellCombo = True
                        End If
                    Else
                        If SizeCostItem(.get_TextMatrix(2, Col)) Then
                            IsJunctionCellCombo = True
                        End If
                    End If
                Case 13
                    If RecurringCostItem(.get_TextMatrix(2, Col)) Then
                        IsJunctionCellCombo = True
                    End If
            End Select

        End With
    End Function

    Private Function IsAddLossCellCombo(ByRef Row As Integer, ByRef Col As Integer) As Boolean

        IsAddLossCellCombo = False

        'if "NA" do nothing
        If GRD_AddLossCosts.get_TextMatrix(Row, Col) = "NA" Then Exit Function

        With GRD_AddLossCosts
            'Check type of combo based upon Row
            Select Case Row
                Case 3
                    IsAddLossCellCombo = True 'material list
                Case 4
                    IsAddLossCellCombo = True 'size list names
                Case 5
                    IsAddLossCellCombo = True 'types
                Case 6
                    IsAddLossCellCombo = True 'table usage
                Case 2
                    IsAddLossCellCombo = True  'addloss/head
                Case 8
                    IsAddLossCellCombo = True  'per
                Case 9
                    ' Same units rule as the junction grid.
                    If UnitTypeForCost(.get_TextMatrix(8, Col)) = -1 Then
                    Else
                        IsAddLossCellCombo = True  'units
                    End If
                Case 12
                    If SizeCostItem(.get_TextMatrix(2, Col)) Then
                        IsAddLossCellCombo = True
                    End If
                Case 13
                    If RecurringCostItem(.get_TextMatrix(2, Col)) Then
                        IsAddLossCellCombo = True
                    End If
            End Select

        End With
    End Function

    Private Sub GRD_AddLossCosts_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GRD_AddLossCosts.MouseUp
        'When the user clicks a cell in the grid with the cost information,
        'we need to decide if the user has the right to delete the item


        BTN_DeleteAddLossCost.Enabled = EnableDeleteCostButton(GRD_AddLossCosts)
    End Sub
#End Region
#Region "GlobalMultipliers Grid Events"
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''''''''' GlobalMultiplier Grid Events """""""""""""""""""""""""""""
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    Private Sub GRD_GlobalMultipliers_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_GlobalMultipliers.AfterEdit
        Const ThisMethod As String = "GRD_GlobalMultipliers_AfterEdit"

        'reset row/col values for next entry
        ColOnFocusGlblMult = 0
        RowOnFocusGlblMult = 0
        ' Marks the cost database as unsaved. No grid-changed flag is set for this grid.
        CostDBSaved = False

    End Sub

    Private Sub GRD_GlobalMultipliers_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_GlobalMultipliers.BeforeEdit
        Const ThisMethod As String = "GRD_GlobalMultipliers_BeforeEdit"

        'don't allow cell to be edited
        If GRD_GlobalMultipliers.get_TextMatrix(eventArgs.Row, eventArgs.Col) = "NA" Then
            eventArgs.Cancel = True
        End If

    End Sub
    Private Sub GRD_GlobalMultipliers_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_GlobalMultipliers.ValidateEdit
        Const ThisMethod As String = "JctValidateEdit"
        Dim ErrString As String = "Error validating data."
        Dim BadValue As Boolean = False 'stops null string
        Dim BadPositive As Boolean

        With GRD_GlobalMultipliers

            'check if cell is empty or all spaces
            'if it is, let empty string go through
            If String.IsNullOrEmpty(.EditText) = True Then
                Exit Sub
            End If
            Select Case eventArgs.Col
                ' Columns 1 to 4 must be numeric and above zero: "abc" shows the real-number
                ' message, while 0 or -1.5 shows the greater-than-zero message. Other columns are
                ' not checked.
                Case 1, 2, 3, 4
                    If Not IsNumeric(.EditText) Then
                        BadValue = True
                    Else
                        If CSingle(.EditText, False, False) <= 0! Then
                            BadPositive = True
                        End If
                    End If
            End Select

        End With

        'if invalid, reject and display error message
        If BadValue Or BadPositive Then
            ' BadValue takes priority, so only one message is shown.
            If BadValue Then
                ErrString = "Only real numbers allowed in this field."
            ElseIf BadPositive Then
                ErrString = "Value must be greater than zero."
            End If
            Call ShowMessage(ErrString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            ' Cancelling rejects the typed value.
            eventArgs.Cancel = True
        End If
    End Sub
#End Region
#Region "JctCosts Grid Events"
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''''''''''''''''' JctCosts Grid Events """""""""""""""""""""""""""""
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    Private Sub GRD_JctCosts_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_JctCosts.AfterEdit
        Const ThisMethod As String = "GRD_JctCosts_AfterEdit"

        'reset row/col values for next entry
        RowOnFocusJct = 0
        ColOnFocusJct = 0
        ' Same unsaved-change marking as the AddLoss grid, using the junction grid's own flag.
        CostDBSaved = False
        JctGridChanged = True

    End Sub

#End Region
End Class
