' Copies the stored pipe and junction defaults in ParameterData into this options form and keeps
' the default-elevation controls enabled only for the option that needs them. The Load handler
' applies fonts, adjusts the pump label and layout, then calls LoadOptionsParamPipeJct, which
' fills each check box, combo box, option button and text box from the stored values. Checking an
' elevation option button during loading raises its CheckedChanged handler when the state changes,
' so loading also enables or disables the elevation text box and units list. At ComplexityLevel
' 100 or above the heat transfer design factor is hidden.
Partial Friend Class OptionsParamPipeJct

	Private Sub OptionsParamPipeJct_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

		SetFonts(Me)

        'set controls for optional pump data
        FRM_ReservoirElevDepth.Visible = False
		LBL_DesignFactorPump.Text = "Co&mp./Fan Added Pressure:"
		' Moves the control valve frame up into the place of the reservoir frame hidden above.
		FRM_ControlValveFailure.Top = FRM_ReservoirElevDepth.Top
        LoadOptionsParamPipeJct()

        If ComplexityLevel >= 100 Then
			LBL_DesignFactorHeatTransfer.Visible = False
			TXT_DesignFactorHeatTransfer.Visible = False
			' This runs after LoadOptionsParamPipeJct has put the stored factor in the box, so the
			' hidden box ends up holding 1 instead.
			TXT_DesignFactorHeatTransfer.Text = "1"
		End If
	End Sub

	Private Sub LoadOptionsParamPipeJct()
		Dim Retval As Boolean

        'load control value data
        If ParameterData.UseLastPipeAsDefault = -1 Then
            CHK_UseLastPipeData.Checked = True
        Else
            CHK_UseLastPipeData.Checked = False
        End If

        'friction type and material
        LoadPipeMaterialsIntoList(CMB_DefaultMaterial, True, False, False)
        ' Starts on the first entry, and a stored material is looked up only when it is not empty.
        CMB_DefaultMaterial.SelectedIndex = 0
        If Not EmptyString(ParameterData.DefaultMaterial) Then
            Retval = Change_ComboBox_ListIndex(CMB_DefaultMaterial, ParameterData.DefaultMaterial, False, False, False)
        End If

        'roughness identifier
        Load_Roughness_Text(CMB_RoughnessType)
        CMB_RoughnessType.SelectedIndex = CMB_RoughnessType.AFTListGetIndex(ParameterData.LossType)

        'junction elevation
        Call Load_Length_Units(CMB_DefaultElevationUnits)
        ' A stored -1 becomes 1, so it checks the Specified option and loads the default elevation
        ' below; a value outside 0 to 2 checks no option.
        If ParameterData.ElevationSpecified = -1 Then ParameterData.ElevationSpecified = 1
        Select Case ParameterData.ElevationSpecified
            Case 0 : OPT_ElevationSpecified_Unspecified.Checked = True
            Case 1 : OPT_ElevationSpecified_Specified.Checked = True
            Case 2 : OPT_ElevationSpecified_UseMostRecent.Checked = True
        End Select

        'set the default elevation if it is set
        If ParameterData.ElevationSpecified = 1 Then
            TXT_DefaultElevation.Text = ToSTR(ParameterData.DefaultElevation)
            Retval = Change_ComboBox_ListIndex(CMB_DefaultElevationUnits, ParameterData.DefaultElevationUnits, False, False, False)
            ' If the stored units cannot be selected, the elevation is cleared rather than shown
            ' against whatever units are selected.
            If Not Retval Then TXT_DefaultElevation.Text = ""
        End If

        'tank junction data
        Select Case ParameterData.TankDefaultUseElevation
            Case 0 : OPT_TankDepth.Checked = True
            ' Any nonzero value selects elevation.
            Case Else : OPT_TankElevation.Checked = True
        End Select

        'control valve failure
        Select Case ParameterData.ControlValveDefaultAlwaysControl
            Case False : CHK_CVAlwaysContol.Checked = False
            Case Else : CHK_CVAlwaysContol.Checked = True
        End Select

        'load design factors
        TXT_DesignFactorPipe.Text = ToSTR(ParameterData.DesignFactorPipe)
        TXT_DesignFactorPipeLosses.Text = ToSTR(ParameterData.DesignFactorPipeLosses)
        TXT_DesignFactorJct.Text = ToSTR(ParameterData.DesignFactorJct)
        TXT_DesignFactorPump.Text = ToSTR(ParameterData.DesignFactorPump)
        TXT_DesignFactorHeatTransfer.Text = ToSTR(ParameterData.DesignFactorHeatTransfer)

    End Sub


	Private Sub OPT_ElevationSpecified_Specified_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_ElevationSpecified_Specified.CheckedChanged
		EnableTextBox(TXT_DefaultElevation, True, False, False)
		CMB_DefaultElevationUnits.Enabled = True

		' Reloads the units list each time this option changes state.
		Call Load_Length_Units(CMB_DefaultElevationUnits)
	End Sub

	Private Sub OPT_ElevationSpecified_UseMostRecent_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_ElevationSpecified_UseMostRecent.CheckedChanged

		EnableTextBox(TXT_DefaultElevation, False, True, True)
		CMB_DefaultElevationUnits.Enabled = False
		' The list is rebound only when it exists, since this handler can fire before any units
		' have been loaded.
		If CMB_DefaultElevationUnits.AFTList IsNot Nothing Then
			CMB_DefaultElevationUnits.BindStart()
			CMB_DefaultElevationUnits.BindEnd()
		End If
	End Sub

	Private Sub OPT_ElevationSpecified_Unspecified_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_ElevationSpecified_Unspecified.CheckedChanged
		' Same as the most-recent handler, so only the Specified option leaves elevation input
		' usable.
		EnableTextBox(TXT_DefaultElevation, False, True, True)
		CMB_DefaultElevationUnits.Enabled = False
		If CMB_DefaultElevationUnits.AFTList IsNot Nothing Then
			CMB_DefaultElevationUnits.BindStart()
			CMB_DefaultElevationUnits.BindEnd()
		End If
	End Sub
End Class
