Imports DevExpress.XtraEditors
Imports DevExpress.XtraTreeList

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ModelDiagnostics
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
        Me.ProgressPanel1 = New DevExpress.XtraWaitForm.ProgressPanel()
        Me.TREE_Diagnostics = New DevExpress.XtraTreeList.TreeList()
        Me.ToolTipController1 = New DevExpress.Utils.ToolTipController(Me.components)
        CType(Me.TREE_Diagnostics, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ProgressPanel1
        '
        Me.ProgressPanel1.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.ProgressPanel1.Appearance.Options.UseBackColor = True
        Me.ProgressPanel1.Caption = "Please Wait"
        Me.ProgressPanel1.Description = "Diagnostic Tests are in Progress..."
        Me.ProgressPanel1.Location = New System.Drawing.Point(360, 187)
        Me.ProgressPanel1.Name = "ProgressPanel1"
        Me.ProgressPanel1.Size = New System.Drawing.Size(246, 66)
        Me.ProgressPanel1.TabIndex = 2
        Me.ProgressPanel1.Text = "ProgressPanel1"
        Me.ProgressPanel1.WaitAnimationType = DevExpress.Utils.Animation.WaitingAnimatorType.Ring
        '
        'TREE_Diagnostics
        '
        Me.TREE_Diagnostics.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TREE_Diagnostics.Location = New System.Drawing.Point(0, 0)
        Me.TREE_Diagnostics.Name = "TREE_Diagnostics"
        Me.TREE_Diagnostics.Size = New System.Drawing.Size(970, 478)
        Me.TREE_Diagnostics.TabIndex = 1
        Me.TREE_Diagnostics.ToolTipController = Me.ToolTipController1
        '
        'ModelDiagnostics
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(970, 478)
        Me.Controls.Add(Me.ProgressPanel1)
        Me.Controls.Add(Me.TREE_Diagnostics)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ModelDiagnostics"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Model Diagnostics"
        CType(Me.TREE_Diagnostics, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ProgressPanel1 As DevExpress.XtraWaitForm.ProgressPanel
    Friend WithEvents TREE_Diagnostics As TreeList
    Friend WithEvents ToolTipController1 As DevExpress.Utils.ToolTipController
End Class
