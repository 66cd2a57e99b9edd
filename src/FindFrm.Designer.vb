<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class FindFrm
#Region "Windows Form Designer generated code "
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
	Public WithEvents BTN_ClearBookmarks As System.Windows.Forms.Button
	Public WithEvents BTN_DelBookmark As System.Windows.Forms.Button
	Public WithEvents BTN_AddBookmark As System.Windows.Forms.Button
	Public WithEvents LST_Bookmarks As AFTListBox
	Public WithEvents FRM_Bookmarks As System.Windows.Forms.GroupBox
	Public WithEvents BTN_Help As System.Windows.Forms.Button
    Public WithEvents TXT_Number As System.Windows.Forms.TextBox
    Public WithEvents OPT_Type_Junction As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Type_Pipe As System.Windows.Forms.RadioButton
    Public WithEvents BTN_Cancel As System.Windows.Forms.Button
    Public WithEvents BTN_Find As System.Windows.Forms.Button
    Public WithEvents LST_Pipes As AFTListBox
    Public WithEvents LST_Junctions As AFTListBox
	Public WithEvents OPT_Filter_ShowAll As System.Windows.Forms.RadioButton
	Public WithEvents OPT_Filter_Undefined As System.Windows.Forms.RadioButton
	Public WithEvents OPT_Filter_SpecialConditions As System.Windows.Forms.RadioButton
	Public WithEvents CMB_JunctionTypes As AFTComboBox
    Public WithEvents LBL_Junction As System.Windows.Forms.Label
    Public WithEvents LBL_Pipe As System.Windows.Forms.Label
    Public WithEvents FRM_Search As System.Windows.Forms.GroupBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.FRM_Bookmarks = New System.Windows.Forms.GroupBox()
        Me.BTN_ClearBookmarks = New System.Windows.Forms.Button()
        Me.BTN_DelBookmark = New System.Windows.Forms.Button()
        Me.BTN_AddBookmark = New System.Windows.Forms.Button()
        Me.LST_Bookmarks = New CodeBase.AFTListBox()
        Me.BTN_Help = New System.Windows.Forms.Button()
        Me.TXT_Number = New System.Windows.Forms.TextBox()
        Me.OPT_Type_Junction = New System.Windows.Forms.RadioButton()
        Me.OPT_Type_Pipe = New System.Windows.Forms.RadioButton()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.BTN_Find = New System.Windows.Forms.Button()
        Me.FRM_Search = New System.Windows.Forms.GroupBox()
        Me.LST_Pipes = New CodeBase.AFTListBox()
        Me.LST_Junctions = New CodeBase.AFTListBox()
        Me.OPT_Filter_ShowAll = New System.Windows.Forms.RadioButton()
        Me.OPT_Filter_Undefined = New System.Windows.Forms.RadioButton()
        Me.OPT_Filter_SpecialConditions = New System.Windows.Forms.RadioButton()
        Me.CMB_JunctionTypes = New CodeBase.AFTComboBox()
        Me.LBL_Junction = New System.Windows.Forms.Label()
        Me.LBL_Pipe = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.FRM_Bookmarks.SuspendLayout()
        Me.FRM_Search.SuspendLayout()
        Me.SuspendLayout()
        '
        'FRM_Bookmarks
        '
        Me.FRM_Bookmarks.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Bookmarks.Controls.Add(Me.BTN_ClearBookmarks)
        Me.FRM_Bookmarks.Controls.Add(Me.BTN_DelBookmark)
        Me.FRM_Bookmarks.Controls.Add(Me.BTN_AddBookmark)
        Me.FRM_Bookmarks.Controls.Add(Me.LST_Bookmarks)
        Me.FRM_Bookmarks.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Bookmarks.Location = New System.Drawing.Point(16, 330)
        Me.FRM_Bookmarks.Name = "FRM_Bookmarks"
        Me.FRM_Bookmarks.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Bookmarks.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Bookmarks.Size = New System.Drawing.Size(531, 155)
        Me.FRM_Bookmarks.TabIndex = 5
        Me.FRM_Bookmarks.TabStop = False
        Me.FRM_Bookmarks.Text = "&Bookmarks"
        '
        'BTN_ClearBookmarks
        '
        Me.BTN_ClearBookmarks.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ClearBookmarks.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ClearBookmarks.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ClearBookmarks.Image = My.Resources.Resources.renvevia16_cancel
        Me.BTN_ClearBookmarks.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_ClearBookmarks.Location = New System.Drawing.Point(435, 80)
        Me.BTN_ClearBookmarks.Name = "BTN_ClearBookmarks"
        Me.BTN_ClearBookmarks.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ClearBookmarks.Size = New System.Drawing.Size(80, 27)
        Me.BTN_ClearBookmarks.TabIndex = 3
        Me.BTN_ClearBookmarks.Text = "      C&lear All"
        Me.BTN_ClearBookmarks.UseVisualStyleBackColor = False
        '
        'BTN_DelBookmark
        '
        Me.BTN_DelBookmark.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_DelBookmark.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_DelBookmark.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_DelBookmark.Image = My.Resources.Resources.aft16_Delete
        Me.BTN_DelBookmark.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_DelBookmark.Location = New System.Drawing.Point(435, 50)
        Me.BTN_DelBookmark.Name = "BTN_DelBookmark"
        Me.BTN_DelBookmark.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_DelBookmark.Size = New System.Drawing.Size(80, 27)
        Me.BTN_DelBookmark.TabIndex = 2
        Me.BTN_DelBookmark.Text = "    D&elete"
        Me.BTN_DelBookmark.UseVisualStyleBackColor = False
        '
        'BTN_AddBookmark
        '
        Me.BTN_AddBookmark.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_AddBookmark.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_AddBookmark.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_AddBookmark.Image = My.Resources.Resources.aft16_plusgreensmall
        Me.BTN_AddBookmark.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_AddBookmark.Location = New System.Drawing.Point(435, 21)
        Me.BTN_AddBookmark.Name = "BTN_AddBookmark"
        Me.BTN_AddBookmark.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_AddBookmark.Size = New System.Drawing.Size(80, 27)
        Me.BTN_AddBookmark.TabIndex = 1
        Me.BTN_AddBookmark.Text = "A&dd"
        Me.BTN_AddBookmark.UseVisualStyleBackColor = False
        '
        'LST_Bookmarks
        '
        Me.LST_Bookmarks.BackColor = System.Drawing.SystemColors.Window
        Me.LST_Bookmarks.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_Bookmarks.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_Bookmarks.Location = New System.Drawing.Point(13, 20)
        Me.LST_Bookmarks.Name = "LST_Bookmarks"
        Me.LST_Bookmarks.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_Bookmarks.SelectedIndexLast = 0
        Me.LST_Bookmarks.Size = New System.Drawing.Size(404, 121)
        Me.LST_Bookmarks.TabIndex = 0
        '
        'BTN_Help
        '
        Me.BTN_Help.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Help.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Help.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Help.Image = My.Resources.Resources.aft16_Help
        Me.BTN_Help.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Help.Location = New System.Drawing.Point(558, 71)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Help.Size = New System.Drawing.Size(90, 27)
        Me.BTN_Help.TabIndex = 8
        Me.BTN_Help.Text = "&Help"
        Me.BTN_Help.UseVisualStyleBackColor = False
        '
        'TXT_Number
        '
        Me.TXT_Number.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Number.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Number.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Number.Location = New System.Drawing.Point(78, 35)
        Me.TXT_Number.MaxLength = 0
        Me.TXT_Number.Name = "TXT_Number"
        Me.TXT_Number.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Number.Size = New System.Drawing.Size(68, 20)
        Me.TXT_Number.TabIndex = 3
        '
        'OPT_Type_Junction
        '
        Me.OPT_Type_Junction.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Type_Junction.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Type_Junction.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Type_Junction.Location = New System.Drawing.Point(79, 13)
        Me.OPT_Type_Junction.Name = "OPT_Type_Junction"
        Me.OPT_Type_Junction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Type_Junction.Size = New System.Drawing.Size(77, 21)
        Me.OPT_Type_Junction.TabIndex = 1
        Me.OPT_Type_Junction.Tag = "1"
        Me.OPT_Type_Junction.Text = "Jun&ction"
        Me.OPT_Type_Junction.UseVisualStyleBackColor = False
        '
        'OPT_Type_Pipe
        '
        Me.OPT_Type_Pipe.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Type_Pipe.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Type_Pipe.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Type_Pipe.Location = New System.Drawing.Point(29, 11)
        Me.OPT_Type_Pipe.Name = "OPT_Type_Pipe"
        Me.OPT_Type_Pipe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Type_Pipe.Size = New System.Drawing.Size(60, 25)
        Me.OPT_Type_Pipe.TabIndex = 0
        Me.OPT_Type_Pipe.Tag = "0"
        Me.OPT_Type_Pipe.Text = "P&ipe"
        Me.OPT_Type_Pipe.UseVisualStyleBackColor = False
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Cancel.Image = My.Resources.Resources.aft16_db_cancel_2
        Me.BTN_Cancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Cancel.Location = New System.Drawing.Point(558, 42)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Cancel.Size = New System.Drawing.Size(90, 27)
        Me.BTN_Cancel.TabIndex = 7
        Me.BTN_Cancel.Text = "Cancel"
        Me.BTN_Cancel.UseVisualStyleBackColor = False
        '
        'BTN_Find
        '
        Me.BTN_Find.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Find.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Find.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Find.Image = My.Resources.Resources.aft16_check
        Me.BTN_Find.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Find.Location = New System.Drawing.Point(558, 13)
        Me.BTN_Find.Name = "BTN_Find"
        Me.BTN_Find.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Find.Size = New System.Drawing.Size(90, 27)
        Me.BTN_Find.TabIndex = 6
        Me.BTN_Find.Text = "&Find"
        Me.BTN_Find.UseVisualStyleBackColor = False
        '
        'FRM_Search
        '
        Me.FRM_Search.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Search.Controls.Add(Me.LST_Pipes)
        Me.FRM_Search.Controls.Add(Me.LST_Junctions)
        Me.FRM_Search.Controls.Add(Me.OPT_Filter_ShowAll)
        Me.FRM_Search.Controls.Add(Me.OPT_Filter_Undefined)
        Me.FRM_Search.Controls.Add(Me.OPT_Filter_SpecialConditions)
        Me.FRM_Search.Controls.Add(Me.CMB_JunctionTypes)
        Me.FRM_Search.Controls.Add(Me.LBL_Junction)
        Me.FRM_Search.Controls.Add(Me.LBL_Pipe)
        Me.FRM_Search.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Search.Location = New System.Drawing.Point(16, 63)
        Me.FRM_Search.Name = "FRM_Search"
        Me.FRM_Search.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Search.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Search.Size = New System.Drawing.Size(531, 260)
        Me.FRM_Search.TabIndex = 4
        Me.FRM_Search.TabStop = False
        Me.FRM_Search.Text = "Sea&rch"
        '
        'LST_Pipes
        '
        Me.LST_Pipes.BackColor = System.Drawing.SystemColors.Window
        Me.LST_Pipes.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_Pipes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_Pipes.HorizontalExtent = 500
        Me.LST_Pipes.HorizontalScrollbar = True
        Me.LST_Pipes.Location = New System.Drawing.Point(19, 97)
        Me.LST_Pipes.Name = "LST_Pipes"
        Me.LST_Pipes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_Pipes.SelectedIndexLast = 0
        Me.LST_Pipes.Size = New System.Drawing.Size(242, 147)
        Me.LST_Pipes.TabIndex = 4
        '
        'LST_Junctions
        '
        Me.LST_Junctions.BackColor = System.Drawing.SystemColors.Window
        Me.LST_Junctions.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_Junctions.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_Junctions.HorizontalExtent = 500
        Me.LST_Junctions.HorizontalScrollbar = True
        Me.LST_Junctions.Location = New System.Drawing.Point(274, 97)
        Me.LST_Junctions.Name = "LST_Junctions"
        Me.LST_Junctions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_Junctions.SelectedIndexLast = 0
        Me.LST_Junctions.Size = New System.Drawing.Size(242, 147)
        Me.LST_Junctions.TabIndex = 7
        '
        'OPT_Filter_ShowAll
        '
        Me.OPT_Filter_ShowAll.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Filter_ShowAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Filter_ShowAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Filter_ShowAll.Location = New System.Drawing.Point(20, 23)
        Me.OPT_Filter_ShowAll.Name = "OPT_Filter_ShowAll"
        Me.OPT_Filter_ShowAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Filter_ShowAll.Size = New System.Drawing.Size(158, 17)
        Me.OPT_Filter_ShowAll.TabIndex = 0
        Me.OPT_Filter_ShowAll.Tag = "0"
        Me.OPT_Filter_ShowAll.Text = "Show &All"
        Me.OPT_Filter_ShowAll.UseVisualStyleBackColor = False
        '
        'OPT_Filter_Undefined
        '
        Me.OPT_Filter_Undefined.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Filter_Undefined.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Filter_Undefined.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Filter_Undefined.Location = New System.Drawing.Point(20, 41)
        Me.OPT_Filter_Undefined.Name = "OPT_Filter_Undefined"
        Me.OPT_Filter_Undefined.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Filter_Undefined.Size = New System.Drawing.Size(158, 17)
        Me.OPT_Filter_Undefined.TabIndex = 1
        Me.OPT_Filter_Undefined.TabStop = True
        Me.OPT_Filter_Undefined.Tag = "1"
        Me.OPT_Filter_Undefined.Text = "Show &Undefined"
        Me.OPT_Filter_Undefined.UseVisualStyleBackColor = False
        '
        'OPT_Filter_SpecialConditions
        '
        Me.OPT_Filter_SpecialConditions.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Filter_SpecialConditions.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Filter_SpecialConditions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Filter_SpecialConditions.Location = New System.Drawing.Point(20, 59)
        Me.OPT_Filter_SpecialConditions.Name = "OPT_Filter_SpecialConditions"
        Me.OPT_Filter_SpecialConditions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Filter_SpecialConditions.Size = New System.Drawing.Size(158, 17)
        Me.OPT_Filter_SpecialConditions.TabIndex = 2
        Me.OPT_Filter_SpecialConditions.TabStop = True
        Me.OPT_Filter_SpecialConditions.Tag = "2"
        Me.OPT_Filter_SpecialConditions.Text = "Show &Special Conditions"
        Me.OPT_Filter_SpecialConditions.UseVisualStyleBackColor = False
        '
        'CMB_JunctionTypes
        '
        Me.CMB_JunctionTypes.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_JunctionTypes.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_JunctionTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_JunctionTypes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_JunctionTypes.Location = New System.Drawing.Point(274, 71)
        Me.CMB_JunctionTypes.Name = "CMB_JunctionTypes"
        Me.CMB_JunctionTypes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_JunctionTypes.Size = New System.Drawing.Size(242, 21)
        Me.CMB_JunctionTypes.Sorted = True
        Me.CMB_JunctionTypes.TabIndex = 6
        '
        'LBL_Junction
        '
        Me.LBL_Junction.AutoSize = True
        Me.LBL_Junction.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Junction.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Junction.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Junction.Location = New System.Drawing.Point(274, 54)
        Me.LBL_Junction.Name = "LBL_Junction"
        Me.LBL_Junction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Junction.Size = New System.Drawing.Size(55, 13)
        Me.LBL_Junction.TabIndex = 5
        Me.LBL_Junction.Text = "&Junctions:"
        '
        'LBL_Pipe
        '
        Me.LBL_Pipe.AutoSize = True
        Me.LBL_Pipe.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Pipe.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Pipe.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Pipe.Location = New System.Drawing.Point(20, 80)
        Me.LBL_Pipe.Name = "LBL_Pipe"
        Me.LBL_Pipe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Pipe.Size = New System.Drawing.Size(36, 13)
        Me.LBL_Pipe.TabIndex = 3
        Me.LBL_Pipe.Text = "&Pipes:"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(27, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(47, 17)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "&Number:"
        '
        'FindFrm
        '
        Me.AcceptButton = Me.BTN_Find
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.BTN_Cancel
        Me.ClientSize = New System.Drawing.Size(656, 495)
        Me.Controls.Add(Me.FRM_Bookmarks)
        Me.Controls.Add(Me.BTN_Help)
        Me.Controls.Add(Me.TXT_Number)
        Me.Controls.Add(Me.OPT_Type_Junction)
        Me.Controls.Add(Me.OPT_Type_Pipe)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_Find)
        Me.Controls.Add(Me.FRM_Search)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(128, 336)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FindFrm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Find"
        Me.FRM_Bookmarks.ResumeLayout(False)
        Me.FRM_Search.ResumeLayout(False)
        Me.FRM_Search.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
