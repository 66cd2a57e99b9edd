Option Explicit On
Partial Friend Class ExcelExportManagerForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The values are grid column indexes, and column 0 is fixed.
    ''' </summary>
    Private Enum grdExportObjsColEnum
        grdExportObjsColFixed = 0
        grdExportObjsColApply = 1
        grdExportObjsColExportType = 2
        grdExportObjsColSource = 3
        grdExportObjsColObject = 4
        grdExportObjsColParameter = 5
        grdExportObjsColUnits = 6
        grdExportObjsColExcelSheet = 7
        grdExportObjsColExcelStartCell = 8
        grdExportObjsColexcelEndCell = 9
        grdExportObjsColExcelHeader = 10
        grdExportObjsColExcelUnits = 11
        grdExportObjsColExcelComments = 12
        grdExportObjsColShowMeButton = 13


        ''' <summary>
        ''' This is the last column index, not a count, so the grid has Max + 1 columns.
        ''' </summary>
        grdExportObjsColMax = 13
        ' The same columns under other names the code uses.
        grdExportObjsColComment = grdExportObjsColExcelComments
        grdExportObjsColCustomSheet = grdExportObjsColExcelSheet
        grdExportObjsColEndCell = grdExportObjsColexcelEndCell
        grdExportObjsColStartCell = grdExportObjsColExcelStartCell
        grdExportObjsColQualifier = grdExportObjsColParameter
        grdExportObjsColSourceObjType = grdExportObjsColSource
        grdExportObjsColTypeOfExport = grdExportObjsColExportType
    End Enum

    Private Sub CMB_ComponentEditor_KeyDown(sender As Object, e As KeyEventArgs) Handles CMB_ComponentEditor.KeyDown
        ' Every key is marked handled, so keystrokes are not processed further by the editor
        ' combo.
        e.Handled = True
    End Sub

    Private Sub BTN_Advanced_Click(sender As Object, e As EventArgs) Handles BTN_Advanced.Click

        Dim NewFrm As New ExcelExportManagerOptions

        NewFrm.StartPosition = FormStartPosition.CenterParent
        NewFrm.ShowDialog(Me)

    End Sub

    Private Sub ExcelForm_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown

        ClearSelections()

        If PopUpPanel_UC1.Visible = True Then
            PopUpPanel_UC1.Visible = False
        End If

    End Sub

    Private Sub ClearSelections()

        ' This only acts after rows were highlighted. Row 0 is the fixed header, and Select(0, 0)
        ' parks the cursor there.
        If IsHighlighted = True Then

            For i = 1 To GRD_ExportObjs.Rows - 1
                GRD_ExportObjs.IsSelected(i) = False
            Next
            GRD_ExportObjs.Select(0, 0)
            GRD_ExportObjs.Invalidate()

            IsHighlighted = False

        End If

    End Sub

    Private Sub GRD_ExportObjs_Leave(sender As Object, e As EventArgs) Handles GRD_ExportObjs.Leave
        ClearSelections()
    End Sub

    Private Sub CHK_ClearSheetData_CheckedChanged(sender As Object, e As EventArgs) Handles CHK_ClearSheetData.CheckedChanged
        ' The setting is written straight to the manager. The warning label shows only while the
        ' box is checked.
        ExcelExportMgr.ClearSheetData = CHK_ClearSheetData.Checked
        LBL_ClearSheetData.Visible = CHK_ClearSheetData.Checked
    End Sub

    Private Sub TSM_Reset_Click(sender As Object, e As EventArgs) Handles TSM_Reset.Click

        Dim SheetName As String
        Dim I As Integer

        '       Get the SheetName
        GRD_ExportObjs.Select(0, 0)
        ' The sheet name is parsed back out of the menu text that CMB_Sheet_MouseDown builds, so
        ' the prefix and quoting here must match that text exactly. Any double quote inside a
        ' sheet name is stripped as well.
        SheetName = TSM_Reset.Text.Replace("Reset all Excel Sheets to """, "").Replace("""", "")

        '       Put it in the UserSheetList
        UserSheetList.Clear()
        UserSheetList.Add(SheetName)

        '       Put it in every row in the grid
        For I = 1 To GRD_ExportObjs.Rows - 1
            GRD_ExportObjs.TextMatrix(I, grdExportObjsColEnum.grdExportObjsColExcelSheet) = SheetName
        Next

        '       Handle the rest of the actions when a sheet is added
        ColorExampleGrid()

    End Sub

    Private Sub CMB_Sheet_MouseDown(sender As Object, e As MouseEventArgs) Handles CMB_Sheet.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Right Then
            If CMB_Sheet.SelectedText = "" Then
                ' This caption is parsed back into a sheet name by TSM_Reset_Click, so its wording
                ' is part of that contract.
                TSM_Reset.Text = "Reset all Excel Sheets to """ & CMB_Sheet.Text & """"
            Else
                TSM_Reset.Text = "Reset all Excel Sheets to """ & CMB_Sheet.SelectedText & """"
            End If

            ' The menu is attached on right mouse down, before the context menu opens, so it shows
            ' the caption just set.
            CMB_Sheet.ContextMenuStrip = MNU_Reset
        End If

    End Sub

    Private Sub BTN_Help_Click(sender As Object, e As EventArgs) Handles BTN_Help.Click
        Dialog.Get_Help(631)
    End Sub

    Private Sub BTN_SameAsParent_Click(sender As Object, e As EventArgs) Handles BTN_SameAsParent.Click

        Dim ExcelExportItem As CExcelExportItem
        Dim I As Integer

        ' LoadFlag makes ColorExampleGrid return at once while the checkboxes are rewritten. The
        ' sample is then redrawn a single time at the end.
        LoadFlag = True

        ScenarioMgr.ActiveScenario.SetExcelExportSameAsParent()

        For Each ExcelExportItem In ExcelExportMgr.GetExcelExportItemList
            For I = 1 To GRD_ExportObjs.Rows - 1
                ' RowData holds the ExportItemID. Exit For stops at the first matching row.
                If GRD_ExportObjs.RowData(I) = ExcelExportItem.ExportItemID Then
                    If ExcelExportItem.ApplyToExport Then
                        GRD_ExportObjs.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, I, grdExportObjsColEnum.grdExportObjsColApply) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
                    Else
                        GRD_ExportObjs.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, I, grdExportObjsColEnum.grdExportObjsColApply) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked
                    End If
                    Exit For
                End If
            Next I
        Next

        LoadFlag = False
        ColorExampleGrid()

    End Sub

    Private Sub ColorExampleGrid()

        ' This skips redrawing while a bulk update is in progress. It also returns when there is
        ' only the header row.
        If LoadFlag Then
            Exit Sub
        End If
        If GRD_ExportObjs.Rows <= 1 Then
            Exit Sub
        End If

        Dim MinCol, MaxCol, MinRow, MaxRow As Integer
        Dim ColStr As String
        Dim SheetName As String
        Dim GridRow As Integer
        Dim Worksheets As DevExpress.Spreadsheet.WorksheetCollection
        Dim WorksheetObj As DevExpress.Spreadsheet.Worksheet
        Dim SheetsInGrid As List(Of String)
        Dim CellRef As String
        Dim Col, Row As Integer
        Dim CurrentEEMItemOrder As Integer
        Dim StartCell As String
        Dim EndCell As String
        Dim CellsExportedIDX As New Dictionary(Of String, CellsUsed)
        Dim CU As CellsUsed

        '       Get a list of all of the sheets in the grid
        SheetsInGrid = New List(Of String)
        ' This collects the distinct, valid sheet names of applied rows, in grid order. The empty
        ' branches are skips.
        For GridRow = 1 To GRD_ExportObjs.Rows - 1
            If Not CExcelExportManager.SheetNameIsValid(GRD_ExportObjs.TextMatrix(GridRow, grdExportObjsColEnum.grdExportObjsColExcelSheet)) Then
            ElseIf Not GetCheckboxCellBool(GridRow, grdExportObjsColEnum.grdExportObjsColApply) Then
            ElseIf SheetsInGrid.Contains(GRD_ExportObjs.TextMatrix(GridRow, grdExportObjsColEnum.grdExportObjsColExcelSheet)) Then
            Else
                SheetsInGrid.Add(GRD_ExportObjs.TextMatrix(GridRow, grdExportObjsColEnum.grdExportObjsColExcelSheet))
            End If
        Next

        '       Remove the tabs for all sheets that are no longer needed. Multi-level.  
        Worksheets = XLS_SampleWorkbook.Document.Worksheets
        If SheetsInGrid.Count = 0 Then
            ' Index 0 is kept and emptied rather than removed, so the sample workbook always keeps
            ' one sheet. Removing from the end keeps the lower indexes valid.
            For I = Worksheets.Count - 1 To 1 Step -1
                XLS_SampleWorkbook.Document.Worksheets.RemoveAt(I)
            Next

            XLS_SampleWorkbook.Document.Worksheets(0).Clear(XLS_SampleWorkbook.Document.Worksheets(0).GetUsedRange())
            Exit Sub
        End If

        '       MAKE SURE ALL SHEETS ARE PRESENT
        '       Add the tabs for all sheets not yet added
        For Each SheetName In SheetsInGrid
            ' Missing sheets are added before any are removed. Because SheetsInGrid is not empty
            ' here, at least one wanted sheet exists before the removal loop runs, so the workbook
            ' is never left with no sheets.
            If Not Worksheets.Contains(SheetName) Then
                XLS_SampleWorkbook.Document.Worksheets.Add(SheetName)
                FormatExampleSheet(SheetName)
            End If
        Next


        '       Remove the tabs for all sheets that are no longer needed
        '       This happens after the format above because duplicate tabs cause a failure
        '       Every sheet should be in the workbook. This removes the sheets that should not be.
        For I = Worksheets.Count - 1 To 0 Step -1
            ' The loop runs from the end so RemoveAt does not shift the indexes still to be
            ' visited.
            If Not SheetsInGrid.Contains(Worksheets(I).Name) Then
                XLS_SampleWorkbook.Document.Worksheets.RemoveAt(I)
            End If
        Next

        '       Set up our output COntainers             'Sheet and
        '       Exported a given cell will have a list of ITems
        '       Preserves the order in which the cells/items are exported
        '       Sheet is the highest level
        '       Now, every sheet is in the workbook and the output structure

        '       CellsExportedIDX contains a list of sheets
        '       Each sheet object contains a link to the worksheet object in the sample workbok
        '       Each sheet object cotnains a list of celss
        '       Each cell contians a list of EEM items. It is a list, not a dcitonary, so compenents only need to check if the cell has more thansx 1
        '       Empty cells will not be in the list.
        '       THe celle.list count should never be zero

        CellsExportedIDX.Clear()
        ' The collection is read again after the adds and removes. Every sheet gets an entry,
        ' including one with no cells, so ColorSheet still clears stale colours from it.
        Worksheets = XLS_SampleWorkbook.Document.Worksheets
        For Each WorksheetObj In Worksheets
            CU = New CellsUsed()
            CellsExportedIDX.Add(WorksheetObj.Name, CU)
            CellsExportedIDX(WorksheetObj.Name).SheetName = WorksheetObj.Name
            CellsExportedIDX(WorksheetObj.Name).WorksheetObj = WorksheetObj
        Next

        '       Loop throuhg the items in the arrasy and set the cell color to Red if more than one EEM item exits 
        '           in the cell and color it Blue if only one EEM item exists in the cell.

        CurrentEEMItemOrder = -1
        For GridRow = 1 To GRD_ExportObjs.Rows - 1
            If Not GetCheckboxCellBool(GridRow, grdExportObjsColEnum.grdExportObjsColApply) Then
            Else
                CurrentEEMItemOrder = CurrentEEMItemOrder + 1
                SheetName = GRD_ExportObjs.TextMatrix(GridRow, grdExportObjsColEnum.grdExportObjsColExcelSheet)
                StartCell = GRD_ExportObjs.TextMatrix(GridRow, grdExportObjsColEnum.grdExportObjsColExcelStartCell)
                EndCell = GRD_ExportObjs.TextMatrix(GridRow, grdExportObjsColEnum.grdExportObjsColexcelEndCell)
                If CExcelExportManager.CellIsValid(StartCell) And CExcelExportManager.CellIsValid(EndCell) AndAlso CellsExportedIDX.ContainsKey(SheetName) Then

                    '               Find out how many columns we will need using the upper and lower bound
                    CommonStrings.ConvertExcelCellReferenceToRC(StartCell, MinRow, MinCol, ColStr)
                    ' ColStr is filled by both calls and not used afterwards.
                    CommonStrings.ConvertExcelCellReferenceToRC(EndCell, MaxRow, MaxCol, ColStr)

                    ' The range is walked from the start cell to the end cell. B2 to C3 marks B2,
                    ' C2, B3 and C3. If the start lies below or right of the end, a loop runs zero
                    ' times and the row marks nothing.
                    For Row = MinRow To MaxRow
                        For Col = MinCol To MaxCol
                            CellRef = CommonStrings.BuildExcelA1String(Row, Col)
                            CellsExportedIDX(GRD_ExportObjs.TextMatrix(GridRow, grdExportObjsColEnum.grdExportObjsColExcelSheet)).AddCellandItem(CellRef, CurrentEEMItemOrder)
                        Next
                    Next Row

                End If
            End If
        Next GridRow

        ' All sheets are recoloured inside a single update, so the control repaints once instead
        ' of once per cell. CellRef is reused here as a sheet key.
        XLS_SampleWorkbook.BeginUpdate()
        For Each CellRef In CellsExportedIDX.Keys
            CellsExportedIDX(CellRef).ColorSheet()
        Next
        XLS_SampleWorkbook.EndUpdate()

    End Sub

    Private Sub GRD_ExportObjs_CellButtonClick(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ExportObjs.CellButtonClick

        Dim ExportType As CExcelExportManager.ExportTypeEnum
        Dim PartialName As String
        Dim Headers As Boolean
        Dim Units As Boolean
        Dim ObjType As COMPDATA.objtypesEnum

        ExportType = CommonControls.GetGridCellDataInteger(GRD_ExportObjs, e.Row, grdExportObjsColEnum.grdExportObjsColExportType)
        ObjType = CommonControls.GetGridCellDataInteger(GRD_ExportObjs, e.Row, grdExportObjsColEnum.grdExportObjsColSource)
        Headers = GetCheckboxCellBool(e.Row, grdExportObjsColEnum.grdExportObjsColExcelHeader)
        Units = GetCheckboxCellBool(e.Row, grdExportObjsColEnum.grdExportObjsColExcelUnits)


        ' GSC goals and variables share one image for single value and row, and another for column
        ' and table. For example, a GSC goal of type column with headers but no units gives
        ' "EEM_SM_COL_TBL_H_GSC_Goals".
        Select Case ObjType

            Case COMPDATA.objtypesEnum.objtypeGSCGoal
                Select Case ExportType
                    Case CExcelExportManager.ExportTypeEnum.grdExportTypeSingleValue, CExcelExportManager.ExportTypeEnum.grdExportTypeRow
                        PartialName = "EEM_SM_SV_ROW_"
                    Case CExcelExportManager.ExportTypeEnum.grdExportTypeColumn, CExcelExportManager.ExportTypeEnum.grdExportTypeTable
                        PartialName = "EEM_SM_COL_TBL_"
                End Select

                PartialName = GetCorrectImageName(PartialName, Headers, Units) & "_GSC_Goals"

            Case COMPDATA.objtypesEnum.objtypeGSCVariable
                Select Case ExportType
                    Case CExcelExportManager.ExportTypeEnum.grdExportTypeSingleValue, CExcelExportManager.ExportTypeEnum.grdExportTypeRow
                        PartialName = "EEM_SM_SV_ROW_"
                    Case CExcelExportManager.ExportTypeEnum.grdExportTypeColumn, CExcelExportManager.ExportTypeEnum.grdExportTypeTable
                        PartialName = "EEM_SM_COL_TBL_"
                End Select

                PartialName = GetCorrectImageName(PartialName, Headers, Units) & "_GSC_Variables"

            Case Else

                Select Case ExportType
                    Case CExcelExportManager.ExportTypeEnum.grdExportTypeSingleValue
                        PartialName = "EEM_SM_SV_"
                    Case CExcelExportManager.ExportTypeEnum.grdExportTypeColumn
                        PartialName = "EEM_SM_COL_"
                    Case CExcelExportManager.ExportTypeEnum.grdExportTypeRow
                        PartialName = "EEM_SM_ROW_"
                    Case CExcelExportManager.ExportTypeEnum.grdExportTypeTable
                        PartialName = "EEM_SM_TBL_"
                    Case CExcelExportManager.ExportTypeEnum.grdExportTypeGraph
                        PartialName = "EEM_SM_GRAPH_"
                    ' There is no example image for "Other", so a message is shown and the method
                    ' returns before any image lookup.
                    Case CExcelExportManager.ExportTypeEnum.grdExportTypeOther
                        PopUpPanel_UC1.SetForMessage("Examples are not available with " & System.Environment.NewLine & "an Export Type of ""Other"".", 12, FontStyle.Regular)
                        PopUpPanel_UC1.ShowPopUp(True, True, True, Me)
                        Exit Sub
                End Select

                PartialName = GetCorrectImageName(PartialName, Headers, Units)

        End Select

        ' The built name must match a resource name exactly. ResourceManager.GetObject returns
        ' Nothing when no resource has that name.
        PopUpPanel_UC1.SetForImage(CType(My.Resources.ResourceManager.GetObject(PartialName), Image), PictureBoxSizeMode.AutoSize)
        PopUpPanel_UC1.ShowPopUp(True, True, True, Me)

    End Sub

    ''' <summary>
    ''' This appends HU, H, U or N so that all four header and unit combinations map to a suffix.
    ''' Table with both gives "EEM_SM_TBL_HU".
    ''' </summary>
    Private Function GetCorrectImageName(ByVal PartialName As String, ByVal Headers As Boolean, ByVal Units As Boolean) As String

        If Headers And Units Then
            GetCorrectImageName = PartialName & "HU"
        ElseIf Headers And Not Units Then
            GetCorrectImageName = PartialName & "H"
        ElseIf Not Headers And Units Then
            GetCorrectImageName = PartialName & "U"
        ElseIf Not Headers And Not Units Then
            GetCorrectImageName = PartialName & "N"
        End If

    End Function

    Private Sub ExcelExportManagerForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = System.Windows.Forms.Keys.Escape Then
            BTN_Cancel_Click(sender, New EventArgs)
        ElseIf e.KeyCode = System.Windows.Forms.Keys.F1 Then
            BTN_Help_Click(BTN_Help, New EventArgs)
        End If

    End Sub

    Private Sub FrmClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Errors from disposing controls are swallowed so closing the form is never blocked.
        Try
            DisposeControls(Me)

        Catch ex As Exception
        End Try

    End Sub

    Private Sub GRD_ExportObjs_MouseWheel(sender As Object, e As MouseEventArgs) Handles GRD_ExportObjs.MouseWheel

        With GRD_ExportObjs

            ' Each wheel notch scrolls 5 rows, whatever the size of the delta.
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow = .TopRow - 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow = .TopRow + 5
            End If

        End With

    End Sub

    Private Sub ExcelExportManagerForm_Resize(sender As Object, e As EventArgs) Handles Me.Resize, Me.ResizeEnd

        ' A ratio of zero or less means the splitter has not been moved yet, so the layout is left
        ' alone.
        If SplitterRatio <= 0 Then Exit Sub

        ' IsAutoResizing stops SplitterMoved from recomputing the ratio while the panels are sized
        ' here.
        IsAutoResizing = True
        ' When the three panels do not fit, the upper panel shrinks so the spreadsheet keeps its
        ' minimum of 42 and the buttons stay visible.
        If FRM_AboveSplitter.Height + FRM_SpreadSheetControl.Height + FRM_BottomButtons.Height > Me.ClientSize.Height Then
            FRM_AboveSplitter.Height = Me.ClientSize.Height - FRM_BottomButtons.Height - SPREADSHEETCONTROLMINHEIGHT
            FRM_SpreadSheetControl.Height = SPREADSHEETCONTROLMINHEIGHT
        End If

        If FRM_AboveSplitter.Height < ABOVESPLITTERMINHEIGHT Then
            FRM_AboveSplitter.Height = ABOVESPLITTERMINHEIGHT
            FRM_SpreadSheetControl.Height = SPREADSHEETCONTROLMINHEIGHT
        ElseIf FRM_SpreadSheetControl.Height < SPREADSHEETCONTROLMINHEIGHT Then
            FRM_AboveSplitter.Height = FRM_AboveSplitter.Height - SPREADSHEETCONTROLMINHEIGHT
            FRM_SpreadSheetControl.Height = SPREADSHEETCONTROLMINHEIGHT
        Else
            ' The upper panel keeps its share of the combined height. A ratio of 0.6 over 500
            ' gives 300.
            FRM_AboveSplitter.Height = (FRM_AboveSplitter.Height + FRM_SpreadSheetControl.Height) * SplitterRatio
        End If
        IsAutoResizing = False
    End Sub

    Private Sub Splitter1_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles Splitter1.SplitterMoved

        If IsAutoResizing Then Exit Sub

        If FRM_AboveSplitter.Height < ABOVESPLITTERMINHEIGHT Then
            FRM_AboveSplitter.Height = ABOVESPLITTERMINHEIGHT
        ElseIf FRM_SpreadSheetControl.Height < SPREADSHEETCONTROLMINHEIGHT Then
            FRM_AboveSplitter.Height = FRM_AboveSplitter.Height - SPREADSHEETCONTROLMINHEIGHT
        End If

        ' This is the upper panel's share of the two panels. 300 above and 200 below give 0.6.
        SplitterRatio = FRM_AboveSplitter.Height / (FRM_AboveSplitter.Height + FRM_SpreadSheetControl.Height)

    End Sub

End Class

Friend Class ExcelExportParameterInformation
    Implements IComparable(Of ExcelExportParameterInformation)

    Friend Property ParameterID As Integer
    Friend Property UnitFamily As Integer                   'The unit family of the parameter (primary use is for temperature which has different units depending on value)
    Friend Property OutputControlName As String            'Usually the ParameterName, but in some cases, the name of the output control.
    Friend Property GSCObjectID As Integer                  'non-zero if the item is from GSC 
    Friend Property GSCUnitsString As String                'the name of the data type 
    Friend Property GSCUnitKey As Integer                   'the key to the units collection
    Friend Property DisplayNameAndNumber As String          'Display name and number for the DisplayNameAndNumber value

    Friend Sub New(ByRef PassedParameterID As Integer, ByRef PassedUnitFamily As Integer, ByVal PassedOutputControlName As String)

        'Most basic items like parameters, time schedules, and metrics which do not need to be keyed on the object.
        ParameterID = PassedParameterID
        UnitFamily = PassedUnitFamily
        OutputControlName = PassedOutputControlName

    End Sub

    Friend Sub New(ByVal PassedParameterID As Integer, ByVal PassedOutputCOntrolName As String)

        'Most basic items like parameters, time schedules, and metrics which do not need to be keyed on the object.
        ParameterID = PassedParameterID
        OutputControlName = PassedOutputCOntrolName
        ' -1 marks an item that has no unit family.
        UnitFamily = -1

    End Sub
    Friend Sub New(ByVal PassedGSCObjectID As Integer, ByVal PassedDisplayNameAndNumber As String, ByVal PassedParameterID As Integer, ByVal PassedOutputCOntrolName As String, ByVal PassedUnitsString As String)

        'Used for GSC Variables and Goals
        'Get the units family because we may need it to do special things with temperature units when exporting
        GSCObjectID = PassedGSCObjectID
        DisplayNameAndNumber = PassedDisplayNameAndNumber
        ParameterID = PassedParameterID
        OutputControlName = PassedOutputCOntrolName
        GSCUnitsString = PassedUnitsString
        UnitFamily = UNITS.GetUnitFamilyIndexFromUnitName(PassedUnitsString)

    End Sub

    Friend Function CompareTo(ByVal ExportParameter2 As ExcelExportParameterInformation) As Integer Implements IComparable(Of ExcelExportParameterInformation).CompareTo
        ' Nothing sorts before any instance. Otherwise items are ordered by OutputControlName.
        If ExportParameter2 Is Nothing Then Return 1
        Return OutputControlName.CompareTo(ExportParameter2.OutputControlName)
    End Function

End Class

''' <summary>
''' CellsUsed maps an A1 cell reference to the order numbers of the items exported into that cell. A
''' cell holding more than one distinct item is an overlap. An empty cell has no key, and a list is
''' never empty.
''' </summary>
Friend Class CellsUsed
    Inherits System.Collections.Generic.Dictionary(Of String, Generic.List(Of Integer))
    Friend Property SheetName As String
    Friend Property WorksheetObj As DevExpress.Spreadsheet.Worksheet

    Dim MinRow As Integer
    Dim MaxRow As Integer
    Dim MinCol As Integer
    Dim MaxCol As Integer

    Friend Sub AddCellandItem(CellA1 As String, EEMItemIndex As Integer)

        Dim ColStr As String
        Dim ColNumber As Integer
        Dim RowNumber As Integer

        If Not ContainsKey(CellA1) Then

            '       If the cell is new. Add it
            Me.Add(CellA1, New List(Of Integer))

            '       Track Mins and maxes
            CommonStrings.ConvertExcelCellReferenceToRC(CellA1, RowNumber, ColNumber, ColStr)

            ' Count is 1 right after the first add, so the first cell seeds all four bounds.
            If Me.Count = 1 Then
                MinRow = RowNumber
                MaxRow = RowNumber
                MinCol = ColNumber
                MaxCol = ColNumber
            Else
                If MinRow > RowNumber Then
                    MinRow = RowNumber
                End If
                If MaxRow < RowNumber Then
                    MaxRow = RowNumber
                End If
                If MinCol > ColNumber Then
                    MinCol = ColNumber
                End If
                If MaxCol < ColNumber Then
                    MaxCol = ColNumber
                End If
            End If

        End If

        '       Add the item only once
        If Not ContainsEEMItem(CellA1, EEMItemIndex) Then
            Item(CellA1).Add(EEMItemIndex)
        End If

    End Sub

    Friend Function ContainsEEMItem(CellA1 As String, EEMItemIndex As Integer)
        ContainsEEMItem = Me(CellA1).Contains(EEMItemIndex)
    End Function

    ''' <summary>
    ''' This returns the bounding box of all added cells. Cells A1 and C4 give "A1:C4". Before any
    ''' add, all bounds are zero.
    ''' </summary>
    Friend Function GetMaxRange() As String

        GetMaxRange = CommonStrings.BuildExcelA1String(MinRow, MinCol) & ":" & CommonStrings.BuildExcelA1String(MaxRow, MaxCol)

    End Function

    Friend Sub ColorSheet()

        Dim CellRef As String


        '       Clear everything
        WorksheetObj.Clear(WorksheetObj.GetUsedRange())

        For Each CellRef In Me.Keys

            '           Color all of the uses
            If Me(CellRef).Count = 1 Then
                WorksheetObj.Cells(CellRef).FillColor = Color.Blue
            Else
                WorksheetObj.Cells(CellRef).FillColor = Color.Red
            End If
        Next

    End Sub

End Class
