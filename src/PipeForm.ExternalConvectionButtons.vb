' Drives the pipe editing dialog: it sets up the ambient and external convection controls, fills
' thicknesses into the heat transfer grid, sets tab status icons, checks insulation thickness,
' recomputes wavespeed when C1 changes, and handles the Cancel, Jump, Constraints and Losses
' buttons. FormPipeObj is the working copy of the pipe being edited, and PipeObj(CurrentPipeIndex)
' is the stored pipe. PipeObj(0) serves as a scratch slot while parent data is copied.
' TransferPipeData must run before FormPipeObj is read or copied, so that it holds what is
' currently on the form. With Option Compare Text, plain string comparisons such as the material
' check in the Losses handler ignore case.
Option Compare Text
Option Strict Off
Option Explicit On

Partial Friend Class PipeForm
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' One text box, with its label and units combo, is shared between buried pipe depth and fluid
  ''' velocity. For the external-convection-only model the box is relabelled for depth, the ambient
  ''' fluid frame is hidden and the conditions frame shrinks to 81. Any other model shows the fluid
  ''' frame at height 125 and sets the controls from two values read out of GRD_HeatTransfer.
  ''' </summary>
  Private Sub SetupExternalConvection()

    If CMB_HeatTransferModel.AFTListSelectedValue = EXTERNAL_CONVECTION_ONLY Then
      FRM_AmbientFluid.Visible = False
      LBL_FluidVelocity_PipeDepth.Enabled = True
      LBL_FluidVelocity_PipeDepth.Text = "Buried Pipe Depth:"
      TXT_FluidVelocity_PipeDepth.Enabled = True
      CMB_FluidVelocity_PipeDepthUnits.Enabled = True
      FRM_AmbientConditions.Height = 81
    Else
      ' Convection source text from the grid row being edited, turned into a source index.
      Dim KSource As Integer = IntConvSourceIndex(GRD_HeatTransfer.TextMatrix(HTEditorRow, HEAT_TRANS_CON_AIR_VAL))
      ' External convection model read from the fixed grid cell (7, 6).
      Dim ECModelIndex As Integer = FLUID.GetExternalConvectionModelIndex(GRD_HeatTransfer.TextMatrix(7, 6))
      FRM_AmbientConditions.Height = 125
      FRM_AmbientFluid.Visible = True
      Select Case KSource
        Case INT_CONV_SOURCE_NONE
          OPT_Air.Checked = False
          OPT_Water.Checked = False
          FRM_AmbientFluid.Enabled = False
          LBL_FluidVelocity_PipeDepth.Enabled = False
          LBL_FluidVelocity_PipeDepth.Text = "Fluid Velocity:"
          TXT_FluidVelocity_PipeDepth.Enabled = False
          CMB_FluidVelocity_PipeDepthUnits.Enabled = False
        Case INT_CONV_SOURCE_USER
          FRM_AmbientFluid.Enabled = True
          ' With a user-specified source, Air is checked if neither fluid option is set, so one
          ' option is always selected on this path.
          If OPT_Air.Checked = False And OPT_Water.Checked = False Then OPT_Air.Checked = True
        ' Any other source index leaves the fluid frame and options as they were.
        Case Else
      End Select
      ' This Select runs after the source Select, so for the three listed models its label and
      ' text box settings win. With source NONE and the forced no-wind model, for example, the
      ' velocity box ends up enabled.
      Select Case ECModelIndex
        Case EC_MODEL_FORCED_NO_WIND
          LBL_FluidVelocity_PipeDepth.Enabled = True
          LBL_FluidVelocity_PipeDepth.Text = "Fluid Velocity:"
          TXT_FluidVelocity_PipeDepth.Enabled = True
          CMB_FluidVelocity_PipeDepthUnits.Enabled = True
        ' The ambient-temperature models take no velocity, so any old value is cleared as well as
        ' disabled.
        Case EC_MODEL_AMB_TEMP
          LBL_FluidVelocity_PipeDepth.Enabled = False
          LBL_FluidVelocity_PipeDepth.Text = "Fluid Velocity:"
          TXT_FluidVelocity_PipeDepth.Text = ""
          TXT_FluidVelocity_PipeDepth.Enabled = False
          CMB_FluidVelocity_PipeDepthUnits.Enabled = False
        Case EC_MODEL_AMB_TEMP_WIND
          LBL_FluidVelocity_PipeDepth.Enabled = False
          LBL_FluidVelocity_PipeDepth.Text = "Fluid Velocity:"
          TXT_FluidVelocity_PipeDepth.Text = ""
          TXT_FluidVelocity_PipeDepth.Enabled = False
          CMB_FluidVelocity_PipeDepthUnits.Enabled = False
        Case Else
      End Select
    End If

    ' Runs on both branches, after every control state has been set.
    ToggleHighlightTwice()

  End Sub

  ''' <summary>
  ''' The constraint selection count is passed to CheckOptimizationOnTab along with the optimize
  ''' mode and cost mode taken from the radio buttons. Nothing is called if neither optimize option
  ''' is checked, or if no cost option is checked. The count comes from SelectedIndices, not from
  ''' the checked items.
  ''' </summary>
  Private Sub LST_Constraints_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Constraints.SelectedIndexChanged

    If OPT_Optimize_DoNotOptimize.Checked = True Then
      Select Case OPT_IncludeCost_DoNotInclude.Checked
        Case True
          CheckOptimizationOnTab(TAB_Sizing, NOT_OPTIMIZED, OPTIMIZE_DONOT_INCLUDE_COST, LST_Constraints.SelectedIndices.Count)
        Case False
          Select Case OPT_IncludeCost_ReportOnly.Checked
            Case True
              CheckOptimizationOnTab(TAB_Sizing, NOT_OPTIMIZED, OPTIMIZE_REPORT_COST_ONLY, LST_Constraints.SelectedIndices.Count)
            Case False
              If OPT_IncludeCost_All.Checked Then
                CheckOptimizationOnTab(TAB_Sizing, NOT_OPTIMIZED, OPTIMIZE_ALL, LST_Constraints.SelectedIndices.Count)
              End If
          End Select
      End Select
    ElseIf OPT_Optimize_Optimize.Checked = True Then
      Select Case OPT_IncludeCost_DoNotInclude.Checked
        Case True
          CheckOptimizationOnTab(TAB_Sizing, OPTIMIZE, OPTIMIZE_DONOT_INCLUDE_COST, LST_Constraints.SelectedIndices.Count)
        Case False
          Select Case OPT_IncludeCost_ReportOnly.Checked
            Case True
              CheckOptimizationOnTab(TAB_Sizing, OPTIMIZE, OPTIMIZE_REPORT_COST_ONLY, LST_Constraints.SelectedIndices.Count)
            Case False
              Select Case OPT_IncludeCost_All.Checked
                Case True
                  CheckOptimizationOnTab(TAB_Sizing, OPTIMIZE, OPTIMIZE_ALL, LST_Constraints.SelectedIndices.Count)
              End Select
          End Select
      End Select
    End If
  End Sub
  ''' <summary>
  ''' Runs only while the calculated wavespeed option is on. Wall thickness and inner diameter are
  ''' converted to feet and density to lbm/ft3. Density and bulk modulus come from system data when
  ''' properties are uniform, otherwise from FormPipeObj.
  ''' </summary>
  Private Sub TXT_C1_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_C1.TextChanged

    Dim Wavespeed As Single
    Dim WallThickness As Single
    Dim InnerDiameter As Single
    Dim ElasticModulus As Single
    Dim C1 As Single
    Dim BulkModulus As Single
    Dim FluidDensity As Single

    If OPT_Wavespeed_Calculated.Checked = True Then
      ' A quantity whose units combo or units are empty keeps the Single default of 0 and is
      ' passed to CalcWaveSpeed as 0.
      If Len(CMB_WallThicknessUnits.Text) > 0 Then WallThickness = CSingle(TXT_WallThickness.Text, False, False) * Convert_To_Feet(CMB_WallThicknessUnits.Text)
      If Len(CMB_InnerDiameterUnits.Text) > 0 Then InnerDiameter = CSingle(TXT_InnerDiameter.Text, False, False) * Convert_To_Feet(CMB_InnerDiameterUnits.Text)
      If Len(CMB_ModulusElasticityUnits.Text) > 0 Then ElasticModulus = ConvertPressure((CSingle(TXT_ModulusElasticity.Text, False, False)), CMB_ModulusElasticityUnits.Text, "", -1.0F)
      C1 = CSingle(TXT_C1.Text, False, False)
      If CompData.SystemData.VariableProperties = PROP_UNIFORM Then    'use uniform fluid properties
        If UnitsExist(CompData.SystemData.DensityUnits) Then FluidDensity = CompData.SystemData.Density * Convert_To_lbm_ft3(CompData.SystemData.DensityUnits)
        If UnitsExist(CompData.SystemData.BulkModulusUnits) Then BulkModulus = ConvertPressure(CompData.SystemData.BulkModulus, CompData.SystemData.BulkModulusUnits, "", -1.0F)
      Else                                                             'use fluid properties on form
        If UnitsExist(FormPipeObj.FluidDensityUnits) Then FluidDensity = FormPipeObj.FluidDensity * Convert_To_lbm_ft3(FormPipeObj.FluidDensityUnits)
        If UnitsExist(FormPipeObj.FluidBulkModulusUnits) Then BulkModulus = ConvertPressure(FormPipeObj.FluidBulkModulus, FormPipeObj.FluidBulkModulusUnits, "", -1.0F)
      End If
      ' Convert_From_FPS is applied to the result, so CalcWaveSpeed returns feet per second. A
      ' result of zero or less blanks the field instead of showing a number.
      Wavespeed = CalcWaveSpeed(ElasticModulus, WallThickness, InnerDiameter, C1, FluidDensity, BulkModulus)
      If Wavespeed > 0 Then
        Wavespeed = Wavespeed * Convert_From_FPS(CMB_WavespeedUnits.Text)
        TXT_Wavespeed.Text = ToSTR(Wavespeed)
      Else
        TXT_Wavespeed.Text = ""
      End If
    End If

  End Sub
  ''' <summary>
  ''' An empty box passes. Non-numeric text, or a value of zero or less, shows a message, puts focus
  ''' back in the box and selects all of its text, so the user can retype it at once.
  ''' </summary>
  Private Sub TXT_InsulationThickness_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_InsulationThickness.Leave

    ' In EXE_Mode, runtime errors in this handler are skipped rather than raised.
    If EXE_Mode Then On Error Resume Next
    Dim TempResult As Boolean
    Dim ErrMsg As String
    Dim NotAllowedErr As Boolean
    Dim NegErr As Boolean

    ErrMsg = ERR_VALIDATING_DATA
    NotAllowedErr = False
    NegErr = False

    With TXT_InsulationThickness
      If Not (.Text = "") Then
        If Not IsNumeric(.Text) Then
          NotAllowedErr = True
        Else
          If CSingle(.Text, False, False) <= 0 Then
            NegErr = True
          End If
        End If
      End If
    End With 'TXT_Insulation_Thickness

    ' The non-numeric message takes precedence; the two flags cannot both be set, because the
    ' numeric test only runs on numeric text.
    If NotAllowedErr Or NegErr Then
      If NotAllowedErr Then
        ErrMsg = "Only real numbers allowed in Thickness field."
      ElseIf NegErr Then
        ErrMsg = "Thickness value must be greater than zero."
      End If
      ShowMessage(ErrMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
      TempResult = True
      TXT_InsulationThickness.Focus()
      TXT_InsulationThickness.SelectionStart = 0
      TXT_InsulationThickness.SelectionLength = Len(TXT_InsulationThickness.Text)
    End If
  End Sub
  Private Sub TXT_Length_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Length.TextChanged

  End Sub

  Private Sub TXT_Length_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Length.Leave

  End Sub

  ''' <summary>
  ''' Setting global-edit usage hides the status tab. Setting any other value does not show it
  ''' again.
  ''' </summary>
  Public Property FormUsage() As specwinUsageEnum
    Get
      FormUsage = mvarFormUsage
    End Get
    Set
      mvarFormUsage = Value
      If mvarFormUsage = specwinUsageEnum.specwinUsageGlobalEdit Then
        TAB_Status.TabVisible = False
      End If
    End Set
  End Property

  ''' <summary>
  ''' Maps a source index to its display text. An index that is not listed returns Nothing.
  ''' </summary>
  Default Friend ReadOnly Property KSourceText(ByVal Index As Integer) As String
    Get
      Select Case Index
        Case DATABASE
          KSourceText = "Material Database"
        Case FRICTION_USER_SPECIFIED
          KSourceText = "User Specified"
        Case INT_CONV_SOURCE_INSUL_DB
          KSourceText = "Insulation Database"
      End Select
    End Get
  End Property

  ''' <summary>
  ''' Inverse of KSourceText, matched without case. Text that matches none of the three returns 0,
  ''' the Integer default.
  ''' </summary>
  Private ReadOnly Property KSourceIndex(ByVal testVal As String) As Integer
    Get
      Select Case LCase(testVal)
        Case LCase(KSourceText(DATABASE))
          KSourceIndex = DATABASE
        Case LCase(KSourceText(INT_CONV_SOURCE_INSUL_DB))
          KSourceIndex = INT_CONV_SOURCE_INSUL_DB
        Case LCase(KSourceText(FRICTION_USER_SPECIFIED))
          KSourceIndex = FRICTION_USER_SPECIFIED
      End Select
    End Get
  End Property

  ''' <summary>
  ''' Used only when heat transfer is not modeled. It marks the heat transfer tab when the
  ''' insulation type is full coverage or traced line. The match uses the combo's SelectedIndex, a
  ''' list position, while CheckHeatTransferOnTab uses AFTListSelectedValue.
  ''' </summary>
  Private Sub CheckInsulationOnTab()

    If IsHeatTransferModeled() Then Exit Sub
    With TAB_HeatTransfer
      .Text = TAB_HeatTransfer.Text.Trim()
      Select Case CMB_InsulationType.SelectedIndex
        Case INSULATION_FULL_COVERAGE_INDEX, INSULATION_TRACED_LINE_INDEX
          .ImageIndex = USER_INPUT_ON_TAB
        Case Else
          .ImageIndex = NO_IMAGE
      End Select
    End With
  End Sub

  ''' <summary>
  ''' Counterpart of CheckInsulationOnTab, used only when heat transfer is modeled. Any listed model
  ''' marks the tab. Other models fall back to the insulation type test.
  ''' </summary>
  Private Sub CheckHeatTransferOnTab()

    If IsHeatTransferModeled() = False Then Exit Sub

    With TAB_HeatTransfer
      Select Case CMB_HeatTransferModel.AFTListSelectedValue
        Case FORCED_CONVECTION_NO_WIND, FORCED_CONVECTION_WIND, FREE_CONVECTION, STILL_AIR, MODIFIED_MURPHREE, EXTERNAL_CONVECTION_ONLY,
          NO_BUCKLE_MURPHREE
          .ImageIndex = USER_INPUT_ON_TAB
          .Text = TAB_HeatTransfer.Text.Trim()
        Case Else
          .Text = TAB_HeatTransfer.Text.Trim()
          Select Case CMB_InsulationType.AFTListSelectedValue
            Case INSULATION_FULL_COVERAGE_INDEX, INSULATION_TRACED_LINE_INDEX
              .ImageIndex = USER_INPUT_ON_TAB
            Case Else
              .ImageIndex = NO_IMAGE
          End Select
      End Select
    End With
  End Sub

  ''' <summary>
  ''' Refreshes the physical value column for every property row, from FIRST_PROP_ROW through
  ''' LAST_PROP_ROW.
  ''' </summary>
  Private Sub UpdateHTGridThickness()

    Dim Row As Integer

    For Row = FIRST_PROP_ROW To LAST_PROP_ROW
      SetThicknessInGrid(Row)
    Next Row

  End Sub

  ''' <summary>
  ''' Fills the PHYSVAL cell of one grid row from the selected material, size and type. Feet are
  ''' converted using the unit text in cell (1, PHYSVAL). Rows other than wall thickness and the
  ''' insulation range are left alone.
  ''' </summary>
  Private Sub SetThicknessInGrid(ByRef Row As Integer)

    Dim MaterialIndex As Integer
    Dim SizeIndex As Integer
    Dim TypeIndex As Integer
    Dim InsulDataSetIndex As Integer
    Dim PipeType As CPipeType
    Dim Thickness As Single

    MaterialIndex = CMB_Material.AFTListSelectedValue
    ' A combo with no selected item gives NONE_SELECTED. Database lookups below only happen when
    ' TypeIndex is above 0.
    SizeIndex = If(CMB_Size.SelectedItem Is Nothing, NONE_SELECTED, CMB_Size.AFTListSelectedValue)
    TypeIndex = If(CMB_Type.SelectedItem Is Nothing, NONE_SELECTED, CMB_Type.AFTListSelectedValue)

    With GRD_HeatTransfer
      Select Case Row
        Case WALL_THICKNESS_ROW
          If TypeIndex > 0 Then
            PipeType = CompData.PipeMaterialList(MaterialIndex).PipeSize(SizeIndex).PipeType(TypeIndex)
            Thickness = PipeType.WallThicknessFeet * Convert_From_Feet(GRD_HeatTransfer.TextMatrix(1, PHYSVAL))
            PipeType = Nothing
            ' A thickness of zero or less leaves the cell text unchanged.
            If Thickness > 0 Then
              .TextMatrix(Row, PHYSVAL) = ToSTR(Thickness)
            End If
          End If
        Case INSULATION_THICKNESS_ROW To LAST_PROP_ROW
          If KSourceIndex(.TextMatrix(Row, HEAT_TRANS_CON_AIR_VAL)) = 1 AndAlso TypeIndex > 0 Then
            PipeType = CompData.PipeMaterialList(MaterialIndex).PipeSize(SizeIndex).PipeType(TypeIndex)
            ' The insulation data set is found from the row's description text.
            InsulDataSetIndex = PipeType.InsulationDataSetIndex(GRD_HeatTransfer.TextMatrix(Row, DESC), -1, True)
            If InsulDataSetIndex > 0 Then
              Thickness = PipeType.InsulationThicknessFeet(InsulDataSetIndex) * Convert_From_Feet(GRD_HeatTransfer.TextMatrix(1, PHYSVAL))
            Else
              ' With no matching data set the thickness is 0, so the cell is not overwritten.
              Thickness = 0.0
            End If
            PipeType = Nothing
            If Thickness > 0 Then
              .TextMatrix(Row, PHYSVAL) = ToSTR(Thickness)
            End If
          End If
        Case Else
          ' do nothing
      End Select
    End With
  End Sub

  ''' <summary>
  ''' Discards the working copy and starts a fresh CPipe flagged as temporary, and clears
  ''' GraphicsChange. Used before another pipe is loaded into the form.
  ''' </summary>
  Private Sub SetFormObj()

    FormPipeObj = Nothing
    FormPipeObj = New CPipe()
    GraphicsChange = False
    FormPipeObj.ThisIsATempObj = True

  End Sub

  Private Sub UpdateStatusList()

    If EXE_Mode Then On Error Resume Next
    ' Pushes the current control values into FormPipeObj, so the status list reflects unsaved
    ' edits.
    TransferPipeData(False)
    FormPipeObj.ShowSpecWindowStatus(LST_Undefined)
  End Sub
  ''' <summary>
  ''' Copies data from another pipe through PipeObj(0): the slot is filled from the form, edited by
  ''' PipeSameAsForm against ParentIndex, copied back into FormPipeObj, and the form is reloaded
  ''' from it. The slot is cleared on both the cancel and the success path. Nothing happens if
  ''' either index is 0.
  ''' </summary>
  Private Sub CopyParentData(ByRef ParentIndex As Integer)

    Dim SaveObj As PipeSameAsForm

    If EXE_Mode Then On Error Resume Next
    If ParentIndex = 0 Or CurrentPipeIndex = 0 Then Exit Sub
    If PipeObj(0) Is Nothing Then PipeObj(0) = New CPipe()
    TransferPipeData(False)
    PipeObj(0).CopyMeFrom(FormPipeObj, 5)
    SaveObj = New PipeSameAsForm
    With SaveObj
      .OtherObjTag = 0
      .OtherObjIndex = ParentIndex
      .ShowPipeSameAsParent(Me)
      ' The same-as combo is reset whether or not the dialog was cancelled.
      CMB_SameAs.SelectedIndex = NOTHING_SELECTED
      If .Cancelled Then
        PipeObj(0) = Nothing
        SaveObj = Nothing
        Exit Sub
      End If
    End With
    SaveObj = Nothing

    'set pipeobj(0) to what user choose and reload data
    FormPipeObj.CopyMeFrom(PipeObj(0), 5)
    LST_SizeRanges.SelectedIndex = NOTHING_SELECTED
    ' LoadFlag stays raised while LoadPipeData and LoadAddLossLocal repopulate the controls, and
    ' is lowered afterwards.
    LoadFlag = True
    LoadPipeData()
    LoadAddLossLocal()
    LoadFlag = False
    PipeObj(0) = Nothing
    If HighlightOn Then ToggleHighlightTwice()
  End Sub

  ''' <summary>
  ''' Clears the stored pipe's design alerts and re-adds the saved IDs SaveDAIDs(1) to
  ''' SaveDAIDs(NumSaveDAIDs) as DESIGN_ALARM, then closes with a Cancel result.
  ''' </summary>
  Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click

    Dim i As Integer
    If CurrentPipeIndex > 0 Then
      With PipeObj(CurrentPipeIndex)
        .ClearAllDesignAlerts()
        For i = 1 To NumSaveDAIDs
          .AddDesignAlert(SaveDAIDs(i), DESIGN_ALARM)
        Next i

      End With
    End If
    DialogResult = System.Windows.Forms.DialogResult.Cancel
    SuppressClearOutput = False
    Me.Close()
  End Sub

  Private Sub BTN_ClearText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ClearText.Click
    TXT_Notes.Text = ""
    ' Updates the Notes tab indicator to match the now empty text.
    CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)
  End Sub

  ''' <summary>
  ''' Opens the optimization dialog with the current size range preselected, then rebuilds the size
  ''' range and constraint lists, which that dialog may have changed. Selections are restored by
  ''' name afterwards.
  ''' </summary>
  Private Sub BTN_Constraints_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Constraints.Click

    Dim NumChecked As Integer
    Dim checkedItems(1) As String

    If EXE_Mode Then On Error Resume Next
    Dim NameTextSel As String
    Dim Frm As PipeOptimizationForm = New PipeOptimizationForm
    With Frm
      If LST_SizeRanges.SelectedIndex >= 0 Then
        .LST_PipeSizeRangeDataSets.SelectedIndex =
         Find_ListBox_ListIndex(.LST_PipeSizeRangeDataSets, LST_SizeRanges.Text, False, False)
      End If
    End With
    Frm.ShowDialog(Me)
    ' The selected name is captured before LoadPipeSizeRangeList rebuilds the list, so it can be
    ' reselected.
    NameTextSel = LST_SizeRanges.AFTListSelectedNameText()
    LoadPipeSizeRangeList(LST_SizeRanges)
    If Not NameTextSel = "" Then
      LST_SizeRanges.SelectedIndex = Find_ListBox_ListIndex(LST_SizeRanges, NameTextSel, False, False)
      ' The warning appears only when the old name is gone and the list still has entries. If
      ' nothing was selected and exactly one group exists, that group is selected instead.
      If LST_SizeRanges.SelectedIndex < 0 And LST_SizeRanges.Items.Count > 0 Then
        ShowMessage("Common size group " & NameTextSel & " was deleted. No common size group data is currently specified for this pipe.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
      End If
    ElseIf LST_SizeRanges.Items.Count = 1 Then
      LST_SizeRanges.SelectedIndex = 0
    End If

    NumChecked = 0
    With LST_Constraints
      For i As Integer = 0 To .Items.Count - 1
        If .GetItemChecked(i) Then
          NumChecked = NumChecked + 1
          ' checkedItems is 1-based and grows by one for each checked item. With A and C checked,
          ' for example, checkedItems(1) is A and checkedItems(2) is C.
          ReDim Preserve checkedItems(NumChecked)
          checkedItems(NumChecked) = LST_Constraints.AFTList(i).Name
        End If
      Next
    End With

    PipeConstraints.LoadConstraintList(LST_Constraints, SHOW_ALL)
    BTN_SelectConstraint_All.Enabled = (LST_Constraints.Items.Count > 0)
    BTN_SelectConstraint_None.Enabled = (LST_Constraints.Items.Count > 0)
    BTN_SelectConstraint_Invert.Enabled = (LST_Constraints.Items.Count > 0)
    If NumChecked > 0 Then
      For i As Integer = 1 To NumChecked
        ' Names that no longer exist after the reload are skipped. If C was deleted, only A is
        ' checked again.
        If ItemIsInList(LST_Constraints, checkedItems(i)) Then
          LST_Constraints.SetItemChecked(LST_Constraints.AFTListGetIndex(checkedItems(i)), True)
        End If
      Next
    End If

    Load_User_PipeSizes()
  End Sub

  Private Sub BTN_FluidProperties_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_FluidProperties.Click


  End Sub

  Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
    Get_Help(533)
  End Sub

  ''' <summary>
  ''' Outer diameter in feet: the solver-reduced inner diameter plus twice each applied resistance
  ''' layer's thickness, walked in HTResistanceOrder from INSUL_PROP_INDEX to LAST_PROP_INDEX. For
  ''' example, 0.5 ft plus applied layers of 0.1 ft and 0.05 ft gives 0.5 + 0.2 + 0.1 = 0.8 ft. The
  ''' sum is built in an Object, which Option Strict Off allows.
  ''' </summary>
  Private Function Calc_ODAmb(ByRef LocalPipe As CPipe) As Single
    Dim i As Integer
    Dim TempObj As Object
    With LocalPipe
      TempObj = .IDFeet(diaChangeEnum.diaSolverReduced)
      For i = INSUL_PROP_INDEX To LAST_PROP_INDEX
        If .HTResistance(.HTResistanceOrder(i)).Applied Then
          TempObj = TempObj + (.HTResistance(.HTResistanceOrder(i)).ThicknessFeet(diaChangeEnum.diaSolver) * 2.0#)
        End If
      Next i
    End With
    Calc_ODAmb = TempObj
    Return Calc_ODAmb
  End Function

  ''' <summary>
  ''' Saves the edited pipe, then moves the form to another pipe or closes it for a junction. The
  ''' target is chosen in FindFrm unless JumpToPipeIndex or JumpToJctIndex is already set, in which
  ''' case FindFrm is only given the target and is not shown.
  ''' </summary>
  Private Sub BTN_Jump_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Jump.Click
    Dim TempString As String
    Dim StartPipeIndex As Integer
    Dim ODAmb As Single
    Dim PipeDefined As Boolean
    Dim TempPipe As New CPipe 'Needed if DataonCloseOK is cancelled
    Dim Frm As New FindFrm

    If EXE_Mode Then On Error Resume Next

    'Ask the user if he want to save the current data and status from the pipe if the input is OK
    If DataOnCloseOK() = PROBLEM Then
      JumpToJctIndex = 0
      JumpToPipeIndex = 0
      Frm.Dispose()
      Exit Sub
    End If
    If FormUsage = specwinUsageEnum.specwinUsageNormal Then
      If UserCancelCheck(False) Then Frm.Dispose() : Exit Sub
    End If

    'Modified below to transact pipe Exterior convection message
    If CMB_HeatTransferModel.AFTListSelectedValue = EXTERNAL_CONVECTION_ONLY Then
      TempPipe.CopyMeFrom(FormPipeObj, pipeAll)
    End If
    TransferPipeData(True)
    If CMB_HeatTransferModel.AFTListSelectedValue = EXTERNAL_CONVECTION_ONLY Then
      ODAmb = Calc_ODAmb(FormPipeObj)
      With FormPipeObj
        ' The depth, converted to feet, must reach half of ODAmb, the outer radius. With ODAmb at
        ' 0.8 ft, a depth of 0.3 ft is below 0.4 ft and is rejected.
        If .HTResistance(6).Thickness * Convert_To_Feet(.PipeSoilDepthUnits) < 0.5 * ODAmb Then
          TempString = "The buried pipe depth must be greater than the outer radius of the buried pipe and inuslation."
          ShowMessage(TempString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
          FormPipeObj.CopyMeFrom(TempPipe, pipeAll)
          TempPipe = Nothing
          Frm.Dispose()
          Exit Sub  'Return pipe object to nearly original condition
        End If
      End With
      TempPipe = Nothing
    End If

    ' From here the edits are committed to the stored pipe, before any jump target is known.
    With PipeObj(CurrentPipeIndex) 'Apply the changed data to current pipe object
      .CopyMeFrom(FormPipeObj, pipeAll)
      PipeDefined = .IsPipeDefined(True)
      If GraphicsChange Then .UpdateLabel(True)
    End With

    StartPipeIndex = CurrentPipeIndex 'Used for comparison below

    If JumpToPipeIndex = 0 And JumpToJctIndex = 0 Then '(no jump location specified - Select from Graphics)
        'Set up the jump window ;;;;;;;;;;;;;;;
        Frm.ShowJump(Me)
        Frm.ShowDialog(Me)  'Select from graphics
      Else
        If JumpToPipeIndex > 0 Then
          Frm.JumpToPipeIndex = JumpToPipeIndex
          Frm.JumpToJctIndex = 0
        ElseIf JumpToJctIndex > 0 Then
          Frm.JumpToPipeIndex = 0
          Frm.JumpToJctIndex = JumpToJctIndex
        End If
      End If

    ' No jump happens when FindFrm was cancelled or the chosen pipe is the current one. When
    ' FindFrm was not shown, its DialogResult is not Cancel, so the preset target is used.
    If Frm.DialogResult = System.Windows.Forms.DialogResult.Cancel Or Frm.JumpToPipeIndex = StartPipeIndex Then
        'No change
        BTN_Cancel.Enabled = False
        JumpToPipeIndex = 0
        JumpToJctIndex = 0
        Frm.Dispose()
        Exit Sub
      End If

      ' A pipe target reloads this same form with the new pipe. A junction target closes the form
      ' with OK and leaves JumpToJctIndex set.
      If Frm.JumpToPipeIndex > 0 Then 'PassedPipeIndex was specified, and changed subsequently
        SetFormObj()
        CurrentPipeIndex = Frm.JumpToPipeIndex
        FORMInput.JumpToPipeIndex = CurrentPipeIndex
        SelectObjectGraphics(-CurrentPipeIndex, False)
        NewPipeLoad()
        JumpToPipeIndex = 0
        JumpToJctIndex = 0
      Else
        JumpToPipeIndex = 0
        JumpToJctIndex = Frm.JumpToJctIndex
        FORMInput.JumpToJctIndex = JumpToJctIndex
        SelectObjectGraphics(JumpToJctIndex, False)
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
        Frm.Dispose()
        Exit Sub
      End If
    Frm.Dispose()
  End Sub

  Private Sub BTN_SizingSummary_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SizingSummary.Click

    Dim frm As OptSummaryForm = New OptSummaryForm
    frm.ShowDialog(Me)

  End Sub
  Private Sub BTN_LoadDefaultFrictionDataSet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_LoadDefaultFrictionDataSet.Click

    ' The roughness source is reset to "None" before the friction data is reloaded into the
    ' working pipe.
    FormPipeObj.RoughnessDB = "None"
    LoadMSTandFrictionData(FormPipeObj, False, 2)

  End Sub
  Private Sub BTN_LoadDefaultheatTransferData_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_LoadDefaultheatTransferData.Click
    ' Rebuilds the heat transfer grid from scratch, replacing any values typed into it.
    SetupHeatTransferGrid()
  End Sub

  ''' <summary>
  ''' Losses need a positive inner diameter. Without one, the user is sent to the first tab and the
  ''' diameter box. Otherwise AddLossPipeForm edits a copy of TempLossDataString.
  ''' </summary>
  Private Sub BTN_Losses_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Losses.Click

    If EXE_Mode Then On Error Resume Next

    Dim frm As AddLossPipeForm
    Dim ErrMsg As String
    Dim PipeDia As Single

    If CSingle(TXT_InnerDiameter.Text, False, False) <= 0 Then
      ErrMsg = "Fitting/loss entry requires a pipe diameter. " _
      & "First enter a diameter for this pipe then specify fittings & losses."
      ShowMessage(ErrMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
      TAB_Specs.SelectedIndex = 0
      With TXT_InnerDiameter
        If .Visible And .Enabled Then .Focus()
      End With
      Exit Sub
    End If

    ' Cursor.Current only lasts until the application next processes messages, so it shows while
    ' the loss form is prepared.
    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

    frm = New AddLossPipeForm
    FindCurrentPipeDia(frm, PipeDia, True)
    frm.LBL_PipeNumber.Text = TXT_PipeNumber.Text
    frm.LBL_PipeName.Text = CMB_Name.Text
    ' Thanks to Option Compare Text, this match ignores case.
    If CMB_Material.Text = "(User Specified)" Then
      frm.LBL_PipeSpec.Text = "User Specified"
    Else
      frm.LBL_PipeSpec.Text = CMB_Material.Text & " " & CMB_Size.Text & " " & CMB_Type.Text
    End If
    frm.SetupFormBeforeLoad()
    ' The loss string is set between SetupFormBeforeLoad and SetInitialInfo, in this order.
    frm.LossDataString = TempLossDataString
    frm.SetInitialInfo()
    SwitchAddLossTab(LST_Summary, frm)
    frm.ShowDialog(Me)

    ' On cancel, TXT_TotalLosses and TempLossDataString stay as they were. The form's controls are
    ' disposed on both paths.
    If frm.Cancelled Then  'Do not change losses
      DisposeControls(frm)
      Exit Sub
    Else  'Pass Losses back through CurrentPipeCopy temporary object
      TXT_TotalLosses.Text = frm.LBL_TotalLossFactor.Text.Trim
      TempLossDataString = frm.BuildLossDataString
      LoadAddLossLocal()
    End If
    DisposeControls(frm)
  End Sub

End Class
