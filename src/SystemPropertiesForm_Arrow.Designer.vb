Partial Class SystemPropertiesForm_Arrow
    Inherits System.Windows.Forms.Form

    Public WithEvents BTN_AddToDatabase As System.Windows.Forms.Button
    Public WithEvents BTN_Remove As System.Windows.Forms.Button
    Public WithEvents BTN_EditMixture As System.Windows.Forms.Button
    Public WithEvents OPT_MixtureFraction_Mole As System.Windows.Forms.RadioButton
    Public WithEvents OPT_MixtureFraction_Mass As System.Windows.Forms.RadioButton
    Public WithEvents FRM_MixFractionBasis As System.Windows.Forms.GroupBox
    Public WithEvents BTN_ResetAlias As System.Windows.Forms.Button
    Public WithEvents TVW_ProjectFluids As System.Windows.Forms.TreeView
    Public WithEvents LBL_Z As System.Windows.Forms.Label
    Public WithEvents LBL_Alias As System.Windows.Forms.Label
    Public WithEvents LBL_EqnofState As System.Windows.Forms.Label
    Public WithEvents LBL_EnthalpyModel As System.Windows.Forms.Label
    Public WithEvents LBL_ProjectFluids As System.Windows.Forms.Label
    Public WithEvents _FRM_TabFolder_0 As System.Windows.Forms.Panel
    Public WithEvents SSTab_FluidData As RENVEVIATabPage
    Public WithEvents TXT_Gravity As System.Windows.Forms.TextBox
    Public WithEvents OPT_AccerelerationType_Gravitational As System.Windows.Forms.RadioButton
    Public WithEvents OPT_AccerelerationType_Rotational As System.Windows.Forms.RadioButton
    Public WithEvents LBL_Gravity As System.Windows.Forms.Label
    Public WithEvents LBL_AccelerationComment As System.Windows.Forms.Label
    Public WithEvents FRM_Environment As System.Windows.Forms.GroupBox
    Public WithEvents TXT_AtmosphericPressure As System.Windows.Forms.TextBox
    Public WithEvents CMB_AtmosphericPressureUnits As AFTComboBox
    Public WithEvents CMB_STPTemperatureUnits As AFTComboBox
    Public WithEvents TXT_STPTemperature As System.Windows.Forms.TextBox
    Public WithEvents CMB_STPPressureUnits As AFTComboBox
    Public WithEvents TXT_STPPressure As System.Windows.Forms.TextBox
    Public WithEvents LBL_Temperature As System.Windows.Forms.Label
    Public WithEvents LBL_Pressure As System.Windows.Forms.Label
    Public WithEvents FRM_StandardConditions As System.Windows.Forms.GroupBox
    Public WithEvents TXT_Laminar As System.Windows.Forms.TextBox
    Public WithEvents TXT_Turbulent As System.Windows.Forms.TextBox
    Public WithEvents LBL_Laminar As System.Windows.Forms.Label
    Public WithEvents LBL_Turbulent As System.Windows.Forms.Label
    Public WithEvents FRM_Transition As System.Windows.Forms.GroupBox
    Public WithEvents LBL_AtmosphericPressure As System.Windows.Forms.Label
    Public WithEvents _FRM_TabFolder_1 As System.Windows.Forms.Panel
    Public WithEvents SSTab_SystemData As RENVEVIATabPage
    Public WithEvents SSTab As RENVEVIATabControl
    Public WithEvents BTN_OK As System.Windows.Forms.Button
    Public WithEvents BTN_Cancel As System.Windows.Forms.Button
    Public WithEvents BTN_Help As System.Windows.Forms.Button
    Public WithEvents BTN_EditFluids As System.Windows.Forms.Button
    Public WithEvents IML_Icons As System.Windows.Forms.ImageList
End Class
