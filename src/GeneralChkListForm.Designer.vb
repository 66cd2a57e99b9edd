<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GeneralChkListForm
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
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
    Public WithEvents TIM_Timer As System.Windows.Forms.Timer
    Public WithEvents LBL_GeneralCheckListHeader As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GeneralChkListForm))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.OPT_Display_All = New System.Windows.Forms.RadioButton()
        Me.OPT_Display_Selected = New System.Windows.Forms.RadioButton()
        Me.TIM_Timer = New System.Windows.Forms.Timer(Me.components)
        Me.LBL_GeneralCheckListHeader = New System.Windows.Forms.Label()
        Me.BTN_Help = New System.Windows.Forms.Button()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.BTN_OK = New System.Windows.Forms.Button()
        Me.PNL_Buttons = New System.Windows.Forms.Panel()
        Me.BTN_Select_All = New System.Windows.Forms.Button()
        Me.BTN_Select_Invert = New System.Windows.Forms.Button()
        Me.BTN_Select_None = New System.Windows.Forms.Button()
        Me.LST_GenCheckList = New AFTCheckedListBox()
        Me.LBL_Count = New System.Windows.Forms.Label()
        Me.PNL_Buttons.SuspendLayout()
        Me.SuspendLayout()
        '
        'OPT_Display_All
        '
        Me.OPT_Display_All.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_Display_All.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Display_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Display_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Display_All.Image = CType(resources.GetObject("OPT_Display_All.Image"), System.Drawing.Image)
        Me.OPT_Display_All.Location = New System.Drawing.Point(339, 183)
        Me.OPT_Display_All.Name = "OPT_Display_All"
        Me.OPT_Display_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Display_All.Size = New System.Drawing.Size(24, 22)
        Me.OPT_Display_All.TabIndex = 9
        Me.OPT_Display_All.Tag = "0"
        Me.OPT_Display_All.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.OPT_Display_All, "Show All Pipes")
        Me.OPT_Display_All.UseVisualStyleBackColor = False
        '
        'OPT_Display_Selected
        '
        Me.OPT_Display_Selected.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_Display_Selected.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Display_Selected.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Display_Selected.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Display_Selected.Image = CType(resources.GetObject("OPT_Display_Selected.Image"), System.Drawing.Image)
        Me.OPT_Display_Selected.Location = New System.Drawing.Point(363, 183)
        Me.OPT_Display_Selected.Name = "OPT_Display_Selected"
        Me.OPT_Display_Selected.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Display_Selected.Size = New System.Drawing.Size(24, 22)
        Me.OPT_Display_Selected.TabIndex = 10
        Me.OPT_Display_Selected.Tag = "1"
        Me.OPT_Display_Selected.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.OPT_Display_Selected, "Only Show Pipes Currently Selected")
        Me.OPT_Display_Selected.UseVisualStyleBackColor = False
        '
        'TIM_Timer
        '
        Me.TIM_Timer.Interval = 1
        '
        'LBL_GeneralCheckListHeader
        '
        Me.LBL_GeneralCheckListHeader.AutoSize = True
        Me.LBL_GeneralCheckListHeader.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_GeneralCheckListHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_GeneralCheckListHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_GeneralCheckListHeader.Location = New System.Drawing.Point(10, 10)
        Me.LBL_GeneralCheckListHeader.MaximumSize = New System.Drawing.Size(383, 0)
        Me.LBL_GeneralCheckListHeader.Name = "LBL_GeneralCheckListHeader"
        Me.LBL_GeneralCheckListHeader.Padding = New System.Windows.Forms.Padding(0, 0, 0, 9)
        Me.LBL_GeneralCheckListHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_GeneralCheckListHeader.Size = New System.Drawing.Size(114, 22)
        Me.LBL_GeneralCheckListHeader.TabIndex = 0
        Me.LBL_GeneralCheckListHeader.Text = "LBL_GeneralTextInput"
        '
        'BTN_Help
        '
        Me.BTN_Help.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.BTN_Help.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Help.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Help.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Help.Image = My.Resources.Resources.aft16_Help
        Me.BTN_Help.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Help.Location = New System.Drawing.Point(285, 5)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Help.Size = New System.Drawing.Size(90, 27)
        Me.BTN_Help.TabIndex = 2
        Me.BTN_Help.Text = "&Help"
        Me.BTN_Help.UseVisualStyleBackColor = False
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.BTN_Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Cancel.Image = My.Resources.Resources.aft16_db_cancel_2
        Me.BTN_Cancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Cancel.Location = New System.Drawing.Point(189, 5)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Cancel.Size = New System.Drawing.Size(90, 27)
        Me.BTN_Cancel.TabIndex = 1
        Me.BTN_Cancel.Text = "     Cancel"
        Me.BTN_Cancel.UseVisualStyleBackColor = False
        '
        'BTN_OK
        '
        Me.BTN_OK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.BTN_OK.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_OK.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_OK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_OK.Image = My.Resources.Resources.aft16_check
        Me.BTN_OK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_OK.Location = New System.Drawing.Point(93, 5)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_OK.Size = New System.Drawing.Size(90, 27)
        Me.BTN_OK.TabIndex = 0
        Me.BTN_OK.Text = "&OK"
        Me.BTN_OK.UseVisualStyleBackColor = False
        '
        'PNL_Buttons
        '
        Me.PNL_Buttons.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.PNL_Buttons.Controls.Add(Me.BTN_OK)
        Me.PNL_Buttons.Controls.Add(Me.BTN_Help)
        Me.PNL_Buttons.Controls.Add(Me.BTN_Cancel)
        Me.PNL_Buttons.Location = New System.Drawing.Point(11, 238)
        Me.PNL_Buttons.Name = "PNL_Buttons"
        Me.PNL_Buttons.Size = New System.Drawing.Size(383, 37)
        Me.PNL_Buttons.TabIndex = 3
        '
        'BTN_Select_All
        '
        Me.BTN_Select_All.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Select_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Select_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Select_All.Location = New System.Drawing.Point(12, 183)
        Me.BTN_Select_All.Name = "BTN_Select_All"
        Me.BTN_Select_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Select_All.Size = New System.Drawing.Size(44, 22)
        Me.BTN_Select_All.TabIndex = 6
        Me.BTN_Select_All.Tag = "0"
        Me.BTN_Select_All.Text = "&All"
        Me.BTN_Select_All.UseVisualStyleBackColor = False
        '
        'BTN_Select_Invert
        '
        Me.BTN_Select_Invert.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Select_Invert.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Select_Invert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Select_Invert.Location = New System.Drawing.Point(100, 183)
        Me.BTN_Select_Invert.Name = "BTN_Select_Invert"
        Me.BTN_Select_Invert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Select_Invert.Size = New System.Drawing.Size(44, 22)
        Me.BTN_Select_Invert.TabIndex = 8
        Me.BTN_Select_Invert.Tag = "2"
        Me.BTN_Select_Invert.Text = "&Invert"
        Me.BTN_Select_Invert.UseVisualStyleBackColor = False
        '
        'BTN_Select_None
        '
        Me.BTN_Select_None.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Select_None.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Select_None.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Select_None.Location = New System.Drawing.Point(56, 183)
        Me.BTN_Select_None.Name = "BTN_Select_None"
        Me.BTN_Select_None.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Select_None.Size = New System.Drawing.Size(44, 22)
        Me.BTN_Select_None.TabIndex = 7
        Me.BTN_Select_None.Tag = "1"
        Me.BTN_Select_None.Text = "&None"
        Me.BTN_Select_None.UseVisualStyleBackColor = False
        '
        'LST_GenCheckList
        '
        Me.LST_GenCheckList.BackColor = System.Drawing.SystemColors.Window
        Me.LST_GenCheckList.CheckOnClick = True
        Me.LST_GenCheckList.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_GenCheckList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_GenCheckList.Location = New System.Drawing.Point(13, 25)
        Me.LST_GenCheckList.Name = "LST_GenCheckList"
        Me.LST_GenCheckList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_GenCheckList.SelectedIndexLast = 0
        Me.LST_GenCheckList.Size = New System.Drawing.Size(373, 154)
        Me.LST_GenCheckList.TabIndex = 11
        '
        'LBL_Count
        '
        Me.LBL_Count.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Count.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Count.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LBL_Count.Location = New System.Drawing.Point(11, 211)
        Me.LBL_Count.Name = "LBL_Count"
        Me.LBL_Count.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Count.Size = New System.Drawing.Size(375, 15)
        Me.LBL_Count.TabIndex = 12
        Me.LBL_Count.Text = "Selected:"
        '
        'GeneralChkListForm
        '
        Me.AcceptButton = Me.BTN_OK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.BTN_Cancel
        Me.ClientSize = New System.Drawing.Size(404, 278)
        Me.ControlBox = False
        Me.Controls.Add(Me.LBL_Count)
        Me.Controls.Add(Me.LST_GenCheckList)
        Me.Controls.Add(Me.OPT_Display_All)
        Me.Controls.Add(Me.OPT_Display_Selected)
        Me.Controls.Add(Me.BTN_Select_All)
        Me.Controls.Add(Me.BTN_Select_Invert)
        Me.Controls.Add(Me.BTN_Select_None)
        Me.Controls.Add(Me.PNL_Buttons)
        Me.Controls.Add(Me.LBL_GeneralCheckListHeader)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(409, 28)
        Me.Name = "GeneralChkListForm"
        Me.Padding = New System.Windows.Forms.Padding(10, 10, 10, 0)
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Options"
        Me.PNL_Buttons.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
	Public WithEvents BTN_Help As System.Windows.Forms.Button
	Public WithEvents BTN_Cancel As System.Windows.Forms.Button
	Public WithEvents BTN_OK As System.Windows.Forms.Button
	Friend WithEvents PNL_Buttons As System.Windows.Forms.Panel
	Public WithEvents OPT_Display_All As System.Windows.Forms.RadioButton
	Public WithEvents OPT_Display_Selected As System.Windows.Forms.RadioButton
	Public WithEvents BTN_Select_All As System.Windows.Forms.Button
	Public WithEvents BTN_Select_Invert As System.Windows.Forms.Button
    Public WithEvents BTN_Select_None As System.Windows.Forms.Button
    Public WithEvents LST_GenCheckList As AFTCheckedListBox
	Public WithEvents LBL_Count As System.Windows.Forms.Label
#End Region
End Class
