Partial Class GraphForm
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents panelData As System.Windows.Forms.Panel
    Friend WithEvents pnlGraph As System.Windows.Forms.Panel
    Friend WithEvents pnlMultiGraph As System.Windows.Forms.Panel

    Friend WithEvents pnl_Speed As System.Windows.Forms.Panel

    Friend WithEvents pnl_Time As System.Windows.Forms.Panel

    Friend WithEvents pnl_Step As System.Windows.Forms.Panel
    Public WithEvents btn_Stop As System.Windows.Forms.Button
    Friend WithEvents GRA_Data As DevExpress.XtraCharts.ChartControl

    Friend WithEvents caMC As AFTContentAlign

    Friend WithEvents pnlLegend As System.Windows.Forms.Panel

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel

    Friend WithEvents caMR As AFTContentAlign

    Friend WithEvents caML As AFTContentAlign

    Friend WithEvents caTC As AFTContentAlign

    Friend WithEvents caBC As AFTContentAlign

    Friend WithEvents caBR As AFTContentAlign

    Friend WithEvents caBL As AFTContentAlign

    Friend WithEvents caTR As AFTContentAlign

    Friend WithEvents caTL As AFTContentAlign

    Friend WithEvents pnlFont As System.Windows.Forms.Panel

    Friend WithEvents tbL As AFTTrackBar

    Friend WithEvents lblFont As System.Windows.Forms.Label

    Friend WithEvents pnlText As System.Windows.Forms.Panel

    Friend WithEvents txtGr As System.Windows.Forms.TextBox

    Friend WithEvents pnlScale As System.Windows.Forms.Panel

    Friend WithEvents txtMinor As System.Windows.Forms.TextBox

    Friend WithEvents txtMajor As System.Windows.Forms.TextBox

    Friend WithEvents txtMin As System.Windows.Forms.TextBox

    Friend WithEvents txtMax As System.Windows.Forms.TextBox

    Friend WithEvents Panel5 As System.Windows.Forms.Panel

    Friend WithEvents Label14 As System.Windows.Forms.Label

    Friend WithEvents Label18 As System.Windows.Forms.Label

    Friend WithEvents Label9 As System.Windows.Forms.Label

    Friend WithEvents Label12 As System.Windows.Forms.Label

    Friend WithEvents RangeControl1 As DevExpress.XtraEditors.RangeControl
    Friend WithEvents lblError As System.Windows.Forms.Panel
    Friend WithEvents btnError As System.Windows.Forms.Button
    Friend WithEvents sld_AnimateTime As AFTTrackBar

    Friend WithEvents sld_AnimateSpeed As AFTTrackBar

    Friend WithEvents pnl_TimeSpeed As System.Windows.Forms.Panel

    Friend WithEvents lstData As System.Windows.Forms.TreeView

    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents chkAutoScale As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label

    Friend WithEvents Tim_GraphGuide As System.Windows.Forms.Timer

    Friend WithEvents lblFormat As System.Windows.Forms.Label
End Class
