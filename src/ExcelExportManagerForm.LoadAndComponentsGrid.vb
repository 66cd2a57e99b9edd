' Shows and edits a grid of Excel export definitions, one row per item, with the form opened in a
' read-only layout. Load sizes the form from the screen height, attaches combo editors to grid
' columns and disables every editing control, while SetupGridComponent resets the grid to its
' header row. When a cell is edited, BeforeEdit cancels edits to locked cells and SetupEditor
' fills the attached combo from the row's columns to the left: export type, then source, object,
' parameter and units. AfterEdit then checks sheet and cell text, recomputes the ending cell
' through DetermineEndCell and calls ColorExampleGrid. LoadFlag turns off both BeforeEdit and
' SetupEditor, and UserSheetList, FilledRow and FilledCol are form state these handlers share.
Partial Friend Class ExcelExportManagerForm
    Inherits System.Windows.Forms.Form

    'to dynamically resize the splitter control
    Private Property SplitterRatio As Double

    ''' <summary>
    ''' Sets up the read-only layout: fonts and styles, a height chosen from the screen, grid
    ''' editors and column widths, and disabled controls.
    ''' </summary>
    Private Sub ExcelForm_Load(eventSender As Object, eventArgs As EventArgs) Handles MyBase.Load
        'init stuff

        Cursor.Current = System.Windows.Forms.Cursors.Default

        Call CommonControls.SetFonts(Me)
        Call CommonControls.SetFormStyles(Me, 0)

        ' These are starting values; the Select below replaces the height according to the
        ' screen's working area.
        Me.Width = 1024
        Me.Height = 668

        FRM_AboveSplitter.Height = 261
        FRM_SpreadSheetControl.Height = 189
        ' VB's / operator divides as floating point, so the ratio is a fraction and is not cut to
        ' zero by integer division.
        SplitterRatio = FRM_AboveSplitter.Height / (FRM_AboveSplitter.Height + FRM_SpreadSheetControl.Height)

        ' Working area is the screen minus the taskbar; for example 700 gives 668, 900 gives 768
        ' and 1040 gives 1024.
        Select Case CInt(Screen.PrimaryScreen.WorkingArea.Height)
            Case Is <= 768
                Me.Height = 668 'minimum size - leaves room for windows taskbar
            Case 769 To 1024
                Me.Height = 768
            Case Is > 1024
                Me.Height = 1024
        End Select

        ' Centering runs after the final height is set, so the centered position uses the real
        ' size.
        Call Me.CenterToParent()

        Call CommonControls.SizeGridGeneric(GRD_ExportObjs, 10, 0, False, False)
        ' Columns 2 to 6 share one combo and column 7 uses the sheet combo; SetupEditor checks
        ' which object is attached to decide how to fill it, so changing these assignments changes
        ' that branch.
        Me.GRD_ExportObjs.ColumnCollection(2).Editor = CMB_ComponentEditor
        Me.GRD_ExportObjs.ColumnCollection(3).Editor = CMB_ComponentEditor
        Me.GRD_ExportObjs.ColumnCollection(4).Editor = CMB_ComponentEditor
        Me.GRD_ExportObjs.ColumnCollection(5).Editor = CMB_ComponentEditor
        Me.GRD_ExportObjs.ColumnCollection(6).Editor = CMB_ComponentEditor
        Me.GRD_ExportObjs.ColumnCollection(7).Editor = CMB_Sheet
        ' In C1FlexGrid a ComboList of "..." gives the cell an ellipsis button instead of a
        ' drop-down list.
        Me.GRD_ExportObjs.ColumnCollection(13).ComboList = "..."

        Me.GRD_ExportObjs.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.FixedOnly

        ' Three column bands are auto-sized, and only columns 2 to 7 get GRIDCELLPADDING; the same
        ' three calls run again after setup and after each edit.
        Me.GRD_ExportObjs.AutoSizeCols(1, 1, 0)
        Me.GRD_ExportObjs.AutoSizeCols(2, 7, GRIDCELLPADDING)
        Me.GRD_ExportObjs.AutoSizeCols(8, 13, 0)
        Me.StartPosition = FormStartPosition.CenterParent


        ' Read-only layout: OK is hidden, a read-only label takes its exact place, and Cancel is
        ' renamed Close.
        Me.BTN_OK.Visible = False
        Me.LBL_ReadOnly.Width = Me.BTN_OK.Width
        Me.LBL_ReadOnly.Left = Me.BTN_OK.Left
        Me.LBL_ReadOnly.Visible = True
        Me.BTN_New.Enabled = False
        Me.BTN_Advanced.Enabled = False
        Me.BTN_Cancel.Text = "Close"
        Me.BTN_Delete.Enabled = False
        Me.BTN_DeleteAll.Enabled = False
        Me.BTN_Duplicate.Enabled = False
        Me.BTN_ExportNow.Enabled = False
        Me.BTN_MoveVariable_Down.Enabled = False
        Me.BTN_MoveVariable_Up.Enabled = False
        Me.BTN_SameAsParent.Enabled = False
        Me.BTN_SelectGridVariable_All.Enabled = False
        Me.BTN_SelectGridVariable_Invert.Enabled = False
        Me.BTN_SelectGridVariable_None.Enabled = False
        Me.BTN_WorkBookPath.Enabled = False
        Me.CHK_AutoExportAfterRun.Enabled = False
        Me.CHK_ClearSheetData.Enabled = False
        Me.OPT_CurrentlyOpen.Enabled = False
        Me.OPT_DisplayVariables_All.Enabled = False
        Me.OPT_DisplayVariables_Selected.Enabled = False
        Me.OPT_NewWorkbook.Enabled = False
        Me.OPT_PreviouslySaved.Enabled = False

        ' The grid is disabled like the other controls.
        Me.GRD_ExportObjs.Enabled = False

    End Sub


    ''' <summary>
    ''' Sets the grid to one header row and 14 columns, column 0 being the row-header column, so any
    ''' existing data rows are removed.
    ''' </summary>
    Private Sub SetupGridComponent()

        With Me.GRD_ExportObjs
            .Rows = 1
            .Cols = 14

            Dim aRow As Integer
            aRow = 0


            ' Each vbCrLf breaks a header into lines, so the header row grows taller instead of
            ' the columns growing wider.
            .TextMatrix(aRow, 1) = "Apply to" & vbCrLf & "Export"
            .TextMatrix(aRow, 2) = "Export" & vbCrLf & "Type"
            .TextMatrix(aRow, 3) = "Source"
            .TextMatrix(aRow, 4) = "Object"
            .TextMatrix(aRow, 5) = "Parameter"
            .TextMatrix(aRow, 6) = "Units"
            .TextMatrix(aRow, 7) = "Excel" & vbCrLf & "Sheet"
            .TextMatrix(aRow, 8) = "Excel" & vbCrLf & "Starting" & vbCrLf & "Cell"
            .TextMatrix(aRow, 9) = "Excel" & vbCrLf & "Ending" & vbCrLf & "Cell"
            .TextMatrix(aRow, 10) = "Header"
            .TextMatrix(aRow, 11) = "Units"
            .TextMatrix(aRow, 12) = "Add" & vbCrLf & "Excel" & vbCrLf & "Comments"
            .TextMatrix(aRow, 13) = "Show" & vbCrLf & "Example"

            ' Row 0 becomes the fixed header row, so data rows begin at row 1.
            .FixedRows = 1

            Dim aCol As Integer
            ' Headers and data of columns 1 to 13 are centred; column 0 is aligned on its own
            ' below.
            For aCol = 1 To 13
                .FixedAlignment(aCol) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
                .ColAlignment(aCol) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter

            Next

            .ColAlignment(0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightBottom

        End With
        ' Column widths are recomputed after the header text changes.
        Me.GRD_ExportObjs.AutoSizeCols(1, 1, 0)
        Me.GRD_ExportObjs.AutoSizeCols(2, 7, GRIDCELLPADDING)
        Me.GRD_ExportObjs.AutoSizeCols(8, 13, 0)

    End Sub


    ''' <summary>
    ''' Runs after the edited value is stored in the cell, so TextMatrix returns the new text.
    ''' </summary>
    Private Sub GRD_Components_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ExportObjs.AfterEdit
        Dim aCell As String
        aCell = Me.GRD_ExportObjs.TextMatrix(e.Row, e.Col)
        Select Case e.Col
            Case 1 'applty to export Checkbox
                ColorExampleGrid()
            Case 7 'Excel Sheet - Combo
                ' An invalid sheet name is not added to UserSheetList and does not trigger
                ' recoloring; the text that was typed stays in the cell.
                If CExcelExportManager.SheetNameIsValid(aCell) = True Then
                    ' UserSheetList stays free of duplicates and sorted; SetupEditor builds the
                    ' sheet drop-down from it.
                    If UserSheetList.Contains(aCell) = False Then
                        UserSheetList.Add(aCell)
                        UserSheetList.Sort()
                    End If
                    Me.GRD_ExportObjs.TextMatrix(e.Row, 7) = aCell
                    ColorExampleGrid()
                End If

            Case 9 'Ending cell
                'we never get here...came from a big problem with the combo list preventing you to change what's the text anyway

            Case 8
                Dim ACellValue_UC As String
                ' The cell reference is upper-cased before it is checked and stored, so "b3" is
                ' saved as "B3".
                ACellValue_UC = aCell.ToUpper
                If CExcelExportManager.CellIsValid(ACellValue_UC) = True Then
                    Me.GRD_ExportObjs.TextMatrix(e.Row, 8) = ACellValue_UC
                    ' Column 9 is derived from the row, so a new starting cell must be followed by
                    ' a new ending cell.
                    Me.GRD_ExportObjs.TextMatrix(e.Row, 9) = DetermineEndCell(e.Row)
                    ColorExampleGrid()

                End If

            Case 10
                'changed header string...need to recalc end cell
                Me.GRD_ExportObjs.TextMatrix(e.Row, 9) = DetermineEndCell(e.Row)
                ColorExampleGrid()

            Case 11
                'changed header units string...need to recalc end cell
                Me.GRD_ExportObjs.TextMatrix(e.Row, 9) = DetermineEndCell(e.Row)
                ColorExampleGrid()

            Case 12
                'comment...just change
            Case Else
        End Select

        ' Text lengths may have changed, so the three column bands are sized again.
        Me.GRD_ExportObjs.AutoSizeCols(1, 1, 0)
        Me.GRD_ExportObjs.AutoSizeCols(2, 7, GRIDCELLPADDING)
        Me.GRD_ExportObjs.AutoSizeCols(8, 13, 0)

    End Sub


    ''' <summary>
    ''' Cancels editing of locked cells before any editor opens; it does nothing while LoadFlag is
    ''' set.
    ''' </summary>
    Private Sub GRD_Components_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ExportObjs.BeforeEdit
        If LoadFlag Then Exit Sub
        Select Case e.Col
            Case 13
                'Show example - do this in after edit

            Case 0
                'Apply to export not editable 

            Case 1
                'Apply to export - do in after edit

            Case 2
                'editing a new cell grid line
            Case 3
                'Source
                Select Case CommonControls.GetGridCellDataInteger(GRD_ExportObjs, e.Row, 3)
                    ' Cancels editing when the integer data of the source cell is one of these
                    ' codes; column 3's list lacks -99999, unlike columns 4 to 6.
                    Case -1, -999, -1000, -9999
                        e.Cancel = True
                End Select

            Case 4
                'Object
                Select Case CommonControls.GetGridCellDataInteger(GRD_ExportObjs, e.Row, 4)
                    Case -1, -999, -1000, -9999, -99999
                        e.Cancel = True
                End Select

            Case 5
                'Parameter
                Select Case CommonControls.GetGridCellDataInteger(GRD_ExportObjs, e.Row, 5)
                    Case -1, -999, -1000, -9999, -99999
                        e.Cancel = True
                End Select

            Case 6
                'Units
                Select Case CommonControls.GetGridCellDataInteger(GRD_ExportObjs, e.Row, 6)
                    Case -1, -999, -1000, -9999, -99999
                        e.Cancel = True
                End Select
                Dim aValue As Integer
                ' Units are also locked when the row's source code is 51 to 54, even if the units
                ' cell's own code allows editing.
                aValue = CommonControls.GetGridCellDataInteger(GRD_ExportObjs, e.Row, 3)
                Select Case aValue
                    Case 51, 52, 53, 54
                        e.Cancel = True
                End Select

            Case 7
                'Excel Sheet

            Case 8
                'begin cell

            Case 9
                'End cell - not editable - it's calculated
                e.Cancel = True
            Case 10
                'Header

            Case 11
                'Header units

            Case 12
                'Comment

        End Select

    End Sub
    ''' <summary>
    ''' Fills the combo attached to the cell's column just before it opens; it does nothing while
    ''' LoadFlag is set.
    ''' </summary>
    Private Sub GRD_Component_SetupEditor(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ExportObjs.SetupEditor
        If LoadFlag = True Then Exit Sub
        Dim aObjType As Integer

        'wait cursor
        Dim oldWaitCursor As System.Windows.Forms.Cursor = Cursor.Current
        ' The earlier cursor is saved here and put back at the end of the method.
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' The cell being edited is kept in form fields; this method uses them below to read that
        ' cell's own code.
        Me.FilledRow = e.Row
        Me.FilledCol = e.Col

        ' Compares by object identity against the editor attached to the column in Load.
        If Me.GRD_ExportObjs.ColumnCollection(e.Col).Editor Is CMB_Sheet Then

            'clear first
            CMB_Sheet.Items.Clear()

            'sheet combo
            Select Case e.Col
                Case 7 'excel sheets - combobox
                    ' Builds a string joined with "|" that the combo takes after a Split; for
                    ' example {"A","B","A"} gives "A|B". An empty UserSheetList gives "", which
                    ' splits into a single empty entry.
                    Dim drop_down_items As New Text.StringBuilder
                    Dim firstItem As Boolean = True
                    For Each aitem In UserSheetList
                        If firstItem Then
                            'we add the first sheet even if it already exists (the new workbook always has sheet1 present)
                            drop_down_items.Append(aitem)
                            firstItem = False
                        Else
                            'add just unique sheet names
                            If Array.IndexOf(drop_down_items.ToString.Split("|"c), aitem) < 0 Then
                                drop_down_items.Append("|")
                                drop_down_items.Append(aitem)
                            End If
                        End If
                    Next aitem

                    'now load up the combo box
                    CMB_Sheet.Items.AddRange(drop_down_items.ToString.Split("|"c))

                    'adjust drop width
                    If CMB_Sheet.Items.Count > 0 Then
                        Dim g As System.Drawing.Graphics = CMB_Sheet.CreateGraphics()
                        ' The width starts at 1 and grows to fit the widest measured text. With
                        ' more than 30 items, the scroll bar width plus 5 is added to each
                        ' measured width.
                        CMB_Sheet.DropDownWidth = 1
                        For Each item As String In CMB_Sheet.Items
                            ' For example, text measuring 80.4 pixels becomes 80; with more than
                            ' 30 items and a 17-pixel scroll bar it becomes 102.
                            Dim w As Integer = CInt(g.MeasureString(item, CMB_Sheet.Font).Width)
                            If Me.CMB_Sheet.Items.Count > 30 Then
                                w += SystemInformation.VerticalScrollBarWidth + 5
                            End If
                            If CMB_Sheet.DropDownWidth < w Then
                                CMB_Sheet.DropDownWidth = w
                            End If
                        Next item
                    End If

            End Select

        End If

        ' Columns 2 to 6: each list depends on the row's columns to the left of the edited cell.
        If Me.GRD_ExportObjs.ColumnCollection(e.Col).Editor Is CMB_ComponentEditor Then


            'clear first
            Me.CMB_ComponentEditor.Items.Clear()

            'component combo 'cell is readonly...have to go to master component for edit
            Select Case CommonControls.GetGridCellDataInteger(Me.GRD_ExportObjs, FilledRow, FilledCol)
                Case CExcelExportManager.ALL_COMPONENTS, COMPDATA.NoneType, COMPDATA.UNDEFINEDPARAM
                Case Else
                    Select Case e.Col
                        Case 2 'export type
                            Dim items As String
                            items = CExcelExportManager.BuildComboListExportType()
                            Me.CMB_ComponentEditor.Items.AddRange(items.Split("|"c))
                        Case 3 'source
                            ' The integer data of column 2 is cast to ExportTypeEnum to pick which
                            ' sources are listed.
                            Me.CMB_ComponentEditor.Items.AddRange(Me.BuildComboListSource(CType(CommonControls.GetGridCellDataInteger(Me.GRD_ExportObjs, e.Row, 2), CExcelExportManager.ExportTypeEnum)).Split("|"c))
                        Case 4 'object 
                            ' A graph-image row lists graph items for its source; other rows list
                            ' objects of the source type.
                            Select Case CommonControls.GetGridCellDataInteger(Me.GRD_ExportObjs, e.Row, 2)
                                Case CExcelExportManager.ExportTypeEnum.GraphImage
                                    Dim iObjType As COMPDATA.objtypesEnum
                                    iObjType = CType(CommonControls.GetGridCellDataInteger(Me.GRD_ExportObjs, e.Row, 3), COMPDATA.objtypesEnum)
                                    Me.CMB_ComponentEditor.Items.AddRange(BuildComboListGraphListItems(iObjType).Split("|"c))
                                Case Else
                                    aObjType = CommonControls.GetGridCellDataInteger(Me.GRD_ExportObjs, e.Row, 3)
                                    Me.CMB_ComponentEditor.Items.AddRange(Me.BuildComboListObjects(aObjType).Split("|"c))
                            End Select
                        Case 5 'parameter
                            Select Case CommonControls.GetGridCellDataInteger(Me.GRD_ExportObjs, e.Row, 2)
                                Case CExcelExportManager.ExportTypeEnum.GraphImage
                                    ' For graph images the parameter cell is set to ALL_STRING and
                                    ' the combo stays empty, and units below are set to NA_STRING
                                    ' the same way.
                                    Me.GRD_ExportObjs.TextMatrix(e.Row, 5) = CExcelExportManager.ALL_STRING
                                Case Else
                                    aObjType = CommonControls.GetGridCellDataInteger(Me.GRD_ExportObjs, e.Row, 3)
                                    Dim aExportType As Integer
                                    ' aExportType holds the integer data of column 4, the object
                                    ' cell, and is passed with the source code.
                                    aExportType = CommonControls.GetGridCellDataInteger(Me.GRD_ExportObjs, e.Row, 4)
                                    Me.CMB_ComponentEditor.Items.AddRange(Me.BuildComboListParameters(aObjType, aExportType).Split("|"c))
                            End Select
                        Case 6 'units
                            Select Case CommonControls.GetGridCellDataInteger(Me.GRD_ExportObjs, e.Row, 2)
                                Case CExcelExportManager.ExportTypeEnum.GraphImage
                                    Me.GRD_ExportObjs.TextMatrix(e.Row, 6) = CExcelExportManager.NA_STRING
                                Case Else
                                    aObjType = CommonControls.GetGridCellDataInteger(Me.GRD_ExportObjs, e.Row, 3)
                                    ' The units list depends on the source type, the chosen
                                    ' parameter (column 5) and the object (column 4, held in
                                    ' iExportType).
                                    Dim iDataMode As Integer
                                    iDataMode = CommonControls.GetGridCellDataInteger(Me.GRD_ExportObjs, e.Row, 5)
                                    Dim iExportType As Integer
                                    iExportType = CommonControls.GetGridCellDataInteger(Me.GRD_ExportObjs, e.Row, 4)
                                    Me.CMB_ComponentEditor.Items.AddRange(Me.GetUnitStringsForComboBox(aObjType, iDataMode, iExportType).Split("|"c))
                            End Select
                    End Select
                    ' The drop-down is widened to fit its longest item, with the same rule used
                    ' for the sheet combo above.
                    If Me.CMB_ComponentEditor.Items.Count > 0 Then
                        Dim g As System.Drawing.Graphics = Me.CMB_ComponentEditor.CreateGraphics()
                        Me.CMB_ComponentEditor.DropDownWidth = 1
                        For Each item As String In Me.CMB_ComponentEditor.Items
                            Dim w As Integer = CInt(g.MeasureString(item, Me.CMB_ComponentEditor.Font).Width)
                            If Me.CMB_ComponentEditor.Items.Count > 30 Then
                                w += SystemInformation.VerticalScrollBarWidth + 5
                            End If
                            If Me.CMB_ComponentEditor.DropDownWidth < w Then
                                Me.CMB_ComponentEditor.DropDownWidth = w
                            End If
                        Next item
                    End If

            End Select


        End If

        ' Puts back the cursor that was saved when the method began.
        Cursor.Current = oldWaitCursor


    End Sub

#Region "Designer Stuff"
#End Region


End Class
