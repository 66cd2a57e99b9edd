' Prepares the pump junction editing form. New_JctLoad copies the stored junction into FormJctObj,
' fills the unit combos, the custom and "same as" lists and the pump data, and applies read-only
' rules. LoadFlag is raised for the whole load so that change handlers such as
' LST_PumpList_SelectedIndexChanged and ToggleHighlightTwice do nothing until the controls hold
' final values. The other helpers keep the transient model list, the connected-pipe labels and the
' curve axis captions in step with the form's current options.
#Region "UsingDirectives"
Option Strict Off
Option Explicit On

Imports System.Math
#End Region

Partial Friend Class PumpForm
	Inherits System.Windows.Forms.Form
	Implements JUNCTION.iCommonJunctionForm
	Implements JUNCTION.iSpecWinCurveData
	Implements JUNCTION.iCommonJunctionTransientform


	Private Sub LST_Constraints_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Constraints.SelectedIndexChanged
		' The selected sizing option is passed twice, once shifted to zero-based and once as
		' returned, together with the number of selected constraints.
		JUNCTION.CheckOptimizationOnTab(TAB_Sizing, CommonControls.GetOption(FRM_Sizing, -1) - 1, CommonControls.GetOption(FRM_Sizing, -1), LST_Constraints.SelectedItems.Count)
	End Sub

	Private Sub LoadUnits()
		UNITS.Load_Velocity_Units(CMB_CloseVelocityUnits)
		UNITS.Load_Temperature_Units(CMB_InitialTemperatureUnits)
		UNITS.Load_Diameter_Units(CMB_ImpellerDiaUnits)
		UNITS.Load_Diameter_Units(CMB_ShaftSizeUnits)
		UNITS.Load_Power_Units(CMB_EffPowerUnits)
		UNITS.Load_Diameter_Units(CMB_DerateImpellerSizeUnits)
		' Fills the pump count combo with 1 through 40 in steps of 1.
		CommonControls.FillComboNumbers(CMB_NumPumps, 1, 40, 1, "", True)
	End Sub

	Private Sub LoadTransientModel()
        Dim I, J As Integer
        Dim OldModelIndex As Integer

        ' Stores the model value rather than the row position, so the same model can be found
        ' again after the list is rebuilt in a different order.
        OldModelIndex = -1
		With CMB_TransientModel
			If .SelectedIndex >= 0 Then
				OldModelIndex = CMB_TransientModel.AFTListSelectedValue()
			End If

			.BindStart()
			' Type option 0 lists eight models in the display order 0, 7, 1, 2, 3, 5, 6, 4. Any
			' other type lists only models 0 and 1.
			Select Case CommonControls.GetOption(FRM_Type, -1)
				Case 0
					I = 7
					.AFTListAdd(PUMPMod.GetPumpModelText(0), 0)
					.AFTListAdd(PUMPMod.GetPumpModelText(7), 7)
					.AFTListAdd(PUMPMod.GetPumpModelText(1), 1)
					.AFTListAdd(PUMPMod.GetPumpModelText(2), 2)
					.AFTListAdd(PUMPMod.GetPumpModelText(3), 3)
					.AFTListAdd(PUMPMod.GetPumpModelText(5), 5)
					.AFTListAdd(PUMPMod.GetPumpModelText(6), 6)
					.AFTListAdd(PUMPMod.GetPumpModelText(4), 4)

				Case Else
					I = 1
					.AFTListAdd(PUMPMod.GetPumpModelText(0), 0)
					.AFTListAdd(PUMPMod.GetPumpModelText(1), 1)
			End Select
			.BindEnd()

			' If the old model is no longer offered, for example model 5 after switching away from
			' type option 0, J is negative and the first entry, model 0, is selected.
			J = CMB_TransientModel.AFTListGetIndex(OldModelIndex)
			If J >= 0 Then
				.SelectedIndex = J
			Else
				.SelectedIndex = 0
			End If
		End With
	End Sub

	Private Sub New_JctLoad()
        On Error GoTo 0
		BTN_Cancel.Enabled = True
		LoadFlag = True
		' Index 0 means the form is not tied to one junction. Number and pipe controls are
		' blanked, and only the icon is copied unless custom review or global edit usage copies
		' the full data.
		If CurrentJctIndex = 0 Then
			SetGlblEdt()
			If FormUsage = GlobalMod.specwinUsageEnum.specwinUsageCustomJctReview Then
				FormJctObj.CopyMeFrom(JctObj(0), 1)
			Else
				With FormJctObj
					.IconIndex = JctObj(0).IconIndex
					.IconRotation = JctObj(0).IconRotation
				End With
			End If
			If FormUsage = GlobalMod.specwinUsageEnum.specwinUsageGlobalEdit Then
				FormJctObj.CopyMeFrom(JctObj(0), 1)
			End If
		Else
			With JctObj(CurrentJctIndex)
                ' Connected pipes are refreshed on the stored junction before it is copied, so
                ' SetConnectedPipeLabels sees current pipe numbers.
                .SetConnectedPipes(-1)
            End With

			FormJctObj.CopyMeFrom(JctObj(CurrentJctIndex), 1)
            TXT_JctNumber.Text = ToSTR(FormJctObj.Number)
            FormJctObj.JctIndex = CurrentJctIndex
            ' The parent index is stored negated.
            FormJctObj.SpecificJunctionType.ParentJctIndex = -CurrentJctIndex
        End If

        LoadUnits()
        JUNCTION.LoadCustomData(CMB_CustomList, 17)

        JUNCTION.LoadJctsIntoCombo(CMB_SameAs, 17, False, FormJctObj.Number, False, False, True, False)

        SetCurrentConfigCombos()
        Dim myArrayInx As Integer = ScenarioMgr.FindParentArrayIndex(1, CodeBase.GlobalMod.JctObj(CurrentJctIndex).Number)
        ' When a parent array index above zero is found, a "Parent Junction Data" entry is
        ' inserted at the top of the Same As list, and nothing is left selected.
        If myArrayInx > 0 Then
            CMB_SameAs.AFTListInsert(0, "Parent Junction Data", myArrayInx)
            CMB_SameAs.SelectedIndex = -1
        End If

        LBL_ImpellerTrimUnits.Text = ""

        Load_PumpData()

        ' Review usages and read-only scenarios lock the form. Otherwise only the jump button is
        ' disabled for the no-jump usage.
        If FormUsage = GlobalMod.specwinUsageEnum.specwinUsageDataReview Or FormUsage = GlobalMod.specwinUsageEnum.specwinUsageCustomJctReview Then
            SetupReadOnly()
        Else
            If CodeBase.COMPDATA.ScenarioMgr.ActiveScenario.ReadOnlyScenarioFlag > 0 Then
                SetupReadOnly()
            Else
                If FormUsage = specwinUsageEnum.specwinUsageNormalNoJump Then
                    BTN_Jump.Enabled = False
                End If
            End If
        End If

        Me.TAB_Curve.SelectedIndex = 0
        HighlightOn = JUNCTION.CheckHighlight()
        ' A simulated F2 press applies the highlight state that was just read.
        PumpForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
        LoadFlag = False
        ' A blank elevation is filled from the last elevation entered.
        If String.IsNullOrEmpty(TXT_Elevation.Text) Then
            JUNCTION.SetLastElevationData(CMB_ElevationUnits, TXT_Elevation)
        End If
        Cursor.Current = System.Windows.Forms.Cursors.Default
        Return
        Stop
        Resume Next
    End Sub

    Private Sub LST_PumpList_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_PumpList.SelectedIndexChanged
        If Not LoadFlag Then
            LoadCustomJcts()
        End If
    End Sub

    Private Sub LST_Undefined_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Undefined.SelectedIndexChanged
        With LST_Undefined
            ' Any selection is cleared at once, so this list only displays its items.
            If .AFTList.Count > 0 Then
                .SelectedIndex = -1
            End If
        End With
    End Sub

    Private Sub SetConnectedPipeLabels()
        If EXE_Mode Then
            On Error Resume Next
        End If
        ' The sign of each pipe number gives its side: positive is upstream, negative is
        ' downstream. For example, PipeNumber(1) = -4 and PipeNumber(2) = 3 show upstream 3 and
        ' downstream 4.
        Dim UpPipe As Integer = FormJctObj.PipeNumber(1)
        Dim DowPipe As Integer = FormJctObj.PipeNumber(2)

        If UpPipe > 0 Then
            LBL_ConnectedPipe_Upstream.Text = CommonStrings.ToSTR(UpPipe)
        Else
            If DowPipe > 0 Then
                LBL_ConnectedPipe_Upstream.Text = CommonStrings.ToSTR(DowPipe)
            Else
                LBL_ConnectedPipe_Upstream.Text = "None"
            End If
        End If

        If UpPipe < 0 Then
            LBL_ConnectedPipe_Downstream.Text = CommonStrings.ToSTR(Abs(UpPipe))
        Else
            If DowPipe < 0 Then
                LBL_ConnectedPipe_Downstream.Text = CommonStrings.ToSTR(Abs(DowPipe))
            Else
                LBL_ConnectedPipe_Downstream.Text = "None"
            End If
        End If


        ' A checked submerged-pump box overrides the upstream result with "None" and greys out its
        ' labels.
        If FRM_SubmergedPump.RENVEVIACheckBox.CheckState = System.Windows.Forms.CheckState.Checked Then
            LBL_ConnectedPipe_Upstream.Text = "None"
            LBL_ConnectedPipe_Upstream.Enabled = False
            LBL_UpstreamPipe.Enabled = False
        Else
            LBL_ConnectedPipe_Upstream.Enabled = True
            LBL_UpstreamPipe.Enabled = True
        End If

    End Sub
    ''' <summary>
    ''' Blanks and disables the controls that identify a single junction, because no single junction
    ''' is being edited.
    ''' </summary>
    Private Sub SetGlblEdt()

        TXT_JctNumber.Text = ""
        TXT_JctNumber.Enabled = False
        LBL_JctNumber.Enabled = False
        BTN_Jump.Enabled = False
        LBL_UpstreamPipe.Enabled = False
        LBL_DownstreamPipe.Enabled = False
        LBL_ConnectedPipe_Upstream.text = "None"
        LBL_ConnectedPipe_Upstream.Enabled = False
        LBL_ConnectedPipe_Downstream.text = "None"
        LBL_ConnectedPipe_Downstream.Enabled = False

    End Sub
    Private Sub ShowPumpParamLabels(ByRef TargetFlowLabel As System.Windows.Forms.Label, _
                                    ByRef TargetPressureLabel As System.Windows.Forms.Label, _
                                    ByRef SetFlowType As Integer, ByRef SetFlowUnits As String, _
                                    ByRef SetPrssureType As Integer, ByRef SetPressureUnits As String)


        ' Flow type 0 means volumetric flow and 1 means mass flow. Any other value leaves the
        ' label unchanged.
        Select Case SetFlowType
            Case 0
                TargetFlowLabel.Text = "Volumetric Flow Rate (" & SetFlowUnits & ")"
            Case 1
                TargetFlowLabel.Text = "Mass Flow Rate (" & SetFlowUnits & ")"
        End Select


        Select Case SetPrssureType

            Case 0
                TargetPressureLabel.Text = "Delta Head (" & SetPressureUnits & ") vs. "

            Case 1
                TargetPressureLabel.Text = "Delta Pressure (" & SetPressureUnits & ") vs. "

            ' With -9999 the units string becomes the whole caption, without a head or pressure
            ' prefix.
            Case -9999
                TargetPressureLabel.Text = SetPressureUnits & " vs. "

        End Select
    End Sub

    ''' <summary>
    ''' Two F2 presses toggle highlighting off and back on, which redraws it without changing its
    ''' state. Nothing is done while loading.
    ''' </summary>
    Private Sub ToggleHighlightTwice()
        If Not LoadFlag Then
            PumpForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
            PumpForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
        End If
    End Sub

End Class
