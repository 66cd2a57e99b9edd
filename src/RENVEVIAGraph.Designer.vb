Partial Class RENVEVIAGraph
    Inherits DevExpress.XtraCharts.ChartControl

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it
    'using the code editor.
    Private Sub InitializeComponent()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RENVEVIAGraph
        '
        Me.Legend.Name = "Default Legend"
        Me.SeriesSerializable = New DevExpress.XtraCharts.Series() {}
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
