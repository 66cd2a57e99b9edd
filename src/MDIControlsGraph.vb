' Stacks three panels top to bottom with a splitter between each pair, so the two upper 200-pixel
' panels can be resized by dragging while the lowest panel fills the rest.
Option Strict Off
Option Explicit On

''' <summary>
''' The Graphs page of the main window's side panel: the graph list on top, then the graph data
''' and the graph formatting panels, which the main window fills.
''' </summary>
Friend Class MDIControlsGraph
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents DockPanel1 As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents DockPanel2 As System.Windows.Forms.Panel
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    ''' <summary>
    ''' Fills whatever height remains; at the default 600-pixel height that is 600 - 200 - 5 - 200 -
    ''' 5 = 190 pixels.
    ''' </summary>
    Friend WithEvents DockPanel3 As System.Windows.Forms.Panel

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.DockPanel1 = New System.Windows.Forms.Panel()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.DockPanel2 = New System.Windows.Forms.Panel()
        Me.Splitter2 = New System.Windows.Forms.Splitter()
        Me.DockPanel3 = New System.Windows.Forms.Panel()
        Me.SuspendLayout()
        '
        'DockPanel1
        '
        Me.DockPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.DockPanel1.Name = "DockPanel1"
        Me.DockPanel1.Size = New System.Drawing.Size(280, 200)
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(280, 5)
        '
        'DockPanel2
        '
        Me.DockPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.DockPanel2.Name = "DockPanel2"
        Me.DockPanel2.Size = New System.Drawing.Size(280, 200)
        '
        'Splitter2
        '
        Me.Splitter2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(280, 5)
        '
        'DockPanel3
        '
        Me.DockPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DockPanel3.Name = "DockPanel3"
        '
        'MDIControlsGraph
        '
        Me.Controls.Add(Me.DockPanel3)
        Me.Controls.Add(Me.Splitter2)
        Me.Controls.Add(Me.DockPanel2)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.DockPanel1)
        Me.Name = "MDIControlsGraph"
        Me.Size = New System.Drawing.Size(280, 600)
        Me.ResumeLayout(False)
    End Sub

End Class
