' Lays out and styles a two-column TableLayoutPanel, and adds a collapsible label that summarises
' the items chosen in a list control. When AFTPerformLayout is True, each layout pass sets dock,
' padding, margins and a few combo box and text box settings on every child. It then sizes each
' row to its visible right-column or two-column-spanning control and sets the panel height to the
' sum of those rows plus AFTHeightAdjust. Dragging with the left mouse button moves the split
' between the two columns. Toggling an AFTTableLayoutDropDown shows or hides its two target
' controls and then asks its parent to lay out again. That new pass shrinks or grows the panel and
' picks the dropdown's background colour from its collapse state.
Imports System.Windows.Forms
Imports System.ComponentModel
Imports DevExpress.XtraEditors
Imports C1.Win.C1FlexGrid.Classic

''' <summary>
''' Extra layout work happens only while AFTPerformLayout is True; otherwise this behaves as a plain
''' TableLayoutPanel. OnLayout and the mouse handlers index ColumnStyles 0 and 1 and RowStyles by
''' cell row, so they expect two column styles and one row style per occupied row.
''' </summary>
Public Class AFTTableLayout
  Inherits TableLayoutPanel

  ''' <summary>
  ''' Margin thickness in pixels for every side that OnLayout gives a margin.
  ''' </summary>
  Private _AFTControlborder As Integer = 1
  Public Property AFTControlborder() As Integer
    Get
      Return _AFTControlborder
    End Get
    Set(ByVal value As Integer)
      _AFTControlborder = value
    End Set
  End Property

  ''' <summary>
  ''' Padding for all sides of left-column controls, and for the top, right and bottom of
  ''' right-column labels and text boxes.
  ''' </summary>
  Private _AFTControlPadding As Integer = 4
  Public Property AFTControlPadding() As Integer
    Get
      Return _AFTControlPadding
    End Get
    Set(ByVal value As Integer)
      _AFTControlPadding = value
    End Set
  End Property

  ''' <summary>
  ''' Back colour for an expanded AFTTableLayoutDropDown in the right column.
  ''' </summary>
  Private _AFTColorLeft As Color = Color.Gainsboro
  Public Property AFTColorLeft() As Color
    Get
      Return _AFTColorLeft
    End Get
    Set(ByVal value As Color)
      _AFTColorLeft = value
    End Set
  End Property

  ''' <summary>
  ''' Back colour for a collapsed AFTTableLayoutDropDown in the right column.
  ''' </summary>
  Private _AFTColorRight As Color = Color.FromArgb(232, 232, 232)
  Public Property AFTColorRight() As Color
    Get
      Return _AFTColorRight
    End Get
    Set(ByVal value As Color)
      _AFTColorRight = value
    End Set
  End Property

  Private _AFTCellHeight As Integer = 20
  Public Property AFTCellHeight() As Integer
    Get
      Return _AFTCellHeight
    End Get
    Set(ByVal value As Integer)
      _AFTCellHeight = value
    End Set
  End Property

  ''' <summary>
  ''' Defaults to False, so nothing beyond the base layout happens until it is set.
  ''' </summary>
  Private _AFTPerformLayout As Boolean = False
  Public Property AFTPerformLayout() As Boolean
    Get
      Return _AFTPerformLayout
    End Get
    Set(ByVal value As Boolean)
      _AFTPerformLayout = value
    End Set
  End Property

  ''' <summary>
  ''' Added to the summed row heights to give the panel height.
  ''' </summary>
  Private _AFTHeightAdjust As Integer = 1
  Public Property AFTHeightAdjust As Integer
    Get
      Return _AFTHeightAdjust
    End Get
    Set(value As Integer)
      _AFTHeightAdjust = value
    End Set
  End Property

  ''' <summary>
  ''' Works in two passes. The first pass restyles each control. The second pass fixes row heights
  ''' and the panel height. Example with AFTControlborder 1 and AFTHeightAdjust 1: two visible
  ''' right-column controls 20 high, in the middle row and the last row, have margin bottoms 0 and
  ''' 1. They add 21 and 22, so rowheight is 43 and the panel height becomes 44.
  ''' </summary>
  Protected Overrides Sub OnLayout(ByVal levent As LayoutEventArgs)
    MyBase.OnLayout(levent)
    Dim CellPos As TableLayoutPanelCellPosition
    ' The base layout has already run, so turning the flag off leaves standard TableLayoutPanel
    ' behaviour.
    If AFTPerformLayout = False Then Return
    Try 'We might be trying to make these changes as the designer is unloading...
      ' Layout stays suspended while many properties change, and the Finally block always resumes
      ' it. Most assignments below compare against the current value first, so a repeat pass
      ' leaves matching properties alone.
      Me.SuspendLayout()
      For Each c As Control In Controls
        ' A failure on one control skips the rest of that control's settings but does not stop the
        ' loop.
        Try
          CellPos = GetCellPosition(c)
          'Force to 'Fill' all docks so they don't overlay the layout (CheckedListBox won't do this automatically) - True for left and right
          If c.Dock <> DockStyle.Fill Then c.Dock = DockStyle.Fill
          'Make changes based on if it's in the left column or the right column.  We want controls on the left to have padding, everything on right to have left/top margin of 1 pixel, except columns spanning both
          If CellPos.Column = 0 Then 'Left hand side
            c.Padding = New Padding(AFTControlPadding)
            If TypeOf c Is Label AndAlso DirectCast(c, Label).AutoSize Then DirectCast(c, Label).AutoSize = False 'Autsize forces point way left / right undoing the tabletlayout changes to centralize
            If TypeOf c Is ListBox Or TypeOf c Is Panel Then
            End If
            ' Rows other than the last get only left and top margins, so neighbouring cells are
            ' separated by one margin width. The last row also gets a bottom margin.
            If CellPos.Row < Me.RowCount - 1 Then
              If c.Margin.Left <> AFTControlborder OrElse c.Margin.Top <> AFTControlborder OrElse c.Margin.Right <> 0 OrElse c.Margin.Bottom <> 0 Then c.Margin = New Padding(AFTControlborder, AFTControlborder, 0, 0)
            Else
              If c.Margin.Left <> AFTControlborder OrElse c.Margin.Top <> AFTControlborder OrElse c.Margin.Right <> 0 OrElse c.Margin.Bottom <> AFTControlborder Then c.Margin = New Padding(AFTControlborder, AFTControlborder, 0, AFTControlborder)
            End If
          Else
            ' Right-column labels and text boxes get no left padding.
            If TypeOf c Is Label Or TypeOf c Is TextBox Then
              If c.Padding.Left <> 0 OrElse c.Padding.Top <> AFTControlPadding OrElse c.Padding.Right <> AFTControlPadding OrElse c.Padding.Bottom <> AFTControlPadding Then c.Padding = New Padding(0, AFTControlPadding, AFTControlPadding, AFTControlPadding)
            End If
            ' AFTCollapse is read here, so a dropdown's colour only updates on the next layout
            ' pass, which its setter triggers through the parent.
            If TypeOf c Is AFTTableLayoutDropDown Then
              If DirectCast(c, AFTTableLayoutDropDown).AFTCollapse Then
                c.BackColor = AFTColorRight
              Else
                c.BackColor = AFTColorLeft
              End If
            End If
            ' Right-column controls also get a right margin, unlike the left column.
            If CellPos.Row < Me.RowCount - 1 Then
              If c.Margin.Left <> AFTControlborder OrElse c.Margin.Top <> AFTControlborder OrElse c.Margin.Right <> AFTControlborder OrElse c.Margin.Bottom <> 0 Then c.Margin = New Padding(AFTControlborder, AFTControlborder, AFTControlborder, 0)
            Else
              If c.Margin.Left <> AFTControlborder OrElse c.Margin.Top <> AFTControlborder OrElse c.Margin.Right <> AFTControlborder OrElse c.Margin.Bottom <> AFTControlborder Then c.Margin = New Padding(AFTControlborder, AFTControlborder, AFTControlborder, AFTControlborder)
            End If
          End If
          ' A non-Nothing Tag exempts a ComboBox from being forced to a flat DropDownList.
          If TypeOf c Is ComboBox AndAlso c.Tag Is Nothing Then
            With DirectCast(c, ComboBox)
              If .FlatStyle <> FlatStyle.Flat Then .FlatStyle = FlatStyle.Flat
              If .DropDownStyle <> ComboBoxStyle.DropDownList Then .DropDownStyle = ComboBoxStyle.DropDownList
            End With
          End If
          If TypeOf c Is TextBox Then
            With DirectCast(c, TextBox)
              If .TextAlign <> HorizontalAlignment.Left Then .TextAlign = HorizontalAlignment.Left
            End With
          End If
          ' Rows holding a visible right-column or two-column-spanning control are set to Absolute
          ' by the second loop.
          If RowStyles(CellPos.Row).SizeType <> SizeType.AutoSize Then RowStyles(CellPos.Row).SizeType = SizeType.AutoSize
          c.Invalidate()
          ' Removing the handler before adding it keeps one subscription per control, however many
          ' layout passes run.
          RemoveHandler c.MouseMove, AddressOf CtrlMouseMove
          AddHandler c.MouseMove, AddressOf CtrlMouseMove
        Catch ex As Exception
        End Try
      Next
      ' Hidden controls add nothing, so collapsing a dropdown's targets shrinks the panel.
      Dim rowheight As Integer = 0
      For Each c As Control In Controls
        CellPos = GetCellPosition(c)
        If CellPos.Column = 1 And c.Visible = True Then
          rowheight = rowheight + c.Height + c.Margin.Top + c.Margin.Bottom
          Me.RowStyles(CellPos.Row).SizeType = SizeType.Absolute
          ' The row height leaves out the bottom margin, but rowheight includes it. Example: a
          ' 20-high last-row control with margins of 1 gets a row of 21 and adds 22 to the total.
          Me.RowStyles(CellPos.Row).Height = c.Height + c.Margin.Top
        ElseIf CellPos.Column = 0 And GetColumnSpan(c) = 2 And c.Visible = True Then
          rowheight = rowheight + c.Height + c.Margin.Top + c.Margin.Bottom
          Me.RowStyles(CellPos.Row).SizeType = SizeType.Absolute
          Me.RowStyles(CellPos.Row).Height = c.Height + c.Margin.Top
        End If
      Next
      If MyBase.Height <> rowheight + AFTHeightAdjust Then MyBase.Height = rowheight + AFTHeightAdjust
      ' Column 1 takes the width column 0 leaves. With Width 300 and column 0 at 120, column 1
      ' becomes 180. Nothing changes if the remainder is 0 or less.
      If Me.ColumnStyles.Item(1).Width <> Me.Width - ColumnStyles.Item(0).Width AndAlso Me.Width - ColumnStyles.Item(0).Width > 0 Then Me.ColumnStyles.Item(1).Width = Me.Width - ColumnStyles.Item(0).Width
    Catch ex As Exception
    Finally
      Me.ResumeLayout()
    End Try
  End Sub

  ''' <summary>
  ''' Swallows the key and opens the list instead, so typing cannot edit or pick an item.
  ''' </summary>
  Private Sub ComboBoxKeyPress(sender As Object, e As KeyEventArgs)
    e.Handled = True
    e.SuppressKeyPress = True
    DirectCast(sender, ComboBox).DroppedDown = True
  End Sub

  ''' <summary>
  ''' Clears any selected text and leaves the list dropped down in either branch.
  ''' </summary>
  Private Sub ComboBoxEnter(sender As Object, e As EventArgs)
    DirectCast(sender, ComboBox).SelectedText = ""
    If DirectCast(sender, ComboBox).DroppedDown = True Then
      DirectCast(sender, ComboBox).DroppedDown = True
    Else
      DirectCast(sender, ComboBox).DroppedDown = True
    End If
  End Sub

  ''' <summary>
  ''' Giving the child an explicit Default cursor stops it inheriting a VSplit cursor set on the
  ''' panel. The call is late-bound on Object.
  ''' </summary>
  Private Sub CtrlMouseMove(o As Object, e As MouseEventArgs)
    o.Cursor = Cursors.Default
  End Sub

  Private StartSplit As Point
  Dim leftWidthPCT As Single = 0.0!
  ''' <summary>
  ''' A left-button drag sets column 0 to the pointer X and column 1 to the rest, clamped 10 px from
  ''' each edge. With Width 300: X=5 gives 10/290, X=295 gives 290/10, and X=120 gives 120/180. With
  ''' no button pressed, VSplit shows when X is within 2 px of column 0's width.
  ''' </summary>
  Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
    MyBase.OnMouseMove(e)
    Dim columnstyleL As ColumnStyle = Me.ColumnStyles(0)
    Dim columnstyleR As ColumnStyle = Me.ColumnStyles(1)
    If e.Button = Windows.Forms.MouseButtons.Left Then
      If e.X < 10 Then
        columnstyleL.Width = 10
        columnstyleR.Width = Me.Width - 10
      ElseIf e.X > Me.Width - 10 Then
        columnstyleL.Width = Me.Width - 10
        columnstyleR.Width = 10
      Else
        columnstyleL.Width = e.X
        columnstyleR.Width = Me.Width - e.X
      End If
    ElseIf e.Button = Windows.Forms.MouseButtons.None Then
      If e.X < columnstyleL.Width + 2 And e.X > columnstyleL.Width - 2 Then
        Me.Cursor = Cursors.VSplit
      Else
        Me.Cursor = Cursors.Default
      End If
    End If
  End Sub

  ''' <summary>
  ''' Records the press point only when the hover check had already shown the VSplit cursor.
  ''' </summary>
  Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
    MyBase.OnMouseDown(e)
    If Me.Cursor = Cursors.VSplit Then
      StartSplit = e.Location
    End If
  End Sub

End Class

''' <summary>
''' A label that shows a summary of a list's items while collapsed and AFTExpandText while expanded.
''' A "+"/"-" child label sits docked on its right. Clicking either label toggles the state.
''' </summary>
Public Class AFTTableLayoutDropDown
  Inherits Label

  ''' <summary>
  ''' Created with the instance, then added to Controls and wired to ButtonClick in New.
  ''' </summary>
  Private _AFTCollapseButton As Label = New Label
  Public Property AFTCollapseButton() As System.Windows.Forms.Label
    Get
      Return _AFTCollapseButton
    End Get
    Set(ByVal value As System.Windows.Forms.Label)
      _AFTCollapseButton = value
    End Set
  End Property

  ''' <summary>
  ''' Hidden when collapsed, except in design mode, and shown when expanded.
  ''' </summary>
  Private _AFTCollapseControlRight As Control
  Public Property AFTCollapseControlRight() As Control
    Get
      Return _AFTCollapseControlRight
    End Get
    Set(ByVal value As Control)
      _AFTCollapseControlRight = value
    End Set
  End Property

  Private _AFTCollapseControlLeft As Control
  Public Property AFTCollapseControlLeft() As Control
    Get
      Return _AFTCollapseControlLeft
    End Get
    Set(ByVal value As Control)
      _AFTCollapseControlLeft = value
    End Set
  End Property

  ''' <summary>
  ''' Source of the collapsed summary. UpdateText handles CheckedListBox, ListBox and
  ''' C1FlexGridClassic, and leaves Text alone for other types.
  ''' </summary>
  Private _AFTListControl As Control
  Public Property AFTListControl As Control
    Get
      Return _AFTListControl
    End Get
    Set(value As Control)
      _AFTListControl = value
    End Set
  End Property

  ''' <summary>
  ''' Shown while collapsed when the summary is empty.
  ''' </summary>
  Private _AFTCollapseText As String = "<none>"
  Public Property AFTCollapseText As String
    Get
      Return _AFTCollapseText
    End Get
    Set(value As String)
      _AFTCollapseText = value
    End Set
  End Property

  Private _AFTExpandText As String = "Select Items Below:"
  Public Property AFTExpandText As String
    Get
      Return _AFTExpandText
    End Get
    Set(value As String)
      _AFTExpandText = value
    End Set
  End Property

  ''' <summary>
  ''' True lists every item. False lists only checked or selected items, or, for the grid, checked
  ''' rows.
  ''' </summary>
  Private _AFTDisplayAllItems As Boolean = False
  Public Property AFTDisplayAllItems As Boolean
    Get
      Return _AFTDisplayAllItems
    End Get
    Set(value As Boolean)
      _AFTDisplayAllItems = value
    End Set
  End Property

  ''' <summary>
  ''' Raised only by ButtonClick, not when AFTCollapse is set in code.
  ''' </summary>
  Public Event Collapse(collapsed As Boolean)
  Private mCollapse As Boolean = True
  ''' <summary>
  ''' Collapsing shows "+", rebuilds the summary and hides the targets. Expanding shows "-", shows
  ''' the targets and displays AFTExpandText. Both paths then lay out this label and its parent, so
  ''' an AFTTableLayout parent recomputes row heights and colours.
  ''' </summary>
  Friend Property AFTCollapse() As Boolean
    Get
      Return mCollapse
    End Get
    Set(value As Boolean)
      mCollapse = value
      If mCollapse = True Then
        AFTCollapseButton.Text = "+"
        ' Called after mCollapse is set, because UpdateText only writes Text while mCollapse is
        ' True.
        UpdateText()
        If Me.DesignMode Then
        Else
          If AFTCollapseControlLeft IsNot Nothing Then AFTCollapseControlLeft.Visible = False
          If AFTCollapseControlRight IsNot Nothing Then AFTCollapseControlRight.Visible = False
        End If
      Else
        AFTCollapseButton.Text = "-"
        If AFTCollapseControlLeft IsNot Nothing Then AFTCollapseControlLeft.Visible = True
        If AFTCollapseControlRight IsNot Nothing Then AFTCollapseControlRight.Visible = True
        Me.Text = AFTExpandText
      End If
      Try
        Me.PerformLayout()
        If Me.Parent IsNot Nothing Then
          Me.Parent.PerformLayout()
          Me.Parent.Invalidate()
          Me.Parent.Parent.Invalidate()
        End If
      Catch ex As Exception
      End Try
    End Set
  End Property

  ''' <summary>
  ''' Builds a CRLF-separated list of item names. CheckedListBox is tested before ListBox because it
  ''' derives from ListBox. The casts expect AFTCheckedListBox or AFTListBox holding AFTListItem;
  ''' any exception is swallowed and Text stays as it was.
  ''' </summary>
  Friend Sub UpdateText()
    Dim s As String = ""
    Dim i, checkedListBoxCount As Int32
    If AFTListControl Is Nothing Then Return
    Try
      checkedListBoxCount = 0
      If AFTDisplayAllItems Then
        If TypeOf AFTListControl Is CheckedListBox Then
          With DirectCast(AFTListControl, AFTCheckedListBox)
            For Each item As AFTListItem In .Items
              s &= item.Name & ControlChars.CrLf
              checkedListBoxCount = checkedListBoxCount + 1
            Next
          End With
        ElseIf TypeOf AFTListControl Is ListBox Then
          With DirectCast(AFTListControl, AFTListBox)
            For Each item As AFTListItem In .Items
              s &= item.Name & ControlChars.CrLf
              checkedListBoxCount = checkedListBoxCount + 1
            Next
          End With
        ElseIf TypeOf AFTListControl Is C1FlexGridClassic Then
          With DirectCast(AFTListControl, C1FlexGridClassic)
            For i = 0 To .Rows - 1
              s &= .Cell(0, i, 1) & ControlChars.CrLf
              checkedListBoxCount = checkedListBoxCount + 1
            Next
          End With
        End If
      Else
        If TypeOf AFTListControl Is CheckedListBox Then
          With DirectCast(AFTListControl, AFTCheckedListBox)
            For Each item As AFTListItem In .CheckedItems
              s &= item.Name & ControlChars.CrLf
              checkedListBoxCount = checkedListBoxCount + 1
            Next
          End With
        ElseIf TypeOf AFTListControl Is ListBox Then
          With DirectCast(AFTListControl, AFTListBox)
            For Each item As AFTListItem In .SelectedItems
              s &= item.Name & ControlChars.CrLf
              checkedListBoxCount = checkedListBoxCount + 1
            Next
          End With
        ElseIf TypeOf AFTListControl Is C1FlexGridClassic Then
          With DirectCast(AFTListControl, C1FlexGridClassic)
            For i = 0 To .Rows - 1
              ' A grid row counts only when .Cell(5, i, 0) equals CheckEnum.Checked.
              If .Cell(5, i, 0) = C1.Win.C1FlexGrid.CheckEnum.Checked Then
                s &= .Cell(0, i, 1) & ControlChars.CrLf
                checkedListBoxCount = checkedListBoxCount + 1
              End If
            Next
          End With
        End If
      End If
      ' More than five names keeps the first five. Splitting on CR leaves an LF at the start of
      ' each later piece. Seven names a to g become a LF b LF c LF d LF e...<more>. Exactly five
      ' names stay untouched, trailing CRLF included.
      If checkedListBoxCount > 5 Then
        Dim sh As String() = s.Split(ControlChars.Cr)
        s = ""
        For i = 0 To 4
          s &= sh(i)
        Next
        s &= "...<more>"
      End If
      ' Tabs become two spaces.
      s = s.Replace(ControlChars.Tab, "  ")
      If mCollapse = True Then
        If s = "" Then
          MyBase.Text = AFTCollapseText
        Else
          MyBase.Text = s
        End If
      End If
    Catch ex As Exception
    End Try
  End Sub

  ''' <summary>
  ''' AFTListControl is still Nothing here, so UpdateText returns at once and this mainly sets the
  ''' "+" text.
  ''' </summary>
  Public Sub New()
    Me.Controls.Add(AFTCollapseButton)
    AddHandler AFTCollapseButton.Click, AddressOf ButtonClick
    AddHandler Me.Click, AddressOf ButtonClick
    AFTCollapse = True
  End Sub

  ''' <summary>
  ''' Keeps the button 16 px wide, docked right, in a bold copy of this label's font. A new Font is
  ''' made only when the style, name or size differ.
  ''' </summary>
  Protected Overrides Sub OnLayout(ByVal levent As LayoutEventArgs)
    MyBase.OnLayout(levent)
    AFTCollapseButton.Width = 16
    AFTCollapseButton.Padding = New Padding(0, 4, 0, 0)
    If AFTCollapseButton.Font.Style <> FontStyle.Bold OrElse AFTCollapseButton.Font.Name <> Me.Font.Name OrElse AFTCollapseButton.Font.Size <> Me.Font.Size Then AFTCollapseButton.Font = New Font(Me.Font, FontStyle.Bold)
    AFTCollapseButton.Dock = DockStyle.Right
  End Sub

  ''' <summary>
  ''' Flips the state through the AFTCollapse setter, then raises Collapse with the new value.
  ''' </summary>
  Protected Overridable Sub ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
    AFTCollapse = Not AFTCollapse
    RaiseEvent Collapse(AFTCollapse)
  End Sub

End Class
