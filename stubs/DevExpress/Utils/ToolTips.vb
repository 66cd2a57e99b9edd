' Stand-in for the DevExpress.Utils tooltip types: SuperToolTip (a list of title and text items),
' ToolTipItem, ToolTipTitleItem, ToolTipControlInfo and ToolTipController, the component that shows
' hints for the controls attached to it. The controller is built on a WinForms ToolTip: it asks its
' GetActiveObjectInfo handlers what to show for the control under the mouse and shows that text.
Imports System.ComponentModel

Namespace DevExpress.Utils

    ''' <summary>One entry of a SuperToolTip.</summary>
    Public MustInherit Class BaseToolTipItem
        Public Property Text As String = ""
    End Class

    Public Class ToolTipItem
        Inherits BaseToolTipItem
    End Class

    Public Class ToolTipTitleItem
        Inherits BaseToolTipItem
    End Class

    Public Class ToolTipItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of BaseToolTipItem)

        ''' <summary>Adds a text item with the text.</summary>
        Public Overloads Sub Add(ByVal text As String)
            Add(New ToolTipItem With {.Text = text})
        End Sub
    End Class

    ''' <summary>A tooltip made of title and text items; its text is the items' texts, one per line.</summary>
    Public Class SuperToolTip
        Private ReadOnly _items As New ToolTipItemCollection()

        Public ReadOnly Property Items As ToolTipItemCollection
            Get
                Return _items
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return String.Join(Environment.NewLine, _items.Where(Function(i) Not String.IsNullOrEmpty(i.Text)).Select(Function(i) i.Text))
        End Function
    End Class

    ''' <summary>What the controller is to show: an object identifying the hint, and its text.</summary>
    Public Class ToolTipControlInfo
        Public Sub New()
        End Sub
        Public Sub New(obj As Object, text As String)
            Me.Object = obj
            Me.Text = text
        End Sub
        Public Property [Object] As Object
        Public Property Text As String
    End Class

    Public Class ToolTipControllerGetActiveObjectInfoEventArgs
        Inherits EventArgs
        Public Sub New(control As Control, controlMousePosition As Point)
            SelectedControl = control
            Me.ControlMousePosition = controlMousePosition
        End Sub
        Public ReadOnly Property SelectedControl As Control
        Public ReadOnly Property ControlMousePosition As Point
        Public Property Info As ToolTipControlInfo
    End Class

    Public Class ToolTipControllerShowEventArgs
        Inherits EventArgs
    End Class

    Public Delegate Sub ToolTipControllerGetActiveObjectInfoEventHandler(sender As Object, e As ToolTipControllerGetActiveObjectInfoEventArgs)

    ''' <summary>Shows hints: on demand (ShowHint/HideHint) and for the controls attached to it.</summary>
    Public Class ToolTipController
        Inherits Component

        Private ReadOnly _tip As New ToolTip()
        Private ReadOnly _controls As New List(Of Control)
        Private _shownFor As Control
        Private _shownObject As Object
        Private _hintOwner As Form
        Private ReadOnly _appearance As New AppearanceObject()
        Private ReadOnly _appearanceTitle As New AppearanceObject()

        Public Event GetActiveObjectInfo As ToolTipControllerGetActiveObjectInfoEventHandler

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Property AllowHtmlText As Boolean

        Public Property CloseOnClick As DefaultBoolean = DefaultBoolean.Default

        Public ReadOnly Property Appearance As AppearanceObject
            Get
                Return _appearance
            End Get
        End Property

        Public ReadOnly Property AppearanceTitle As AppearanceObject
            Get
                Return _appearanceTitle
            End Get
        End Property

        ''' <summary>Starts asking GetActiveObjectInfo for hints whenever the mouse moves over the control.</summary>
        Friend Sub AttachControl(c As Control)
            If c Is Nothing OrElse _controls.Contains(c) Then Return
            _controls.Add(c)
            AddHandler c.MouseMove, AddressOf Control_MouseMove
            AddHandler c.MouseLeave, AddressOf Control_MouseLeave
            AddHandler c.MouseDown, AddressOf Control_MouseDown
        End Sub

        Friend Sub DetachControl(c As Control)
            If c Is Nothing OrElse Not _controls.Remove(c) Then Return
            RemoveHandler c.MouseMove, AddressOf Control_MouseMove
            RemoveHandler c.MouseLeave, AddressOf Control_MouseLeave
            RemoveHandler c.MouseDown, AddressOf Control_MouseDown
            If _shownFor Is c Then HideHint()
        End Sub

        Private Sub Control_MouseMove(sender As Object, e As MouseEventArgs)
            Dim c = DirectCast(sender, Control)
            Dim args As New ToolTipControllerGetActiveObjectInfoEventArgs(c, e.Location)
            RaiseEvent GetActiveObjectInfo(Me, args)
            If args.Info Is Nothing OrElse String.IsNullOrEmpty(args.Info.Text) Then
                If _shownFor Is c Then HideHint()
                Return
            End If
            ' The same object keeps its hint; another object replaces it.
            If _shownFor Is c AndAlso Equals(_shownObject, args.Info.Object) Then Return
            _shownFor = c
            _shownObject = args.Info.Object
            _tip.Show(PlainText(args.Info.Text), c, e.X + 12, e.Y + 18)
        End Sub

        Private Sub Control_MouseLeave(sender As Object, e As EventArgs)
            If _shownFor Is sender Then HideHint()
        End Sub

        Private Sub Control_MouseDown(sender As Object, e As MouseEventArgs)
            If CloseOnClick = DefaultBoolean.True AndAlso _shownFor Is sender Then HideHint()
        End Sub

        ''' <summary>Text without HTML tags when AllowHtmlText is on (WinForms tooltips draw plain text).</summary>
        Private Function PlainText(text As String) As String
            If Not AllowHtmlText OrElse text Is Nothing Then Return text
            Dim s = System.Text.RegularExpressions.Regex.Replace(text, "<br\s*/?>", Environment.NewLine, System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            Return System.Text.RegularExpressions.Regex.Replace(s, "<[^>]+>", "")
        End Function

        ''' <summary>Shows the text at a screen point until HideHint (or a click, with CloseOnClick).</summary>
        Public Sub ShowHint(toolTip As String, location As Point)
            HideHint()
            If String.IsNullOrEmpty(toolTip) Then Return
            Dim owner = Form.ActiveForm
            If owner Is Nothing AndAlso Application.OpenForms.Count > 0 Then owner = Application.OpenForms(0)
            If owner Is Nothing Then Return
            _hintOwner = owner
            _shownFor = owner
            _shownObject = Nothing
            Dim p = owner.PointToClient(location)
            _tip.Show(PlainText(toolTip), owner, p)
        End Sub

        Public Sub HideHint()
            If _shownFor IsNot Nothing Then
                Try
                    _tip.Hide(_shownFor)
                Catch ex As ObjectDisposedException
                End Try
            End If
            _shownFor = Nothing
            _shownObject = Nothing
            _hintOwner = Nothing
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then
                For Each c In _controls.ToArray()
                    DetachControl(c)
                Next
                _tip.Dispose()
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
