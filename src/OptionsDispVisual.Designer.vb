<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OptionsDispVisual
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
        Me.LBL_VisualTheme = New System.Windows.Forms.Label()
        Me.FRM_TabStyles = New System.Windows.Forms.GroupBox()
        Me.CMB_SecondaryTabs = New CodeBase.AFTComboBox()
        Me.LBL_SecondaryTabs = New System.Windows.Forms.Label()
        Me.CMB_MainLevelTabs = New CodeBase.AFTComboBox()
        Me.LBL_MainLevelTabs = New System.Windows.Forms.Label()
        Me.CMB_VisualTheme = New CodeBase.AFTComboBox()
        Me.FRM_OtherStyles = New System.Windows.Forms.GroupBox()
        Me.CMB_GridStyle = New CodeBase.AFTComboBox()
        Me.LBL_GridStyle = New System.Windows.Forms.Label()
        Me.CMB_ToolboxStyle = New CodeBase.AFTComboBox()
        Me.LBL_ToolBoxStyle = New System.Windows.Forms.Label()
        Me.CMB_StatusBarStyle = New CodeBase.AFTComboBox()
        Me.LBL_StatusBarStyle = New System.Windows.Forms.Label()
        Me.CHK_ShowRealTime = New System.Windows.Forms.CheckBox()
        Me.FRM_ScenarioPanelLocation = New System.Windows.Forms.GroupBox()
        Me.CHK_ScenarioPanelAutoHide = New System.Windows.Forms.CheckBox()
        Me.OPT_ScenarioPanelLeft = New System.Windows.Forms.RadioButton()
        Me.OPT_ScenarioPanelRight = New System.Windows.Forms.RadioButton()
        Me.FRM_TabStyles.SuspendLayout()
        Me.FRM_OtherStyles.SuspendLayout()
        Me.FRM_ScenarioPanelLocation.SuspendLayout()
        Me.SuspendLayout()
        '
        'LBL_VisualTheme
        '
        Me.LBL_VisualTheme.Location = New System.Drawing.Point(20, 20)
        Me.LBL_VisualTheme.Name = "LBL_VisualTheme"
        Me.LBL_VisualTheme.Size = New System.Drawing.Size(86, 15)
        Me.LBL_VisualTheme.TabIndex = 0
        Me.LBL_VisualTheme.Text = "Visual Theme:"
        '
        'FRM_TabStyles
        '
        Me.FRM_TabStyles.Controls.Add(Me.CMB_SecondaryTabs)
        Me.FRM_TabStyles.Controls.Add(Me.LBL_SecondaryTabs)
        Me.FRM_TabStyles.Controls.Add(Me.CMB_MainLevelTabs)
        Me.FRM_TabStyles.Controls.Add(Me.LBL_MainLevelTabs)
        Me.FRM_TabStyles.Location = New System.Drawing.Point(23, 44)
        Me.FRM_TabStyles.Name = "FRM_TabStyles"
        Me.FRM_TabStyles.Size = New System.Drawing.Size(348, 97)
        Me.FRM_TabStyles.TabIndex = 2
        Me.FRM_TabStyles.TabStop = False
        Me.FRM_TabStyles.Text = "Tab Styles"
        Me.FRM_TabStyles.Visible = False
        '
        'CMB_SecondaryTabs
        '
        Me.CMB_SecondaryTabs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_SecondaryTabs.FormattingEnabled = True
        Me.CMB_SecondaryTabs.Location = New System.Drawing.Point(137, 58)
        Me.CMB_SecondaryTabs.Name = "CMB_SecondaryTabs"
        Me.CMB_SecondaryTabs.Size = New System.Drawing.Size(193, 21)
        Me.CMB_SecondaryTabs.TabIndex = 3
        '
        'LBL_SecondaryTabs
        '
        Me.LBL_SecondaryTabs.Location = New System.Drawing.Point(16, 61)
        Me.LBL_SecondaryTabs.Name = "LBL_SecondaryTabs"
        Me.LBL_SecondaryTabs.Size = New System.Drawing.Size(123, 18)
        Me.LBL_SecondaryTabs.TabIndex = 2
        Me.LBL_SecondaryTabs.Text = "Secondary Tabs:"
        '
        'CMB_MainLevelTabs
        '
        Me.CMB_MainLevelTabs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_MainLevelTabs.FormattingEnabled = True
        Me.CMB_MainLevelTabs.Location = New System.Drawing.Point(137, 24)
        Me.CMB_MainLevelTabs.Name = "CMB_MainLevelTabs"
        Me.CMB_MainLevelTabs.Size = New System.Drawing.Size(193, 21)
        Me.CMB_MainLevelTabs.TabIndex = 1
        '
        'LBL_MainLevelTabs
        '
        Me.LBL_MainLevelTabs.Location = New System.Drawing.Point(16, 27)
        Me.LBL_MainLevelTabs.Name = "LBL_MainLevelTabs"
        Me.LBL_MainLevelTabs.Size = New System.Drawing.Size(123, 18)
        Me.LBL_MainLevelTabs.TabIndex = 0
        Me.LBL_MainLevelTabs.Text = "Main Level Tabs:"
        '
        'CMB_VisualTheme
        '
        Me.CMB_VisualTheme.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_VisualTheme.FormattingEnabled = True
        Me.CMB_VisualTheme.Location = New System.Drawing.Point(98, 17)
        Me.CMB_VisualTheme.Name = "CMB_VisualTheme"
        Me.CMB_VisualTheme.Size = New System.Drawing.Size(267, 21)
        Me.CMB_VisualTheme.TabIndex = 1
        '
        'FRM_OtherStyles
        '
        Me.FRM_OtherStyles.Controls.Add(Me.CMB_GridStyle)
        Me.FRM_OtherStyles.Controls.Add(Me.LBL_GridStyle)
        Me.FRM_OtherStyles.Controls.Add(Me.CMB_ToolboxStyle)
        Me.FRM_OtherStyles.Controls.Add(Me.LBL_ToolBoxStyle)
        Me.FRM_OtherStyles.Controls.Add(Me.CMB_StatusBarStyle)
        Me.FRM_OtherStyles.Controls.Add(Me.LBL_StatusBarStyle)
        Me.FRM_OtherStyles.Location = New System.Drawing.Point(23, 147)
        Me.FRM_OtherStyles.Name = "FRM_OtherStyles"
        Me.FRM_OtherStyles.Size = New System.Drawing.Size(348, 120)
        Me.FRM_OtherStyles.TabIndex = 3
        Me.FRM_OtherStyles.TabStop = False
        Me.FRM_OtherStyles.Text = "Other Styles"
        Me.FRM_OtherStyles.Visible = False
        '
        'CMB_GridStyle
        '
        Me.CMB_GridStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_GridStyle.FormattingEnabled = True
        Me.CMB_GridStyle.Location = New System.Drawing.Point(137, 24)
        Me.CMB_GridStyle.Name = "CMB_GridStyle"
        Me.CMB_GridStyle.Size = New System.Drawing.Size(192, 21)
        Me.CMB_GridStyle.TabIndex = 1
        '
        'LBL_GridStyle
        '
        Me.LBL_GridStyle.Location = New System.Drawing.Point(15, 27)
        Me.LBL_GridStyle.Name = "LBL_GridStyle"
        Me.LBL_GridStyle.Size = New System.Drawing.Size(123, 18)
        Me.LBL_GridStyle.TabIndex = 0
        Me.LBL_GridStyle.Text = "Input Grids:"
        '
        'CMB_ToolboxStyle
        '
        Me.CMB_ToolboxStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_ToolboxStyle.FormattingEnabled = True
        Me.CMB_ToolboxStyle.Location = New System.Drawing.Point(136, 90)
        Me.CMB_ToolboxStyle.Name = "CMB_ToolboxStyle"
        Me.CMB_ToolboxStyle.Size = New System.Drawing.Size(193, 21)
        Me.CMB_ToolboxStyle.TabIndex = 5
        '
        'LBL_ToolBoxStyle
        '
        Me.LBL_ToolBoxStyle.Location = New System.Drawing.Point(15, 93)
        Me.LBL_ToolBoxStyle.Name = "LBL_ToolBoxStyle"
        Me.LBL_ToolBoxStyle.Size = New System.Drawing.Size(123, 18)
        Me.LBL_ToolBoxStyle.TabIndex = 4
        Me.LBL_ToolBoxStyle.Text = "Workspace Toolbox:"
        '
        'CMB_StatusBarStyle
        '
        Me.CMB_StatusBarStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_StatusBarStyle.FormattingEnabled = True
        Me.CMB_StatusBarStyle.Location = New System.Drawing.Point(137, 57)
        Me.CMB_StatusBarStyle.Name = "CMB_StatusBarStyle"
        Me.CMB_StatusBarStyle.Size = New System.Drawing.Size(192, 21)
        Me.CMB_StatusBarStyle.TabIndex = 3
        '
        'LBL_StatusBarStyle
        '
        Me.LBL_StatusBarStyle.Location = New System.Drawing.Point(15, 61)
        Me.LBL_StatusBarStyle.Name = "LBL_StatusBarStyle"
        Me.LBL_StatusBarStyle.Size = New System.Drawing.Size(123, 18)
        Me.LBL_StatusBarStyle.TabIndex = 2
        Me.LBL_StatusBarStyle.Text = "Status Bar:"
        '
        'CHK_ShowRealTime
        '
        Me.CHK_ShowRealTime.AutoSize = True
        Me.CHK_ShowRealTime.Location = New System.Drawing.Point(25, 370)
        Me.CHK_ShowRealTime.Name = "CHK_ShowRealTime"
        Me.CHK_ShowRealTime.Size = New System.Drawing.Size(222, 17)
        Me.CHK_ShowRealTime.TabIndex = 5
        Me.CHK_ShowRealTime.Text = "Show These Changes As They Are Made"
        Me.CHK_ShowRealTime.UseVisualStyleBackColor = True
        '
        'FRM_ScenarioPanelLocation
        '
        Me.FRM_ScenarioPanelLocation.Controls.Add(Me.CHK_ScenarioPanelAutoHide)
        Me.FRM_ScenarioPanelLocation.Controls.Add(Me.OPT_ScenarioPanelLeft)
        Me.FRM_ScenarioPanelLocation.Controls.Add(Me.OPT_ScenarioPanelRight)
        Me.FRM_ScenarioPanelLocation.Location = New System.Drawing.Point(23, 273)
        Me.FRM_ScenarioPanelLocation.Name = "FRM_ScenarioPanelLocation"
        Me.FRM_ScenarioPanelLocation.Size = New System.Drawing.Size(348, 75)
        Me.FRM_ScenarioPanelLocation.TabIndex = 4
        Me.FRM_ScenarioPanelLocation.TabStop = False
        Me.FRM_ScenarioPanelLocation.Text = "Scenario Panel Location"
        '
        'CHK_ScenarioPanelAutoHide
        '
        Me.CHK_ScenarioPanelAutoHide.AutoSize = True
        Me.CHK_ScenarioPanelAutoHide.Location = New System.Drawing.Point(137, 32)
        Me.CHK_ScenarioPanelAutoHide.Name = "CHK_ScenarioPanelAutoHide"
        Me.CHK_ScenarioPanelAutoHide.Size = New System.Drawing.Size(148, 17)
        Me.CHK_ScenarioPanelAutoHide.TabIndex = 2
        Me.CHK_ScenarioPanelAutoHide.Text = "Auto Hide Scenario Panel"
        Me.CHK_ScenarioPanelAutoHide.UseVisualStyleBackColor = True
        '
        'OPT_ScenarioPanelLeft
        '
        Me.OPT_ScenarioPanelLeft.AutoSize = True
        Me.OPT_ScenarioPanelLeft.Location = New System.Drawing.Point(18, 45)
        Me.OPT_ScenarioPanelLeft.Name = "OPT_ScenarioPanelLeft"
        Me.OPT_ScenarioPanelLeft.Size = New System.Drawing.Size(78, 17)
        Me.OPT_ScenarioPanelLeft.TabIndex = 1
        Me.OPT_ScenarioPanelLeft.TabStop = True
        Me.OPT_ScenarioPanelLeft.Text = "On the Left"
        Me.OPT_ScenarioPanelLeft.UseVisualStyleBackColor = True
        '
        'OPT_ScenarioPanelRight
        '
        Me.OPT_ScenarioPanelRight.AutoSize = True
        Me.OPT_ScenarioPanelRight.Location = New System.Drawing.Point(18, 22)
        Me.OPT_ScenarioPanelRight.Name = "OPT_ScenarioPanelRight"
        Me.OPT_ScenarioPanelRight.Size = New System.Drawing.Size(85, 17)
        Me.OPT_ScenarioPanelRight.TabIndex = 0
        Me.OPT_ScenarioPanelRight.TabStop = True
        Me.OPT_ScenarioPanelRight.Text = "On the Right"
        Me.OPT_ScenarioPanelRight.UseVisualStyleBackColor = True
        '
        'OptionsDispVisual
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.FRM_ScenarioPanelLocation)
        Me.Controls.Add(Me.CHK_ShowRealTime)
        Me.Controls.Add(Me.FRM_OtherStyles)
        Me.Controls.Add(Me.CMB_VisualTheme)
        Me.Controls.Add(Me.FRM_TabStyles)
        Me.Controls.Add(Me.LBL_VisualTheme)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Name = "OptionsDispVisual"
        Me.Size = New System.Drawing.Size(383, 482)
        Me.FRM_TabStyles.ResumeLayout(False)
        Me.FRM_OtherStyles.ResumeLayout(False)
        Me.FRM_ScenarioPanelLocation.ResumeLayout(False)
        Me.FRM_ScenarioPanelLocation.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LBL_VisualTheme As Windows.Forms.Label
    Friend WithEvents FRM_TabStyles As Windows.Forms.GroupBox
    Friend WithEvents CMB_VisualTheme As AFTComboBox
    Friend WithEvents CMB_SecondaryTabs As AFTComboBox
    Friend WithEvents LBL_SecondaryTabs As Windows.Forms.Label
    Friend WithEvents CMB_MainLevelTabs As AFTComboBox
    Friend WithEvents LBL_MainLevelTabs As Windows.Forms.Label
    Friend WithEvents FRM_OtherStyles As Windows.Forms.GroupBox
    Friend WithEvents CMB_ToolboxStyle As AFTComboBox
    Friend WithEvents LBL_ToolBoxStyle As Windows.Forms.Label
    Friend WithEvents CMB_StatusBarStyle As AFTComboBox
    Friend WithEvents LBL_StatusBarStyle As Windows.Forms.Label
    Friend WithEvents CHK_ShowRealTime As Windows.Forms.CheckBox
    Friend WithEvents CMB_GridStyle As AFTComboBox
    Friend WithEvents LBL_GridStyle As Windows.Forms.Label
    Friend WithEvents FRM_ScenarioPanelLocation As Windows.Forms.GroupBox
    Friend WithEvents OPT_ScenarioPanelLeft As Windows.Forms.RadioButton
    Friend WithEvents OPT_ScenarioPanelRight As Windows.Forms.RadioButton
    Friend WithEvents CHK_ScenarioPanelAutoHide As Windows.Forms.CheckBox
End Class
