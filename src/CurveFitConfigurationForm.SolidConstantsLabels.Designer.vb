Partial Class CurveFitConfigurationForm
    Inherits System.Windows.Forms.Form

    Public WithEvents LBL_SolidName As System.Windows.Forms.Label
    Public WithEvents LBL_SolidTempUnits As System.Windows.Forms.Label
    Public WithEvents FRM_SolidConstants As System.Windows.Forms.GroupBox
    Public WithEvents LBL_Name As System.Windows.Forms.Label
    Public WithEvents LBL_ConfigurationStatus As System.Windows.Forms.Label
    Public WithEvents LBL_PumpConfigurations As System.Windows.Forms.Label
End Class
