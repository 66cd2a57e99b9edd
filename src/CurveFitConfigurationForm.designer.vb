Partial Class CurveFitConfigurationForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not m_IsDisposed Then
                m_IsDisposed = True
            End If
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Public WithEvents TIM_ButtonFlash As System.Windows.Forms.Timer
    Public WithEvents CMB_FluidPropertyIndependentVariable As CodeBase.AFTComboBox
    Public WithEvents TXT_MaxTemp As System.Windows.Forms.TextBox
    Public WithEvents TXT_MinTemp As System.Windows.Forms.TextBox
    Public WithEvents LBL_MaxTemp As System.Windows.Forms.Label
    Public WithEvents LBL_MinTemp As System.Windows.Forms.Label
    Public WithEvents FRM_Independent As System.Windows.Forms.GroupBox
    Public WithEvents BTN_Accept As System.Windows.Forms.Button
    Public WithEvents OPT_ConfigurationMethod_Multiple As System.Windows.Forms.RadioButton
    Public WithEvents OPT_ConfigurationMethod_Simple As System.Windows.Forms.RadioButton
    Public WithEvents FRM_ConfigurationMethod As System.Windows.Forms.GroupBox
    Public WithEvents BTN_GraphXYData As System.Windows.Forms.Button
    Public WithEvents BTN_CreateQuadratic As Button
    Public WithEvents BTN_Select_None As Button
    Public WithEvents BTN_Select_All As Button
    Public WithEvents BTN_Select_Invert As Button
    Public WithEvents LST_CurveFitComponents As CodeBase.AFTCheckedListBox
    Public WithEvents LST_CurveFitType As CodeBase.AFTListBox
    Public WithEvents BTN_PerformCurveFit As Button
    Public WithEvents LBL_CurveOrder As Label
    Public WithEvents LBL_CurveFitType As Label
    Public WithEvents FRM_CurveFitTo As GroupBox
    Public WithEvents GRD_Constants As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents GRD_Data As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents LBL_OptionalColor As Label
    Public WithEvents IMG_Equation As PictureBox
    Public WithEvents LBL_RawData As Label
    Public WithEvents _FRM_TabFolder_0 As Panel
    Public WithEvents TAB_PumpData As CodeBase.RENVEVIATabPage
    Public WithEvents TXT_D50 As System.Windows.Forms.TextBox
    Public WithEvents TXT_D85 As System.Windows.Forms.TextBox
    Public WithEvents CHK_UseMeshData As System.Windows.Forms.CheckBox
    Public WithEvents TXT_CheckPct As TextBox
    Public WithEvents GRD_MeshData As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents FRM_MeshData As GroupBox
    Public WithEvents LBL_D50 As Label
    Public WithEvents LBL_D85 As Label
    Public WithEvents FRM_ParticleSize As GroupBox
    Public WithEvents TXT_MValue As TextBox
    Public WithEvents BTN_SlurryCalcM As Button
    Public WithEvents OPT_MCalc_User As RadioButton
    Public WithEvents OPT_MCalc_Calculated As RadioButton
    Public WithEvents FRM_MExponent As GroupBox
    Public WithEvents TXT_SolidTermVelParam As TextBox
    Public WithEvents OPT_TermVelParam_VtVts As RadioButton
    Public WithEvents OPT_TermVelParam_ShapeFactorK As RadioButton
    Public WithEvents FRM_TermVelParam As GroupBox
    Public WithEvents OPT_BEP_UserSpecified As RadioButton
    Public WithEvents OPT_BEP_Calculate As RadioButton
    Public WithEvents TXT_BEP As TextBox
End Class
