' Copies the fluid, property-option and environmental settings entered on this dialog into
' COMPDATA.SystemData, and loads stored mixtures back into the TVW_ProjectFluids tree.
' TransferSystemData is the entry point: it runs TransferFluid first, which branches on the
' checked database radio button into SaveChempakFluid, SaveRefPropFluid, a single-fluid path or
' SetFluidToNone, then copies the accuracy and gamma options, and only afterwards runs
' TransferEnvironmentalProperties. The tree is the shared state between loading and saving:
' AddFluidToTree writes mixture root nodes with component children whose Tag holds the fraction,
' and the save routines read those same node texts, Names and Tags back. ProjectFluid is treated
' as 1-based throughout, so entry 0 of each ReDim'd array stays unused.
Partial Friend Class SystemPropertiesForm_Arrow
	Inherits System.Windows.Forms.Form

    Public WithEvents OPT_Database_AFTStandard As RadioButton
    Public WithEvents LBL_ReadOnly As Label
    Public WithEvents OPT_Database_RefProp As RadioButton

    Private Sub FrmClosing(ByVal sender As Object,
                           ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Any exception from disposing child controls is swallowed so the form still closes.
            CommonControls.DisposeControls(Me)
        Catch ex As Exception
        End Try
	End Sub

	''' <summary>
	''' Resets the system to a placeholder fluid named "None" with NumberOfProjectFluids set to 0.
	''' ReDim(1) still allocates slot 1, so code that reads ProjectFluid(1) finds an object. The
	''' database source, state model and enthalpy model also return to fixed defaults.
	''' </summary>
	Private Sub SetFluidToNone()
		ReDim COMPDATA.SystemData.ProjectFluid(1)
		COMPDATA.SystemData.ProjectFluid(1) = New CFluid
		COMPDATA.SystemData.NumberOfProjectFluids = 0
		COMPDATA.SystemData.DatabaseSource = GlobalMod.DatabaseSourceTypeEnum.Database_AFTStandard
		COMPDATA.SystemData.StateModel = GlobalMod.StateModelEnum.StateModelRedlichKwong
		COMPDATA.SystemData.EnthalpyModel = GlobalMod.EnthalpyModelEnum.EnthalpyModelGeneralized
        With COMPDATA.SystemData.ProjectFluid(1)
            .FluidName = "None"
            .StateModel_NOTUSED = 0
            .EnthalpyModel_NOTUSED = 0
        End With
	End Sub

	''' <summary>
	''' Returns False only when TransferFluid returns False, which happens when the user answers No
	''' to the warning about losing Chempak selections. Because the fluid block runs first, a cancel
	''' also skips the environmental properties when All is requested.
	''' </summary>
	Friend Function TransferSystemData(Optional ByVal DataBlockToTransfer As SystemPropertiesDataBlock = SystemPropertiesDataBlock.All) As Boolean
		' Errors are resumed past only when EXE_Mode is set; otherwise they propagate to the
		' caller.
		If EXE_Mode Then On Error Resume Next

		If DataBlockToTransfer = SystemPropertiesDataBlock.All Or DataBlockToTransfer = SystemPropertiesDataBlock.Fluid Then
			If Not TransferFluid() Then
				Return False
			End If
		End If

		If DataBlockToTransfer = SystemPropertiesDataBlock.All Or DataBlockToTransfer = SystemPropertiesDataBlock.EnvironmentalProperties Then
			'Transfer Environmental Properties
			TransferEnvironmentalProperties()
		End If

		Return True
	End Function

	Private Function TransferFluid() As Boolean
		Dim Index As Integer
		Dim Msg As String
		Dim Response As DialogResult

		' Only the first checked database option is handled. If none of the four is checked, no
		' fluid data is written, but the option blocks below still run.
		If OPT_Database_Chempak.Checked Then
			SaveChempakFluid()

		ElseIf OPT_Database_RENVEVIAStandard.Checked Then
			' TempNumChempakFluids > 0 means Chempak work is pending; the prompt defaults to No
			' (Button2), so pressing Enter cancels and sets Cancelled.
			If TempNumChempakFluids > 0 Then
				System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
				Msg = "You have selected fluids or have created mixtures from the Chempak database but have choosen to use the AFT Fluid Database. These fluids and mixtures will be lost. Do you want to continue?"
				Response = ShowMessage(Msg, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button2, Nothing)
				If Response = DialogResult.No Then
					Cancelled = True
					Return False
				End If
			End If

			COMPDATA.SystemData.NumberOfProjectFluids = TVW_ProjectFluids.Nodes.Count
			' Exactly one root node is saved as the project fluid; a count of 0 or of 2 or more
			' falls to SetFluidToNone.
			If COMPDATA.SystemData.NumberOfProjectFluids = 1 Then
				' A name found by GetCustomFluidIndex replaces slot 1 with a fresh CFluid filled
				' by SetUpCustomFluidData before SaveStandardFluid runs; other names go straight
				' to SaveStandardFluid.
				If GetCustomFluidIndex(TVW_ProjectFluids.Nodes.Item(0).Text) > 0 Then
					ReDim COMPDATA.SystemData.ProjectFluid(1)
					COMPDATA.SystemData.ProjectFluid(1) = New CFluid
					COMPDATA.SystemData.DatabaseSource = DatabaseSourceTypeEnum.Database_AFTStandard
					SetUpCustomFluidData(TVW_ProjectFluids.Nodes.Item(0).Text, COMPDATA.SystemData.ProjectFluid(1), 0, Index)
				End If
				SaveStandardFluid(SystemData.ProjectFluid(1))
				COMPDATA.SystemData.StateModel = CType(CMB_EquationOfState.AFTListSelectedValue, GlobalMod.StateModelEnum)
				COMPDATA.SystemData.EnthalpyModel = CType(CMB_EnthalpyModel.AFTListSelectedValue, GlobalMod.EnthalpyModelEnum)
				COMPDATA.SystemData.CompressibilityFactorUser = 0
				' A constant-Z state model needs a positive user Z; a blank, zero or negative
				' TXT_Z (for example "0") reverts the model to Redlich-Kwong and leaves
				' CompressibilityFactorUser at 0.
				If COMPDATA.SystemData.StateModel = GlobalMod.StateModelEnum.StateModelZConstant Then
					COMPDATA.SystemData.CompressibilityFactorUser = CommonNumbers.CSingle(Me.TXT_Z.Text, False, False)
					If COMPDATA.SystemData.CompressibilityFactorUser <= 0 Then
						COMPDATA.SystemData.StateModel = GlobalMod.StateModelEnum.StateModelRedlichKwong
					End If
				End If
			Else
				SetFluidToNone()
			End If

		ElseIf OPT_Database_ASME.Checked Then
			If TempNumChempakFluids > 0 Then
				System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
				Msg = "You have selected fluids or have created mixtures from the Chempak database but have choosen to use the AFT Fluid Database. These fluids and mixtures will be lost. Do you want to continue?"
				Response = ShowMessage(Msg, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button2, Nothing)
				If Response = DialogResult.No Then
					Cancelled = True
					Return False
				End If
			End If

			COMPDATA.SystemData.NumberOfProjectFluids = TVW_ProjectFluids.Nodes.Count
			' The ASME path always forces steam-table state and enthalpy models, whatever the
			' combo boxes show, and clears any mixture data on the new fluid.
			If COMPDATA.SystemData.NumberOfProjectFluids = 1 Then
				ReDim COMPDATA.SystemData.ProjectFluid(1)
				COMPDATA.SystemData.ProjectFluid(1) = New CFluid
				COMPDATA.SystemData.DatabaseSource = DatabaseSourceTypeEnum.Database_ASME
				COMPDATA.SystemData.StateModel = GlobalMod.StateModelEnum.StateModelSteamTables
				COMPDATA.SystemData.EnthalpyModel = GlobalMod.EnthalpyModelEnum.EnthalpyModelSteamTables
				With COMPDATA.SystemData.ProjectFluid(1)
					.FluidName = TVW_ProjectFluids.Nodes.Item(0).Text
					.FluidNameAlias = GetAliasName(.FluidName)
                    .ClearAllMixtures()
				End With
			Else
				SetFluidToNone()
			End If

		ElseIf OPT_Database_RefProp.Checked Then
			SaveRefPropFluid()
		End If

		'Transfer Options
		If OPT_PropertyAccuracy_Standard.Checked Then
			' The Standard option stores 2 and High stores 1; if neither is checked the previous
			' value is kept. The gamma and sonic-speed options below follow the same pattern.
			COMPDATA.SystemData.InterpolationAccuracy = 2
		ElseIf OPT_PropertyAccuracy_High.Checked Then
			COMPDATA.SystemData.InterpolationAccuracy = 1
		End If

		If OPT_MixtureFraction_Mass.Checked Then
			COMPDATA.SystemData.FractionUnitsType = ArrowUnits.MixtureFractionType.MixtureFractionByMass
		ElseIf OPT_MixtureFraction_Mole.Checked Then
			COMPDATA.SystemData.FractionUnitsType = ArrowUnits.MixtureFractionType.MixtureFractionByMole
		End If

		If OPT_GammaAccuracy_Standard.Checked Then
			COMPDATA.SystemData.GammaAccuracy = 2
		ElseIf OPT_GammaAccuracy_High.Checked Then
			COMPDATA.SystemData.GammaAccuracy = 1
		End If

		If OPT_SonicAccuracy_Standard.Checked Then
			COMPDATA.SystemData.SonicSpeedAccuracy = 2
		ElseIf OPT_SonicAccuracy_High.Checked Then
			COMPDATA.SystemData.SonicSpeedAccuracy = 1
		End If

		If OPT_SpecificHeatRatioSource_Database.Checked Then 'From Database
			COMPDATA.SystemData.GammaSource = 0
		ElseIf OPT_SpecificHeatRatioSource_User.Checked Then 'User Specified
			COMPDATA.SystemData.GammaSource = 1
		End If
		' A user gamma is kept only when the text parses above 1.0. For example, "1.4" is stored
		' as GammaUser = 1.4, while "1.0", "0.9" or blank resets GammaSource and GammaUser to 0,
		' even if the user option was checked.
		If (COMPDATA.SystemData.GammaSource = 1) And (CommonNumbers.CSingle(Me.TXT_SpecificHeatRatio.Text, False, False) > CSng(1.0#)) Then
			COMPDATA.SystemData.GammaUser = CommonNumbers.CSingle(Me.TXT_SpecificHeatRatio.Text, False, False)
		Else
			COMPDATA.SystemData.GammaSource = 0
			COMPDATA.SystemData.GammaUser = 0
		End If
		Return True

    End Function

	Private Sub TransferEnvironmentalProperties()
		With COMPDATA.SystemData

			'Atmospheric Pressure
			If Not String.IsNullOrEmpty(Me.TXT_AtmosphericPressure.Text) Then
				.AmbientPressure = CommonNumbers.CSingle(Me.TXT_AtmosphericPressure.Text, False, False)
                .AmbientPressureUnits = Me.CMB_AtmosphericPressureUnits.Text

                ' PAmbientPSIA keeps the ambient pressure in psia regardless of the units the user
                ' picked.
                .PAmbientPSIA = UNITS.ConvertPressure(COMPDATA.SystemData.AmbientPressure, COMPDATA.SystemData.AmbientPressureUnits,
                                                      "psia", -1)
            Else
				.AmbientPressureUnits = "None"
                .PAmbientPSIA = 14.7F
            End If

            'Acceleration
            If Me.OPT_AccerelerationType_Gravitational.Checked Then
                .AccelerationSource = 0
            ElseIf Me.OPT_AccerelerationType_Rotational.Checked Then
                .AccelerationSource = 1
            End If
            ' A blank gravity box stores 0 rather than keeping the old value.
            If Not String.IsNullOrEmpty(Me.TXT_Gravity.Text) Then
                .Gravity = CommonNumbers.CSingle(Me.TXT_Gravity.Text, False, False)
            Else
                .Gravity = 0
            End If

            'Standard Temperature and Pressure (STP)
            If Not String.IsNullOrEmpty(Me.TXT_STPPressure.Text) Then
                .STPPressure = CommonNumbers.CSingle(Me.TXT_STPPressure.Text, False, False)
                .STPPressureUnits = Me.CMB_STPPressureUnits.Text
            Else
                .STPPressureUnits = "None"
            End If

            If Not String.IsNullOrEmpty(Me.TXT_STPTemperature.Text) Then
                .STPTemperature = CommonNumbers.CSingle(Me.TXT_STPTemperature.Text, False, False)
                .STPTemperatureUnits = Me.CMB_STPTemperatureUnits.Text
            Else
                .STPTemperatureUnits = "None"
            End If

            'Reynolds Number
            .ReTransLam = CommonNumbers.CSingle(Me.TXT_Laminar.Text, False, False)
            .ReTransTurb = CommonNumbers.CSingle(Me.TXT_Turbulent.Text, False, False)

        End With
	End Sub

	Private Sub SaveRefPropFluid()
		If EXE_Mode Then On Error Resume Next

		Dim y As Integer
		Dim TotalFluid As Integer = 0
		Dim test As TreeNode

		' Counting TVW_ProjectFluids.Nodes counts only top-level nodes, so a mixture with several
		' components counts once.
		For Each test In TVW_ProjectFluids.Nodes
			TotalFluid += 1
		Next test

		COMPDATA.SystemData.NumberOfProjectFluids = TotalFluid
		' With no nodes the array is left as it was, NumberOfProjectFluids becomes 0, and
		' DatabaseSource is still set at the end.
		If COMPDATA.SystemData.NumberOfProjectFluids > 0 Then
			ReDim COMPDATA.SystemData.ProjectFluid(COMPDATA.SystemData.NumberOfProjectFluids)
			COMPDATA.SystemData.ProjectFluid(1) = New CFluid
            COMPDATA.SystemData.ProjectFluid(1).ClearAllMixtures()
		End If

		TotalFluid = 0
		y = 0
		For Each test In TVW_ProjectFluids.Nodes
			If test.Parent Is Nothing Then
				TotalFluid += 1
				COMPDATA.SystemData.ProjectFluid(TotalFluid) = New CFluid
				With COMPDATA.SystemData.ProjectFluid(TotalFluid)

					' FluidType follows whichever database option is checked; called from
					' TransferFluid, only OPT_Database_RefProp is checked here, so 6 is stored.
					If OPT_Database_RENVEVIAStandard.Checked Then
						.FluidType = 1
					ElseIf OPT_Database_ASME.Checked Then
						.FluidType = 4
					ElseIf OPT_Database_Chempak.Checked Then
						.FluidType = 2
					ElseIf OPT_Database_RefProp.Checked Then
						.FluidType = 6
					End If

					If FLUID.SysPropFluidType(CStr(test.Tag)) = FLUID.FluidTypes.Mixture Then
                        .FluidName = RemoveEndParentheticalString(test.Text)
                        .FluidNameAlias = GetAliasName(.FluidName)
						.CPFluid_IR = 0
						' y numbers mixtures in tree order, so the first mixture gets
						' CPMixtureNumber 1, the second 2, and single fluids get 0.
						y += 1
						.CPMixtureNumber = y
						Dim counter As Integer = 0
						Dim t As Integer
						' The component loop runs over the child index range FirstNode through
						' LastNode; each pass adds a mixture item and fills it only if counter is
						' within CPNumFluidsInMixture.
						For t = test.FirstNode.Index To test.LastNode.Index
							counter += 1
                            .AddMixtureItem()
                            If counter <= .CPNumFluidsInMixture Then
                                .CPMixture(counter).Fluidname = RemoveEndParentheticalString(test.Nodes.Item(t).Text)
                                .CPMixture(counter).FluidNameAlias = GetAliasName((.CPMixture(counter).Fluidname))
                                .CPMixture(counter).Fluid_IR = FLUID.SysPropGetIR(test.Nodes.Item(t).Name)
                                ' A component's fraction comes from its node Tag, which
                                ' AddFluidToTree sets to the stored MixtureFraction.
                                .CPMixture(counter).MixtureFraction = CommonNumbers.CSingle(CStr(test.Nodes.Item(t).Tag), False, False)
                            End If
                        Next t
					Else
						.FluidName = test.Text
						.FluidNameAlias = GetAliasName(.FluidName)
						.CPMixtureNumber = 0
						.CPFluid_IR = FLUID.SysPropGetIR(CStr(test.Tag))
					End If
					.MaxTemp = TempMaxTemperature
					.MinTemp = TempMinTemperature
					.TemperatureUnits = ParameterData.PreferredUnits(7)
				End With
			End If
		Next test

		COMPDATA.SystemData.DatabaseSource = GlobalMod.DatabaseSourceTypeEnum.Database_RefProp
    End Sub

	Private Sub AddFluidToTree(ByRef LocalFluid As CFluid)
		If EXE_Mode Then On Error Resume Next

		Dim p, i, sub_key As String
		Dim MixtureIndex As Integer
		Dim tnd1, tnd2 As TreeNode
		With LocalFluid
			' A positive CPFluid_IR marks a single fluid; zero or negative builds a mixture root
			' with one child per component.
			Select Case .CPFluid_IR
				Case Is > 0
					tnd2 = CommonControls.AddNodeToTreeView(TVW_ProjectFluids, "", FLUID.MixKey(FLUID.FluidKeyType.Unmixed, 0) & CStr(.CPFluid_IR), .FluidName, -1, Nothing)
					AddNewAlias((tnd2.Text))
					SetAliasName((tnd2.Text), .FluidNameAlias)
				Case Else
					p = FLUID.MixKey(FLUID.FluidKeyType.Mixture, .CPMixtureNumber)
					tnd2 = CommonControls.AddNodeToTreeView(TVW_ProjectFluids, "", p, .FluidName & " (mixture)", -1, Nothing)
					For MixtureIndex = 1 To LocalFluid.CPNumFluidsInMixture
						' The child text shows the fraction as a percentage: a MixtureFraction of
						' 0.25 becomes "(25%)". The save routines pass this text through
						' RemoveEndParentheticalString and read the numeric fraction from Tag.
						i = .CPMixture(MixtureIndex).Fluidname & " (" & CStr(100 * .CPMixture(MixtureIndex).MixtureFraction) & "%)"
						' Component keys combine the mixture's component prefix with the fluid IR,
						' keeping keys distinct when the same fluid appears in two mixtures.
						sub_key = FLUID.MixKey(FLUID.FluidKeyType.Component, .CPMixtureNumber) & CStr(.CPMixture(MixtureIndex).Fluid_IR)
						tnd1 = CommonControls.AddNodeToTreeView(TVW_ProjectFluids, p, sub_key, i, -1, Nothing)
                        AddNewAlias(.CPMixture(MixtureIndex).Fluidname)
						SetAliasName(.CPMixture(MixtureIndex).Fluidname, .CPMixture(MixtureIndex).FluidNameAlias)
						tnd1.Tag = .CPMixture(MixtureIndex).MixtureFraction
					Next MixtureIndex
					tnd2.Expand()
			End Select
		End With
	End Sub

	Private Sub LoadChempakIntoTree()
		If EXE_Mode Then On Error Resume Next

		Dim i As Integer

		'Load entire mixture
		For i = 1 To SystemData.NumberOfProjectFluids
			AddFluidToTree(SystemData.ProjectFluid(i))
		Next i

		If TVW_ProjectFluids.Nodes.Count > 0 Then TVW_ProjectFluids.SelectedNode = TVW_ProjectFluids.Nodes.Item(0)

	End Sub

	Private Sub SaveChempakFluid()
		If EXE_Mode Then On Error Resume Next

		Dim MaxCount As Integer = 0
		Dim i, FluidId, FirstChempakFluid, y As Integer
		Dim t1, t2 As TreeNode

		'Count the number of fluids
		For Each t1 In TVW_ProjectFluids.Nodes
			If t1.Parent Is Nothing Then
				MaxCount += 1
			End If
		Next

		'Go no further if we did not find any fluids
		If MaxCount = 0 Then
			SetFluidToNone()
			Exit Sub
		End If

		'Load the mixture into the Chempak array
		SystemData.DatabaseSource = GlobalMod.DatabaseSourceTypeEnum.Database_Chempak
		SystemData.ChempakPhase = 1

		SystemData.NumberOfProjectFluids = MaxCount
		' Every slot from 1 to MaxCount gets a new CFluid before the fill loop, so each root node
		' maps to a ready object by position.
		ReDim SystemData.ProjectFluid(SystemData.NumberOfProjectFluids)
		For i = 1 To SystemData.NumberOfProjectFluids
			SystemData.ProjectFluid(i) = New CFluid
		Next i

		MaxCount = 0
		FirstChempakFluid = 0
		For Each t1 In TVW_ProjectFluids.Nodes

			'Only process root node
			If t1.Parent Is Nothing Then
				MaxCount += 1

				With SystemData.ProjectFluid(MaxCount)
					.FluidType = 2
					'Need to lump all mixture components under this node into same fluid profile
					If FLUID.SysPropFluidType(CStr(t1.Tag)) = FLUID.FluidTypes.Mixture Then

						.FluidName = RemoveEndParentheticalString(t1.Text)
						.FluidNameAlias = GetAliasName(.FluidName)
						' FirstChempakFluid counts only mixtures and gives each its
						' CPMixtureNumber in tree order; single fluids keep 0.
						FirstChempakFluid += 1
						.CPFluid_IR = 0
						.CPMixtureNumber = FirstChempakFluid
						y = 0
						For Each t2 In t1.Nodes
							y += 1
							.AddMixtureItem()
							FluidId = t2.Index
							' Components beyond CPNumFluidsInMixture after AddMixtureItem are
							' skipped rather than written.
							If y <= .CPNumFluidsInMixture Then
								.CPMixture(y).Fluidname = RemoveEndParentheticalString(t2.Text)
                                .CPMixture(y).FluidNameAlias = GetAliasName(.CPMixture(y).Fluidname)
                                .CPMixture(y).Fluid_IR = FLUID.SysPropGetIR(t2.Name)
								.CPMixture(y).MixtureFraction = CommonNumbers.CSingle(CStr(t2.Tag), False, False)
							End If
						Next t2
					Else
						.FluidName = t1.Text
                        .FluidNameAlias = GetAliasName(.FluidName)
                        .CPMixtureNumber = 0
						.CPFluid_IR = FLUID.SysPropGetIR(CStr(t1.Tag))
					End If
					' Every saved fluid gets the dialog's temperature limits and the preferred
					' units entry 7.
					.MaxTemp = TempMaxTemperature
					.MinTemp = TempMinTemperature
					.TemperatureUnits = ParameterData.PreferredUnits(7)
				End With
			End If
		Next t1
	End Sub

    Private Sub UnloadFormObjects()
        If EXE_Mode Then On Error Resume Next

        Dim i As Integer

        ' Clears the ProjectFluid references held in SaveSystemData from 1 to its
        ' NumberOfProjectFluids; entry 0 and the array itself are left in place.
        For i = 1 To SaveSystemData.NumberOfProjectFluids
            SaveSystemData.ProjectFluid(i) = Nothing
        Next

    End Sub
End Class
