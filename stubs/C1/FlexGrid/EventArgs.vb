' Stand-in for the event argument classes and event delegates of ComponentOne FlexGrid for WinForms
' (C1.Win.C1FlexGrid), as the program's handlers receive them.
Imports System.Drawing
Imports System.Windows.Forms

Namespace C1.Win.C1FlexGrid

    ''' <summary>Arguments of cell events (BeforeEdit, StartEdit, AfterEdit, SetupEditor, ComboCloseUp, ...).</summary>
    Public Class RowColEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Col As Integer
        Public Property Cancel As Boolean
        Public Sub New(row As Integer, col As Integer)
            Me.Row = row
            Me.Col = col
        End Sub
    End Class

    ''' <summary>Arguments of ValidateEdit: Cancel keeps the editor open and the cell unchanged.</summary>
    Public Class ValidateEditEventArgs
        Inherits RowColEventArgs
        Public Sub New(row As Integer, col As Integer)
            MyBase.New(row, col)
        End Sub
        Public Sub New(row As Integer, col As Integer, cancel As Boolean)
            MyBase.New(row, col)
            Me.Cancel = cancel
        End Sub
    End Class

    ''' <summary>Arguments of KeyDownEdit: the key pressed in the active editor, with its cell.</summary>
    Public Class KeyEditEventArgs
        Inherits KeyEventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Col As Integer
        Public Sub New(row As Integer, col As Integer, keyData As Keys)
            MyBase.New(keyData)
            Me.Row = row
            Me.Col = col
        End Sub
    End Class

    ''' <summary>Arguments of BeforeMouseDown: Cancel stops the grid's own mouse-down handling.</summary>
    Public Class BeforeMouseDownEventArgs
        Inherits EventArgs
        Public ReadOnly Property Button As MouseButtons
        Public ReadOnly Property X As Integer
        Public ReadOnly Property Y As Integer
        Public Property Cancel As Boolean
        Public Sub New(e As MouseEventArgs)
            Button = e.Button
            X = e.X
            Y = e.Y
        End Sub
    End Class

    ''' <summary>Arguments of the row and column drag events: Position is where the row or column goes.</summary>
    Public Class DragRowColEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Col As Integer
        Public Property Position As Integer
        Public Property Cancel As Boolean
        Public Sub New(row As Integer, col As Integer, position As Integer)
            Me.Row = row
            Me.Col = col
            Me.Position = position
        End Sub
    End Class

    ''' <summary>Arguments of GetCellErrorInfo: a handler sets ErrorText to flag the cell.</summary>
    Public Class GetErrorInfoEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Col As Integer
        Public Property ErrorText As String = ""
        Public Sub New(row As Integer, col As Integer)
            Me.Row = row
            Me.Col = col
        End Sub
    End Class

    ''' <summary>Arguments of AfterScroll and BeforeRowColChange: the old and the new range.</summary>
    Public Class RangeEventArgs
        Inherits EventArgs
        Friend ReadOnly Property OldRange As CellRange
        Friend ReadOnly Property NewRange As CellRange
        Public Property Cancel As Boolean
        Public Sub New(oldRange As CellRange, newRange As CellRange)
            Me.OldRange = oldRange
            Me.NewRange = newRange
        End Sub
    End Class

    ''' <summary>
    ''' Arguments of OwnerDrawCell. A handler may paint the cell itself and set Handled, or change
    ''' Text, Image or Style and let the grid paint; DrawCell paints chosen parts the grid's way.
    ''' </summary>
    Public Class OwnerDrawCellEventArgs
        Inherits EventArgs
        Private ReadOnly _grid As C1FlexGridBase
        Public ReadOnly Property Graphics As Graphics
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Col As Integer
        Public ReadOnly Property Bounds As Rectangle
        Public ReadOnly Property Measuring As Boolean
        Public Property Text As String
        Public Property Image As Image
        Public Property Style As CellStyle
        Public Property Handled As Boolean
        Friend Sub New(grid As C1FlexGridBase, g As Graphics, row As Integer, col As Integer, bounds As Rectangle, text As String, image As Image, style As CellStyle, measuring As Boolean)
            _grid = grid
            Graphics = g
            Me.Row = row
            Me.Col = col
            Me.Bounds = bounds
            Me.Text = text
            Me.Image = image
            Me.Style = style
            Me.Measuring = measuring
        End Sub
        ''' <summary>Paints the given parts of the cell with the grid's default painting.</summary>
        Public Sub DrawCell(flags As DrawCellFlags)
            _grid.PaintCellParts(Graphics, Row, Col, Bounds, Text, Image, Style, flags)
        End Sub
        Public Sub DrawCell()
            DrawCell(DrawCellFlags.All)
        End Sub
    End Class

    ''' <summary>Result of HitTest: the cell under a point, -1 where there is none.</summary>
    Public Class HitTestInfo
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Friend Sub New(row As Integer, col As Integer)
            Me.Row = row
            Column = col
        End Sub
    End Class

    Public Delegate Sub RowColEventHandler(sender As Object, e As RowColEventArgs)
    Public Delegate Sub ValidateEditEventHandler(sender As Object, e As ValidateEditEventArgs)
    Public Delegate Sub KeyEditEventHandler(sender As Object, e As KeyEditEventArgs)
    Public Delegate Sub BeforeMouseDownEventHandler(sender As Object, e As BeforeMouseDownEventArgs)
    Public Delegate Sub DragRowColEventHandler(sender As Object, e As DragRowColEventArgs)
    Public Delegate Sub GetErrorInfoEventHandler(sender As Object, e As GetErrorInfoEventArgs)
    Public Delegate Sub RangeEventHandler(sender As Object, e As RangeEventArgs)
    Public Delegate Sub OwnerDrawCellEventHandler(sender As Object, e As OwnerDrawCellEventArgs)

End Namespace
