<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GroupManagerForm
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
        Me.LBL_Groups = New System.Windows.Forms.Label()
        Me.LST_Groups = New System.Windows.Forms.ListBox()
        Me.BTN_New = New System.Windows.Forms.Button()
        Me.BTN_Rename = New System.Windows.Forms.Button()
        Me.BTN_Delete = New System.Windows.Forms.Button()
        Me.LBL_Members = New System.Windows.Forms.Label()
        Me.LST_Members = New System.Windows.Forms.ListBox()
        Me.BTN_AddSelected = New System.Windows.Forms.Button()
        Me.BTN_RemoveMembers = New System.Windows.Forms.Button()
        Me.BTN_OK = New System.Windows.Forms.Button()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LBL_Groups
        '
        Me.LBL_Groups.Location = New System.Drawing.Point(8, 8)
        Me.LBL_Groups.Size = New System.Drawing.Size(200, 16)
        Me.LBL_Groups.Name = "LBL_Groups"
        Me.LBL_Groups.Text = "Groups"
        '
        'LST_Groups
        '
        Me.LST_Groups.Location = New System.Drawing.Point(8, 26)
        Me.LST_Groups.Size = New System.Drawing.Size(200, 290)
        Me.LST_Groups.Name = "LST_Groups"
        Me.LST_Groups.TabIndex = 0
        Me.LST_Groups.IntegralHeight = False
        '
        'BTN_New
        '
        Me.BTN_New.Location = New System.Drawing.Point(8, 322)
        Me.BTN_New.Size = New System.Drawing.Size(96, 24)
        Me.BTN_New.Name = "BTN_New"
        Me.BTN_New.Text = "New..."
        Me.BTN_New.TabIndex = 1
        '
        'BTN_Rename
        '
        Me.BTN_Rename.Location = New System.Drawing.Point(112, 322)
        Me.BTN_Rename.Size = New System.Drawing.Size(96, 24)
        Me.BTN_Rename.Name = "BTN_Rename"
        Me.BTN_Rename.Text = "Rename..."
        Me.BTN_Rename.TabIndex = 2
        '
        'BTN_Delete
        '
        Me.BTN_Delete.Location = New System.Drawing.Point(8, 350)
        Me.BTN_Delete.Size = New System.Drawing.Size(96, 24)
        Me.BTN_Delete.Name = "BTN_Delete"
        Me.BTN_Delete.Text = "Delete"
        Me.BTN_Delete.TabIndex = 3
        '
        'LBL_Members
        '
        Me.LBL_Members.Location = New System.Drawing.Point(216, 8)
        Me.LBL_Members.Size = New System.Drawing.Size(200, 16)
        Me.LBL_Members.Name = "LBL_Members"
        Me.LBL_Members.Text = "Pipes and Junctions in Group"
        '
        'LST_Members
        '
        Me.LST_Members.Location = New System.Drawing.Point(216, 26)
        Me.LST_Members.Size = New System.Drawing.Size(200, 290)
        Me.LST_Members.Name = "LST_Members"
        Me.LST_Members.TabIndex = 4
        Me.LST_Members.IntegralHeight = False
        Me.LST_Members.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        '
        'BTN_AddSelected
        '
        Me.BTN_AddSelected.Location = New System.Drawing.Point(424, 26)
        Me.BTN_AddSelected.Size = New System.Drawing.Size(88, 40)
        Me.BTN_AddSelected.Name = "BTN_AddSelected"
        Me.BTN_AddSelected.Text = "Add Selected Objects"
        Me.BTN_AddSelected.TabIndex = 5
        '
        'BTN_RemoveMembers
        '
        Me.BTN_RemoveMembers.Location = New System.Drawing.Point(424, 72)
        Me.BTN_RemoveMembers.Size = New System.Drawing.Size(88, 40)
        Me.BTN_RemoveMembers.Name = "BTN_RemoveMembers"
        Me.BTN_RemoveMembers.Text = "Remove from Group"
        Me.BTN_RemoveMembers.TabIndex = 6
        '
        'BTN_OK
        '
        Me.BTN_OK.Location = New System.Drawing.Point(344, 368)
        Me.BTN_OK.Size = New System.Drawing.Size(80, 26)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.Text = "OK"
        Me.BTN_OK.TabIndex = 7
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.Location = New System.Drawing.Point(432, 368)
        Me.BTN_Cancel.Size = New System.Drawing.Size(80, 26)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.Text = "Cancel"
        Me.BTN_Cancel.TabIndex = 8
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'GroupManagerForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(520, 400)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.BTN_RemoveMembers)
        Me.Controls.Add(Me.BTN_AddSelected)
        Me.Controls.Add(Me.LST_Members)
        Me.Controls.Add(Me.LBL_Members)
        Me.Controls.Add(Me.BTN_Delete)
        Me.Controls.Add(Me.BTN_Rename)
        Me.Controls.Add(Me.BTN_New)
        Me.Controls.Add(Me.LST_Groups)
        Me.Controls.Add(Me.LBL_Groups)
        Me.Name = "GroupManagerForm"
        Me.Text = "Group Manager"
        Me.AcceptButton = Me.BTN_OK
        Me.CancelButton = Me.BTN_Cancel
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LBL_Groups As System.Windows.Forms.Label
    Friend WithEvents LST_Groups As System.Windows.Forms.ListBox
    Friend WithEvents BTN_New As System.Windows.Forms.Button
    Friend WithEvents BTN_Rename As System.Windows.Forms.Button
    Friend WithEvents BTN_Delete As System.Windows.Forms.Button
    Friend WithEvents LBL_Members As System.Windows.Forms.Label
    Friend WithEvents LST_Members As System.Windows.Forms.ListBox
    Friend WithEvents BTN_AddSelected As System.Windows.Forms.Button
    Friend WithEvents BTN_RemoveMembers As System.Windows.Forms.Button
    Friend WithEvents BTN_OK As System.Windows.Forms.Button
    Friend WithEvents BTN_Cancel As System.Windows.Forms.Button

End Class
