' COutputParam.OutputGroup: the output groups 1 to 12 (OutputPreferenceForm.LoadOutputTypeParams.vb). Group 0 holds the type and
' name of the cost report and group 10 its costs (OutputMain.vb); the sized cost goes to group 11
' (OUTPUT.OutputParamsForANS.vb).
Public Enum OutputGroupEnum
    MassFlowGroup = 1
    PressureGroup
    TemperatureGroup
    EnthalpyGroup
    DensityGroup
    ConcentrationGroup
    PropertiesGroup
    HeatTransferGroup
    MiscGroup
    HydraulicModelGroup = 12
    AutoSizeGroup = 11
End Enum
