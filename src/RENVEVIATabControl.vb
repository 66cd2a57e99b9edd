''' <summary>
''' Wraps the DevExpress XtraTabControl in members shaped like the WinForms TabControl, each mapped
''' onto its DevExpress counterpart. Alignment maps to HeaderLocation, Controls to TabPages,
''' ImageList to Images, SelectedIndex and SelectedTab to the selected page, and ShowTabs to
''' ShowTabHeader. RENVEVIATabPageCollection builds new pages as RENVEVIATabPage, the type that
''' SelectedTab and TabPageFromKey cast to. RENVEVIATabPage adds IsSelected and maps TabVisible to
''' PageVisible. On that page type, BorderStyle and Enabled are shadowed by members that never reach
''' the base page.
''' </summary>
Public Class RENVEVIATabControl
  Inherits DevExpress.XtraTab.XtraTabControl

  Public Property Alignment As TabAlignment
    Get
      Select Case Me.HeaderLocation
        Case DevExpress.XtraTab.TabHeaderLocation.Top
          Return TabAlignment.Top
        Case DevExpress.XtraTab.TabHeaderLocation.Bottom
          Return TabAlignment.Bottom
        Case DevExpress.XtraTab.TabHeaderLocation.Left
          Return TabAlignment.Left
        Case DevExpress.XtraTab.TabHeaderLocation.Right
          Return TabAlignment.Right
      End Select
    End Get
    Set(value As TabAlignment)
      ' Each TabAlignment value maps to the HeaderLocation of the same name.
      Select Case value
        Case TabAlignment.Top
          Me.HeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Top
        Case TabAlignment.Bottom
          Me.HeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Bottom
        Case TabAlignment.Left
          Me.HeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Left
        Case TabAlignment.Right
          Me.HeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Right
      End Select
    End Set
  End Property

  ''' <summary>
  ''' Shadows, so callers holding an RENVEVIATabControl get the tab pages here rather than the child controls. A
  ''' reference typed as the base class still sees the base Controls collection.
  ''' </summary>
  Public Shadows ReadOnly Property Controls() As DevExpress.XtraTab.XtraTabPageCollection
    Get
      Return Me.TabPages
    End Get
  End Property

  Public Shadows Property ImageList() As ImageList
    Get
      Return Me.Images
    End Get
    Set(ByVal value As ImageList)
      Me.Images = value
    End Set
  End Property

  Public Shadows Property SelectedIndex As Integer
    Get
      Return Me.SelectedTabPageIndex
    End Get
    Set(value As Integer)
      Me.SelectedTabPageIndex = value
    End Set
  End Property
  ''' <summary>
  ''' The getter converts SelectedTabPage to RENVEVIATabPage, which fails if the selected page is
  ''' another XtraTabPage type.
  ''' </summary>
  Public Shadows Property SelectedTab As RENVEVIATabPage
    Get
      Return Me.SelectedTabPage
    End Get
    Set(value As RENVEVIATabPage)
      Me.SelectedTabPage = value
    End Set
  End Property

  Public Shadows Property ShowTabs As Boolean
    Get
      ' DefaultBoolean.Default reads as True; only an explicit False reports hidden tabs.
      Return Me.ShowTabHeader <> DevExpress.Utils.DefaultBoolean.False
    End Get
    Set(ByVal value As Boolean)
      If value = True Then
        Me.ShowTabHeader = DevExpress.Utils.DefaultBoolean.True
      Else
        Me.ShowTabHeader = DevExpress.Utils.DefaultBoolean.False
      End If
    End Set
  End Property

  Public Shadows Property TabsSpacing As Integer
    Get
    End Get
    Set(ByVal value As Integer)
    End Set
  End Property

  ''' <summary>
  ''' Searches the pages in order by Name, and the first match wins. Returns Nothing when no page
  ''' matches. Every page must be an RENVEVIATabPage, or the loop cast fails.
  ''' </summary>
  Public Function TabPageFromKey(ByVal s As String) As RENVEVIATabPage
    For Each Page As RENVEVIATabPage In Me.TabPages
      If Page.Name = s Then
        TabPageFromKey = Page
        Exit Function
      End If
    Next
    TabPageFromKey = Nothing
  End Function

End Class
Public Class RENVEVIATabPageCollection
  Inherits DevExpress.XtraTab.XtraTabPageCollection

  Public Sub New(ByVal tabControl As RENVEVIATabControl)
    MyBase.New(tabControl)
  End Sub

  ''' <summary>
  ''' Pages created through this collection are always RENVEVIATabPage, which the RENVEVIATabControl members rely on.
  ''' </summary>
  Protected Overrides Function CreatePage() As DevExpress.XtraTab.XtraTabPage
    CreatePage = New RENVEVIATabPage
  End Function

End Class
Public Class RENVEVIATabPage
  Inherits DevExpress.XtraTab.XtraTabPage

  ''' <summary>
  ''' False for a page not yet in a tab control.
  ''' </summary>
  Public ReadOnly Property IsSelected As Boolean
    Get
      If Me.TabControl IsNot Nothing Then
        Return Equals(Me.TabControl.SelectedTabPage)
      Else
        Return False
      End If
    End Get
  End Property

  Public Shadows Property TabVisible() As Boolean
    Get
      Return Me.PageVisible
    End Get
    Set(ByVal value As Boolean)
      Me.PageVisible = value
    End Set
  End Property

  ''' <summary>
  ''' Always reports None, and the setter discards the value.
  ''' </summary>
  Public Shadows Property BorderStyle() As BorderStyle
    Get
      Return Windows.Forms.BorderStyle.None
    End Get
    Set(ByVal value As BorderStyle)
    End Set
  End Property

  Private _Enabled As Boolean
  ''' <summary>
  ''' Reads and writes only _Enabled; the base page's Enabled is not touched through this property.
  ''' </summary>
  Public Shadows Property Enabled As Boolean
    Get
      Return _Enabled
    End Get
    Set(value As Boolean)
      _Enabled = value
    End Set
  End Property

  Public Sub New()
    ' Starts _Enabled at True instead of the Boolean default False.
    Me.Enabled = True
  End Sub

  Protected Overrides Sub Dispose(disposing As Boolean)
    MyBase.Dispose(disposing)
  End Sub

End Class
