Partial Class PumpSuggestForm
    Inherits System.Windows.Forms.Form

    Public WithEvents BTN_SelectSourceDB As System.Windows.Forms.Button
    Public WithEvents OPT_SourceDBType_AvailableExternal As System.Windows.Forms.RadioButton
    Public WithEvents OPT_SourceDBType_LocalUserDB As System.Windows.Forms.RadioButton
    Public WithEvents OPT_SourceDBType_Other As System.Windows.Forms.RadioButton
    Public WithEvents LBL_SourceDBFileNameHeader As System.Windows.Forms.Label
    Public WithEvents LBL_SourceDBTitleHeader As System.Windows.Forms.Label
    Public WithEvents LBL_SourceDBTitle As System.Windows.Forms.Label
    Public WithEvents LBL_SourceDBFileName As System.Windows.Forms.Label
    Public WithEvents FRM_SourceDB As System.Windows.Forms.GroupBox
    Public WithEvents GRD_Pumps As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents OPT_Sort_BEPProximity As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Sort_OPProximity As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Sort_Alphabetically As System.Windows.Forms.RadioButton
    Public WithEvents FRM_Sort As System.Windows.Forms.GroupBox
    Public WithEvents LBL_DatabaseFile As System.Windows.Forms.Label
    Public WithEvents LBL_Database As System.Windows.Forms.Label
End Class
