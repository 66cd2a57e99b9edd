<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProgressBarForm
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		Try
			If disposing Then
				If Not components Is Nothing Then
					components.Dispose()
				End If
			End If
		Finally
			MyBase.Dispose(disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Friend WithEvents ProgBar As System.Windows.Forms.ProgressBar
	Friend WithEvents LBL_InfoText As System.Windows.Forms.Label
	Friend WithEvents LBL_PercentageText As System.Windows.Forms.Label
	Friend WithEvents ProgressBarThread As System.ComponentModel.BackgroundWorker
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.ProgBar = New System.Windows.Forms.ProgressBar()
		Me.LBL_InfoText = New System.Windows.Forms.Label()
		Me.LBL_PercentageText = New System.Windows.Forms.Label()
		Me.ProgressBarThread = New System.ComponentModel.BackgroundWorker()
		Me.BTN_Cancel = New System.Windows.Forms.Button()
		Me.SuspendLayout()
		'
		'ProgBar
		'
		Me.ProgBar.Location = New System.Drawing.Point(12, 49)
		Me.ProgBar.Name = "ProgBar"
		Me.ProgBar.Size = New System.Drawing.Size(451, 23)
		Me.ProgBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
		Me.ProgBar.TabIndex = 0
		'
		'LBL_InfoText
		'
		Me.LBL_InfoText.AutoSize = True
		Me.LBL_InfoText.Location = New System.Drawing.Point(164, 13)
		Me.LBL_InfoText.Name = "LBL_InfoText"
		Me.LBL_InfoText.Size = New System.Drawing.Size(147, 13)
		Me.LBL_InfoText.TabIndex = 1
		Me.LBL_InfoText.Text = "Importing x out of x GIS files..."
		Me.LBL_InfoText.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'LBL_PercentageText
		'
		Me.LBL_PercentageText.AutoSize = True
		Me.LBL_PercentageText.BackColor = System.Drawing.Color.Transparent
		Me.LBL_PercentageText.Location = New System.Drawing.Point(227, 79)
		Me.LBL_PercentageText.Name = "LBL_PercentageText"
		Me.LBL_PercentageText.Size = New System.Drawing.Size(21, 13)
		Me.LBL_PercentageText.TabIndex = 2
		Me.LBL_PercentageText.Text = "0%"
		Me.LBL_PercentageText.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'ProgressBarThread
		'
		Me.ProgressBarThread.WorkerReportsProgress = True
		Me.ProgressBarThread.WorkerSupportsCancellation = True
		'
		'BTN_Cancel
		'
		Me.BTN_Cancel.BackColor = System.Drawing.SystemColors.ButtonFace
		Me.BTN_Cancel.Image = My.Resources.Resources.aft16_db_cancel_2
		Me.BTN_Cancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.BTN_Cancel.Location = New System.Drawing.Point(198, 98)
		Me.BTN_Cancel.Name = "BTN_Cancel"
		Me.BTN_Cancel.Size = New System.Drawing.Size(75, 27)
		Me.BTN_Cancel.TabIndex = 3
		Me.BTN_Cancel.Text = "     Cancel"
		Me.BTN_Cancel.UseVisualStyleBackColor = False
		'
		'ProgressBarForm
		'
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.ClientSize = New System.Drawing.Size(475, 130)
		Me.Controls.Add(Me.BTN_Cancel)
		Me.Controls.Add(Me.LBL_PercentageText)
		Me.Controls.Add(Me.LBL_InfoText)
		Me.Controls.Add(Me.ProgBar)
		Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "ProgressBarForm"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Importing GIS Files"
		Me.TopMost = True
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents BTN_Cancel As System.Windows.Forms.Button
#End Region 
End Class
