<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectSpecialForm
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
        Me.components = New System.ComponentModel.Container()
        Me.FRM_Jcts = New System.Windows.Forms.GroupBox()
        Me.LST_ShowJcts = New AFTCheckedListBox()
        Me.BTN_Jcts_All = New System.Windows.Forms.Button()
        Me.BTN_Jcts_None = New System.Windows.Forms.Button()
        Me.BTN_Jcts_Invert = New System.Windows.Forms.Button()
        Me.LBL_JctCount = New System.Windows.Forms.Label()
        Me.FRM_Pipes = New System.Windows.Forms.GroupBox()
        Me.LST_ShowPipes = New AFTCheckedListBox()
        Me.BTN_Pipes_All = New System.Windows.Forms.Button()
        Me.BTN_Pipes_None = New System.Windows.Forms.Button()
        Me.BTN_Pipes_Invert = New System.Windows.Forms.Button()
        Me.LBL_PipeCount = New System.Windows.Forms.Label()
        Me.BTN_OK = New System.Windows.Forms.Button()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.FRM_Jcts.SuspendLayout()
        Me.FRM_Pipes.SuspendLayout()
        Me.SuspendLayout()
        '
        'FRM_Jcts
        '
        Me.FRM_Jcts.Controls.Add(Me.LBL_JctCount)
        Me.FRM_Jcts.Controls.Add(Me.BTN_Jcts_Invert)
        Me.FRM_Jcts.Controls.Add(Me.BTN_Jcts_None)
        Me.FRM_Jcts.Controls.Add(Me.BTN_Jcts_All)
        Me.FRM_Jcts.Controls.Add(Me.LST_ShowJcts)
        Me.FRM_Jcts.Location = New System.Drawing.Point(8, 8)
        Me.FRM_Jcts.Size = New System.Drawing.Size(268, 380)
        Me.FRM_Jcts.Name = "FRM_Jcts"
        Me.FRM_Jcts.Text = "Junctions"
        '
        'LST_ShowJcts
        '
        Me.LST_ShowJcts.Location = New System.Drawing.Point(8, 20)
        Me.LST_ShowJcts.Size = New System.Drawing.Size(252, 284)
        Me.LST_ShowJcts.Name = "LST_ShowJcts"
        Me.LST_ShowJcts.TabIndex = 0
        Me.LST_ShowJcts.CheckOnClick = True
        Me.LST_ShowJcts.IntegralHeight = False
        '
        'BTN_Jcts_All
        '
        Me.BTN_Jcts_All.Location = New System.Drawing.Point(8, 312)
        Me.BTN_Jcts_All.Size = New System.Drawing.Size(80, 24)
        Me.BTN_Jcts_All.Name = "BTN_Jcts_All"
        Me.BTN_Jcts_All.Text = "All"
        Me.BTN_Jcts_All.TabIndex = 1
        '
        'BTN_Jcts_None
        '
        Me.BTN_Jcts_None.Location = New System.Drawing.Point(94, 312)
        Me.BTN_Jcts_None.Size = New System.Drawing.Size(80, 24)
        Me.BTN_Jcts_None.Name = "BTN_Jcts_None"
        Me.BTN_Jcts_None.Text = "None"
        Me.BTN_Jcts_None.TabIndex = 2
        '
        'BTN_Jcts_Invert
        '
        Me.BTN_Jcts_Invert.Location = New System.Drawing.Point(180, 312)
        Me.BTN_Jcts_Invert.Size = New System.Drawing.Size(80, 24)
        Me.BTN_Jcts_Invert.Name = "BTN_Jcts_Invert"
        Me.BTN_Jcts_Invert.Text = "Invert"
        Me.BTN_Jcts_Invert.TabIndex = 3
        '
        'LBL_JctCount
        '
        Me.LBL_JctCount.Location = New System.Drawing.Point(8, 344)
        Me.LBL_JctCount.Size = New System.Drawing.Size(252, 20)
        Me.LBL_JctCount.Name = "LBL_JctCount"
        '
        'FRM_Pipes
        '
        Me.FRM_Pipes.Controls.Add(Me.LBL_PipeCount)
        Me.FRM_Pipes.Controls.Add(Me.BTN_Pipes_Invert)
        Me.FRM_Pipes.Controls.Add(Me.BTN_Pipes_None)
        Me.FRM_Pipes.Controls.Add(Me.BTN_Pipes_All)
        Me.FRM_Pipes.Controls.Add(Me.LST_ShowPipes)
        Me.FRM_Pipes.Location = New System.Drawing.Point(284, 8)
        Me.FRM_Pipes.Size = New System.Drawing.Size(268, 380)
        Me.FRM_Pipes.Name = "FRM_Pipes"
        Me.FRM_Pipes.Text = "Pipes"
        '
        'LST_ShowPipes
        '
        Me.LST_ShowPipes.Location = New System.Drawing.Point(8, 20)
        Me.LST_ShowPipes.Size = New System.Drawing.Size(252, 284)
        Me.LST_ShowPipes.Name = "LST_ShowPipes"
        Me.LST_ShowPipes.TabIndex = 4
        Me.LST_ShowPipes.CheckOnClick = True
        Me.LST_ShowPipes.IntegralHeight = False
        '
        'BTN_Pipes_All
        '
        Me.BTN_Pipes_All.Location = New System.Drawing.Point(8, 312)
        Me.BTN_Pipes_All.Size = New System.Drawing.Size(80, 24)
        Me.BTN_Pipes_All.Name = "BTN_Pipes_All"
        Me.BTN_Pipes_All.Text = "All"
        Me.BTN_Pipes_All.TabIndex = 5
        '
        'BTN_Pipes_None
        '
        Me.BTN_Pipes_None.Location = New System.Drawing.Point(94, 312)
        Me.BTN_Pipes_None.Size = New System.Drawing.Size(80, 24)
        Me.BTN_Pipes_None.Name = "BTN_Pipes_None"
        Me.BTN_Pipes_None.Text = "None"
        Me.BTN_Pipes_None.TabIndex = 6
        '
        'BTN_Pipes_Invert
        '
        Me.BTN_Pipes_Invert.Location = New System.Drawing.Point(180, 312)
        Me.BTN_Pipes_Invert.Size = New System.Drawing.Size(80, 24)
        Me.BTN_Pipes_Invert.Name = "BTN_Pipes_Invert"
        Me.BTN_Pipes_Invert.Text = "Invert"
        Me.BTN_Pipes_Invert.TabIndex = 7
        '
        'LBL_PipeCount
        '
        Me.LBL_PipeCount.Location = New System.Drawing.Point(8, 344)
        Me.LBL_PipeCount.Size = New System.Drawing.Size(252, 20)
        Me.LBL_PipeCount.Name = "LBL_PipeCount"
        '
        'BTN_OK
        '
        Me.BTN_OK.Location = New System.Drawing.Point(384, 400)
        Me.BTN_OK.Size = New System.Drawing.Size(80, 26)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.Text = "OK"
        Me.BTN_OK.TabIndex = 8
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.Location = New System.Drawing.Point(472, 400)
        Me.BTN_Cancel.Size = New System.Drawing.Size(80, 26)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.Text = "Cancel"
        Me.BTN_Cancel.TabIndex = 9
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'SelectSpecialForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(560, 440)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.FRM_Pipes)
        Me.Controls.Add(Me.FRM_Jcts)
        Me.Name = "SelectSpecialForm"
        Me.Text = "Select Special"
        Me.AcceptButton = Me.BTN_OK
        Me.CancelButton = Me.BTN_Cancel
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.KeyPreview = True
        Me.FRM_Pipes.ResumeLayout(False)
        Me.FRM_Jcts.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents FRM_Jcts As System.Windows.Forms.GroupBox
    Friend WithEvents LST_ShowJcts As AFTCheckedListBox
    Friend WithEvents BTN_Jcts_All As System.Windows.Forms.Button
    Friend WithEvents BTN_Jcts_None As System.Windows.Forms.Button
    Friend WithEvents BTN_Jcts_Invert As System.Windows.Forms.Button
    Friend WithEvents LBL_JctCount As System.Windows.Forms.Label
    Friend WithEvents FRM_Pipes As System.Windows.Forms.GroupBox
    Friend WithEvents LST_ShowPipes As AFTCheckedListBox
    Friend WithEvents BTN_Pipes_All As System.Windows.Forms.Button
    Friend WithEvents BTN_Pipes_None As System.Windows.Forms.Button
    Friend WithEvents BTN_Pipes_Invert As System.Windows.Forms.Button
    Friend WithEvents LBL_PipeCount As System.Windows.Forms.Label
    Friend WithEvents BTN_OK As System.Windows.Forms.Button
    Friend WithEvents BTN_Cancel As System.Windows.Forms.Button

End Class
