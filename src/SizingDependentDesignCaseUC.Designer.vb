<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SizingDependentDesignCaseUC
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SizingDependentDesignCaseUC))
        Me.PNL_ObjTabs = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TBS_SizeCostAssignmentsType = New System.Windows.Forms.TabControl()
        Me.TAB_Pipes = New System.Windows.Forms.TabPage()
        Me.TAB_Pumps = New System.Windows.Forms.TabPage()
        Me.TAB_ControlValves = New System.Windows.Forms.TabPage()
        Me.TAB_GeneralJunctions = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LBL_Info = New System.Windows.Forms.Label()
        Me.PNL_Top = New System.Windows.Forms.Panel()
        Me.PNL_Info = New System.Windows.Forms.Panel()
        Me.pnlHeader = New CodeBase.AFTPanel()
        Me.LBL_SizeCostAssignment = New System.Windows.Forms.Label()
        Me.PNL_Grid = New System.Windows.Forms.Panel()
        Me.GRD_DepDesignCases = New CodeBase.RENVEVIAGrid()
        Me.PNL_ObjTabs.SuspendLayout()
        Me.TBS_SizeCostAssignmentsType.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.PNL_Top.SuspendLayout()
        Me.PNL_Info.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        Me.PNL_Grid.SuspendLayout()
        CType(Me.GRD_DepDesignCases, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PNL_ObjTabs
        '
        Me.PNL_ObjTabs.Controls.Add(Me.Button1)
        Me.PNL_ObjTabs.Controls.Add(Me.TBS_SizeCostAssignmentsType)
        Me.PNL_ObjTabs.Dock = System.Windows.Forms.DockStyle.Top
        Me.PNL_ObjTabs.Location = New System.Drawing.Point(0, 0)
        Me.PNL_ObjTabs.Name = "PNL_ObjTabs"
        Me.PNL_ObjTabs.Size = New System.Drawing.Size(874, 37)
        Me.PNL_ObjTabs.TabIndex = 50
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Button1.Location = New System.Drawing.Point(732, 6)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(139, 23)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "Make Ghost System Copy"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'TBS_SizeCostAssignmentsType
        '
        Me.TBS_SizeCostAssignmentsType.Appearance = System.Windows.Forms.TabAppearance.Buttons
        Me.TBS_SizeCostAssignmentsType.Controls.Add(Me.TAB_Pipes)
        Me.TBS_SizeCostAssignmentsType.Controls.Add(Me.TAB_Pumps)
        Me.TBS_SizeCostAssignmentsType.Controls.Add(Me.TAB_ControlValves)
        Me.TBS_SizeCostAssignmentsType.Controls.Add(Me.TAB_GeneralJunctions)
        Me.TBS_SizeCostAssignmentsType.Location = New System.Drawing.Point(0, 8)
        Me.TBS_SizeCostAssignmentsType.Name = "TBS_SizeCostAssignmentsType"
        Me.TBS_SizeCostAssignmentsType.SelectedIndex = 0
        Me.TBS_SizeCostAssignmentsType.Size = New System.Drawing.Size(350, 24)
        Me.TBS_SizeCostAssignmentsType.TabIndex = 0
        '
        'TAB_Pipes
        '
        Me.TAB_Pipes.Location = New System.Drawing.Point(4, 25)
        Me.TAB_Pipes.Name = "TAB_Pipes"
        Me.TAB_Pipes.Size = New System.Drawing.Size(342, 0)
        Me.TAB_Pipes.TabIndex = 0
        Me.TAB_Pipes.Text = "Pipes"
        Me.TAB_Pipes.UseVisualStyleBackColor = True
        '
        'TAB_Pumps
        '
        Me.TAB_Pumps.Location = New System.Drawing.Point(4, 25)
        Me.TAB_Pumps.Name = "TAB_Pumps"
        Me.TAB_Pumps.Padding = New System.Windows.Forms.Padding(3)
        Me.TAB_Pumps.Size = New System.Drawing.Size(342, 0)
        Me.TAB_Pumps.TabIndex = 1
        Me.TAB_Pumps.Text = "Pumps"
        Me.TAB_Pumps.UseVisualStyleBackColor = True
        '
        'TAB_ControlValves
        '
        Me.TAB_ControlValves.Location = New System.Drawing.Point(4, 25)
        Me.TAB_ControlValves.Name = "TAB_ControlValves"
        Me.TAB_ControlValves.Padding = New System.Windows.Forms.Padding(3)
        Me.TAB_ControlValves.Size = New System.Drawing.Size(342, 0)
        Me.TAB_ControlValves.TabIndex = 2
        Me.TAB_ControlValves.Text = "Control Valves"
        Me.TAB_ControlValves.UseVisualStyleBackColor = True
        '
        'TAB_GeneralJunctions
        '
        Me.TAB_GeneralJunctions.Location = New System.Drawing.Point(4, 25)
        Me.TAB_GeneralJunctions.Name = "TAB_GeneralJunctions"
        Me.TAB_GeneralJunctions.Padding = New System.Windows.Forms.Padding(3)
        Me.TAB_GeneralJunctions.Size = New System.Drawing.Size(342, 0)
        Me.TAB_GeneralJunctions.TabIndex = 3
        Me.TAB_GeneralJunctions.Text = "General Junctions"
        Me.TAB_GeneralJunctions.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.LBL_Info)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 27)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(872, 253)
        Me.Panel1.TabIndex = 53
        '
        'LBL_Info
        '
        Me.LBL_Info.ForeColor = System.Drawing.Color.Blue
        Me.LBL_Info.Location = New System.Drawing.Point(8, 4)
        Me.LBL_Info.Name = "LBL_Info"
        Me.LBL_Info.Size = New System.Drawing.Size(753, 42)
        Me.LBL_Info.TabIndex = 50
        Me.LBL_Info.Text = resources.GetString("LBL_Info.Text")
        '
        'PNL_Top
        '
        Me.PNL_Top.Controls.Add(Me.PNL_ObjTabs)
        Me.PNL_Top.Dock = System.Windows.Forms.DockStyle.Top
        Me.PNL_Top.Location = New System.Drawing.Point(0, 0)
        Me.PNL_Top.Name = "PNL_Top"
        Me.PNL_Top.Size = New System.Drawing.Size(874, 34)
        Me.PNL_Top.TabIndex = 54
        '
        'PNL_Info
        '
        Me.PNL_Info.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PNL_Info.Controls.Add(Me.Panel1)
        Me.PNL_Info.Controls.Add(Me.pnlHeader)
        Me.PNL_Info.Dock = System.Windows.Forms.DockStyle.Top
        Me.PNL_Info.Location = New System.Drawing.Point(0, 34)
        Me.PNL_Info.Name = "PNL_Info"
        Me.PNL_Info.Size = New System.Drawing.Size(874, 65)
        Me.PNL_Info.TabIndex = 53
        '
        'pnlHeader
        '
        Me.pnlHeader.BackColor = System.Drawing.Color.Bisque
        Me.pnlHeader.BorderColorDark = System.Drawing.Color.Black
        Me.pnlHeader.BorderColorLight = System.Drawing.SystemColors.Window
        Me.pnlHeader.BorderColorShowDarkOnly = True
        Me.pnlHeader.BorderShowLeft = False
        Me.pnlHeader.BorderShowRight = False
        Me.pnlHeader.Caption = ""
        Me.pnlHeader.Controls.Add(Me.LBL_SizeCostAssignment)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.FrameStyle = CodeBase.AFTPanel.FrameStyleEnum.FixedSingle
        Me.pnlHeader.GradientAngle = 90!
        Me.pnlHeader.GradientButtonHoverDark = System.Drawing.Color.Bisque
        Me.pnlHeader.GradientButtonHoverLight = System.Drawing.Color.Bisque
        Me.pnlHeader.GradientButtonNormalDark = System.Drawing.Color.Bisque
        Me.pnlHeader.GradientButtonNormalLight = System.Drawing.Color.Bisque
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(872, 27)
        Me.pnlHeader.TabIndex = 51
        Me.pnlHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LBL_SizeCostAssignment
        '
        Me.LBL_SizeCostAssignment.AutoSize = True
        Me.LBL_SizeCostAssignment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBL_SizeCostAssignment.Location = New System.Drawing.Point(7, 6)
        Me.LBL_SizeCostAssignment.Name = "LBL_SizeCostAssignment"
        Me.LBL_SizeCostAssignment.Size = New System.Drawing.Size(150, 13)
        Me.LBL_SizeCostAssignment.TabIndex = 0
        Me.LBL_SizeCostAssignment.Text = "Dependent Design Cases"
        '
        'PNL_Grid
        '
        Me.PNL_Grid.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PNL_Grid.Controls.Add(Me.GRD_DepDesignCases)
        Me.PNL_Grid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PNL_Grid.Location = New System.Drawing.Point(0, 99)
        Me.PNL_Grid.Name = "PNL_Grid"
        Me.PNL_Grid.Size = New System.Drawing.Size(874, 513)
        Me.PNL_Grid.TabIndex = 55
        '
        'GRD_DepDesignCases
        '
        Me.GRD_DepDesignCases.AllowUserResizing = C1.Win.C1FlexGrid.Classic.AllowUserResizeSettings.flexResizeNone
        Me.GRD_DepDesignCases.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.GRD_DepDesignCases.ColumnInfo = "10,1,0,0,0,95,Columns:"
        Me.GRD_DepDesignCases.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GRD_DepDesignCases.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.GRD_DepDesignCases.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_DepDesignCases.FixedRows = 0
        Me.GRD_DepDesignCases.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.GRD_DepDesignCases.GridCollapsed = True
        Me.GRD_DepDesignCases.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_DepDesignCases.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.GRD_DepDesignCases.Location = New System.Drawing.Point(0, 0)
        Me.GRD_DepDesignCases.MouseDownCol = 0
        Me.GRD_DepDesignCases.MouseDownRow = 0
        Me.GRD_DepDesignCases.Name = "GRD_DepDesignCases"
        Me.GRD_DepDesignCases.NodeClosedPicture = Nothing
        Me.GRD_DepDesignCases.NodeOpenPicture = Nothing
        Me.GRD_DepDesignCases.OutlineCol = -1
        Me.GRD_DepDesignCases.SelectionMode = C1.Win.C1FlexGrid.Classic.SelModeSettings.flexSelectionListBox
        Me.GRD_DepDesignCases.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
        Me.GRD_DepDesignCases.Size = New System.Drawing.Size(872, 511)
        Me.GRD_DepDesignCases.TabIndex = 52
        Me.GRD_DepDesignCases.TreeColor = System.Drawing.Color.DarkGray
        '
        'SizingDependentDesignCaseUC
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.PNL_Grid)
        Me.Controls.Add(Me.PNL_Info)
        Me.Controls.Add(Me.PNL_Top)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "SizingDependentDesignCaseUC"
        Me.Size = New System.Drawing.Size(874, 612)
        Me.PNL_ObjTabs.ResumeLayout(False)
        Me.TBS_SizeCostAssignmentsType.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.PNL_Top.ResumeLayout(False)
        Me.PNL_Info.ResumeLayout(False)
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlHeader.PerformLayout()
        Me.PNL_Grid.ResumeLayout(False)
        CType(Me.GRD_DepDesignCases, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PNL_ObjTabs As System.Windows.Forms.Panel
    Private WithEvents TBS_SizeCostAssignmentsType As System.Windows.Forms.TabControl
    Friend WithEvents TAB_Pipes As System.Windows.Forms.TabPage
    Friend WithEvents TAB_Pumps As System.Windows.Forms.TabPage
    Friend WithEvents TAB_ControlValves As System.Windows.Forms.TabPage
    Friend WithEvents TAB_GeneralJunctions As System.Windows.Forms.TabPage
    Friend WithEvents pnlHeader As CodeBase.AFTPanel
    Friend WithEvents LBL_SizeCostAssignment As System.Windows.Forms.Label
    Friend WithEvents GRD_DepDesignCases As CodeBase.RENVEVIAGrid
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PNL_Top As System.Windows.Forms.Panel
    Friend WithEvents LBL_Info As System.Windows.Forms.Label
    Friend WithEvents PNL_Info As System.Windows.Forms.Panel
    Friend WithEvents PNL_Grid As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
