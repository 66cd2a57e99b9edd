' Shows X/Y data in C1 FlexGrid tables, in one of four modes picked by whichever Show method the
' caller runs before displaying the form: an editable variable-G table, an editable ambient
' pressure table, a read-only generic table with one column per Y group, and a read-only
' multi-table view. The multi-table view lays grids side by side and charts every data set whose
' units match the basis set. Each Show method stores the mode in FormUsage, then builds the
' header, which sets FirstDataRowOffset and, for the two fixed layouts, ColUnitFamily. It then
' fills the data rows, and the edit, mouse and clear handlers all read those fields. After the
' dialog closes, callers can pull edited values back through XferGridRawData, which passes
' FirstDataRowOffset so the header and units rows are skipped.
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid.Classic
Partial Friend Class GeneralTableForm    
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Chooses which header loader, edit rules and right-click behaviour apply; the edit and mouse
    ''' handlers and ClearRawData branch on it.
    ''' </summary>
    Private Enum FormUsageEnum
        formUsageGVarable
        formusagePAmbientTable
        formusageGeneric
        formusageMultiGrid
    End Enum

    ''' <summary>
    ''' When True, ValidateEdit rejects zero and negative entries in data cells.
    ''' </summary>
    Private AllowOnlyPositiveValues As Boolean
    ''' <summary>
    ''' Count of rows between the title row 0 and the first data row, so data point n sits in grid
    ''' row n + FirstDataRowOffset. It is 0 for the variable-G layout, where data starts at row 1.
    ''' It is 1 where row 1 holds units, where data starts at row 2.
    ''' </summary>
    Private FirstDataRowOffset As Integer
    ''' <summary>
    ''' Indexed by grid column, this array is passed to PreferredUnits and GetGridComboUnitString. A
    ''' value of -1 means the column has no unit choice, so its units cell is skipped and cannot be
    ''' edited. Only the two fixed header loaders fill it.
    ''' </summary>
    Private ColUnitFamily() As Integer
    Private FormUsage As FormUsageEnum
    ''' <summary>
    ''' The last grid placed in the multi-table view; AddGrid positions the next grid from its right
    ''' edge, and the width logic in ShowMultiTable and Resize measures to it.
    ''' </summary>
    Private RightmostGrid As C1FlexGridClassic
    ''' <summary>
    ''' Labels of data sets left off the chart because their units differed from the basis set;
    ''' LBL_UnchartedWarning lists them.
    ''' </summary>
    Private UnchartedGraphTitles As New List(Of String)
    ''' <summary>
    ''' Form size saved on entering the chart tab and restored on leaving it; a zero Width means
    ''' nothing has been saved yet.
    ''' </summary>
    Private PreviousSize As System.Drawing.Size
    ''' <summary>
    ''' Setting DialogResult before Close lets a ShowDialog caller tell Cancel from OK.
    ''' </summary>
    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click

        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub
    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click

        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub
    ''' <summary>
    ''' In EXE_Mode, On Error Resume Next makes any failure in the control-box or style calls below
    ''' fall through instead of stopping the load.
    ''' </summary>
    Private Sub GeneralTableForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        SetFonts(Me)

        If EXE_Mode Then On Error Resume Next

        AddOrRemoveControlBox(Me, True)
        SetFormStyles(Me, 0)

    End Sub
    ''' <summary>
    ''' Opens the grid edit menu directly under the button, at x 0 and y equal to the button height.
    ''' </summary>
    Private Sub BTN_EditTransGrid_Click(ByVal Sender As Object, ByVal eventArgs As System.EventArgs) Handles BTN_EditTransGrid.Click

        'UPGRADE_WARNING: Couldn't resolve default property of object Sender. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        mEditGrid.Show(Sender, 0, CType(Sender, Button).Height)

    End Sub
    ''' <summary>
    ''' The header must load first, because LoadGridData relies on the FirstDataRowOffset and
    ''' ColUnitFamily values it sets. XUnits is assigned after the grid is filled, so it changes the
    ''' passed data set for later use and not the grid display; with an offset of 0 there is no
    ''' units row to show it anyway.
    ''' </summary>
    Friend Sub ShowVariableG(ByRef LocalRawData As CRawDataSet)

        FormUsage = FormUsageEnum.formUsageGVarable
        LoadGVariableHeader()
        LoadGridData(LocalRawData, GRD_Data)
        LocalRawData.XUnits = "seconds"
        Me.Text = "Variable G Table"

    End Sub
    ''' <summary>
    ''' Builds a three-column layout with no units row: FirstDataRowOffset is 0 and both data
    ''' columns have family -1. The time unit therefore appears inside the column title instead of
    ''' in a units row.
    ''' </summary>
    Private Sub LoadGVariableHeader()

        Dim r As Integer
        With GRD_Data
            .Cols = 3
            FirstDataRowOffset = 0
            ReDim ColUnitFamily(2)
            ColUnitFamily(1) = -1
            ColUnitFamily(2) = -1
            CommonControls.SetGridMaxRows(GRD_Data, FirstDataRowOffset + 1)
            .Set_TextMatrix(0, 0, "Data" & Chr(13) & Chr(10) & "Point")
            .Set_TextMatrix(0, 1, "Time" & Chr(13) & Chr(10) & "(" & _
                ParameterData.PreferredUnits(24) & ")")
            .Set_TextMatrix(0, 2, "g's")
            ' Numbers the data rows from 1. With offset 0, grid row 1 gets "1"; with offset 1, in
            ' the ambient layout, grid row 2 gets "1".
            For r = FirstDataRowOffset + 1 To .Rows - 1
                .Set_TextMatrix(r, 0, ToSTR(r - FirstDataRowOffset))
            Next
            .Set_ColAlignment(0, AlignmentSettings.flexAlignCenterCenter)
            .Set_ColAlignment(1, AlignmentSettings.flexAlignGeneral)
            .Set_ColAlignment(2, AlignmentSettings.flexAlignGeneral)
            .Set_FixedAlignment(0, AlignmentSettings.flexAlignCenterCenter)
            .Set_FixedAlignment(1, AlignmentSettings.flexAlignCenterCenter)
            .Set_FixedAlignment(2, AlignmentSettings.flexAlignCenterCenter)
            .AutoSize(0, 2)
            ' Puts the current cell and the scroll position on the first data cell.
            .Row = .FrozenRows + 1
            .Col = 1
            .TopRow = .FrozenRows + 1
        End With
        CommonControls.SizeGridGeneric(GRD_Data, 10, 0, False, False)
        GRD_Data.AutoSizeCol(2, 40)

    End Sub
    ''' <summary>
    ''' Runs only for layouts that have a units row. For each column that has a unit family, it
    ''' writes the preferred unit into that row; ClearRawData calls it after a clear so the units
    ''' cells are not left empty.
    ''' </summary>
    Private Sub LoadDefaultUnits()
        If FirstDataRowOffset <= 0 Then Exit Sub
        Dim c As Integer
        With GRD_Data
            .Set_TextMatrix(1, 0, "Units")
            For c = 1 To .Cols - 1
                If ColUnitFamily(c) <> -1 Then .Set_TextMatrix(FirstDataRowOffset, c, _
                    ParameterData.PreferredUnits(ColUnitFamily(c)))
            Next
        End With
    End Sub
    ''' <summary>
    ''' Writes only column 1 (X values) and column 2 (the first Y group). The units row, when there
    ''' is one, takes the data set's own unit if UnitsExist accepts it, and otherwise the preferred
    ''' unit for the column's family.
    ''' </summary>
    Private Sub LoadGridData(ByRef LocalRawData As CRawDataSet, ByVal GRD As C1FlexGridClassic)

        Dim r As Integer
        With GRD
            ' Grows the grid only when needed. For example, with offset 1 and 101 rows there is
            ' room for 99 points in rows 2 to 100; 150 points makes Rows 152.
            If LocalRawData.NumDataPoints > (.Rows - FirstDataRowOffset - 1) Then .Rows = LocalRawData.NumDataPoints + FirstDataRowOffset + 1
            If FirstDataRowOffset > 0 Then
                .Set_TextMatrix(1, 0, "Units")
                If ColUnitFamily(1) <> -1 Then
                    If UnitsExist(LocalRawData.XUnits) Then
                        .Set_TextMatrix(FirstDataRowOffset, 1, LocalRawData.XUnits)
                    Else
                        .Set_TextMatrix(FirstDataRowOffset, 1, ParameterData.PreferredUnits(ColUnitFamily(1)))
                    End If
                End If
                If ColUnitFamily(2) <> -1 Then
                    If UnitsExist(LocalRawData.YUnits(1)) Then
                        .Set_TextMatrix(FirstDataRowOffset, 2, LocalRawData.YUnits(1))
                    Else
                        .Set_TextMatrix(FirstDataRowOffset, 2, ParameterData.PreferredUnits(ColUnitFamily(2)))
                    End If
                End If
            End If
            ' XValue and YValue are 1-based, so point r goes to grid row r + FirstDataRowOffset.
            For r = 1 To LocalRawData.NumDataPoints
                .Set_TextMatrix(r + FirstDataRowOffset, 1, LocalRawData.XValue(r))
                .Set_TextMatrix(r + FirstDataRowOffset, 2, LocalRawData.YValue(r, 1))
            Next
            .Row = FirstDataRowOffset + 1
            .Col = 1
            .TopRow = FirstDataRowOffset + 1
        End With

    End Sub
    Friend Sub ShowPAmbientTable(ByRef LocalRawData As CRawDataSet)

        FormUsage = FormUsageEnum.formusagePAmbientTable
        LoadPAmbientTableHeader()
        LoadGridData(LocalRawData, GRD_Data)
        Me.Text = "Ambient Pressure Table"

    End Sub
    ''' <summary>
    ''' Freezes one row and uses it as the units row, so FirstDataRowOffset becomes 1. Both data
    ''' columns get a unit family, which lets BeforeEdit offer a unit drop-down in that row.
    ''' </summary>
    Private Sub LoadPAmbientTableHeader()

        Dim r As Integer
        With GRD_Data
            .Cols = 3
            GRD_Data.FrozenRows = 1
            FirstDataRowOffset = GRD_Data.FrozenRows
            ReDim ColUnitFamily(2)
            ColUnitFamily(1) = 0
            ColUnitFamily(2) = 12
            CommonControls.SetGridMaxRows(GRD_Data, FirstDataRowOffset + 1)
            .Set_TextMatrix(0, 0, " ")
            .Set_TextMatrix(0, 1, "Elevation")
            .Set_TextMatrix(0, 2, "Ambient" & Chr(13) & Chr(10) & "Pressure")
            For r = FirstDataRowOffset + 1 To .Rows - 1
                .Set_TextMatrix(r, 0, ToSTR(r - FirstDataRowOffset))
            Next
            .Set_ColAlignment(0, AlignmentSettings.flexAlignCenterCenter)
            .Set_ColAlignment(1, AlignmentSettings.flexAlignGeneral)
            .Set_ColAlignment(2, AlignmentSettings.flexAlignGeneral)
            .Set_FixedAlignment(0, AlignmentSettings.flexAlignCenterCenter)
            .Set_FixedAlignment(1, AlignmentSettings.flexAlignCenterCenter)
            .Set_FixedAlignment(2, AlignmentSettings.flexAlignCenterCenter)
            .Row = .FrozenRows + 1
            .Col = 1
            .TopRow = .FrozenRows + 1
        End With
        CommonControls.SizeGridGeneric(GRD_Data, 10, 0, False, False)
        GRD_Data.AutoSizeCol(1, 40)
        GRD_Data.AutoSizeCol(2, 40)

    End Sub
    ''' <summary>
    ''' Delegates to the data set and passes FirstDataRowOffset so reading starts below any units
    ''' row; SortDirection is passed on by reference.
    ''' </summary>
    Friend Sub XferGridRawData(ByRef LocalRawData As CRawDataSet, ByVal NumYCols As Integer, ByRef SortDirection As Integer)

        LocalRawData.TransferDataFromGrid(GRD_Data, 1, NumYCols, SortDirection, FirstDataRowOffset)

    End Sub

    ''' <summary>
    ''' Generic mode cancels every edit. In the other modes, column 0 (row numbers) is never
    ''' editable. Rows below FrozenRows edit freely as text, and the FrozenRows row (the units row
    ''' when the offset is 1) edits only through a unit drop-down, and only for columns whose family
    ''' is not -1. ComboList is cleared first so a list from an earlier cell does not carry over.
    ''' </summary>
    Private Sub GRD_TransientData_BeforeEdit(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Data.BeforeEdit

        With GRD_Data
            If FormUsage = FormUsageEnum.formusageGeneric Then
                .ComboList = ""
                eventArgs.Cancel = True
                Exit Sub
            End If
            eventArgs.Cancel = False
            .ComboList = ""
            If eventArgs.Col < 1 Then
                eventArgs.Cancel = True
                Exit Sub
            ElseIf eventArgs.Row > .FrozenRows Then
                Exit Sub
            ElseIf eventArgs.Row = .FrozenRows Then
                If ColUnitFamily(eventArgs.Col) = -1 Then
                    eventArgs.Cancel = True
                    Exit Sub
                Else
                    .ComboList = GetGridComboUnitString(ColUnitFamily(eventArgs.Col))
                    Exit Sub
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' In multi-grid mode no menu is shown. Otherwise a right-click opens the edit menu at the
    ''' pointer, and Cancel stops the grid's own mouse-down handling.
    ''' </summary>
    Private Sub GRD_Data_BeforeMouseDown(sender As Object, e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_Data.BeforeMouseDown
        If FormUsage = FormUsageEnum.formusageMultiGrid Then Exit Sub
        If e.Button = Windows.Forms.MouseButtons.Right Then
            mEditGrid.Show(sender, e.X, e.Y)
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Focusing the grid under the pointer sends wheel scrolling to it; AddGrid attaches this
    ''' handler to its grids as well.
    ''' </summary>
    Private Sub GRD_Data_MouseEnter(sender As Object, e As EventArgs) Handles GRD_Data.MouseEnter
        sender.focus()
    End Sub

    ''' <summary>
    ''' Gives the in-cell editor the same edit menu, so a right-click while editing offers these
    ''' grid commands.
    ''' </summary>
    Private Sub GRD_Data_SetupEditor(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Data.SetupEditor
        GRD_Data.Editor.ContextMenuStrip = mEditGrid
    End Sub

    ''' <summary>
    ''' Empty text and any edit in the FrozenRows row (the units row) are accepted unchecked.
    ''' Otherwise the text must parse as a Single, and when AllowOnlyPositiveValues is set it must
    ''' be above zero. Setting Cancel keeps the editor open so the user can retype.
    ''' </summary>
    Private Sub GRD_TransientData_ValidateEdit(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_Data.ValidateEdit
        Dim dblTempVal As Single
        Dim ErrMsg As String
        With GRD_Data
            If String.IsNullOrEmpty(.EditText) Or eventArgs.Row = .FrozenRows Then
            ElseIf Not Single.TryParse(.EditText, dblTempVal) Then 'this line must come first in the If statement because the CSingle call must not be skipped
                ErrMsg = "Only real numbers are allowed. Please enter a new value."
                ShowMessage(ErrMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                eventArgs.Cancel = True
                Exit Sub
            ElseIf AllowOnlyPositiveValues And CSingle(.EditText, False, False) <= 0.0 Then
                ErrMsg = "Only positive values are allowed. Please enter a new value."
                ShowMessage(ErrMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                eventArgs.Cancel = True
                Exit Sub
            End If
        End With
        eventArgs.Cancel = False
    End Sub

    ''' <summary>
    ''' Matches the clicked item by comparing names with the menu's items. The menu is hidden before
    ''' the action runs so it does not stay over any dialog the action opens. Import puts the
    ''' pointer back to the default cursor first. Every branch ends with the selection on the first
    ''' data cell, row FirstDataRowOffset + 1 in column 1.
    ''' </summary>
    Private Sub mEditGrid_ItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mEditGrid.ItemClicked

        Cursor = Cursors.WaitCursor
        mEditGrid.Hide()
        Select Case e.ClickedItem.Name
            Case mPaste.Name
                SpecWindowPasteMultipliers(GRD_Data)
            Case mClear.Name
                ClearRawData()
            Case mImport.Name
                System.Windows.Forms.Cursor.Current = Cursors.Default
                SpecWindowImportMultipliers(GRD_Data, 0)
            Case mCopy.Name
                CopyGridToClipboard(GRD_Data)
            Case mChangeMaxDataPoints.Name
                ChangeMaxAllowedDataPoints(GRD_Data, Me)
        End Select
        GRD_Data.Select(FirstDataRowOffset + 1, 1)
        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' On Yes the grid is cleared. The header is reloaded for the two fixed layouts whatever the
    ''' answer, which restores titles, row numbers and alignment. The units row is refilled with
    ''' preferred units only after an actual clear.
    ''' </summary>
    Private Sub ClearRawData()

        If EXE_Mode Then On Error Resume Next

        Dim msgresult As System.Windows.Forms.DialogResult = _
            ShowMessage("Clear all data in table?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
        If msgresult = System.Windows.Forms.DialogResult.Yes Then GRD_Data.Clear()
        Select Case FormUsage
            Case FormUsageEnum.formUsageGVarable : LoadGVariableHeader()
            Case FormUsageEnum.formusagePAmbientTable : LoadPAmbientTableHeader()
        End Select
        If msgresult = System.Windows.Forms.DialogResult.Yes Then LoadDefaultUnits()

    End Sub
    ''' <summary>
    ''' Generic tables are read-only because BeforeEdit cancels every edit in this mode, so the edit
    ''' button and Cancel are hidden and only OK remains.
    ''' </summary>
    Friend Sub ShowGenericTable(ByRef LocalRawData As CRawDataSet, _
        Optional ByVal TableName As String = "General Table")

        FormUsage = GeneralTableForm.FormUsageEnum.formusageGeneric
        LoadGenericTableHeader(LocalRawData, GRD_Data)
        LoadGenericGridData(LocalRawData, GRD_Data)
        BTN_EditTransGrid.Visible = False
        BTN_Cancel.Visible = False
        Me.Text = TableName

    End Sub
    ''' <summary>
    ''' Sets column count to 2 + NumYGroups: row numbers, X, then one column per Y group, so 3 Y
    ''' groups give 5 columns. Titles are copied from HeaderColumnNames starting at index 0, so list
    ''' index c titles grid column c. ColUnitFamily is not touched, and the units row is filled by
    ''' LoadGenericGridData.
    ''' </summary>
    Private Sub LoadGenericTableHeader(ByVal RawDataSet As CRawDataSet, _
        ByVal GRD As C1FlexGridClassic)

        With GRD
            .Cols = 2 + RawDataSet.NumYGroups
            GRD.FrozenRows = 1
            FirstDataRowOffset = GRD.FrozenRows
            CommonControls.SetGridMaxRows(GRD, FirstDataRowOffset + 1)
            Dim c As Integer
            Dim r As Integer
            For c = 0 To RawDataSet.HeaderColumnNames.Count - 1
                .Set_TextMatrix(0, c, RawDataSet.HeaderColumnNames(c))
            Next
            For r = FirstDataRowOffset + 1 To .Rows - 1
                .Set_TextMatrix(r, 0, ToSTR(r - FirstDataRowOffset))
            Next
            .Set_ColAlignment(0, AlignmentSettings.flexAlignCenterCenter)
            For c = 1 To GRD.Cols - 1
                .Set_ColAlignment(c, AlignmentSettings.flexAlignGeneral)
            Next
            For c = 0 To GRD.Cols - 1
                .Set_FixedAlignment(c, AlignmentSettings.flexAlignCenterCenter)
            Next
            .Row = .FrozenRows + 1
            .Col = 1
            .TopRow = .FrozenRows + 1
        End With
        CommonControls.SizeGridGeneric(GRD, 10, 0, False, False)
        Dim i As Integer
        For i = 1 To GRD.Cols - 1
            GRD.AutoSizeCol(i, 40)
        Next
    End Sub
    ''' <summary>
    ''' Fills X into column 1 and Y group c into column c + 1. A missing unit is shown as "None". Y
    ''' values at or below the GetSpecialOutputFlags(0, True) threshold are left blank, so those
    ''' cells stay empty instead of showing the value.
    ''' </summary>
    Private Sub LoadGenericGridData(ByRef LocalRawData As CRawDataSet, ByVal GRD As C1FlexGridClassic)

        Dim r As Integer
        Dim c As Integer
        With GRD
            If LocalRawData.NumDataPoints > (.Rows - FirstDataRowOffset - 1) Then .Rows = LocalRawData.NumDataPoints + FirstDataRowOffset + 1
            If FirstDataRowOffset > 0 Then
                .Set_TextMatrix(1, 0, "Units")
                If UnitsExist(LocalRawData.XUnits) Then
                    .Set_TextMatrix(FirstDataRowOffset, 1, LocalRawData.XUnits)
                Else
                    .Set_TextMatrix(FirstDataRowOffset, 1, "None")
                End If
                For c = 1 To LocalRawData.NumYGroups
                    If UnitsExist(LocalRawData.YUnits(c)) Then
                        .Set_TextMatrix(FirstDataRowOffset, c + 1, LocalRawData.YUnits(c))
                    Else
                        .Set_TextMatrix(FirstDataRowOffset, c + 1, "None")
                    End If
                Next
            End If
            For r = 1 To LocalRawData.NumDataPoints
                .Set_TextMatrix(r + FirstDataRowOffset, 1, LocalRawData.XValue(r))
            Next
            For c = 1 To LocalRawData.NumYGroups
                For r = 1 To LocalRawData.NumDataPoints
                    ' For example, in group 2 a value above the threshold for point 4 lands in
                    ' grid row 4 + FirstDataRowOffset, column 3.
                    If LocalRawData.YValue(r, c) > GetSpecialOutputFlags(0, True) Then .Set_TextMatrix(r + FirstDataRowOffset, c + 1, LocalRawData.YValue(r, c))
                Next
            Next
            .Row = FirstDataRowOffset + 1
            .Col = 1
            .TopRow = FirstDataRowOffset + 1
        End With
        ' Sizes the grid control to the sum of its column widths plus a fixed 21, so the
        ' multi-table layout can place the next grid just past this one.
        Dim GridWidth As Integer
        For c = 0 To GRD.Cols - 1
            GridWidth = GridWidth + GRD.ColWidth(c)
        Next
        GRD.Width = GridWidth + 21

    End Sub
    ''' <summary>
    ''' The data set at BasisDataSetOrder fills GRD_Data and draws first, and its X and Y units
    ''' become the chart axis Tags. The other sets are added rightwards in list order, and each is
    ''' charted only if both its units equal those Tags. TableLabels and Constants are indexed in
    ''' step with RawDataSets.
    ''' </summary>
    Friend Sub ShowMultiTable(ByVal RawDataSets As List(Of CRawDataSet), _
        ByVal TableLabels As List(Of String), ByVal Constants As List(Of String()), _
        ByVal BasisDataSetOrder As Integer, _
        Optional ByVal MultiTableTitle As String = "Multiple Table View", _
        Optional ByVal YDataCol As Integer = 1)

        Dim lbl As Label
        FormUsage = FormUsageEnum.formusageMultiGrid
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
        BTN_EditTransGrid.Visible = False
        BTN_Cancel.Visible = False
        GRD_Data.Editable = EditableSettings.flexEDNone
        ' Moves the grid down 15 pixels to leave room for the label placed 15 pixels above it.
        GRD_Data.Top = GRD_Data.Top + 15 : GRD_Data.Height = GRD_Data.Height - 15
        RightmostGrid = GRD_Data

        Dim r As Integer
        LoadGenericTableHeader(RawDataSets(BasisDataSetOrder), GRD_Data)

        LoadGenericGridData(RawDataSets(BasisDataSetOrder), GRD_Data)
        lbl = New Label
        PNL_Grid.Controls.Add(lbl)
        lbl.AutoSize = False
        lbl.ForeColor = Color.Blue
        lbl.Width = GRD_Data.Width
        lbl.Location = New System.Drawing.Point(GRD_Data.Left, GRD_Data.Top - 15)
        lbl.Text = TableLabels(BasisDataSetOrder)
        ToolTip1.SetToolTip(lbl, TableLabels(BasisDataSetOrder))
        ' A non-empty constants array must hold at least five entries, and the first five are
        ' parsed as polynomial coefficients. The count of nonzero ones is passed on; for example,
        ' "2","0.5","0","0","0" gives 2. The curve is drawn across the set's X range with
        ' MaxDataPointsInTables + 1 points. Otherwise the raw X/Y points are plotted.
        If Constants(BasisDataSetOrder).Length > 0 Then
            Dim NonZeroConstantCount As Integer
            Dim TheseConstants() As Single
            Dim c As Integer
            ReDim TheseConstants(4)
            For c = 0 To 4
                TheseConstants(c) = CSingle(Constants(BasisDataSetOrder)(c), False, False)
                If TheseConstants(c) Then NonZeroConstantCount = NonZeroConstantCount + 1
            Next
            DrawCurveOnGraph(GRA_Curve, curvefittypeEnums.curvefittypePolynomial, NonZeroConstantCount, TheseConstants, _
                RawDataSets(BasisDataSetOrder).GetMaxXValue, RawDataSets(BasisDataSetOrder).GetMinXValue, GeneralPref.MaxDataPointsInTables + 1, False, 0, TableLabels(BasisDataSetOrder))
        Else
            DrawXYDataOnGraph(GRA_Curve, RawDataSets(BasisDataSetOrder), YDataCol, False, 1, 1, TableLabels(BasisDataSetOrder))
        End If
        ' The axis Tag stores the bare unit string, and the unit checks in the loop below and in
        ' GetMinYValue and GetMaxYValue compare against it.
        GRA_Curve.AxisX.Title.Text = RawDataSets(BasisDataSetOrder).HeaderColumnNames(1) & _
                            " (" & RawDataSets(BasisDataSetOrder).XUnits & ")"
        GRA_Curve.AxisX.Tag = RawDataSets(BasisDataSetOrder).XUnits
        With GRA_Curve.AxisX.Title.Font
            GRA_Curve.AxisX.Title.Font = New System.Drawing.Font(.Name, 8)
        End With
        GRA_Curve.AxisX.Title.Visibility = DevExpress.Utils.DefaultBoolean.[True]
        GRA_Curve.AxisX.Visibility = DevExpress.Utils.DefaultBoolean.[True]

        ' The Y title index is 1 + YDataCol because column 0 is row numbers and column 1 is X;
        ' YDataCol 1 reads name index 2.
        GRA_Curve.AxisY.Title.Text = RawDataSets(BasisDataSetOrder).HeaderColumnNames(1 + YDataCol) & _
                            " (" & RawDataSets(BasisDataSetOrder).YUnits(YDataCol) & ")"
        GRA_Curve.AxisY.Tag = RawDataSets(BasisDataSetOrder).YUnits(YDataCol)
        With GRA_Curve.AxisY.Title.Font
            GRA_Curve.AxisY.Title.Font = New System.Drawing.Font(.Name, 8)
        End With
        GRA_Curve.AxisY.Title.Visibility = DevExpress.Utils.DefaultBoolean.[True]
        GRA_Curve.AxisY.Visibility = DevExpress.Utils.DefaultBoolean.[True]

        GRA_Curve.Legend.MarkerSize = New System.Drawing.Size(30, 20)
        GRA_Curve.Legend.Visibility = DevExpress.Utils.DefaultBoolean.[True]
        GRA_Curve.Legend.AlignmentHorizontal = DevExpress.XtraCharts.LegendAlignmentHorizontal.Center
        GRA_Curve.Legend.AlignmentVertical = DevExpress.XtraCharts.LegendAlignmentVertical.Bottom

        ' With one data set the form is sized here. Otherwise it is sized once, just after the
        ' first non-basis grid is added (r = 1 when the basis is 0, else r = 0), and later grids
        ' do not widen it.
        If RawDataSets.Count = 1 Then Me.Width = RightmostGrid.Left + RightmostGrid.Width + 150

        For r = 0 To RawDataSets.Count - 1
            If r <> BasisDataSetOrder Then
                AddGrid(RawDataSets(r), TableLabels(r))
                If (BasisDataSetOrder = 0 And r = 1) Or (BasisDataSetOrder <> 0 And r = 0) Then
                    Me.Width = RightmostGrid.Left + RightmostGrid.Width + 150
                End If
                'only draw on chart if units match
                If RawDataSets(r).XUnits = GRA_Curve.AxisX.Tag And RawDataSets(r).YUnits(YDataCol) = GRA_Curve.AxisY.Tag Then
                    If Constants(r).Length > 0 Then
                        Dim NonZeroConstantCount As Integer = 0
                        Dim TheseConstants() As Single
                        Dim c As Integer
                        ReDim TheseConstants(4)
                        For c = 0 To 4
                            TheseConstants(c) = CSingle(Constants(r)(c), False, False)
                            If TheseConstants(c) Then NonZeroConstantCount = NonZeroConstantCount + 1
                        Next
                        DrawCurveOnGraph(GRA_Curve, curvefittypeEnums.curvefittypePolynomial, NonZeroConstantCount, TheseConstants, _
                            RawDataSets(r).GetMaxXValue, RawDataSets(r).GetMinXValue, GeneralPref.MaxDataPointsInTables + 1, False, 0, TableLabels(r))
                    Else
                        DrawXYDataOnGraph(GRA_Curve, RawDataSets(r), YDataCol, False, 1, 1, TableLabels(r))
                    End If
                Else
                    UnchartedGraphTitles.Add(TableLabels(r))
                End If
            End If
        Next
        Me.Text = MultiTableTitle
        ' The Y range is set after every series is drawn; it spans all sets whose units match the
        ' axes.
        GRA_Curve.AxisY.WholeRange.MaxValue = GetMaxYValue(RawDataSets, YDataCol)
        GRA_Curve.AxisY.WholeRange.MinValue = GetMinYValue(RawDataSets, YDataCol)
        TAB_Chart.TabVisible = True
        TAB_Specs.SelectedIndex = 0
        ' Calling the click handler directly sets the legend to bottom-centre and highlights that
        ' button.
        BTN_Legend_Click(BTN_Legend_BottomMid, Nothing)
        PNL_Legend.Visible = True
    End Sub
    ''' <summary>
    ''' Places a new read-only-style grid 15 pixels right of RightmostGrid, at the same top and with
    ''' GRD_Data's height. The grid is anchored to stretch vertically when the form resizes, and a
    ''' label goes above it. RightmostGrid is updated last because the position is computed from the
    ''' previous grid. Only the MouseEnter handler is wired to the new grid.
    ''' </summary>
    Private Sub AddGrid(ByVal RawData As CRawDataSet, ByVal LabelText As String)
        Dim NewGrid As C1FlexGridClassic = New C1FlexGridClassic
        AddHandler NewGrid.MouseEnter, AddressOf GRD_Data_MouseEnter
        PNL_Grid.Controls.Add(NewGrid)
        LoadGenericTableHeader(RawData, NewGrid)
        LoadGenericGridData(RawData, NewGrid)
        NewGrid.Location = New System.Drawing.Point(RightmostGrid.Left + RightmostGrid.Width + 15, RightmostGrid.Top)
        NewGrid.Anchor = CType((AnchorStyles.Top Or AnchorStyles.Left) _
        Or AnchorStyles.Bottom, AnchorStyles)
        NewGrid.Height = GRD_Data.Height
        Dim NewLabel As Label = New Label
        PNL_Grid.Controls.Add(NewLabel)
        NewLabel.AutoSize = False
        NewLabel.ForeColor = Color.Blue
        NewLabel.Width = NewGrid.Width
        NewLabel.Location = New System.Drawing.Point(NewGrid.Left, NewGrid.Top - 15)
        NewLabel.Text = LabelText
        ToolTip1.SetToolTip(NewLabel, LabelText)
        RightmostGrid = NewGrid
    End Sub
    ''' <summary>
    ''' Starts from Single.MaxValue and keeps the lowest minimum among sets whose units match the
    ''' axis Tags. Minima at or below the GetSpecialOutputFlags(0, False) threshold are ignored, so
    ''' matching minima of 3.2 and 1.5 give 1.5. If no set qualifies it returns 0, and it must run
    ''' after ShowMultiTable has set the Tags.
    ''' </summary>
    Private Function GetMinYValue(ByVal RawDataSets As List(Of CRawDataSet), ByVal YDataCol As Integer) As Single
        GetMinYValue = Single.MaxValue
        Dim r As Integer
        For r = 0 To RawDataSets.Count - 1
            If RawDataSets(r).XUnits = GRA_Curve.AxisX.Tag And RawDataSets(r).YUnits(YDataCol) = GRA_Curve.AxisY.Tag _
                Then If RawDataSets(r).GetMinYValue(YDataCol) > GetSpecialOutputFlags(0, False) Then If GetMinYValue > RawDataSets(r).GetMinYValue(YDataCol) Then GetMinYValue = RawDataSets(r).GetMinYValue(YDataCol)
        Next
        If GetMinYValue = Single.MaxValue Then GetMinYValue = 0
    End Function
    ''' <summary>
    ''' Mirrors GetMinYValue: it starts at Single.MinValue, keeps the highest qualifying maximum,
    ''' and returns 0 when none qualify.
    ''' </summary>
    Private Function GetMaxYValue(ByVal RawDataSets As List(Of CRawDataSet), ByVal YDataCol As Integer) As Single
        GetMaxYValue = Single.MinValue
        Dim r As Integer
        For r = 0 To RawDataSets.Count - 1
            If RawDataSets(r).XUnits = GRA_Curve.AxisX.Tag And RawDataSets(r).YUnits(YDataCol) = GRA_Curve.AxisY.Tag _
                AndAlso RawDataSets(r).GetMaxYValue(YDataCol) > GetSpecialOutputFlags(0, False) AndAlso GetMaxYValue < RawDataSets(r).GetMaxYValue(YDataCol) Then
                GetMaxYValue = RawDataSets(r).GetMaxYValue(YDataCol)
            End If
        Next
        If GetMaxYValue = Single.MinValue Then GetMaxYValue = 0
    End Function
    ''' <summary>
    ''' On the grid tab (index 1), if the rightmost grid ends more than 25 pixels short of the tab
    ''' width, the form is narrowed to that edge plus 150. For example, a right edge of 600 on a
    ''' 900-wide tab gives a width of 750.
    ''' </summary>
    Private Sub GeneralTableForm_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If TAB_Specs.SelectedIndex = 1 AndAlso _
            Not RightmostGrid Is Nothing AndAlso _
            RightmostGrid.Left + RightmostGrid.Width + 25 < TAB_Specs.Width Then
            Me.Width = RightmostGrid.Left + RightmostGrid.Width + 150
        End If
    End Sub
    ''' <summary>
    ''' Entering the chart tab (index 0) saves the current size and switches to a fixed 1020 by 560.
    ''' The legend panel and, if any sets were skipped, the uncharted warning are shown. Leaving the
    ''' chart tab restores the saved size and hides both.
    ''' </summary>
    Private Sub TAB_Specs_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TAB_Specs.SelectedPageChanged
        If TAB_Specs.SelectedIndex = 0 Then
            PreviousSize = Me.Size
            Me.Size = New Point(1020, 560)
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
            Me.SizeGripStyle = Windows.Forms.SizeGripStyle.Show
            PNL_Legend.Visible = True
            If UnchartedGraphTitles.Count > 0 Then LBL_UnchartedWarning.Visible = True
        Else
            If PreviousSize.Width <> 0 Then Me.Size = PreviousSize
            LBL_UnchartedWarning.Visible = False
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
            Me.SizeGripStyle = Windows.Forms.SizeGripStyle.Show
            PNL_Legend.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Lists each uncharted table label on its own line.
    ''' </summary>
    Private Sub LBL_UnchartedWarning_Click(sender As Object, e As EventArgs) Handles LBL_UnchartedWarning.Click
        Dim TitleText As String = ""
        Dim n As Integer
        For n = 0 To UnchartedGraphTitles.Count - 1
            TitleText = TitleText & vbNewLine & UnchartedGraphTitles(n)
        Next
        ShowMessage("The following data tables could not be charted due to unit differences: " & vbNewLine & TitleText & vbNewLine & vbNewLine & _
            "The current scenario is used as the basis for charting. If the current scenario is not included in the comparison or does not have an associated table, " & _
            "then the left-most scenario in the comparison grid will be used as the basis.", MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
    End Sub
    ''' <summary>
    ''' Resets all nine legend-position buttons to the normal colour, then highlights only the
    ''' chosen one.
    ''' </summary>
    Private Sub SetAlignmentGridColors(HighlightButton As Button)
        BTN_Legend_TopLeft.BackColor = SystemColors.Control
        BTN_Legend_TopMid.BackColor = SystemColors.Control
        BTN_Legend_TopRight.BackColor = SystemColors.Control
        BTN_Legend_MidLeft.BackColor = SystemColors.Control
        BTN_Legend_MidMid.BackColor = SystemColors.Control
        BTN_Legend_MidRight.BackColor = SystemColors.Control
        BTN_Legend_BottomLeft.BackColor = SystemColors.Control
        BTN_Legend_BottomMid.BackColor = SystemColors.Control
        BTN_Legend_BottomRight.BackColor = SystemColors.Control
        HighlightButton.BackColor = SystemColors.Highlight
    End Sub

    ''' <summary>
    ''' Each button's Tag holds "vertical,horizontal" as two integers, which are cast to the chart's
    ''' legend alignment values.
    ''' </summary>
    Private Sub BTN_Legend_Click(sender As Object, e As EventArgs) Handles BTN_Legend_TopLeft.Click, BTN_Legend_TopMid.Click, _
        BTN_Legend_TopRight.Click, BTN_Legend_MidLeft.Click, BTN_Legend_MidMid.Click, BTN_Legend_MidRight.Click, BTN_Legend_BottomLeft.Click, _
        BTN_Legend_BottomMid.Click, BTN_Legend_BottomRight.Click
        Dim TagSplit() As String = sender.tag.split(",")
        GRA_Curve.Legend.AlignmentVertical = CInt(TagSplit(0))
        GRA_Curve.Legend.AlignmentHorizontal = CInt(TagSplit(1))
        SetAlignmentGridColors(sender)
    End Sub

    ''' <summary>
    ''' Ctrl+V while editing moves focus off the cell editor to the edit button, then pastes into
    ''' the grid through the same routine as the menu's Paste.
    ''' </summary>
    Private Sub GRD_Data_KeyDownEdit(sender As Object, e As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_Data.KeyDownEdit
        If e.Modifiers = Keys.Control And e.KeyCode = Keys.V Then
            BTN_EditTransGrid.Focus()
            SpecWindowPasteMultipliers(GRD_Data)
        End If
    End Sub

    ''' <summary>
    ''' Scrolls five rows per wheel event whatever the delta size: upward only while TopRow is at
    ''' least 1, downward only while the last row is not yet visible.
    ''' </summary>
    Private Sub GRD_Data_MouseWheel(sender As Object, e As MouseEventArgs) Handles GRD_Data.MouseWheel
        With GRD_Data
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow = .TopRow - 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow = .TopRow + 5
            End If
        End With
    End Sub
End Class
