<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SearchUserControl
#Region "Global variables"
#End Region

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SearchUserControl))
        Me.GRD_Search = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        CType(Me.GRD_Search, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GRD_Search
        '
        Me.GRD_Search.AllowBigSelection = False
        Me.GRD_Search.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.[Single]
        Me.GRD_Search.Cols = 4
        Me.GRD_Search.ColumnInfo = "4,1,0,0,0,110,Columns:"
        Me.GRD_Search.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GRD_Search.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.GRD_Search.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.GRD_Search.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GRD_Search.Location = New System.Drawing.Point(0, 0)
        Me.GRD_Search.Name = "GRD_Search"
        Me.GRD_Search.NodeClosedPicture = Nothing
        Me.GRD_Search.NodeOpenPicture = Nothing
        Me.GRD_Search.OutlineCol = -1
        Me.GRD_Search.RowHeightMax = 20
        Me.GRD_Search.RowHeightMin = 20
        Me.GRD_Search.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.GRD_Search.Size = New System.Drawing.Size(559, 247)
        Me.GRD_Search.StyleInfo = resources.GetString("GRD_Search.StyleInfo")
        Me.GRD_Search.TabIndex = 66
        Me.GRD_Search.TreeColor = System.Drawing.Color.DarkGray
        '
        'SearchUserControl
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.GRD_Search)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "SearchUserControl"
        Me.Size = New System.Drawing.Size(559, 247)
        CType(Me.GRD_Search, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents GRD_Search As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic

End Class
