' Rebuilds GRD_CostApply from scratch as an outline tree of cost settings for whatever
' mvarFormObjType selects: pipes, junctions, or a single pipe size range set. Junctions are shown
' either as one block per junction type or as one block in number order. Each object gets a node
' whose children list cost databases, with "All Connected"/"Selected" choice rows and per-database
' check boxes, followed where applicable by cost multiplier, max cost group and service-period
' rows. Every row gets a RowData key from BuildRowID made of type, object index, category, an
' index and a one-letter tag, and value cells are tagged through SetGridCellDataInteger, so code
' reading the grid back can find each setting. Which sections appear depends on
' Optimization.ShowFullCostInfo, IsAutomatedSizingUsedAny, each object's OptimizeFlag and the
' junction type.
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid.Classic
Imports DevExpress.XtraBars

Partial Friend Class CostApplyMgrForm
    Inherits System.Windows.Forms.Form

#Region "Methods"
#Region "Drawing, Filling, and Formatting Grids"
    ''' <summary>
    ''' Takes no arguments and returns nothing. Its inputs are the form fields mvarFormObjType,
    ''' mvarFormObjIndex (one object when 0 or more, otherwise every object), mvarJctSortType and
    ''' the cost-DB name lists, plus the PipeObj, JctObj and PipeSizeRange collections.
    ''' mvarJctSortType can be changed by this method when full cost info is off.
    ''' </summary>
    Private Sub FillCostApplyGrid()
        Dim CurRowIndex As Integer
        Dim CostDBIdx As Integer
        Dim LastRow As Integer
        ' TypeTextArr and ObjectTypeArr are parallel arrays used from index 1, where index 0 is
        ' never touched here. Each used index holds the heading text and the type code of one
        ' junction block, and LastTypeIdx is the number of used entries.
        Dim TypeTextArr(29) As String
        Dim ObjectTypeArr(29) As Integer
        Dim TypeIdx As Integer
        Dim CurRow As Integer
        Dim LastTypeIdx As Integer
        Dim AllDBsSelected As Boolean
        ' ObjectIndexArr holds, from index 1, the indexes of the objects to draw in the current
        ' block, and the loops walk it from CurrentRow to LastRow. It is re-dimensioned for every
        ' block, so its contents never carry over between the pipe, junction and range-set
        ' sections, except that a single junction's entry is reused across the type loop.
        Dim ObjectIndexArr() As Integer
        Dim ShowAllConnectedCostDBs As Boolean
        Dim CurrentRow As Integer
        Dim ObjListCount As Integer
        Dim RowIdx As Integer
        Dim ObjectIdx As Integer
        ' When EXE_Mode is set, a failing statement is skipped and the next one runs. A bad object
        ' then gives a partly filled grid rather than an exception, and the closing lines that
        ' show the grid and restore the cursor still run. Otherwise an error leaves the method at
        ' once, before those closing lines.
        If EXE_Mode = True Then On Error Resume Next

        'Hourglass
        Dim SaveCursor As System.Windows.Forms.Cursor = System.Windows.Forms.Cursor.Current
        ' The cursor saved on the line above is put back as the last step of the method.
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        With GRD_CostApply

            ' The grid stays hidden while the rows are added and formatted, and is made visible
            ' again only after all sections are built.
            .Visible = False

            .Clear()
            ' With zero rows and CurRowIndex starting at -1, every AddItem below is followed by
            ' CurRowIndex + 1. This keeps CurRowIndex equal to .Rows - 1, the row just added, and
            ' every TextMatrix, RowData and Cell call addresses that row. Adding a row anywhere
            ' without the matching increment would shift every later write onto the wrong row.
            .Rows = 0

            'set Column widths to avoid exceeding frame size but allowing users to stretch
            'if grid is narrower than frame
            CurRowIndex = -1
            ' Spill merging lets text run across empty cells to its right. The heading and
            ' category rows depend on it, since they write only column 0 and leave the other
            ' columns blank.
            .MergeCells = MergeSettings.flexMergeSpill
            .set_ColWidth(0, 54)
            .set_ColWidth(1, 94)
            .set_ColWidth(2, 267)

            ' Column 0 carries the outline buttons. The tree comes from IsSubtotal and
            ' RowOutlineLevel on each row: level 0 is a group heading, 1 an object, 2 a category,
            ' 3 the All Connected and Selected choice rows, and 4 a single database. Value rows
            ' such as Units, the multipliers or Start are not marked subtotal, so they sit as
            ' plain rows under their level-2 category.
            .GridLines = GridStyleSettings.flexGridFlatHorz
            .OutlineBar = OutlineBarSettings.flexOutlineBarSimple
            .OutlineCol = 0

            .InitRENVEVIAGrid(Me.Name, False)

            ' The pipe section runs only for pipe or both forms when full cost info is on. With
            ' full info off, no pipe rows are added at all, and the junction section below shrinks
            ' to displacement-pump energy databases.
            If (mvarFormObjType = objtypesEnum.objtypeBoth Or
                mvarFormObjType = objtypesEnum.objtypePipe) And
                (Not (Optimization.ShowFullCostInfo() = False)) Then 'should not be an option
                'load all cost DBs for the pipe network to prepare for
                'full display of DBs defined for the junction network,
                'but only if the multiple objective option is in use
                'if single objective, we'll only display selected DBs
                LoadCostDBs(objtypesEnum.objtypePipe)

                ' A single pipe is put into index 1 of a one-entry array, so the same loop below
                ' handles both one pipe and all pipes.
                If mvarFormObjIndex >= 0 Then
                    CurrentRow = 1
                    LastRow = 1
                    ReDim ObjectIndexArr(1)  'one pipe to show
                    ObjectIndexArr(1) = mvarFormObjIndex
                Else
                    'if fielding grid for load data for all pipes or show selected settings in detail,
                    'need to read and save data for all pipes whether they are currently being displayed
                    'or not
                    CurrentRow = 1
                    ' When listing every pipe, FillPipeArray fills ObjectIndexArr from index 1,
                    ' and the loop then runs from 1 to MaxPipeIndex over that array.
                    LastRow = MaxPipeIndex
                    ReDim ObjectIndexArr(MaxPipeIndex)
                    FillPipeArray(ObjSelectEnum.ObjSelectAll, ObjectIndexArr, ObjListCount, True, -1)
                End If

                ' Group heading row "Pipes": object index -1, category catNone, yellow across
                ' every column, outline level 0. Pipe rows always pass 0 as the first BuildRowID
                ' field, junction rows pass a junction type code, and range-set rows pass -1,
                ' which is how the three kinds of rows are told apart.
                .AddItem("")
                .InitCellDataStructForRow(.Rows - 1)
                CurRowIndex = CurRowIndex + 1
                .TextMatrix(CurRowIndex, 0) = "Pipes"
                .RowData(CurRowIndex) = BuildRowID(0, -1, catEnum.catNone, -9999, "")
                .IsSubtotal(CurRowIndex) = True
                .RowOutlineLevel(CurRowIndex) = 0
                .Cell(CellPropertySettings.flexcpBackColor, CurRowIndex, 0, CurRowIndex, .Cols - 1) = System.Drawing.Color.Yellow
                .Cell(CellPropertySettings.flexcpFontBold, CurRowIndex, 0) = True

                ' Rows per pipe with N pipe DBs and the normal DB block come to 14 + N. With N = 3
                ' that is 17: the pipe row, Cost DBs, All Connected, Selected, three DB rows,
                ' Multipliers, Units, Material, Installation, Maintenance, Fittings/Losses,
                ' Service, Units, Start and End. A single pipe with 3 DBs therefore gives an
                ' 18-row grid, rows 0 to 17.
                For CurRow = CurrentRow To LastRow
                    ObjectIdx = ObjectIndexArr(CurRow)
                    ' Disconnected DBs are pruned from the pipe before IsAllCostDBsSelected and
                    ' IsCostDBUsed are read below, so the choices and check boxes reflect the
                    ' pruned list.
                    Call PipeObj(ObjectIdx).RemoveDisconnectedDBs(False)
                    .AddItem("")
                    .InitCellDataStructForRow(.Rows - 1)
                    CurRowIndex = CurRowIndex + 1
                    ' Label rules: a pipe numbered 0 gets the generic text "Pipe". When all pipes
                    ' are listed (mvarFormObjIndex < 0), a pipe whose OptimizeFlag is optlevelNone
                    ' gets the " (not in Cost Report)" suffix. When a single pipe was passed, the
                    ' suffix is never added.
                    If PipeObj(ObjectIdx).Number = 0 Then
                        .TextMatrix(CurRowIndex, 0) = "Pipe"
                    Else
                        If (PipeObj(ObjectIdx).OptimizeFlag = optlevelEnum.optlevelNone) And
                            (mvarFormObjIndex < 0) Then
                            .TextMatrix(CurRowIndex, 0) = PipeObj(ObjectIdx).NumberAndName(True, 1, True) & " (not in Cost Report)"
                        Else
                            .TextMatrix(CurRowIndex, 0) = PipeObj(ObjectIdx).NumberAndName(True, 1, True)
                        End If
                    End If
                    ' The object node key uses -9999 in the fourth field and an empty tag. The
                    ' same pair appears on every row that has no database index, cost type or
                    ' choice letter, while DB rows put CostDBIdx in that slot and multiplier rows
                    ' the cost type.
                    .RowData(CurRowIndex) = BuildRowID(0, ObjectIdx, catEnum.catNone, -9999, "")
                    .IsSubtotal(CurRowIndex) = True
                    .RowOutlineLevel(CurRowIndex) = 1
                    ' The object row is shaded with the system control colour across the full
                    ' width, which sets it apart from the yellow group heading above.
                    .Cell(CellPropertySettings.flexcpBackColor, CurRowIndex, 0, CurRowIndex, .Cols - 1) = System.Drawing.SystemColors.Control
                    .Cell(CellPropertySettings.flexcpFontBold, CurRowIndex, 0) = True

                    ' The top border spans all columns and marks where each object starts. Here
                    ' and in every later border, the Select of the same cell range comes right
                    ' before the Draw call, and the two are kept as a pair.
                    .Select(CurRowIndex, 0, CurRowIndex, .Cols - 1)
                    .DrawTopBorder(CurRowIndex, 0, CurRowIndex, .Cols - 1, 1)
                    .AddItem("")
                    .InitCellDataStructForRow(.Rows - 1)
                    CurRowIndex = CurRowIndex + 1
                    .TextMatrix(CurRowIndex, 0) = GetCatName(catEnum.catCostDBs, False)
                    .RowData(CurRowIndex) = BuildRowID(0, ObjectIdx, catEnum.catCostDBs, -9999, "")
                    .IsSubtotal(CurRowIndex) = True
                    .RowOutlineLevel(CurRowIndex) = 2
                    .Cell(CellPropertySettings.flexcpFontBold, CurRowIndex, 0) = True
                    ' AllDBsSelected and ShowAllConnectedCostDBs are set again for every pipe
                    ' because the loop reuses them. Without the reset to True, one pipe in a size
                    ' group would hide the database choices for every pipe after it.
                    AllDBsSelected = PipeObj(ObjectIdx).IsAllCostDBsSelected
                    ShowAllConnectedCostDBs = True

                    ' With automated sizing in use anywhere, a pipe whose OptimizeFlag is 0 or
                    ' less keeps the normal DB block. A flag equal to optlevelByLabelAndSize, or
                    ' at or above optlevelByLabelTypeSizeAndBendPt, replaces the whole choice
                    ' block with one text row. Positive flags between those two also keep the
                    ' normal block. Without automated sizing, every pipe gets the normal block.
                    If IsAutomatedSizingUsedAny() = True Then
                        'can use a std DB if don't optimize or if optimized group
                        'so don't allow all connected DB option if opt group
                        If (PipeObj(ObjectIdx).OptimizeFlag <= 0) Then
                            'do nothing
                        ElseIf (PipeObj(ObjectIdx).OptimizeFlag = optlevelEnum.optlevelByLabelAndSize) Or
                                (PipeObj(ObjectIdx).OptimizeFlag >= optlevelEnum.optlevelByLabelTypeSizeAndBendPt) Then
                            ShowAllConnectedCostDBs = False
                            .AddItem("")
                            .InitCellDataStructForRow(.Rows - 1)
                            CurRowIndex = CurRowIndex + 1
                            ' This message row sits in column 1, is not a subtotal, and reuses the
                            ' object node's catNone key, so it never reads as a database or choice
                            ' row. A pipe drawn this way adds 13 rows instead of 14 + N.
                            .TextMatrix(CurRowIndex, 1) = "Databases defined by Common Size Group"
                            .RowData(CurRowIndex) = BuildRowID(0, ObjectIdx, catEnum.catNone, -9999, "")
                        End If
                    End If 'automated sizing is used by some pipe

                    ' The two choice rows behave as a radio pair, identified by the tags "A" and
                    ' "S". With all DBs selected, All Connected gets -3 and the selected image
                    ' while Selected gets -4 and the unselected image. Otherwise All Connected
                    ' gets -2 with the unselected image and Selected gets -5 with the selected
                    ' image, so exactly one of the two shows as chosen.
                    If ShowAllConnectedCostDBs = True Then
                        .AddItem("")
                        .InitCellDataStructForRow(.Rows - 1)
                        CurRowIndex = CurRowIndex + 1
                        .TextMatrix(CurRowIndex, 1) = "All Connected Databases"
                        .RowData(CurRowIndex) = BuildRowID(0, ObjectIdx, catEnum.catCostDBs, -9999, "A")
                        .IsSubtotal(CurRowIndex) = True
                        .RowOutlineLevel(CurRowIndex) = 3

                        If AllDBsSelected = True Then
                            SetGridCellDataInteger(GRD_CostApply,
                                                -3,
                                                CurRowIndex, 1)
                            .Cell(CellPropertySettings.flexcpPicture, CurRowIndex, 1) =
                                IMG_OptSelected.Image
                        Else
                            SetGridCellDataInteger(GRD_CostApply,
                                                -2,
                                                CurRowIndex, 1)
                            .Cell(CellPropertySettings.flexcpPicture, CurRowIndex, 1) =
                                IMG_OptUnSelected.Image
                        End If
                        ' The choice image is aligned left and centred vertically so it sits in
                        ' front of the label text in column 1.
                        .Cell(CellPropertySettings.flexcpPictureAlignment, CurRowIndex, 1) =
                            AlignmentSettings.flexAlignLeftCenter

                        .AddItem("")
                        .InitCellDataStructForRow(.Rows - 1)
                        CurRowIndex = CurRowIndex + 1
                        .TextMatrix(CurRowIndex, 1) = "Selected Databases"
                        .RowData(CurRowIndex) = BuildRowID(0, ObjectIdx,
                                                            catEnum.catCostDBs, -9999, "S")
                        .IsSubtotal(CurRowIndex) = True
                        .RowOutlineLevel(CurRowIndex) = 3

                        If AllDBsSelected = True Then
                            SetGridCellDataInteger(GRD_CostApply,
                                                -4,
                                                CurRowIndex, 1)
                            .Cell(CellPropertySettings.flexcpPicture, CurRowIndex, 1) =
                                IMG_OptUnSelected.Image
                        Else
                            SetGridCellDataInteger(GRD_CostApply,
                                                -5,
                                                CurRowIndex, 1)
                            .Cell(CellPropertySettings.flexcpPicture, CurRowIndex, 1) =
                                IMG_OptSelected.Image
                        End If
                        .Cell(CellPropertySettings.flexcpPictureAlignment, CurRowIndex, 1) =
                            AlignmentSettings.flexAlignLeftCenter

                        ' RowIdx records the Selected row just added, just before the database
                        ' rows go under it.
                        RowIdx = CurRowIndex
                        ' One level-4 row is added per loaded pipe DB, with its name indented by
                        ' two spaces and its position in the list as the fourth key field. With
                        ' mvarNumPipeCostDBs at 0 no DB rows are added, but both choice rows still
                        ' appear.
                        For CostDBIdx = 1 To mvarNumPipeCostDBs
                            .AddItem("")
                            .InitCellDataStructForRow(.Rows - 1)
                            CurRowIndex = CurRowIndex + 1
                            .TextMatrix(CurRowIndex, 1) = "  " & mvarPipeCostDBs(CostDBIdx)
                            .RowData(CurRowIndex) = BuildRowID(0, ObjectIdx,
                                                                catEnum.catCostDBs, CostDBIdx, "")
                            .IsSubtotal(CurRowIndex) = True
                            .RowOutlineLevel(CurRowIndex) = 4

                            ' When all DBs are selected, every box is shown unchecked whatever
                            ' IsCostDBUsed would say. Otherwise a box is checked exactly when the
                            ' pipe uses that DB name.
                            If AllDBsSelected = True Then
                                .Cell(CellPropertySettings.flexcpChecked, CurRowIndex, 1) = CellCheckedSettings.flexUnchecked
                            ElseIf PipeObj(ObjectIdx).IsCostDBUsed(mvarPipeCostDBs(CostDBIdx)) = True Then
                                .Cell(CellPropertySettings.flexcpChecked, CurRowIndex, 1) = CellCheckedSettings.flexChecked
                            Else
                                .Cell(CellPropertySettings.flexcpChecked, CurRowIndex, 1) = CellCheckedSettings.flexUnchecked
                            End If

                            ' Every database check-box cell is tagged -1, whichever state the box
                            ' is in.
                            SetGridCellDataInteger(GRD_CostApply,
                                               -1,
                                               CurRowIndex, 1)
                            ' Only in the all-selected case is each DB row marked collapsed.
                            If AllDBsSelected = True Then
                                .IsCollapsed(CurRowIndex) = True
                            End If
                        Next CostDBIdx
                    End If

                    ' The Multipliers category follows the DB block in every case, including pipes
                    ' drawn with the Common Size Group message.
                    .AddItem("")
                    .InitCellDataStructForRow(.Rows - 1)
                    CurRowIndex = CurRowIndex + 1
                    .TextMatrix(CurRowIndex, 0) = GetCatName(catEnum.catMultipliers, False)
                    .RowData(CurRowIndex) = BuildRowID(0, ObjectIdx, catEnum.catMultipliers, -9999, "")
                    .IsSubtotal(CurRowIndex) = True
                    .RowOutlineLevel(CurRowIndex) = 2
                    .Cell(CellPropertySettings.flexcpFontBold, CurRowIndex, 0) = True

                    .AddItem("")
                    .InitCellDataStructForRow(.Rows - 1)
                    CurRowIndex = CurRowIndex + 1
                    .TextMatrix(CurRowIndex, 1) = "Units"
                    .RowData(CurRowIndex) = BuildRowID(0, ObjectIdx,
                                                        catEnum.catMultipliers, -9999, "U")
                    ' The Units value goes into column 2 and is tagged 1, and the row key carries
                    ' the tag "U".
                    .TextMatrix(CurRowIndex, 2) = PipeObj(ObjectIdx).CostMultUnits
                    SetGridCellDataInteger(GRD_CostApply,
                                                1,
                                                CurRowIndex, 2)
                    ' Each value row gets a right border on its column-1 label cell, which
                    ' separates the label from the value in column 2.
                    .Select(CurRowIndex, 1, CurRowIndex, 1)
                    .DrawRightBorder(CurRowIndex, 1, CurRowIndex, 1, 1)

                    .AddItem("")
                    .InitCellDataStructForRow(.Rows - 1)
                    CurRowIndex = CurRowIndex + 1
                    ' Each of the three named cost types gets its own row. The fourth key field is
                    ' that cost type's enum value, passed through CStr and then CInteger, and the
                    ' value from GetCostMult is tagged 2 and aligned left and bottom.
                    .TextMatrix(CurRowIndex, 1) =
                        GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeMaterial, False)
                    .TextMatrix(CurRowIndex, 2) =
                        PipeObj(ObjectIdx).GetCostMult(optobjCostTypeEnum.optobjCostTypeMaterial)
                    .RowData(CurRowIndex) = BuildRowID(0, ObjectIdx,
                                catEnum.catMultipliers, CInteger(CStr(optobjCostTypeEnum.optobjCostTypeMaterial), False), "")
                    SetGridCellDataInteger(GRD_CostApply,
                                                2,
                                                CurRowIndex, 2)
                    .Cell(CellPropertySettings.flexcpAlignment, CurRowIndex, 2) = AlignmentSettings.flexAlignLeftBottom
                    .Select(CurRowIndex, 1, CurRowIndex, 1)
                    .DrawRightBorder(CurRowIndex, 1, CurRowIndex, 1, 1)

                    .AddItem("")
                    .InitCellDataStructForRow(.Rows - 1)
                    CurRowIndex = CurRowIndex + 1
                    .TextMatrix(CurRowIndex, 1) =
                        GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeInstallation, False)
                    .TextMatrix(CurRowIndex, 2) =
                        PipeObj(ObjectIdx).GetCostMult(optobjCostTypeEnum.optobjCostTypeInstallation)
                    .RowData(CurRowIndex) = BuildRowID(0, ObjectIdx,
                                    catEnum.catMultipliers,
                                    CInteger(CStr(optobjCostTypeEnum.optobjCostTypeInstallation), False), "")
                    SetGridCellDataInteger(GRD_CostApply,
                                                2,
                                                CurRowIndex, 2)
                    .Cell(CellPropertySettings.flexcpAlignment, CurRowIndex, 2) = AlignmentSettings.flexAlignLeftBottom
                    .Select(CurRowIndex, 1, CurRowIndex, 1)
                    .DrawRightBorder(CurRowIndex, 1, CurRowIndex, 1, 1)

                    .AddItem("")
                    .InitCellDataStructForRow(.Rows - 1)
                    CurRowIndex = CurRowIndex + 1
                    .TextMatrix(CurRowIndex, 1) =
                        GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeMaintenance, False)
                    .TextMatrix(CurRowIndex, 2) =
                        PipeObj(ObjectIdx).GetCostMult(optobjCostTypeEnum.optobjCostTypeMaintenance)
                    .RowData(CurRowIndex) = BuildRowID(0, ObjectIdx,
                                catEnum.catMultipliers,
                                CInteger(CStr(optobjCostTypeEnum.optobjCostTypeMaintenance), False), "")
                    SetGridCellDataInteger(GRD_CostApply,
                                                2,
                                                CurRowIndex, 2)
                    .Cell(CellPropertySettings.flexcpAlignment, CurRowIndex, 2) = AlignmentSettings.flexAlignLeftBottom
                    .Select(CurRowIndex, 1, CurRowIndex, 1)
                    .DrawRightBorder(CurRowIndex, 1, CurRowIndex, 1, 1)

                    .AddItem("")
                    .InitCellDataStructForRow(.Rows - 1)
                    CurRowIndex = CurRowIndex + 1
                    ' The Fittings/Losses row passes 0 both to GetCostMult and as the fourth key
                    ' field, the same slot where the named cost types put their enum values. Only
                    ' pipes get this row; junction multipliers have none.
                    .TextMatrix(CurRowIndex, 1) = "Fittings/Losses"
                    .TextMatrix(CurRowIndex, 2) =
                        PipeObj(ObjectIdx).GetCostMult(0)
                    .RowData(CurRowIndex) = BuildRowID(0, ObjectIdx,
                                                catEnum.catMultipliers, 0, "")
                    SetGridCellDataInteger(GRD_CostApply, 2, CurRowIndex, 2)
                    .Cell(CellPropertySettings.flexcpAlignment, CurRowIndex, 2) =
                        AlignmentSettings.flexAlignLeftBottom
                    .Select(CurRowIndex, 1, CurRowIndex, 1)
                    .DrawRightBorder(CurRowIndex, 1, CurRowIndex, 1, 1)

                    .AddItem("")
                    .InitCellDataStructForRow(.Rows - 1)
                    CurRowIndex = CurRowIndex + 1
                    ' In the Service section, Units is tagged 1 while Start and End are tagged 3,
                    ' and the rows carry the tags "U", "S" and "E" in that order.
                    .TextMatrix(CurRowIndex, 0) = GetCatName(catEnum.catService, False)
                    .RowData(CurRowIndex) = BuildRowID(0, ObjectIdx, catEnum.catService, -9999, "")
                    .IsSubtotal(CurRowIndex) = True
                    .RowOutlineLevel(CurRowIndex) = 2
                    .Cell(CellPropertySettings.flexcpFontBold, CurRowIndex, 0) = True

                    .AddItem("")
                    .InitCellDataStructForRow(.Rows - 1)
                    CurRowIndex = CurRowIndex + 1
                    .TextMatrix(CurRowIndex, 1) = "Units"
                    .TextMatrix(CurRowIndex, 2) = PipeObj(ObjectIdx).ServiceUnits
                    .RowData(CurRowIndex) = BuildRowID(0, ObjectIdx, catEnum.catService, -9999, "U")
                    SetGridCellDataInteger(GRD_CostApply, 1, CurRowIndex, 2)
                    .Select(CurRowIndex, 1, CurRowIndex, 1)
                    .DrawRightBorder(CurRowIndex, 1, CurRowIndex, 1, 1)

                    .AddItem("")
                    .InitCellDataStructForRow(.Rows - 1)
                    CurRowIndex = CurRowIndex + 1
                    .TextMatrix(CurRowIndex, 1) = "Start"
                    ' A ServiceStart of -9999 or lower shows as an empty cell, and anything higher
                    ' shows as its number in text. For example, 5 shows as "5" and -9999 shows as
                    ' "". End follows the same rule below.
                    If PipeObj(ObjectIdx).ServiceStart > -9999 Then
                        .TextMatrix(CurRowIndex, 2) = CStr(PipeObj(ObjectIdx).ServiceStart)
                    Else
                        .TextMatrix(CurRowIndex, 2) = ""
                    End If
                    .RowData(CurRowIndex) = BuildRowID(0, ObjectIdx, catEnum.catService, -9999, "S")
                    SetGridCellDataInteger(GRD_CostApply, 3, CurRowIndex, 2)
                    .Cell(CellPropertySettings.flexcpAlignment, CurRowIndex, 2) =
                        AlignmentSettings.flexAlignLeftBottom
                    .Select(CurRowIndex, 1, CurRowIndex, 1)
                    .DrawRightBorder(CurRowIndex, 1, CurRowIndex, 1, 1)

                    .AddItem("")
                    .InitCellDataStructForRow(.Rows - 1)
                    CurRowIndex = CurRowIndex + 1
                    .TextMatrix(CurRowIndex, 1) = "End"
                    If PipeObj(ObjectIdx).ServiceEnd > -9999 Then
                        .TextMatrix(CurRowIndex, 2) = CStr(PipeObj(ObjectIdx).ServiceEnd)
                    Else
                        .TextMatrix(CurRowIndex, 2) = ""
                    End If
                    .RowData(CurRowIndex) = BuildRowID(0, ObjectIdx, catEnum.catService, -9999, "E")
                    SetGridCellDataInteger(GRD_CostApply, 3, CurRowIndex, 2)
                    .Cell(CellPropertySettings.flexcpAlignment, CurRowIndex, 2) =
                        AlignmentSettings.flexAlignLeftBottom
                    .Select(CurRowIndex, 1, CurRowIndex, 1)
                    .DrawRightBorder(CurRowIndex, 1, CurRowIndex, 1, 1)
                Next CurRow
            End If 'need to load and show pipe data

            ' The junction section runs for junction or both forms. Unlike the pipe section, it
            ' also runs with full cost info off, although it then draws only energy databases for
            ' displacement pumps.
            If (mvarFormObjType = objtypesEnum.objtypeBoth Or
                mvarFormObjType = objtypesEnum.objtypeJct) Then
                'if single objective, load junctions of one type one at a time
                'if we're showing it all, preload all DBs so we can show those
                'defined for the junction network
                If Optimization.ShowFullCostInfo() = True Then LoadCostDBs(objtypesEnum.objtypeJct)
                If NumberOfComponentTypes(COMPDATA.CompDataEnum.iJct_Energy) > 0 Then
                    LoadCostDBs(objtypesEnum.objtypeEnergy)
                End If

                ' For a single junction there is one block, and its heading takes that junction's
                ' type code and type text.
                If mvarFormObjIndex >= 0 Then
                    CurrentRow = 1
                    LastRow = 1
                    ReDim ObjectIndexArr(1)  'one jct to show
                    ObjectIndexArr(1) = mvarFormObjIndex

                    LastTypeIdx = 1
                    ' The type code stored here is used for the heading row's key and for the
                    ' displacement-pump and mixer checks inside the loop.
                    ObjectTypeArr(1) = JctObj(mvarFormObjIndex).JctType
                    TypeTextArr(1) = JunctionTypeText(ObjectTypeArr(1))
                Else
                    'showing one or more junctions
                    If Optimization.ShowFullCostInfo() = False Then
                        LastTypeIdx = 1
                        ObjectTypeArr(1) = JctTypeEnum.jctTypeDisplacementPump
                        TypeTextArr(1) = JunctionTypeText(JctTypeEnum.jctTypeDisplacementPump)
                        mvarJctSortType = jctsortEnum.jctsortByType
                    ElseIf mvarJctSortType = jctsortEnum.jctsortByType Then
                        ' FillJctTypeArray sets LastTypeIdx and fills both parallel arrays from
                        ' index 1, giving one block per junction type.
                        FillJctTypeArray(LastTypeIdx, TypeTextArr, ObjectTypeArr, True, True, False)
                    ElseIf mvarJctSortType = jctsortEnum.jctsortByNumber Then
                        'put all in TypeTextArr so we go through the commands just once
                        LastTypeIdx = 1
                        ' Number order uses a single pseudo-block headed "Junctions" with
                        ' AllJctFlag as its type, and each junction's own type is filled in inside
                        ' the loop. If mvarJctSortType holds neither sort value here, LastTypeIdx
                        ' keeps its initial 0 and no junction rows are added.
                        ObjectTypeArr(1) = AllJctFlag
                        TypeTextArr(1) = "Junctions"
                    End If
                End If 'whether a single jct was passed or all/some jcts being updated

                ' Each block picks its own junction list. A single junction reuses the array set
                ' above. Type order calls FillJctArray with this block's type code, and number
                ' order passes 0 in that position. LastRow is ObjListCount, so a block whose list
                ' comes back empty still gets its heading row but no children.
                For TypeIdx = 1 To LastTypeIdx
                    If mvarFormObjIndex >= 0 Then
                        'only one jct passed
                        CurrentRow = 1
                        LastRow = 1
                    ElseIf mvarJctSortType = jctsortEnum.jctsortByType Then
                        'showing one or all junction types
                        ReDim ObjectIndexArr(MaxJctIndex)
                        FillJctArray(ObjSelectEnum.ObjSelectAll, ObjectIndexArr,
                                     ObjListCount, True, -1, ObjectTypeArr(TypeIdx))
                        CurrentRow = 1
                        LastRow = ObjListCount
                    ElseIf mvarJctSortType = jctsortEnum.jctsortByNumber Then
                        ReDim ObjectIndexArr(MaxJctIndex)
                        FillJctArray(ObjSelectEnum.ObjSelectAll, ObjectIndexArr, ObjListCount, True, -1, 0)
                        CurrentRow = 1
                        LastRow = ObjListCount
                    End If 'whether a single jct was passed or all jcts being updated

                    ' The yellow level-0 block heading is keyed by the block's type code with
                    ' object index -1. In number order this is AllJctFlag, because each junction's
                    ' own type is written into the slot only after this row.
                    .AddItem("")
                    .InitCellDataStructForRow(.Rows - 1)
                    CurRowIndex = CurRowIndex + 1
                    .TextMatrix(CurRowIndex, 0) = TypeTextArr(TypeIdx)
                    .RowData(CurRowIndex) = BuildRowID(ObjectTypeArr(TypeIdx), -1,
                                                        catEnum.catNone, -9999, "")
                    .IsSubtotal(CurRowIndex) = True
                    .RowOutlineLevel(CurRowIndex) = 0
                    .Cell(CellPropertySettings.flexcpBackColor, CurRowIndex, 0, CurRowIndex, .Cols - 1) = System.Drawing.Color.Yellow
                    .Cell(CellPropertySettings.flexcpFontBold, CurRowIndex, 0) = True

                    ' Rows per junction under full info and type order, for a mixer with 2
                    ' junction DBs, come to 19. They are the junction row, Cost DBs, All
                    ' Connected, Selected, 2 DB rows, Multipliers, Units, three multipliers, Max
                    ' Cost Groups plus three rows, Service, Units, Start and End. A displacement
                    ' pump with the same DBs and 1 energy DB adds an energy block of 4 rows and an
                    ' Operation row, giving 24. With full info off, a pump with 2 energy DBs adds
                    ' just 1 + 3 + 2 = 6 rows.
                    For CurRow = CurrentRow To LastRow
                        ObjectIdx = ObjectIndexArr(CurRow)
                        ' In number order ObjectTypeArr(TypeIdx) is overwritten with each
                        ' junction's own type before any of its rows are built. That way the
                        ' RowData keys and the displacement-pump and mixer checks below see the
                        ' real type, and after the first junction the slot no longer holds
                        ' AllJctFlag.
                        If mvarJctSortType = jctsortEnum.jctsortByNumber Then
                            'type was not selected by user, so need to get its type now
                            'so we can put it in the right place in the grid
                            ObjectTypeArr(TypeIdx) = JctObj(ObjectIdx).JctType
                        End If
                        ' As for pipes, disconnected DBs are pruned before any of this junction's
                        ' selection state is read.
                        Call JctObj(ObjectIdx).RemoveDisconnectedDBs(False)
                        .AddItem("")
                        .InitCellDataStructForRow(.Rows - 1)
                        CurRowIndex = CurRowIndex + 1
                        ' Type order uses the same label rules as pipes, except that the
                        ' optlevelNone test reads OptimizeFlag from SpecificJunctionType. Number
                        ' order also adds " - " and the junction's type text, since junctions of
                        ' different types share one block.
                        If mvarJctSortType = jctsortEnum.jctsortByType Then
                            If JctObj(ObjectIdx).Number = 0 Then
                                .TextMatrix(CurRowIndex, 0) = "Junction"
                            ElseIf (JctObj(ObjectIdx).SpecificJunctionType.OptimizeFlag =
                                     optlevelEnum.optlevelNone) And
                                    (mvarFormObjIndex < 0) Then
                                .TextMatrix(CurRowIndex, 0) = JctObj(ObjectIdx).NumberAndName(True, 1, True) & " (not in Cost Report)"
                            Else
                                .TextMatrix(CurRowIndex, 0) = JctObj(ObjectIdx).NumberAndName(True, 1, True)
                            End If
                        ElseIf mvarJctSortType = jctsortEnum.jctsortByNumber Then
                            If JctObj(ObjectIdx).Number = 0 Then
                                .TextMatrix(CurRowIndex, 0) = "Junction"
                            ElseIf (JctObj(ObjectIdx).SpecificJunctionType.OptimizeFlag =
                                     optlevelEnum.optlevelNone) And
                                    (mvarFormObjIndex < 0) Then
                                .TextMatrix(CurRowIndex, 0) =
                                    JctObj(ObjectIdx).NumberAndName(True, 1, True) & " - " &
                                    JunctionTypeText(JctObj(ObjectIdx).JctType) & " (not in Cost Report)"
                            Else
                                .TextMatrix(CurRowIndex, 0) =
                                    JctObj(ObjectIdx).NumberAndName(True, 1, True) & " - " &
                                    JunctionTypeText(JctObj(ObjectIdx).JctType)
                            End If
                        End If
                        .RowData(CurRowIndex) = BuildRowID(ObjectTypeArr(TypeIdx), ObjectIdx,
                                                       catEnum.catNone, -9999, "")
                        .IsSubtotal(CurRowIndex) = True
                        .RowOutlineLevel(CurRowIndex) = 1
                        .Cell(CellPropertySettings.flexcpBackColor, CurRowIndex, 0, CurRowIndex, .Cols - 1) = System.Drawing.SystemColors.Control
                        ' The bold font is set through the range form of Cell, with start and end
                        ' both at column 0, so only the name cell is bold.
                        .Cell(CellPropertySettings.flexcpFontBold, CurRowIndex, 0, CurRowIndex, 0) = True

                        .Select(CurRowIndex, 0, CurRowIndex, .Cols - 1)
                        .DrawTopBorder(CurRowIndex, 0, CurRowIndex, .Cols - 1, 1)

                        ' The junction DB block is drawn only under full info and never gets the
                        ' Common Size Group message that pipes can get. The general list uses
                        ' IsAllCostDBsSelected(False) and IsCostDBUsed(name, False), and the
                        ' energy block below passes True instead.
                        If Optimization.ShowFullCostInfo() = True Then
                            .AddItem("")
                            .InitCellDataStructForRow(.Rows - 1)
                            CurRowIndex = CurRowIndex + 1
                            .TextMatrix(CurRowIndex, 0) = GetCatName(catEnum.catCostDBs, False)
                            .RowData(CurRowIndex) = BuildRowID(ObjectTypeArr(TypeIdx), ObjectIdx,
                                                               catEnum.catCostDBs, -9999, "")
                            .IsSubtotal(CurRowIndex) = True
                            .RowOutlineLevel(CurRowIndex) = 2
                            .Cell(CellPropertySettings.flexcpFontBold, CurRowIndex, 0) = True
                            AllDBsSelected = JctObj(ObjectIdx).IsAllCostDBsSelected(False)

                            .AddItem("")
                            .InitCellDataStructForRow(.Rows - 1)
                            CurRowIndex = CurRowIndex + 1
                            .TextMatrix(CurRowIndex, 1) = "All Connected Databases"
                            .RowData(CurRowIndex) = BuildRowID(ObjectTypeArr(TypeIdx),
                                    ObjectIdx, catEnum.catCostDBs, -9999, "A")
                            .IsSubtotal(CurRowIndex) = True
                            .RowOutlineLevel(CurRowIndex) = 3

                            ' This is the same radio pairing as for pipes: -3 or -2 on All
                            ' Connected and -4 or -5 on Selected, with the images swapped to
                            ' match.
                            If AllDBsSelected = True Then
                                SetGridCellDataInteger(GRD_CostApply,
                                                    -3,
                                                    CurRowIndex, 1)
                                .Cell(CellPropertySettings.flexcpPicture, CurRowIndex, 1) =
                                    IMG_OptSelected.Image
                            Else
                                SetGridCellDataInteger(GRD_CostApply,
                                                    -2,
                                                    CurRowIndex, 1)
                                .Cell(CellPropertySettings.flexcpPicture, CurRowIndex, 1) =
                                    IMG_OptUnSelected.Image
                            End If
                            .Cell(CellPropertySettings.flexcpPictureAlignment, CurRowIndex, 1) =
                                AlignmentSettings.flexAlignLeftCenter

                            .AddItem("")
                            .InitCellDataStructForRow(.Rows - 1)
                            CurRowIndex = CurRowIndex + 1
                            .TextMatrix(CurRowIndex, 1) = "Selected Databases"
                            .RowData(CurRowIndex) = BuildRowID(ObjectTypeArr(TypeIdx),
                                    ObjectIdx, catEnum.catCostDBs, -9999, "S")
                            .IsSubtotal(CurRowIndex) = True
                            .RowOutlineLevel(CurRowIndex) = 3

                            If AllDBsSelected = True Then
                                SetGridCellDataInteger(GRD_CostApply,
                                                    -4,
                                                    CurRowIndex, 1)
                                .Cell(CellPropertySettings.flexcpPicture, CurRowIndex, 1) =
                                    IMG_OptUnSelected.Image
                            Else
                                SetGridCellDataInteger(GRD_CostApply,
                                                    -5,
                                                    CurRowIndex, 1)
                                .Cell(CellPropertySettings.flexcpPicture, CurRowIndex, 1) =
                                    IMG_OptSelected.Image
                            End If
                            .Cell(CellPropertySettings.flexcpPictureAlignment, CurRowIndex, 1) =
                                AlignmentSettings.flexAlignLeftCenter

                            RowIdx = CurRowIndex
                            ' These DB rows follow the same check-box, -1 tag and collapse rules
                            ' as the pipe rows, but walk mvarJctCostDBs from 1 to
                            ' mvarNumJctCostDBs.
                            For CostDBIdx = 1 To mvarNumJctCostDBs
                                .AddItem("")
                                .InitCellDataStructForRow(.Rows - 1)
                                CurRowIndex = CurRowIndex + 1
                                .TextMatrix(CurRowIndex, 1) = "  " & mvarJctCostDBs(CostDBIdx)
                                .RowData(CurRowIndex) = BuildRowID(ObjectTypeArr(TypeIdx),
                                                    ObjectIdx, catEnum.catCostDBs, CostDBIdx, "")
                                .IsSubtotal(CurRowIndex) = True
                                .RowOutlineLevel(CurRowIndex) = 4

                                If AllDBsSelected = True Then
                                    .Cell(CellPropertySettings.flexcpChecked, CurRowIndex, 1) = CellCheckedSettings.flexUnchecked
                                ElseIf JctObj(ObjectIdx).IsCostDBUsed(mvarJctCostDBs(CostDBIdx), False) = True Then
                                    .Cell(CellPropertySettings.flexcpChecked, CurRowIndex, 1) = CellCheckedSettings.flexChecked
                                Else
                                    .Cell(CellPropertySettings.flexcpChecked, CurRowIndex, 1) = CellCheckedSettings.flexUnchecked
                                End If
                                SetGridCellDataInteger(GRD_CostApply, -1, CurRowIndex, 1)
                                If AllDBsSelected = True Then
                                    .IsCollapsed(CurRowIndex) = True
                                End If
                            Next CostDBIdx
                        End If

                        ' Displacement pumps get an energy database block whether or not full info
                        ' is on, and with full info off it is the only block a pump gets. It has
                        ' its own category catEnergyCostDBs and reads the selection with the True
                        ' flag, so its keys differ from the general DB block of the same junction.
                        If ObjectTypeArr(TypeIdx) = JctTypeEnum.jctTypeDisplacementPump Then
                            .AddItem("")
                            .InitCellDataStructForRow(.Rows - 1)
                            CurRowIndex = CurRowIndex + 1
                            .TextMatrix(CurRowIndex, 0) = GetCatName(catEnum.catEnergyCostDBs, False)
                            .RowData(CurRowIndex) = BuildRowID(ObjectTypeArr(TypeIdx), ObjectIdx,
                                                               catEnum.catEnergyCostDBs, -9999, "")
                            .IsSubtotal(CurRowIndex) = True
                            .RowOutlineLevel(CurRowIndex) = 2
                            .Cell(CellPropertySettings.flexcpFontBold, CurRowIndex, 0) = True
                            ' AllDBsSelected is read again here for the energy list, replacing the
                            ' value used by the general DB block above.
                            AllDBsSelected = JctObj(ObjectIdx).IsAllCostDBsSelected(True)

                            .AddItem("")
                            .InitCellDataStructForRow(.Rows - 1)
                            CurRowIndex = CurRowIndex + 1
                            .TextMatrix(CurRowIndex, 1) = "All Connected Databases"
                            .RowData(CurRowIndex) = BuildRowID(ObjectTypeArr(TypeIdx),
                                    ObjectIdx, catEnum.catEnergyCostDBs, -9999, "A")
                            .IsSubtotal(CurRowIndex) = True
                            .RowOutlineLevel(CurRowIndex) = 3

                            If AllDBsSelected = True Then
                                SetGridCellDataInteger(GRD_CostApply,
                                                    -3,
                                                    CurRowIndex, 1)
                                .Cell(CellPropertySettings.flexcpPicture, CurRowIndex, 1) =
                                    IMG_OptSelected.Image
                            Else
                                SetGridCellDataInteger(GRD_CostApply,
                                                    -2,
                                                    CurRowIndex, 1)
                                .Cell(CellPropertySettings.flexcpPicture, CurRowIndex, 1) =
                                    IMG_OptUnSelected.Image
                            End If
                            .Cell(CellPropertySettings.flexcpPictureAlignment, CurRowIndex, 1) =
                                AlignmentSettings.flexAlignLeftCenter

                            .AddItem("")
                            .InitCellDataStructForRow(.Rows - 1)
                            CurRowIndex = CurRowIndex + 1
                            .TextMatrix(CurRowIndex, 1) = "Selected Databases"
                            .RowData(CurRowIndex) = BuildRowID(ObjectTypeArr(TypeIdx),
                                    ObjectIdx, catEnum.catEnergyCostDBs, -9999, "S")
                            .IsSubtotal(CurRowIndex) = True
                            .RowOutlineLevel(CurRowIndex) = 3

                            If AllDBsSelected = True Then
                                SetGridCellDataInteger(GRD_CostApply,
                                                    -4,
                                                    CurRowIndex, 1)
                                .Cell(CellPropertySettings.flexcpPicture, CurRowIndex, 1) =
                                    IMG_OptUnSelected.Image
                            Else
                                SetGridCellDataInteger(GRD_CostApply,
                                                    -5,
                                                    CurRowIndex, 1)
                                .Cell(CellPropertySettings.flexcpPicture, CurRowIndex, 1) =
                                    IMG_OptSelected.Image
                            End If
                            .Cell(CellPropertySettings.flexcpPictureAlignment, CurRowIndex, 1) =
                                AlignmentSettings.flexAlignLeftCenter

                            RowIdx = CurRowIndex
                            For CostDBIdx = 1 To mvarNumEnergyCostDBs
                                .AddItem("")
                                .InitCellDataStructForRow(.Rows - 1)
                                CurRowIndex = CurRowIndex + 1
                                ' Each energy DB row is keyed by its position in mvarEnergyCostDBs
                                ' under catEnergyCostDBs, so the same number in the general block
                                ' points to a different list.
                                .TextMatrix(CurRowIndex, 1) = "  " & mvarEnergyCostDBs(CostDBIdx)
                                .RowData(CurRowIndex) = BuildRowID(ObjectTypeArr(TypeIdx),
                                        ObjectIdx, catEnum.catEnergyCostDBs, CostDBIdx, "")
                                .IsSubtotal(CurRowIndex) = True
                                .RowOutlineLevel(CurRowIndex) = 4

                                If AllDBsSelected = True Then
                                    .Cell(CellPropertySettings.flexcpChecked, CurRowIndex, 1) = CellCheckedSettings.flexUnchecked
                                ElseIf JctObj(ObjectIdx).IsCostDBUsed(mvarEnergyCostDBs(CostDBIdx), True) = True Then
                                    .Cell(CellPropertySettings.flexcpChecked, CurRowIndex, 1) = CellCheckedSettings.flexChecked
                                Else
                                    .Cell(CellPropertySettings.flexcpChecked, CurRowIndex, 1) = CellCheckedSettings.flexUnchecked
                                End If
                                ' Only the energy DB rows have flexcpData set to celltypeDBDesc,
                                ' and it is set just before the -1 tag that every DB row receives.
                                .Cell(CellPropertySettings.flexcpData, CurRowIndex, 1) = celltypeEnum.celltypeDBDesc
                                SetGridCellDataInteger(GRD_CostApply, -1, CurRowIndex, 1)
                                If AllDBsSelected = True Then
                                    .IsCollapsed(CurRowIndex) = True
                                End If
                            Next CostDBIdx
                        End If

                        ' Junction multipliers are Units, Material, Installation and Maintenance,
                        ' plus Operation for displacement pumps, and there is no Fittings/Losses
                        ' row. The whole section is skipped when full info is off.
                        If Optimization.ShowFullCostInfo() = True Then
                            .AddItem("")
                            .InitCellDataStructForRow(.Rows - 1)
                            CurRowIndex = CurRowIndex + 1
                            .TextMatrix(CurRowIndex, 0) = GetCatName(catEnum.catMultipliers, False)
                            .RowData(CurRowIndex) = BuildRowID(ObjectTypeArr(TypeIdx), ObjectIdx, catEnum.catMultipliers, -9999, "")
                            .IsSubtotal(CurRowIndex) = True
                            .RowOutlineLevel(CurRowIndex) = 2
                            .Cell(CellPropertySettings.flexcpFontBold, CurRowIndex, 0) = True

                            .AddItem("")
                            .InitCellDataStructForRow(.Rows - 1)
                            CurRowIndex = CurRowIndex + 1
                            .TextMatrix(CurRowIndex, 1) = "Units"
                            .RowData(CurRowIndex) = BuildRowID(ObjectTypeArr(TypeIdx), ObjectIdx, catEnum.catMultipliers, -9999, "U")
                            ' Units here is tagged 1, and its key carries the tag "U", as in the
                            ' pipe section.
                            .TextMatrix(CurRowIndex, 2) = JctObj(ObjectIdx).CostMultUnits
                            SetGridCellDataInteger(GRD_CostApply, 1, CurRowIndex, 2)
                            .Select(CurRowIndex, 1, CurRowIndex, 1)
                            .DrawRightBorder(CurRowIndex, 1, CurRowIndex, 1, 1)

                            .AddItem("")
                            .InitCellDataStructForRow(.Rows - 1)
                            CurRowIndex = CurRowIndex + 1
                            .TextMatrix(CurRowIndex, 1) =
                                GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeMaterial, False)
                            .RowData(CurRowIndex) = BuildRowID(ObjectTypeArr(TypeIdx), ObjectIdx,
                                    catEnum.catMultipliers, CInteger(CStr(optobjCostTypeEnum.optobjCostTypeMaterial), False), "")
                            ' In these junction rows the value is written after RowData, the
                            ' reverse of the pipe rows, but both end up on the same row through
                            ' CurRowIndex.
                            .TextMatrix(CurRowIndex, 2) =
                                JctObj(ObjectIdx).GetCostMult(optobjCostTypeEnum.optobjCostTypeMaterial)
                            SetGridCellDataInteger(GRD_CostApply, 2, CurRowIndex, 2)
                            .Cell(CellPropertySettings.flexcpAlignment, CurRowIndex, 2) =
                                AlignmentSettings.flexAlignLeftBottom
                            .Select(CurRowIndex, 1, CurRowIndex, 1)
                            .DrawRightBorder(CurRowIndex, 1, CurRowIndex, 1, 1)

                            .AddItem("")
                            .InitCellDataStructForRow(.Rows - 1)
                            CurRowIndex = CurRowIndex + 1
                            .TextMatrix(CurRowIndex, 1) = GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeInstallation, False)
                            .RowData(CurRowIndex) = BuildRowID(ObjectTypeArr(TypeIdx), ObjectIdx,
                                    catEnum.catMultipliers, CInteger(CStr(optobjCostTypeEnum.optobjCostTypeInstallation), False), "")
                            .TextMatrix(CurRowIndex, 2) =
                                JctObj(ObjectIdx).GetCostMult(optobjCostTypeEnum.optobjCostTypeInstallation)
                            SetGridCellDataInteger(GRD_CostApply, 2, CurRowIndex, 2)
                            .Cell(CellPropertySettings.flexcpAlignment, CurRowIndex, 2) = AlignmentSettings.flexAlignLeftBottom
                            .Select(CurRowIndex, 1, CurRowIndex, 1)
                            .DrawRightBorder(CurRowIndex, 1, CurRowIndex, 1, 1)

                            .AddItem("")
                            .InitCellDataStructForRow(.Rows - 1)
                            CurRowIndex = CurRowIndex + 1
                            .TextMatrix(CurRowIndex, 1) =
                                GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeMaintenance, False)
                            .RowData(CurRowIndex) = BuildRowID(ObjectTypeArr(TypeIdx), ObjectIdx,
                                catEnum.catMultipliers, CInteger(CStr(optobjCostTypeEnum.optobjCostTypeMaintenance), False), "")
                            .TextMatrix(CurRowIndex, 2) =
                                JctObj(ObjectIdx).GetCostMult(optobjCostTypeEnum.optobjCostTypeMaintenance)
                            SetGridCellDataInteger(GRD_CostApply, 2, CurRowIndex, 2)
                            .Cell(CellPropertySettings.flexcpAlignment, CurRowIndex, 2) = AlignmentSettings.flexAlignLeftBottom
                            .Select(CurRowIndex, 1, CurRowIndex, 1)
                            .DrawRightBorder(CurRowIndex, 1, CurRowIndex, 1, 1)

                            ' Only displacement pumps get the Operation multiplier, keyed by the
                            ' Operation cost type's enum value in the same way as the other cost
                            ' types.
                            If ObjectTypeArr(TypeIdx) = JctTypeEnum.jctTypeDisplacementPump Then
                                .AddItem("")
                                .InitCellDataStructForRow(.Rows - 1)
                                CurRowIndex = CurRowIndex + 1
                                .TextMatrix(CurRowIndex, 1) =
                                    GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeOperation, False)
                                .RowData(CurRowIndex) = BuildRowID(ObjectTypeArr(TypeIdx), ObjectIdx,
                                    catEnum.catMultipliers, CInteger(CStr(optobjCostTypeEnum.optobjCostTypeOperation), False), "")
                                .TextMatrix(CurRowIndex, 2) =
                                    JctObj(ObjectIdx).GetCostMult(optobjCostTypeEnum.optobjCostTypeOperation)
                                SetGridCellDataInteger(GRD_CostApply, 2, CurRowIndex, 2)
                                .Cell(CellPropertySettings.flexcpAlignment, CurRowIndex, 2) = AlignmentSettings.flexAlignLeftBottom
                                .Select(CurRowIndex, 1, CurRowIndex, 1)
                                .DrawRightBorder(CurRowIndex, 1, CurRowIndex, 1, 1)
                            End If
                        End If

                        ' Displacement pumps and mixers get a Max Cost Groups category under full
                        ' info, with Material, Installation and Maintenance rows keyed by cost
                        ' type. Values come from GetMaxCostGroup and are tagged 1. Unlike the
                        ' multiplier rows, these have no right border and keep the default
                        ' alignment.
                        If Optimization.ShowFullCostInfo() = True Then
                            If (ObjectTypeArr(TypeIdx) = JctTypeEnum.jctTypeDisplacementPump) Or
                                (ObjectTypeArr(TypeIdx) = JctTypeEnum.jctTypeMixer) Then
                                .AddItem("")
                                .InitCellDataStructForRow(.Rows - 1)
                                CurRowIndex = CurRowIndex + 1
                                .TextMatrix(CurRowIndex, 0) = GetCatName(catEnum.catMaxCostGroups, False)
                                .RowData(CurRowIndex) = BuildRowID(ObjectTypeArr(TypeIdx), ObjectIdx,
                                                                   catEnum.catMaxCostGroups, -9999, "")
                                .IsSubtotal(CurRowIndex) = True
                                .RowOutlineLevel(CurRowIndex) = 2
                                .Cell(CellPropertySettings.flexcpFontBold, CurRowIndex, 0) = True

                                .AddItem("")
                                .InitCellDataStructForRow(.Rows - 1)
                                CurRowIndex = CurRowIndex + 1
                                .TextMatrix(CurRowIndex, 1) = GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeMaterial, False)
                                .RowData(CurRowIndex) = BuildRowID(ObjectTypeArr(TypeIdx), ObjectIdx,
                                    catEnum.catMaxCostGroups, CInteger(CStr(optobjCostTypeEnum.optobjCostTypeMaterial), False), "")
                                .TextMatrix(CurRowIndex, 2) =
                                    JctObj(ObjectIdx).GetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaterial)
                                SetGridCellDataInteger(GRD_CostApply, 1, CurRowIndex, 2)

                                .AddItem("")
                                .InitCellDataStructForRow(.Rows - 1)
                                CurRowIndex = CurRowIndex + 1
                                .TextMatrix(CurRowIndex, 1) = GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeInstallation, False)
                                .RowData(CurRowIndex) = BuildRowID(ObjectTypeArr(TypeIdx), ObjectIdx,
                                    catEnum.catMaxCostGroups, CInteger(CStr(optobjCostTypeEnum.optobjCostTypeInstallation), False), "")
                                .TextMatrix(CurRowIndex, 2) =
                                    JctObj(ObjectIdx).GetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeInstallation)
                                SetGridCellDataInteger(GRD_CostApply, 1, CurRowIndex, 2)

                                .AddItem("")
                                .InitCellDataStructForRow(.Rows - 1)
                                CurRowIndex = CurRowIndex + 1
                                .TextMatrix(CurRowIndex, 1) =
                                    GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeMaintenance, False)
                                .RowData(CurRowIndex) = BuildRowID(ObjectTypeArr(TypeIdx),
                                                                   ObjectIdx, catEnum.catMaxCostGroups, CInteger(CStr(optobjCostTypeEnum.optobjCostTypeMaintenance), False), "")
                                .TextMatrix(CurRowIndex, 2) =
                                    JctObj(ObjectIdx).GetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaintenance)
                                SetGridCellDataInteger(GRD_CostApply, 1, CurRowIndex, 2)
                            End If
                        End If

                        ' The junction service rows use the same tags, letters and -9999 blanking
                        ' rule as the pipe service rows.
                        If Optimization.ShowFullCostInfo() = True Then
                            .AddItem("")
                            .InitCellDataStructForRow(.Rows - 1)
                            CurRowIndex = CurRowIndex + 1
                            .TextMatrix(CurRowIndex, 0) = GetCatName(catEnum.catService, False)
                            .RowData(CurRowIndex) = BuildRowID(ObjectTypeArr(TypeIdx), ObjectIdx, catEnum.catService, -9999, "")
                            .IsSubtotal(CurRowIndex) = True
                            .RowOutlineLevel(CurRowIndex) = 2
                            .Cell(CellPropertySettings.flexcpFontBold, CurRowIndex, 0) = True

                            .AddItem("")
                            .InitCellDataStructForRow(.Rows - 1)
                            CurRowIndex = CurRowIndex + 1
                            .TextMatrix(CurRowIndex, 1) = "Units"
                            .TextMatrix(CurRowIndex, 2) = JctObj(ObjectIdx).ServiceUnits
                            .RowData(CurRowIndex) = BuildRowID(ObjectTypeArr(TypeIdx), ObjectIdx, catEnum.catService, -9999, "U")
                            SetGridCellDataInteger(GRD_CostApply, 1, CurRowIndex, 2)
                            .Select(CurRowIndex, 1, CurRowIndex, 1)
                            .DrawRightBorder(CurRowIndex, 1, CurRowIndex, 1, 1)

                            .AddItem("")
                            .InitCellDataStructForRow(.Rows - 1)
                            CurRowIndex = CurRowIndex + 1
                            .TextMatrix(CurRowIndex, 1) = "Start"
                            If JctObj(ObjectIdx).ServiceStart > -9999 Then
                                .TextMatrix(CurRowIndex, 2) = CStr(JctObj(ObjectIdx).ServiceStart)
                            Else
                                .TextMatrix(CurRowIndex, 2) = ""
                            End If
                            .RowData(CurRowIndex) = BuildRowID(ObjectTypeArr(TypeIdx), ObjectIdx, catEnum.catService, -9999, "S")
                            SetGridCellDataInteger(GRD_CostApply, 3, CurRowIndex, 2)
                            .Cell(CellPropertySettings.flexcpAlignment, CurRowIndex, 2) = AlignmentSettings.flexAlignLeftBottom
                            .Select(CurRowIndex, 1, CurRowIndex, 1)
                            .DrawRightBorder(CurRowIndex, 1, CurRowIndex, 1, 1)

                            .AddItem("")
                            .InitCellDataStructForRow(.Rows - 1)
                            CurRowIndex = CurRowIndex + 1
                            .TextMatrix(CurRowIndex, 1) = "End"
                            If JctObj(ObjectIdx).ServiceEnd > -9999 Then
                                .TextMatrix(CurRowIndex, 2) = CStr(JctObj(ObjectIdx).ServiceEnd)
                            Else
                                .TextMatrix(CurRowIndex, 2) = ""
                            End If
                            .RowData(CurRowIndex) = BuildRowID(ObjectTypeArr(TypeIdx), ObjectIdx, catEnum.catService, -9999, "E")
                            SetGridCellDataInteger(GRD_CostApply, 3, CurRowIndex, 2)
                            .Cell(CellPropertySettings.flexcpAlignment, CurRowIndex, 2) = AlignmentSettings.flexAlignLeftBottom
                            .Select(CurRowIndex, 1, CurRowIndex, 1)
                            .DrawRightBorder(CurRowIndex, 1, CurRowIndex, 1, 1)
                        End If
                    Next CurRow

                Next TypeIdx
            End If 'need to load and show jct data

            ' A range set shows one set only, using mvarFormObjIndex as its index into
            ' PipeSizeRange. It draws from the pipe DB list, which is loaded again here because
            ' the pipe section above may not have run.
            If mvarFormObjType = objtypesEnum.objtypePipeRangeSet Then
                LoadCostDBs(objtypesEnum.objtypePipe)

                CurrentRow = 1
                LastRow = 1
                ReDim ObjectIndexArr(1)  'one range set to show
                ObjectIndexArr(1) = mvarFormObjIndex

                .AddItem("")
                .InitCellDataStructForRow(.Rows - 1)
                CurRowIndex = CurRowIndex + 1
                ' Every range-set row passes -1 as the first key field. The heading uses -1 for
                ' the object index as well, and the set row uses the set's index.
                .TextMatrix(CurRowIndex, 0) = "Common Size Group"
                .RowData(CurRowIndex) = BuildRowID(-1, -1,
                                                    catEnum.catNone, -9999, "")
                .IsSubtotal(CurRowIndex) = True
                .RowOutlineLevel(CurRowIndex) = 0
                .Cell(CellPropertySettings.flexcpBackColor, CurRowIndex, 0, CurRowIndex, .Cols - 1) = System.Drawing.Color.Yellow
                .Cell(CellPropertySettings.flexcpFontBold, CurRowIndex, 0) = True

                For CurRow = CurrentRow To LastRow
                    ObjectIdx = ObjectIndexArr(CurRow)
                    .AddItem("")
                    .InitCellDataStructForRow(.Rows - 1)
                    CurRowIndex = CurRowIndex + 1
                    ' The set row shows only the set's Name; no number, type text or Cost Report
                    ' suffix is added.
                    .TextMatrix(CurRowIndex, 0) = PipeSizeRange(ObjectIdx).Name
                    .RowData(CurRowIndex) = BuildRowID(-1, ObjectIdx, catEnum.catNone, -9999, "")
                    .IsSubtotal(CurRowIndex) = True
                    .RowOutlineLevel(CurRowIndex) = 1
                    .Cell(CellPropertySettings.flexcpBackColor, CurRowIndex, 0, CurRowIndex, .Cols - 1) = System.Drawing.SystemColors.Control
                    .Cell(CellPropertySettings.flexcpFontBold, CurRowIndex, 0) = True

                    .Select(CurRowIndex, 0, CurRowIndex, .Cols - 1)
                    .DrawTopBorder(CurRowIndex, 0, CurRowIndex, .Cols - 1, 1)
                    .AddItem("")
                    .InitCellDataStructForRow(.Rows - 1)
                    CurRowIndex = CurRowIndex + 1
                    .TextMatrix(CurRowIndex, 0) = GetCatName(catEnum.catCostDBs, False)
                    ' A range set gets only the Cost DBs category, with no multiplier or service
                    ' rows.
                    .RowData(CurRowIndex) = BuildRowID(-1, ObjectIdx, catEnum.catCostDBs, -9999, "")
                    .IsSubtotal(CurRowIndex) = True
                    .RowOutlineLevel(CurRowIndex) = 2
                    .Cell(CellPropertySettings.flexcpFontBold, CurRowIndex, 0) = True
                    ' Selection state comes from IsRangeSetAllCostDBsSelected and
                    ' IsRangeSetCostDBUsed keyed by the set index, and no RemoveDisconnectedDBs
                    ' call comes before them.
                    AllDBsSelected = IsRangeSetAllCostDBsSelected(ObjectIdx)

                    .AddItem("")
                    .InitCellDataStructForRow(.Rows - 1)
                    CurRowIndex = CurRowIndex + 1
                    .TextMatrix(CurRowIndex, 1) = "All Connected Databases"
                    .RowData(CurRowIndex) = BuildRowID(-1, ObjectIdx,
                                                    catEnum.catCostDBs, -9999, "A")
                    .RowOutlineLevel(CurRowIndex) = 3

                    If AllDBsSelected = True Then
                        SetGridCellDataInteger(GRD_CostApply,
                                -3,
                                CurRowIndex, 1)
                        .Cell(CellPropertySettings.flexcpPicture, CurRowIndex, 1) =
                            IMG_OptSelected.Image
                    Else
                        SetGridCellDataInteger(GRD_CostApply,
                                -2,
                                CurRowIndex, 1)
                        .Cell(CellPropertySettings.flexcpPicture, CurRowIndex, 1) =
                            IMG_OptUnSelected.Image
                    End If
                    .Cell(CellPropertySettings.flexcpPictureAlignment, CurRowIndex, 1) =
                        AlignmentSettings.flexAlignLeftCenter

                    .AddItem("")
                    .InitCellDataStructForRow(.Rows - 1)
                    CurRowIndex = CurRowIndex + 1
                    .TextMatrix(CurRowIndex, 1) = "Selected Databases"
                    .RowData(CurRowIndex) = BuildRowID(-1, ObjectIdx,
                                                    catEnum.catCostDBs, -9999, "S")
                    .IsSubtotal(CurRowIndex) = True
                    .RowOutlineLevel(CurRowIndex) = 3

                    ' The Selected row follows the same -4/-5 pairing and image swap as for pipes
                    ' and junctions.
                    If AllDBsSelected = True Then
                        SetGridCellDataInteger(GRD_CostApply,
                                -4,
                                CurRowIndex, 1)
                        .Cell(CellPropertySettings.flexcpPicture, CurRowIndex, 1) =
                            IMG_OptUnSelected.Image
                    Else
                        SetGridCellDataInteger(GRD_CostApply,
                                -5,
                                CurRowIndex, 1)
                        .Cell(CellPropertySettings.flexcpPicture, CurRowIndex, 1) =
                            IMG_OptSelected.Image
                    End If
                    .Cell(CellPropertySettings.flexcpPictureAlignment, CurRowIndex, 1) =
                        AlignmentSettings.flexAlignLeftCenter

                    RowIdx = CurRowIndex
                    ' These DB rows use the same check-box, -1 tag and collapse rules as the pipe
                    ' section, over the same pipe DB list.
                    For CostDBIdx = 1 To mvarNumPipeCostDBs
                        .AddItem("")
                        ' Here the counter is increased before InitCellDataStructForRow, the
                        ' reverse of every other block. The result is the same, because that call
                        ' is given .Rows - 1 rather than CurRowIndex.
                        CurRowIndex = CurRowIndex + 1
                        .InitCellDataStructForRow(.Rows - 1)

                        .TextMatrix(CurRowIndex, 1) = "  " & mvarPipeCostDBs(CostDBIdx)
                        .RowData(CurRowIndex) = BuildRowID(-1, ObjectIdx,
                                                            catEnum.catCostDBs,
                                                            CostDBIdx, "")
                        .RowOutlineLevel(CurRowIndex) = 4

                        If AllDBsSelected = True Then
                            .Cell(CellPropertySettings.flexcpChecked, CurRowIndex, 1) = CellCheckedSettings.flexUnchecked
                        ElseIf IsRangeSetCostDBUsed(ObjectIdx, mvarPipeCostDBs(CostDBIdx)) = True Then
                            .Cell(CellPropertySettings.flexcpChecked, CurRowIndex, 1) = CellCheckedSettings.flexChecked
                        Else
                            .Cell(CellPropertySettings.flexcpChecked, CurRowIndex, 1) = CellCheckedSettings.flexUnchecked
                        End If

                        SetGridCellDataInteger(GRD_CostApply,
                                                -1,
                                                CurRowIndex, 1)
                        If AllDBsSelected = True Then
                            .IsCollapsed(CurRowIndex) = True
                        End If
                    Next CostDBIdx
                Next CurRow
            End If 'are showing the cost DBs for a pipe size range set

            ' The grid is shown only after every section has been built, and with EXE_Mode error
            ' skipping this line still runs after a failure.
            .Visible = True
        End With 'GRD_CostApply

        ' Restoring the saved cursor ends the wait cursor set at the start.
        Cursor.Current = SaveCursor
    End Sub
#End Region 'Drawing, Filling, and Formatting Grids
#End Region 'Methods

End Class
