' Stand-in for Northwoods GoDiagram (Northwoods.Go.dll): GoText (a text label that can size itself
' to its text) and GoImage (a picture drawn into its bounds).
Option Strict On
Imports System.Drawing

Namespace Northwoods.Go

    Public Class GoText
        Inherits GoObject

        Friend Const ChangedText As Integer = 1501
        Friend Const ChangedFont As Integer = 1502
        Friend Const ChangedTextColor As Integer = 1503

        Private Shared ReadOnly MeasureBitmap As New Bitmap(1, 1)
        Private myText As String = ""
        Private myFont As Font = New Font(SystemFonts.DefaultFont.FontFamily, 10)
        Private myTextColor As Color = Color.Black
        Private myBackgroundColor As Color = Color.White
        Private myTransparentBackground As Boolean = True
        Private myAlignment As Integer = TopLeft
        Private myMultiline As Boolean
        Private myWrapping As Boolean
        ''' <summary>
        ''' This stub fixes the wrapping width at 150 and offers no way to change it, while
        ''' GoDiagram's GoText has a settable WrappingWidth property.
        ''' </summary>
        Private myWrappingWidth As Single = 150
        Private myAutoResizes As Boolean = True
        Private myBordered As Boolean

        Public Sub New()
            Resizable = False
            UpdateSize()
        End Sub

        Public Property Text As String
            Get
                Return myText
            End Get
            Set(ByVal value As String)
                If value Is Nothing Then value = ""
                If value = myText Then Return
                Dim old As String = myText
                myText = value
                Changed(ChangedText, 0, old, NullRect, 0, value, NullRect)
                UpdateSize()
                InvalidateViews()
            End Set
        End Property

        Public Property Font As Font
            Get
                Return myFont
            End Get
            Set(ByVal value As Font)
                If value Is Nothing OrElse value.Equals(myFont) Then Return
                Dim old As Font = myFont
                myFont = value
                Changed(ChangedFont, 0, old, NullRect, 0, value, NullRect)
                UpdateSize()
                InvalidateViews()
            End Set
        End Property

        Public Property FontSize As Single
            Get
                Return myFont.Size
            End Get
            Set(ByVal value As Single)
                If value <= 0 OrElse Single.IsInfinity(value) OrElse Single.IsNaN(value) Then Return
                Font = New Font(myFont.FontFamily, value, myFont.Style)
            End Set
        End Property

        Public Property Bold As Boolean
            Get
                Return myFont.Bold
            End Get
            Set(ByVal value As Boolean)
                If value = myFont.Bold Then Return
                Font = New Font(myFont, If(value, myFont.Style Or FontStyle.Bold, myFont.Style And Not FontStyle.Bold))
            End Set
        End Property

        Public Property TextColor As Color
            Get
                Return myTextColor
            End Get
            Set(ByVal value As Color)
                If value = myTextColor Then Return
                Dim old As Color = myTextColor
                myTextColor = value
                Changed(ChangedTextColor, 0, old, NullRect, 0, value, NullRect)
                InvalidateViews()
            End Set
        End Property

        ''' <summary>
        ''' Unlike GoDiagram's GoText, whose property setters record undoable changes, this setter
        ''' and the ones for TransparentBackground, Alignment, Multiline, Wrapping, AutoResizes and
        ''' Bordered only store the value. Undo and redo never restore them in this stub.
        ''' </summary>
        Public Property BackgroundColor As Color
            Get
                Return myBackgroundColor
            End Get
            Set(ByVal value As Color)
                myBackgroundColor = value
                InvalidateViews()
            End Set
        End Property

        ''' <summary>When False the bounds are filled with BackgroundColor before the text is drawn.</summary>
        Public Property TransparentBackground As Boolean
            Get
                Return myTransparentBackground
            End Get
            Set(ByVal value As Boolean)
                myTransparentBackground = value
                InvalidateViews()
            End Set
        End Property

        ''' <summary>The spot that stays fixed when the text resizes, and how the text is aligned in its bounds.</summary>
        Public Property Alignment As Integer
            Get
                Return myAlignment
            End Get
            Set(ByVal value As Integer)
                myAlignment = value
                InvalidateViews()
            End Set
        End Property

        ''' <summary>When False, line breaks in the text are shown as spaces.</summary>
        Public Property Multiline As Boolean
            Get
                Return myMultiline
            End Get
            Set(ByVal value As Boolean)
                myMultiline = value
                UpdateSize()
            End Set
        End Property

        ''' <summary>When True, long lines wrap at the width (WrappingWidth when AutoResizes).</summary>
        Public Property Wrapping As Boolean
            Get
                Return myWrapping
            End Get
            Set(ByVal value As Boolean)
                myWrapping = value
                UpdateSize()
            End Set
        End Property

        ''' <summary>When True the bounds follow the size of the text.</summary>
        Public Property AutoResizes As Boolean
            Get
                Return myAutoResizes
            End Get
            Set(ByVal value As Boolean)
                myAutoResizes = value
                UpdateSize()
            End Set
        End Property

        Public Property Bordered As Boolean
            Get
                Return myBordered
            End Get
            Set(ByVal value As Boolean)
                myBordered = value
                InvalidateViews()
            End Set
        End Property

        Private Function DisplayText() As String
            If myMultiline Then Return myText
            Return myText.Replace(vbCrLf, " ").Replace(vbLf, " ").Replace(vbCr, " ")
        End Function

        Private Function MakeFormat() As StringFormat
            Dim sf As New StringFormat(StringFormat.GenericDefault)
            Select Case myAlignment
                Case TopRight, MiddleRight, BottomRight : sf.Alignment = StringAlignment.Far
                Case MiddleTop, Middle, MiddleBottom : sf.Alignment = StringAlignment.Center
                Case Else : sf.Alignment = StringAlignment.Near
            End Select
            Select Case myAlignment
                Case BottomLeft, MiddleBottom, BottomRight : sf.LineAlignment = StringAlignment.Far
                Case MiddleLeft, Middle, MiddleRight : sf.LineAlignment = StringAlignment.Center
                Case Else : sf.LineAlignment = StringAlignment.Near
            End Select
            If Not myWrapping Then sf.FormatFlags = sf.FormatFlags Or StringFormatFlags.NoWrap
            Return sf
        End Function

        ''' <summary>Resizes the bounds to the text, keeping the Alignment spot where it is.</summary>
        Private Sub UpdateSize()
            If Not myAutoResizes Then Return
            Dim sz As SizeF
            SyncLock MeasureBitmap
                Using g As Graphics = Graphics.FromImage(MeasureBitmap)
                    Using sf As StringFormat = MakeFormat()
                        Dim t As String = DisplayText()
                        If t.Length = 0 Then t = " "
                        If myWrapping Then
                            sz = g.MeasureString(t, myFont, CInt(Math.Max(1, myWrappingWidth)), sf)
                        Else
                            sz = g.MeasureString(t, myFont, New PointF(0, 0), sf)
                        End If
                    End Using
                End Using
            End SyncLock
            If myBordered Then sz = New SizeF(sz.Width + 4, sz.Height + 4)
            Dim keep As PointF = GetSpotLocation(myAlignment)
            Dim r As New RectangleF(Bounds.Location, sz)
            Dim now As PointF = SpotPoint(r, myAlignment)
            r.Offset(keep.X - now.X, keep.Y - now.Y)
            Bounds = r
        End Sub

        Public Overrides Sub Paint(ByVal g As Graphics, ByVal view As GoView)
            Dim r As RectangleF = Bounds
            If Not myTransparentBackground Then
                Using b As New SolidBrush(myBackgroundColor)
                    g.FillRectangle(b, r)
                End Using
            End If
            If myText.Length > 0 Then
                Dim tr As RectangleF = r
                If myBordered Then tr.Inflate(-2, -2)
                Using b As New SolidBrush(myTextColor)
                    Using sf As StringFormat = MakeFormat()
                        g.DrawString(DisplayText(), myFont, b, tr, sf)
                    End Using
                End Using
            End If
            If myBordered Then
                Using p As New Pen(myTextColor, 1)
                    g.DrawRectangle(p, r.X, r.Y, r.Width, r.Height)
                End Using
            End If
        End Sub

        Public Overrides Sub ChangeValue(ByVal e As GoChangedEventArgs, ByVal undo As Boolean)
            Select Case e.SubHint
                Case ChangedText : Text = CStr(e.GetValue(undo))
                Case ChangedFont : Font = CType(e.GetValue(undo), Font)
                Case ChangedTextColor : TextColor = CType(e.GetValue(undo), Color)
                Case Else : MyBase.ChangeValue(e, undo)
            End Select
        End Sub
    End Class

    Public Class GoImage
        Inherits GoObject

        Friend Const ChangedImage As Integer = 1601

        Private myImage As Image
        Private myAutoResizes As Boolean = True

        Public Sub New()
            Resizable = True
        End Sub

        Public Property Image As Image
            Get
                Return myImage
            End Get
            Set(ByVal value As Image)
                If value Is myImage Then Return
                Dim old As Image = myImage
                myImage = value
                Changed(ChangedImage, 0, old, NullRect, 0, value, NullRect)
                If myAutoResizes AndAlso value IsNot Nothing Then Size = New SizeF(value.Width, value.Height)
                InvalidateViews()
            End Set
        End Property

        ''' <summary>When True, assigning an image sizes the object to the image.</summary>
        Public Property AutoResizes As Boolean
            Get
                Return myAutoResizes
            End Get
            Set(ByVal value As Boolean)
                myAutoResizes = value
            End Set
        End Property

        Public Overrides Sub Paint(ByVal g As Graphics, ByVal view As GoView)
            If myImage Is Nothing Then Return
            Dim r As RectangleF = Bounds
            If Shadowed Then
                Dim s As SizeF = view.ShadowOffset
                Using b As New SolidBrush(view.ShadowColor)
                    g.FillRectangle(b, r.X + s.Width, r.Y + s.Height, r.Width, r.Height)
                End Using
            End If
            g.DrawImage(myImage, r)
        End Sub

        Public Overrides Sub ChangeValue(ByVal e As GoChangedEventArgs, ByVal undo As Boolean)
            If e.SubHint = ChangedImage Then
                Image = CType(e.GetValue(undo), Image)
            Else
                MyBase.ChangeValue(e, undo)
            End If
        End Sub
    End Class

End Namespace
