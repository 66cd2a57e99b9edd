<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SizingMethodUC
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
        Me.FRM_Continuity = New System.Windows.Forms.GroupBox()
        Me.OPT_Discrete = New System.Windows.Forms.RadioButton()
        Me.OPT_Continuous = New System.Windows.Forms.RadioButton()
        Me.FRM_SearchMethod = New System.Windows.Forms.GroupBox()
        Me.BTN_SuggestMethod = New System.Windows.Forms.Button()
        Me.CHK_StartWithContinuous = New System.Windows.Forms.CheckBox()
        Me.LST_InitialContinuousMethod = New AFTListBox()
        Me.LST_OptimizationMethod = New AFTListBox()
        Me.SizingControlParametersGroup = New DevExpress.XtraNavBar.NavBarGroup()
        Me.SizingParametersControlContainer = New DevExpress.XtraNavBar.NavBarGroupControlContainer()
        Me.SizingControlParametersControl = New DevExpress.XtraNavBar.NavBarControl()
        Me.PNL_Advanced = New System.Windows.Forms.Panel()
        Me.FRM_Continuity.SuspendLayout()
        Me.FRM_SearchMethod.SuspendLayout()
        CType(Me.SizingControlParametersControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SizingControlParametersControl.SuspendLayout()
        Me.PNL_Advanced.SuspendLayout()
        Me.SuspendLayout()
        '
        'FRM_Continuity
        '
        Me.FRM_Continuity.Controls.Add(Me.OPT_Discrete)
        Me.FRM_Continuity.Controls.Add(Me.OPT_Continuous)
        Me.FRM_Continuity.Location = New System.Drawing.Point(3, 3)
        Me.FRM_Continuity.Name = "FRM_Continuity"
        Me.FRM_Continuity.Size = New System.Drawing.Size(275, 63)
        Me.FRM_Continuity.TabIndex = 5
        Me.FRM_Continuity.TabStop = False
        Me.FRM_Continuity.Text = "Sizing Type"
        '
        'OPT_Discrete
        '
        Me.OPT_Discrete.AutoSize = True
        Me.OPT_Discrete.Location = New System.Drawing.Point(13, 38)
        Me.OPT_Discrete.Name = "OPT_Discrete"
        Me.OPT_Discrete.Size = New System.Drawing.Size(95, 17)
        Me.OPT_Discrete.TabIndex = 17
        Me.OPT_Discrete.TabStop = True
        Me.OPT_Discrete.Text = "Discrete Sizing"
        Me.OPT_Discrete.UseVisualStyleBackColor = True
        '
        'OPT_Continuous
        '
        Me.OPT_Continuous.AutoSize = True
        Me.OPT_Continuous.Location = New System.Drawing.Point(13, 20)
        Me.OPT_Continuous.Name = "OPT_Continuous"
        Me.OPT_Continuous.Size = New System.Drawing.Size(109, 17)
        Me.OPT_Continuous.TabIndex = 16
        Me.OPT_Continuous.TabStop = True
        Me.OPT_Continuous.Text = "Continuous Sizing"
        Me.OPT_Continuous.UseVisualStyleBackColor = True
        '
        'FRM_SearchMethod
        '
        Me.FRM_SearchMethod.Controls.Add(Me.BTN_SuggestMethod)
        Me.FRM_SearchMethod.Controls.Add(Me.CHK_StartWithContinuous)
        Me.FRM_SearchMethod.Controls.Add(Me.LST_InitialContinuousMethod)
        Me.FRM_SearchMethod.Controls.Add(Me.LST_OptimizationMethod)
        Me.FRM_SearchMethod.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_SearchMethod.Location = New System.Drawing.Point(3, 72)
        Me.FRM_SearchMethod.Name = "FRM_SearchMethod"
        Me.FRM_SearchMethod.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_SearchMethod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_SearchMethod.Size = New System.Drawing.Size(275, 252)
        Me.FRM_SearchMethod.TabIndex = 6
        Me.FRM_SearchMethod.TabStop = False
        Me.FRM_SearchMethod.Text = "&Search Method:"
        '
        'BTN_SuggestMethod
        '
        Me.BTN_SuggestMethod.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.BTN_SuggestMethod.Location = New System.Drawing.Point(13, 220)
        Me.BTN_SuggestMethod.Name = "BTN_SuggestMethod"
        Me.BTN_SuggestMethod.Size = New System.Drawing.Size(121, 23)
        Me.BTN_SuggestMethod.TabIndex = 9
        Me.BTN_SuggestMethod.Text = "Suggest Best Method"
        Me.BTN_SuggestMethod.UseVisualStyleBackColor = False
        '
        'CHK_StartWithContinuous
        '
        Me.CHK_StartWithContinuous.AutoSize = True
        Me.CHK_StartWithContinuous.Location = New System.Drawing.Point(13, 115)
        Me.CHK_StartWithContinuous.Name = "CHK_StartWithContinuous"
        Me.CHK_StartWithContinuous.Size = New System.Drawing.Size(168, 17)
        Me.CHK_StartWithContinuous.TabIndex = 8
        Me.CHK_StartWithContinuous.Text = "Start with Continuous Method:"
        Me.CHK_StartWithContinuous.UseVisualStyleBackColor = True
        '
        'LST_InitialContinuousMethod
        '
        Me.LST_InitialContinuousMethod.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.LST_InitialContinuousMethod.FormattingEnabled = True
        Me.LST_InitialContinuousMethod.Location = New System.Drawing.Point(13, 132)
        Me.LST_InitialContinuousMethod.Name = "LST_InitialContinuousMethod"
        Me.LST_InitialContinuousMethod.SelectedIndexLast = 0
        Me.LST_InitialContinuousMethod.Size = New System.Drawing.Size(250, 82)
        Me.LST_InitialContinuousMethod.TabIndex = 4
        '
        'LST_OptimizationMethod
        '
        Me.LST_OptimizationMethod.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.LST_OptimizationMethod.FormattingEnabled = True
        Me.LST_OptimizationMethod.Location = New System.Drawing.Point(13, 18)
        Me.LST_OptimizationMethod.Name = "LST_OptimizationMethod"
        Me.LST_OptimizationMethod.SelectedIndexLast = 0
        Me.LST_OptimizationMethod.Size = New System.Drawing.Size(250, 82)
        Me.LST_OptimizationMethod.TabIndex = 3
        '
        'SizingControlParametersGroup
        '
        Me.SizingControlParametersGroup.Caption = "Sizing Control Parameters"
        Me.SizingControlParametersGroup.ControlContainer = Me.SizingParametersControlContainer
        Me.SizingControlParametersGroup.GroupClientHeight = 636
        Me.SizingControlParametersGroup.GroupStyle = DevExpress.XtraNavBar.NavBarGroupStyle.ControlContainer
        Me.SizingControlParametersGroup.Name = "SizingControlParametersGroup"
        '
        'SizingParametersControlContainer
        '
        Me.SizingParametersControlContainer.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.SizingParametersControlContainer.Appearance.Options.UseBackColor = True
        Me.SizingParametersControlContainer.Name = "SizingParametersControlContainer"
        Me.SizingParametersControlContainer.Size = New System.Drawing.Size(692, 632)
        Me.SizingParametersControlContainer.TabIndex = 0
        '
        'SizingControlParametersControl
        '
        Me.SizingControlParametersControl.ActiveGroup = Me.SizingControlParametersGroup
        Me.SizingControlParametersControl.Controls.Add(Me.SizingParametersControlContainer)
        Me.SizingControlParametersControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SizingControlParametersControl.Groups.AddRange(New DevExpress.XtraNavBar.NavBarGroup() {Me.SizingControlParametersGroup})
        Me.SizingControlParametersControl.Location = New System.Drawing.Point(0, 0)
        Me.SizingControlParametersControl.Name = "SizingControlParametersControl"
        Me.SizingControlParametersControl.OptionsNavPane.ExpandedWidth = 722
        Me.SizingControlParametersControl.Size = New System.Drawing.Size(722, 350)
        Me.SizingControlParametersControl.TabIndex = 7
        Me.SizingControlParametersControl.Text = "NavBarControl1"
        '
        'PNL_Advanced
        '
        Me.PNL_Advanced.Controls.Add(Me.SizingControlParametersControl)
        Me.PNL_Advanced.Location = New System.Drawing.Point(298, 3)
        Me.PNL_Advanced.Name = "PNL_Advanced"
        Me.PNL_Advanced.Size = New System.Drawing.Size(722, 350)
        Me.PNL_Advanced.TabIndex = 8
        '
        'SizingMethodUC
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoScroll = True
        Me.AutoSize = True
        Me.Controls.Add(Me.PNL_Advanced)
        Me.Controls.Add(Me.FRM_Continuity)
        Me.Controls.Add(Me.FRM_SearchMethod)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "SizingMethodUC"
        Me.Size = New System.Drawing.Size(1023, 1066)
        Me.FRM_Continuity.ResumeLayout(False)
        Me.FRM_Continuity.PerformLayout()
        Me.FRM_SearchMethod.ResumeLayout(False)
        Me.FRM_SearchMethod.PerformLayout()
        CType(Me.SizingControlParametersControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SizingControlParametersControl.ResumeLayout(False)
        Me.PNL_Advanced.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents FRM_Continuity As System.Windows.Forms.GroupBox
    Friend WithEvents OPT_Discrete As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_Continuous As System.Windows.Forms.RadioButton
    Public WithEvents FRM_SearchMethod As System.Windows.Forms.GroupBox
    Friend WithEvents LST_InitialContinuousMethod As AFTListBox
    Friend WithEvents LST_OptimizationMethod As AFTListBox
    Friend WithEvents SizingControlParametersGroup As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents SizingParametersControlContainer As DevExpress.XtraNavBar.NavBarGroupControlContainer
    Friend WithEvents SizingControlParametersControl As DevExpress.XtraNavBar.NavBarControl
    Friend WithEvents CHK_StartWithContinuous As System.Windows.Forms.CheckBox
    Friend WithEvents BTN_SuggestMethod As System.Windows.Forms.Button
    Friend WithEvents PNL_Advanced As System.Windows.Forms.Panel

End Class
