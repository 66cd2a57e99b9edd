' On load, copies the pressure, flow rate and power settings in ParameterData into three pairs of
' option buttons, checking one button per pair.
Partial Friend Class OptionsParamTypes

    Private Sub OptionsParamTypes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Default Font
        SetFonts(Me)
        ' Load Options Param Types
        LoadOptionsParamTypes()
    End Sub

    ' Load Options Param Types
    Private Sub LoadOptionsParamTypes()
        ' Pressure Type
        If (ParameterData.PressureType = EPressureType.pthydraulicgrade) Then
            ' Both buttons are set explicitly so the result never depends on designer defaults.
            OPT_HGL.Checked = True
            OPT_Pressure.Checked = False

        Else
            ' Any other pressure type selects the pressure button.
            OPT_HGL.Checked = False
            OPT_Pressure.Checked = True

        End If
        ' Flow Rate Type
        If (ParameterData.FlowType = EFlowRateType.ftvolumetric) Then
            OPT_VolumetricFlowRate.Checked = True
            OPT_MassFlowRate.Checked = False

        Else
            ' Any non-volumetric flow type selects mass flow.
            OPT_VolumetricFlowRate.Checked = False
            OPT_MassFlowRate.Checked = True

        End If
        ' Power Type
        If (ParameterData.PowerEffType = EPowerEffType.petype_efficiency) Then
            OPT_Efficiency.Checked = True
            Opt_Power.Checked = False

        Else
            ' Any type other than efficiency selects power.
            OPT_Efficiency.Checked = False
            Opt_Power.Checked = True

        End If

    End Sub

End Class
