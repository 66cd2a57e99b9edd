' Constants that the code of PipeForm uses and no file declares. A value the code shows (a comment, the junction
' type table of GlobalMod.JunctionTypeEnum, the unit family table of UNITS.SetUpUnitArray.vb, a table size) is given with its
' reason; the others are numbered in order of first use within their family (the routine they are passed to,
' or their common prefix).
Partial Class PipeForm
    Private Const ResistanceTypeRow As Integer = 5
    Private Const Row_Number_Units As Integer = 6
    Private Const FIRST_PROP_ROW As Integer = 1
    Private Const LAST_PROP_ROW As Integer = 4
    Private Const WALL_THICKNESS_ROW As Integer = 1
    Private Const INSULATION_THICKNESS_ROW As Integer = 2
    Private Const ApplyCol As Integer = 1
    Private Const ThicknessCol As Integer = 2
    Private Const HTAreaRatioCol As Integer = 3
    Private Const KSourceCol As Integer = 4
    Private Const ConductivityCol As Integer = 5
    Private Const UCol As Integer = 6
    Private Const ResistanceTypeCol As Integer = 7
    Private Const Col_HT_Thickness As Integer = 8
    Private Const Col_HT_Insulation As Integer = 9
    Private Const Col_HT_Source As Integer = 10
    Private Const DataSource_Standard As Integer = 0
    Private Const DataSource_Custom As Integer = 1
    Private Const DataSource_None As Integer = 2
    Private Const INSULATION_VALUE As Integer = 1
    Private Const INSULATION_THICKNESS As Integer = 2
    Private Const INSULATION_NONE As Integer = 0
    Private Const INSULATION_FULL_COVERAGE_INDEX As Integer = 3
    Private Const INSULATION_TRACED_LINE_INDEX As Integer = 4
    Private Const Parameter_Thickness As Integer = 0
    Private Const EXTERNAL_CONVECTION_ONLY As Integer = 7
    Private Const HEAT_TRANS_CON_AIR_VAL As Integer = 0
    Private Const INT_CONV_SOURCE_NONE As Integer = 0
    Private Const INT_CONV_SOURCE_USER As Integer = 1
    Private Const INT_CONV_SOURCE_INSUL_DB As Integer = 2
    Private Const EC_MODEL_FORCED_NO_WIND As Integer = 0
    Private Const EC_MODEL_AMB_TEMP As Integer = 1
    Private Const EC_MODEL_AMB_TEMP_WIND As Integer = 2
    Private Const NOT_OPTIMIZED As Integer = 0
    Private Const OPTIMIZE_DONOT_INCLUDE_COST As Integer = 0
    Private Const OPTIMIZE_REPORT_COST_ONLY As Integer = 1
    Private Const OPTIMIZE_ALL As Integer = 2
    Private Const OPTIMIZE As Integer = 1
    Private Const PROP_UNIFORM As Integer = 0
    Private Const ERR_VALIDATING_DATA As String = "Error validating data."
    Private Const FRICTION_USER_SPECIFIED As Integer = 3
    Private Const USER_INPUT_ON_TAB As Integer = 0
    Private Const NO_IMAGE As Integer = -1
    Private Const NO_BUCKLE_MURPHREE As Integer = 6
    ' External convection models listed in the pipe heat transfer combo.
    Private Const FORCED_CONVECTION_NO_WIND As Integer = 1
    Private Const FORCED_CONVECTION_WIND As Integer = 2
    Private Const FREE_CONVECTION As Integer = 3
    Private Const MODIFIED_MURPHREE As Integer = 5
    Private Const STILL_AIR As Integer = 4
    Private Const NONE_SELECTED As Integer = -1
    Private Const PHYSVAL As Integer = 0
    Private Const DESC As Integer = 0
    Private Const NOTHING_SELECTED As Integer = -1
    Private Const DESIGN_ALARM As Integer = 0
    Private Const SHOW_ALL As Integer = 0
    Private Const INSUL_PROP_INDEX As Integer = 1
    Private Const LAST_PROP_INDEX As Integer = 3
    Private Const PROBLEM As Integer = 0
    Private Const pipeAll As Integer = 0
End Class
