' Lets the user choose which export categories to include, then writes the chosen columns into an
' Excel workbook through Office interop. The constructor builds DisplayOrder, which pairs each
' original category index with a visible flag. It then loads categories and items into
' GRD_DisplayOrder, where column 0 stays hidden and each later column is one category.
' GRD_DisplayOrder_MouseClick builds a context menu whose items toggle column visibility. On
' export, ReadDisplayOrderFromGrid copies the grid's state back into DisplayOrder before
' ExportToWorkbook writes header rows, visible category headings and item values, packing the
' visible columns to the left.
Imports System.ComponentModel
Imports C1.Win.C1FlexGrid.Classic
Partial Friend Class ExcelPipeCostExportForm
    Private ExportData As ExcelExportData
    ''' <summary>
    ''' Entry N describes display position N: Item1 is the index into Categories and into each item
    ''' array, and Item2 says whether that column is exported.
    ''' </summary>
    Private DisplayOrder As Tuple(Of Integer, Boolean)()

    Friend Sub New(ExportData As ExcelExportData)
        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        SetFonts(Me)
        ' Keeps the form from being resized smaller than its designed size.
        MinimumSize = Size

        Me.ExportData = ExportData

        'Set default display order, which is the order they were added to the category array.
        ReDim DisplayOrder(0 To ExportData.Categories.Length - 1)
        ' Starts in category order with every column visible; ExportData.Categories must not be
        ' Nothing, since its Length sizes the array.
        For I = 0 To DisplayOrder.Length - 1
            DisplayOrder(I) = New Tuple(Of Integer, Boolean)(I, True)
        Next

        'Set grid style.
        GRD_DisplayOrder.VisualStyle = FORMMDI.GridStyle

        'Prevent the user from sorting, dragging, resizing columns.
        GRD_DisplayOrder.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        GRD_DisplayOrder.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        GRD_DisplayOrder.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None

        'Load current saved display order into grid.
        LoadDisplayOrderIntoGrid()
    End Sub

    Private Sub BTN_Cancel_Click(sender As Object, e As EventArgs) Handles BTN_Cancel.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub BTN_Export_Click(sender As Object, e As EventArgs) Handles BTN_Export.Click
        ' Stays True only when every grid column from 1 on is hidden; the first visible column
        ' found clears it.
        Dim ColumnVisible As Boolean = True

        'Prevent exporting if all columns are hidden.
        For I = 1 To GRD_DisplayOrder.Cols - 1
            If Not GRD_DisplayOrder.ColHidden(I) Then
                ColumnVisible = False
                Exit For
            End If
        Next

        ' With every category hidden, warn the user and keep the form open so they can choose
        ' again.
        If ColumnVisible Then
            COMMON.ShowMessage("You must select at least one category to be displayed.", MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        Dim SFD As New SaveFileDialog
        SFD.Title = "Export"
        ' The chosen filter decides nothing by itself; ExportToWorkbook picks the file format from
        ' the extension of the chosen file name.
        SFD.Filter = "Excel Workbook (*.xlsx)|*.xlsx|Excel 97-2003 Workbook (*.xls)|*.xls"
        Dim DR = SFD.ShowDialog()
        If DR = Windows.Forms.DialogResult.OK Then
            Cursor.Current = Cursors.WaitCursor
            Dim Success As Boolean = ExportToWorkbook(SFD.FileName)

            ' Forces collection and finalization so the runtime wrappers for the Excel COM objects
            ' created during export are released and the Excel process can end.
            GC.Collect()
            GC.WaitForPendingFinalizers()
            Cursor.Current = Cursors.Default

            ' On failure the form stays open for another try; ExportToWorkbook has already shown
            ' its own message.
            If Success Then
                DialogResult = DialogResult.OK
                Close()
            End If
        End If
    End Sub

    Private Function ExportToWorkbook(ByVal FilePath As String) As Boolean
        ' Set only when a workbook is created, because only a new workbook needs SaveAs with a
        ' path and format; an opened file is saved in place by Close.
        Dim NewWorkbook As Boolean = False

        'Grab current display order.
        ReadDisplayOrderFromGrid()

        ' Creating the application throws COMException when Excel cannot be started; xlApp is then
        ' left Nothing and reported below.
        Dim xlApp As Microsoft.Office.Interop.Excel.Application = Nothing
        Try
            xlApp = New Microsoft.Office.Interop.Excel.Application
        Catch ex As System.Runtime.InteropServices.COMException
        End Try

        If xlApp Is Nothing Then
            COMMON.ShowMessage("Excel could not be started.", MessageBoxButtons.OK, MessageBoxIcon.Error, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Return False
        Else
            'Prevents save dialog from popping up when closing workbook.
            xlApp.DisplayAlerts = False

            'Get workbook file type based on file extension.
            Dim xlFileType As Microsoft.Office.Interop.Excel.XlFileFormat
            ' Case is ignored, so "Costs.XLS" maps to the 97-2003 format, and any other extension
            ' falls back to the .xlsx format. The format is used only when saving a new workbook.
            Dim FileExtension As String = IO.Path.GetExtension(FilePath).ToLower
            If FileExtension = ".xlsx" Then
                xlFileType = Microsoft.Office.Interop.Excel.XlFileFormat.xlOpenXMLWorkbook
            ElseIf FileExtension = ".xls" Then
                xlFileType = Microsoft.Office.Interop.Excel.XlFileFormat.xlWorkbookNormal
            Else
                xlFileType = Microsoft.Office.Interop.Excel.XlFileFormat.xlOpenXMLWorkbook
            End If

            'Open workbook if exists, create if not.
            Dim xlWorkbook As Microsoft.Office.Interop.Excel.Workbook
            Try
                ' An existing file is reused: its first worksheet is written from cell A1 over
                ' what is there, and cells beyond the written range keep their old values.
                If IO.File.Exists(FilePath) Then
                    xlWorkbook = xlApp.Workbooks.Open(FilePath)
                Else
                    xlWorkbook = xlApp.Workbooks.Add
                    NewWorkbook = True
                End If
            Catch ex As System.Runtime.InteropServices.COMException
                COMMON.ShowMessage("The selected spreadsheet is locked. Make sure it is not already open in Excel.", MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                If xlWorkbook IsNot Nothing Then xlWorkbook.Close()
                xlApp.Quit()
                Return False
            End Try

            'Create worksheet 1 reference.
            Try
            Dim xlWorksheet As Microsoft.Office.Interop.Excel.Worksheet
            ' Worksheets is 1-based, so index 1 is the first sheet.
            xlWorksheet = xlWorkbook.Worksheets(1)

            'Current row.
            Dim RowIndex As Integer = 1

            'Current column.
            Dim ColIndex As Integer = 1

            'Write header to worksheet.
            If ExportData.Headers.Length > 0 Then
                ' Each header array fills one row starting at column A, unaffected by
                ' DisplayOrder; with two header rows, the category headings land on row 3 and the
                ' items start on row 4.
                For H = 0 To ExportData.Headers.Length - 1
                    For I = 0 To ExportData.Headers(H).Length - 1
                        Dim xlCell = CType(xlWorksheet.Cells(RowIndex, I + 1), Microsoft.Office.Interop.Excel.Range)
                        xlCell.Value = ExportData.Headers(H)(I)
                    Next
                    RowIndex += 1
                Next
            End If

            'Write category heading to worksheet.
            For I = 0 To DisplayOrder.Length - 1
                'Skip hidden columns.
                If Not DisplayOrder(I).Item2 Then Continue For

                Dim xlCell = CType(xlWorksheet.Cells(RowIndex, ColIndex), Microsoft.Office.Interop.Excel.Range)
                ' ColIndex advances only for visible entries, so the visible columns are packed to
                ' the left: with three categories and the middle one hidden, the first and third
                ' go to columns A and B.
                xlCell.Value = ExportData.Categories(DisplayOrder(I).Item1)

                'Get display width of column.
                Dim DisplayWidth As Integer = GRD_DisplayOrder.ColWidth(I + 1)

                'Set column width from the display width.
                xlCell.ColumnWidth = (DisplayWidth - 12 + 5) / 7 + 3

                ColIndex += 1
            Next
            RowIndex += 1

            'Reset column.
            ColIndex = 1

            'Write item data to worksheet.
            For Each ItemData As Object() In ExportData.Items
                For I = 0 To DisplayOrder.Length - 1
                    'Skip hidden columns.
                    If Not DisplayOrder(I).Item2 Then Continue For

                    Dim xlCell = CType(xlWorksheet.Cells(RowIndex, ColIndex), Microsoft.Office.Interop.Excel.Range)
                    ' Values are looked up by original category index, so every item array needs
                    ' at least as many entries as Categories.
                    xlCell.Value = ItemData(DisplayOrder(I).Item1)

                    ColIndex += 1
                Next
                RowIndex += 1

                'Reset column.
                ColIndex = 1
            Next

            'If workbook is new save workbook
            If NewWorkbook Then
                ' An existing workbook skips SaveAs and is saved to its current file and format by
                ' the Close call below.
                xlWorkbook.SaveAs(FilePath, xlFileType)
            End If

            'Close workbook and Excel COM.
            xlWorkbook.Close(SaveChanges:=True)
            xlApp.Quit()
            Catch
                Try
                    xlWorkbook.Close(SaveChanges:=False)
                Finally
                    xlApp.Quit()
                End Try
                Throw
            End Try

            MsgBox("Cost data has been exported to '" & FilePath & "'", MsgBoxStyle.Information, AFTAppName)
            Return True
        End If
    End Function

    ''' <summary>
    ''' Rebuilds the grid from ExportData in the current DisplayOrder: row 0 holds the category
    ''' names, each later row holds one item, and grid column C shows display position C - 1.
    ''' </summary>
    Private Sub LoadDisplayOrderIntoGrid()
        'Cleanup grid for fresh population
        GRD_DisplayOrder.Clear()

        'One column to hold data category, and one for each displayed column and two rows (Headings and Checkbox)
        GRD_DisplayOrder.Cols = ExportData.Categories.Length + 1
        ' Row 0 holds the headings, plus one row for each item.
        GRD_DisplayOrder.Rows = ExportData.Items.Count + 1

        ' Column 0 never holds data and stays hidden; the loops here and in the export and menu
        ' code start at column 1.
        GRD_DisplayOrder.ColHidden(0) = True

        'Populate headings
        For Column = 0 To DisplayOrder.Length - 1
            Dim Row As Integer = 0
            Dim C As Integer = Column + 1
            Dim DisplayColumn = DisplayOrder(Column).Item1

            GRD_DisplayOrder.TextMatrix(Row, C) = ExportData.Categories(DisplayColumn)
            ' Stores the original category index in the heading cell, where
            ' ReadDisplayOrderFromGrid reads it back to rebuild DisplayOrder.
            GRD_DisplayOrder.Cell(CellPropertySettings.flexcpData, Row, C) = DisplayColumn

            ' Entries that are not exported stay loaded in the grid but hidden, so the context
            ' menu can show them again.
            GRD_DisplayOrder.ColHidden(C) = Not DisplayOrder(Column).Item2
        Next

        'Populate grid
        For Row = 0 To ExportData.Items.Count - 1
            For Column = 0 To DisplayOrder.Length - 1
                Dim R As Integer = Row + 1
                Dim C As Integer = Column + 1
                Dim DisplayColumn = DisplayOrder(Column).Item1

                GRD_DisplayOrder.TextMatrix(R, C) = ExportData.Items(Row)(DisplayColumn)
            Next
        Next

        'Adjust column width
        Dim G As System.Drawing.Graphics = Me.CreateGraphics
        For Col = 1 To Me.GRD_DisplayOrder.Cols - 1
            Dim Width As Integer = 0
            For R = 0 To GRD_DisplayOrder.Rows - 1
                Dim Font As System.Drawing.Font = CType(GRD_DisplayOrder.Cell(CellPropertySettings.flexcpFontObject, R, Col), System.Drawing.Font)
                Dim S As Integer = G.MeasureString(GRD_DisplayOrder.TextMatrix(R, Col), Font).Width
                Width = Math.Max(S, Width)
            Next
            GRD_DisplayOrder.ColWidth(Col) = Width + 8
        Next
        G.Dispose()
    End Sub

    ''' <summary>
    ''' Copies the row 0 cell data and column visibility back into DisplayOrder, position by
    ''' position, so the export follows what the grid currently shows.
    ''' </summary>
    Private Sub ReadDisplayOrderFromGrid()
        'Create reference to display order grid.
        With GRD_DisplayOrder
            'Read new display order from grid to internal display order reference.
            For Column = 0 To DisplayOrder.Length - 1
                Dim Row As Integer = 0
                Dim C As Integer = Column + 1

                Dim oldDisplaycolumn As Integer = CInt(.Cell(CellPropertySettings.flexcpData, Row, C))
                Dim visible As Boolean = Not .ColHidden(C)

                DisplayOrder(Column) = New Tuple(Of Integer, Boolean)(oldDisplaycolumn, visible)
            Next
        End With
    End Sub

    'Display order context menu to allow user to uncheck columns they don't want to display
    Private Sub GRD_DisplayOrder_MouseClick(sender As Object, e As MouseEventArgs)
        ' Only a right click opens the menu.
        If e.Button <> Windows.Forms.MouseButtons.Right Then Exit Sub

        ' The menu is rebuilt on every right click, with one item per grid column from 1 on. Each
        ' item is checked when its column is visible, and its Tag holds the grid column index.
        MNU_GridContextMenu.Items.Clear()
        For I = 1 To GRD_DisplayOrder.Cols - 1
            Dim Item = DirectCast(MNU_GridContextMenu.Items.Add(GRD_DisplayOrder.TextMatrix(0, I)), ToolStripMenuItem)
            Item.Tag = I
            Item.Checked = Not GRD_DisplayOrder.ColHidden(I)
            AddHandler Item.Click, AddressOf MNU_GridContextMenu_Item_Click
        Next
        MNU_GridContextMenu.Show(Cursor.Position)
    End Sub

    Private Sub MNU_GridContextMenu_Item_Click(sender As Object, e As EventArgs)
        Dim miSender As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim colIndex As Integer = CType(miSender.Tag, Int32)
        ' The items are created with CheckOnClick off, so Checked still holds the visibility set
        ' when the menu was built. Hiding the column when the item was checked, and showing it
        ' when it was not, toggles the column.
        GRD_DisplayOrder.ColHidden(colIndex) = miSender.Checked
    End Sub

    Private Sub GRD_DisplayOrder_SelChange(sender As Object, e As EventArgs) Handles GRD_DisplayOrder.SelChange
        ' Any selection change moves the selection back to row 0, column 0, which lies in the
        ' hidden column, so no data cell stays selected.
        GRD_DisplayOrder.Select(0, 0)
    End Sub

    Private Sub FrmClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Errors while disposing controls are ignored so the form can still close.
            CommonControls.DisposeControls(Me)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub GRD_DisplayOrder_MouseWheel(sender As Object, e As Windows.Forms.MouseEventArgs) Handles GRD_DisplayOrder.MouseWheel
        With Me.GRD_DisplayOrder
            ' Scrolls five rows per wheel event. It moves up only while the top row is past row 0,
            ' and down only while the last row is not yet in view.
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow -= 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow += 5
            End If
        End With
    End Sub
End Class
