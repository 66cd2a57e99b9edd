<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SizingComSizeGroupUC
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
        Me.OPT_AllSameCSG = New System.Windows.Forms.RadioButton()
        Me.OPT_SeparateCSG = New System.Windows.Forms.RadioButton()
        Me.OPT_CustomCSG = New System.Windows.Forms.RadioButton()
        Me.BTN_CreateCSG = New System.Windows.Forms.Button()
        Me.TVW_Links = New System.Windows.Forms.TreeView()
        Me.BTN_EditCSG = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'OPT_AllSameCSG
        '
        Me.OPT_AllSameCSG.AutoSize = True
        Me.OPT_AllSameCSG.Location = New System.Drawing.Point(22, 17)
        Me.OPT_AllSameCSG.Name = "OPT_AllSameCSG"
        Me.OPT_AllSameCSG.Size = New System.Drawing.Size(175, 17)
        Me.OPT_AllSameCSG.TabIndex = 0
        Me.OPT_AllSameCSG.TabStop = True
        Me.OPT_AllSameCSG.Text = "Size All Pipes to Same Diameter"
        Me.OPT_AllSameCSG.UseVisualStyleBackColor = True
        '
        'OPT_SeparateCSG
        '
        Me.OPT_SeparateCSG.AutoSize = True
        Me.OPT_SeparateCSG.Location = New System.Drawing.Point(22, 40)
        Me.OPT_SeparateCSG.Name = "OPT_SeparateCSG"
        Me.OPT_SeparateCSG.Size = New System.Drawing.Size(212, 17)
        Me.OPT_SeparateCSG.TabIndex = 1
        Me.OPT_SeparateCSG.TabStop = True
        Me.OPT_SeparateCSG.Text = "Size Each Pipe Diameter Independently"
        Me.OPT_SeparateCSG.UseVisualStyleBackColor = True
        '
        'OPT_CustomCSG
        '
        Me.OPT_CustomCSG.AutoSize = True
        Me.OPT_CustomCSG.Location = New System.Drawing.Point(22, 63)
        Me.OPT_CustomCSG.Name = "OPT_CustomCSG"
        Me.OPT_CustomCSG.Size = New System.Drawing.Size(164, 17)
        Me.OPT_CustomCSG.TabIndex = 2
        Me.OPT_CustomCSG.TabStop = True
        Me.OPT_CustomCSG.Text = "Custom Common Size Groups"
        Me.OPT_CustomCSG.UseVisualStyleBackColor = True
        '
        'BTN_CreateCSG
        '
        Me.BTN_CreateCSG.Location = New System.Drawing.Point(41, 232)
        Me.BTN_CreateCSG.Name = "BTN_CreateCSG"
        Me.BTN_CreateCSG.Size = New System.Drawing.Size(123, 37)
        Me.BTN_CreateCSG.TabIndex = 4
        Me.BTN_CreateCSG.Text = "Create " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Common Size Group"
        Me.BTN_CreateCSG.UseVisualStyleBackColor = True
        '
        'TVW_Links
        '
        Me.TVW_Links.Location = New System.Drawing.Point(41, 86)
        Me.TVW_Links.Name = "TVW_Links"
        Me.TVW_Links.Size = New System.Drawing.Size(252, 140)
        Me.TVW_Links.TabIndex = 3
        '
        'BTN_EditCSG
        '
        Me.BTN_EditCSG.Location = New System.Drawing.Point(170, 232)
        Me.BTN_EditCSG.Name = "BTN_EditCSG"
        Me.BTN_EditCSG.Size = New System.Drawing.Size(123, 37)
        Me.BTN_EditCSG.TabIndex = 5
        Me.BTN_EditCSG.Text = "Edit " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Common Size Group"
        Me.BTN_EditCSG.UseVisualStyleBackColor = True
        '
        'SizingComSizeGroupUC
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoScroll = True
        Me.Controls.Add(Me.BTN_EditCSG)
        Me.Controls.Add(Me.TVW_Links)
        Me.Controls.Add(Me.BTN_CreateCSG)
        Me.Controls.Add(Me.OPT_CustomCSG)
        Me.Controls.Add(Me.OPT_SeparateCSG)
        Me.Controls.Add(Me.OPT_AllSameCSG)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "SizingComSizeGroupUC"
        Me.Size = New System.Drawing.Size(342, 463)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OPT_AllSameCSG As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_SeparateCSG As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_CustomCSG As System.Windows.Forms.RadioButton
    Friend WithEvents BTN_CreateCSG As System.Windows.Forms.Button
    Public WithEvents TVW_Links As System.Windows.Forms.TreeView
    Friend WithEvents BTN_EditCSG As System.Windows.Forms.Button

End Class
