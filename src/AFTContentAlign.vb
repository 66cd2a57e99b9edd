Imports System.ComponentModel

''' <summary>
''' A 3 x 3 picker of the nine ContentAlignment positions. Value is the picked position as an
''' Integer (a ContentAlignment value), or -1 when none is picked. A click on a cell picks it and
''' raises ValueChanged; setting Value from code only redraws.
''' </summary>
<DefaultEvent("ValueChanged")> Public Class AFTContentAlign
    Inherits System.Windows.Forms.Control

    Public Enum AFTAlignSelectEnum
        ContentAlignment
    End Enum

    Public Event ValueChanged(ByVal o As AFTContentAlign)

    ''' <summary>
    ''' The cells row by row, top left first.
    ''' </summary>
    Private Shared ReadOnly Cells As ContentAlignment() = {
        ContentAlignment.TopLeft, ContentAlignment.TopCenter, ContentAlignment.TopRight,
        ContentAlignment.MiddleLeft, ContentAlignment.MiddleCenter, ContentAlignment.MiddleRight,
        ContentAlignment.BottomLeft, ContentAlignment.BottomCenter, ContentAlignment.BottomRight}
    Private Shared ReadOnly CellTexts As String() = {"TL", "TC", "TR", "ML", "MC", "MR", "BL", "BC", "BR"}

    Private mValue As Integer = -1
    Private mShowText As Boolean = True
    Private mButtonColor As Color = Color.Empty
    Private mButtonSelectedForeColor As Color = Color.White
    Private mAFTAlignSelectStyle As AFTAlignSelectEnum = AFTAlignSelectEnum.ContentAlignment

    <Category("_AFT")> Public Property Value() As Integer
        Get
            Return mValue
        End Get
        Set(ByVal NewValue As Integer)
            mValue = NewValue
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' True writes each cell's short name (TL, MC …) in it; False marks the picked cell only.
    ''' </summary>
    <Category("_AFT")> Public Property ShowText() As Boolean
        Get
            Return mShowText
        End Get
        Set(ByVal NewValue As Boolean)
            mShowText = NewValue
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Face colour of the cells; Empty uses the system button face.
    ''' </summary>
    <Category("_AFT")> Public Property ButtonColor() As Color
        Get
            Return mButtonColor
        End Get
        Set(ByVal NewValue As Color)
            mButtonColor = NewValue
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Colour of the mark (and text) in the picked cell.
    ''' </summary>
    <Category("_AFT")> Public Property ButtonSelectedForeColor() As Color
        Get
            Return mButtonSelectedForeColor
        End Get
        Set(ByVal NewValue As Color)
            mButtonSelectedForeColor = NewValue
            Invalidate()
        End Set
    End Property

    <Category("_AFT")> Public Property AFTAlignSelectStyle() As AFTAlignSelectEnum
        Get
            Return mAFTAlignSelectStyle
        End Get
        Set(ByVal NewValue As AFTAlignSelectEnum)
            mAFTAlignSelectStyle = NewValue
            Invalidate()
        End Set
    End Property

    Public Sub New()
        MyBase.New()
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
        Me.Size = New Size(76, 44)
    End Sub

    ''' <summary>
    ''' The cell at index i (0 to 8), leaving a one-pixel gap of BackColor between cells.
    ''' </summary>
    Private Function CellRectangle(ByVal i As Integer) As Rectangle
        Dim col As Integer = i Mod 3
        Dim row As Integer = i \ 3
        Dim w As Integer = Me.ClientSize.Width
        Dim h As Integer = Me.ClientSize.Height
        Dim x0 As Integer = col * w \ 3
        Dim x1 As Integer = (col + 1) * w \ 3
        Dim y0 As Integer = row * h \ 3
        Dim y1 As Integer = (row + 1) * h \ 3
        Return New Rectangle(x0 + 1, y0 + 1, Math.Max(1, x1 - x0 - 2), Math.Max(1, y1 - y0 - 2))
    End Function

    Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
        MyBase.OnMouseClick(e)
        If e.Button <> MouseButtons.Left Then Return
        For i As Integer = 0 To 8
            If CellRectangle(i).Contains(e.Location) Then
                mValue = CInt(Cells(i))
                Invalidate()
                RaiseEvent ValueChanged(Me)
                Exit For
            End If
        Next
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim g As System.Drawing.Graphics = e.Graphics
        Dim face As Color = If(mButtonColor.IsEmpty, SystemColors.ButtonFace, mButtonColor)
        Using faceBrush As New SolidBrush(face), selBrush As New SolidBrush(If(Me.Enabled, SystemColors.Highlight, SystemColors.ControlDark))
            For i As Integer = 0 To 8
                Dim r As Rectangle = CellRectangle(i)
                Dim picked As Boolean = (mValue = CInt(Cells(i)))
                g.FillRectangle(If(picked, selBrush, faceBrush), r)
                If mShowText Then
                    TextRenderer.DrawText(g, CellTexts(i), Me.Font, r, If(picked, mButtonSelectedForeColor, Me.ForeColor), TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine)
                ElseIf picked Then
                    Dim d As Integer = Math.Max(2, Math.Min(r.Width, r.Height) \ 3)
                    Using markBrush As New SolidBrush(mButtonSelectedForeColor)
                        g.FillRectangle(markBrush, r.Left + (r.Width - d) \ 2, r.Top + (r.Height - d) \ 2, d, d)
                    End Using
                End If
            Next
        End Using
    End Sub

End Class
