<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CreateMixtureForm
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
        Me.LBL_Name = New System.Windows.Forms.Label()
        Me.TXT_NewMixtureName = New System.Windows.Forms.TextBox()
        Me.LBL_Available = New System.Windows.Forms.Label()
        Me.LVW_AvailableFluids = New System.Windows.Forms.ListView()
        Me.LBL_Fraction = New System.Windows.Forms.Label()
        Me.TXT_Fraction = New System.Windows.Forms.TextBox()
        Me.LBL_Percent = New System.Windows.Forms.Label()
        Me.BTN_Add = New System.Windows.Forms.Button()
        Me.LBL_Mixture = New System.Windows.Forms.Label()
        Me.GRD_Data = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.BTN_Remove = New System.Windows.Forms.Button()
        Me.LBL_Total = New System.Windows.Forms.Label()
        Me.BTN_OK = New System.Windows.Forms.Button()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LBL_Name
        '
        Me.LBL_Name.Location = New System.Drawing.Point(8, 10)
        Me.LBL_Name.Size = New System.Drawing.Size(110, 16)
        Me.LBL_Name.Name = "LBL_Name"
        Me.LBL_Name.Text = "Mixture Name:"
        '
        'TXT_NewMixtureName
        '
        Me.TXT_NewMixtureName.Location = New System.Drawing.Point(120, 8)
        Me.TXT_NewMixtureName.Size = New System.Drawing.Size(240, 20)
        Me.TXT_NewMixtureName.Name = "TXT_NewMixtureName"
        Me.TXT_NewMixtureName.TabIndex = 0
        '
        'LBL_Available
        '
        Me.LBL_Available.Location = New System.Drawing.Point(8, 38)
        Me.LBL_Available.Size = New System.Drawing.Size(300, 16)
        Me.LBL_Available.Name = "LBL_Available"
        Me.LBL_Available.Text = "Available Fluids"
        '
        'LVW_AvailableFluids
        '
        Me.LVW_AvailableFluids.Location = New System.Drawing.Point(8, 56)
        Me.LVW_AvailableFluids.Size = New System.Drawing.Size(300, 310)
        Me.LVW_AvailableFluids.Name = "LVW_AvailableFluids"
        Me.LVW_AvailableFluids.TabIndex = 1
        Me.LVW_AvailableFluids.View = System.Windows.Forms.View.Details
        Me.LVW_AvailableFluids.FullRowSelect = True
        Me.LVW_AvailableFluids.HideSelection = False
        Me.LVW_AvailableFluids.MultiSelect = False
        '
        'LBL_Fraction
        '
        Me.LBL_Fraction.Location = New System.Drawing.Point(320, 58)
        Me.LBL_Fraction.Size = New System.Drawing.Size(100, 16)
        Me.LBL_Fraction.Name = "LBL_Fraction"
        Me.LBL_Fraction.Text = "Mass &Fraction:"
        '
        'TXT_Fraction
        '
        Me.TXT_Fraction.Location = New System.Drawing.Point(420, 56)
        Me.TXT_Fraction.Size = New System.Drawing.Size(60, 20)
        Me.TXT_Fraction.Name = "TXT_Fraction"
        Me.TXT_Fraction.TabIndex = 2
        '
        'LBL_Percent
        '
        Me.LBL_Percent.Location = New System.Drawing.Point(484, 58)
        Me.LBL_Percent.Size = New System.Drawing.Size(20, 16)
        Me.LBL_Percent.Name = "LBL_Percent"
        Me.LBL_Percent.Text = "%"
        '
        'BTN_Add
        '
        Me.BTN_Add.Location = New System.Drawing.Point(520, 54)
        Me.BTN_Add.Size = New System.Drawing.Size(112, 24)
        Me.BTN_Add.Name = "BTN_Add"
        Me.BTN_Add.Text = "Add to Mixture"
        Me.BTN_Add.TabIndex = 3
        '
        'LBL_Mixture
        '
        Me.LBL_Mixture.Location = New System.Drawing.Point(320, 88)
        Me.LBL_Mixture.Size = New System.Drawing.Size(312, 16)
        Me.LBL_Mixture.Name = "LBL_Mixture"
        Me.LBL_Mixture.Text = "Mixture Components"
        '
        'GRD_Data
        '
        Me.GRD_Data.Location = New System.Drawing.Point(320, 106)
        Me.GRD_Data.Size = New System.Drawing.Size(312, 230)
        Me.GRD_Data.Name = "GRD_Data"
        Me.GRD_Data.TabIndex = 4
        '
        'BTN_Remove
        '
        Me.BTN_Remove.Location = New System.Drawing.Point(320, 342)
        Me.BTN_Remove.Size = New System.Drawing.Size(112, 24)
        Me.BTN_Remove.Name = "BTN_Remove"
        Me.BTN_Remove.Text = "Remove"
        Me.BTN_Remove.TabIndex = 5
        '
        'LBL_Total
        '
        Me.LBL_Total.Location = New System.Drawing.Point(440, 346)
        Me.LBL_Total.Size = New System.Drawing.Size(192, 16)
        Me.LBL_Total.Name = "LBL_Total"
        '
        'BTN_OK
        '
        Me.BTN_OK.Location = New System.Drawing.Point(464, 386)
        Me.BTN_OK.Size = New System.Drawing.Size(80, 26)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.Text = "OK"
        Me.BTN_OK.TabIndex = 6
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.Location = New System.Drawing.Point(552, 386)
        Me.BTN_Cancel.Size = New System.Drawing.Size(80, 26)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.Text = "Cancel"
        Me.BTN_Cancel.TabIndex = 7
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'CreateMixtureForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 420)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.LBL_Total)
        Me.Controls.Add(Me.BTN_Remove)
        Me.Controls.Add(Me.GRD_Data)
        Me.Controls.Add(Me.LBL_Mixture)
        Me.Controls.Add(Me.BTN_Add)
        Me.Controls.Add(Me.LBL_Percent)
        Me.Controls.Add(Me.TXT_Fraction)
        Me.Controls.Add(Me.LBL_Fraction)
        Me.Controls.Add(Me.LVW_AvailableFluids)
        Me.Controls.Add(Me.LBL_Available)
        Me.Controls.Add(Me.TXT_NewMixtureName)
        Me.Controls.Add(Me.LBL_Name)
        Me.Name = "CreateMixtureForm"
        Me.Text = "Create Mixture"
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

    Friend WithEvents LBL_Name As System.Windows.Forms.Label
    Friend WithEvents TXT_NewMixtureName As System.Windows.Forms.TextBox
    Friend WithEvents LBL_Available As System.Windows.Forms.Label
    Friend WithEvents LVW_AvailableFluids As System.Windows.Forms.ListView
    Friend WithEvents LBL_Fraction As System.Windows.Forms.Label
    Friend WithEvents TXT_Fraction As System.Windows.Forms.TextBox
    Friend WithEvents LBL_Percent As System.Windows.Forms.Label
    Friend WithEvents BTN_Add As System.Windows.Forms.Button
    Friend WithEvents LBL_Mixture As System.Windows.Forms.Label
    Friend WithEvents GRD_Data As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Friend WithEvents BTN_Remove As System.Windows.Forms.Button
    Friend WithEvents LBL_Total As System.Windows.Forms.Label
    Friend WithEvents BTN_OK As System.Windows.Forms.Button
    Friend WithEvents BTN_Cancel As System.Windows.Forms.Button

End Class
