''' <summary>
''' Summary description for EPATransfer.
''' Handles Exporting the ArrowViewer Arrowhead to an EPANET .inp file.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class TransferEPA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the controls through InitializeComponent; the Load handler then disables the action
    ''' buttons while the path box is still empty.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Public Property cancel As Boolean = False
    Friend Property Errortext As String = ""

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form's Dispose run even if disposing the component
        ' container throws.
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
        Me.BTN_BrowseImport = New System.Windows.Forms.Button()
        Me.Btn_Import = New System.Windows.Forms.Button()
        Me.BTN_Export = New System.Windows.Forms.Button()
        Me.BTN_BrowseExport = New System.Windows.Forms.Button()
        Me.TXT_Path = New System.Windows.Forms.TextBox()
        Me.LBL_Info = New System.Windows.Forms.Label()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.btn_TroubleShooting = New System.Windows.Forms.Button()
        Me.btn_Help = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'BTN_BrowseImport
        '
        Me.BTN_BrowseImport.Location = New System.Drawing.Point(323, 43)
        Me.BTN_BrowseImport.Name = "BTN_BrowseImport"
        Me.BTN_BrowseImport.Size = New System.Drawing.Size(34, 20)
        Me.BTN_BrowseImport.TabIndex = 3
        Me.BTN_BrowseImport.Text = "..."
        Me.BTN_BrowseImport.UseVisualStyleBackColor = True
        Me.BTN_BrowseImport.Visible = False
        '
        'Btn_Import
        '
        Me.Btn_Import.Location = New System.Drawing.Point(25, 81)
        Me.Btn_Import.Name = "Btn_Import"
        Me.Btn_Import.Size = New System.Drawing.Size(64, 24)
        Me.Btn_Import.TabIndex = 4
        Me.Btn_Import.Text = "Import"
        '
        'BTN_Export
        '
        Me.BTN_Export.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.BTN_Export.Image = Global.CodeBase.My.Resources.Resources.aft16_load2
        Me.BTN_Export.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Export.Location = New System.Drawing.Point(25, 81)
        Me.BTN_Export.Name = "BTN_Export"
        Me.BTN_Export.Size = New System.Drawing.Size(68, 24)
        Me.BTN_Export.TabIndex = 6
        Me.BTN_Export.Text = "    Export"
        Me.BTN_Export.UseVisualStyleBackColor = False
        '
        'BTN_BrowseExport
        '
        Me.BTN_BrowseExport.Location = New System.Drawing.Point(323, 43)
        Me.BTN_BrowseExport.Name = "BTN_BrowseExport"
        Me.BTN_BrowseExport.Size = New System.Drawing.Size(34, 20)
        Me.BTN_BrowseExport.TabIndex = 1
        Me.BTN_BrowseExport.Text = "..."
        Me.BTN_BrowseExport.UseVisualStyleBackColor = True
        '
        'TXT_Path
        '
        Me.TXT_Path.Location = New System.Drawing.Point(25, 43)
        Me.TXT_Path.Name = "TXT_Path"
        Me.TXT_Path.ReadOnly = True
        Me.TXT_Path.Size = New System.Drawing.Size(292, 20)
        Me.TXT_Path.TabIndex = 2
        '
        'LBL_Info
        '
        Me.LBL_Info.AutoSize = True
        Me.LBL_Info.Location = New System.Drawing.Point(22, 19)
        Me.LBL_Info.Name = "LBL_Info"
        Me.LBL_Info.Size = New System.Drawing.Size(239, 13)
        Me.LBL_Info.TabIndex = 0
        Me.LBL_Info.Text = "Select a location to place the EPANET export file"
        '
        'btn_Cancel
        '
        Me.btn_Cancel.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btn_Cancel.Image = Global.CodeBase.My.Resources.Resources.aft16_db_cancel_2
        Me.btn_Cancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_Cancel.Location = New System.Drawing.Point(99, 81)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(67, 24)
        Me.btn_Cancel.TabIndex = 5
        Me.btn_Cancel.Text = "      Cancel"
        Me.btn_Cancel.UseVisualStyleBackColor = False
        '
        'btn_TroubleShooting
        '
        Me.btn_TroubleShooting.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btn_TroubleShooting.Image = Global.CodeBase.My.Resources.Resources.aft16_Internet_Link
        Me.btn_TroubleShooting.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_TroubleShooting.Location = New System.Drawing.Point(248, 80)
        Me.btn_TroubleShooting.Name = "btn_TroubleShooting"
        Me.btn_TroubleShooting.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.btn_TroubleShooting.Size = New System.Drawing.Size(110, 24)
        Me.btn_TroubleShooting.TabIndex = 23
        Me.btn_TroubleShooting.Text = "Troubleshooting"
        Me.btn_TroubleShooting.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btn_TroubleShooting, "Online Troubleshooting")
        Me.btn_TroubleShooting.UseVisualStyleBackColor = False
        '
        'btn_Help
        '
        Me.btn_Help.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btn_Help.Image = Global.CodeBase.My.Resources.Resources.aft16_Help
        Me.btn_Help.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_Help.Location = New System.Drawing.Point(185, 80)
        Me.btn_Help.Name = "btn_Help"
        Me.btn_Help.Size = New System.Drawing.Size(57, 24)
        Me.btn_Help.TabIndex = 22
        Me.btn_Help.Text = "      Help"
        Me.btn_Help.UseVisualStyleBackColor = False
        '
        'TransferEPA
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(386, 121)
        Me.ControlBox = False
        Me.Controls.Add(Me.btn_TroubleShooting)
        Me.Controls.Add(Me.btn_Help)
        Me.Controls.Add(Me.BTN_Export)
        Me.Controls.Add(Me.BTN_BrowseExport)
        Me.Controls.Add(Me.btn_Cancel)
        Me.Controls.Add(Me.Btn_Import)
        Me.Controls.Add(Me.BTN_BrowseImport)
        Me.Controls.Add(Me.LBL_Info)
        Me.Controls.Add(Me.TXT_Path)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TransferEPA"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "EPANET Export"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    ''' <summary>
    ''' BTN_Export and Btn_Import share the location (25, 81), as do the two browse buttons at (323,
    ''' 43); Initialize shows only one of each pair.
    ''' </summary>
    Friend WithEvents BTN_Export As System.Windows.Forms.Button
    Friend WithEvents BTN_BrowseExport As System.Windows.Forms.Button
    Friend WithEvents TXT_Path As System.Windows.Forms.TextBox
    Friend WithEvents LBL_Info As System.Windows.Forms.Label
    Friend WithEvents Btn_Import As System.Windows.Forms.Button
    Friend WithEvents BTN_BrowseImport As System.Windows.Forms.Button
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents btn_TroubleShooting As System.Windows.Forms.Button
    Friend WithEvents btn_Help As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

#Region "Load Form"
    Private Sub EPATransfer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CodeBase.CommonControls.SetFonts(Me)
        ' TXT_Path is read-only, so it is filled only by a browse step; until then neither Export
        ' nor Import can be clicked.
        If TXT_Path.Text = "" Then
            BTN_Export.Enabled = False
            Btn_Import.Enabled = False
        End If

    End Sub
#End Region

#Region "Initialize"
    ''' <summary>
    ''' Initializes the form layout in either Import or Export mode.
    ''' </summary>
    ''' <param name="type">A string representing the import or export mode.</param>
    Friend Sub Initialize(ByVal type As String)

        'Display basic export form
        If type = "Export" Then 'Export Form
            ' Export mode shows the export pair and hides the import pair; a type other than
            ' "Export" or "Import" leaves the designer layout unchanged.
            BTN_Export.Visible = True
            Btn_Import.Visible = False
            BTN_BrowseExport.Visible = True
            BTN_BrowseImport.Visible = False
            Text = "EPANET Export"
            LBL_Info.Text = "Please select a location to place the EPANET export file."

            'Display basic import form
        ElseIf type = "Import" Then 'Import Form
            ' Import mode is the mirror image: the import button and its browse button become
            ' visible and the export pair is hidden.
            BTN_Export.Visible = False
            Btn_Import.Visible = True
            BTN_BrowseExport.Visible = False
            BTN_BrowseImport.Visible = True
            Text = "EPANET Import"
            LBL_Info.Text = "Please select an EPANET file to import."
        End If

    End Sub
#End Region

#Region "Browse Import or Export"
    Private Sub BTN_BrowseImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_BrowseImport.Click
       'Browse for EPANET Port File name
       Dim DiagResult As DialogResult = COMMON.DisplayOpenFileDialog("Select an EPANET Input File to Import", _
                                                                "EPANET input files (*.inp)|*.inp", ".inp", "*.inp", Me, Nothing)
       ' Only an OK result changes the path; the file name is read from FORMMDI.CMDialogOpen, not
       ' returned by the dialog helper, and Import becomes clickable.
       If DiagResult = Windows.Forms.DialogResult.OK Then 'user clicked OK
           TXT_Path.Text = FORMMDI.CMDialogOpen.FileName  'record file name
           Btn_Import.Enabled = True
       End If
    End Sub

    Private Sub BTN_Import_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Import.Click
        'Try to open the file selected to IMPORT.
        'This is to avoid a permissions error with vista. 
        Dim FileID As Integer
        ' FreeFile returns an unused file number; the open is tried before any button is disabled,
        ' so a failure shows a message and leaves the form usable.
        FileID = FreeFile()
        Try
            FileOpen(FileID, TXT_Path.Text, OpenMode.Input)
        Catch ex As Exception
            COMMON.ShowMessage(ex, Me, "Import Error  - The chosen file does not exist.")
            Exit Sub
        End Try

        ' All buttons are disabled and a wait cursor is shown, so the import cannot be started
        ' twice while it runs.
        BTN_BrowseExport.Enabled = False
        BTN_BrowseImport.Enabled = False
        Btn_Import.Enabled = False
        BTN_Export.Enabled = False
        Me.Cursor = Cursors.WaitCursor

        ' Import is handed the number of the file already opened for input.
        Import(FileID)

        ' The file is closed after Import returns, before the browse button is re-enabled and the
        ' form closes.
        FileClose(FileID)

        BTN_BrowseImport.Enabled = True
        Me.Cursor = Cursors.Default
        Me.Close()
    End Sub
#End Region

End Class
