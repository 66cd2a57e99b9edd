''' <summary>
''' An AFTTableLayoutDropDown whose button and label carry a tooltip for each state (AFTCollapseTip
''' while collapsed, AFTExpandTip while expanded), and whose clicks can be switched off with
''' SuppressButtonClick.
''' </summary>
Public Class RENVEVIATableLayoutLabelWithButton
  Inherits AFTTableLayoutDropDown

  Private mToolTip As New ToolTip

  Private _AFTCollapseTip As String = ""
  Public Property AFTCollapseTip As String
    Get
      Return _AFTCollapseTip
    End Get
    Set(value As String)
      _AFTCollapseTip = value
    End Set
  End Property

  Private _AFTExpandTip As String = ""
  Public Property AFTExpandTip As String
    Get
      Return _AFTExpandTip
    End Get
    Set(value As String)
      _AFTExpandTip = value
    End Set
  End Property

  ''' <summary>
  ''' True: clicks on the button or the label no longer collapse or expand.
  ''' </summary>
  Private _SuppressButtonClick As Boolean = False
  Public Property SuppressButtonClick As Boolean
    Get
      Return _SuppressButtonClick
    End Get
    Set(value As Boolean)
      _SuppressButtonClick = value
    End Set
  End Property

  Public Sub New()
    MyBase.New()
    AddHandler AFTCollapseButton.MouseEnter, AddressOf ShowTip
    AddHandler Me.MouseEnter, AddressOf ShowTip
  End Sub

  Protected Overrides Sub ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
    If SuppressButtonClick Then Return
    MyBase.ButtonClick(sender, e)
    ShowTip(sender, e)
  End Sub

  ''' <summary>
  ''' Sets the tooltip of the button and the label for the current state before it shows.
  ''' </summary>
  Private Sub ShowTip(ByVal sender As Object, ByVal e As System.EventArgs)
    Dim tip As String = If(AFTCollapse, AFTCollapseTip, AFTExpandTip)
    If SuppressButtonClick Then tip = ""
    mToolTip.SetToolTip(AFTCollapseButton, tip)
    mToolTip.SetToolTip(Me, tip)
  End Sub

  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing Then mToolTip.Dispose()
    MyBase.Dispose(disposing)
  End Sub

End Class
