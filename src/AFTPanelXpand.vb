' Implements a collapsible panel. A tool strip holding one button forms the header, and a click on
' the strip toggles IsExpanded. The IsExpanded setter picks the button image and calls ChangeView,
' which shrinks the panel to the header height or restores the height it last had while expanded.
' SetHeader lays out the header strip and the two-pixel label under it, and runs again after every
' view change and resize. ChangeView raises PanelContracted or PanelExpanded; SetupPanels wires
' those events to panelSized, which re-docks three sibling panels and two splitters in one
' container. GetControls finds these by the digits 1, 2 and 3 in their names.
Imports System.ComponentModel
Imports System.Drawing.Color
Imports System.Windows.Forms
Imports System.Windows.Forms.DockStyle

Public Class AFTPanelXpand
    Inherits Panel

#Region "Events"
    Public Event PanelContracted(p As AFTPanelXpand)
#End Region
#Region "Events"
    Public Event PanelExpanded(p As AFTPanelXpand)
#End Region
#Region "Fields"
    ''' <summary>
    ''' The header strip, with mCommand as its only item; the constructor docks it to the top of the
    ''' panel.
    ''' </summary>
    Private mHeaderBar As ToolStrip = New ToolStrip
    Private mCommand As New ToolStripButton
    Private mBorderColor As System.Drawing.Color
    Private _BorderTop As Boolean
    Private _BorderBottom As Boolean
    Private _BorderLeft As Boolean
    Private _BorderRight As Boolean
    Private _BorderUnderHeader As Boolean
    Private mHeightMax As Integer = 0
    Private mHeightMin As Integer = 0
    Private _ExpandToFillContainer As Boolean
    ''' <summary>
    ''' A label two pixels high that SetHeader places along the bottom edge of the header strip.
    ''' </summary>
    Private mLabel As Label = New Label
    Private mCaption As String
    Private mHeaderHeight As Integer = 25
    Private mIsExpanded As Boolean
    Private mHasHeader As Boolean
    Private mExpandedImage As Image
    Private mCollapsedImage As Image
    ''' <summary>
    ''' Height to restore when the panel expands again. OnSizeChanged updates it on every resize
    ''' while expanded, and ChangeView saves the current height into it just before collapsing.
    ''' </summary>
    Private mExpandedHeight As Integer
#End Region
#Region "Properties"
    Public ReadOnly Property HeaderBar As ToolStrip
        Get
            Return mHeaderBar
        End Get
    End Property
    Public ReadOnly Property Command() As ToolStripButton
        Get
            Return mCommand
        End Get
    End Property
    <Description("Color of the border displayed around control and panel window.")>
    <System.ComponentModel.Category("_AFT")>
    Public Property BorderColor() As System.Drawing.Color
        Get
            Return Me.mBorderColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            Me.mBorderColor = Value

            Return
        End Set
    End Property
    <System.ComponentModel.Category("_AFT")>
    Public Property BorderTop() As Boolean
        Get
            Return Me._BorderTop
        End Get
        Set(ByVal Value As Boolean)
            Me._BorderTop = Value

            Return
        End Set
    End Property
    <System.ComponentModel.Category("_AFT")>
    Public Property BorderBottom() As Boolean
        Get
            Return Me._BorderBottom
        End Get
        Set(ByVal Value As Boolean)
            Me._BorderBottom = Value
        End Set
    End Property
    <System.ComponentModel.Category("_AFT")>
    Public Property BorderLeft() As Boolean
        Get
            Return Me._BorderLeft
        End Get
        Set(ByVal Value As Boolean)
            Me._BorderLeft = Value
        End Set
    End Property
    <System.ComponentModel.Category("_AFT")>
    Public Property BorderRight() As Boolean
        Get
            Return Me._BorderRight
        End Get
        Set(ByVal Value As Boolean)
            Me._BorderRight = Value
        End Set
    End Property
    <System.ComponentModel.Category("_AFT")>
    Public Property BorderUnderHeader() As Boolean
        Get
            Return Me._BorderUnderHeader
        End Get
        Set(ByVal Value As Boolean)
            Me._BorderUnderHeader = Value
        End Set
    End Property
    ''' <summary>
    ''' Reads and writes only the height part of MaximumSize, keeping its current width.
    ''' </summary>
    <Description("Maximum Height.")>
    <System.ComponentModel.Category("_AFT")>
    Public Property HeightMax() As Integer
        Get
            Return MyBase.MaximumSize.Height
        End Get
        Set(ByVal Value As Integer)
            MyBase.MaximumSize = New System.Drawing.Size(MyBase.MaximumSize.Width, Value)
            mHeightMax = Value
        End Set
    End Property
    ''' <summary>
    ''' Writes the height part of MinimumSize. ChangeView sets that minimum to zero while collapsed,
    ''' so the getter returns 0 then. The value kept in mHeightMin is put back on expand unless
    ''' ExpandToFillContainer is set.
    ''' </summary>
    <Description("Maximum Height.")>
    <System.ComponentModel.Category("_AFT")>
    Public Property HeightMin() As Integer
        Get
            Return MyBase.MinimumSize.Height
        End Get
        Set(ByVal Value As Integer)
            MyBase.MinimumSize = New System.Drawing.Size(MyBase.MinimumSize.Width, Value)
            mHeightMin = Value
        End Set
    End Property
    ''' <summary>
    ''' When set, ChangeView docks the panel to the top on collapse and fills the container on
    ''' expand, instead of restoring the minimum height.
    ''' </summary>
    <Description("Expand to Fill Container")>
    <System.ComponentModel.Category("_AFT")>
    Public Property ExpandToFillContainer() As Boolean
        Get
            Return Me._ExpandToFillContainer
        End Get
        Set(ByVal Value As Boolean)
            Me._ExpandToFillContainer = Value
        End Set
    End Property
    <Description("Text that is displayed as caption in text area.")>
    <System.ComponentModel.Category("_AFT")>
    Public Property Caption() As String
        Get
            Return mCaption
        End Get
        Set(value As String)
            ' The caption appears as the text of the header button; no separate caption label is
            ' drawn.
            mCaption = value
            mCommand.Text = value
        End Set
    End Property
    <Description("Height of the area where text is displayed.")>
    <System.ComponentModel.Category("_AFT")>
    Public Property HeaderHeight() As Integer
        Get
            Return mHeaderHeight
        End Get
        Set(value As Integer)
            ' SetHeader later sets the strip two pixels shorter than this when a header is shown.
            ' The full value is the panel height ChangeView uses while collapsed.
            mHeaderBar.Height = value
            mHeaderHeight = value
        End Set
    End Property
    <Description("Is the panel visible...Expanded or Contracted.")>
    <System.ComponentModel.Category("_AFT")>
    Public Property IsExpanded As Boolean
        Get
            Return mIsExpanded
        End Get
        Set(value As Boolean)

            ' The button image is chosen before the state is stored. With no image for the new
            ' state, only the text is shown.
            If value = True Then
                If ExpandedImage Is Nothing = True Then
                    Command.DisplayStyle = ToolStripItemDisplayStyle.Text
                Else
                    Command.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
                    Command.Image = ExpandedImage
                End If
            Else
                If CollapsedImage Is Nothing = True Then
                    Command.DisplayStyle = ToolStripItemDisplayStyle.Text
                Else
                    Command.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
                    Command.Image = CollapsedImage
                End If
            End If
            ' mIsExpanded must change before ChangeView runs. The resize done there triggers
            ' OnSizeChanged, which records the height as the expanded height only while
            ' mIsExpanded is True, so a collapse cannot overwrite the saved height with the header
            ' height.
            mIsExpanded = value
            ChangeView()
        End Set
    End Property
    <System.ComponentModel.Category("_AFT")>
    <Description("Is the panel visible...Expanded or Contracted.")>
    Public Property HasHeader As Boolean
        Get
            Return mHasHeader
        End Get
        Set(value As Boolean)
            ' SetHeader runs here and again at the end of ChangeView, which also reapplies the
            ' height for the current state.
            mHasHeader = value
            SetHeader(mHasHeader)
            ChangeView()
        End Set
    End Property
    ''' <summary>
    ''' Lays out the header strip for the given mode, then places the divider label just under it,
    ''' sized to match.
    ''' </summary>
    Public Sub SetHeader(ByVal Header As Boolean)
        If Header = True Then
            mHeaderBar.Dock = DockStyle.Top
            mHeaderBar.SendToBack()
            mCommand.Text = mCaption
            ' ChangeView calls this after the IsExpanded setter has chosen a display style. With a
            ' header, these assignments therefore win, and the button ends up showing image and
            ' text.
            mCommand.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
            mHeaderBar.BackColor = Me.BackColor
            ' With HeaderHeight 25, the strip is 23 pixels high.
            mHeaderBar.Height = HeaderHeight - 2
        Else
            ' Without a header, the strip becomes a small transparent button at the top-left
            ' padding corner. While expanded it floats there undocked and shows only the image;
            ' while collapsed it docks to the top and adds the caption text.
            mHeaderBar.Size = New Size(22, 21)
            mHeaderBar.BackColor = Color.Transparent
            mHeaderBar.BringToFront()
            mHeaderBar.Location = New Point(Me.Padding.Left, Me.Padding.Top)
            mCommand.Text = mCaption
            If mIsExpanded = True Then
                mCommand.DisplayStyle = ToolStripItemDisplayStyle.Image
                mHeaderBar.Dock = DockStyle.None
            Else
                mCommand.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
                mHeaderBar.Dock = DockStyle.Top
            End If

        End If
        ' The divider spans the whole panel when the strip is docked, and only the strip
        ' otherwise.
        If mHeaderBar.Dock = DockStyle.Top Then
            mLabel.Width = Me.Width
        Else
            mLabel.Width = mHeaderBar.Width

        End If
        mLabel.Left = mHeaderBar.Left
        ' Overlaps the last two pixels of the strip: a strip at top 0 with height 23 puts the
        ' divider at top 21.
        mLabel.Top = mHeaderBar.Top + mHeaderBar.Height - 2
        mLabel.BringToFront()
    End Sub
    <Description("Image used to denote expand command.")>
    <System.ComponentModel.Category("_AFT")>
    Public Property ExpandedImage() As Image
        Get
            Return mExpandedImage
        End Get
        Set(value As Image)
            ' Reassigning IsExpanded to its own value refreshes the button image. It also runs
            ' ChangeView, so the height is reapplied and PanelExpanded or PanelContracted is
            ' raised.
            mExpandedImage = value
            IsExpanded = mIsExpanded
        End Set
    End Property
    <Description("Image used to denote contract command.")>
    <System.ComponentModel.Category("_AFT")>
    Public Property CollapsedImage() As Image
        Get
            Return mCollapsedImage
        End Get
        Set(value As Image)
            ' Same refresh as ExpandedImage, including the resize and the raised event.
            mCollapsedImage = value
            IsExpanded = mIsExpanded
        End Set
    End Property
    <System.ComponentModel.Category("_AFT")>
    Public Property ExpandedHeight As Integer
        Get
            Return mExpandedHeight
        End Get
        Set(value As Integer)
            mExpandedHeight = value
        End Set
    End Property
#End Region
#Region "Constructor"
    ''' <summary>
    ''' Builds the divider label and the header strip, attaches the toggle handler, and leaves the
    ''' panel expanded at 208 by 150.
    ''' </summary>
    Public Sub New()
        mLabel.AutoSize = False
        mLabel.Height = 2
        MyBase.Controls.Add(mLabel)
        mHeaderBar.AutoSize = False
        mHeaderBar.LayoutStyle = ToolStripLayoutStyle.Table
        mHeaderBar.ImageScalingSize = New Size(16, 16)
        mHeaderBar.Name = "ToolStrip1"
        mHeaderBar.TabIndex = 1
        mHeaderBar.Text = "ToolStrip1"
        mHeaderBar.Items.Add(mCommand)
        mHeaderBar.Location = New Point(0, 0)
        mHeaderBar.RenderMode = ToolStripRenderMode.System
        mHeaderBar.GripStyle = ToolStripGripStyle.Hidden
        mHeaderBar.Dock = DockStyle.Top
        mHeaderBar.SendToBack()
        mHeaderBar.Visible = True
        mCommand.AutoSize = False
        mCommand.DisplayStyle = ToolStripItemDisplayStyle.Image
        mCommand.ImageTransparentColor = System.Drawing.Color.Magenta
        mCommand.Name = "ToolStripButton1"
        mCommand.Size = New System.Drawing.Size(30, 30)
        mCommand.Text = "ToolStripButton1"
        mCommand.AutoSize = True
        mCommand.Size = New Size(20, 20)
        ' Toggling is attached to the strip's Click event rather than to the button.
        AddHandler mHeaderBar.Click, AddressOf ToolBarClick
        mCaption = "AFTPanelXpand"
        MyBase.Controls.Add(mHeaderBar)
        MyBase.Name = "AFTPanelXPand"
        ' mIsExpanded is still False here, so this resize is not recorded as the expanded height.
        MyBase.Size = New System.Drawing.Size(208, 150)
        BorderColor = SystemColors.ControlDark
        Text = "AFTPanelXPand"
        HeaderHeight = 25
        ' Runs ChangeView while mExpandedHeight is still 0, which sets the height to 0. The next
        ' line sets 150 again, and because the panel is now expanded, OnSizeChanged records 150 as
        ' the height to restore.
        IsExpanded = True
        MyBase.Height = 150
        MyBase.Invalidate()
    End Sub
#End Region

#Region "Methods"
    ''' <summary>
    ''' Draws each enabled border as a one-pixel line in BorderColor. The right and bottom lines use
    ''' Width - 1 and Height - 1 because those are the last visible pixel column and row. The bottom
    ''' line is drawn only while expanded.
    ''' </summary>
    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        Using lPen As New Pen(BorderColor)
            If BorderTop = True Then
                e.Graphics.DrawLine(lPen, 0, 0, Width, 0)
            End If
            If BorderLeft = True Then
                e.Graphics.DrawLine(lPen, 0, 0, 0, Height)
            End If

            If BorderRight = True Then
                e.Graphics.DrawLine(lPen, Width - 1, 0, Width - 1, Height)
            End If

            If mIsExpanded = True Then
                If BorderBottom = True Then
                    e.Graphics.DrawLine(lPen, 0, Height - 1, Width, Height - 1)
                End If

            End If
        End Using
    End Sub
    Private Sub CommandClick(sender As Object, e As EventArgs)
        IsExpanded = Not IsExpanded
    End Sub
    ''' <summary>
    ''' Flips the state; the IsExpanded setter does the resizing and raises the event.
    ''' </summary>
    Private Sub ToolBarClick(sender As Object, e As EventArgs)
        IsExpanded = Not IsExpanded
    End Sub
    ''' <summary>
    ''' Keeps mExpandedHeight in step with any resize made while expanded, such as by a splitter. It
    ''' then re-lays out the header and divider for the new size.
    ''' </summary>
    Protected Overrides Sub OnSizeChanged(e As EventArgs)
        MyBase.OnSizeChanged(e)
        If mIsExpanded = True Then
            mExpandedHeight = Height
            Me.Invalidate()
        End If
        SetHeader(mHasHeader)
    End Sub
    ''' <summary>
    ''' Sends the strip to the back after every added child. The control at the back of the z-order
    ''' docks first, so the strip keeps the topmost position above other top-docked children.
    ''' </summary>
    Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
        MyBase.OnControlAdded(e)
        mHeaderBar.SendToBack()
    End Sub
    Protected Overrides Sub OnMouseEnter(e As EventArgs)
        MyBase.OnMouseEnter(e)
    End Sub
    ''' <summary>
    ''' Applies mIsExpanded to the panel's size and docking, raises the matching event, then re-lays
    ''' out the header and repaints.
    ''' </summary>
    Private Sub ChangeView()
        If IsExpanded = False Then
            ' Skipped when the panel already has header height, so collapsing twice does not store
            ' the header height. Example: at 150 with HeaderHeight 25, a collapse stores 150 and
            ' sets 25, and an expand sets 150 again.
            If Me.Height <> HeaderHeight Then ExpandedHeight = Me.Height
            ' The minimum is cleared first; otherwise a HeightMin above HeaderHeight would stop
            ' the shrink.
            MyBase.MinimumSize = New System.Drawing.Size(MyBase.MinimumSize.Width, 0)
            If ExpandToFillContainer = True Then
                Dock = DockStyle.Top
            End If
            Height = HeaderHeight
            ' Raised after the resize, so handlers such as panelSized see the new height and
            ' state.
            RaiseEvent PanelContracted(Me)
        Else
            Height = mExpandedHeight
            If ExpandToFillContainer = True Then
                Dock = DockStyle.Fill
            Else
                ' Restores the HeightMin value that was cleared on collapse.
                MyBase.MinimumSize = New System.Drawing.Size(MyBase.MinimumSize.Width, mHeightMin)
            End If
            RaiseEvent PanelExpanded(Me)
        End If
        SetHeader(mHasHeader)

        Invalidate()
    End Sub
    Private Sub Expand()
        IsExpanded = True
    End Sub
    Private Sub Contract()
        IsExpanded = False
    End Sub
    ''' <summary>
    ''' Subscribes panelSized to both events of each AFTPanelXpand directly inside the container.
    ''' Nested panels are not visited, and calling this twice subscribes the handler twice.
    ''' </summary>
    Public Shared Sub SetupPanels(p As Control)
        Dim b As Control

        For Each b In p.Controls
            If TypeOf (b) Is AFTPanelXpand Then
                AddHandler DirectCast(b, AFTPanelXpand).PanelContracted, AddressOf AFTPanelXpand.panelSized
                AddHandler DirectCast(b, AFTPanelXpand).PanelExpanded, AddressOf AFTPanelXpand.panelSized
            End If
        Next

    End Sub
    ''' <summary>
    ''' Collapses all three panels when all are open; otherwise opens all and gives each a third of
    ''' the container height. p.Height / 3 is a floating-point division rounded on assignment, so a
    ''' 400-pixel container gives 133 each. If SetupPanels wired the events, each IsExpanded change
    ''' here also runs panelSized.
    ''' </summary>
    Public Shared Sub ExpandOrCollpase(p As Control)
        Dim p1 As AFTPanelXpand
        Dim p2 As AFTPanelXpand
        Dim p3 As AFTPanelXpand
        Dim s1 As Splitter
        Dim s2 As Splitter
        GetControls(p, p1, p2, p3, s1, s2)


        If p1.IsExpanded = True And p2.IsExpanded = True And p3.IsExpanded Then

            p1.IsExpanded = False
            p2.IsExpanded = False
            p3.IsExpanded = False
        Else
            p1.IsExpanded = True
            p2.IsExpanded = True
            p3.IsExpanded = True
            p1.Height = p.Height / 3
            p2.Height = p.Height / 3
            p3.Height = p.Height / 3
        End If
    End Sub
    ''' <summary>
    ''' With IgnoreCollapsed True, every panel is opened and given a third of the height. With
    ''' False, only open panels are sized: three open get a third each, and exactly two open get
    ''' half each. For example, at 300 pixels with p2 collapsed, p1 and p3 get 150 each. With one or
    ''' none open, nothing changes.
    ''' </summary>
    Public Shared Sub ExpandAllPanels(p As Control, IgnoreCollapsed As Boolean)
        Dim p1 As AFTPanelXpand
        Dim p2 As AFTPanelXpand
        Dim p3 As AFTPanelXpand
        Dim s1 As Splitter
        Dim s2 As Splitter
        GetControls(p, p1, p2, p3, s1, s2)
        If IgnoreCollapsed = True Then
            ' Parsed as (p1.IsExpanded = False) = True, the same test as the one used for p2.
            If p1.IsExpanded = False = True Then
                p1.IsExpanded = True
            End If
            If p2.IsExpanded = False Then
                p2.IsExpanded = True
            End If
            If p3.IsExpanded = False = True Then
                p3.IsExpanded = True
            End If
            p1.Height = p.Height / 3
            p2.Height = p.Height / 3
            p3.Height = p.Height / 3
        Else
            Dim lCntrCollapsed As Integer = 0
            If p1.IsExpanded = False Then lCntrCollapsed = lCntrCollapsed + 1
            If p2.IsExpanded = False Then lCntrCollapsed = lCntrCollapsed + 1
            If p3.IsExpanded = False Then lCntrCollapsed = lCntrCollapsed + 1
            Select Case lCntrCollapsed
                Case 3
                Case 0
                    p1.Height = p.Height / 3
                    p2.Height = p.Height / 3
                    p3.Height = p.Height / 3
                Case 1
                    If p1.IsExpanded Then
                        p1.Height = p.Height / 2

                    End If
                    If p2.IsExpanded Then
                        p2.Height = p.Height / 2
                    End If
                    If p3.IsExpanded Then
                        p3.Height = p.Height / 2
                    End If
                Case 2
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Assigns each panel by testing its name for 1, then 2, then 3, and each splitter for 1, then
    ''' 2. A name containing both 1 and 2 therefore counts as 1, and a later match overwrites an
    ''' earlier one. Anything not found stays Nothing. The callers use all five results without
    ''' checks, so the container must hold three matching panels and two matching splitters.
    ''' </summary>
    Public Shared Sub GetControls(ByRef p As Control, ByRef p1 As AFTPanelXpand, ByRef p2 As AFTPanelXpand, ByRef p3 As AFTPanelXpand, ByRef s1 As Splitter, ByRef s2 As Splitter)

        Dim b As Control

        For Each b In p.Controls
            If TypeOf (b) Is AFTPanelXpand Then
                If b.Name.Contains("1") Then
                    p1 = DirectCast(b, AFTPanelXpand)
                Else
                    If b.Name.Contains("2") Then
                        p2 = DirectCast(b, AFTPanelXpand)
                    Else
                        If b.Name.Contains("3") Then
                            p3 = DirectCast(b, AFTPanelXpand)
                        End If
                    End If
                End If
            Else
                If TypeOf (b) Is Splitter Then
                    If b.Name.Contains("1") Then
                        s1 = DirectCast(b, Splitter)
                    Else
                        If b.Name.Contains("2") Then
                            s2 = DirectCast(b, Splitter)
                        End If
                    End If
                End If
            End If
        Next

    End Sub
    ''' <summary>
    ''' Handler for both panel events. It rebuilds the docking of the three panels and two splitters
    ''' for the current open and closed combination, with the parent's layout suspended for the
    ''' whole re-dock.
    ''' </summary>
    Public Shared Sub panelSized(p As AFTPanelXpand)
        Dim p1 As AFTPanelXpand
        Dim p2 As AFTPanelXpand
        Dim p3 As AFTPanelXpand
        Dim s1 As Splitter
        Dim s2 As Splitter
        Dim lCntr As Integer = 0

        p.Parent.SuspendLayout()
        GetControls(p.Parent, p1, p2, p3, s1, s2)
        ' Boolean.ToString gives True or False, so with p1 and p2 open and p3 closed the key is
        ' TRUETRUEFALSE. All eight combinations have a case.
        Dim lCase = (p1.IsExpanded.ToString + p2.IsExpanded.ToString + p3.IsExpanded.ToString).ToUpper
        Select Case lCase
            Case "TRUETRUETRUE"
                s1.Enabled = True
                s2.Enabled = True
                ' All open: both splitters are enabled and the panels are split into thirds,
                ' without changing their docking.
                ExpandAllPanels(p.Parent, False)
            Case "TRUETRUEFALSE"
                ' Top-docked controls dock in back-to-front z-order, so each BringToFront places
                ' its control below those brought forward before it. The Fill panel brought
                ' forward last takes the remaining space. SendToBack on bottom-docked controls
                ' stacks them upward from the bottom edge.
                p1.Dock = DockStyle.Top
                p1.BringToFront()
                s1.Enabled = True
                s1.Dock = DockStyle.Top
                s1.BringToFront()
                p2.Dock = DockStyle.Fill
                p2.BringToFront()
                s2.Dock = DockStyle.Bottom
                s2.Enabled = False
                s2.SendToBack()
                p3.Dock = DockStyle.Bottom
                p3.SendToBack()
                lCntr = 2
            Case "TRUEFALSEFALSE"
                ' Only p1 open: it fills the container, while p2, p3 and both splitters stack at
                ' the bottom. p3 is sent back last, so it ends up lowest.
                p1.Dock = DockStyle.Fill
                p1.BringToFront()
                s1.Enabled = False
                s1.Dock = DockStyle.Bottom
                s1.SendToBack()
                p2.Dock = DockStyle.Bottom
                p2.SendToBack()
                s2.Enabled = False
                s2.Dock = DockStyle.Bottom
                s2.SendToBack()
                p3.Dock = DockStyle.Bottom
                p3.SendToBack()
                lCntr = 1
            Case "TRUEFALSETRUE"
                p1.Dock = DockStyle.Top
                p1.BringToFront()
                s1.Enabled = True
                s1.Dock = DockStyle.Top
                s1.BringToFront()
                p2.Dock = DockStyle.Top
                p2.BringToFront()
                s2.Enabled = False
                s2.Dock = DockStyle.Top
                s2.BringToFront()
                p3.Dock = DockStyle.Fill
                p3.BringToFront()
                lCntr = 2
            Case "FALSETRUETRUE"
                p1.Dock = DockStyle.Top
                p1.BringToFront()
                s1.Enabled = False
                s1.Dock = DockStyle.Top
                s1.BringToFront()
                p2.Dock = DockStyle.Top
                p2.BringToFront()
                s2.Enabled = True
                s2.Dock = DockStyle.Top
                s2.BringToFront()
                p3.Dock = DockStyle.Fill
                p3.BringToFront()
                lCntr = 2
            Case "FALSETRUEFALSE"
                p1.Dock = DockStyle.Top
                p1.BringToFront()
                s1.Enabled = False
                s1.Dock = DockStyle.Top
                s1.BringToFront()

                p2.Dock = DockStyle.Fill
                p2.BringToFront()
                s2.Enabled = False
                s2.Dock = DockStyle.Bottom
                s2.SendToBack()

                p3.Dock = DockStyle.Bottom
                p3.SendToBack()
                lCntr = 1
            Case "FALSEFALSETRUE"
                p1.Dock = DockStyle.Top
                p1.BringToFront()
                s1.Enabled = False
                s1.Dock = DockStyle.Top
                s1.BringToFront()

                p2.Dock = DockStyle.Top
                p2.BringToFront()
                s2.Enabled = False
                s2.Dock = DockStyle.Top
                s2.BringToFront()

                p3.Dock = DockStyle.Fill
                p3.BringToFront()
                lCntr = 1
            ' All closed: the three headers stack at the top, and the rest of the container is
            ' left empty.
            Case "FALSEFALSEFALSE"
                p1.Dock = DockStyle.Top
                p1.BringToFront()
                s1.Enabled = False
                s1.Dock = DockStyle.Top
                s1.BringToFront()

                p2.Dock = DockStyle.Top
                p2.BringToFront()
                s2.Enabled = False
                s2.Dock = DockStyle.Top
                s2.BringToFront()

                p3.Dock = DockStyle.Top
                p3.BringToFront()
                lCntr = 1
        End Select
        ' Resuming with True performs the layout that was deferred during the re-dock.
        p.Parent.ResumeLayout(True)

    End Sub

#End Region
End Class
