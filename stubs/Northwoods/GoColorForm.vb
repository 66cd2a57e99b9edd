' Stand-in for Northwoods GoDiagram (Northwoods.Go.Draw in Northwoods.Go.dll): GoColorForm, a small
' colour picker dialog: a swatch palette, an opacity slider (when AllowTransparency), a button for the
' full system colour dialog, and OK/Cancel. Color holds the chosen colour.
Option Strict On
Imports System.Drawing
Imports System.Windows.Forms

Namespace Northwoods.Go.Draw

    Public Class GoColorForm
        Inherits Form

        Private ReadOnly myPreview As New Panel()
        Private ReadOnly myAlpha As New TrackBar()
        Private myColor As Color = Color.Black
        Private myAllowTransparency As Boolean = True

        Private Shared ReadOnly Palette As Color() = {
            Color.Black, Color.DimGray, Color.Gray, Color.DarkGray, Color.Silver, Color.LightGray, Color.Gainsboro, Color.WhiteSmoke, Color.White, Color.Maroon, Color.DarkRed, Color.Red,
            Color.OrangeRed, Color.DarkOrange, Color.Orange, Color.Gold, Color.Yellow, Color.LightYellow, Color.Olive, Color.OliveDrab, Color.YellowGreen, Color.LimeGreen, Color.Lime, Color.LightGreen,
            Color.DarkGreen, Color.Green, Color.SeaGreen, Color.MediumSeaGreen, Color.Teal, Color.DarkCyan, Color.LightSeaGreen, Color.Cyan, Color.LightCyan, Color.Navy, Color.DarkBlue, Color.Blue,
            Color.RoyalBlue, Color.DodgerBlue, Color.SkyBlue, Color.LightBlue, Color.Indigo, Color.Purple, Color.DarkViolet, Color.Magenta, Color.Violet, Color.Pink, Color.Brown, Color.Tan}

        Public Sub New()
            Text = "Color"
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            ShowInTaskbar = False
            ClientSize = New Size(400, 200)
            myPreview.SetBounds(8, 6, 136, 26)
            myPreview.BorderStyle = BorderStyle.FixedSingle
            Controls.Add(myPreview)
            myAlpha.SetBounds(190, 2, 200, 30)
            myAlpha.Minimum = 0
            myAlpha.Maximum = 255
            myAlpha.TickFrequency = 32
            myAlpha.Value = 255
            AddHandler myAlpha.Scroll, Sub(s, e) SetColor(Color.FromArgb(myAlpha.Value, myColor))
            Controls.Add(myAlpha)
            For i As Integer = 0 To Palette.Length - 1
                Dim c As Color = Palette(i)
                Dim b As New Button()
                b.FlatStyle = FlatStyle.Flat
                b.BackColor = c
                b.SetBounds(8 + (i Mod 12) * 32, 40 + (i \ 12) * 28, 30, 26)
                AddHandler b.Click, Sub(s, e) SetColor(Color.FromArgb(If(myAllowTransparency, myAlpha.Value, 255), c))
                Controls.Add(b)
            Next
            Dim more As New Button()
            more.Text = "More..."
            more.SetBounds(8, 160, 80, 28)
            AddHandler more.Click, AddressOf PickMore
            Controls.Add(more)
            Dim ok As New Button()
            ok.Text = "OK"
            ok.DialogResult = DialogResult.OK
            ok.SetBounds(232, 160, 75, 28)
            Controls.Add(ok)
            Dim cancel As New Button()
            cancel.Text = "Cancel"
            cancel.DialogResult = DialogResult.Cancel
            cancel.SetBounds(315, 160, 75, 28)
            Controls.Add(cancel)
            AcceptButton = ok
            CancelButton = cancel
            SetColor(myColor)
        End Sub

        Private Sub PickMore(ByVal sender As Object, ByVal e As EventArgs)
            Using dlg As New ColorDialog()
                dlg.Color = Color.FromArgb(255, myColor)
                dlg.FullOpen = True
                If dlg.ShowDialog(Me) = DialogResult.OK Then SetColor(Color.FromArgb(If(myAllowTransparency, myAlpha.Value, 255), dlg.Color))
            End Using
        End Sub

        Private Sub SetColor(ByVal c As Color)
            myColor = c
            myPreview.BackColor = Color.FromArgb(255, c)
            If myAlpha.Value <> c.A Then myAlpha.Value = c.A
        End Sub

        ''' <summary>The chosen colour (its alpha is the opacity slider).</summary>
        Public Property Color As Color
            Get
                Return myColor
            End Get
            Set(ByVal value As Color)
                If Not myAllowTransparency Then value = Color.FromArgb(255, value)
                SetColor(value)
            End Set
        End Property

        ''' <summary>Whether the opacity slider may make the colour transparent.</summary>
        Public Shadows Property AllowTransparency As Boolean
            Get
                Return myAllowTransparency
            End Get
            Set(ByVal value As Boolean)
                ' Because this property is declared Shadows, it hides the WinForms
                ' Form.AllowTransparency. Setting it through a GoColorForm reference only enables
                ' or disables the opacity slider and forces the chosen colour opaque. The window's
                ' own layered transparency, which is set through a Form reference, is not changed.
                myAllowTransparency = value
                myAlpha.Enabled = value
                If Not value Then SetColor(Color.FromArgb(255, myColor))
            End Set
        End Property
    End Class

End Namespace
