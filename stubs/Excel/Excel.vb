' Stands in for Microsoft.Office.Interop.Excel (the Excel primary interop assembly, a window onto the
' Excel host program over COM). There is no Excel here: this is a plain stand-in that lets the
' program's export and import code run. Its Application carries the ProgId "Excel.Application";
' its workbooks hold the cells the code writes; Workbooks.Open reads a .xls/.xlsx file and SaveAs
' (or Close with SaveChanges) writes one, both through NPOI, so an export can be read back.
' Only the members the program calls are here.

Imports System.IO
Imports System.Runtime.InteropServices
Imports NPOI.SS.UserModel

Namespace Global.Microsoft.Office.Interop.Excel

    ''' <summary>File formats the program asks SaveAs for (values as Excel numbers them).</summary>
    Public Enum XlFileFormat
        xlWorkbookNormal = -4143
        xlOpenXMLWorkbook = 51
    End Enum

    ''' <summary>The Excel program: one per New or CreateObject("Excel.Application").</summary>
    <ComVisible(True), ProgId("Excel.Application")>
    Public Class Application
        Private ReadOnly mWorkbooks As Workbooks
        Friend BookCounter As Integer

        Public Sub New()
            mWorkbooks = New Workbooks(Me)
        End Sub

        Public ReadOnly Property Application As Application
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property Workbooks As Workbooks
            Get
                Return mWorkbooks
            End Get
        End Property

        Public Property DisplayAlerts As Boolean = True
        Public Property Interactive As Boolean = True
        Public Property ScreenUpdating As Boolean = True
        Public Property Visible As Boolean = False

        ''' <summary>Closes every workbook still open, unsaved.</summary>
        Public Sub Quit()
            ' Each open workbook is dropped without saving and DisplayAlerts is never consulted;
            ' Excel itself would ask whether to save changed workbooks while DisplayAlerts is
            ' True.
            For Each Book As Workbook In mWorkbooks.ToList()
                Book.Close(False)
            Next
        End Sub
    End Class

    ''' <summary>The workbooks open in one Application.</summary>
    Public Class Workbooks
        Implements IEnumerable

        Private ReadOnly mApp As Application
        Private ReadOnly mBooks As New List(Of Workbook)

        Friend Sub New(App As Application)
            mApp = App
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return mBooks.Count
            End Get
        End Property

        ''' <summary>A new workbook, named BookN, with one empty sheet "Sheet1".</summary>
        Public Function Add(Optional Template As Object = Nothing) As Workbook
            mApp.BookCounter += 1
            Dim Book As New Workbook(mApp, Nothing, "Book" & mApp.BookCounter, False)
            Book.Worksheets.AddSheet("Sheet1", 0)
            mBooks.Add(Book)
            Return Book
        End Function

        ''' <summary>Reads the named .xls or .xlsx file into a new workbook.</summary>
        Public Function Open(Filename As String, Optional UpdateLinks As Object = Nothing, Optional [ReadOnly] As Object = Nothing) As Workbook
            Dim FullName As String = Path.GetFullPath(Filename)
            Dim Book As New Workbook(mApp, FullName, Path.GetFileName(FullName), CBool(If([ReadOnly], False)))
            Try
                ' Only what NPOI's WorkbookFactory can read opens here (.xls and .xlsx); other
                ' formats Excel opens, such as text or CSV files, end in the COMException below.
                Book.Load()
            Catch ex As Exception When Not TypeOf ex Is COMException
                Throw New COMException("Cannot open " & Filename & ": " & ex.Message, ex)
            End Try
            mBooks.Add(Book)
            Return Book
        End Function

        Friend Sub Remove(Book As Workbook)
            mBooks.Remove(Book)
        End Sub

        Friend Function ToList() As List(Of Workbook)
            Return New List(Of Workbook)(mBooks)
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mBooks.GetEnumerator()
        End Function
    End Class

    ''' <summary>One workbook: its sheets in order, the file it came from or was saved to.</summary>
    Public Class Workbook
        Private ReadOnly mApp As Application
        Private ReadOnly mSheets As Sheets
        Private mFullName As String
        Private mName As String
        Private ReadOnly mReadOnly As Boolean

        Friend Sub New(App As Application, FullName As String, Name As String, IsReadOnly As Boolean)
            mApp = App
            mFullName = FullName
            mName = Name
            mReadOnly = IsReadOnly
            mSheets = New Sheets(Me)
        End Sub

        ''' <summary>The file name (BookN until the workbook is saved).</summary>
        Public ReadOnly Property Name As String
            Get
                Return mName
            End Get
        End Property

        Public ReadOnly Property Sheets As Sheets
            Get
                Return mSheets
            End Get
        End Property

        Public ReadOnly Property Worksheets As Sheets
            Get
                Return mSheets
            End Get
        End Property

        ''' <summary>Writes the workbook to Filename: .xls (xlWorkbookNormal) or .xlsx (xlOpenXMLWorkbook);
        ''' without a format the file's extension decides.</summary>
        Public Sub SaveAs(Optional Filename As Object = Nothing, Optional FileFormat As Object = Nothing)
            ' An existing file is overwritten without a prompt, even while DisplayAlerts is True,
            ' where Excel would ask first.
            Dim Target As String = If(Filename Is Nothing, mFullName, Path.GetFullPath(CStr(Filename)))
            If Target Is Nothing Then Throw New COMException("The workbook has no file name.")
            Dim AsXls As Boolean
            If FileFormat Is Nothing Then
                AsXls = String.Equals(Path.GetExtension(Target), ".xls", StringComparison.OrdinalIgnoreCase)
            Else
                ' Any format number other than xlWorkbookNormal gives an .xlsx file here, so
                ' formats Excel would honour, such as CSV, are not written as asked.
                AsXls = (CInt(FileFormat) = XlFileFormat.xlWorkbookNormal)
            End If
            WriteFile(Target, AsXls)
            mFullName = Target
            mName = Path.GetFileName(Target)
        End Sub

        ''' <summary>Closes the workbook; with SaveChanges True it is first written back to its file.</summary>
        Public Sub Close(Optional SaveChanges As Object = Nothing, Optional Filename As Object = Nothing)
            ' With SaveChanges omitted, changes are dropped silently; Excel would prompt to save a
            ' changed workbook while DisplayAlerts is True.
            If SaveChanges IsNot Nothing AndAlso CBool(SaveChanges) AndAlso Not mReadOnly Then
                If Filename IsNot Nothing Then
                    SaveAs(Filename)
                ElseIf mFullName IsNot Nothing Then
                    WriteFile(mFullName, String.Equals(Path.GetExtension(mFullName), ".xls", StringComparison.OrdinalIgnoreCase))
                End If
            End If
            mApp.Workbooks.Remove(Me)
        End Sub

        Friend Sub Load()
            Using Stream As New FileStream(mFullName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                Dim Book As IWorkbook = WorkbookFactory.Create(Stream)
                For i As Integer = 0 To Book.NumberOfSheets - 1
                    Dim Source As ISheet = Book.GetSheetAt(i)
                    Dim Sheet As Worksheet = mSheets.AddSheet(Source.SheetName, i)
                    For Each Row As IRow In Source
                        For Each Cell As ICell In Row
                            Dim Value As Object = ReadCellValue(Cell, Cell.CellType)
                            Dim Format As String = Cell.CellStyle?.GetDataFormatString()
                            Dim CellComment As String = If(Cell.CellComment Is Nothing, Nothing, Cell.CellComment.String.String)
                            If Value IsNot Nothing OrElse CellComment IsNot Nothing Then
                                Dim Data As CellData = Sheet.GetCell(Cell.RowIndex + 1, Cell.ColumnIndex + 1, True)
                                Data.Value = Value
                                If Format IsNot Nothing AndAlso Format <> "General" Then Data.NumberFormat = Format
                                Data.Comment = CellComment
                            End If
                        Next
                    Next
                    For Col As Integer = 1 To Sheet.MaxColumn
                        If Not Source.IsColumnHidden(Col - 1) AndAlso Source.GetColumnWidth(Col - 1) <> Source.DefaultColumnWidth * 256 Then
                            Sheet.ColumnWidths(Col) = Source.GetColumnWidth(Col - 1) / 256.0
                        End If
                    Next
                Next
            End Using
        End Sub

        Private Shared Function ReadCellValue(Cell As ICell, Kind As CellType) As Object
            Select Case Kind
                Case CellType.Numeric
                    Return Cell.NumericCellValue
                Case CellType.String
                    Dim Text As String = Cell.StringCellValue
                    Return If(Text = "", Nothing, Text)
                Case CellType.Boolean
                    Return Cell.BooleanCellValue
                Case CellType.Formula
                    ' Only the cached result is kept and the formula is lost, so a later save
                    ' writes a constant where Excel would keep the formula.
                    Return ReadCellValue(Cell, Cell.CachedFormulaResultType)
                Case Else
                    Return Nothing
            End Select
        End Function

        Private Sub WriteFile(Target As String, AsXls As Boolean)
            Try
                WriteBook(Target, AsXls)
            Catch ex As Exception When Not TypeOf ex Is COMException
                Throw New COMException("Cannot save " & Target & ": " & ex.Message, ex)
            End Try
        End Sub

        Private Sub WriteBook(Target As String, AsXls As Boolean)
            Dim Book As IWorkbook
            If AsXls Then
                Book = New NPOI.HSSF.UserModel.HSSFWorkbook()
            Else
                Book = New NPOI.XSSF.UserModel.XSSFWorkbook()
            End If
            Dim Styles As New Dictionary(Of String, ICellStyle)
            For Each Sheet As Worksheet In mSheets
                Dim TargetSheet As ISheet = Book.CreateSheet(Sheet.Name)
                Dim Drawing As IDrawing = Nothing
                For Each Entry In Sheet.CellsInOrder()
                    Dim Row As IRow = If(TargetSheet.GetRow(Entry.Row - 1), TargetSheet.CreateRow(Entry.Row - 1))
                    Dim Cell As ICell = Row.CreateCell(Entry.Column - 1)
                    Dim Value As Object = Entry.Data.Value
                    If Value Is Nothing Then
                    ElseIf TypeOf Value Is Boolean Then
                        Cell.SetCellValue(CBool(Value))
                    ElseIf TypeOf Value Is Date Then
                        Cell.SetCellValue(CDate(Value))
                    ElseIf IsNumericValue(Value) Then
                        Cell.SetCellValue(Convert.ToDouble(Value))
                    Else
                        Cell.SetCellValue(Convert.ToString(Value))
                    End If
                    If Entry.Data.NumberFormat IsNot Nothing Then
                        Dim Style As ICellStyle = Nothing
                        If Not Styles.TryGetValue(Entry.Data.NumberFormat, Style) Then
                            Style = Book.CreateCellStyle()
                            Style.DataFormat = Book.CreateDataFormat().GetFormat(Entry.Data.NumberFormat)
                            Styles.Add(Entry.Data.NumberFormat, Style)
                        End If
                        Cell.CellStyle = Style
                    End If
                    If Entry.Data.Comment IsNot Nothing Then
                        If Drawing Is Nothing Then Drawing = TargetSheet.CreateDrawingPatriarch()
                        Dim Anchor As IClientAnchor = Book.GetCreationHelper().CreateClientAnchor()
                        Anchor.Col1 = Entry.Column : Anchor.Col2 = Entry.Column + 2
                        Anchor.Row1 = Entry.Row - 1 : Anchor.Row2 = Entry.Row + 2
                        Dim Note As IComment = Drawing.CreateCellComment(Anchor)
                        Note.String = Book.GetCreationHelper().CreateRichTextString(Entry.Data.Comment)
                        Cell.CellComment = Note
                    End If
                Next
                For Each Width In Sheet.ColumnWidths
                    TargetSheet.SetColumnWidth(Width.Key - 1, CInt(Math.Min(255, Math.Max(0, Width.Value)) * 256))
                Next
            Next
            Using Stream As New FileStream(Target, FileMode.Create, FileAccess.Write)
                Book.Write(Stream)
            End Using
        End Sub

        Private Shared Function IsNumericValue(Value As Object) As Boolean
            Select Case Type.GetTypeCode(Value.GetType())
                Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32,
                     TypeCode.Int64, TypeCode.UInt64, TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                    Return True
            End Select
            Return False
        End Function
    End Class

    ''' <summary>The sheets of a workbook, numbered from 1 or found by name.</summary>
    Public Class Sheets
        Implements IEnumerable

        Private ReadOnly mBook As Workbook
        Private ReadOnly mList As New List(Of Worksheet)
        Friend ActiveIndex As Integer

        Friend Sub New(Book As Workbook)
            mBook = Book
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return mList.Count
            End Get
        End Property

        ''' <summary>The sheet at a 1-based position, or the one with that name; an error if there is none.</summary>
        Default Public ReadOnly Property Item(Index As Object) As Worksheet
            Get
                If TypeOf Index Is String Then
                    For Each Sheet As Worksheet In mList
                        If String.Equals(Sheet.Name, CStr(Index), StringComparison.OrdinalIgnoreCase) Then Return Sheet
                    Next
                    Throw New COMException("There is no sheet named " & CStr(Index) & ".")
                End If
                Dim Position As Integer = CInt(Index)
                If Position < 1 OrElse Position > mList.Count Then Throw New COMException("Sheet index out of range.")
                Return mList(Position - 1)
            End Get
        End Property

        ''' <summary>Adds a new sheet, named SheetN, before the active sheet (or Before/After the sheet given)
        ''' and makes it active.</summary>
        Public Function Add(Optional Before As Object = Nothing, Optional After As Object = Nothing, Optional Count As Object = Nothing, Optional Type As Object = Nothing) As Worksheet
            ' Count and Type are ignored, so exactly one worksheet is added; Excel adds Count
            ' sheets and honours Type.
            Dim Position As Integer
            If Before IsNot Nothing Then
                Position = mList.IndexOf(DirectCast(Before, Worksheet))
            ElseIf After IsNot Nothing Then
                Position = mList.IndexOf(DirectCast(After, Worksheet)) + 1
            Else
                Position = Math.Min(ActiveIndex, mList.Count)
            End If
            Dim Number As Integer = 1
            While mList.Exists(Function(S) String.Equals(S.Name, "Sheet" & Number, StringComparison.OrdinalIgnoreCase))
                Number += 1
            End While
            Return AddSheet("Sheet" & Number, Position)
        End Function

        Friend Function AddSheet(Name As String, Position As Integer) As Worksheet
            Dim Sheet As New Worksheet(Me, Name)
            mList.Insert(Position, Sheet)
            ActiveIndex = Position
            Return Sheet
        End Function

        Friend Function IndexOf(Sheet As Worksheet) As Integer
            Return mList.IndexOf(Sheet)
        End Function

        Friend Sub Remove(Sheet As Worksheet)
            ' The sheet goes without the confirmation prompt Excel shows while DisplayAlerts is
            ' True.
            If mList.Count = 1 Then Throw New COMException("A workbook must contain at least one visible worksheet.")
            mList.Remove(Sheet)
            ActiveIndex = Math.Min(ActiveIndex, mList.Count - 1)
        End Sub

        Friend Sub MoveTo(Sheet As Worksheet, Position As Integer)
            mList.Remove(Sheet)
            mList.Insert(Math.Min(Position, mList.Count), Sheet)
        End Sub

        Friend Function NameInUse(Name As String, Except As Worksheet) As Boolean
            Return mList.Exists(Function(S) S IsNot Except AndAlso String.Equals(S.Name, Name, StringComparison.OrdinalIgnoreCase))
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return New List(Of Worksheet)(mList).GetEnumerator()
        End Function
    End Class

    ''' <summary>What one cell holds.</summary>
    Friend Class CellData
        Public Value As Object
        Public NumberFormat As String
        Public Comment As String
    End Class

    ''' <summary>One worksheet: its cells by row and column (from 1) and its column widths.</summary>
    Public Class Worksheet
        Private ReadOnly mSheets As Sheets
        Private mName As String
        Private ReadOnly mCells As New Dictionary(Of Long, CellData)
        Friend ReadOnly ColumnWidths As New SortedDictionary(Of Integer, Double)
        Friend Const MaxRows As Integer = 1048576
        Friend Const MaxColumns As Integer = 16384

        Friend Sub New(Owner As Sheets, Name As String)
            mSheets = Owner
            mName = Name
        End Sub

        ''' <summary>The tab name. Excel's rules hold: 1 to 31 characters, none of : \ / ? * [ ], not the
        ''' name of another sheet of the workbook.</summary>
        Public Property Name As String
            Get
                Return mName
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) OrElse value.Length > 31 OrElse value.IndexOfAny(":\/?*[]".ToCharArray()) >= 0 _
                   OrElse value.StartsWith("'") OrElse value.EndsWith("'") OrElse mSheets.NameInUse(value, Me) Then
                    Throw New COMException("The sheet name """ & value & """ is not valid.")
                End If
                mName = value
            End Set
        End Property

        ''' <summary>Every cell of the sheet.</summary>
        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Me, 1, 1, MaxRows, MaxColumns)
            End Get
        End Property

        ''' <summary>Range("B2"), Range("B2:C5"), or the block spanned by two cells or ranges.</summary>
        Public ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
            Get
                Dim First As Range = ToRange(Cell1)
                If Cell2 Is Nothing Then Return First
                Dim Second As Range = ToRange(Cell2)
                Return New Range(Me, Math.Min(First.Row, Second.Row), Math.Min(First.Column, Second.Column),
                                 Math.Max(First.LastRow, Second.LastRow), Math.Max(First.LastColumn, Second.LastColumn))
            End Get
        End Property

        Public Sub Delete()
            mSheets.Remove(Me)
        End Sub

        ''' <summary>Moves the sheet before (or after) another sheet of the same workbook.</summary>
        Public Sub Move(Optional Before As Object = Nothing, Optional After As Object = Nothing)
            ' With neither Before nor After given nothing happens; Excel would copy the sheet into
            ' a new workbook.
            If Before IsNot Nothing Then
                Dim Target As Worksheet = DirectCast(Before, Worksheet)
                If Target Is Me Then Return
                Dim Position As Integer = mSheets.IndexOf(Target)
                If mSheets.IndexOf(Me) < Position Then Position -= 1
                mSheets.MoveTo(Me, Position)
            ElseIf After IsNot Nothing Then
                Dim Target As Worksheet = DirectCast(After, Worksheet)
                If Target Is Me Then Return
                Dim Position As Integer = mSheets.IndexOf(Target)
                If mSheets.IndexOf(Me) > Position Then Position += 1
                mSheets.MoveTo(Me, Position)
            End If
        End Sub

        Private Function ToRange(Cell As Object) As Range
            If TypeOf Cell Is Range Then Return DirectCast(Cell, Range)
            Dim Text As String = CStr(Cell).Replace("$", "").Trim()
            Dim Parts As String() = Text.Split(":"c)
            Dim R1, C1, R2, C2 As Integer
            ParseA1(Parts(0), R1, C1)
            If Parts.Length > 1 Then ParseA1(Parts(1), R2, C2) Else R2 = R1 : C2 = C1
            Return New Range(Me, Math.Min(R1, R2), Math.Min(C1, C2), Math.Max(R1, R2), Math.Max(C1, C2))
        End Function

        Private Shared Sub ParseA1(Text As String, ByRef Row As Integer, ByRef Column As Integer)
            Dim i As Integer = 0
            Column = 0
            While i < Text.Length AndAlso Char.IsLetter(Text(i))
                Column = Column * 26 + (AscW(Char.ToUpperInvariant(Text(i))) - AscW("A"c) + 1)
                i += 1
            End While
            ' Only plain A1 references pass, so whole columns or rows ("A:A", "1:1") and defined
            ' names throw here, though Excel accepts them.
            If i = 0 OrElse i = Text.Length OrElse Not Integer.TryParse(Text.Substring(i), Row) _
               OrElse Row < 1 OrElse Row > MaxRows OrElse Column > MaxColumns Then
                Throw New COMException("""" & Text & """ is not a cell reference.")
            End If
        End Sub

        Friend Function GetCell(Row As Integer, Column As Integer, Create As Boolean) As CellData
            Dim Key As Long = CLng(Row) * (MaxColumns + 1) + Column
            Dim Data As CellData = Nothing
            If Not mCells.TryGetValue(Key, Data) AndAlso Create Then
                Data = New CellData
                mCells.Add(Key, Data)
            End If
            Return Data
        End Function

        ''' <summary>The cells that hold something within a block, row by row.</summary>
        Friend Iterator Function CellsIn(Row1 As Integer, Column1 As Integer, Row2 As Integer, Column2 As Integer) As IEnumerable(Of CellEntry)
            For Each Entry As CellEntry In CellsInOrder()
                If Entry.Row >= Row1 AndAlso Entry.Row <= Row2 AndAlso Entry.Column >= Column1 AndAlso Entry.Column <= Column2 Then
                    Yield Entry
                End If
            Next
        End Function

        Friend Function CellsInOrder() As List(Of CellEntry)
            Dim List As New List(Of CellEntry)
            For Each Pair In mCells
                List.Add(New CellEntry With {.Row = CInt(Pair.Key \ (MaxColumns + 1)), .Column = CInt(Pair.Key Mod (MaxColumns + 1)), .Data = Pair.Value})
            Next
            List.Sort(Function(A, B) If(A.Row <> B.Row, A.Row.CompareTo(B.Row), A.Column.CompareTo(B.Column)))
            Return List
        End Function

        Friend Sub RemoveCell(Row As Integer, Column As Integer)
            mCells.Remove(CLng(Row) * (MaxColumns + 1) + Column)
        End Sub

        Friend ReadOnly Property MaxColumn As Integer
            Get
                Dim Max As Integer = 0
                For Each Key In mCells.Keys
                    Max = Math.Max(Max, CInt(Key Mod (MaxColumns + 1)))
                Next
                Return Max
            End Get
        End Property
    End Class

    Friend Class CellEntry
        Public Row As Integer
        Public Column As Integer
        Public Data As CellData
    End Class

    ''' <summary>A cell comment (the program only asks whether a cell has one).</summary>
    Public Class Comment
        Friend ReadOnly Text As String

        Friend Sub New(Text As String)
            Me.Text = Text
        End Sub
    End Class

    ''' <summary>A block of cells of one worksheet, rows and columns numbered from 1.</summary>
    Public Class Range
        Private ReadOnly mSheet As Worksheet
        Private ReadOnly mRow1, mColumn1, mRow2, mColumn2 As Integer
        Private Const BlockLimit As Long = 1000000

        Friend Sub New(Sheet As Worksheet, Row1 As Integer, Column1 As Integer, Row2 As Integer, Column2 As Integer)
            mSheet = Sheet
            mRow1 = Row1 : mColumn1 = Column1 : mRow2 = Row2 : mColumn2 = Column2
        End Sub

        ''' <summary>The cell at RowIndex, ColumnIndex counted from this range's top-left cell.</summary>
        Default Public ReadOnly Property Item(RowIndex As Object, Optional ColumnIndex As Object = Nothing) As Range
            Get
                Dim Row As Integer = mRow1 + CInt(RowIndex) - 1
                ' With one index on a block this stub counts rows down the first column; Excel
                ' counts cells across each row and then down, so Item(2) of A1:C3 is B1 in Excel
                ' but A2 here.
                Dim Column As Integer = mColumn1 + If(ColumnIndex Is Nothing, 0, CInt(ColumnIndex) - 1)
                If Row < 1 OrElse Row > Worksheet.MaxRows OrElse Column < 1 OrElse Column > Worksheet.MaxColumns Then
                    Throw New COMException("Cell reference out of range.")
                End If
                Return New Range(mSheet, Row, Column, Row, Column)
            End Get
        End Property

        Public ReadOnly Property Row As Integer
            Get
                Return mRow1
            End Get
        End Property

        Public ReadOnly Property Column As Integer
            Get
                Return mColumn1
            End Get
        End Property

        Friend ReadOnly Property LastRow As Integer
            Get
                Return mRow2
            End Get
        End Property

        Friend ReadOnly Property LastColumn As Integer
            Get
                Return mColumn2
            End Get
        End Property

        Private ReadOnly Property IsSingleCell As Boolean
            Get
                Return mRow1 = mRow2 AndAlso mColumn1 = mColumn2
            End Get
        End Property

        ''' <summary>A single cell's value (Nothing when empty); for a block, a 2-D array (from 1) of values.
        ''' Set with a 2-D array, it fills the block cell by cell; with one value, every cell.</summary>
        Public Property Value As Object
            Get
                ' Value and Value2 return the same stored object; in Excel, Value gives Date or
                ' Currency for cells formatted that way, while Value2 gives the plain Double.
                Return Value2
            End Get
            Set(NewValue As Object)
                Value2 = NewValue
            End Set
        End Property

        Public Property Value2 As Object
            Get
                If IsSingleCell Then
                    Dim Data As CellData = mSheet.GetCell(mRow1, mColumn1, False)
                    Return If(Data Is Nothing, Nothing, Data.Value)
                End If
                Dim Result(,) As Object = DirectCast(Array.CreateInstance(GetType(Object), New Integer() {mRow2 - mRow1 + 1, mColumn2 - mColumn1 + 1}, New Integer() {1, 1}), Object(,))
                For Each Entry As CellEntry In mSheet.CellsIn(mRow1, mColumn1, mRow2, mColumn2)
                    Result(Entry.Row - mRow1 + 1, Entry.Column - mColumn1 + 1) = Entry.Data.Value
                Next
                Return Result
            End Get
            Set(NewValue As Object)
                If TypeOf NewValue Is Array AndAlso DirectCast(NewValue, Array).Rank = 2 Then
                    Dim Values As Array = DirectCast(NewValue, Array)
                    Dim Rows As Integer = Values.GetLength(0), Columns As Integer = Values.GetLength(1)
                    For r As Integer = 0 To Math.Min(Rows, mRow2 - mRow1 + 1) - 1
                        For c As Integer = 0 To Math.Min(Columns, mColumn2 - mColumn1 + 1) - 1
                            ' Cells of the block beyond the array's size keep their old values;
                            ' Excel fills them with #N/A.
                            SetCellValue(mRow1 + r, mColumn1 + c, Values.GetValue(Values.GetLowerBound(0) + r, Values.GetLowerBound(1) + c))
                        Next
                    Next
                ElseIf TypeOf NewValue Is Array AndAlso DirectCast(NewValue, Array).Rank = 1 Then
                    Dim Values As Array = DirectCast(NewValue, Array)
                    For c As Integer = 0 To Math.Min(Values.Length, mColumn2 - mColumn1 + 1) - 1
                        ' Only the first row of the block is filled; Excel repeats a
                        ' one-dimensional array in every row of the range.
                        SetCellValue(mRow1, mColumn1 + c, Values.GetValue(Values.GetLowerBound(0) + c))
                    Next
                Else
                    CheckBlockSize()
                    For r As Integer = mRow1 To mRow2
                        For c As Integer = mColumn1 To mColumn2
                            SetCellValue(r, c, NewValue)
                        Next
                    Next
                End If
            End Set
        End Property

        Private Sub SetCellValue(Row As Integer, Column As Integer, NewValue As Object)
            If TypeOf NewValue Is String AndAlso CStr(NewValue) = "" Then NewValue = Nothing
            If NewValue Is Nothing OrElse TypeOf NewValue Is DBNull Then
                Dim Data As CellData = mSheet.GetCell(Row, Column, False)
                If Data IsNot Nothing Then Data.Value = Nothing
            Else
                ' Strings are stored as given: "12" stays text and "=A1" is not a formula, while
                ' Excel turns such strings into numbers, dates or formulas.
                mSheet.GetCell(Row, Column, True).Value = NewValue
            End If
        End Sub

        Private Sub CheckBlockSize()
            If CLng(mRow2 - mRow1 + 1) * (mColumn2 - mColumn1 + 1) > BlockLimit Then
                Throw New COMException("The range is too large for this operation.")
            End If
        End Sub

        ''' <summary>The number format of the first cell ("General" when none is set); setting it sets every cell.</summary>
        Public Property NumberFormat As Object
            Get
                Dim Data As CellData = mSheet.GetCell(mRow1, mColumn1, False)
                ' For a block with mixed formats Excel returns Null; this stub reports the first
                ' cell's format only.
                Return If(Data Is Nothing OrElse Data.NumberFormat Is Nothing, "General", Data.NumberFormat)
            End Get
            Set(NewFormat As Object)
                CheckBlockSize()
                Dim Format As String = If(NewFormat Is Nothing OrElse CStr(NewFormat) = "General", Nothing, CStr(NewFormat))
                For r As Integer = mRow1 To mRow2
                    For c As Integer = mColumn1 To mColumn2
                        mSheet.GetCell(r, c, True).NumberFormat = Format
                    Next
                Next
            End Set
        End Property

        ''' <summary>The first cell's value as shown: numbers through its number format.</summary>
        Public ReadOnly Property Text As Object
            Get
                Dim Data As CellData = mSheet.GetCell(mRow1, mColumn1, False)
                If Data Is Nothing OrElse Data.Value Is Nothing Then Return ""
                If TypeOf Data.Value Is Boolean Then Return If(CBool(Data.Value), "TRUE", "FALSE")
                If Data.NumberFormat IsNot Nothing AndAlso (TypeOf Data.Value Is Double OrElse TypeOf Data.Value Is Single OrElse
                   TypeOf Data.Value Is Integer OrElse TypeOf Data.Value Is Long OrElse TypeOf Data.Value Is Decimal OrElse TypeOf Data.Value Is Date) Then
                    ' Strings.Format reads the format code by Visual Basic's rules, not Excel's;
                    ' without a format, numbers fall through to Convert.ToString rather than
                    ' Excel's General display.
                    Return Microsoft.VisualBasic.Strings.Format(Data.Value, Data.NumberFormat)
                End If
                Return Convert.ToString(Data.Value)
            End Get
        End Property

        ''' <summary>Width of the range's first column, in characters (8.43 when never set).</summary>
        Public Property ColumnWidth As Object
            Get
                Dim Width As Double
                ' For a block with mixed widths Excel returns Null; here only the first column's
                ' width is reported.
                Return If(mSheet.ColumnWidths.TryGetValue(mColumn1, Width), Width, 8.43)
            End Get
            Set(NewWidth As Object)
                For c As Integer = mColumn1 To Math.Min(mColumn2, mColumn1 + 16383)
                    mSheet.ColumnWidths(c) = CDbl(NewWidth)
                Next
            End Set
        End Property

        ''' <summary>The first cell's comment, or Nothing.</summary>
        Public ReadOnly Property Comment As Comment
            Get
                Dim Data As CellData = mSheet.GetCell(mRow1, mColumn1, False)
                Return If(Data Is Nothing OrElse Data.Comment Is Nothing, Nothing, New Comment(Data.Comment))
            End Get
        End Property

        Public Function AddComment(Optional Text As Object = Nothing) As Comment
            Dim Data As CellData = mSheet.GetCell(mRow1, mColumn1, True)
            If Data.Comment IsNot Nothing Then Throw New COMException("The cell already has a comment.")
            Data.Comment = If(Text Is Nothing, "", CStr(Text))
            Return New Comment(Data.Comment)
        End Function

        Public Sub ClearComments()
            For Each Entry As CellEntry In mSheet.CellsIn(mRow1, mColumn1, mRow2, mColumn2)
                Entry.Data.Comment = Nothing
            Next
        End Sub

        ''' <summary>Empties the cells: values, formats and comments.</summary>
        Public Sub Clear()
            For Each Entry As CellEntry In mSheet.CellsIn(mRow1, mColumn1, mRow2, mColumn2)
                mSheet.RemoveCell(Entry.Row, Entry.Column)
            Next
        End Sub
    End Class

End Namespace
