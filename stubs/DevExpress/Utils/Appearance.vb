' Stand-in for DevExpress.Utils appearance types (AppearanceObject, AppearanceOptions, TextOptions,
' HorzAlignment, VertAlignment, WordWrap, Trimming, DefaultBoolean). An AppearanceObject holds the
' colours, font and text layout of one visual element; controls that own one copy the values they
' can show (BackColor, ForeColor, Font) onto themselves when it changes.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Namespace DevExpress.Utils

    Public Enum DefaultBoolean
        [True] = 0
        [False] = 1
        [Default] = 2
    End Enum

    Public Enum HorzAlignment
        [Default] = 0
        Near = 1
        Center = 2
        Far = 3
    End Enum

    Public Enum VertAlignment
        [Default] = 0
        Top = 1
        Center = 2
        Bottom = 3
    End Enum

    Public Enum WordWrap
        [Default] = 0
        Wrap = 1
        NoWrap = 2
    End Enum

    Public Enum Trimming
        [Default] = 0
        None = 1
        Character = 2
        Word = 3
        EllipsisCharacter = 4
        EllipsisWord = 5
        EllipsisPath = 6
    End Enum

    ''' <summary>Which of an AppearanceObject's values are in force (set automatically when a value is assigned).</summary>
    Public Class AppearanceOptions
        Friend Event Changed As EventHandler
        Private _useBackColor, _useForeColor, _useBorderColor, _useFont, _useTextOptions, _useImage As Boolean

        Private Sub Flag(ByRef field As Boolean, value As Boolean)
            If field <> value Then
                field = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End If
        End Sub

        Public Property UseBackColor As Boolean
            Get
                Return _useBackColor
            End Get
            Set(value As Boolean)
                Flag(_useBackColor, value)
            End Set
        End Property
        Public Property UseForeColor As Boolean
            Get
                Return _useForeColor
            End Get
            Set(value As Boolean)
                Flag(_useForeColor, value)
            End Set
        End Property
        Public Property UseBorderColor As Boolean
            Get
                Return _useBorderColor
            End Get
            Set(value As Boolean)
                Flag(_useBorderColor, value)
            End Set
        End Property
        Public Property UseFont As Boolean
            Get
                Return _useFont
            End Get
            Set(value As Boolean)
                Flag(_useFont, value)
            End Set
        End Property
        Public Property UseTextOptions As Boolean
            Get
                Return _useTextOptions
            End Get
            Set(value As Boolean)
                Flag(_useTextOptions, value)
            End Set
        End Property
        Public Property UseImage As Boolean
            Get
                Return _useImage
            End Get
            Set(value As Boolean)
                Flag(_useImage, value)
            End Set
        End Property

        Friend Sub Clear()
            _useBackColor = False : _useForeColor = False : _useBorderColor = False
            _useFont = False : _useTextOptions = False : _useImage = False
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>Text layout of an appearance: alignment, wrapping and trimming.</summary>
    Public Class TextOptions
        Friend Event Changed As EventHandler
        Private _h As HorzAlignment
        Private _v As VertAlignment
        Private _wrap As WordWrap
        Private _trim As Trimming

        Public Property HAlignment As HorzAlignment
            Get
                Return _h
            End Get
            Set(value As HorzAlignment)
                _h = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property
        Public Property VAlignment As VertAlignment
            Get
                Return _v
            End Get
            Set(value As VertAlignment)
                _v = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property
        Public Property WordWrap As WordWrap
            Get
                Return _wrap
            End Get
            Set(value As WordWrap)
                _wrap = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property
        Public Property Trimming As Trimming
            Get
                Return _trim
            End Get
            Set(value As Trimming)
                _trim = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        ''' <summary>The WinForms ContentAlignment matching HAlignment/VAlignment (Default reads as Near/Center).</summary>
        Friend Function ToContentAlignment(defaultH As HorzAlignment) As ContentAlignment
            Dim h = If(_h = HorzAlignment.Default, defaultH, _h)
            Dim v = If(_v = VertAlignment.Default, VertAlignment.Center, _v)
            Select Case v
                Case VertAlignment.Top
                    Return If(h = HorzAlignment.Center, ContentAlignment.TopCenter, If(h = HorzAlignment.Far, ContentAlignment.TopRight, ContentAlignment.TopLeft))
                Case VertAlignment.Bottom
                    Return If(h = HorzAlignment.Center, ContentAlignment.BottomCenter, If(h = HorzAlignment.Far, ContentAlignment.BottomRight, ContentAlignment.BottomLeft))
                Case Else
                    Return If(h = HorzAlignment.Center, ContentAlignment.MiddleCenter, If(h = HorzAlignment.Far, ContentAlignment.MiddleRight, ContentAlignment.MiddleLeft))
            End Select
        End Function

        ''' <summary>The StringFormat matching these options, for owner drawing.</summary>
        Friend Function ToStringFormat() As StringFormat
            Dim sf As New StringFormat()
            sf.Alignment = If(_h = HorzAlignment.Center, StringAlignment.Center, If(_h = HorzAlignment.Far, StringAlignment.Far, StringAlignment.Near))
            sf.LineAlignment = If(_v = VertAlignment.Top, StringAlignment.Near, If(_v = VertAlignment.Bottom, StringAlignment.Far, StringAlignment.Center))
            If _wrap = WordWrap.NoWrap Then sf.FormatFlags = sf.FormatFlags Or StringFormatFlags.NoWrap
            Select Case _trim
                Case Trimming.Character : sf.Trimming = StringTrimming.Character
                Case Trimming.Word : sf.Trimming = StringTrimming.Word
                Case Trimming.EllipsisCharacter : sf.Trimming = StringTrimming.EllipsisCharacter
                Case Trimming.EllipsisWord : sf.Trimming = StringTrimming.EllipsisWord
                Case Trimming.EllipsisPath : sf.Trimming = StringTrimming.EllipsisPath
                Case Trimming.None : sf.Trimming = StringTrimming.None
            End Select
            Return sf
        End Function

        Friend Sub Clear()
            _h = HorzAlignment.Default : _v = VertAlignment.Default : _wrap = WordWrap.Default : _trim = Trimming.Default
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>Colours, font, image and text layout of one visual element.</summary>
    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class AppearanceObject

        Private Shared _defaultFont As Font = Control.DefaultFont

        ''' <summary>Font every appearance uses until its own Font is set.</summary>
        Public Shared Property DefaultFont As Font
            Get
                Return _defaultFont
            End Get
            Set(value As Font)
                _defaultFont = If(value, Control.DefaultFont)
            End Set
        End Property

        ''' <summary>Raised whenever any value (or option) of this appearance changes.</summary>
        Public Event Changed As EventHandler

        Private _backColor As Color = Color.Empty
        Private _backColor2 As Color = Color.Empty
        Private _foreColor As Color = Color.Empty
        Private _borderColor As Color = Color.Empty
        Private _font As Font
        Private _image As Image
        Private _gradientMode As LinearGradientMode = LinearGradientMode.Horizontal
        Private _fontStyleDelta As FontStyle = FontStyle.Regular
        Private ReadOnly _options As New AppearanceOptions()
        Private ReadOnly _textOptions As New TextOptions()

        Public Sub New()
            AddHandler _options.Changed, AddressOf OnPartChanged
            AddHandler _textOptions.Changed, AddressOf OnPartChanged
        End Sub

        Private Sub OnPartChanged(sender As Object, e As EventArgs)
            OnChanged()
        End Sub

        Protected Overridable Sub OnChanged()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Public Property BackColor As Color
            Get
                Return _backColor
            End Get
            Set(value As Color)
                _backColor = value
                _options.UseBackColor = Not value.IsEmpty
                OnChanged()
            End Set
        End Property

        Public Property BackColor2 As Color
            Get
                Return _backColor2
            End Get
            Set(value As Color)
                _backColor2 = value
                OnChanged()
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return _foreColor
            End Get
            Set(value As Color)
                _foreColor = value
                _options.UseForeColor = Not value.IsEmpty
                OnChanged()
            End Set
        End Property

        Public Property BorderColor As Color
            Get
                Return _borderColor
            End Get
            Set(value As Color)
                _borderColor = value
                _options.UseBorderColor = Not value.IsEmpty
                OnChanged()
            End Set
        End Property

        ''' <summary>The font set on this appearance, else DefaultFont; FontStyleDelta is added to either.</summary>
        Public Property Font As Font
            Get
                Dim f = If(_font, _defaultFont)
                If _fontStyleDelta <> FontStyle.Regular AndAlso (f.Style And _fontStyleDelta) <> _fontStyleDelta Then
                    Return New Font(f, f.Style Or _fontStyleDelta)
                End If
                Return f
            End Get
            Set(value As Font)
                _font = value
                _options.UseFont = value IsNot Nothing
                OnChanged()
            End Set
        End Property

        Public Property FontStyleDelta As FontStyle
            Get
                Return _fontStyleDelta
            End Get
            Set(value As FontStyle)
                _fontStyleDelta = value
                OnChanged()
            End Set
        End Property

        Public Property GradientMode As LinearGradientMode
            Get
                Return _gradientMode
            End Get
            Set(value As LinearGradientMode)
                _gradientMode = value
                OnChanged()
            End Set
        End Property

        Public Property Image As Image
            Get
                Return _image
            End Get
            Set(value As Image)
                _image = value
                _options.UseImage = value IsNot Nothing
                OnChanged()
            End Set
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Options As AppearanceOptions
            Get
                Return _options
            End Get
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property TextOptions As TextOptions
            Get
                Return _textOptions
            End Get
        End Property

        ''' <summary>Returns every value to its default (no colours, no font, default text layout).</summary>
        Public Sub Reset()
            _backColor = Color.Empty : _backColor2 = Color.Empty : _foreColor = Color.Empty : _borderColor = Color.Empty
            _font = Nothing : _image = Nothing : _fontStyleDelta = FontStyle.Regular
            _gradientMode = LinearGradientMode.Horizontal
            _options.Clear()
            _textOptions.Clear()
            OnChanged()
        End Sub

        ''' <summary>Takes over every value of another appearance.</summary>
        Friend Sub Assign(source As AppearanceObject)
            If source Is Nothing Then Return
            _backColor = source._backColor : _backColor2 = source._backColor2 : _foreColor = source._foreColor
            _borderColor = source._borderColor : _font = source._font : _image = source._image
            _fontStyleDelta = source._fontStyleDelta : _gradientMode = source._gradientMode
            _options.UseBackColor = source._options.UseBackColor
            _options.UseForeColor = source._options.UseForeColor
            _options.UseBorderColor = source._options.UseBorderColor
            _options.UseFont = source._options.UseFont
            _options.UseTextOptions = source._options.UseTextOptions
            _options.UseImage = source._options.UseImage
            _textOptions.HAlignment = source._textOptions.HAlignment
            _textOptions.VAlignment = source._textOptions.VAlignment
            _textOptions.WordWrap = source._textOptions.WordWrap
            _textOptions.Trimming = source._textOptions.Trimming
            OnChanged()
        End Sub

        ''' <summary>Copies the values that are in force onto a WinForms control.</summary>
        Friend Sub ApplyTo(c As Control)
            If c Is Nothing Then Return
            If _options.UseBackColor AndAlso Not _backColor.IsEmpty Then c.BackColor = _backColor
            If _options.UseForeColor AndAlso Not _foreColor.IsEmpty Then c.ForeColor = _foreColor
            If (_options.UseFont AndAlso _font IsNot Nothing) OrElse _fontStyleDelta <> FontStyle.Regular Then c.Font = Me.Font
        End Sub
    End Class

End Namespace
