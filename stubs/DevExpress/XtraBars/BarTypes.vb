' Stand-in for DevExpress XtraBars small types: the enums a bar item is set up with, the shortcut of an
' item (BarShortcut, a Keys combination), the persisted link description the designer writes
' (LinkPersistInfo) and the event arguments of item clicks and shortcut presses.
Imports System.ComponentModel

Namespace DevExpress.XtraBars

    Public Enum BarButtonStyle
        [Default] = 0
        Check = 1
        DropDown = 2
        CheckDropDown = 3
    End Enum

    Public Enum BarCanDockStyle
        None = 0
        Floating = 1
        Left = 2
        Top = 4
        Right = 8
        Bottom = 16
        Standalone = 32
        All = 63
    End Enum

    Public Enum BarDockStyle
        None = 0
        Left = 1
        Top = 2
        Right = 3
        Bottom = 4
        Standalone = 5
    End Enum

    Public Enum BarItemLinkAlignment
        [Default] = 0
        Left = 1
        Right = 2
        Near = 1
        Far = 2
    End Enum

    Public Enum BarItemPaintStyle
        Standard = 0
        Caption = 1
        CaptionInMenu = 2
        CaptionGlyph = 3
    End Enum

    Public Enum BarItemVisibility
        Always = 0
        Never = 1
        OnlyInCustomizing = 2
        OnlyInRuntime = 3
    End Enum

    Public Enum CheckBoxVisibility
        None = 0
        BeforeText = 1
        AfterText = 2
    End Enum

    ''' <summary>Which values of a LinkPersistInfo the designer set itself (flags).</summary>
    <Flags>
    Public Enum BarLinkUserDefines
        None = 0
        Caption = 1
        Glyph = 2
        PaintStyle = 4
        Width = 8
        KeyTip = 16
    End Enum

    ''' <summary>Width of a BarStaticItem: None keeps its own size, Content fits the caption, Spring takes the rest of the bar.</summary>
    Public Enum BarStaticItemSize
        None = 0
        Content = 1
        Spring = 2
    End Enum

    ''' <summary>A key combination that runs an item; checked by the BarManager on its form's key presses.</summary>
    Public Class BarShortcut
        Private ReadOnly _key As Keys

        Public Sub New()
            _key = Keys.None
        End Sub

        Public Sub New(key As Keys)
            _key = key
        End Sub

        Public ReadOnly Property Key As Keys
            Get
                Return _key
            End Get
        End Property

        Friend ReadOnly Property IsExist As Boolean
            Get
                Return _key <> Keys.None
            End Get
        End Property

        Public Overrides Function ToString() As String
            If _key = Keys.None Then Return ""
            Return New KeysConverter().ConvertToString(_key)
        End Function
    End Class

    ''' <summary>One link the designer stores for a bar, sub-menu or popup: the item and how its link looks.
    ''' Adding it to LinksPersistInfo creates the link at once.</summary>
    Public Class LinkPersistInfo
        Public Property Item As BarItem
        Public Property BeginGroup As Boolean
        Public Property Visible As Boolean = True
        Public Property Caption As String = ""
        Public Property Width As Integer
        Friend Property UserDefines As BarLinkUserDefines

        Public Sub New()
        End Sub

        Public Sub New(item As BarItem)
            Me.Item = item
        End Sub

        Public Sub New(item As BarItem, beginGroup As Boolean)
            Me.Item = item
            Me.BeginGroup = beginGroup
        End Sub

        Public Sub New(userDefines As BarLinkUserDefines, item As BarItem, caption As String, beginGroup As Boolean, visible As Boolean, mostRecentlyUsed As Boolean, width As Integer)
            Me.UserDefines = userDefines
            Me.Item = item
            Me.Caption = caption
            Me.BeginGroup = beginGroup
            Me.Visible = visible
            Me.Width = width
        End Sub
    End Class

    ''' <summary>The persisted link list of a bar, sub-menu or popup menu; each entry added becomes a live link.</summary>
    Public Class LinksInfo
        Inherits System.Collections.ObjectModel.Collection(Of LinkPersistInfo)

        Private ReadOnly _links As BarItemLinkCollection

        Friend Sub New(links As BarItemLinkCollection)
            _links = links
        End Sub

        Public Sub AddRange(infos As LinkPersistInfo())
            For Each info In infos
                Add(info)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, info As LinkPersistInfo)
            MyBase.InsertItem(index, info)
            If info Is Nothing OrElse info.Item Is Nothing Then Return
            Dim link = _links.Add(info.Item)
            link.BeginGroup = info.BeginGroup
            link.Visible = info.Visible
            If (info.UserDefines And BarLinkUserDefines.Width) <> 0 Then link.Width = info.Width
            If (info.UserDefines And BarLinkUserDefines.Caption) <> 0 AndAlso Not String.IsNullOrEmpty(info.Caption) Then link.Caption = info.Caption
        End Sub
    End Class

    Public Class ItemClickEventArgs
        Inherits EventArgs

        Private ReadOnly _item As BarItem
        Private ReadOnly _link As BarItemLink

        Public Sub New(item As BarItem, link As BarItemLink)
            _item = item
            _link = link
        End Sub

        Public ReadOnly Property Item As BarItem
            Get
                Return _item
            End Get
        End Property

        Public ReadOnly Property Link As BarItemLink
            Get
                Return _link
            End Get
        End Property
    End Class

    Public Delegate Sub ItemClickEventHandler(sender As Object, e As ItemClickEventArgs)

    Public Class ShortcutItemClickEventArgs
        Inherits CancelEventArgs

        Private ReadOnly _item As BarItem

        Public Sub New(item As BarItem)
            _item = item
        End Sub

        Public ReadOnly Property Item As BarItem
            Get
                Return _item
            End Get
        End Property
    End Class

End Namespace
