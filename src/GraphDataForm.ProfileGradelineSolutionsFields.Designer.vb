Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic

Partial Class GraphDataForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents pnl_PVSControlValvesListCommands As System.Windows.Forms.Panel
    Private WithEvents tt_GraphDat As System.Windows.Forms.ToolTip
    Friend WithEvents pnl_GradelineParameters As System.Windows.Forms.Panel
    Public WithEvents lbl_ProfileXUnits As System.Windows.Forms.Label
    Public WithEvents pnl_ForceGrid As System.Windows.Forms.Panel
    Public WithEvents lbl_PvSShowIndividualPumpCurves As System.Windows.Forms.Label
    Public WithEvents lbl_PvSGenerationMethod As System.Windows.Forms.Label
    Public WithEvents lbl_PvSValveStateChanges As System.Windows.Forms.Label
    Public WithEvents lbl_PvSControlValves As System.Windows.Forms.Label
    Public WithEvents pnl_PvSPumpsDDLeft As System.Windows.Forms.Panel
    Public WithEvents lbl_PvSPumps As System.Windows.Forms.Label
    Public WithEvents lbl_PvSFlowRange As System.Windows.Forms.Label
    Friend WithEvents pnl_PvSPumpsDDRight As System.Windows.Forms.Panel
    Friend WithEvents pnl_PVSPumpsListCommands As System.Windows.Forms.Panel
    Friend WithEvents cmb_PvSGenerationMethod As System.Windows.Forms.ComboBox
    Friend WithEvents btn_Apply As CodeBase.AFTButtonSplit
    Friend WithEvents lbl_ProfileParameter As CodeBase.RENVEVIATableLayoutLabelWithButton
    Friend WithEvents lbl_ProfilePipes As System.Windows.Forms.Label
    Public WithEvents cmb_ProfileParameters As AFTComboBox
    Friend WithEvents lbl_ProfilePathType As System.Windows.Forms.Label
    Friend WithEvents pnl_ProfilePipesDDRight As System.Windows.Forms.Panel
    Public WithEvents chklst_ProfilePipes As AFTCheckedListBox
    Public WithEvents GRD_ProfilePipes As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Friend WithEvents pnl_ProfilePipeListCommands As System.Windows.Forms.Panel
    Friend WithEvents lbl_ProfileMaxMin As System.Windows.Forms.Label
    Friend WithEvents lbl_ProfileAnimate As System.Windows.Forms.Label
    Friend WithEvents lbl_ProfileDesignAlert As System.Windows.Forms.Label
    Friend WithEvents cmb_ProfilePathType As System.Windows.Forms.ComboBox
    Friend WithEvents cmb_ProfileMaxMin As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_GradelinePathType As System.Windows.Forms.Label
    Friend WithEvents pnl_GradelinePipesDDRight As System.Windows.Forms.Panel
    Public WithEvents chklst_GradelinePipes As AFTCheckedListBox
    Public WithEvents GRD_GradelinePipes As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Friend WithEvents pnl_GradelinePipesCommands As System.Windows.Forms.Panel
    Friend WithEvents lbl_GradelineMaxMin As System.Windows.Forms.Label
    Friend WithEvents lbl_GradelineAnimate As System.Windows.Forms.Label
    Friend WithEvents lbl_GradelineDesignAlert As System.Windows.Forms.Label
    Friend WithEvents cmb_GradelinePathType As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_GradelineParametersDDLeft As System.Windows.Forms.Label
    Friend WithEvents pnl_SolutionsParametersSelectedDDRight As System.Windows.Forms.Panel
    Public WithEvents chklst_SolutionsParameters As AFTCheckedListBox
    Friend WithEvents lbl_SolutionsParameterFilter As System.Windows.Forms.Label
    Friend WithEvents lbl_SolutionsComponents As System.Windows.Forms.Label
    Friend WithEvents lbl_SolutionsPipesOrJunctions As System.Windows.Forms.Label
    Friend WithEvents pnl_SolutionsComponentsDDRight As System.Windows.Forms.Panel
    Public WithEvents chklst_SolutionsComponents As AFTCheckedListBox
    Public WithEvents grd_SolutionsComponents As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Friend WithEvents pnl_SolutionsComponentsCommands As System.Windows.Forms.Panel
    Friend WithEvents cmb_SolutionsComponentsFilter As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_SolutionsParameters As System.Windows.Forms.Label
    Friend WithEvents cmb_SolutionsParameter As System.Windows.Forms.ComboBox
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents pnl_PvSControlValvesDDLeft As System.Windows.Forms.Panel
    Public WithEvents chk_ProfileSteadyState As System.Windows.Forms.CheckBox
    Friend WithEvents lbl_ProfileSteadyState As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents lbl_GradelineSteadyState As System.Windows.Forms.Label
    Public WithEvents chk_GradelineDesignAlerts As System.Windows.Forms.CheckBox
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
End Class
