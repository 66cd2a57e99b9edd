''' <summary>
''' Owner-drawn grid whose cell look comes from an RENVEVIACellDataStruct kept in each cell's
''' flexcpData. InitRENVEVIAGrid must run before the custom painting takes effect.
''' </summary>
Public Class RENVEVIAGrid
    Inherits C1.Win.C1FlexGrid.Classic.C1FlexGridClassic

    ''' <summary>
    ''' When False, OnOwnerDrawCell returns at once, so none of the custom painting below runs.
    ''' InitRENVEVIAGrid sets it from its SetRENVEVIADrawOption argument.
    ''' </summary>
    Public HaveRENVEVIADrawGrid As Boolean = False
    ''' <summary>
    ''' Checked on every owner-draw call. While True, OnOwnerDrawCell returns before e.Handled is
    ''' set, so each cell keeps whatever the grid paints for it.
    ''' </summary>
    Public SupressDrawing As Boolean = False

    ''' <summary>
    ''' Kept from InitRENVEVIAGrid. Its value picks which preference set supplies the fixed-area
    ''' colors and the black-and-white flag.
    ''' </summary>
    Private ParentFormName As String

    ''' <summary>
    ''' Background for fixed-row cells, and GridFixedColColor for fixed-column cells.
    ''' OnOwnerDrawCell uses each only when the cell's own FixedBackColor is Color.Empty.
    ''' </summary>
    Public GridFixedRowColor As New Color
    Public GridFixedColColor As New Color
    ''' <summary>
    ''' When True, every unselected cell is painted on white. IdealTextColor(White) gives luminance
    ''' 255, and 255 - 255 = 0 is below 105, so the text is black unless the cell has TextColorSet.
    ''' </summary>
    Public ShowBlackAndWhite As Boolean

    ''' <summary>
    ''' BorderBrush fills every custom border strip in OnOwnerDrawCell, and SetGridBorderColor
    ''' recolors it. BorderWidth scales each thickness: with BorderWidth 1, a thickness of 3 becomes
    ''' a 3-pixel strip.
    ''' </summary>
    Dim BorderPen As New Pen(Color.Black)
    Dim BorderBrush As New SolidBrush(Color.Black)
    Dim BorderWidth As Integer = 1

    ''' <summary>
    ''' Per-cell look and data, boxed into the cell's flexcpData. Because it is a value type, a
    ''' CType read yields a copy. Every change must therefore be written back with Cell(flexcpData,
    ''' ...) = copy, as the border methods do.
    ''' </summary>
    Friend Structure RENVEVIACellDataStruct
        ''' <summary>
        ''' For a top or bottom border, a value above 0 draws a solid strip of that many BorderWidth
        ''' units, and -2 draws a double one-pixel line. Left and right borders draw only for values
        ''' above 0. Other values draw nothing.
        ''' </summary>
        Dim TopBorderThk As Integer
        Dim BottomBorderThk As Integer
        Dim LeftBorderThk As Integer
        Dim RightBorderThk As Integer

        ''' <summary>
        ''' When True, TextColor replaces the computed text color in every case, including selected
        ''' and black-and-white cells.
        ''' </summary>
        Dim TextColorSet As Boolean
        Dim TextColor As Color
        Dim BackColor As Color
        ''' <summary>
        ''' Swaps the roles of the colors. The text is drawn in BackColor, and the background
        ''' becomes IdealTextColor of that color, so it is always either black or white.
        ''' </summary>
        Dim InvertColor As Boolean
        ''' <summary>
        ''' Color.Empty means the cell uses the grid-wide GridFixedRowColor or GridFixedColColor. It
        ''' is only consulted for cells in the fixed rows or columns.
        ''' </summary>
        Dim FixedBackColor As Color

        Dim Alignment As C1.Win.C1FlexGrid.TextAlignEnum
        Dim FontBold As Boolean
        Dim FontItalic As Boolean
        Dim FontUnderline As Boolean
        Dim FontStrikeout As Boolean

        Dim UseHatchStyle As Boolean
        Dim HatchStyle As Drawing2D.HatchStyle
        Dim HatchForeColor As Color

        Dim CellDataString As String
        Dim CellDataInteger As Integer
        Dim CellDataSingle As Single
        ''' <summary>
        ''' Only flexChecked and flexUnchecked make OnOwnerDrawCell draw a radio image. The
        ''' flexNoCheckbox default draws none.
        ''' </summary>
        Dim RadioButtonState As C1.Win.C1FlexGrid.Classic.CellCheckedSettings

        ''' <summary>
        ''' A value above 0 makes hovering show that note and makes painting add a red corner mark.
        ''' The default 0 means no note.
        ''' </summary>
        Dim NoteId As Integer
    End Structure

#Region "RENVEVIA GRID Public Properties"
    Private mvarMouseDownCol As Integer
    Public Property MouseDownCol() As Integer
        Get
            MouseDownCol = mvarMouseDownCol
        End Get
        Set(ByVal Value As Integer)
            mvarMouseDownCol = Value
        End Set
    End Property

    Private mvarMouseDownRow As Integer
    Public Property MouseDownRow() As Integer
        Get
            MouseDownRow = mvarMouseDownRow
        End Get
        Set(ByVal Value As Integer)
            mvarMouseDownRow = Value
        End Set
    End Property

    ''' <summary>
    ''' Starts True. It is only stored here; no method in this class reads or changes it.
    ''' </summary>
    Private mvarGridCollapsed As Boolean = True
    Public Property GridCollapsed() As Boolean
        Get
            GridCollapsed = mvarGridCollapsed
        End Get
        Set(ByVal Value As Boolean)
            mvarGridCollapsed = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Repaints the whole control on entry, and likewise on leave below, so the owner-drawn cells
    ''' are redrawn.
    ''' </summary>
    Protected Overrides Sub OnMouseEnter(ByVal e As System.EventArgs)
        MyBase.OnMouseEnter(e)

        Invalidate()

    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        MyBase.OnMouseLeave(e)

        Invalidate()

    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)

        MyBase.OnMouseMove(e)

        ' Every move over any row but row 0 invalidates the whole grid. This runs before the note
        ' logic, so it still happens while a note is being edited.
        If MouseRow <> 0 Then Invalidate()

        'This code looks for a NOTE and displays it
        If NoteForm.Editing Then
            Exit Sub
        End If

        Dim ht As C1.Win.C1FlexGrid.HitTestInfo = HitTest(e.Location)

        Dim topx As Single
        Dim topy As Single
        Dim Width As Single

        ' Row 0 and column 0 never show notes. Any hit at or below 0 in either axis falls through
        ' to hiding the note.
        If ht.Column > 0 And ht.Row > 0 Then

            ' Cells whose data is not the structure, including cells that have no data, simply
            ' hide the note instead of failing the CType below.
            If TypeOf (Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, ht.Row, ht.Column)) Is RENVEVIACellDataStruct Then

                Dim cellData As New RENVEVIACellDataStruct

                cellData = CType(Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, ht.Row, ht.Column), RENVEVIACellDataStruct)

                Select Case cellData.NoteId
                    Case Is > 0
                        ' The note opens at the cell's top-right corner, converted to screen
                        ' coordinates. For example, a cell with left 100, width 80 and top 40
                        ' places the note at client point (180, 40) before PointToScreen.
                        topx = Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpLeft, ht.Row, ht.Column)
                        topy = Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpTop, ht.Row, ht.Column)

                        Width = Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpWidth, ht.Row, ht.Column)

                        ' LoadNote runs on every mouse move over a noted cell, so the note is
                        ' reloaded and repositioned each time the pointer moves within the cell.
                        NoteForm.LoadNote(cellData.NoteId)
                        NoteForm.Location = Me.PointToScreen(New Point(topx + Width, topy))

                        ' A stored size is used only when both dimensions are positive; otherwise
                        ' the note falls back to 200 by 200 pixels.
                        If NoteForm.Note.NoteWidth > 0 And NoteForm.Note.NoteHeight > 0 Then
                            NoteForm.Size = New Size(NoteForm.Note.NoteWidth, NoteForm.Note.NoteHeight)
                        Else
                            NoteForm.Size = New Size(200, 200)
                        End If

                        'Do not let notes show off the screen.  Place it so you can see everything.
                        If NoteForm.Location.Y + NoteForm.Height > My.Computer.Screen.Bounds.Height Then
                            'This is really poor logic, but it will work for most cases
                            NoteForm.Location = New Point(NoteForm.Location.X, NoteForm.Location.Y - NoteForm.Height)
                        End If

                        'Just do this in case debugger is active and NoteForm has the focus
                        'We want to return focus to the grid when displaying the cell note
                        Try
                            ' The empty Then branch leaves focus alone when the grid already has
                            ' it. The surrounding Try swallows any failure, such as FindForm
                            ' returning Nothing when the grid is not on a form.
                            If Me.FindForm.ActiveControl Is Me Then
                            Else
                                Me.FindForm.ActiveControl = Me
                            End If
                        Catch ex As Exception
                        End Try
                        ' Only the vertical overflow above is corrected. For example, on a
                        ' 1080-pixel-high screen, a 200-pixel note at Y 1000 ends at 1200, so it
                        ' is shifted up to Y 800.
                        NoteForm.Show()

                    Case Else
                        ' A cell without a note, a cell with other data, and a hit outside the
                        ' data area each hide the note.
                        NoteForm.Hide()
                End Select

            Else
                NoteForm.Hide()
            End If
        Else
            NoteForm.Hide()
        End If

    End Sub

    Protected Overrides Sub OnScroll(ByVal sb As System.Windows.Forms.ScrollBars)
        MyBase.OnScroll(sb)

        ' Scrolling moves cells under fixed rows and columns, so the full control is repainted
        ' rather than only the newly exposed area.
        Invalidate()
    End Sub

    ''' <summary>
    ''' Replaces every cell in the row, fixed columns included, with a fresh default structure. Any
    ''' borders, colors or NoteId already stored there are lost. irow is only read.
    ''' </summary>
    Friend Sub InitCellDataStructForRow(ByRef irow As Integer)
        For i As Integer = 0 To Cols - 1
            Dim cellData As New RENVEVIACellDataStruct
            SetCellDataStructDefaults(cellData)
            Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, irow, i) = cellData
        Next
    End Sub

    ''' <summary>
    ''' Resets every row, fixed rows included. The grid's current Rows and Cols decide the extent,
    ''' so it must run after the grid is sized.
    ''' </summary>
    Friend Sub InitCellDataStructForGrid()
        For i As Integer = 0 To Rows - 1
            InitCellDataStructForRow(i)
        Next
    End Sub

    ''' <summary>
    ''' Each target cell receives its own boxed copy of the source structure, so later edits to one
    ''' row do not affect the other. Any column whose source data fails the CType is skipped and
    ''' keeps its old data.
    ''' </summary>
    Friend Sub CopyCellDataStructToRow(ByRef FromRow As Integer, ByRef ToRow As Integer)
        For i As Integer = 0 To Cols - 1
            Try
                Dim cellData As New RENVEVIACellDataStruct
                cellData = CType(Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, FromRow, i), RENVEVIACellDataStruct)
                Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, ToRow, i) = cellData
            Catch ex As Exception

            End Try

        Next
    End Sub

    ''' <summary>
    ''' Copies the second-to-last row's look onto the last row. For example, with Rows = 5, row 3 is
    ''' copied to row 4. With two rows or fewer nothing happens, so row 0 is never used as a source.
    ''' </summary>
    Friend Sub CopyCellDataStructToLastRow()
        If Rows <= 2 Then
            Exit Sub
        End If
        CopyCellDataStructToRow(Rows - 2, Rows - 1)
    End Sub

    ''' <summary>
    ''' Defaults are no custom borders, black text on white, right-bottom alignment, a regular font,
    ''' no hatch, no radio button and no note. FixedBackColor is Empty so fixed cells take the
    ''' grid-wide colors.
    ''' </summary>
    Private Sub SetCellDataStructDefaults(ByRef LocalCellDataStruct As RENVEVIACellDataStruct)
        LocalCellDataStruct.TopBorderThk = 0
        LocalCellDataStruct.BottomBorderThk = 0
        LocalCellDataStruct.LeftBorderThk = 0
        LocalCellDataStruct.RightBorderThk = 0

        LocalCellDataStruct.TextColorSet = False
        LocalCellDataStruct.TextColor = Color.Black
        LocalCellDataStruct.BackColor = Color.White
        LocalCellDataStruct.InvertColor = False
        LocalCellDataStruct.FixedBackColor = Color.Empty

        LocalCellDataStruct.Alignment = C1.Win.C1FlexGrid.TextAlignEnum.RightBottom
        LocalCellDataStruct.FontBold = False
        LocalCellDataStruct.FontItalic = False
        LocalCellDataStruct.FontUnderline = False
        LocalCellDataStruct.FontStrikeout = False

        LocalCellDataStruct.UseHatchStyle = False
        LocalCellDataStruct.HatchStyle = Drawing2D.HatchStyle.ForwardDiagonal
        LocalCellDataStruct.HatchForeColor = Color.Black

        LocalCellDataStruct.CellDataString = ""
        LocalCellDataStruct.CellDataInteger = 0
        LocalCellDataStruct.CellDataSingle = 0
        LocalCellDataStruct.RadioButtonState = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexNoCheckbox

        LocalCellDataStruct.NoteId = 0
    End Sub

    ''' <summary>
    ''' Must run after the grid has its rows and columns. It switches the grid to owner-draw, sets
    ''' the font, picks the fixed-area colors, then overwrites every cell's data with defaults. Rows
    ''' added afterwards need AddGridRowAt or InitCellDataStructForRow. Every path returns True.
    ''' </summary>
    Friend Function InitRENVEVIAGrid(ByVal LocalParentFormName As String, Optional ByVal SetRENVEVIADrawOption As Boolean = True) As Boolean

        BorderPen.Width = BorderWidth
        DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        If SetRENVEVIADrawOption Then
            HaveRENVEVIADrawGrid = True
        Else
            HaveRENVEVIADrawGrid = False
        End If

        Try
            ' An 8.25-point font in FORMWorkspace's font family. If that lookup throws, the grid
            ' keeps its current font and initialization continues.
            Font = New Font(FORMWorkspace.Font.FontFamily, 8.25)
        Catch ex As Exception
        End Try

        Try
            ParentFormName = LocalParentFormName
            ' "OutputForm" reads COMPDATA.OutputData and "InputForm" reads COMPDATA.MDPref. Any
            ' other name, or any exception while reading, falls back to the grid's own
            ' BackColorFixed for both fixed areas, with color display on.
            Select Case ParentFormName
                Case "OutputForm"
                    GridFixedRowColor = COMPDATA.OutputData.HeaderColor
                    GridFixedColColor = COMPDATA.OutputData.FixedColColor
                    ShowBlackAndWhite = COMPDATA.OutputData.ShowGridsBW

                Case "InputForm"
                    GridFixedRowColor = COMPDATA.MDPref.HeaderColor
                    GridFixedColColor = COMPDATA.MDPref.FixedColColor
                    ShowBlackAndWhite = COMPDATA.MDPref.ShowGridsBW

                Case Else
                    GridFixedRowColor = Me.BackColorFixed
                    GridFixedColColor = Me.BackColorFixed
                    ShowBlackAndWhite = False

            End Select
        Catch ex As Exception
            GridFixedRowColor = Me.BackColorFixed
            GridFixedColColor = Me.BackColorFixed
            ShowBlackAndWhite = False
        End Try

        'Set defaults for grid
        InitCellDataStructForGrid()

        ' This assignment is the function's return value and no path sets False, so callers cannot
        ' use the result to detect a failed initialization.
        InitRENVEVIAGrid = True

    End Function

    ''' <summary>
    ''' The default -1 appends a row and initializes the new last row. Any other value inserts at
    ''' that index and initializes that row. Either way the new row starts with default cell data,
    ''' so it paints consistently.
    ''' </summary>
    Friend Function AddGridRowAt(ByRef RowText As String, Optional ByVal AddRowAt As Integer = -1)
        If AddRowAt = -1 Then
            AddItem(RowText)
            InitCellDataStructForRow(Rows - 1)
        Else
            AddItem(RowText, AddRowAt)
            InitCellDataStructForRow(AddRowAt)
        End If
    End Function

    ''' <summary>
    ''' Weights the channels by 0.299, 0.587 and 0.114 to get a brightness from 0 to 255. Black is
    ''' chosen when 255 minus that brightness is below 105, that is, when brightness is 151 or more.
    ''' For example, (200, 200, 200) gives 200, so black; (0, 0, 128) gives 15, so white.
    ''' </summary>
    Friend Shared Function IdealTextColor(ByVal bg As Color) As Color
        Dim nThreshold As Integer = 105
        Dim bgDelta As Integer = Convert.ToInt32((bg.R * 0.299) + (bg.G * 0.587) + (bg.B * 0.114))

        Dim foreColor As Color = If((255 - bgDelta) < nThreshold, Color.Black, Color.White)

        Return foreColor

    End Function

    ''' <summary>
    ''' Returns early when custom drawing is off, suppressed or the grid is hidden. Otherwise it
    ''' paints the background, the inset text, the grid's own border, the custom borders, the
    ''' fixed-area separator, any checkbox or radio image and a note mark. It reads only the cell's
    ''' boxed structure plus grid-wide fields.
    ''' </summary>
    Protected Overrides Sub OnOwnerDrawCell(ByVal e As C1.Win.C1FlexGrid.OwnerDrawCellEventArgs)
        Dim backBrush As SolidBrush = Nothing
        Dim LineWidth As Integer = 1    'Original Code Me.BorderWidth

        If HaveRENVEVIADrawGrid = False Then
            Exit Sub
        End If

        If SupressDrawing Then
            Exit Sub
        End If

        If Me.Visible = False Then
            Exit Sub
        End If

        ' Any exception, such as a cell whose data is not an RENVEVIACellDataStruct, silently ends
        ' this cell's painting. If it happens before e.Handled is set, the grid paints the cell
        ' its own way.
        Try
            Dim localCellDataStruct As New RENVEVIACellDataStruct
            ' A copy of the stored structure. Nothing in this method writes it back, so painting
            ' never changes cell data.
            localCellDataStruct = CType(Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, e.Row, e.Col), RENVEVIACellDataStruct)

            Dim rc As Rectangle = e.Bounds
            ' Zero-width cells return before e.Handled is set.
            If e.Bounds.Width = 0 Then Exit Sub

            Dim selected As Boolean = False
            Dim BackColor As Color
            Dim TextColor As Color

            ' Color precedence is selection, then black-and-white mode, then InvertColor, then the
            ' fixed or normal background. Selection counts only when AllowSelection is on and
            ' HighLight is not Never.
            If Selection.Contains(e.Row, e.Col) And AllowSelection And HighLight <> C1.Win.C1FlexGrid.HighLightEnum.Never Then
                selected = True
                BackColor = SystemColors.ActiveCaption
                TextColor = IdealTextColor(BackColor)
            ElseIf ShowBlackAndWhite Then
                BackColor = Color.White
                TextColor = IdealTextColor(BackColor)
            ElseIf localCellDataStruct.InvertColor Then
                TextColor = localCellDataStruct.BackColor
                BackColor = IdealTextColor(TextColor)
            Else
                ' Fixed rows are tested before fixed columns. A corner cell in both areas
                ' therefore takes GridFixedRowColor unless its FixedBackColor is set.
                If e.Row < FixedRows Then
                    If localCellDataStruct.FixedBackColor.IsEmpty Then
                        BackColor = GridFixedRowColor
                    Else
                        BackColor = localCellDataStruct.FixedBackColor
                    End If
                ElseIf e.Col < FixedCols Then
                    If localCellDataStruct.FixedBackColor.IsEmpty Then
                        BackColor = GridFixedColColor
                    Else
                        BackColor = localCellDataStruct.FixedBackColor
                    End If
                Else
                    BackColor = localCellDataStruct.BackColor
                End If

                TextColor = IdealTextColor(BackColor)
            End If

            'if textcolor set use it
            If localCellDataStruct.TextColorSet Then
                TextColor = localCellDataStruct.TextColor
            End If

            ' paint cell background using BackColor
            If localCellDataStruct.UseHatchStyle Then
                ' The hatch pattern uses HatchForeColor over the chosen BackColor. Its brush is
                ' disposed at once, while the solid brush is disposed near the end.
                Dim MyHatchBrush As New Drawing2D.HatchBrush(localCellDataStruct.HatchStyle, localCellDataStruct.HatchForeColor, BackColor)
                e.Graphics.FillRectangle(MyHatchBrush, rc)

                MyHatchBrush.Dispose()
                MyHatchBrush = Nothing
            Else
                backBrush = New SolidBrush(BackColor)
                e.Graphics.FillRectangle(backBrush, rc)
            End If

            ' get alignment from Style
            Dim fmt As New StringFormat
            ' Maps the grid's nine alignment values onto horizontal and vertical StringFormat
            ' alignment. Any other value, such as a general alignment, centers both ways.
            Select Case localCellDataStruct.Alignment
                Case C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom
                    fmt.Alignment = StringAlignment.Near
                    fmt.LineAlignment = StringAlignment.Far
                Case C1.Win.C1FlexGrid.TextAlignEnum.CenterBottom
                    fmt.Alignment = StringAlignment.Center
                    fmt.LineAlignment = StringAlignment.Far
                Case C1.Win.C1FlexGrid.TextAlignEnum.RightBottom
                    fmt.Alignment = StringAlignment.Far
                    fmt.LineAlignment = StringAlignment.Far
                Case C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
                    fmt.Alignment = StringAlignment.Near
                    fmt.LineAlignment = StringAlignment.Center
                Case C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    fmt.Alignment = StringAlignment.Center
                    fmt.LineAlignment = StringAlignment.Center
                Case C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                    fmt.Alignment = StringAlignment.Far
                    fmt.LineAlignment = StringAlignment.Center
                Case C1.Win.C1FlexGrid.TextAlignEnum.LeftTop
                    fmt.Alignment = StringAlignment.Near
                    fmt.LineAlignment = StringAlignment.Near
                Case C1.Win.C1FlexGrid.TextAlignEnum.CenterTop
                    fmt.Alignment = StringAlignment.Center
                    fmt.LineAlignment = StringAlignment.Near
                Case C1.Win.C1FlexGrid.TextAlignEnum.RightTop
                    fmt.Alignment = StringAlignment.Far
                    fmt.LineAlignment = StringAlignment.Near
                Case Else
                    fmt.LineAlignment = StringAlignment.Center
                    fmt.Alignment = StringAlignment.Center
            End Select

            ' set font from style
            Dim fs As FontStyle = FontStyle.Regular
            ' FontStyle values are distinct bit flags, so adding them equals combining them. For
            ' example, Bold (1) plus Italic (2) gives 3. A new Font is built only when a style is
            ' added, and it is disposed after drawing.
            Dim modFont As Boolean = False
            If localCellDataStruct.FontBold Then
                fs = fs + FontStyle.Bold
                modFont = True
            End If
            If localCellDataStruct.FontItalic Then
                fs = fs + FontStyle.Italic
                modFont = True
            End If
            If localCellDataStruct.FontUnderline Then
                fs = fs + FontStyle.Underline
                modFont = True
            End If
            If localCellDataStruct.FontStrikeout Then
                fs = fs + FontStyle.Strikeout
                modFont = True
            End If

            Dim ft As Font
            If modFont Then
                ft = New Font(Font.Name, Font.Size, fs)
            Else
                ' The grid's own Font is used directly here, so it must not be disposed; that is
                ' why disposal is tied to modFont.
                ft = Font
            End If

            ' Shrinks the text box by one pixel on every side. A cell 80 by 20 at (10, 5) draws
            ' text in 78 by 18 at (11, 6).
            rc.X = rc.X + 1
            rc.Width = rc.Width - 2

            rc.Y = rc.Y + 1
            rc.Height = rc.Height - 2

            ' Both branches draw e.Text with the same computed TextColor and dispose their brush.
            If selected Then
                Dim brush As New SolidBrush(TextColor)
                e.Graphics.DrawString(e.Text, ft, brush, rc, fmt)

                brush.Dispose()
                brush = Nothing
            Else
                Dim brush As New SolidBrush(TextColor)
                e.Graphics.DrawString(e.Text, ft, brush, rc, fmt)

                brush.Dispose()
                brush = Nothing
            End If

            If modFont Then
                ft.Dispose()
            End If

            ' Draw the border using current RENVEVIA Document settings
            If e.Row < FixedRows Or e.Col < FixedCols Then
                ' The grid's own border lines are drawn first in both branches, so the custom
                ' strips below paint on top of them.
                e.DrawCell(C1.Win.C1FlexGrid.DrawCellFlags.Border)
            Else
                e.DrawCell(C1.Win.C1FlexGrid.DrawCellFlags.Border)
            End If


            'Top Border
            'Bottom Border
            'Left Border
            'Right Border
            If localCellDataStruct.TopBorderThk > 0 Then
                ' A positive thickness fills a strip down from the top edge, for example 2 pixels
                ' when BorderWidth is 1 and the thickness is 2. For -2, the two one-pixel lines
                ' sit at Top and Top + 2, leaving a one-pixel gap.
                e.Graphics.FillRectangle(BorderBrush, e.Bounds.Left, e.Bounds.Top, e.Bounds.Width, BorderWidth * localCellDataStruct.TopBorderThk)
            ElseIf localCellDataStruct.TopBorderThk = -2 Then
                e.Graphics.FillRectangle(BorderBrush, e.Bounds.Left, e.Bounds.Top, e.Bounds.Width, BorderWidth * LineWidth)
                e.Graphics.FillRectangle(BorderBrush, e.Bounds.Left, e.Bounds.Top + 2, e.Bounds.Width, BorderWidth * LineWidth)
            End If

            If localCellDataStruct.BottomBorderThk > 0 Then
                ' The strip ends at the bottom edge. With Bottom 60 and thickness 2, it covers y
                ' 58 to 59. For -2, the lines sit at Bottom - 3 and Bottom - 1.
                e.Graphics.FillRectangle(BorderBrush, e.Bounds.Left, e.Bounds.Bottom - (BorderWidth * localCellDataStruct.BottomBorderThk), e.Bounds.Width, BorderWidth * localCellDataStruct.BottomBorderThk)
            ElseIf localCellDataStruct.BottomBorderThk = -2 Then
                e.Graphics.FillRectangle(BorderBrush, e.Bounds.Left, e.Bounds.Bottom - (BorderWidth * LineWidth) - 2, e.Bounds.Width, BorderWidth * LineWidth)
                e.Graphics.FillRectangle(BorderBrush, e.Bounds.Left, e.Bounds.Bottom - (BorderWidth * LineWidth), e.Bounds.Width, BorderWidth * LineWidth)
            End If

            If localCellDataStruct.LeftBorderThk > 0 Then
                ' Starts one pixel left of the cell bounds, so it overlaps the neighbouring cell's
                ' right edge. The right strip instead ends at the cell's own right edge.
                e.Graphics.FillRectangle(BorderBrush, e.Bounds.Left - 1, e.Bounds.Top, BorderWidth * localCellDataStruct.LeftBorderThk, e.Bounds.Height)
            End If

            If localCellDataStruct.RightBorderThk > 0 Then
                e.Graphics.FillRectangle(BorderBrush, e.Bounds.Right - (BorderWidth * localCellDataStruct.RightBorderThk), e.Bounds.Top, BorderWidth * localCellDataStruct.RightBorderThk, e.Bounds.Height)
            End If

            ' The last fixed row gets a double separator line unless the cell has its own bottom
            ' border. Because this is ElseIf, the last fixed column's one-pixel right line is
            ' drawn only for cells not already given that double line.
            If e.Row = FixedRows - 1 And localCellDataStruct.BottomBorderThk = 0 Then
                e.Graphics.FillRectangle(BorderBrush, e.Bounds.Left, e.Bounds.Bottom - (BorderWidth * LineWidth) - 2, e.Bounds.Width, BorderWidth * LineWidth)
                e.Graphics.FillRectangle(BorderBrush, e.Bounds.Left, e.Bounds.Bottom - (BorderWidth * LineWidth), e.Bounds.Width, BorderWidth * LineWidth)
            ElseIf e.Col = FixedCols - 1 Then
                e.Graphics.FillRectangle(BorderBrush, e.Bounds.Right - (BorderWidth * LineWidth), e.Bounds.Top, BorderWidth * LineWidth, e.Bounds.Height)
            End If


            ' paint check boxes using grid-drawing services
            If Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, e.Row, e.Col) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexNoCheckbox Then
            Else
                e.DrawCell(C1.Win.C1FlexGrid.DrawCellFlags.Content)
            End If

            ' paint radio buttons
            Select Case localCellDataStruct.RadioButtonState
                ' The radio image is set on the event, centered, and then drawn by the grid's
                ' content painter on top of the background.
                Case C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
                    e.Style.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter
                    e.Image = My.Resources.aft16_GridImageRadioTrue
                    e.DrawCell(C1.Win.C1FlexGrid.DrawCellFlags.Content)
                Case C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked
                    e.Style.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter
                    e.Image = My.Resources.aft16_GridImageRadioFalse
                    e.DrawCell(C1.Win.C1FlexGrid.DrawCellFlags.Content)
            End Select

            'Set Handled
            If Selection.Contains(e.Row, e.Col) Then
                e.Handled = True
            ElseIf e.Row < FixedRows Or e.Col < FixedCols Then
                e.Handled = True
            Else
                e.Handled = True
            End If

            If Not backBrush Is Nothing Then
                backBrush.Dispose()
                backBrush = Nothing

            End If

            If Not fmt Is Nothing Then
                fmt.Dispose()
                fmt = Nothing
            End If

            ' Cells without a positive NoteId stop here. The rest get a filled red right triangle
            ' six pixels on each leg in the top-right corner, with points (Right - 6, Top),
            ' (Right, Top) and (Right, Top + 6).
            If localCellDataStruct.NoteId < 1 Then
                Exit Sub
            End If

            Dim polyPoints(2) As PointF
            polyPoints(0) = New PointF(e.Bounds.Right - 6, e.Bounds.Top)
            polyPoints(1) = New PointF(e.Bounds.Right, e.Bounds.Top)
            polyPoints(2) = New PointF(e.Bounds.Right, e.Bounds.Top + 6)

            Dim lines() As PointF = polyPoints

            Dim myGraphicsPath As New Drawing2D.GraphicsPath(Drawing2D.FillMode.Alternate)
            myGraphicsPath.AddLines(lines)
            myGraphicsPath.CloseFigure()

            e.Graphics.FillPath(Brushes.Red, myGraphicsPath)
            myGraphicsPath.Dispose()

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Returns Nothing when the grid has no parent or the row is 0 or less, and (error, -1) when
    ''' column 0 of the row holds nothing. Otherwise the name of the third container up picks the
    ''' type: "P2" gives a pipe, and any other name gives a junction. The id is Val of column 0, so
    ''' "12abc" gives 12 and non-numeric text gives 0. Three levels of parent containers must exist.
    ''' </summary>
    Friend Function GetObjectTypeAndTag(ByVal row As Integer, ByVal col As Integer) As Tuple(Of COMPDATA.objtypesEnum, Integer)

        If Me.Parent Is Nothing Then
            Return Nothing
        ElseIf row < 1 Then
            Return Nothing
        ElseIf Me.Item(row, 0) Is Nothing Then
            Return New Tuple(Of COMPDATA.objtypesEnum, Integer)(COMPDATA.objtypesEnum.[error], -1)
        End If

        Dim name As String = Me.Parent.Parent.Parent.Name
        Select Case name
            Case "P2"
                Return New Tuple(Of COMPDATA.objtypesEnum, Integer)(COMPDATA.objtypesEnum.objtypePipe, Val(Me.Item(row, 0)))
            Case "P3"
                Return New Tuple(Of COMPDATA.objtypesEnum, Integer)(COMPDATA.objtypesEnum.objtypeJct, Val(Me.Item(row, 0)))
            Case Else
                Return New Tuple(Of COMPDATA.objtypesEnum, Integer)(COMPDATA.objtypesEnum.objtypeJct, Val(Me.Item(row, 0)))
        End Select

    End Function

    ''' <summary>
    ''' Only passes the event on to the base grid.
    ''' </summary>
    Protected Overrides Sub OnMouseEnterCell(ByVal e As C1.Win.C1FlexGrid.RowColEventArgs)
        MyBase.OnMouseEnterCell(e)

    End Sub

#Region "RENVEVIA GRID Cell Borders Code"
    ''' <summary>
    ''' Recolors every custom border strip on the grid at once. It does not invalidate, so the
    ''' change shows at the next repaint.
    ''' </summary>
    Friend Sub SetGridBorderColor(ByVal UserBorderColor As Color)
        BorderPen.Color = UserBorderColor
        BorderBrush.Color = UserBorderColor
    End Sub

    ''' <summary>
    ''' Reads the cell's structure, changes only the top thickness and writes it back. Thickness 0
    ''' removes the border. Any failure, such as an index out of range, is swallowed and the cell
    ''' stays as it was.
    ''' </summary>
    Friend Sub DrawTopBorder(ByVal Row1 As Integer, ByVal Col1 As Integer, Optional ByVal BorderThickness As Integer = 1)
        Try
            Dim localCellDataStruct As New RENVEVIACellDataStruct
            localCellDataStruct = CType(Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, Row1, Col1), RENVEVIACellDataStruct)
            localCellDataStruct.TopBorderThk = BorderThickness
            Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, Row1, Col1) = localCellDataStruct
        Catch ex As Exception

        End Try

        Invalidate()
    End Sub

    ''' <summary>
    ''' Marks row Row1 from Col1 through Col2; Row2 is not read. If Col1 is greater than Col2, no
    ''' cell changes.
    ''' </summary>
    Friend Sub DrawTopBorder(ByVal Row1 As Integer, ByVal Col1 As Integer, ByVal Row2 As Integer, ByVal Col2 As Integer, Optional ByVal BorderThickness As Integer = 1)
        For i As Integer = Col1 To Col2
            DrawTopBorder(Row1, i, BorderThickness)
        Next
        Invalidate()
    End Sub

    Friend Sub DrawBottomBorder(ByVal Row1 As Integer, ByVal Col1 As Integer, Optional ByVal BorderThickness As Integer = 1)
        Try
            Dim localCellDataStruct As New RENVEVIACellDataStruct
            localCellDataStruct = CType(Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, Row1, Col1), RENVEVIACellDataStruct)
            localCellDataStruct.BottomBorderThk = BorderThickness
            Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, Row1, Col1) = localCellDataStruct
        Catch ex As Exception

        End Try

        Invalidate()
    End Sub

    ''' <summary>
    ''' Marks row Row2 from Col1 through Col2, the bottom edge of the range; Row1 is not read.
    ''' </summary>
    Friend Sub DrawBottomBorder(ByVal Row1 As Integer, ByVal Col1 As Integer, ByVal Row2 As Integer, ByVal Col2 As Integer, Optional ByVal BorderThickness As Integer = 1)
        For i As Integer = Col1 To Col2
            DrawBottomBorder(Row2, i, BorderThickness)
        Next

        Invalidate()
    End Sub

    Friend Sub DrawLeftBorder(ByVal Row1 As Integer, ByVal Col1 As Integer, Optional ByVal BorderThickness As Integer = 1)
        Try
            Dim localCellDataStruct As New RENVEVIACellDataStruct
            localCellDataStruct = CType(Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, Row1, Col1), RENVEVIACellDataStruct)
            localCellDataStruct.LeftBorderThk = BorderThickness
            Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, Row1, Col1) = localCellDataStruct
        Catch ex As Exception

        End Try

        Invalidate()
    End Sub

    ''' <summary>
    ''' Marks column Col1 from Row1 through Row2; Col2 is not read.
    ''' </summary>
    Friend Sub DrawLeftBorder(ByVal Row1 As Integer, ByVal Col1 As Integer, ByVal Row2 As Integer, ByVal Col2 As Integer, Optional ByVal BorderThickness As Integer = 1)
        For i As Integer = Row1 To Row2
            DrawLeftBorder(i, Col1, BorderThickness)
        Next

        Invalidate()
    End Sub

    Friend Sub DrawRightBorder(ByVal Row1 As Integer, ByVal Col1 As Integer, Optional ByVal BorderThickness As Integer = 1)
        Try
            Dim localCellDataStruct As New RENVEVIACellDataStruct
            localCellDataStruct = CType(Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, Row1, Col1), RENVEVIACellDataStruct)
            localCellDataStruct.RightBorderThk = BorderThickness
            Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, Row1, Col1) = localCellDataStruct
        Catch ex As Exception

        End Try

        Invalidate()
    End Sub

    ''' <summary>
    ''' Marks column Col2 from Row1 through Row2, the right edge of the range; Col1 is not read.
    ''' </summary>
    Friend Sub DrawRightBorder(ByVal Row1 As Integer, ByVal Col1 As Integer, ByVal Row2 As Integer, ByVal Col2 As Integer, Optional ByVal BorderThickness As Integer = 1)
        For i As Integer = Row1 To Row2
            DrawRightBorder(i, Col2, BorderThickness)
        Next

        Invalidate()
    End Sub

    ''' <summary>
    ''' Sets all four sides of one cell to the same thickness in a single read-modify-write.
    ''' </summary>
    Friend Sub DrawOutlineBorder(ByVal Row1 As Integer, ByVal Col1 As Integer, Optional ByVal BorderThickness As Integer = 1)
        Try
            Dim localCellDataStruct As New RENVEVIACellDataStruct
            localCellDataStruct = CType(Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, Row1, Col1), RENVEVIACellDataStruct)
            localCellDataStruct.TopBorderThk = BorderThickness
            localCellDataStruct.BottomBorderThk = BorderThickness
            localCellDataStruct.LeftBorderThk = BorderThickness
            localCellDataStruct.RightBorderThk = BorderThickness
            Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, Row1, Col1) = localCellDataStruct

        Catch ex As Exception

        End Try

        Invalidate()
    End Sub

    ''' <summary>
    ''' First clears every side of every cell in the block, then sets only the perimeter. For rows 2
    ''' to 3 and columns 1 to 2, tops go on (2,1) and (2,2), bottoms on (3,1) and (3,2), lefts on
    ''' (2,1) and (3,1), and rights on (2,2) and (3,2). Thickness 0 clears the whole block. One Try
    ''' covers all passes, so an exception stops the remaining passes partway.
    ''' </summary>
    Friend Sub DrawOutlineBorder(ByVal Row1 As Integer, ByVal Col1 As Integer, ByVal Row2 As Integer, ByVal Col2 As Integer, Optional ByVal BorderThickness As Integer = 1)
        Try
            Dim localCellDataStruct As New RENVEVIACellDataStruct

            For i As Integer = Row1 To Row2
                For j As Integer = Col1 To Col2
                    localCellDataStruct = CType(Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, i, j), RENVEVIACellDataStruct)
                    localCellDataStruct.TopBorderThk = 0
                    localCellDataStruct.BottomBorderThk = 0
                    localCellDataStruct.LeftBorderThk = 0
                    localCellDataStruct.RightBorderThk = 0
                    Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, i, j) = localCellDataStruct
                Next
            Next

            For j As Integer = Col1 To Col2
                localCellDataStruct = CType(Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, Row1, j), RENVEVIACellDataStruct)
                localCellDataStruct.TopBorderThk = BorderThickness
                Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, Row1, j) = localCellDataStruct
            Next

            For j As Integer = Col1 To Col2
                localCellDataStruct = CType(Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, Row2, j), RENVEVIACellDataStruct)
                localCellDataStruct.BottomBorderThk = BorderThickness
                Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, Row2, j) = localCellDataStruct
            Next

            For i As Integer = Row1 To Row2
                localCellDataStruct = CType(Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, i, Col1), RENVEVIACellDataStruct)
                localCellDataStruct.LeftBorderThk = BorderThickness
                Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, i, Col1) = localCellDataStruct
            Next

            For i As Integer = Row1 To Row2
                localCellDataStruct = CType(Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, i, Col2), RENVEVIACellDataStruct)
                localCellDataStruct.RightBorderThk = BorderThickness
                Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, i, Col2) = localCellDataStruct
            Next

        Catch ex As Exception

        End Try

        Invalidate()
    End Sub

#End Region

End Class
