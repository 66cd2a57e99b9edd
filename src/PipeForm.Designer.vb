Partial Class PipeForm
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()
        ModelSavedStateAfterClose = GlobalMod.ModelSavedFlag
        InternalResistanceFlag = New Boolean(5) {}
        SuppressGeometryChangedEvent = False
        ImportingElevationTable = False
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        CMB_Geometry.BindStart()
        CMB_Geometry.BindEnd()
        CMB_Size.BindStart()
        CMB_Size.BindEnd()
        CMB_Type.BindStart()
        CMB_Type.BindEnd()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not cd Then
                cd = True
            End If
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    Public WithEvents BTN_SameAsPrev As System.Windows.Forms.Button
    Public WithEvents CMB_RestraintType As AFTComboBox
    Public WithEvents TXT_C1 As System.Windows.Forms.TextBox
    Public WithEvents OPT_Wavespeed_User As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Wavespeed_Calculated As System.Windows.Forms.RadioButton
    Public WithEvents TXT_Wavespeed As System.Windows.Forms.TextBox
    Public WithEvents CMB_WavespeedUnits As AFTComboBox
    Public WithEvents LBL_RestraintType As System.Windows.Forms.Label
    Public WithEvents LBL_C1 As System.Windows.Forms.Label
    Public WithEvents LBL_Wavespeed As System.Windows.Forms.Label
    Public WithEvents FRM_Wavespeed As System.Windows.Forms.GroupBox
    Public WithEvents TXT_ModulusElasticity As System.Windows.Forms.TextBox
    Public WithEvents CMB_ModulusElasticityUnits As AFTComboBox
    Public WithEvents TXT_WallThickness As System.Windows.Forms.TextBox
    Public WithEvents CMB_WallThicknessUnits As AFTComboBox
    Public WithEvents TXT_PoissonRatio As System.Windows.Forms.TextBox
    Public WithEvents CHK_Scaling As System.Windows.Forms.CheckBox
    Public WithEvents TXT_ScalingFactor As System.Windows.Forms.TextBox
    Public WithEvents CMB_Material As AFTComboBox
    Public WithEvents CMB_NonCylinder1Units As AFTComboBox
    Public WithEvents TXT_NonCylinder1 As System.Windows.Forms.TextBox
    Public WithEvents CMB_NonCylinder2Units As AFTComboBox
    Public WithEvents TXT_NonCylinder2 As System.Windows.Forms.TextBox
    Public WithEvents CMB_Size As AFTComboBox
    Public WithEvents CMB_Type As AFTComboBox
    Public WithEvents CMB_Geometry As AFTComboBox
    Public WithEvents TXT_InnerDiameter As System.Windows.Forms.TextBox
    Public WithEvents CMB_InnerDiameterUnits As AFTComboBox
    Public WithEvents LBL_WallThickness As System.Windows.Forms.Label
    Public WithEvents LBL_ModulusElasticity As System.Windows.Forms.Label
    Public WithEvents LBL_PoissonRatio As System.Windows.Forms.Label
    Public WithEvents LBL_Scaling2 As System.Windows.Forms.Label
    Public WithEvents LBL_Material As System.Windows.Forms.Label
    Public WithEvents LBL_NonCylinder2 As System.Windows.Forms.Label
    Public WithEvents LBL_NonCylinder1 As System.Windows.Forms.Label
    Public WithEvents LBL_Size As System.Windows.Forms.Label
    Public WithEvents LBL_Type As System.Windows.Forms.Label
    Public WithEvents LBL_Geometry As System.Windows.Forms.Label
    Public WithEvents LBL_InnerDiameter As System.Windows.Forms.Label
    Public WithEvents FRM_Size As System.Windows.Forms.GroupBox
    Public WithEvents BTN_LoadDefaultFrictionDataSet As System.Windows.Forms.Button
    Public WithEvents CMB_FrictionUnits As AFTComboBox
    Public WithEvents TXT_Friction As System.Windows.Forms.TextBox
    Public WithEvents CMB_FrictionType As AFTComboBox
    Public WithEvents CMB_FrictionDatabase As AFTComboBox
    Public WithEvents OPT_FrictionDatabase_Unspecified As System.Windows.Forms.RadioButton
    Public WithEvents OPT_FrictionDatabase_Database As System.Windows.Forms.RadioButton
    Public WithEvents FRM_FrictionDatabase As System.Windows.Forms.GroupBox
    Public WithEvents FRM_Friction As System.Windows.Forms.GroupBox
    Public WithEvents TXT_Length As System.Windows.Forms.TextBox
    Public WithEvents CMB_Length As AFTComboBox
    Public WithEvents FRM_Length As System.Windows.Forms.GroupBox
    Public WithEvents _FRM_TabFolder_0 As System.Windows.Forms.Panel
#End Region
End Class
