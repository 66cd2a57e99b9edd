<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InfoForm
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		InitListControls(Me)
		Me.ForeColor = System.Drawing.SystemColors.WindowText
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
    Public WithEvents BTN_Yes As System.Windows.Forms.Button
    Public WithEvents BTN_OK As System.Windows.Forms.Button
    Public WithEvents BTN_Cancel As System.Windows.Forms.Button
    Public WithEvents BTN_No As System.Windows.Forms.Button
    Public WithEvents LBL_Question As System.Windows.Forms.Label
    Public WithEvents IMG_Msgbox As System.Windows.Forms.PictureBox
    Public WithEvents FRM_QuestionControls As System.Windows.Forms.Panel
    Public WithEvents BTN_Help As System.Windows.Forms.Button
    Public WithEvents LST_Info As AFTListBox
    Public WithEvents BTN_Close As System.Windows.Forms.Button
    Public WithEvents BTN_Copy As System.Windows.Forms.Button
    Public WithEvents BTN_File As System.Windows.Forms.Button
    Public WithEvents LBL_Header As System.Windows.Forms.Label
    Public WithEvents FRM_InfoControls As System.Windows.Forms.Panel
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(InfoForm))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.FRM_QuestionControls = New System.Windows.Forms.Panel()
        Me.IMG_Msgbox = New System.Windows.Forms.PictureBox()
        Me.LBL_Question = New System.Windows.Forms.Label()
        Me.FRM_InfoControls = New System.Windows.Forms.Panel()
        Me.LSV_Info = New System.Windows.Forms.ListView()
        Me.LBL_Header = New System.Windows.Forms.Label()
        Me.BTN_No = New System.Windows.Forms.Button()
        Me.LST_Info = New AFTListBox()
        Me.PNL_SecondayButtons = New AFTPanel()
        Me.BTN_Help = New System.Windows.Forms.Button()
        Me.BTN_File = New System.Windows.Forms.Button()
        Me.BTN_Copy = New System.Windows.Forms.Button()
        Me.BTN_Close = New System.Windows.Forms.Button()
        Me.PNL_YesNoOkCancel = New AFTPanel()
        Me.BTN_Yes = New System.Windows.Forms.Button()
        Me.BTN_OK = New System.Windows.Forms.Button()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.FRM_QuestionControls.SuspendLayout()
        CType(Me.IMG_Msgbox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_InfoControls.SuspendLayout()
        Me.PNL_SecondayButtons.SuspendLayout()
        Me.PNL_YesNoOkCancel.SuspendLayout()
        Me.SuspendLayout()
        '
        'FRM_QuestionControls
        '
        Me.FRM_QuestionControls.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_QuestionControls.Controls.Add(Me.IMG_Msgbox)
        Me.FRM_QuestionControls.Controls.Add(Me.LBL_Question)
        Me.FRM_QuestionControls.Dock = System.Windows.Forms.DockStyle.Top
        Me.FRM_QuestionControls.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_QuestionControls.Location = New System.Drawing.Point(0, 0)
        Me.FRM_QuestionControls.Name = "FRM_QuestionControls"
        Me.FRM_QuestionControls.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_QuestionControls.Size = New System.Drawing.Size(532, 48)
        Me.FRM_QuestionControls.TabIndex = 0
        '
        'IMG_Msgbox
        '
        Me.IMG_Msgbox.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_Msgbox.Image = CType(resources.GetObject("IMG_Msgbox.Image"), System.Drawing.Image)
        Me.IMG_Msgbox.Location = New System.Drawing.Point(16, 9)
        Me.IMG_Msgbox.Name = "IMG_Msgbox"
        Me.IMG_Msgbox.Size = New System.Drawing.Size(32, 30)
        Me.IMG_Msgbox.TabIndex = 13
        Me.IMG_Msgbox.TabStop = False
        '
        'LBL_Question
        '
        Me.LBL_Question.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Question.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Question.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Question.Location = New System.Drawing.Point(64, 9)
        Me.LBL_Question.Name = "LBL_Question"
        Me.LBL_Question.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Question.Size = New System.Drawing.Size(445, 40)
        Me.LBL_Question.TabIndex = 0
        Me.LBL_Question.Text = "Question"
        '
        'FRM_InfoControls
        '
        Me.FRM_InfoControls.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_InfoControls.Controls.Add(Me.LSV_Info)
        Me.FRM_InfoControls.Controls.Add(Me.LST_Info)
        Me.FRM_InfoControls.Controls.Add(Me.LBL_Header)
        Me.FRM_InfoControls.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FRM_InfoControls.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_InfoControls.Location = New System.Drawing.Point(0, 101)
        Me.FRM_InfoControls.Name = "FRM_InfoControls"
        Me.FRM_InfoControls.Padding = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.FRM_InfoControls.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_InfoControls.Size = New System.Drawing.Size(532, 404)
        Me.FRM_InfoControls.TabIndex = 2
        '
        'LSV_Info
        '
        Me.LSV_Info.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LSV_Info.Location = New System.Drawing.Point(8, 26)
        Me.LSV_Info.Name = "LSV_Info"
        Me.LSV_Info.Size = New System.Drawing.Size(516, 371)
        Me.LSV_Info.TabIndex = 2
        Me.LSV_Info.UseCompatibleStateImageBehavior = False
        Me.LSV_Info.View = System.Windows.Forms.View.Details
        Me.LSV_Info.Visible = False
        '
        'LBL_Header
        '
        Me.LBL_Header.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Header.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Header.Dock = System.Windows.Forms.DockStyle.Top
        Me.LBL_Header.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Header.Location = New System.Drawing.Point(8, 7)
        Me.LBL_Header.Name = "LBL_Header"
        Me.LBL_Header.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Header.Size = New System.Drawing.Size(516, 19)
        Me.LBL_Header.TabIndex = 0
        Me.LBL_Header.Text = "Information:"
        '
        'BTN_No
        '
        Me.BTN_No.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_No.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_No.Enabled = False
        Me.BTN_No.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_No.Image = Global.CodeBase.My.Resources.Resources.renvevia16_cancel
        Me.BTN_No.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_No.Location = New System.Drawing.Point(154, 13)
        Me.BTN_No.Name = "BTN_No"
        Me.BTN_No.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_No.Size = New System.Drawing.Size(93, 27)
        Me.BTN_No.TabIndex = 2
        Me.BTN_No.Text = "&No"
        Me.BTN_No.UseVisualStyleBackColor = False
        Me.BTN_No.Visible = False
        '
        'LST_Info
        '
        Me.LST_Info.BackColor = System.Drawing.SystemColors.Window
        Me.LST_Info.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_Info.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LST_Info.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_Info.HorizontalExtent = 1800
        Me.LST_Info.HorizontalScrollbar = True
        Me.LST_Info.Location = New System.Drawing.Point(8, 26)
        Me.LST_Info.Margin = New System.Windows.Forms.Padding(15)
        Me.LST_Info.Name = "LST_Info"
        Me.LST_Info.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_Info.SelectedIndexLast = 0
        Me.LST_Info.Size = New System.Drawing.Size(516, 371)
        Me.LST_Info.TabIndex = 1
        '
        'PNL_SecondayButtons
        '
        Me.PNL_SecondayButtons.BorderColorDark = System.Drawing.Color.Empty
        Me.PNL_SecondayButtons.BorderColorLight = System.Drawing.SystemColors.Window
        Me.PNL_SecondayButtons.BorderShowBottom = False
        Me.PNL_SecondayButtons.BorderShowLeft = False
        Me.PNL_SecondayButtons.BorderShowRight = False
        Me.PNL_SecondayButtons.BorderShowTop = False
        Me.PNL_SecondayButtons.Caption = ""
        Me.PNL_SecondayButtons.Controls.Add(Me.BTN_Help)
        Me.PNL_SecondayButtons.Controls.Add(Me.BTN_File)
        Me.PNL_SecondayButtons.Controls.Add(Me.BTN_Copy)
        Me.PNL_SecondayButtons.Controls.Add(Me.BTN_Close)
        Me.PNL_SecondayButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PNL_SecondayButtons.GradientAngle = 90.0!
        Me.PNL_SecondayButtons.GradientButtonHoverDark = System.Drawing.SystemColors.Control
        Me.PNL_SecondayButtons.GradientButtonHoverLight = System.Drawing.SystemColors.Control
        Me.PNL_SecondayButtons.GradientButtonNormalDark = System.Drawing.SystemColors.Control
        Me.PNL_SecondayButtons.GradientButtonNormalLight = System.Drawing.SystemColors.Control
        Me.PNL_SecondayButtons.Location = New System.Drawing.Point(0, 505)
        Me.PNL_SecondayButtons.Name = "PNL_SecondayButtons"
        Me.PNL_SecondayButtons.Size = New System.Drawing.Size(532, 48)
        Me.PNL_SecondayButtons.TabIndex = 3
        Me.PNL_SecondayButtons.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BTN_Help
        '
        Me.BTN_Help.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Help.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Help.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Help.Image = Global.CodeBase.My.Resources.Resources.aft16_Help
        Me.BTN_Help.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Help.Location = New System.Drawing.Point(274, 10)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Help.Size = New System.Drawing.Size(94, 27)
        Me.BTN_Help.TabIndex = 2
        Me.BTN_Help.Text = "&Help"
        Me.BTN_Help.UseVisualStyleBackColor = False
        '
        'BTN_File
        '
        Me.BTN_File.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_File.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_File.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_File.Image = Global.CodeBase.My.Resources.Resources.tl_Common_1004_save
        Me.BTN_File.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_File.Location = New System.Drawing.Point(154, 10)
        Me.BTN_File.Name = "BTN_File"
        Me.BTN_File.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_File.Size = New System.Drawing.Size(111, 27)
        Me.BTN_File.TabIndex = 1
        Me.BTN_File.Text = "     &Send To File..."
        Me.BTN_File.UseVisualStyleBackColor = False
        '
        'BTN_Copy
        '
        Me.BTN_Copy.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Copy.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Copy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Copy.Image = Global.CodeBase.My.Resources.Resources.aft16_Copy
        Me.BTN_Copy.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Copy.Location = New System.Drawing.Point(53, 10)
        Me.BTN_Copy.Name = "BTN_Copy"
        Me.BTN_Copy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Copy.Size = New System.Drawing.Size(94, 27)
        Me.BTN_Copy.TabIndex = 0
        Me.BTN_Copy.Text = "     Copy &All"
        Me.BTN_Copy.UseVisualStyleBackColor = False
        '
        'BTN_Close
        '
        Me.BTN_Close.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Close.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Close.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Close.Image = Global.CodeBase.My.Resources.Resources.aft16_close
        Me.BTN_Close.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Close.Location = New System.Drawing.Point(377, 10)
        Me.BTN_Close.Name = "BTN_Close"
        Me.BTN_Close.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Close.Size = New System.Drawing.Size(94, 27)
        Me.BTN_Close.TabIndex = 3
        Me.BTN_Close.Text = "     &Close"
        Me.BTN_Close.UseVisualStyleBackColor = False
        '
        'PNL_YesNoOkCancel
        '
        Me.PNL_YesNoOkCancel.BorderColorDark = System.Drawing.Color.Empty
        Me.PNL_YesNoOkCancel.BorderColorLight = System.Drawing.SystemColors.Window
        Me.PNL_YesNoOkCancel.BorderShowBottom = False
        Me.PNL_YesNoOkCancel.BorderShowLeft = False
        Me.PNL_YesNoOkCancel.BorderShowRight = False
        Me.PNL_YesNoOkCancel.Caption = ""
        Me.PNL_YesNoOkCancel.Controls.Add(Me.BTN_Yes)
        Me.PNL_YesNoOkCancel.Controls.Add(Me.BTN_OK)
        Me.PNL_YesNoOkCancel.Controls.Add(Me.BTN_No)
        Me.PNL_YesNoOkCancel.Controls.Add(Me.BTN_Cancel)
        Me.PNL_YesNoOkCancel.Dock = System.Windows.Forms.DockStyle.Top
        Me.PNL_YesNoOkCancel.GradientAngle = 90.0!
        Me.PNL_YesNoOkCancel.GradientButtonHoverDark = System.Drawing.SystemColors.Control
        Me.PNL_YesNoOkCancel.GradientButtonHoverLight = System.Drawing.SystemColors.Control
        Me.PNL_YesNoOkCancel.GradientButtonNormalDark = System.Drawing.SystemColors.Control
        Me.PNL_YesNoOkCancel.GradientButtonNormalLight = System.Drawing.SystemColors.Control
        Me.PNL_YesNoOkCancel.Location = New System.Drawing.Point(0, 48)
        Me.PNL_YesNoOkCancel.Name = "PNL_YesNoOkCancel"
        Me.PNL_YesNoOkCancel.Padding = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.PNL_YesNoOkCancel.Size = New System.Drawing.Size(532, 53)
        Me.PNL_YesNoOkCancel.TabIndex = 1
        Me.PNL_YesNoOkCancel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BTN_Yes
        '
        Me.BTN_Yes.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Yes.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Yes.Enabled = False
        Me.BTN_Yes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Yes.Image = Global.CodeBase.My.Resources.Resources.aft16_check
        Me.BTN_Yes.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Yes.Location = New System.Drawing.Point(51, 13)
        Me.BTN_Yes.Name = "BTN_Yes"
        Me.BTN_Yes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Yes.Size = New System.Drawing.Size(93, 27)
        Me.BTN_Yes.TabIndex = 0
        Me.BTN_Yes.Text = "&Yes"
        Me.BTN_Yes.UseVisualStyleBackColor = False
        Me.BTN_Yes.Visible = False
        '
        'BTN_OK
        '
        Me.BTN_OK.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_OK.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_OK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_OK.Image = Global.CodeBase.My.Resources.Resources.aft16_check
        Me.BTN_OK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_OK.Location = New System.Drawing.Point(154, 13)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_OK.Size = New System.Drawing.Size(93, 27)
        Me.BTN_OK.TabIndex = 1
        Me.BTN_OK.Text = "&OK"
        Me.BTN_OK.UseVisualStyleBackColor = False
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Cancel.Image = Global.CodeBase.My.Resources.Resources.aft16_db_cancel_2
        Me.BTN_Cancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Cancel.Location = New System.Drawing.Point(256, 13)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Cancel.Size = New System.Drawing.Size(93, 27)
        Me.BTN_Cancel.TabIndex = 3
        Me.BTN_Cancel.Text = "     Cancel"
        Me.BTN_Cancel.UseVisualStyleBackColor = False
        '
        'InfoForm
        '
        Me.AcceptButton = Me.BTN_No
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(532, 553)
        Me.ControlBox = False
        Me.Controls.Add(Me.FRM_InfoControls)
        Me.Controls.Add(Me.PNL_SecondayButtons)
        Me.Controls.Add(Me.PNL_YesNoOkCancel)
        Me.Controls.Add(Me.FRM_QuestionControls)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "InfoForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Information"
        Me.FRM_QuestionControls.ResumeLayout(False)
        CType(Me.IMG_Msgbox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FRM_InfoControls.ResumeLayout(False)
        Me.PNL_SecondayButtons.ResumeLayout(False)
        Me.PNL_YesNoOkCancel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PNL_SecondayButtons As AFTPanel
    Friend WithEvents PNL_YesNoOkCancel As AFTPanel
    Friend WithEvents LSV_Info As System.Windows.Forms.ListView
#End Region
End Class
