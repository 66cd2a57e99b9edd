' Stand-in for DevExpress XtraBars Navigation AccordionControl: a vertical list of element headers
' (buttons with image and text); clicking a header raises the element's Click and opens its
' ContentContainer (an AccordionContentContainer panel) below it, closing the others.
Imports System.ComponentModel

Namespace DevExpress.XtraBars.Navigation

    Public Enum ElementStyle
        Group = 0
        Item = 1
    End Enum

    Public Enum ScrollBarMode
        [Default] = 0
        Fluent = 1
        Touch = 2
        Hidden = 3
    End Enum

    ''' <summary>Appearances of one element kind in its states.</summary>
    Public Class AccordionElementStateAppearances
        Public ReadOnly Property Normal As New DevExpress.Utils.AppearanceObject()
        Public ReadOnly Property Hovered As New DevExpress.Utils.AppearanceObject()
        Public ReadOnly Property Pressed As New DevExpress.Utils.AppearanceObject()
        Public ReadOnly Property Disabled As New DevExpress.Utils.AppearanceObject()
    End Class

    ''' <summary>Appearances of the control and of its groups and items.</summary>
    Public Class AccordionControlAppearances
        Public ReadOnly Property AccordionControl As New DevExpress.Utils.AppearanceObject()
        ''' <summary>
        ''' The Group, Item and ItemWithContainer appearances are only held in this stub and never
        ''' reach a header; colours come from each element's own Normal and Hovered appearances and
        ''' from the control's AccordionControl appearance, whereas DevExpress applies these
        ''' kind-wide appearances to every group or item.
        ''' </summary>
        Public ReadOnly Property Group As New AccordionElementStateAppearances()
        Public ReadOnly Property Item As New AccordionElementStateAppearances()
        Public ReadOnly Property ItemWithContainer As New AccordionElementStateAppearances()
    End Class

    ''' <summary>Image of an element.</summary>
    Public Class AccordionElementImageOptions
        Private ReadOnly _owner As AccordionControlElement
        Private _image As Image
        Friend Sub New(owner As AccordionControlElement)
            _owner = owner
        End Sub
        Public Property Image As Image
            Get
                Return _image
            End Get
            Set(value As Image)
                _image = value
                _owner.Changed()
            End Set
        End Property
    End Class

    ''' <summary>The panel an element opens below its header.</summary>
    <ToolboxItem(False)>
    Public Class AccordionContentContainer
        Inherits Panel
    End Class

    ''' <summary>One header of an accordion; it opens its ContentContainer when expanded.</summary>
    <DesignTimeVisible(False), ToolboxItem(False)>
    Public Class AccordionControlElement
        Inherits Component

        Private _text As String = ""
        Private _expanded As Boolean
        Private _container As AccordionContentContainer
        Private _headerIndent As Integer
        Friend Owner As AccordionControl
        Friend Header As Button

        Public Event Click As EventHandler

        Public Sub New()
            ImageOptions = New AccordionElementImageOptions(Me)
        End Sub

        Public Sub New(style As ElementStyle)
            Me.New()
            Me.Style = style
        End Sub

        Public Property Name As String = ""
        ''' <summary>
        ''' Style is only stored: groups and items get the same flat button header in this stub,
        ''' whereas DevExpress draws them differently.
        ''' </summary>
        Public Property Style As ElementStyle = ElementStyle.Group
        Public Property Tag As Object
        Public Property Visible As Boolean = True
        Public ReadOnly Property ImageOptions As AccordionElementImageOptions
        Public ReadOnly Property Appearance As New AccordionElementStateAppearances()
        ''' <summary>
        ''' This collection has no owning control, so child elements added to it never get a header
        ''' and are never shown in this stub, unlike DevExpress, which lists a group's child
        ''' elements below it when the group expands.
        ''' </summary>
        Public ReadOnly Property Elements As New AccordionControlElementCollection(Nothing)

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = If(value, "")
                Changed()
            End Set
        End Property

        Public Property HeaderIndent As Integer
            Get
                Return _headerIndent
            End Get
            Set(value As Integer)
                _headerIndent = value
                Changed()
            End Set
        End Property

        Public Property ContentContainer As AccordionContentContainer
            Get
                Return _container
            End Get
            Set(value As AccordionContentContainer)
                _container = value
                Owner?.LayoutElements()
            End Set
        End Property

        Public Property Expanded As Boolean
            Get
                Return _expanded
            End Get
            Set(value As Boolean)
                If _expanded = value Then Return
                _expanded = value
                If value AndAlso Owner IsNot Nothing Then
                    For Each other In Owner.Elements
                        If other IsNot Me Then other._expanded = False
                    Next
                End If
                Owner?.LayoutElements()
            End Set
        End Property

        Friend Sub Changed()
            If Header Is Nothing Then Return
            Header.Text = _text
            Header.Image = ImageOptions.Image
            Header.Padding = New Padding(_headerIndent, 0, 0, 0)
            Dim n = Appearance.Normal
            If n.Options.UseBackColor Then Header.BackColor = n.BackColor
            If n.Options.UseForeColor Then Header.ForeColor = n.ForeColor
            If n.Options.UseBorderColor Then Header.FlatAppearance.BorderColor = n.BorderColor
            If Appearance.Hovered.Options.UseBackColor Then Header.FlatAppearance.MouseOverBackColor = Appearance.Hovered.BackColor
        End Sub

        Friend Sub OnHeaderClick()
            RaiseEvent Click(Me, EventArgs.Empty)
            If _container IsNot Nothing Then Expanded = Not _expanded
        End Sub
    End Class

    Public Class AccordionControlElementCollection
        Inherits System.Collections.ObjectModel.Collection(Of AccordionControlElement)

        Private ReadOnly _owner As AccordionControl

        Friend Sub New(owner As AccordionControl)
            _owner = owner
        End Sub

        Public Sub AddRange(elements As AccordionControlElement())
            For Each e In elements
                Add(e)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As AccordionControlElement)
            MyBase.InsertItem(index, item)
            If _owner IsNot Nothing Then
                item.Owner = _owner
                _owner.LayoutElements()
            End If
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Dim item = Me(index)
            MyBase.RemoveItem(index)
            If _owner IsNot Nothing Then
                If item.Header IsNot Nothing Then
                    _owner.Controls.Remove(item.Header)
                    item.Header.Dispose()
                    item.Header = Nothing
                End If
                _owner.LayoutElements()
            End If
        End Sub
    End Class

    ''' <summary>A vertical accordion of element headers with expandable content panels.</summary>
    <ToolboxItem(False)>
    Public Class AccordionControl
        Inherits ScrollableControl
        Implements ISupportInitialize

        Private ReadOnly _elements As AccordionControlElementCollection
        Private _inLayout As Boolean

        Public Sub New()
            _elements = New AccordionControlElementCollection(Me)
            AutoScroll = True
            AddHandler Appearance.AccordionControl.Changed, Sub(s, e)
                                                                 If Appearance.AccordionControl.Options.UseBackColor Then BackColor = Appearance.AccordionControl.BackColor
                                                                 If Appearance.AccordionControl.Options.UseForeColor Then ForeColor = Appearance.AccordionControl.ForeColor
                                                             End Sub
        End Sub

        ' The designer's BeginInit/EndInit: each element added lays the control out already.
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public ReadOnly Property Elements As AccordionControlElementCollection
            Get
                Return _elements
            End Get
        End Property

        Public ReadOnly Property Appearance As New AccordionControlAppearances()
        Public ReadOnly Property LookAndFeel As New DevExpress.LookAndFeel.UserLookAndFeel(Me)
        ''' <summary>
        ''' ScrollBarMode is only stored; the stub always shows the ordinary AutoScroll bars of
        ''' ScrollableControl, whereas DevExpress changes its scroll bars by this mode.
        ''' </summary>
        Public Property ScrollBarMode As ScrollBarMode = ScrollBarMode.Default

        ''' <summary>Stacks the headers top to bottom, each expanded element's content panel below its header.</summary>
        Friend Sub LayoutElements()
            If _inLayout Then Return
            _inLayout = True
            SuspendLayout()
            Try
                Dim y = AutoScrollPosition.Y
                Dim w = ClientSize.Width
                Dim expanded = _elements.FirstOrDefault(Function(x) x.Expanded AndAlso x.ContentContainer IsNot Nothing)
                Dim fixedHeight = _elements.Where(Function(x) x.Visible).Count() * 28
                For Each el In _elements
                    If el.Header Is Nothing Then
                        Dim b As New Button() With {.FlatStyle = FlatStyle.Flat, .TextAlign = ContentAlignment.MiddleLeft, .ImageAlign = ContentAlignment.MiddleLeft, .TextImageRelation = TextImageRelation.ImageBeforeText}
                        b.FlatAppearance.BorderSize = 1
                        Dim target = el
                        AddHandler b.Click, Sub(s, e)
                                                target.OnHeaderClick()
                                            End Sub
                        el.Header = b
                        Controls.Add(b)
                        el.Changed()
                    End If
                    el.Header.Visible = el.Visible
                    If el.ContentContainer IsNot Nothing AndAlso el.ContentContainer.Parent IsNot Me Then Controls.Add(el.ContentContainer)
                    If Not el.Visible Then
                        If el.ContentContainer IsNot Nothing Then el.ContentContainer.Visible = False
                        Continue For
                    End If
                    el.Header.SetBounds(0, y, w, 28)
                    y += 28
                    If el.ContentContainer IsNot Nothing Then
                        If el Is expanded Then
                            Dim h = Math.Max(el.ContentContainer.Height, ClientSize.Height - fixedHeight)
                            el.ContentContainer.SetBounds(0, y, w, h)
                            el.ContentContainer.Visible = True
                            y += h
                        Else
                            el.ContentContainer.Visible = False
                        End If
                    End If
                Next
            Finally
                ResumeLayout()
                _inLayout = False
            End Try
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            LayoutElements()
        End Sub
    End Class

End Namespace
