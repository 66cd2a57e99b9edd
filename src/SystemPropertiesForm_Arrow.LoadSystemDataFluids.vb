Option Compare Text
Option Strict Off
Option Explicit On
Partial Friend Class SystemPropertiesForm_Arrow
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Brings junction fluid names into line with the project fluid list. With no fluids, every
	''' junction gets "None" and is set undefined. With two or more, only names no longer available
	''' are reset. With exactly one, the user is asked before all junctions are switched.
	''' </summary>
	Private Sub ChangeAllSourceJunctions()
		Dim FluidToChangeTo As String
		Dim NoFluidsDefinedFlag As Boolean
		Dim DifferentFluidFlag As Boolean
		Dim FluidMismatchFlag As Boolean
		Dim WhichJct As Integer
		Dim Response As System.Windows.Forms.DialogResult
		Dim TMsg As String
		Dim Nmbr As Integer
		Dim MDefinedStatus As Integer

		NoFluidsDefinedFlag = False
		DifferentFluidFlag = False
		'
		'Determine which fluid to change all current junctions to
		Nmbr = SystemData.NumberOfProjectFluids
		If Nmbr = 0 Then
			'Change all junctions to no fluid
			FluidToChangeTo = "None"
			NoFluidsDefinedFlag = True
			DifferentFluidFlag = True
			' Since they already have a fluid assigned
			For WhichJct = 1 To MaxJctIndex
				With JctObj(WhichJct)
					' Every junction is marked undefined whatever its type, including types not
					' handled in the Select Case.
					.Defined = False
					Select Case .JctType
						Case 2 'Tank
							.JTank.FluidName = FluidToChangeTo
						Case 3 'Flow known boundary
							.JFlowKnown.FluidName = FluidToChangeTo
						Case 1 'Branch
							.JBranch.FluidName = FluidToChangeTo
						Case 4 'Pressure known boundary
							.JPresKnown.FluidName = FluidToChangeTo
					End Select
				End With
			Next WhichJct
		ElseIf Nmbr >= 2 Then
			'No defined fluids have changed. Only new fluids have been added.
			For WhichJct = 1 To MaxJctIndex
				With JctObj(WhichJct)
					Select Case .JctType
						Case 2 'Tank
							' Junctions with an empty fluid name are left alone. Only names
							' missing from the project fluids are replaced with "None".
							If EmptyString(.JTank.FluidName) = False And FluidAvailable(.JTank.FluidName) = False Then
								'Change to specified fluid
								.JTank.FluidName = "None"
								DifferentFluidFlag = True
							End If
						Case 3 'Flow known boundary
							If EmptyString(.JFlowKnown.FluidName) = False And FluidAvailable(.JFlowKnown.FluidName) = False Then
								'Change to specified fluid
								.JFlowKnown.FluidName = "None"
								DifferentFluidFlag = True
							End If
						Case 1 'Branch
							If EmptyString(.JBranch.FluidName) = False And FluidAvailable(.JBranch.FluidName) = False Then
								'Change to specified fluid
								.JBranch.FluidName = "None"
								DifferentFluidFlag = True
							End If
						Case 4 'Pressure known boundary
							If EmptyString(.JPresKnown.FluidName) = False And FluidAvailable(.JPresKnown.FluidName) = False Then
								'Change to specified fluid
								.JPresKnown.FluidName = "None"
								DifferentFluidFlag = True
							End If
					End Select
				End With
			Next WhichJct
		ElseIf Nmbr = 1 Then
			'They've only chosen one fluid use this fluid for all junctions
			If OPT_Database_Chempak.Checked Then
				If SystemData.ProjectFluid(1).CPMixtureNumber = 0 Then
					FluidToChangeTo = SystemData.ProjectFluid(1).FluidName
				Else
					' ChemPak mixtures are matched by name plus a suffix. For example, "Water"
					' with a nonzero CPMixtureNumber becomes "Water (mixture)", and junction names
					' must equal that whole string.
					FluidToChangeTo = SystemData.ProjectFluid(1).FluidName & " (mixture)"
				End If
			Else
				FluidToChangeTo = SystemData.ProjectFluid(1).FluidName
			End If
			' The loop stops at the first junction that does not match. Exit For leaves the
			' junction loop itself, not only the Select Case.
			FluidMismatchFlag = False
			' start with an assumption
			For WhichJct = 1 To MaxJctIndex
				With JctObj(WhichJct)
					Select Case .JctType
						Case 2 'Tank
							' Option Compare Text makes this comparison ignore case, so "water"
							' and "Water" count as the same fluid and do not trigger the prompt.
							If .JTank.FluidName <> FluidToChangeTo Then
								FluidMismatchFlag = True
								Exit For
							End If
						Case 3 'Flow known boundary
							If .JFlowKnown.FluidName <> FluidToChangeTo Then
								FluidMismatchFlag = True
								Exit For
							End If
						' For a branch, a different name counts as a mismatch only when its
						' boundary flow units exist.
						Case 1 'Branch
							' Bug 746  Do not prompt just becasue the JBranch.FluidName field is empty
							If .JBranch.FluidName <> FluidToChangeTo And UnitsExist(.JBranch.BoundaryFlowUnits) Then
								FluidMismatchFlag = True
								Exit For
							End If
						Case 4 'Pressure known boundary
							If .JPresKnown.FluidName <> FluidToChangeTo Then
								FluidMismatchFlag = True
								Exit For
							End If
					End Select
				End With
			Next WhichJct

			If FluidMismatchFlag Then
				' The wait cursor is dropped while the question is shown and restored afterwards
				' for the rest of the update.
				Cursor.Current = System.Windows.Forms.Cursors.Default
				TMsg = "You have changed to a new fluid. " & "Would you like to change all the junctions to use " & FluidToChangeTo & "?"
				' Button2 is the default, so pressing Enter answers No and leaves the junction
				' fluids as they are.
				Response = ShowMessage(TMsg, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button2, Nothing)
				Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
				If Response = System.Windows.Forms.DialogResult.Yes Then
					' From here the flag becomes True only if some junction's IsJctDefined returns
					' a value other than -1.
					DifferentFluidFlag = False
					For WhichJct = 1 To MaxJctIndex
						With JctObj(WhichJct)
							Select Case .JctType
								Case 2 'Tank
									.JTank.FluidName = FluidToChangeTo
								Case 3 'Flow known boundary
									.JFlowKnown.FluidName = FluidToChangeTo
								Case 1 'Branch
									.JBranch.FluidName = FluidToChangeTo
								Case 4 'Pressure known boundary
									.JPresKnown.FluidName = FluidToChangeTo
							End Select
						End With
						'If junction is defined sets it to undefined and returns -1
						'Otherwise, it returns the number of undefined junctions

						With JctObj(WhichJct)
							Dim UDFlag As Boolean
							Dim TestForUD As Boolean
							Dim NumberUD As Integer
							' A Dim inside a loop keeps its value from the previous pass when it
							' has no initializer, so both flags are reset here before every
							' IsJctDefined call.
							UDFlag = False
							TestForUD = False
							NumberUD = .IsJctDefined(UDFlag, TestForUD)
							If NumberUD <> -1 Then
								'Has been changed and was defined!
								DifferentFluidFlag = True
							End If
						End With
					Next WhichJct
				ElseIf Response = System.Windows.Forms.DialogResult.No Then
					'They say "No" don't change all the junctions to the new fluid
					'Loop through and find any undefined fluids and change then to none
					For WhichJct = 1 To MaxJctIndex
						With JctObj(WhichJct)
							Select Case .JctType
								Case 2 'Tank
									If EmptyString(.JTank.FluidName) = False And FluidAvailable(.JTank.FluidName) = False Then
										'Change to specified fluid
										.JTank.FluidName = "None"
										DifferentFluidFlag = True
									End If
								Case 3 'Flow known boundary
									If EmptyString(.JFlowKnown.FluidName) = False And FluidAvailable(.JFlowKnown.FluidName) = False Then
										'Change to specified fluid
										.JFlowKnown.FluidName = "None"
										DifferentFluidFlag = True
									End If
								Case 1 'Branch
									If EmptyString(.JBranch.FluidName) = False And FluidAvailable(.JBranch.FluidName) = False Then
										'Change to specified fluid
										.JBranch.FluidName = "None"
										DifferentFluidFlag = True
									End If
								Case 4 'Pressure known boundary
									If EmptyString(.JPresKnown.FluidName) = False And FluidAvailable(.JPresKnown.FluidName) = False Then
										'Change to specified fluid
										.JPresKnown.FluidName = "None"
										DifferentFluidFlag = True
									End If
							End Select
						End With
					Next WhichJct
				End If
			End If
		End If
		' When this item is set, the model is only ever marked undefined here, never marked
		' defined. In the two-or-more-fluid path FluidToChangeTo is never assigned and is still
		' Nothing when it reaches this test.
		If MDI_Form.CheckList_Status(3) Then
			'Let the MDI Parent Void Modeldefined
			If EmptyString(FluidToChangeTo) Or DifferentFluidFlag = True Then
				' The parentheses pass a copy of MDefinedStatus, so the call cannot change the
				' local even if its parameter is ByRef.
				MDefinedStatus = 1
				SetModelDefinedStatus((MDefinedStatus), False)
			End If
		Else
			If EmptyString(FluidToChangeTo) Or DifferentFluidFlag = True Then
				MDefinedStatus = 1
				SetModelDefinedStatus((MDefinedStatus), False)
			Else
				MDefinedStatus = 0
				SetModelDefinedStatus((MDefinedStatus), True)
			End If
		End If

	End Sub

	Private Sub CMB_EquationOfState_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_EquationOfState.SelectedIndexChanged

		With CMB_EquationOfState
			' With no equation selected, Z is cleared and disabled.
			If .SelectedIndex < 0 Then
				LBL_Z.Enabled = False
				TXT_Z.Text = ""
				EnableTextBox(TXT_Z, False, True, False)
				Exit Sub
			End If

			If CMB_EquationOfState.AFTListSelectedValue() = 2 Then
				LBL_Z.Enabled = True
				EnableTextBox(TXT_Z, True, False, False)
				If LoadFlag = False Then
					With TXT_Z
						If .Visible = True And .Enabled = True Then .Focus()
						' Only a positive Z is copied into the box. Zero or a negative value
						' leaves the text unchanged.
						If SystemData.ProjectFluid(1).Z > 0 Then
							.Text = CStr(SystemData.ProjectFluid(1).Z)
						End If
					End With
				End If
			Else
				LBL_Z.Enabled = False
				TXT_Z.Text = ""
				EnableTextBox(TXT_Z, False, True, False)
			End If
		End With
	End Sub

	Private Sub SystemPropertiesForm_Arrow_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		If EXE_Mode = True Then Exit Sub
		' F3 writes the fluid list to a text file, but not in EXE_Mode.
		If e.KeyCode = System.Windows.Forms.Keys.F3 Then
			dbgPrintAllFluids()
		End If
	End Sub

	Private Sub dbgPrintAllFluids()
		Dim SetUpMode As Integer
		Dim FluidObjIndx, FileNum As Integer
		Dim DisplayString As String

		FileNum = FreeFile
		If EXE_Mode = True Then Exit Sub

		'DEBUG
		If OPT_Database_Chempak.Checked = True Then
			' The file name is relative, so it is written to the current working directory,
			' replacing any earlier copy.
			FileOpen(FileNum, "cpfluids.txt", OpenMode.Output)
			Dim li As System.Windows.Forms.ListViewItem
			For Each li In LVW_AvailableFluids.Items
				DisplayString = li.Text
				' Reads four subitems, matching the columns the ChemPak list is built with.
				DisplayString = DisplayString & vbTab & li.SubItems(1).Text.ToString
				DisplayString = DisplayString & vbTab & li.SubItems(2).Text.ToString
				DisplayString = DisplayString & vbTab & li.SubItems(3).Text.ToString
				DisplayString = DisplayString & vbTab & li.SubItems(4).Text.ToString
				DisplayString = DisplayString & vbNewLine
				Print(FileNum, DisplayString)
			Next li
			FileClose(FileNum)
		ElseIf OPT_Database_RENVEVIAStandard.Checked = True Then
			FileOpen(FileNum, "aftfluids.txt", OpenMode.Output)
			' Need to find out what the Tag is for the entry so we can look up the
			Dim li As System.Windows.Forms.ListViewItem
			For Each li In LVW_AvailableFluids.Items
				' Get the Editable flag
				Dim fid As String
				fid = li.Tag.ToString
				' The tag has the form "n" plus a number, and with Option Strict Off the string
				' plus 1 is added as numbers, so "n4" gives index 5 and "n0" gives 1.
				FluidObjIndx = CInt(fid.Substring(1, fid.Length - 1) + 1)
				With CustomFluidObj(FluidObjIndx)
					.SetUpCustomData(SetUpMode)
					If .FluidReadOnly = True Then
						DisplayString = li.Text
						DisplayString = DisplayString & vbTab & .MinTemp.ToString
						DisplayString = DisplayString & vbTab & .MaxTemp.ToString
						DisplayString = DisplayString & vbTab & .TemperatureUnits.ToString
						DisplayString = DisplayString & vbNewLine
						Print(FileNum, DisplayString)
					End If
				End With
			Next li
			FileClose(FileNum)
		End If
	End Sub

	'Load recent user settings
	Private Sub SystemPropertiesForm_Arrow_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		'Catch errors that occur in font configuration
		If EXE_Mode = True Then On Error Resume Next
		' The form stays hidden while it is filled and styled, and is shown at the end.
		Me.Visible = False
		Call SetFonts(Me)
		Call SetFormStyles(Me, 0)
		Call SetupDemoChempakFluids()

		LoadUnits()

		Load_SystemData()

		If ScenarioMgr.CurrentNumber = 1 Then
			BTN_SameAsParent.Enabled = False
		End If

		SSTab.SelectedIndex = 0

		'Enable the third panel and disable the fourth until relevant
		_FRM_TabFolder_0.Enabled = True
		_FRM_TabFolder_1.Enabled = False


		' In the read-only viewer OK is hidden and Cancel becomes Close.
		With BTN_OK
			.Enabled = False
			.Visible = False
		End With

		BTN_Cancel.Text = "Close"
		LBL_ReadOnly.Visible = True

		' Both tab folders are disabled after Load_SystemData has run. The handlers it triggers
		' may have enabled controls, and in this viewer every value stays read-only.
		EnableControlsInContainer(Me, _FRM_TabFolder_0, False, False, True)
		EnableControlsInContainer(Me, _FRM_TabFolder_1, False, False, True)


		'Disable because nothing is selected in treee viewer
		BTN_EditFluids.Enabled = False
		BTN_SameAsParent.Enabled = False


		Me.Visible = True
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub

	Private Sub Load_SystemData()
		'Catch errors that occur in font configuration
		If EXE_Mode = True Then On Error Resume Next

		' LoadFlag stops the equation-of-state handler from focusing TXT_Z or prefilling it from
		' ProjectFluid(1).Z while values are loaded. It must be cleared at the end of this method.
		LoadFlag = True

		'Copy SystemData into temporary copy so we can restore them if need be
		SaveSystemData.CopyMeFrom(SystemData)

		Select Case SystemData.DatabaseSource
			Case FluidDataBaseEnum.AFTFluid
				OPT_Database_RENVEVIAStandard.Checked = True
			Case FluidDataBaseEnum.ChemPakFluid
				OPT_Database_Chempak.Checked = True
			Case FluidDataBaseEnum.ASMEFluid
				OPT_Database_ASME.Checked = True
			Case FluidDataBaseEnum.REFPROP
				OPT_Database_RefProp.Checked = True
		End Select

		'Add the listview of all available fluids
		Dim NewNode As System.Windows.Forms.TreeNode

		Select Case SystemData.DatabaseSource
			Case FluidDataBaseEnum.ChemPakFluid, FluidDataBaseEnum.REFPROP
				' ChemPak and REFPROP both load their project fluids through the ChemPak tree.
				TempNumChempakFluids = SystemData.NumberOfProjectFluids
				LoadChempakIntoTree()
			Case FluidDataBaseEnum.AFTFluid	'AFT Standard Fluids
				TempNumChempakFluids = 0
				If SystemData.NumberOfProjectFluids > 0 Then
					If (EmptyString(SystemData.ProjectFluid(1).FluidName)) = False Then
						NewNode = AddNodeToTreeView(TVW_ProjectFluids, "", "n1", SystemData.ProjectFluid(1).FluidName, -1, Nothing)
						LoadArrowFluidCombos()
						' The user's Z is kept in the box while equation 2 stays selected.
						If CMB_EquationOfState.AFTListSelectedValue() = 2 And SystemData.CompressibilityFactorUser > 0 Then
							'So the compressibility factor remains until the EOS is changed
							TXT_Z.Text = SystemData.CompressibilityFactorUser
						End If
						' Deselects the first available fluid so none appears chosen.
						LVW_AvailableFluids.Items(0).Selected = False
					End If
				End If
			Case FluidDataBaseEnum.ASMEFluid
				TempNumChempakFluids = 0
				' The tree is filled by calling the ASME option handler directly. The lines that
				' follow read Nodes(0) and rely on it having added at least one node.
				If TVW_ProjectFluids.Nodes.Count = 0 Then
					OPT_Database_ASME_CheckedChanged(OPT_Database_ASME, New System.EventArgs())
				End If
				AddNewAlias(TVW_ProjectFluids.Nodes(0).Text)
				SetAliasName(TVW_ProjectFluids.Nodes(0).Text, SystemData.ProjectFluid(1).FluidNameAlias)
		End Select

		'8/25/12 - Rework to eliminate boxes that set to impossible values
		If Change_ComboBox_ListIndex(CMB_AtmosphericPressureUnits, SystemData.AmbientPressureUnits.Trim, False, False, False) = True Then
			' The pressure is shown only when the stored units could be selected, so a number is
			' never displayed against the wrong units.
			TXT_AtmosphericPressure.Text = SystemData.AmbientPressure
		End If
		TXT_Gravity.Text = SystemData.Gravity

		'Select the appropriate option for acceleration selection
		Select Case SystemData.AccelerationSource
			Case 0 'Gravitational
				OPT_AccerelerationType_Gravitational.Checked = True
			Case 1 'Rotational
				OPT_AccerelerationType_Rotational.Checked = True
		End Select

		'Select default option for property accuracy
		Select Case SystemData.InterpolationAccuracy
			' Values other than 1 or 2 leave both options as they were.
			Case 1
				OPT_PropertyAccuracy_High.Checked = True
			Case 2
				OPT_PropertyAccuracy_Standard.Checked = True
			Case Else
		End Select

		'Select gamma accuracy
		Select Case SystemData.GammaAccuracy
			Case 1
				OPT_GammaAccuracy_High.Checked = True
			Case 2
				OPT_GammaAccuracy_Standard.Checked = True
			Case Else
		End Select

		'Select default option for sonic speed of gas phase
		Select Case SystemData.SonicSpeedAccuracy
			Case 1
				OPT_SonicAccuracy_High.Checked = True
			Case 2
				OPT_SonicAccuracy_Standard.Checked = True
			Case Else
		End Select

		'Select default option for mixture fraction units
		Select Case SystemData.FractionUnitsType
			Case 1
				OPT_MixtureFraction_Mass.Checked = True
			Case 2
				OPT_MixtureFraction_Mole.Checked = True
			Case Else
		End Select

		'Select source of gamma
		Select Case SystemData.GammaSource
			Case 0
				OPT_SpecificHeatRatioSource_Database.Checked = True
			Case 1
				OPT_SpecificHeatRatioSource_User.Checked = True
			Case Else
		End Select

		'Select user defined gamma if it exists.
		If SystemData.GammaSource = 1 And SystemData.GammaUser >= 1 Then
			' A user gamma is shown only when the user source is selected and the value is at
			' least 1.
			TXT_SpecificHeatRatio.Text = SystemData.GammaUser
		End If

		'8/25/12 - Rework to eliminate boxes that set to impossible values
		If Change_ComboBox_ListIndex(CMB_STPPressureUnits, SystemData.STPPressureUnits.Trim, False, False, False) = True Then
			TXT_STPPressure.Text = SystemData.STPPressure
		Else
			' If the stored STP units are not in the list, the value is converted into whatever
			' units the combo now shows instead of being written unconverted.
			If UnitsExist(CMB_STPPressureUnits.Text) Then
				TXT_STPPressure.Text = ConvertPressure(SystemData.STPPressure, SystemData.STPPressureUnits, CMB_STPPressureUnits.Text, -1)
			End If
		End If

		'8/25/12 - Rework to eliminate boxes that set to impossible values
		If Change_ComboBox_ListIndex(CMB_STPTemperatureUnits, SystemData.STPTemperatureUnits.Trim, False, False, False) = True Then
			TXT_STPTemperature.Text = SystemData.STPTemperature
		Else
			If UnitsExist(CMB_STPTemperatureUnits.Text) Then
				TXT_STPTemperature.Text = ConvertTemperature(SystemData.STPTemperature, SystemData.STPTemperatureUnits, CMB_STPTemperatureUnits.Text)
			End If
		End If

		TXT_Laminar.Text = SystemData.ReTransLam
		TXT_Turbulent.Text = SystemData.ReTransTurb

		LoadFlag = False
	End Sub

	''' <summary>
	''' DBType selects the list contents: 0 user specified, 1 ASME, 2 and 3 AFT and ChemPak, 5 Bayer
	''' liquor, 6 REFPROP. Any other value leaves the list empty.
	''' </summary>
	Private Sub LoadFluidsIntoList(ByVal DBType As Integer, ByRef LocalListView As System.Windows.Forms.ListView, ByRef LoadLDB As Boolean)

		Dim DBNumber As Integer
		Dim ItemNum As Integer
		Dim TmpItem As System.Windows.Forms.ListViewItem

		'Catch errors that occur in font configuration
		If EXE_Mode = True Then On Error Resume Next

		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

		If GeneralDebugFlag = gendebugEnum.gendebugCPLoad Then WriteDebugLineToFile("In LoadFluidsIntoList", 0, "", 1, 0, False)

		LocalListView.Items.Clear()
		Select Case DBType
			Case 0 '  User Specified
				TmpItem = New System.Windows.Forms.ListViewItem()
				TmpItem.Text = "User Specified"
				TmpItem.Tag = "n1"
				LocalListView.Items.Add(TmpItem)
			Case 1 ' ASME
				LVW_AvailableFluids.Columns.Clear()
				' The single column is as wide as the client area minus a vertical scroll bar, so
				' no horizontal scroll bar appears.
				LVW_AvailableFluids.Columns.Add("Name", LVW_AvailableFluids.ClientRectangle.Width - System.Windows.Forms.SystemInformation.VerticalScrollBarWidth)
				TmpItem = New System.Windows.Forms.ListViewItem()
				TmpItem.Text = "Changes in Viewer are not allowed."
				LocalListView.Items.Add(TmpItem)
			Case 2, 3 'AFT, Chempak   .net create item, setting .text conditionally, adding to LVW
				'Fill the list view for Chempak Fluids
				If GeneralDebugFlag = gendebugEnum.gendebugCPLoad Then WriteDebugLineToFile("Fluid type is Chemkpak", 0, "", 1, 0, False)
				' The list stays hidden while it is filled and is shown again after the last item
				' is added.
				LocalListView.Visible = False
				LocalListView.Columns.Clear()
				LocalListView.Columns.Add("Name")
				LocalListView.Columns.Add("Synonym #1")
				LocalListView.Columns.Add("Synonym #2")
				LocalListView.Columns.Add("Formula")
				LocalListView.Columns.Add("Structure")
				If ChempakStatus = 1 Then
					If NumChempakFluids = 0 Then
						If GeneralDebugFlag = gendebugEnum.gendebugCPLoad Then WriteDebugLineToFile("Calling LoadChempakFluidsFromDisk", 0, "", 1, 0, False)
						LoadChempakFluidsFromDisk()
						If GeneralDebugFlag = gendebugEnum.gendebugCPLoad Then WriteDebugLineToFile("Back from LoadChempakFluidsFromDisk", 0, "", 1, 0, False)
					End If
					If GeneralDebugFlag = gendebugEnum.gendebugCPLoad Then WriteDebugLineToFile("There are " & NumChempakFluids.ToString & " fluids", 0, "", 1, 0, False)

					ItemNum = 0
					For DBNumber = 1 To NumChempakFluids
						'First, check if the fluid is a bad fluid
						If Not (String.IsNullOrEmpty(ChempakFluid(DBNumber).Name)) Then
							' ChemPak entries 601 to 755 are listed only when LoadLDB is True. For
							' example, entry 600 always appears, but entry 601 appears only with
							' LoadLDB.
							If LoadLDB Or (DBNumber <= 600 Or DBNumber > 755) Then
								ItemNum += 1
								TmpItem = New System.Windows.Forms.ListViewItem()
								With TmpItem
									.Text = ChempakFluid(DBNumber).Name
									' Name and Tag both hold the mixture key plus the database
									' number, and that key is how the item is found again.
									.Name = MixKey(0, 0) & ToSTR(DBNumber)
									.Tag = MixKey(0, 0) & ToSTR(DBNumber)
									.SubItems.Add(ChempakFluid(DBNumber).Synonym1)
									.SubItems.Add(ChempakFluid(DBNumber).Synonym2)
									.SubItems.Add(ChempakFluid(DBNumber).Formula)
									.SubItems.Add(ChempakFluid(DBNumber).FluidStructure)

									If DemoType = 1 Or DemoType = 3 Then
										If IsChempakDemoFluid(ChempakFluid(DBNumber).Name) = True Then
											TmpItem.ImageIndex = 1
											' Demo fluids get image 1 and a leading space on their
											' text. Any later match on the displayed text has to
											' allow for that space.
											.Text = " " & .Text
										End If
									End If

									If GeneralDebugFlag = gendebugEnum.gendebugCPLoad Then WriteDebugLineToFile("Adding to list (" & ItemNum.ToString & "): " & TmpItem.Text, 0, "", 1, 0, False)
									LocalListView.Items.Add(TmpItem)

								End With
							End If
						End If
					Next DBNumber

				Else
					TmpItem = New System.Windows.Forms.ListViewItem()
					TmpItem.Text = "Changes in Viewer are not allowed."
					LocalListView.Items.Add(TmpItem)
				End If

				If GeneralDebugFlag = gendebugEnum.gendebugCPLoad Then WriteDebugLineToFile("Done adding to list", 0, "", 1, 0, False)

				LocalListView.Visible = True
			Case 5 ' User Specified Bayer Liquor
				LocalListView.Columns.Clear()
				LocalListView.Columns.Add("Name")
				TmpItem = New System.Windows.Forms.ListViewItem()

				TmpItem.Text = "(User Specified Bayer Liquor)"
				TmpItem.Tag = 0 'always put this item at the top of the list
				' The string tag replaces the 0 assigned just above.
				TmpItem.Tag = "n0" 'always put this item at the top of the list
				LocalListView.Items.Add(TmpItem)


				For DBNumber = 1 To NumCustomFluids
					If CustomFluidObj(DBNumber).FluidType = 5 Then
						TmpItem = New System.Windows.Forms.ListViewItem()
						TmpItem.Text = CustomFluidObj(DBNumber).FluidName
						TmpItem.Tag = CustomFluidObj(DBNumber).DBSourceNum
						'Made change because if it didn't find a value the tag for the listitem created problems
						TmpItem.Tag = "n" & ToSTR(LocalListView.Items.Count - 1) ' bug 2030
						LocalListView.Items.Add(TmpItem)  ' bug 2030
					End If
				Next DBNumber
				'
			Case 6 ' REFPROP 
				LocalListView.Visible = False
				LocalListView.Columns.Clear()
				LocalListView.Columns.Add("Name")
				LocalListView.Columns.Add("Synonym #1")
				LocalListView.Columns.Add("Synonym #2")
				LocalListView.Columns.Add("Formula")
				LocalListView.Columns.Add("Structure")
				' The items were cleared at the start of this method, so this placeholder is
				' always added for REFPROP.
				If LocalListView.Items.Count = 0 Then
					TmpItem = New System.Windows.Forms.ListViewItem()
					TmpItem.Text = "Changes in Viewer are not allowed."
					LocalListView.Items.Add(TmpItem)
				End If
				LocalListView.Visible = True
			Case Else
		End Select

		If GeneralDebugFlag = gendebugEnum.gendebugCPLoad Then WriteDebugLineToFile("List count = " & LocalListView.Items.Count.ToString, 0, "", 1, 0, False)
		' Make the first item in the list selected and give it focus
		If LocalListView.Items.Count > 0 Then LocalListView.Items(0).Selected = True
		With LocalListView
			If .Enabled = True And .Visible = True Then .Focus()
		End With

		If GeneralDebugFlag = gendebugEnum.gendebugCPLoad Then WriteDebugLineToFile("Resizing list", 0, "", 1, 0, False)

		' Column widths are sized to the content only after all items have been added.
		LocalListView.AutoResizeColumns(System.Windows.Forms.ColumnHeaderAutoResizeStyle.ColumnContent)


		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub

	Private Sub LVW_AvailableFluids_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LVW_AvailableFluids.ItemSelectionChanged, LVW_AvailableFluids.SelectedIndexChanged, LVW_AvailableFluids.Click
		'This list view should never be enabled until user has selected a fluid type
		' Need to clear any listview error icons if they exist.
		If OPT_Database_Chempak.Checked = True OrElse OPT_Database_RefProp.Checked = True Then
		ElseIf OPT_Database_RENVEVIAStandard.Checked <> True Then
			' Only ChemPak, REFPROP and AFT standard go on past this point.
			Exit Sub
		End If
		' AllowEdits is always False in this viewer, so add, search, load and mixture creation
		' stay disabled or hidden.
		Dim AllowEdits As Boolean = False
		BTN_Add.Enabled = AllowEdits
		BTN_Search.Enabled = AllowEdits
		BTN_EditMixture.Enabled = False
		If OPT_Database_Chempak.Checked = True Then
			BTN_LoadFromFile.Enabled = AllowEdits
		Else
			BTN_LoadFromFile.Enabled = False
		End If

		If OPT_Database_RENVEVIAStandard.Checked = True Then
			BTN_CreateMixture.Visible = False
		ElseIf AllowEdits AndAlso TVW_ProjectFluids.Nodes.Count = 0 Then
			BTN_CreateMixture.Visible = AllowEdits
			BTN_CreateMixture.Enabled = AllowEdits
		Else
			BTN_CreateMixture.Visible = AllowEdits
			BTN_CreateMixture.Enabled = False
		End If
	End Sub

	Private Sub LVW_AvailableFluids_ColumnClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles LVW_AvailableFluids.ColumnClick
		LVW_AvailableFluids.ListViewItemSorter = lvwColumnSorter
		' Clicking the current sort column flips the order. A different column starts ascending.
		If eventArgs.Column = lvwColumnSorter.SortColumn Then
			If lvwColumnSorter.Order = System.Windows.Forms.SortOrder.Ascending Then
				lvwColumnSorter.Order = System.Windows.Forms.SortOrder.Descending
			Else
				lvwColumnSorter.Order = System.Windows.Forms.SortOrder.Ascending
			End If
		Else
			lvwColumnSorter.SortColumn = eventArgs.Column
			lvwColumnSorter.Order = System.Windows.Forms.SortOrder.Ascending
		End If
		LVW_AvailableFluids.Sort()
	End Sub

End Class
