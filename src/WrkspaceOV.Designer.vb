<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WrkspaceOV
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.DiagramMap = New CodeBase.RENVEVIAViewMap()
        Me.RenveviaPanel1 = New CodeBase.AFTPanel()
        Me.RenveviaTrackBar1 = New CodeBase.AFTTrackBar()
        Me.btnZoomToFit = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        Me.RenveviaPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.GroupControl1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(551, 301)
        Me.Panel1.TabIndex = 4
        '
        'GroupControl1
        '
        Me.GroupControl1.AppearanceCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.GroupControl1.AppearanceCaption.ForeColor = System.Drawing.Color.DimGray
        Me.GroupControl1.AppearanceCaption.Options.UseFont = True
        Me.GroupControl1.AppearanceCaption.Options.UseForeColor = True
        Me.GroupControl1.Controls.Add(Me.DiagramMap)
        Me.GroupControl1.Location = New System.Drawing.Point(12, 12)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(440, 234)
        Me.GroupControl1.TabIndex = 4
        Me.GroupControl1.Text = "Overview"
        '
        'DiagramMap
        '
        Me.DiagramMap.AllowCopy = False
        Me.DiagramMap.AllowDelete = False
        Me.DiagramMap.AllowDragOut = False
        Me.DiagramMap.AllowDrop = False
        Me.DiagramMap.AllowEdit = False
        Me.DiagramMap.AllowInsert = False
        Me.DiagramMap.AllowLink = False
        Me.DiagramMap.ArrowMoveLarge = 10!
        Me.DiagramMap.ArrowMoveSmall = 1!
        Me.DiagramMap.BackColor = System.Drawing.Color.White
        Me.DiagramMap.Border3DStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.DiagramMap.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DiagramMap.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DiagramMap.DocScale = 1.0E-06!
        Me.DiagramMap.DragsRealtime = True
        Me.DiagramMap.Location = New System.Drawing.Point(2, 20)
        Me.DiagramMap.Name = "DiagramMap"
        Me.DiagramMap.ShowsNegativeCoordinates = False
        Me.DiagramMap.Size = New System.Drawing.Size(436, 212)
        Me.DiagramMap.TabIndex = 2
        Me.DiagramMap.Text = "DiagramMap"
        '
        'RenveviaPanel1
        '
        Me.RenveviaPanel1.BorderColorDark = System.Drawing.Color.DarkGray
        Me.RenveviaPanel1.BorderColorLight = System.Drawing.SystemColors.Window
        Me.RenveviaPanel1.BorderColorShowDarkOnly = True
        Me.RenveviaPanel1.BorderShowBottom = False
        Me.RenveviaPanel1.BorderShowLeft = False
        Me.RenveviaPanel1.BorderShowRight = False
        Me.RenveviaPanel1.Caption = ""
        Me.RenveviaPanel1.Controls.Add(Me.RenveviaTrackBar1)
        Me.RenveviaPanel1.Controls.Add(Me.btnZoomToFit)
        Me.RenveviaPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.RenveviaPanel1.GradientAngle = 90.0!
        Me.RenveviaPanel1.GradientButtonHoverDark = System.Drawing.SystemColors.Control
        Me.RenveviaPanel1.GradientButtonHoverLight = System.Drawing.SystemColors.Control
        Me.RenveviaPanel1.GradientButtonNormalDark = System.Drawing.SystemColors.Control
        Me.RenveviaPanel1.GradientButtonNormalLight = System.Drawing.SystemColors.Control
        Me.RenveviaPanel1.Location = New System.Drawing.Point(0, 301)
        Me.RenveviaPanel1.Name = "RenveviaPanel1"
        Me.RenveviaPanel1.Padding = New System.Windows.Forms.Padding(0, 1, 8, 0)
        Me.RenveviaPanel1.Size = New System.Drawing.Size(551, 26)
        Me.RenveviaPanel1.TabIndex = 2
        Me.RenveviaPanel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RenveviaTrackBar1
        '
        Me.RenveviaTrackBar1.BackColor = System.Drawing.Color.Transparent
        Me.RenveviaTrackBar1.BorderRoundRectSize = New System.Drawing.Size(4, 4)
        Me.RenveviaTrackBar1.ColorBarInner = System.Drawing.SystemColors.Control
        Me.RenveviaTrackBar1.ColorBarOuter = System.Drawing.SystemColors.Control
        Me.RenveviaTrackBar1.ColorBarPen = System.Drawing.SystemColors.ControlDark
        Me.RenveviaTrackBar1.ColorElapsedInner = System.Drawing.Color.LawnGreen
        Me.RenveviaTrackBar1.ColorElapsedOuter = System.Drawing.Color.LimeGreen
        Me.RenveviaTrackBar1.ColorScheme = CodeBase.AFTTrackBar.ColorSchemes.AFTGreen
        Me.RenveviaTrackBar1.ColorThumbInner = System.Drawing.SystemColors.Control
        Me.RenveviaTrackBar1.ColorThumbOuter = System.Drawing.SystemColors.Control
        Me.RenveviaTrackBar1.ColorThumbPen = System.Drawing.SystemColors.ControlDark
        Me.RenveviaTrackBar1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RenveviaTrackBar1.LargeChange = CType(1UI, UInteger)
        Me.RenveviaTrackBar1.Location = New System.Drawing.Point(45, 1)
        Me.RenveviaTrackBar1.Maximum = 20
        Me.RenveviaTrackBar1.Minimum = 1
        Me.RenveviaTrackBar1.Name = "RenveviaTrackBar1"
        Me.RenveviaTrackBar1.Size = New System.Drawing.Size(498, 25)
        Me.RenveviaTrackBar1.SmallChange = CType(1UI, UInteger)
        Me.RenveviaTrackBar1.TabIndex = 1
        Me.RenveviaTrackBar1.Text = "RenveviaTrackBar1"
        Me.RenveviaTrackBar1.ThumbRoundRectSize = New System.Drawing.Size(4, 4)
        Me.RenveviaTrackBar1.Value = 1
        '
        'btnZoomToFit
        '
        Me.btnZoomToFit.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnZoomToFit.FlatAppearance.BorderSize = 0
        Me.btnZoomToFit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnZoomToFit.Image = My.Resources.Resources.aft16_View_Fit_To_Window
        Me.btnZoomToFit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnZoomToFit.Location = New System.Drawing.Point(0, 1)
        Me.btnZoomToFit.Name = "btnZoomToFit"
        Me.btnZoomToFit.Size = New System.Drawing.Size(45, 25)
        Me.btnZoomToFit.TabIndex = 0
        Me.btnZoomToFit.Text = "Fit"
        Me.btnZoomToFit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnZoomToFit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnZoomToFit.UseVisualStyleBackColor = True
        '
        'WrkspaceOV
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(551, 327)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.RenveviaPanel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "WrkspaceOV"
        Me.Panel1.ResumeLayout(False)
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        Me.RenveviaPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents RenveviaPanel1 As AFTPanel
    Friend WithEvents btnZoomToFit As System.Windows.Forms.Button
    Friend WithEvents RenveviaTrackBar1 As AFTTrackBar
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents DiagramMap As RENVEVIAViewMap

End Class
