' Rebuilds the design-requirement application grid for one kind of object (pipes, pumps, CVs or
' junctions), with one row per object and one column per constraint set after the label column or
' columns. Pipes are arranged under collapsible header rows: one header per common-size group,
' plus a "Not in Group" header for leftover pipes, and each section is sorted by pipe tag. Pumps,
' CVs and junctions are listed flat, in the order the fill routine returns them. A merged, tinted,
' italic "*Dependent Design Case" label row goes before the first flagged object, once per pipe
' section and once for a whole pump, CV or junction list. After the rows are built, the headers,
' checkboxes, header formatting and grid lines are applied in that order.
#Region " Imports statements "

Imports System.Drawing.Color
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic

#End Region

Partial Class SizingDesignRequirementsUC
    Inherits System.Windows.Forms.UserControl

#Region " MAIN GRID ROUTINES "

    ''' <summary>
    ''' LocalObjectType is passed ByRef but is only read here. Throughout, StartPoint is the index
    ''' of the last row added. It starts at 0 (the header row) and is incremented right after every
    ''' AddItem, so it always equals DReqGrid.Rows - 1, and the two are used interchangeably when
    ''' formatting the new row.
    ''' </summary>
    Private Sub LoadObjectsIntoDRApplicationGridAndSelect(ByRef LocalObjectType As constraintTypeEnum)

        Dim PipeList() As Integer
        Dim PipeTagList() As Integer
        Dim PTList() As Integer
        Dim JctList() As Integer

        ' These two arrays get upper bound MaxPipeIndex, so slots 1 to MaxPipeIndex line up with
        ' pipe indices and slot 0 is never filled. Only the pipe case uses them.
        ReDim PipeTagList(MaxPipeIndex)
        ReDim PTList(MaxPipeIndex)

        Dim StartPoint As Integer
        Dim DReqGrid As RenveviaGrid
        Dim RowIndex As Integer
        Dim RowIndex2 As Integer
        Dim GroupNumber As Integer
        Dim StartSubtotalRow As Integer
        Dim PipeCount As Integer
        Dim JctNumber As Integer
        Dim JctCount As Integer
        Dim JctStartPoint As Integer
        Dim NumObjects As Integer
        Dim FirstRow As Integer
        Dim GroupTagList() As Integer
        Dim PipeIndices() As Integer
        Dim PipesChecked() As Boolean
        Dim PipesLeft As Boolean
        Dim ColIndex As Integer
        Dim FirstPass As Boolean
        Dim bFirstJunctionPass As Boolean
        Dim rgDDC As C1.Win.C1FlexGrid.CellRange
        Dim rgDDC2 As C1.Win.C1FlexGrid.CellRange
        Dim rgDDC3 As C1.Win.C1FlexGrid.CellRange
        Dim rgDDC4 As C1.Win.C1FlexGrid.CellRange
        Dim rgDDC5 As C1.Win.C1FlexGrid.CellRange

        Select Case LocalObjectType

            Case constraintTypeEnum.constraintPipes

                ' With no pipes the sort is skipped, and every later loop from 1 to MaxPipeIndex
                ' runs zero times.
                If MaxPipeIndex > 0 Then

                    'Fill the PipeTagList array with tags so we can sort by pipe tag. 
                    'This is used to find group membership later. 

                    For RowIndex = 1 To MaxPipeIndex

                        ' Each pipe's tag number is paired with its own index, so after sorting
                        ' PTList holds pipe indices in ascending tag order.
                        PipeTagList(RowIndex) = PipeObj(RowIndex).Number
                        PTList(RowIndex) = RowIndex

                    Next

                    ' Sorts PipeTagList and carries PTList along with it. Example: pipes at
                    ' indices 1, 2 and 3 with tags 30, 10 and 20 leave PTList as 2, 3, 1, so the
                    ' Not in Group section later lists tag 10, then 20, then 30.
                    CommonSort.Sort_Integer_Array_With_IntegerData(PipeTagList, PTList, MaxPipeIndex)

                End If

                ' PipesChecked records each pipe index once it has a row, so the Not in Group pass
                ' can pick up only the pipes no common-size group placed. GroupTagList and
                ' PipeIndices are re-dimensioned again for each group below.
                ReDim PipesChecked(MaxPipeIndex)
                ReDim GroupTagList(MaxPipeIndex)
                ReDim PipeIndices(MaxPipeIndex)

                DReqGrid = GRD_DesignReqApplication
                ' The grid stays hidden while it is rebuilt and is shown again only after sizing
                ' at the end of the case.
                DReqGrid.Visible = False
                DReqGrid.Clear()
                ' Rows and columns are reset to the bare header before InitRenveviaGrid. The
                ' real column count is set once the number of constraint sets is known.
                DReqGrid.Cols = 1
                DReqGrid.Rows = 1

                DReqGrid.FixedCols = 0
                DReqGrid.FixedRows = 1
                DReqGrid.AllowDragging = AllowDraggingEnum.None
                ' Free merging joins adjacent cells holding the same content in rows flagged with
                ' MergeRow. This is how the blanked constraint cells of a label row become one
                ' band.
                DReqGrid.MergeCells = MergeSettings.flexMergeFree
                DReqGrid.AllowSorting = AllowSortingEnum.None
                DReqGrid.InitRenveviaGrid(Me.Name)
                FirstRow = 1

                PipeCount = MaxPipeIndex
                ReDim PipeList(MaxPipeIndex)

                Call FillPipeArray(ObjSelectEnum.ObjSelectAll, PipeList, NumObjects, True)

                StartPoint = 0 'index, not necessarily PipeTag

                ' One column per pipe constraint set, plus column 0 for the pipe label. With zero
                ' sets the grid has only column 0, which is why the label-row clearing below
                ' checks Cols > 1.
                DReqGrid.Cols = Optimization.PipeConstraints.NumConstraintSets + 1

                ' StartPoint is still 0 here, so this bolds the header row across every column.
                DReqGrid.Cell(CellPropertySettings.flexcpFontBold, StartPoint, 0, StartPoint, DReqGrid.Cols - 1) = True

                ' Groups are visited in workspace order, and only common-size groups produce a
                ' section. Pipes that belong only to other group types therefore fall through to
                ' Not in Group.
                For GroupNumber = 1 To WkspGroups.NumGroups

                    ' FirstPass is reset for each group, so every common-size group can get its
                    ' own dependent-design-case label row.
                    FirstPass = True
                    If (WkspGroups(GroupNumber).GroupType = CGroup.grouptypeEnum.grouptypeCommonSize) Then

                        DReqGrid.AddItem("")
                        ' Every AddItem in this method is followed at once by
                        ' InitCellDataStructForRow for the new last row, before any cell of that
                        ' row is written.
                        DReqGrid.InitCellDataStructForRow(DReqGrid.Rows - 1)
                        StartPoint += 1
                        StartSubtotalRow = StartPoint
                        ' Header rows are marked as subtotals at outline level -1 with RowData 0.
                        ' Pipe rows beneath them use level 1, so the outline bar set later can
                        ' expand or collapse each group.
                        DReqGrid.IsSubtotal(StartPoint) = True
                        DReqGrid.RowOutlineLevel(StartPoint) = -1
                        DReqGrid.Cell(CellPropertySettings.flexcpText, StartPoint, 0) = "        " & WkspGroups(GroupNumber).GroupName
                        DReqGrid.RowData(StartPoint) = 0
                        SetGridCellBold(GRD_DesignReqApplication, True, DReqGrid.Rows - 1, 0)

                        SetGridCellAlignment(GRD_DesignReqApplication, TextAlignEnum.LeftCenter, DReqGrid.Rows - 1, 0)

                        DReqGrid.Cell(CellPropertySettings.flexcpFontBold, StartPoint, 0, StartPoint, DReqGrid.Cols - 1) = True

                        If WkspGroups(GroupNumber).NumPipes() <> 0 Then

                            ' The group's own tag and index arrays are sized to its pipe count,
                            ' and slot 0 is unused. Step 2 then sorts the indices by tag exactly
                            ' as the whole-model sort does.
                            ReDim GroupTagList(WkspGroups(GroupNumber).NumPipes)
                            ReDim PipeIndices(WkspGroups(GroupNumber).NumPipes)

                            'Step 1: Fill arrays with info.
                            For RowIndex = 1 To WkspGroups(GroupNumber).NumPipes

                                GroupTagList(RowIndex) = WkspGroups(GroupNumber).PipeTag(RowIndex)
                                PipeIndices(RowIndex) = WkspGroups(GroupNumber).PipeIndex(RowIndex)

                            Next

                            'step 2: Sort the tag list, involving the indices in the sort.
                            CommonSort.Sort_Integer_Array_With_IntegerData(GroupTagList, PipeIndices, WkspGroups(GroupNumber).NumPipes)

                            ' Walks the group's pipes in ascending tag order. RowIndex2 is the
                            ' pipe's index into PipeObj, not its tag.
                            For RowIndex = 1 To WkspGroups(GroupNumber).NumPipes

                                RowIndex2 = PipeIndices(RowIndex)
                                ' A pipe in more than one common-size group still gets a row under
                                ' each of them. This flag only keeps it out of the Not in Group
                                ' section.
                                PipesChecked(RowIndex2) = True
                                DReqGrid.AddItem("")
                                DReqGrid.InitCellDataStructForRow(DReqGrid.Rows - 1)
                                StartPoint += 1
                                DReqGrid.IsSubtotal(StartPoint) = False
                                DReqGrid.RowOutlineLevel(StartPoint) = 1

                                ' Only the first pipe in this group with OptimizeFlag 1 gets a
                                ' label row. Later flagged pipes in the same group are listed as
                                ' plain rows.
                                If (PipeObj(RowIndex2).OptimizeFlag = 1 And FirstPass = True) Then

                                    FirstPass = False
                                    ' The row just added becomes the label row, and the pipe
                                    ' itself goes on a second row added below. This branch
                                    ' therefore adds two rows for one pipe.
                                    DReqGrid.MergeRow(StartPoint) = True
                                    DReqGrid.TextMatrix(StartPoint, 0) = "         *Dependent Design Case"

                                    rgDDC = New C1.Win.C1FlexGrid.CellRange
                                    ' The range covers the constraint columns of the label row.
                                    ' Setting them all to the same empty value lets free merging
                                    ' draw them as one band beside the label. The value is
                                    ' assigned only when at least one constraint column exists.
                                    rgDDC = GRD_DesignReqApplication.GetCellRange(StartPoint, 1, StartPoint, DReqGrid.Cols - 1)
                                    If DReqGrid.Cols > 1 Then rgDDC.Data = ""

                                    ' The label row is tinted across all columns with a
                                    ' twice-lightened common-size-group colour. Label rows in the
                                    ' other sections use the lightened Not in Group colour
                                    ' instead.
                                    SetGridCellColor(GRD_DesignReqApplication, ControlPaint.LightLight(ControlPaint.Light(SizingPrefs.SizingColors(sizingColorsEnum.sizingColorCSG))), StartPoint, 0, StartPoint, DReqGrid.Cols - 1)
                                    SetGridCellDataString(GRD_DesignReqApplication, "DDC", StartPoint, 0)
                                    ' The label row gets RowData 0 like a header, and its data
                                    ' string is "DDC", not "No Pipe". The collapse pass below
                                    ' therefore collapses it too.
                                    DReqGrid.RowData(StartPoint) = 0
                                    SetGridCellAlignment(GRD_DesignReqApplication, TextAlignEnum.LeftCenter, DReqGrid.Rows - 1, 0)
                                    SetGridCellItalic(GRD_DesignReqApplication, True, StartPoint, 0)

                                    DReqGrid.AddItem("")
                                    DReqGrid.InitCellDataStructForRow(DReqGrid.Rows - 1)
                                    StartPoint += 1
                                    DReqGrid.IsSubtotal(StartPoint) = False
                                    DReqGrid.RowOutlineLevel(StartPoint) = 1
                                    DReqGrid.Cell(CellPropertySettings.flexcpText, StartPoint, 0) = "        " & PipeObj(RowIndex2).NumberAndName(True, 1)

                                Else

                                    DReqGrid.Cell(CellPropertySettings.flexcpText, StartPoint, 0) = "        " & PipeObj(RowIndex2).NumberAndName(True, 1)

                                End If

                                ' In both branches StartPoint now points at the pipe's own row.
                                ' RowData holds the pipe index only there, never on the label row.
                                DReqGrid.RowData(StartPoint) = RowIndex2
                                SetGridCellAlignment(GRD_DesignReqApplication, TextAlignEnum.LeftCenter, DReqGrid.Rows - 1, 0)

                            Next

                        Else

                            ' An empty common-size group gets a single child row reading "No pipes
                            ' in group". The row is hidden and given RowData -1, which keeps it
                            ' out of both the pipe rows and the collapse pass.
                            DReqGrid.AddItem("")
                            DReqGrid.InitCellDataStructForRow(DReqGrid.Rows - 1)
                            StartPoint += 1
                            DReqGrid.IsSubtotal(StartPoint) = False
                            DReqGrid.Cell(CellPropertySettings.flexcpText, StartPoint, 0) = "        No pipes in group"
                            DReqGrid.RowData(StartPoint) = -1
                            DReqGrid.RowHidden(StartPoint) = True
                            ' StartPoint - 1 is the group's header row. It is tagged "No Pipe" and
                            ' its constraint cells are hatched, and that tag stops the collapse
                            ' pass from collapsing it.
                            SetGridCellDataString(GRD_DesignReqApplication, "No Pipe", StartPoint - 1, 0)

                            For ColIndex = 1 To DReqGrid.Cols - 1
                                SetGridHatchForeColor(GRD_DesignReqApplication, Black, StartPoint - 1, ColIndex)
                                SetGridHatchStyle(GRD_DesignReqApplication, Drawing.Drawing2D.HatchStyle.LightDownwardDiagonal, StartPoint - 1, ColIndex)
                            Next

                            ' The placeholder row is explicitly un-bolded and left-aligned, even
                            ' though it stays hidden.
                            SetGridCellBold(GRD_DesignReqApplication, False, DReqGrid.Rows - 1, 0)
                            SetGridCellAlignment(GRD_DesignReqApplication, TextAlignEnum.LeftCenter, DReqGrid.Rows - 1, 0)

                        End If

                    End If

                Next

                ' The Not in Group section is added only if at least one pipe was left unplaced.
                ' If every pipe already has a row, no empty header appears.
                PipesLeft = False

                For RowIndex2 = 1 To MaxPipeIndex

                    If PipesChecked(RowIndex2) = False Then

                        PipesLeft = True
                        Exit For

                    End If

                Next

                If PipesLeft Then

                    DReqGrid.AddItem("")
                    DReqGrid.InitCellDataStructForRow(DReqGrid.Rows - 1)
                    StartPoint += 1
                    StartSubtotalRow = StartPoint
                    DReqGrid.IsSubtotal(StartPoint) = True
                    DReqGrid.RowOutlineLevel(StartPoint) = -1
                    ' The Not in Group header mirrors a group header: it is a bold subtotal row at
                    ' level -1 with RowData 0.
                    DReqGrid.Cell(CellPropertySettings.flexcpText, StartPoint, 0) = "        " & "Not in Group"
                    DReqGrid.Cell(CellPropertySettings.flexcpFontBold, StartPoint, 0, StartPoint, DReqGrid.Cols - 1) = True

                    DReqGrid.RowData(StartPoint) = 0
                    SetGridCellBold(GRD_DesignReqApplication, True, DReqGrid.Rows - 1, 0)
                    SetGridCellAlignment(GRD_DesignReqApplication, TextAlignEnum.LeftCenter, DReqGrid.Rows - 1, 0)
                    ' FirstPass is reset so the ungrouped section can get its own
                    ' dependent-design-case label row.
                    FirstPass = True
                    ' Walking PTList, rather than indices 1 to MaxPipeIndex, lists the leftover
                    ' pipes in ascending tag order (see the example at the sort above).
                    For RowIndex = 1 To MaxPipeIndex

                        RowIndex2 = PTList(RowIndex)

                        If PipesChecked(RowIndex2) = False Then

                            PipesChecked(RowIndex2) = True
                            DReqGrid.AddItem("")
                            DReqGrid.InitCellDataStructForRow(DReqGrid.Rows - 1)
                            StartPoint += 1
                            ' Same two-row pattern as in the group section: the first flagged
                            ' leftover pipe gets a label row, then a row of its own carrying its
                            ' index.
                            If (PipeObj(RowIndex2).OptimizeFlag = 1 And FirstPass = True) Then

                                FirstPass = False
                                DReqGrid.MergeRow(StartPoint) = True
                                DReqGrid.TextMatrix(StartPoint, 0) = "         *Dependent Design Case"

                                rgDDC2 = New C1.Win.C1FlexGrid.CellRange
                                rgDDC2 = GRD_DesignReqApplication.GetCellRange(StartPoint, 1, StartPoint, DReqGrid.Cols - 1)
                                If DReqGrid.Cols > 1 Then rgDDC2.Data = ""
                                ' Label rows here use the Not in Group colour, lightened the same
                                ' way as in the group sections.
                                SetGridCellColor(GRD_DesignReqApplication, ControlPaint.LightLight(ControlPaint.Light(SizingPrefs.SizingColors(sizingColorsEnum.sizingColorNotInGroup))), StartPoint, 0, StartPoint, DReqGrid.Cols - 1)
                                SetGridCellDataString(GRD_DesignReqApplication, "DDC", StartPoint, 0)
                                DReqGrid.RowData(StartPoint) = 0
                                SetGridCellAlignment(GRD_DesignReqApplication, TextAlignEnum.LeftCenter, DReqGrid.Rows - 1, 0)

                                SetGridCellItalic(GRD_DesignReqApplication, True, StartPoint, 0)
                                DReqGrid.AddItem("")
                                DReqGrid.InitCellDataStructForRow(DReqGrid.Rows - 1)
                                StartPoint += 1

                                DReqGrid.IsSubtotal(StartPoint) = False
                                DReqGrid.RowOutlineLevel(StartPoint) = 1
                                DReqGrid.Cell(CellPropertySettings.flexcpText, StartPoint, 0) = "        " & PipeObj(RowIndex2).NumberAndName(True, 1)

                                DReqGrid.RowData(StartPoint) = RowIndex2
                                SetGridCellAlignment(GRD_DesignReqApplication, TextAlignEnum.LeftCenter, DReqGrid.Rows - 1, 0)
                            Else

                                ' An ordinary leftover pipe gets a single level-1 row under the
                                ' Not in Group header.
                                DReqGrid.IsSubtotal(StartPoint) = False
                                DReqGrid.RowOutlineLevel(StartPoint) = 1

                                DReqGrid.Cell(CellPropertySettings.flexcpText, StartPoint, 0) = "        " & PipeObj(RowIndex2).NumberAndName(True, 1)
                                DReqGrid.RowData(StartPoint) = RowIndex2
                                SetGridCellAlignment(GRD_DesignReqApplication, TextAlignEnum.LeftCenter, DReqGrid.Rows - 1, 0)

                            End If

                        End If

                    Next

                End If

                ' Colouring runs once all rows exist, before the collapse pass and the outline
                ' settings below.
                Call SetDRApplicationGridColors()

                ' Every row with RowData 0 is collapsed: group headers, the Not in Group header
                ' and label rows alike. Exceptions are rows whose column-0 data string is "No
                ' Pipe", or whose text is exactly "Pipes Sized Independently". Example: a group
                ' with pipes starts collapsed, while an empty group's header stays expanded over
                ' its hidden placeholder.
                For RowIndex = 1 To DReqGrid.Rows - 1

                    If ((DReqGrid.RowData(RowIndex) = 0) And (DReqGrid.TextMatrix(RowIndex, 0) <> "Pipes Sized Independently")) Then

                        Dim sDataString As String

                        sDataString = GetGridCellDataString(GRD_DesignReqApplication, RowIndex, 0)

                        If (sDataString <> "No Pipe") Then

                            DReqGrid.IsCollapsed(RowIndex) = True

                        End If

                    End If

                Next

                DReqGrid.GridLines = GridStyleSettings.flexGridFlatHorz
                ' Column 0 carries the outline tree, and the symbol bar lets each header row be
                ' expanded or collapsed.
                DReqGrid.OutlineCol = 0
                DReqGrid.OutlineBar = OutlineBarSettings.flexOutlineBarSymbols
                ' In every column the header cell is centred and the data cells are aligned
                ' left-bottom.
                For ColIndex = 0 To DReqGrid.Cols - 1
                    DReqGrid.FixedAlignment(ColIndex) = AlignmentSettings.flexAlignCenterCenter
                    DReqGrid.ColAlignment(ColIndex) = AlignmentSettings.flexAlignLeftBottom
                Next

                SizeGridGeneric(GRD_DesignReqApplication, 10, 0)
                DReqGrid.Visible = True
                ' Only the local reference is dropped here; the control is still held by
                ' GRD_DesignReqApplication.
                DReqGrid = Nothing

            ' Pumps are listed flat, one row per pump returned by FillJctArray with ObjPump, with
            ' no grouping or outline levels.
            Case constraintTypeEnum.constraintPumps

                DReqGrid = GRD_DesignReqApplication
                DReqGrid.Visible = False
                DReqGrid.Clear()
                DReqGrid.FixedCols = 0 'Required for header coloring routine.
                DReqGrid.FixedRows = 1
                DReqGrid.Cols = 1
                DReqGrid.Rows = 1
                DReqGrid.AllowDragging = AllowDraggingEnum.None
                DReqGrid.MergeCells = MergeSettings.flexMergeFree
                DReqGrid.AllowSorting = AllowSortingEnum.None
                DReqGrid.InitRenveviaGrid(Me.Name)
                FirstRow = 1
                ReDim JctList(MaxJctIndex)
                ' JctList is sized for every junction. The loop below visits only the first
                ' NumObjects entries that FillJctArray filled.
                Call FillJctArray(ObjSelectEnum.ObjSelectAll, JctList, NumObjects, True, , ObjTypEnum.ObjPump)
                JctCount = NumObjects
                StartPoint = 0

                ' One column per pump constraint set, plus the label column.
                DReqGrid.Cols = Optimization.PumpConstraints.NumConstraintSets + 1

                DReqGrid.Cell(CellPropertySettings.flexcpFontBold, StartPoint, 0, StartPoint, DReqGrid.Cols - 1) = True

                ' bFirstJunctionPass is set once, before the loop, so at most one label row
                ' appears in the whole pump list.
                bFirstJunctionPass = True
                For JctStartPoint = FirstRow To JctCount
                    JctNumber = JctList(JctStartPoint)
                    DReqGrid.AddItem("")
                    DReqGrid.InitCellDataStructForRow(DReqGrid.Rows - 1)
                    StartPoint += 1

                    If (JctObj(JctNumber).SpecificJunctionType.optimizeflag = GlobalMod.optlevelEnum.optlevelDependentDesignCase) And bFirstJunctionPass = True Then

                        bFirstJunctionPass = False 'set not to find another dependent design case
                        DReqGrid.MergeRow(StartPoint) = True
                        DReqGrid.TextMatrix(StartPoint, 0) = "  *Dependent Design Case"

                        ' Unlike the pipe case, the range is built and cleared only when
                        ' constraint columns exist. With zero sets the label row is just column 0.
                        rgDDC3 = New C1.Win.C1FlexGrid.CellRange
                        If DReqGrid.Cols > 1 Then
                            rgDDC3 = GRD_DesignReqApplication.GetCellRange(StartPoint, 1, StartPoint, DReqGrid.Cols - 1)
                            rgDDC3.Data = ""
                        End If

                        SetGridCellColor(GRD_DesignReqApplication, ControlPaint.LightLight(ControlPaint.Light(SizingPrefs.SizingColors(sizingColorsEnum.sizingColorNotInGroup))), StartPoint, 0, StartPoint, DReqGrid.Cols - 1)
                        SetGridCellDataString(GRD_DesignReqApplication, "DDC", StartPoint, 0)
                        DReqGrid.RowData(StartPoint) = 0
                        SetGridCellAlignment(GRD_DesignReqApplication, TextAlignEnum.LeftCenter, DReqGrid.Rows - 1, 0)
                        SetGridCellItalic(GRD_DesignReqApplication, True, StartPoint, 0)

                        DReqGrid.AddItem("")
                        DReqGrid.InitCellDataStructForRow(DReqGrid.Rows - 1)
                        StartPoint += 1
                        ' The pump's own row goes beneath the label row, with RowData set to its
                        ' junction index. Pump rows are bolded across all columns, and column 0
                        ' gets the system control colour.
                        DReqGrid.Cell(CellPropertySettings.flexcpText, StartPoint, 0) = (JctObj(JctNumber)).NumberAndName(True, 1)
                        DReqGrid.RowData(StartPoint) = JctNumber
                        DReqGrid.Cell(CellPropertySettings.flexcpFontBold, StartPoint, 0, StartPoint, DReqGrid.Cols - 1) = True

                        SetGridCellColor(GRD_DesignReqApplication, SystemColors.Control, StartPoint, 0)
                        SetGridCellAlignment(GRD_DesignReqApplication, TextAlignEnum.LeftCenter, DReqGrid.Rows - 1, 0)

                    Else

                        DReqGrid.Cell(CellPropertySettings.flexcpText, StartPoint, 0) = (JctObj(JctNumber)).NumberAndName(True, 1)
                        DReqGrid.RowData(StartPoint) = JctNumber
                        DReqGrid.Cell(CellPropertySettings.flexcpFontBold, StartPoint, 0, StartPoint, DReqGrid.Cols - 1) = True
                        SetGridCellColor(GRD_DesignReqApplication, SystemColors.Control, StartPoint, 0)
                        SetGridCellAlignment(GRD_DesignReqApplication, TextAlignEnum.LeftCenter, DReqGrid.Rows - 1, 0)

                    End If

                Next

                For ColIndex = 0 To DReqGrid.Cols - 1
                    DReqGrid.FixedAlignment(ColIndex) = AlignmentSettings.flexAlignCenterCenter
                    DReqGrid.ColAlignment(ColIndex) = AlignmentSettings.flexAlignLeftBottom
                Next

                SizeGridGeneric(GRD_DesignReqApplication, 10, 0)
                DReqGrid.Visible = True
                DReqGrid = Nothing

            ' CVs follow the same flat layout as pumps, using ObjCV and the CV constraint sets.
            ' Unlike pump rows, CV rows are not bolded.
            Case constraintTypeEnum.constraintCVs

                DReqGrid = GRD_DesignReqApplication
                DReqGrid.Visible = False
                DReqGrid.FixedCols = 0 'Required for header coloring routine.
                DReqGrid.MergeCells = MergeSettings.flexMergeFree
                DReqGrid.FixedRows = 1
                DReqGrid.Clear()
                DReqGrid.Cols = 1
                DReqGrid.Rows = 1
                DReqGrid.AllowDragging = AllowDraggingEnum.None
                DReqGrid.InitRenveviaGrid(Me.Name)

                FirstRow = 1
                ReDim JctList(MaxJctIndex)
                Call FillJctArray(ObjSelectEnum.ObjSelectAll, JctList, NumObjects, True, , ObjTypEnum.ObjCV)
                JctCount = NumObjects

                StartPoint = 0

                DReqGrid.Cols = Optimization.CVConstraints.NumConstraintSets + 1

                DReqGrid.Cell(CellPropertySettings.flexcpFontBold, StartPoint, 0, StartPoint, DReqGrid.Cols - 1) = True

                bFirstJunctionPass = True

                For JctStartPoint = FirstRow To JctCount
                    JctNumber = JctList(JctStartPoint)
                    DReqGrid.AddItem("")
                    DReqGrid.InitCellDataStructForRow(DReqGrid.Rows - 1)
                    StartPoint += 1

                    If (JctObj(JctNumber).SpecificJunctionType.optimizeflag = GlobalMod.optlevelEnum.optlevelDependentDesignCase) And bFirstJunctionPass = True Then

                        bFirstJunctionPass = False 'set not to find another dependent design case
                        DReqGrid.MergeRow(StartPoint) = True
                        DReqGrid.TextMatrix(StartPoint, 0) = "  *Dependent Design Case"

                        rgDDC4 = New C1.Win.C1FlexGrid.CellRange
                        If DReqGrid.Cols > 1 Then
                            rgDDC4 = GRD_DesignReqApplication.GetCellRange(StartPoint, 1, StartPoint, DReqGrid.Cols - 1)
                            rgDDC4.Data = ""
                        End If

                        SetGridCellColor(GRD_DesignReqApplication, ControlPaint.LightLight(ControlPaint.Light(SizingPrefs.SizingColors(sizingColorsEnum.sizingColorNotInGroup))), StartPoint, 0, StartPoint, DReqGrid.Cols - 1)

                        SetGridCellDataString(GRD_DesignReqApplication, "DDC", StartPoint, 0)
                        DReqGrid.RowData(StartPoint) = 0
                        SetGridCellAlignment(GRD_DesignReqApplication, TextAlignEnum.LeftCenter, DReqGrid.Rows - 1, 0)
                        SetGridCellItalic(GRD_DesignReqApplication, True, StartPoint, 0)

                        DReqGrid.AddItem("")
                        DReqGrid.InitCellDataStructForRow(DReqGrid.Rows - 1)
                        StartPoint += 1
                        DReqGrid.Cell(CellPropertySettings.flexcpText, StartPoint, 0) = (JctObj(JctNumber)).NumberAndName(True, 1)

                        DReqGrid.RowData(StartPoint) = JctNumber
                        SetGridCellAlignment(GRD_DesignReqApplication, TextAlignEnum.LeftCenter, DReqGrid.Rows - 1, 0)

                        SetGridCellColor(GRD_DesignReqApplication, SystemColors.Control, StartPoint, 0)

                    Else

                        DReqGrid.Cell(CellPropertySettings.flexcpText, StartPoint, 0) = (JctObj(JctNumber)).NumberAndName(True, 1)
                        DReqGrid.RowData(StartPoint) = JctNumber
                        SetGridCellAlignment(GRD_DesignReqApplication, TextAlignEnum.LeftCenter, DReqGrid.Rows - 1, 0)

                        SetGridCellColor(GRD_DesignReqApplication, SystemColors.Control, StartPoint, 0)

                    End If

                Next

                For ColIndex = 0 To DReqGrid.Cols - 1
                    DReqGrid.FixedAlignment(ColIndex) = AlignmentSettings.flexAlignCenterCenter
                    DReqGrid.ColAlignment(ColIndex) = AlignmentSettings.flexAlignLeftBottom
                Next

                SizeGridGeneric(GRD_DesignReqApplication, 10, 0)
                DReqGrid.Visible = True
                DReqGrid = Nothing

            ' Junctions use two label columns: column 0 for number and name, and column 1 for the
            ' junction type text. Constraint columns therefore start at column 2.
            Case constraintTypeEnum.constraintJcts

                DReqGrid = GRD_DesignReqApplication
                DReqGrid.Visible = False
                DReqGrid.FixedCols = 0
                DReqGrid.MergeCells = MergeSettings.flexMergeFree
                DReqGrid.FixedRows = 1
                DReqGrid.Clear()
                DReqGrid.Cols = 2
                DReqGrid.Rows = 1
                DReqGrid.AllowDragging = AllowDraggingEnum.None
                DReqGrid.InitRenveviaGrid(Me.Name)
                FirstRow = 1
                ' JctCount is MaxJctIndex here, so the loop visits JctList up to that bound. The
                ' filter below decides which junctions actually get rows.
                JctCount = MaxJctIndex
                ReDim JctList(MaxJctIndex)
                Call FillJctArray(ObjSelectEnum.ObjSelectAll, JctList, NumObjects, True)

                StartPoint = 0

                ' Two label columns plus one per junction constraint set. Cols is always at least
                ' 2, so the label range over columns 0 and 1 below is always valid.
                DReqGrid.Cols = Optimization.JctConstraints.NumConstraintSets + 2

                DReqGrid.Cell(CellPropertySettings.flexcpFontBold, StartPoint, 0, StartPoint, DReqGrid.Cols - 1) = True

                bFirstJunctionPass = True

                For JctStartPoint = FirstRow To JctCount

                    JctNumber = JctList(JctStartPoint)
                    ' Only junctions that use the general constraints are listed. Others add no
                    ' row and do not advance StartPoint.
                    If JctObj(JctNumber).JctUsesGeneralConstraints Then

                        DReqGrid.AddItem("")
                        DReqGrid.InitCellDataStructForRow(DReqGrid.Rows - 1)
                        StartPoint += 1

                        If (JctObj(JctNumber).SpecificJunctionType.optimizeflag = GlobalMod.optlevelEnum.optlevelDependentDesignCase) And bFirstJunctionPass = True Then

                            bFirstJunctionPass = False 'set not to find another dependent design case

                            DReqGrid.MergeRow(StartPoint) = True

                            rgDDC5 = New C1.Win.C1FlexGrid.CellRange
                            ' The label text is written into both columns 0 and 1, so free merging
                            ' joins them into one cell. Columns 2 onward are blanked only when
                            ' constraint columns exist.
                            rgDDC5 = GRD_DesignReqApplication.GetCellRange(StartPoint, 0, StartPoint, 1)
                            rgDDC5.Data = "  *Dependent Design Case"

                            rgDDC5 = GRD_DesignReqApplication.GetCellRange(StartPoint, 2, StartPoint, DReqGrid.Cols - 1)
                            If DReqGrid.Cols > 2 Then rgDDC5.Data = ""

                            SetGridCellColor(GRD_DesignReqApplication, ControlPaint.LightLight(ControlPaint.Light(SizingPrefs.SizingColors(sizingColorsEnum.sizingColorNotInGroup))), StartPoint, 0, StartPoint, DReqGrid.Cols - 1)
                            SetGridCellDataString(GRD_DesignReqApplication, "DDC", StartPoint, 0)
                            DReqGrid.RowData(StartPoint) = 0
                            SetGridCellAlignment(GRD_DesignReqApplication, TextAlignEnum.LeftCenter, DReqGrid.Rows - 1, 0)
                            SetGridCellItalic(GRD_DesignReqApplication, True, StartPoint, 0)

                            DReqGrid.AddItem("")
                            DReqGrid.InitCellDataStructForRow(DReqGrid.Rows - 1)
                            StartPoint += 1
                            DReqGrid.Cell(CellPropertySettings.flexcpText, StartPoint, 0) = (JctObj(JctNumber)).NumberAndName(True, 1)

                            ' Column 1 shows the junction type text. Only column 0 is bold, and
                            ' only columns 0 and 1 get the system control colour.
                            DReqGrid.Cell(CellPropertySettings.flexcpText, StartPoint, 1) = JunctionTypeText(JctObj(JctNumber).JctType)
                            DReqGrid.Cell(CellPropertySettings.flexcpFontBold, StartPoint, 0) = True

                            DReqGrid.RowData(StartPoint) = JctNumber

                            SetGridCellAlignment(GRD_DesignReqApplication, TextAlignEnum.LeftCenter, DReqGrid.Rows - 1, 0)
                            SetGridCellAlignment(GRD_DesignReqApplication, TextAlignEnum.LeftCenter, DReqGrid.Rows - 1, 1)
                            SetGridCellColor(GRD_DesignReqApplication, SystemColors.Control, StartPoint, 0, StartPoint, 1)

                        Else

                            DReqGrid.Cell(CellPropertySettings.flexcpText, StartPoint, 0) = (JctObj(JctNumber)).NumberAndName(True, 1)
                            DReqGrid.Cell(CellPropertySettings.flexcpText, StartPoint, 1) = JunctionTypeText(JctObj(JctNumber).JctType)
                            DReqGrid.Cell(CellPropertySettings.flexcpFontBold, StartPoint, 0) = True
                            DReqGrid.RowData(StartPoint) = JctNumber

                            SetGridCellAlignment(GRD_DesignReqApplication, TextAlignEnum.LeftCenter, DReqGrid.Rows - 1, 0)
                            SetGridCellAlignment(GRD_DesignReqApplication, TextAlignEnum.LeftCenter, DReqGrid.Rows - 1, 1)
                            SetGridCellColor(GRD_DesignReqApplication, SystemColors.Control, StartPoint, 0, StartPoint, 1)

                        End If

                    End If

                Next

                For ColIndex = 0 To DReqGrid.Cols - 1
                    DReqGrid.FixedAlignment(ColIndex) = AlignmentSettings.flexAlignCenterCenter
                    DReqGrid.ColAlignment(ColIndex) = AlignmentSettings.flexAlignLeftBottom
                Next

                SizeGridGeneric(GRD_DesignReqApplication, 10, 0)
                DReqGrid.Visible = True
                DReqGrid = Nothing

        End Select

        ' Runs for every object type, after the chosen case has fixed the final column count.
        UpdateDRApplicationGridHeaders()

        With GRD_DesignReqApplication

            Dim StartIndex As Integer

            ' Checkboxes start after the label columns: column 2 for junctions, column 1
            ' otherwise. Example: 3 junction constraint sets give Cols = 5 and checkboxes in
            ' columns 2 to 4; 3 pump sets give Cols = 4 and checkboxes in columns 1 to 3.
            If LocalObjectType = constraintTypeEnum.constraintJcts Then

                StartIndex = 2

            Else

                StartIndex = 1

            End If

            For ColIndex = StartIndex To .Cols - 1

                ShowHideCheckboxes(ColIndex, True)

            Next

        End With

        ' center column headers
        For ColIndex = 0 To GRD_DesignReqApplication.Cols - 1

            ' Row 0 header cells are centred and bolded after UpdateDRApplicationGridHeaders has
            ' run, for every column including the label columns.
            SetGridCellAlignment(GRD_DesignReqApplication, TextAlignEnum.CenterCenter, 0, ColIndex)
            SetGridCellBold(GRD_DesignReqApplication, True, 0, ColIndex)

        Next

        ' Grid lines are drawn last, once the rows, columns and headers are final, and the object
        ' type is passed through.
        DrawDRApplicationGridLines(LocalObjectType)

    End Sub

#End Region

End Class
