' Declares the controls of three option tabs as Public WithEvents fields: the colour map settings,
' the show-selected pipe and junction groups, and the general display text and font choices.
' WithEvents lets handler methods in any part of the partial class attach to these controls
' through Handles clauses. Option Explicit makes every field and local in this part need a
' declaration.
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic
Imports System.Math
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraTreeList.Localization

Partial Class VisualOptionsForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The tab pages and their controls are Public, unlike the Friend menu items, so code outside
    ''' this assembly can read or replace them. Replacing one moves its Handles-bound events to the
    ''' new instance.
    ''' </summary>
    Public WithEvents TAB_ColorMap As RENVEVIATabPage
    Public WithEvents _FRM_TabFolder_3 As System.Windows.Forms.Panel
    Public WithEvents GrpBoxAutoColorMap As System.Windows.Forms.GroupBox
    Public WithEvents FRM_Parameters As System.Windows.Forms.GroupBox
    Public WithEvents CHK_Absolute As System.Windows.Forms.CheckBox
    Public WithEvents BTN_SetColors As System.Windows.Forms.Button
    Public WithEvents CMB_Units As AFTComboBox
    Public WithEvents CMB_Parameter As AFTComboBox
    Public WithEvents BTN_AddColor As System.Windows.Forms.Button
    Public WithEvents FRM_ColorValue As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The same sibling rule applies to these five operation options. Moving one into another
    ''' container lets it be checked alongside the others.
    ''' </summary>
    Public WithEvents OPT_Operation_GreaterThan As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Operation_GreaterThanEqualTo As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Operation_Equal As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Operation_LessThanEqualTo As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Operation_LessThan As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' TXT_Value is a standard TextBox, so it holds free text rather than a bounded numeric value.
    ''' </summary>
    Public WithEvents TXT_Value As System.Windows.Forms.TextBox
    Public WithEvents LBL_ColorMapUnits As System.Windows.Forms.Label
    Public WithEvents LBL_Operation As System.Windows.Forms.Label
    Public WithEvents LBL_Prameter As System.Windows.Forms.Label
    Public WithEvents LBL_Units As System.Windows.Forms.Label
    ''' <summary>
    ''' GRD_ColorMap has the same C1FlexGridClassic type as the display grids filled by
    ''' LoadIntoGrid_Display, so the same TextMatrix and Cell accessors work on it.
    ''' </summary>
    Public WithEvents GRD_ColorMap As C1FlexGridClassic
    Public WithEvents FRM_MapOptions As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' These four map options are checkboxes, so unlike the operation radio buttons any combination
    ''' of them can be checked at once.
    ''' </summary>
    Public WithEvents CHK_MapOptions_DisplayInLegend As System.Windows.Forms.CheckBox
    Public WithEvents CHK_MapOptions_ColorPipes As System.Windows.Forms.CheckBox
    Public WithEvents CHK_MapOptions_ColorPipeLabels As System.Windows.Forms.CheckBox
    Public WithEvents CHK_MapOptions_PrintBW As System.Windows.Forms.CheckBox
    Public WithEvents BTN_RemoveColor_ClearAll As System.Windows.Forms.Button
    Public WithEvents LBL_InOutDescription_ColorMap As System.Windows.Forms.Label
    Public WithEvents BTN_RemoveColor_RemoveSetting As System.Windows.Forms.Button
    Public WithEvents TAB_ShowSelected As RENVEVIATabPage
    Public WithEvents _FRM_TabFolder_2 As System.Windows.Forms.Panel
    ''' <summary>
    ''' As containers, these group boxes each give a separate scope to any radio buttons placed
    ''' inside them.
    ''' </summary>
    Public WithEvents FRA_ShowJcts As System.Windows.Forms.GroupBox
    Public WithEvents FRA_ShowPipes As System.Windows.Forms.GroupBox
    Public WithEvents LBL_InOutDescription_ShowSelected As System.Windows.Forms.Label
    Public WithEvents TAB_GeneralDisplay As RENVEVIATabPage
    Public WithEvents _FRM_TabFolder_1 As System.Windows.Forms.Panel
    Public WithEvents FRM_TextOptions As System.Windows.Forms.GroupBox
    Public WithEvents LST_TextOptions As AFTCheckedListBox
    Public WithEvents FRM_Font As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The three font buttons are separate WithEvents fields, so one handler can list all three in
    ''' a single Handles clause, as GRD_MouseClick does for the two display grids.
    ''' </summary>
    Public WithEvents BTN_Fonts_Data As System.Windows.Forms.Button
    Public WithEvents BTN_Fonts_Title As System.Windows.Forms.Button
    Public WithEvents BTN_Fonts_Legend As System.Windows.Forms.Button
End Class
