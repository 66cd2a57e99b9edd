' Two toolbar item classes derive from the DevExpress XtraBars button and sub-menu items and
' implement AFTBarItem. They map plain properties onto XtraBars members: Text to Caption, Image to
' ImageOptions.Image, UserData to Tag, ToolTipText to Hint and Delimiter to each link's
' BeginGroup. Visible is applied both to the item's Visibility and to every link that shows it,
' and only once GlobalMod.FORMMDI exists. On the button, Checked and Pressed share the single Down
' state.
Imports DevExpress.XtraBars

''' <summary>
''' Wraps a toolbar button behind RENVEVIABarItem so callers can set text, visibility, enabled state
''' and separators without using XtraBars members directly.
''' </summary>
Public Class RENVEVIABarButtonItem
    Inherits BarButtonItem
    Implements AFTBarItem

    ''' <summary>
    ''' Passes straight through to the base Enabled, even though the declaration is Friend while it
    ''' implements the interface member.
    ''' </summary>
    Friend Property Enabled As Boolean Implements AFTBarItem.Enabled
        Get
            Return MyBase.Enabled
        End Get
        Set(ByVal value As Boolean)
            MyBase.Enabled = value
        End Set
    End Property

    Friend Property Visible As Boolean Implements AFTBarItem.Visible
        Get
            ' Always maps to True and Never to False, and any other BarItemVisibility value also
            ' reads as True.
            Select Case MyBase.Visibility
                Case BarItemVisibility.Always
                    Return True
                Case BarItemVisibility.Never
                    Return False
                Case Else
                    Return True
            End Select
        End Get
        Set(ByVal value As Boolean)
            ' While GlobalMod.FORMMDI is Nothing the assignment is dropped, so a value set before
            ' it exists is never applied.
            If GlobalMod.FORMMDI Is Nothing Then Return
            ' For the item that is FORMMDI.ts_File, item-level Visibility stays Always and only
            ' its links are shown or hidden, so the getter keeps returning True for it even after
            ' Visible = False.
            If Me Is GlobalMod.FORMMDI.ts_File Then
                MyBase.Visibility = BarItemVisibility.Always
                For Each link As BarItemLink In Links
                    link.Visible = value
                Next
                Return
            End If

            ' For every other item, both levels follow the value: Visible = False sets Never and
            ' hides each link, after which the getter returns False.
            If value Then
                MyBase.Visibility = BarItemVisibility.Always
            Else
                MyBase.Visibility = BarItemVisibility.Never
            End If
            For Each link As BarItemLink In Links
                link.Visible = value
            Next
        End Set
    End Property

    ''' <summary>
    ''' Checked and Pressed read and write the same Down flag, so setting one changes the other.
    ''' </summary>
    Friend Property Checked As Boolean
        Get
            Return MyBase.Down
        End Get
        Set(ByVal value As Boolean)
            ' The button is converted to Check style before Down is written, so that the value
            ' shows as a toggled state.
            If ButtonStyle <> BarButtonStyle.Check Then
                ButtonStyle = BarButtonStyle.Check
            End If
            MyBase.Down = value
        End Set
    End Property

    Friend Property Pressed As Boolean
        Get
            Return MyBase.Down
        End Get
        Set(ByVal value As Boolean)
            If ButtonStyle <> BarButtonStyle.Check Then
                ButtonStyle = BarButtonStyle.Check
            End If
            MyBase.Down = value
        End Set
    End Property

    Public Property Text As String Implements AFTBarItem.Text
        Get
            Return Caption
        End Get
        Set(ByVal value As String)
            Caption = value
        End Set
    End Property

    Public Property Image As Image
        Get
            Return ImageOptions.Image
        End Get
        Set(ByVal value As Image)
            ImageOptions.Image = value
        End Set
    End Property

    ''' <summary>
    ''' The value lives in Tag, so any other code that uses Tag on this item shares it.
    ''' </summary>
    Public Property UserData As Object Implements AFTBarItem.UserData
        Get
            Return Me.Tag
        End Get
        Set(ByVal value As Object)
            Me.Tag = value
        End Set
    End Property

    Friend Property ToolTipText As String
        Get
            Return Hint
        End Get
        Set(ByVal value As String)
            Hint = value
        End Set
    End Property

    ''' <summary>
    ''' Only links that exist at the moment of assignment get BeginGroup, so links created later
    ''' have no separator until this is set again.
    ''' </summary>
    Public Property Delimiter As Boolean Implements AFTBarItem.Delimiter
        Get

        End Get
        Set(ByVal value As Boolean)
            For Each link As BarItemLink In Links
                link.BeginGroup = value
            Next
        End Set
    End Property


End Class

''' <summary>
''' Sub-menu counterpart of RENVEVIABarButtonItem, with the same Visible rules.
''' </summary>
Public Class RENVEVIABarSubItem
    Inherits BarSubItem
    Implements AFTBarItem

    Friend Property Enabled As Boolean Implements AFTBarItem.Enabled
        Get
            Return MyBase.Enabled
        End Get
        Set(ByVal value As Boolean)
            MyBase.Enabled = value
        End Set
    End Property

    ''' <summary>
    ''' Same rules as the button's Visible, including the early exit without FORMMDI and the ts_File
    ''' special case.
    ''' </summary>
    Friend Property Visible As Boolean Implements AFTBarItem.Visible
        Get
            Select Case MyBase.Visibility
                Case BarItemVisibility.Always
                    Return True
                Case BarItemVisibility.Never
                    Return False
                Case Else
                    Return True
            End Select
        End Get
        Set(ByVal value As Boolean)
            If GlobalMod.FORMMDI Is Nothing Then Return
            If Me Is GlobalMod.FORMMDI.ts_File Then
                MyBase.Visibility = BarItemVisibility.Always
                For Each link As BarItemLink In Links
                    link.Visible = value
                Next
                Return
            End If
            If value Then
                MyBase.Visibility = BarItemVisibility.Always
            Else
                MyBase.Visibility = BarItemVisibility.Never
            End If
            For Each link As BarItemLink In Links
                link.Visible = value
            Next
        End Set
    End Property

    ''' <summary>
    ''' A sub-menu has no down state here, so Checked and Pressed always read False and ignore
    ''' assignment.
    ''' </summary>
    Friend Property Checked As Boolean
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    Friend Property Pressed As Boolean
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)

        End Set
    End Property

    ''' <summary>
    ''' Returns ItemLinks, the child links shown inside this sub-menu, which are separate from
    ''' Links, the places where the sub-menu itself appears; assignment is ignored.
    ''' </summary>
    Friend Property CommandLinks As BarItemLinkCollection
        Get
            Return MyBase.ItemLinks
        End Get
        Set(ByVal value As BarItemLinkCollection)

        End Set
    End Property

    Public Property Text As String Implements AFTBarItem.Text
        Get
            Return Caption
        End Get
        Set(ByVal value As String)
            Caption = value
        End Set
    End Property

    Public Property Image As Image
        Get
            Return ImageOptions.Image
        End Get
        Set(ByVal value As Image)
            ImageOptions.Image = value
        End Set
    End Property

    Public Property UserData As Object Implements AFTBarItem.UserData
        Get
            Return Me.Tag
        End Get
        Set(ByVal value As Object)
            Me.Tag = value
        End Set
    End Property

    Friend Property ToolTipText As String
        Get
            Return Hint
        End Get
        Set(ByVal value As String)
            Hint = value
        End Set
    End Property

    Public Property Delimiter As Boolean Implements AFTBarItem.Delimiter
        Get

        End Get
        Set(ByVal value As Boolean)
            ' As on the button, this marks only the links that already exist as group starts.
            For Each link As BarItemLink In Links
                link.BeginGroup = value
            Next
        End Set
    End Property

End Class
