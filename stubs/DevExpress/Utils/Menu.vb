' Stand-in for DevExpress.Utils.Menu: DXMenuItem, DXMenuCheckItem and DXPopupMenu, the menu
' model that controls fill before showing a context menu. A popup menu is shown as a WinForms
' ContextMenuStrip built from its items (ToContextMenuStrip); clicking an entry raises the item's
' Click with the item as sender (a check item flips Checked first).
Imports System.ComponentModel

Namespace DevExpress.Utils.Menu

    Public Class DXMenuItem
        Public Event Click As EventHandler

        Public Sub New()
            Me.New("")
        End Sub

        Public Sub New(caption As String)
            Me.Caption = caption
        End Sub

        Public Sub New(caption As String, click As EventHandler)
            Me.New(caption)
            If click IsNot Nothing Then AddHandler Me.Click, click
        End Sub

        Public Property Caption As String
        Public Property Tag As Object
        ''' <summary>Starts a new group: a separator is shown above the item.</summary>
        Public Property BeginGroup As Boolean
        Public Property Enabled As Boolean = True
        Public Property Image As Image

        ''' <summary>Runs the item as if it had been clicked.</summary>
        Friend Overridable Sub OnClick()
            RaiseEvent Click(Me, EventArgs.Empty)
        End Sub

        Friend Overridable Function ToToolStripItem() As ToolStripItem
            Dim t As New ToolStripMenuItem(Caption, Image) With {.Enabled = Enabled, .Tag = Me}
            AddHandler t.Click, Sub() OnClick()
            Return t
        End Function
    End Class

    Public Class DXMenuCheckItem
        Inherits DXMenuItem

        Public Sub New()
        End Sub

        Public Sub New(caption As String)
            MyBase.New(caption)
        End Sub

        Public Property Checked As Boolean

        Friend Overrides Sub OnClick()
            Checked = Not Checked
            MyBase.OnClick()
        End Sub

        Friend Overrides Function ToToolStripItem() As ToolStripItem
            Dim t = DirectCast(MyBase.ToToolStripItem(), ToolStripMenuItem)
            t.Checked = Checked
            Return t
        End Function
    End Class

    Public Class DXMenuItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of DXMenuItem)
    End Class

    ''' <summary>A menu with sub-items.</summary>
    Public Class DXSubMenuItem
        Inherits DXMenuItem

        Private ReadOnly _items As New DXMenuItemCollection()

        Public Sub New()
        End Sub

        Public Sub New(caption As String)
            MyBase.New(caption)
        End Sub

        Public ReadOnly Property Items As DXMenuItemCollection
            Get
                Return _items
            End Get
        End Property

        Friend Overrides Function ToToolStripItem() As ToolStripItem
            Dim t = DirectCast(MyBase.ToToolStripItem(), ToolStripMenuItem)
            AddItems(t.DropDownItems, _items)
            Return t
        End Function

        Friend Shared Sub AddItems(target As ToolStripItemCollection, items As IEnumerable(Of DXMenuItem))
            For Each i In items
                If i.BeginGroup AndAlso target.Count > 0 Then target.Add(New ToolStripSeparator())
                target.Add(i.ToToolStripItem())
            Next
        End Sub
    End Class

    ''' <summary>A context menu.</summary>
    Public Class DXPopupMenu
        Inherits DXSubMenuItem

        Public Sub New()
        End Sub

        ''' <summary>The menu as a ContextMenuStrip, ready to show.</summary>
        Friend Function ToContextMenuStrip() As ContextMenuStrip
            Dim m As New ContextMenuStrip()
            AddItems(m.Items, Items)
            AddHandler m.Closed, Sub() m.BeginInvoke(New Action(AddressOf m.Dispose))
            Return m
        End Function

        ''' <summary>Shows the menu at a point of a control.</summary>
        Friend Sub ShowPopup(control As Control, pt As Point)
            If Items.Count = 0 Then Return
            ToContextMenuStrip().Show(control, pt)
        End Sub
    End Class

End Namespace
