<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UndefinedObjectsForm
    Inherits System.Windows.Forms.UserControl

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
        Me.FRM_Pipes = New System.Windows.Forms.GroupBox()
        Me.LST_UndefinedPipes = New AFTListBox()
        Me.FRM_Jcts = New System.Windows.Forms.GroupBox()
        Me.LST_UndefinedJcts = New AFTListBox()
        Me.LBL_Directions = New System.Windows.Forms.Label()
        Me.FRM_Pipes.SuspendLayout()
        Me.FRM_Jcts.SuspendLayout()
        Me.SuspendLayout()
        '
        'FRM_Pipes
        '
        Me.FRM_Pipes.Controls.Add(Me.LST_UndefinedPipes)
        Me.FRM_Pipes.Location = New System.Drawing.Point(4, 4)
        Me.FRM_Pipes.Size = New System.Drawing.Size(292, 240)
        Me.FRM_Pipes.Name = "FRM_Pipes"
        Me.FRM_Pipes.Text = "Undefined Pipes"
        '
        'LST_UndefinedPipes
        '
        Me.LST_UndefinedPipes.Name = "LST_UndefinedPipes"
        Me.LST_UndefinedPipes.TabIndex = 0
        Me.LST_UndefinedPipes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LST_UndefinedPipes.IntegralHeight = False
        '
        'FRM_Jcts
        '
        Me.FRM_Jcts.Controls.Add(Me.LST_UndefinedJcts)
        Me.FRM_Jcts.Location = New System.Drawing.Point(4, 250)
        Me.FRM_Jcts.Size = New System.Drawing.Size(292, 240)
        Me.FRM_Jcts.Name = "FRM_Jcts"
        Me.FRM_Jcts.Text = "Undefined Junctions"
        '
        'LST_UndefinedJcts
        '
        Me.LST_UndefinedJcts.Name = "LST_UndefinedJcts"
        Me.LST_UndefinedJcts.TabIndex = 1
        Me.LST_UndefinedJcts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LST_UndefinedJcts.IntegralHeight = False
        '
        'LBL_Directions
        '
        Me.LBL_Directions.Location = New System.Drawing.Point(4, 492)
        Me.LBL_Directions.Size = New System.Drawing.Size(292, 16)
        Me.LBL_Directions.Name = "LBL_Directions"
        Me.LBL_Directions.Text = "Double-click an object to define it."
        '
        'UndefinedObjectsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(300, 500)
        Me.Controls.Add(Me.LBL_Directions)
        Me.Controls.Add(Me.FRM_Jcts)
        Me.Controls.Add(Me.FRM_Pipes)
        Me.Name = "UndefinedObjectsForm"
        Me.FRM_Jcts.ResumeLayout(False)
        Me.FRM_Pipes.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents FRM_Pipes As System.Windows.Forms.GroupBox
    Friend WithEvents LST_UndefinedPipes As AFTListBox
    Friend WithEvents FRM_Jcts As System.Windows.Forms.GroupBox
    Friend WithEvents LST_UndefinedJcts As AFTListBox
    Friend WithEvents LBL_Directions As System.Windows.Forms.Label

End Class
