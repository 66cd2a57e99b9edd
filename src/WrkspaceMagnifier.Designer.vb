<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WrkspaceMagnifier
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
        Me.DiagramWS = New CodeBase.ShapedPanel()
        Me.SuspendLayout()
        '
        'DiagramWS
        '
        Me.DiagramWS.AllowCopy = False
        Me.DiagramWS.AllowDelete = False
        Me.DiagramWS.AllowDragOut = False
        Me.DiagramWS.AllowDrop = False
        Me.DiagramWS.AllowEdit = False
        Me.DiagramWS.AllowInsert = False
        Me.DiagramWS.AllowLink = False
        Me.DiagramWS.ArrowMoveLarge = 10.0!
        Me.DiagramWS.ArrowMoveSmall = 1.0!
        Me.DiagramWS.BackColor = System.Drawing.Color.White
        Me.DiagramWS.BorderColor1 = System.Drawing.Color.WhiteSmoke
        Me.DiagramWS.BorderColor2 = System.Drawing.Color.Gainsboro
        Me.DiagramWS.BorderColor3 = System.Drawing.Color.LightGray
        Me.DiagramWS.BorderColor4 = System.Drawing.Color.Silver
        Me.DiagramWS.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DiagramWS.CompositingQuality = System.Drawing.Drawing2D.CompositingQuality.HighQuality
        Me.DiagramWS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DiagramWS.DocScale = 0.01!
        Me.DiagramWS.DragsRealtime = True
        Me.DiagramWS.Edge = 300
        Me.DiagramWS.Location = New System.Drawing.Point(0, 0)
        Me.DiagramWS.Name = "DiagramWS"
        Me.DiagramWS.ShowHorizontalScrollBar = Northwoods.Go.GoViewScrollBarVisibility.Never
        Me.DiagramWS.ShowsNegativeCoordinates = False
        Me.DiagramWS.ShowVerticalScrollBar = Northwoods.Go.GoViewScrollBarVisibility.Never
        Me.DiagramWS.Size = New System.Drawing.Size(300, 300)
        Me.DiagramWS.TabIndex = 2
        Me.DiagramWS.Text = "DiagramMap"
        '
        'WrkspaceMagnifier
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(300, 300)
        Me.Controls.Add(Me.DiagramWS)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "WrkspaceMagnifier"
        Me.ShowInTaskbar = False
        Me.Text = "WrkspaceMagnifier"
        Me.TransparencyKey = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents DiagramWS As CodeBase.ShapedPanel

End Class
