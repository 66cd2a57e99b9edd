' Stand-in for DevExpress XtraWaitForm ProgressPanel: a panel that shows a caption, a description and
' a wait indicator that turns while the panel is visible (a ring of dots drawn on a timer; a bar
' sweeping across for the Line animation type).
Imports System.ComponentModel

Namespace DevExpress.XtraWaitForm

    <ToolboxItem(False)>
    Public Class ProgressPanel
        Inherits Control

        Private ReadOnly _timer As New Timer() With {.Interval = 80}
        Private ReadOnly _appearance As New DevExpress.Utils.AppearanceObject()
        Private _caption As String = "Please Wait"
        Private _description As String = "Loading ..."
        Private _step As Integer

        Public Sub New()
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.SupportsTransparentBackColor, True)
            AddHandler _timer.Tick, Sub(s, e)
                                        _step = (_step + 1) Mod 1000
                                        Invalidate()
                                    End Sub
            AddHandler _appearance.Changed, Sub(s, e)
                                                If _appearance.Options.UseBackColor Then BackColor = _appearance.BackColor
                                                If _appearance.Options.UseForeColor Then ForeColor = _appearance.ForeColor
                                                Invalidate()
                                            End Sub
        End Sub

        Public ReadOnly Property Appearance As DevExpress.Utils.AppearanceObject
            Get
                Return _appearance
            End Get
        End Property

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = If(value, "")
                Invalidate()
            End Set
        End Property

        Public Property Description As String
            Get
                Return _description
            End Get
            Set(value As String)
                _description = If(value, "")
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' Only Line is told apart in this stub: every other type, Default included, gets the same
        ''' turning ring of dots, whereas DevExpress draws each animation type in its own way.
        ''' </summary>
        Public Property WaitAnimationType As DevExpress.Utils.Animation.WaitingAnimatorType = DevExpress.Utils.Animation.WaitingAnimatorType.Default

        Protected Overrides Sub OnVisibleChanged(e As EventArgs)
            MyBase.OnVisibleChanged(e)
            _timer.Enabled = Visible
        End Sub

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            _timer.Enabled = Visible
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g = e.Graphics
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            Dim size = Math.Min(40, Math.Max(16, Height - 16))
            Dim indicator As New Rectangle(8, (Height - size) \ 2, size, size)
            Dim accent = If(_appearance.Options.UseForeColor, _appearance.ForeColor, SystemColors.Highlight)
            If WaitAnimationType = DevExpress.Utils.Animation.WaitingAnimatorType.Line Then
                Dim barW = Math.Max(10, Width \ 4)
                Dim x = (_step * 8) Mod (Width + barW) - barW
                Using b As New SolidBrush(accent)
                    g.FillRectangle(b, x, Height - 4, barW, 3)
                End Using
                indicator = New Rectangle(0, 0, 0, 0)
            Else
                Const dots = 8
                For i = 0 To dots - 1
                    Dim angle = (i * 2 * Math.PI / dots) + (_step Mod dots) * 2 * Math.PI / dots
                    Dim r = size / 2.0 - 3
                    Dim cx = indicator.Left + size / 2.0 + r * Math.Cos(angle)
                    Dim cy = indicator.Top + size / 2.0 + r * Math.Sin(angle)
                    Dim alpha = CInt(40 + 215 * i / (dots - 1))
                    Using b As New SolidBrush(Color.FromArgb(alpha, accent))
                        g.FillEllipse(b, CSng(cx - 2.5), CSng(cy - 2.5), 5.0F, 5.0F)
                    End Using
                Next
            End If
            Dim left = indicator.Right + 10
            Dim captionFont = New Font(Font.FontFamily, Font.Size + 2, FontStyle.Regular)
            Dim captionH = TextRenderer.MeasureText(_caption, captionFont).Height
            Dim descH = TextRenderer.MeasureText(_description, Font).Height
            Dim top = (Height - captionH - descH) \ 2
            TextRenderer.DrawText(g, _caption, captionFont, New Rectangle(left, top, Width - left, captionH), ForeColor, TextFormatFlags.Left Or TextFormatFlags.EndEllipsis)
            TextRenderer.DrawText(g, _description, Font, New Rectangle(left, top + captionH, Width - left, descH), ForeColor, TextFormatFlags.Left Or TextFormatFlags.EndEllipsis)
            captionFont.Dispose()
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then _timer.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
