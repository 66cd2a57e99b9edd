''' <summary>
''' A colour as hue, saturation and luminosity on the 0-240 scale of the Windows colour dialog.
''' Hue may be set past 240 and wraps round when the colour is made; saturation and luminosity are
''' held to 0-240. Converts to and from System.Drawing.Color.
''' </summary>
Public Class AFTHSLColor

    Private Const Scale As Double = 240.0

    Private mHue As Double = 0
    Private mSaturation As Double = 0
    Private mLuminosity As Double = 0

    Public Sub New()
    End Sub

    Public Sub New(ByVal Hue As Double, ByVal Saturation As Double, ByVal Luminosity As Double)
        Me.Hue = Hue
        Me.Saturation = Saturation
        Me.Luminosity = Luminosity
    End Sub

    Public Sub New(ByVal c As Color)
        SetRGB(c.R, c.G, c.B)
    End Sub

    Public Property Hue() As Double
        Get
            Return mHue
        End Get
        Set(ByVal Value As Double)
            mHue = Value
        End Set
    End Property

    Public Property Saturation() As Double
        Get
            Return mSaturation
        End Get
        Set(ByVal Value As Double)
            mSaturation = Clamp(Value)
        End Set
    End Property

    Public Property Luminosity() As Double
        Get
            Return mLuminosity
        End Get
        Set(ByVal Value As Double)
            mLuminosity = Clamp(Value)
        End Set
    End Property

    Private Shared Function Clamp(ByVal Value As Double) As Double
        If Value < 0 Then Return 0
        If Value > Scale Then Return Scale
        Return Value
    End Function

    ''' <summary>
    ''' Sets hue, saturation and luminosity from red, green and blue (0-255 each).
    ''' </summary>
    Public Sub SetRGB(ByVal Red As Integer, ByVal Green As Integer, ByVal Blue As Integer)
        Dim c As Color = Color.FromArgb(Red, Green, Blue)
        ' Color gives hue in degrees and saturation and brightness as fractions.
        mHue = c.GetHue() / 360.0 * Scale
        mSaturation = c.GetSaturation() * Scale
        mLuminosity = c.GetBrightness() * Scale
    End Sub

    ''' <summary>
    ''' The colour as RGB.
    ''' </summary>
    Public Function ToColor() As Color
        Dim h As Double = (mHue Mod Scale) / Scale
        If h < 0 Then h += 1.0
        Dim s As Double = mSaturation / Scale
        Dim l As Double = mLuminosity / Scale
        Dim r, g, b As Double
        If s = 0 Then
            r = l : g = l : b = l
        Else
            Dim q As Double = If(l < 0.5, l * (1 + s), l + s - l * s)
            Dim p As Double = 2 * l - q
            r = HueToRGB(p, q, h + 1.0 / 3.0)
            g = HueToRGB(p, q, h)
            b = HueToRGB(p, q, h - 1.0 / 3.0)
        End If
        Return Color.FromArgb(ToByte(r), ToByte(g), ToByte(b))
    End Function

    Private Shared Function HueToRGB(ByVal p As Double, ByVal q As Double, ByVal t As Double) As Double
        If t < 0 Then t += 1.0
        If t > 1 Then t -= 1.0
        If t < 1.0 / 6.0 Then Return p + (q - p) * 6.0 * t
        If t < 0.5 Then Return q
        If t < 2.0 / 3.0 Then Return p + (q - p) * (2.0 / 3.0 - t) * 6.0
        Return p
    End Function

    Private Shared Function ToByte(ByVal v As Double) As Integer
        Return CInt(Math.Max(0, Math.Min(255, Math.Round(v * 255.0))))
    End Function

    ''' <summary>
    ''' The RGB components as "R: r G: g B: b", e.g. "R: 255 G: 0 B: 0".
    ''' </summary>
    Public Function ToRGBString() As String
        Dim c As Color = ToColor()
        Return "R: " & c.R & " G: " & c.G & " B: " & c.B
    End Function

    Public Overrides Function ToString() As String
        Return "H: " & mHue & " S: " & mSaturation & " L: " & mLuminosity
    End Function

    Public Shared Widening Operator CType(ByVal hsl As AFTHSLColor) As Color
        If hsl Is Nothing Then Return Color.Empty
        Return hsl.ToColor()
    End Operator

    Public Shared Widening Operator CType(ByVal c As Color) As AFTHSLColor
        Return New AFTHSLColor(c)
    End Operator

End Class
