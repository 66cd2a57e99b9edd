Option Strict Off
Option Explicit On

Partial Module OUTPUT

    ''' <summary>
    ''' Name of an output group (COutputParam.OutputGroup, OutputGroupEnum), used as the key and
    ''' text of its node in the output parameter tree; "" for a number that names no group.
    ''' </summary>
    Friend Function GetOutputGroupName(ByVal OutputGroup As Integer) As String
        Select Case OutputGroup
            Case OutputGroupEnum.MassFlowGroup : Return "Mass Flow"
            Case OutputGroupEnum.PressureGroup : Return "Pressure"
            Case OutputGroupEnum.TemperatureGroup : Return "Temperature"
            Case OutputGroupEnum.EnthalpyGroup : Return "Enthalpy"
            Case OutputGroupEnum.DensityGroup : Return "Density"
            Case OutputGroupEnum.ConcentrationGroup : Return "Concentration"
            Case OutputGroupEnum.PropertiesGroup : Return "Properties"
            Case OutputGroupEnum.HeatTransferGroup : Return "Heat Transfer"
            Case OutputGroupEnum.MiscGroup : Return "Miscellaneous"
            Case 10 : Return "Cost"
            Case OutputGroupEnum.AutoSizeGroup : Return "Automatic Sizing"
            Case OutputGroupEnum.HydraulicModelGroup : Return "Hydraulic Model"
        End Select
        Return ""
    End Function

End Module
