' Declares the controls of a Windows Forms dialog as fields. The dialog derives from Form and
' implements JUNCTION.iCommonJunctionForm and JUNCTION.iSpecWinOptimization. The fields cover
' labels, group boxes, text boxes, combo boxes, option buttons, check boxes, picture boxes, tab
' pages, a panel and a grid. Each field is Nothing until a control is assigned to it, so any
' Handles clause bound to a field fires only after that assignment. Code that reads a field before
' then gets a null reference.
Partial Friend Class ElbowForm
	Inherits System.Windows.Forms.Form
	Implements JUNCTION.iCommonJunctionForm, JUNCTION.iSpecWinOptimization
	''' <summary>
	''' Declaring these WithEvents means assigning a new control to a field moves its Handles-clause
	''' handlers from the old control to the new one. Setting a field to Nothing leaves those
	''' handlers with no control to listen to.
	''' </summary>
	Public WithEvents LBL_UpstreamPipe As System.Windows.Forms.Label
	''' <summary>
	''' These fields are Public but the class is Friend, so any code in the same assembly can read
	''' or replace them. Renaming or narrowing them can break callers outside this file.
	''' </summary>
	Public WithEvents FRM_Pipes As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The combo box fields are typed as CodeBase.AFTComboBox, not as the Forms ComboBox. Only that
    ''' class or a subclass can be stored in them, and members that ComboBox lacks are reached
    ''' through this type.
    ''' </summary>
    Public WithEvents CMB_SameAs As CodeBase.AFTComboBox
    Public WithEvents BTN_Jump As System.Windows.Forms.Button
    Public WithEvents CMB_Name As CodeBase.AFTComboBox
    Public WithEvents BTN_OK As System.Windows.Forms.Button
    Public WithEvents BTN_Cancel As System.Windows.Forms.Button
    Public WithEvents BTN_Help As System.Windows.Forms.Button
    ''' <summary>
    ''' The value text boxes hold plain strings. Any number typed into them must be parsed by
    ''' whatever code reads Text, because the field type does no conversion.
    ''' </summary>
    Public WithEvents TXT_JctNumber As System.Windows.Forms.TextBox
    Public WithEvents CMB_CustomList As CodeBase.AFTComboBox
    Public WithEvents CMB_RestrictedAreaUnits As CodeBase.AFTComboBox
    Public WithEvents TXT_RestrictedArea As System.Windows.Forms.TextBox
    Public WithEvents FRM_RestrictedArea As System.Windows.Forms.GroupBox
    Public WithEvents LBL_MultiplierDiameterUnits As System.Windows.Forms.Label
    Public WithEvents LBL_OptionalColor As System.Windows.Forms.Label
    ''' <summary>
    ''' The grid's type comes from the C1FlexGrid classic library, not from System.Windows.Forms.
    ''' Handlers bound to it through Handles must match that library's event signatures.
    ''' </summary>
    Public WithEvents GRD_LossMultiplier As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents CMB_MultiplierDiameterUnits As CodeBase.AFTComboBox
    Public WithEvents TXT_Check As System.Windows.Forms.TextBox
    Public WithEvents BTN_ScaleMultiplier As System.Windows.Forms.Button
    Public WithEvents BTN_GetNominalID As System.Windows.Forms.Button
    ''' <summary>
    ''' The tab page and tab control are CodeBase types too. A standard TabPage or TabControl can't
    ''' be assigned to these fields.
    ''' </summary>
    Public WithEvents TAB_CurveTab As CodeBase.RENVEVIATabPage
    Public WithEvents TAB_Curve As CodeBase.RENVEVIATabControl
    Public WithEvents CMB_UserBaseAreaUnits As CodeBase.AFTComboBox
    Public WithEvents TXT_UserBaseArea As System.Windows.Forms.TextBox
    Public WithEvents CMB_BaseAreaType As CodeBase.AFTComboBox
    Public WithEvents FRM_BaseAreaType As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Each option button is a separate field, and no single field records which type or angle is
    ''' chosen. Code that needs the choice must test the Checked value of each button.
    ''' </summary>
    Public WithEvents OPT_Type_User As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Type_Mitre As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Type_Smooth As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Type_Standard As System.Windows.Forms.RadioButton
    Public WithEvents FRM_Type As System.Windows.Forms.GroupBox
    Public WithEvents TXT_Loss As System.Windows.Forms.TextBox
    Public WithEvents TXT_R_D As System.Windows.Forms.TextBox
    Public WithEvents TXT_Angle As System.Windows.Forms.TextBox
    Public WithEvents OPT_Angle_90 As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Angle_Non90 As System.Windows.Forms.RadioButton
    Public WithEvents LBL_Angle As System.Windows.Forms.Label
    Public WithEvents LBL_Degree As System.Windows.Forms.Label
    Public WithEvents FRM_Angle As System.Windows.Forms.GroupBox
    Public WithEvents LBL_Loss As System.Windows.Forms.Label
    Public WithEvents LBL_R_D As System.Windows.Forms.Label
    Public WithEvents LBL_Image As System.Windows.Forms.Label
    Public WithEvents IMG_Mitre90 As System.Windows.Forms.PictureBox
    Public WithEvents IMG_Standard90 As System.Windows.Forms.PictureBox
    Public WithEvents IMG_Smooth90 As System.Windows.Forms.PictureBox
    Public WithEvents IMG_Mitre45 As System.Windows.Forms.PictureBox
    Public WithEvents IMG_Standard45 As System.Windows.Forms.PictureBox
    Public WithEvents IMG_Smooth45 As System.Windows.Forms.PictureBox
    Public WithEvents _FRM_TabFolder_0 As System.Windows.Forms.Panel
    Public WithEvents TAB_BendModel As CodeBase.RENVEVIATabPage
    ''' <summary>
    ''' The two display check boxes are independent fields, so both, one or neither can be checked
    ''' at once.
    ''' </summary>
    Public WithEvents CHK_DisplayName As System.Windows.Forms.CheckBox
    Public WithEvents CHK_DisplayNumber As System.Windows.Forms.CheckBox
    Public WithEvents FRM_Display As System.Windows.Forms.GroupBox
    Public WithEvents TXT_InitialPressure As System.Windows.Forms.TextBox
    Public WithEvents CMB_InitialPressureUnits As CodeBase.AFTComboBox
    Public WithEvents OPT_InitialPressure_Pressure As System.Windows.Forms.RadioButton
End Class
