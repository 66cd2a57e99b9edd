<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OutputNote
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
        Me.components = New System.ComponentModel.Container
        Me.btnHide = New System.Windows.Forms.Button
        Me.pnlNote = New System.Windows.Forms.Panel
        Me.txtNote = New System.Windows.Forms.TextBox
        Me.mFormatNote = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mUndo = New System.Windows.Forms.ToolStripMenuItem
        Me.mSep1 = New System.Windows.Forms.ToolStripSeparator
        Me.mCut = New System.Windows.Forms.ToolStripMenuItem
        Me.mCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.mPaste = New System.Windows.Forms.ToolStripMenuItem
        Me.mDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.mSep2 = New System.Windows.Forms.ToolStripSeparator
        Me.mSelectAll = New System.Windows.Forms.ToolStripMenuItem
        Me.mSep3 = New System.Windows.Forms.ToolStripSeparator
        Me.mFont = New System.Windows.Forms.ToolStripMenuItem
        Me.msep4 = New System.Windows.Forms.ToolStripSeparator
        Me.mAlign = New System.Windows.Forms.ToolStripMenuItem
        Me.mAlignLeft = New System.Windows.Forms.ToolStripMenuItem
        Me.mAlignRight = New System.Windows.Forms.ToolStripMenuItem
        Me.mAlignCenter = New System.Windows.Forms.ToolStripMenuItem
        Me.mSep5 = New System.Windows.Forms.ToolStripSeparator
        Me.mBackColor = New System.Windows.Forms.ToolStripMenuItem
        Me.mSep6 = New System.Windows.Forms.ToolStripSeparator
        Me.mDefaults = New System.Windows.Forms.ToolStripMenuItem
        Me.pnlNote.SuspendLayout()
        Me.mFormatNote.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnHide
        '
        Me.btnHide.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHide.BackColor = System.Drawing.Color.Transparent
        Me.btnHide.FlatAppearance.BorderColor = System.Drawing.SystemColors.Info
        Me.btnHide.FlatAppearance.BorderSize = 0
        Me.btnHide.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHide.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHide.Location = New System.Drawing.Point(220, 1)
        Me.btnHide.Name = "btnHide"
        Me.btnHide.Size = New System.Drawing.Size(18, 18)
        Me.btnHide.TabIndex = 1
        Me.btnHide.TabStop = False
        Me.btnHide.Text = "X"
        Me.btnHide.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnHide.UseVisualStyleBackColor = False
        '
        'pnlNote
        '
        Me.pnlNote.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlNote.Controls.Add(Me.txtNote)
        Me.pnlNote.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlNote.Location = New System.Drawing.Point(0, 0)
        Me.pnlNote.Name = "pnlNote"
        Me.pnlNote.Padding = New System.Windows.Forms.Padding(8, 16, 8, 8)
        Me.pnlNote.Size = New System.Drawing.Size(247, 187)
        Me.pnlNote.TabIndex = 2
        '
        'txtNote
        '
        Me.txtNote.BackColor = System.Drawing.SystemColors.Info
        Me.txtNote.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNote.ContextMenuStrip = Me.mFormatNote
        Me.txtNote.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNote.Location = New System.Drawing.Point(8, 16)
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtNote.Size = New System.Drawing.Size(229, 161)
        Me.txtNote.TabIndex = 0
        '
        'mFormatNote
        '
        Me.mFormatNote.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mUndo, Me.mSep1, Me.mCut, Me.mCopy, Me.mPaste, Me.mDelete, Me.mSep2, Me.mSelectAll, Me.mSep3, Me.mFont, Me.msep4, Me.mAlign, Me.mSep5, Me.mBackColor, Me.mSep6, Me.mDefaults})
        Me.mFormatNote.Name = "mFormatNote"
        Me.mFormatNote.Size = New System.Drawing.Size(180, 260)
        '
        'mUndo
        '
        Me.mUndo.Name = "mUndo"
        Me.mUndo.Size = New System.Drawing.Size(179, 22)
        Me.mUndo.Text = "Undo"
        '
        'mSep1
        '
        Me.mSep1.Name = "mSep1"
        Me.mSep1.Size = New System.Drawing.Size(176, 6)
        '
        'mCut
        '
        Me.mCut.Name = "mCut"
        Me.mCut.Size = New System.Drawing.Size(179, 22)
        Me.mCut.Text = "Cut"
        '
        'mCopy
        '
        Me.mCopy.Name = "mCopy"
        Me.mCopy.Size = New System.Drawing.Size(179, 22)
        Me.mCopy.Text = "Copy"
        '
        'mPaste
        '
        Me.mPaste.Name = "mPaste"
        Me.mPaste.Size = New System.Drawing.Size(179, 22)
        Me.mPaste.Text = "Paste"
        '
        'mDelete
        '
        Me.mDelete.Name = "mDelete"
        Me.mDelete.Size = New System.Drawing.Size(179, 22)
        Me.mDelete.Text = "Delete"
        '
        'mSep2
        '
        Me.mSep2.Name = "mSep2"
        Me.mSep2.Size = New System.Drawing.Size(176, 6)
        '
        'mSelectAll
        '
        Me.mSelectAll.Name = "mSelectAll"
        Me.mSelectAll.Size = New System.Drawing.Size(179, 22)
        Me.mSelectAll.Text = "Select All"
        '
        'mSep3
        '
        Me.mSep3.Name = "mSep3"
        Me.mSep3.Size = New System.Drawing.Size(176, 6)
        '
        'mFont
        '
        Me.mFont.Name = "mFont"
        Me.mFont.Size = New System.Drawing.Size(179, 22)
        Me.mFont.Text = "Font..."
        '
        'msep4
        '
        Me.msep4.Name = "msep4"
        Me.msep4.Size = New System.Drawing.Size(176, 6)
        '
        'mAlign
        '
        Me.mAlign.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mAlignLeft, Me.mAlignRight, Me.mAlignCenter})
        Me.mAlign.Name = "mAlign"
        Me.mAlign.Size = New System.Drawing.Size(179, 22)
        Me.mAlign.Text = "Alignment"
        '
        'mAlignLeft
        '
        Me.mAlignLeft.Name = "mAlignLeft"
        Me.mAlignLeft.Size = New System.Drawing.Size(109, 22)
        Me.mAlignLeft.Text = "Left"
        '
        'mAlignRight
        '
        Me.mAlignRight.Name = "mAlignRight"
        Me.mAlignRight.Size = New System.Drawing.Size(109, 22)
        Me.mAlignRight.Text = "Right"
        '
        'mAlignCenter
        '
        Me.mAlignCenter.Name = "mAlignCenter"
        Me.mAlignCenter.Size = New System.Drawing.Size(109, 22)
        Me.mAlignCenter.Text = "Center"
        '
        'mSep5
        '
        Me.mSep5.Name = "mSep5"
        Me.mSep5.Size = New System.Drawing.Size(176, 6)
        '
        'mBackColor
        '
        Me.mBackColor.Name = "mBackColor"
        Me.mBackColor.Size = New System.Drawing.Size(179, 22)
        Me.mBackColor.Text = "Background Color..."
        '
        'mSep6
        '
        Me.mSep6.Name = "mSep6"
        Me.mSep6.Size = New System.Drawing.Size(176, 6)
        '
        'mDefaults
        '
        Me.mDefaults.Name = "mDefaults"
        Me.mDefaults.Size = New System.Drawing.Size(179, 22)
        Me.mDefaults.Text = "Default Settings"
        '
        'OutputNote
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Info
        Me.ClientSize = New System.Drawing.Size(247, 187)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnHide)
        Me.Controls.Add(Me.pnlNote)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "OutputNote"
        Me.ShowInTaskbar = False
        Me.pnlNote.ResumeLayout(False)
        Me.pnlNote.PerformLayout()
        Me.mFormatNote.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnHide As System.Windows.Forms.Button
    Friend WithEvents pnlNote As System.Windows.Forms.Panel
    Friend WithEvents txtNote As System.Windows.Forms.TextBox
    Friend WithEvents mFormatNote As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mBackColor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mUndo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mSep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mSep3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mFont As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mSep5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents msep4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mAlign As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mAlignLeft As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mAlignRight As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mAlignCenter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mSep6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mDefaults As System.Windows.Forms.ToolStripMenuItem
End Class
