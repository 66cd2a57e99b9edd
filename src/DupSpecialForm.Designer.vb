<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DupSpecialForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents CMB_Increment As AFTComboBox
    Public WithEvents CHK_CreateGroup As System.Windows.Forms.CheckBox
    Public WithEvents CHK_KeepLinkBasis As System.Windows.Forms.CheckBox
    Public WithEvents CHK_ClearConstraints As System.Windows.Forms.CheckBox
    Public WithEvents CHK_HideOutput As System.Windows.Forms.CheckBox
    Public WithEvents CHK_MakeDependentDesignCase As System.Windows.Forms.CheckBox
    Public WithEvents BTN_Help As System.Windows.Forms.Button
    Public WithEvents BTN_Cancel As System.Windows.Forms.Button
    Public WithEvents BTN_OK As System.Windows.Forms.Button
    Public WithEvents CHK_Increment As System.Windows.Forms.CheckBox
    Public WithEvents LBL_Increment As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CMB_Increment = New AFTComboBox()
        Me.CHK_CreateGroup = New System.Windows.Forms.CheckBox()
        Me.CHK_KeepLinkBasis = New System.Windows.Forms.CheckBox()
        Me.CHK_ClearConstraints = New System.Windows.Forms.CheckBox()
        Me.CHK_HideOutput = New System.Windows.Forms.CheckBox()
        Me.CHK_MakeDependentDesignCase = New System.Windows.Forms.CheckBox()
        Me.BTN_Help = New System.Windows.Forms.Button()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.BTN_OK = New System.Windows.Forms.Button()
        Me.CHK_Increment = New System.Windows.Forms.CheckBox()
        Me.LBL_Increment = New System.Windows.Forms.Label()
        Me.CHK_LinkVariables = New System.Windows.Forms.CheckBox()
        Me.CHK_DuplicateGoals = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'CMB_Increment
        '
        Me.CMB_Increment.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_Increment.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_Increment.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_Increment.Location = New System.Drawing.Point(256, 20)
        Me.CMB_Increment.Name = "CMB_Increment"
        Me.CMB_Increment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_Increment.Size = New System.Drawing.Size(71, 21)
        Me.CMB_Increment.TabIndex = 2
        Me.CMB_Increment.Text = "Combo1"
        '
        'CHK_CreateGroup
        '
        Me.CHK_CreateGroup.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_CreateGroup.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_CreateGroup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_CreateGroup.Location = New System.Drawing.Point(18, 46)
        Me.CHK_CreateGroup.Name = "CHK_CreateGroup"
        Me.CHK_CreateGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_CreateGroup.Size = New System.Drawing.Size(114, 20)
        Me.CHK_CreateGroup.TabIndex = 3
        Me.CHK_CreateGroup.Text = "Create &Group"
        Me.CHK_CreateGroup.UseVisualStyleBackColor = False
        '
        'CHK_KeepLinkBasis
        '
        Me.CHK_KeepLinkBasis.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_KeepLinkBasis.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_KeepLinkBasis.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_KeepLinkBasis.Location = New System.Drawing.Point(18, 121)
        Me.CHK_KeepLinkBasis.Name = "CHK_KeepLinkBasis"
        Me.CHK_KeepLinkBasis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_KeepLinkBasis.Size = New System.Drawing.Size(192, 20)
        Me.CHK_KeepLinkBasis.TabIndex = 8
        Me.CHK_KeepLinkBasis.Text = "&Keep Common Size Groups"
        Me.CHK_KeepLinkBasis.UseVisualStyleBackColor = False
        '
        'CHK_ClearConstraints
        '
        Me.CHK_ClearConstraints.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_ClearConstraints.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_ClearConstraints.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_ClearConstraints.Location = New System.Drawing.Point(18, 146)
        Me.CHK_ClearConstraints.Name = "CHK_ClearConstraints"
        Me.CHK_ClearConstraints.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_ClearConstraints.Size = New System.Drawing.Size(192, 20)
        Me.CHK_ClearConstraints.TabIndex = 9
        Me.CHK_ClearConstraints.Text = "&Clear Design Requirements"
        Me.CHK_ClearConstraints.UseVisualStyleBackColor = False
        '
        'CHK_HideOutput
        '
        Me.CHK_HideOutput.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_HideOutput.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_HideOutput.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_HideOutput.Location = New System.Drawing.Point(18, 71)
        Me.CHK_HideOutput.Name = "CHK_HideOutput"
        Me.CHK_HideOutput.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_HideOutput.Size = New System.Drawing.Size(114, 20)
        Me.CHK_HideOutput.TabIndex = 5
        Me.CHK_HideOutput.Text = "Hi&de in Output"
        Me.CHK_HideOutput.UseVisualStyleBackColor = False
        '
        'CHK_MakeDependentDesignCase
        '
        Me.CHK_MakeDependentDesignCase.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_MakeDependentDesignCase.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_MakeDependentDesignCase.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_MakeDependentDesignCase.Location = New System.Drawing.Point(18, 96)
        Me.CHK_MakeDependentDesignCase.Name = "CHK_MakeDependentDesignCase"
        Me.CHK_MakeDependentDesignCase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_MakeDependentDesignCase.Size = New System.Drawing.Size(334, 20)
        Me.CHK_MakeDependentDesignCase.TabIndex = 7
        Me.CHK_MakeDependentDesignCase.Text = "&Make Dependent Design Case"
        Me.CHK_MakeDependentDesignCase.UseVisualStyleBackColor = False
        '
        'BTN_Help
        '
        Me.BTN_Help.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Help.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Help.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Help.Image = My.Resources.Resources.aft16_Help
        Me.BTN_Help.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Help.Location = New System.Drawing.Point(228, 191)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Help.Size = New System.Drawing.Size(90, 27)
        Me.BTN_Help.TabIndex = 12
        Me.BTN_Help.Text = "&Help"
        Me.BTN_Help.UseVisualStyleBackColor = False
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Cancel.Image = My.Resources.Resources.aft16_db_cancel_2
        Me.BTN_Cancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Cancel.Location = New System.Drawing.Point(124, 191)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Cancel.Size = New System.Drawing.Size(90, 27)
        Me.BTN_Cancel.TabIndex = 11
        Me.BTN_Cancel.Text = "     Cancel"
        Me.BTN_Cancel.UseVisualStyleBackColor = False
        '
        'BTN_OK
        '
        Me.BTN_OK.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_OK.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_OK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_OK.Image = My.Resources.Resources.aft16_check
        Me.BTN_OK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_OK.Location = New System.Drawing.Point(28, 191)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_OK.Size = New System.Drawing.Size(90, 27)
        Me.BTN_OK.TabIndex = 10
        Me.BTN_OK.Text = "&OK"
        Me.BTN_OK.UseVisualStyleBackColor = False
        '
        'CHK_Increment
        '
        Me.CHK_Increment.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_Increment.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_Increment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_Increment.Location = New System.Drawing.Point(18, 21)
        Me.CHK_Increment.Name = "CHK_Increment"
        Me.CHK_Increment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_Increment.Size = New System.Drawing.Size(238, 20)
        Me.CHK_Increment.TabIndex = 0
        Me.CHK_Increment.Text = "&Increment All Pipe and Junction Numbers By:"
        Me.CHK_Increment.UseVisualStyleBackColor = False
        '
        'LBL_Increment
        '
        Me.LBL_Increment.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Increment.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Increment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Increment.Location = New System.Drawing.Point(36, 24)
        Me.LBL_Increment.Name = "LBL_Increment"
        Me.LBL_Increment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Increment.Size = New System.Drawing.Size(283, 17)
        Me.LBL_Increment.TabIndex = 1
        Me.LBL_Increment.Text = "&Increment All Pipe and Junction Numbers By:"
        Me.LBL_Increment.Visible = False
        '
        'CHK_LinkVariables
        '
        Me.CHK_LinkVariables.AllowDrop = True
        Me.CHK_LinkVariables.Location = New System.Drawing.Point(138, 46)
        Me.CHK_LinkVariables.Name = "CHK_LinkVariables"
        Me.CHK_LinkVariables.Size = New System.Drawing.Size(206, 20)
        Me.CHK_LinkVariables.TabIndex = 4
        Me.CHK_LinkVariables.Text = "&Link GSC Variables in New Pipes/Jcts"
        Me.CHK_LinkVariables.UseVisualStyleBackColor = True
        '
        'CHK_DuplicateGoals
        '
        Me.CHK_DuplicateGoals.Location = New System.Drawing.Point(138, 71)
        Me.CHK_DuplicateGoals.Name = "CHK_DuplicateGoals"
        Me.CHK_DuplicateGoals.Size = New System.Drawing.Size(206, 20)
        Me.CHK_DuplicateGoals.TabIndex = 6
        Me.CHK_DuplicateGoals.Text = "Duplic&ate Goals"
        Me.CHK_DuplicateGoals.UseVisualStyleBackColor = True
        '
        'DupSpecialForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.BTN_Cancel
        Me.ClientSize = New System.Drawing.Size(347, 227)
        Me.Controls.Add(Me.CHK_DuplicateGoals)
        Me.Controls.Add(Me.CHK_LinkVariables)
        Me.Controls.Add(Me.CMB_Increment)
        Me.Controls.Add(Me.CHK_CreateGroup)
        Me.Controls.Add(Me.CHK_KeepLinkBasis)
        Me.Controls.Add(Me.CHK_ClearConstraints)
        Me.Controls.Add(Me.CHK_HideOutput)
        Me.Controls.Add(Me.CHK_MakeDependentDesignCase)
        Me.Controls.Add(Me.BTN_Help)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.CHK_Increment)
        Me.Controls.Add(Me.LBL_Increment)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DupSpecialForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Duplicate Special"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CHK_LinkVariables As System.Windows.Forms.CheckBox
    Friend WithEvents CHK_DuplicateGoals As System.Windows.Forms.CheckBox
End Class
