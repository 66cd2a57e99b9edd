<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WrkspaceObjProps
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(WrkspaceObjProps))
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.pnlInfo = New System.Windows.Forms.Panel()
        Me.btnInfo = New System.Windows.Forms.Button()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.grdOutput = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.grdInput = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.NVB_Properties = New DevExpress.XtraNavBar.NavBarControl()
        Me.GRP_ObjectProps = New DevExpress.XtraNavBar.NavBarGroup()
        Me.NavBarGroupControlContainer1 = New DevExpress.XtraNavBar.NavBarGroupControlContainer()
        Me.PNL_Pipes = New System.Windows.Forms.Panel()
        Me.NavBarItem1 = New DevExpress.XtraNavBar.NavBarItem()
        Me.NavBarGroupControlContainer5 = New DevExpress.XtraNavBar.NavBarGroupControlContainer()
        Me.PNL_Jcts = New System.Windows.Forms.Panel()
        Me.GRP_OutputProps = New DevExpress.XtraNavBar.NavBarGroup()
        Me.pnlInfo.SuspendLayout()
        CType(Me.grdOutput, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdInput, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NVB_Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NVB_Properties.SuspendLayout()
        Me.NavBarGroupControlContainer1.SuspendLayout()
        Me.PNL_Pipes.SuspendLayout()
        Me.NavBarGroupControlContainer5.SuspendLayout()
        Me.PNL_Jcts.SuspendLayout()
        Me.SuspendLayout()
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Location = New System.Drawing.Point(0, 307)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(422, 3)
        Me.Splitter1.TabIndex = 2
        Me.Splitter1.TabStop = False
        '
        'pnlInfo
        '
        Me.pnlInfo.Controls.Add(Me.btnInfo)
        Me.pnlInfo.Controls.Add(Me.lblInfo)
        Me.pnlInfo.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlInfo.Location = New System.Drawing.Point(0, 0)
        Me.pnlInfo.Name = "pnlInfo"
        Me.pnlInfo.Padding = New System.Windows.Forms.Padding(10, 20, 10, 10)
        Me.pnlInfo.Size = New System.Drawing.Size(422, 307)
        Me.pnlInfo.TabIndex = 3
        '
        'btnInfo
        '
        Me.btnInfo.AutoSize = True
        Me.btnInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInfo.Image = My.Resources.Resources.ti_tb_Analysis_OutputControl
        Me.btnInfo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInfo.Location = New System.Drawing.Point(137, 73)
        Me.btnInfo.Name = "btnInfo"
        Me.btnInfo.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.btnInfo.Size = New System.Drawing.Size(159, 34)
        Me.btnInfo.TabIndex = 1
        Me.btnInfo.Text = "Output Control"
        Me.btnInfo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnInfo.UseVisualStyleBackColor = True
        '
        'lblInfo
        '
        Me.lblInfo.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo.Location = New System.Drawing.Point(10, 20)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(402, 50)
        Me.lblInfo.TabIndex = 0
        Me.lblInfo.Text = "To customize the output select Output Control from " &
    "the Tools menu or click here:"
        '
        'grdOutput
        '
        Me.grdOutput.AutoResize = True
        Me.grdOutput.BackColorBkg = System.Drawing.Color.Transparent
        Me.grdOutput.BackColorFixed = System.Drawing.Color.Transparent
        Me.grdOutput.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.grdOutput.Cols = 2
        Me.grdOutput.ColumnInfo = resources.GetString("grdOutput.ColumnInfo")
        Me.grdOutput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdOutput.ExtendLastCol = True
        Me.grdOutput.FixedCols = 0
        Me.grdOutput.FixedRows = 0
        Me.grdOutput.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grdOutput.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.grdOutput.Location = New System.Drawing.Point(0, 0)
        Me.grdOutput.Name = "grdOutput"
        Me.grdOutput.NodeClosedPicture = Nothing
        Me.grdOutput.NodeOpenPicture = Nothing
        Me.grdOutput.OutlineCol = -1
        Me.grdOutput.Size = New System.Drawing.Size(418, 248)
        Me.grdOutput.StyleInfo = resources.GetString("grdOutput.StyleInfo")
        Me.grdOutput.TabIndex = 2
        Me.grdOutput.TreeColor = System.Drawing.Color.DarkGray
        Me.grdOutput.WordWrap = True
        '
        'grdInput
        '
        Me.grdInput.BackColorBkg = System.Drawing.Color.Transparent
        Me.grdInput.BackColorFixed = System.Drawing.Color.Transparent
        Me.grdInput.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.grdInput.Cols = 2
        Me.grdInput.ColumnInfo = resources.GetString("grdInput.ColumnInfo")
        Me.grdInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdInput.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.grdInput.ExtendLastCol = True
        Me.grdInput.FixedCols = 0
        Me.grdInput.FixedRows = 0
        Me.grdInput.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grdInput.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.grdInput.Location = New System.Drawing.Point(0, 0)
        Me.grdInput.Name = "grdInput"
        Me.grdInput.NodeClosedPicture = Nothing
        Me.grdInput.NodeOpenPicture = Nothing
        Me.grdInput.OutlineCol = -1
        Me.grdInput.Size = New System.Drawing.Size(418, 248)
        Me.grdInput.StyleInfo = resources.GetString("grdInput.StyleInfo")
        Me.grdInput.TabIndex = 1
        Me.grdInput.TreeColor = System.Drawing.Color.DarkGray
        Me.grdInput.WordWrap = True
        '
        'NVB_Properties
        '
        Me.NVB_Properties.ActiveGroup = Me.GRP_ObjectProps
        Me.NVB_Properties.Appearance.Background.Options.UseBackColor = True
        Me.NVB_Properties.Appearance.GroupHeader.BorderColor = System.Drawing.Color.Black
        Me.NVB_Properties.Appearance.GroupHeader.Options.UseBorderColor = True
        Me.NVB_Properties.BackColor = System.Drawing.SystemColors.Control
        Me.NVB_Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.NVB_Properties.Controls.Add(Me.NavBarGroupControlContainer1)
        Me.NVB_Properties.Controls.Add(Me.NavBarGroupControlContainer5)
        Me.NVB_Properties.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NVB_Properties.ExplorerBarGroupInterval = 0
        Me.NVB_Properties.ExplorerBarGroupOuterIndent = 0
        Me.NVB_Properties.Groups.AddRange(New DevExpress.XtraNavBar.NavBarGroup() {Me.GRP_ObjectProps, Me.GRP_OutputProps})
        Me.NVB_Properties.Items.AddRange(New DevExpress.XtraNavBar.NavBarItem() {Me.NavBarItem1})
        Me.NVB_Properties.Location = New System.Drawing.Point(0, 310)
        Me.NVB_Properties.LookAndFeel.SkinName = "AFT"
        Me.NVB_Properties.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.UltraFlat
        Me.NVB_Properties.LookAndFeel.UseDefaultLookAndFeel = False
        Me.NVB_Properties.Name = "NVB_Properties"
        Me.NVB_Properties.OptionsNavPane.ExpandedWidth = 422
        Me.NVB_Properties.ShowIcons = DevExpress.Utils.DefaultBoolean.[True]
        Me.NVB_Properties.Size = New System.Drawing.Size(422, 569)
        Me.NVB_Properties.TabIndex = 18
        Me.NVB_Properties.Text = "NavBarControl1"
        '
        'GRP_ObjectProps
        '
        Me.GRP_ObjectProps.Appearance.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GRP_ObjectProps.Appearance.BorderColor = System.Drawing.Color.Black
        Me.GRP_ObjectProps.Appearance.ForeColor = System.Drawing.Color.DimGray
        Me.GRP_ObjectProps.Appearance.Options.UseBackColor = True
        Me.GRP_ObjectProps.Appearance.Options.UseBorderColor = True
        Me.GRP_ObjectProps.Appearance.Options.UseForeColor = True
        Me.GRP_ObjectProps.Caption = "Object Properties"
        Me.GRP_ObjectProps.ControlContainer = Me.NavBarGroupControlContainer1
        Me.GRP_ObjectProps.Expanded = True
        Me.GRP_ObjectProps.GroupClientHeight = 251
        Me.GRP_ObjectProps.GroupStyle = DevExpress.XtraNavBar.NavBarGroupStyle.ControlContainer
        Me.GRP_ObjectProps.ItemLinks.AddRange(New DevExpress.XtraNavBar.NavBarItemLink() {New DevExpress.XtraNavBar.NavBarItemLink(Me.NavBarItem1)})
        Me.GRP_ObjectProps.Name = "GRP_ObjectProps"
        '
        'NavBarGroupControlContainer1
        '
        Me.NavBarGroupControlContainer1.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.NavBarGroupControlContainer1.Appearance.Options.UseBackColor = True
        Me.NavBarGroupControlContainer1.Controls.Add(Me.PNL_Pipes)
        Me.NavBarGroupControlContainer1.Name = "NavBarGroupControlContainer1"
        Me.NavBarGroupControlContainer1.Size = New System.Drawing.Size(420, 250)
        Me.NavBarGroupControlContainer1.TabIndex = 0
        '
        'PNL_Pipes
        '
        Me.PNL_Pipes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PNL_Pipes.Controls.Add(Me.grdInput)
        Me.PNL_Pipes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PNL_Pipes.Location = New System.Drawing.Point(0, 0)
        Me.PNL_Pipes.Name = "PNL_Pipes"
        Me.PNL_Pipes.Size = New System.Drawing.Size(420, 250)
        Me.PNL_Pipes.TabIndex = 0
        '
        'NavBarItem1
        '
        Me.NavBarItem1.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.NavBarItem1.Appearance.BackColor2 = System.Drawing.SystemColors.Control
        Me.NavBarItem1.Appearance.BorderColor = System.Drawing.SystemColors.Control
        Me.NavBarItem1.Appearance.Options.UseBackColor = True
        Me.NavBarItem1.Appearance.Options.UseBorderColor = True
        Me.NavBarItem1.Caption = "NavBarItem1"
        Me.NavBarItem1.Name = "NavBarItem1"
        '
        'NavBarGroupControlContainer5
        '
        Me.NavBarGroupControlContainer5.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.NavBarGroupControlContainer5.Appearance.Options.UseBackColor = True
        Me.NavBarGroupControlContainer5.Controls.Add(Me.PNL_Jcts)
        Me.NavBarGroupControlContainer5.Name = "NavBarGroupControlContainer5"
        Me.NavBarGroupControlContainer5.Size = New System.Drawing.Size(420, 250)
        Me.NavBarGroupControlContainer5.TabIndex = 5
        '
        'PNL_Jcts
        '
        Me.PNL_Jcts.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PNL_Jcts.Controls.Add(Me.grdOutput)
        Me.PNL_Jcts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PNL_Jcts.Location = New System.Drawing.Point(0, 0)
        Me.PNL_Jcts.Name = "PNL_Jcts"
        Me.PNL_Jcts.Size = New System.Drawing.Size(420, 250)
        Me.PNL_Jcts.TabIndex = 1
        '
        'GRP_OutputProps
        '
        Me.GRP_OutputProps.Appearance.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GRP_OutputProps.Appearance.BorderColor = System.Drawing.Color.Black
        Me.GRP_OutputProps.Appearance.ForeColor = System.Drawing.Color.DimGray
        Me.GRP_OutputProps.Appearance.Options.UseBackColor = True
        Me.GRP_OutputProps.Appearance.Options.UseBorderColor = True
        Me.GRP_OutputProps.Appearance.Options.UseForeColor = True
        Me.GRP_OutputProps.Caption = "Output Properties"
        Me.GRP_OutputProps.ControlContainer = Me.NavBarGroupControlContainer5
        Me.GRP_OutputProps.Expanded = True
        Me.GRP_OutputProps.GroupClientHeight = 251
        Me.GRP_OutputProps.GroupStyle = DevExpress.XtraNavBar.NavBarGroupStyle.ControlContainer
        Me.GRP_OutputProps.Name = "GRP_OutputProps"
        '
        'WrkspaceObjProps
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(422, 879)
        Me.Controls.Add(Me.NVB_Properties)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.pnlInfo)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "WrkspaceObjProps"
        Me.Text = "Object"
        Me.pnlInfo.ResumeLayout(False)
        Me.pnlInfo.PerformLayout()
        CType(Me.grdOutput, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdInput, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NVB_Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NVB_Properties.ResumeLayout(False)
        Me.NavBarGroupControlContainer1.ResumeLayout(False)
        Me.PNL_Pipes.ResumeLayout(False)
        Me.NavBarGroupControlContainer5.ResumeLayout(False)
        Me.PNL_Jcts.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdInput As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Friend WithEvents grdOutput As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents pnlInfo As System.Windows.Forms.Panel
    Friend WithEvents btnInfo As System.Windows.Forms.Button
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents NVB_Properties As DevExpress.XtraNavBar.NavBarControl
    Friend WithEvents GRP_ObjectProps As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents NavBarGroupControlContainer1 As DevExpress.XtraNavBar.NavBarGroupControlContainer
    Friend WithEvents PNL_Pipes As System.Windows.Forms.Panel
    Friend WithEvents NavBarItem1 As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents NavBarGroupControlContainer5 As DevExpress.XtraNavBar.NavBarGroupControlContainer
    Friend WithEvents PNL_Jcts As System.Windows.Forms.Panel
    Friend WithEvents GRP_OutputProps As DevExpress.XtraNavBar.NavBarGroup
End Class
