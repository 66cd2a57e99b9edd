<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OutputNotes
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OutputNotes))
        Me.GRD_Notes = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        CType(Me.GRD_Notes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GRD_Notes
        '
        Me.GRD_Notes.AllowUserResizing = C1.Win.C1FlexGrid.Classic.AllowUserResizeSettings.flexResizeBoth
        Me.GRD_Notes.ColumnInfo = resources.GetString("GRD_Notes.ColumnInfo")
        Me.GRD_Notes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GRD_Notes.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.GRD_Notes.EditOptions = CType((C1.Win.C1FlexGrid.EditFlags.Default Or C1.Win.C1FlexGrid.EditFlags.NoF2Edit), C1.Win.C1FlexGrid.EditFlags)
        Me.GRD_Notes.ExplorerBar = C1.Win.C1FlexGrid.Classic.ExplorerBarSettings.flexExNone
        Me.GRD_Notes.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.GRD_Notes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GRD_Notes.GridColorFixed = System.Drawing.Color.Black
        Me.GRD_Notes.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.GRD_Notes.Location = New System.Drawing.Point(0, 0)
        Me.GRD_Notes.Name = "GRD_Notes"
        Me.GRD_Notes.NodeClosedPicture = Nothing
        Me.GRD_Notes.NodeOpenPicture = Nothing
        Me.GRD_Notes.OutlineBar = C1.Win.C1FlexGrid.Classic.OutlineBarSettings.flexOutlineBarNone
        Me.GRD_Notes.OutlineCol = 0
        Me.GRD_Notes.Rows = 101
        Me.GRD_Notes.ScrollOptions = C1.Win.C1FlexGrid.ScrollFlags.ShowFocusCell
        Me.GRD_Notes.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
        Me.GRD_Notes.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.GRD_Notes.Size = New System.Drawing.Size(845, 382)
        Me.GRD_Notes.StyleInfo = resources.GetString("GRD_Notes.StyleInfo")
        Me.GRD_Notes.TabIndex = 14
        Me.GRD_Notes.Tree.Column = 0
        Me.GRD_Notes.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.None
        Me.GRD_Notes.TreeColor = System.Drawing.Color.DarkGray
        '
        'OutputNotes
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(845, 382)
        Me.Controls.Add(Me.GRD_Notes)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "OutputNotes"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Output Notes"
        CType(Me.GRD_Notes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents GRD_Notes As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
End Class
