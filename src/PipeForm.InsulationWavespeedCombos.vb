' Event handlers for the pipe form's insulation, mechanical, fluid and heat-transfer controls, in
' which each user change enables or disables dependent controls, refills their contents or
' converts values between units. On the insulation side, the type combo enables the data-source
' combo, the source combo refills the names, and a chosen name pulls a thickness from the selected
' material, size and type entry in COMPDATA. The unit combos keep their last units in Tag, so each
' conversion runs from Tag to the new text and then Tag is overwritten. The restraint-type handler
' and UpdateWavespeedOnForm share the same C1 calculation through CalcC1. The heat-transfer grid
' handler branches on the edited column and row. Most handlers end by toggling the highlight twice
' when HighlightOn is set.
Option Compare Text
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports System
Imports System.Windows.Forms
Imports System.Drawing

Imports AFT
Imports AFT.RichMath

Partial Friend Class PipeForm
    Inherits System.Windows.Forms.Form

#Region "   VARIABLE DECLARATIONS"

#End Region

#Region "   INSULATION EVENTS"

    ''' <summary>
    ''' Under source index 1 the thickness comes from the database and the thickness controls end up
    ''' locked. Under any other source the thickness box is focused with its text selected, but only
    ''' outside loading and when the insulation type is not its first entry.
    ''' </summary>
    Private Sub CMB_InsulationDataName_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_InsulationDataName.SelectedIndexChanged
        Dim Thickness As Single = 0
        Dim InsulationDataSetIndex As Integer = 0
        Dim MaterialIndex, PipeSizeIndex, PipeTypeIndex As Integer

        If EXE_Mode Then On Error Resume Next 'Added for GoCAD

        If KSourceIndex(CMB_InsulationDataSource.Text) = 1 Then
            TXT_InsulationThickness.Enabled = True

            MaterialIndex = CMB_Material.AFTListSelectedValue
            ' A missing size or type selection becomes -1, and that value is passed unchanged to
            ' the PipeSize and PipeType lookups below.
            If CMB_Size.SelectedItem Is Nothing Then
                PipeSizeIndex = -1
            Else
                PipeSizeIndex = CMB_Size.AFTListSelectedValue
            End If
            If CMB_Type.SelectedItem Is Nothing Then
                PipeTypeIndex = -1
            Else
                PipeTypeIndex = CMB_Type.AFTListSelectedValue
            End If

            With COMPDATA.PipeMaterialList(MaterialIndex).PipeSize(PipeSizeIndex).PipeType(PipeTypeIndex)
                ' Only an index above 0 is used; otherwise Thickness stays 0. For example, a
                ' stored 0.25 ft converted with a Convert_From_Feet factor of 12 displays as 3.
                InsulationDataSetIndex = .InsulationDataSetIndex(CMB_InsulationDataName.Text, -1, True)

                If InsulationDataSetIndex > 0 Then
                    Thickness = .InsulationThicknessFeet(InsulationDataSetIndex) * UNITS.Convert_From_Feet(CMB_InsulationThicknessUnits.Text)
                End If
            End With

            ' A zero thickness, whether the name was not found or the stored value is 0, leaves
            ' whatever text the box already held.
            If Thickness > 0 Then
                TXT_InsulationThickness.Text = ToSTR(Thickness)
            End If
            TXT_InsulationThickness.Enabled = False
            LBL_InsulationThickness.Enabled = False
            CMB_InsulationThicknessUnits.Enabled = False
        Else
            With TXT_InsulationThickness
                If Not LoadFlag Then
                    If CMB_InsulationType.SelectedIndex <> 0 Then
                        If .Enabled And .Visible Then
                            .Focus()
                            .SelectionStart = 0
                            .SelectionLength = Len(.Text)
                        End If
                    End If
                End If
            End With
        End If

        ' Toggling twice leaves highlight mode as it was after the enabled states above have
        ' changed.
        If HighlightOn Then ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' The names list is rebuilt first. Then HoldHTConductivity is cleared only on a switch into
    ''' source 0 from another source, and the thickness controls are locked or unlocked to match the
    ''' new source.
    ''' </summary>
    Private Sub CMB_InsulationDataSource_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_InsulationDataSource.SelectedIndexChanged

        If EXE_Mode Then On Error Resume Next 'Added for GoCAD

        SetupInsulationDataNames()

        ' For example, previous 1 and now 0 clears the held conductivity, while previous 0 and now
        ' 0 keeps it.
        If KSourceIndex(CMB_InsulationDataSource.Text) = 0 And PreviousInsulationDataSource <> 0 Then
            HoldHTConductivity = ""
        End If

        ' Source 1 locks the thickness controls because the name handler fills the thickness from
        ' the database.
        If KSourceIndex(CMB_InsulationDataSource.Text) = 1 Then
            TXT_InsulationThickness.Enabled = False
            LBL_InsulationThickness.Enabled = False
            CMB_InsulationThicknessUnits.Enabled = False
        Else
            With TXT_InsulationThickness
                ' Thickness controls are re-enabled only outside loading and when an insulation
                ' type other than the first entry is selected.
                If Not LoadFlag Then
                    If CMB_InsulationType.SelectedIndex <> 0 Then
                        TXT_InsulationThickness.Enabled = True
                        LBL_InsulationThickness.Enabled = True
                        CMB_InsulationThicknessUnits.Enabled = True

                        If .Enabled And .Visible Then
                            .Focus()
                            .SelectionStart = 0
                            .SelectionLength = Len(.Text)
                        End If
                    End If
                End If
            End With
        End If

        ' This must be stored after the comparison above; storing it earlier would make that test
        ' compare the source with itself, so it could never be true.
        PreviousInsulationDataSource = KSourceIndex(CMB_InsulationDataSource.Text)

        If HighlightOn Then ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' Clears heat-transfer resistances 4 and 5 on each user change, then either shuts down every
    ''' insulation control (type value 0) or turns them back on.
    ''' </summary>
    Private Sub CMB_InsulationType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_InsulationType.SelectedIndexChanged
        Dim Temp, Temp2 As Color

        ' The exit comes before error handling is switched on, so an empty selection does nothing
        ' at all.
        If CMB_InsulationType.SelectedItem Is Nothing Then Exit Sub

        If EXE_Mode Then On Error Resume Next 'Added for GoCAD

        If Not LoadFlag Then
            With FormPipeObj
                .ClearHTResistance(4)
                .ClearHTResistance(5)
            End With
        End If
        ' With highlighting on, the thickness box gets the highlight colour; otherwise it gets the
        ' normal window colour.
        If HighlightOn Then
            Temp = JUNCTION.GetHighlightColor
            Temp2 = Temp
        Else
            Temp = SystemColors.Window
            Temp2 = SystemColors.Control
        End If
        ' Type value 0 empties both the source and name combos by binding nothing between
        ' BindStart and BindEnd, blanks the thickness, and re-enables scaling when not loading.
        If CMB_InsulationType.AFTListSelectedValue = 0 Then
            LBL_InsulationDataSource.Enabled = False
            CMB_InsulationDataSource.BindStart()
            CMB_InsulationDataSource.BindEnd()
            CMB_InsulationDataSource.Enabled = False
            LBL_InsulationDataName.Enabled = False
            CMB_InsulationDataName.BindStart()
            CMB_InsulationDataName.BindEnd()
            CMB_InsulationDataName.Enabled = False
            LBL_InsulationThickness.Enabled = False
            TXT_InsulationThickness.Text = ""
            TXT_InsulationThickness.Enabled = False
            TXT_InsulationThickness.BackColor = SystemColors.Control
            CMB_InsulationThicknessUnits.Enabled = False
            If Not LoadFlag Then
                If CHK_Scaling.Enabled = False Then CHK_Scaling.Enabled = True
            End If
        Else
            ' The controls are re-enabled only when the source combo is currently disabled, that
            ' is, on a move away from type value 0. Switching between two non-zero types keeps the
            ' current source and thickness. The name combo stays disabled here.
            If CMB_InsulationDataSource.Enabled = False Then
                LBL_InsulationDataSource.Enabled = True
                CMB_InsulationDataSource.Enabled = True
                LBL_InsulationDataName.Enabled = False
                CMB_InsulationDataName.Enabled = False
                LBL_InsulationThickness.Enabled = True
                TXT_InsulationThickness.Enabled = True
                TXT_InsulationThickness.BackColor = Temp
                CMB_InsulationThicknessUnits.Enabled = True
                SetupInsulationDataSources()
            End If
        End If

        If HighlightOn Then ToggleHighlightTwice()

        ' The insulation tab is checked only when heat transfer is not modeled.
        If Not IsHeatTransferModeled() Then CheckInsulationOnTab()
    End Sub

#End Region

#Region "   MECHANICAL EVENTS"
    ''' <summary>
    ''' Converts the typed modulus from the units in Tag to the newly chosen units, but only while
    ''' IsMSTSelected is true. Tag is overwritten with the new units whether or not a conversion
    ''' happened.
    ''' </summary>
    Private Sub CMB_ModulusElasticityUnits_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_ModulusElasticityUnits.SelectedIndexChanged
        Dim CurrentUnits, PreviousUnits As String
        Dim CurrentValue, PreviousValue As Single

        If EXE_Mode Then On Error Resume Next 'Added for GoCAD

        ' Unknown units exit before Tag is updated, so Tag keeps the last valid units for the next
        ' conversion.
        If Not UnitsExist(CMB_ModulusElasticityUnits.Text) Then Exit Sub

        With CMB_ModulusElasticityUnits
            If Not String.IsNullOrEmpty(TXT_ModulusElasticity.Text) Then
                If IsMSTSelected() Then 'Convert
                    CurrentUnits = .Text
                    PreviousUnits = CStr(.Tag)
                    PreviousValue = CSingle(TXT_ModulusElasticity.Text, False, False)

                    ' If either unit string is blank, the value is cleared rather than converted.
                    If Not String.IsNullOrEmpty(PreviousUnits) And Not String.IsNullOrEmpty(CurrentUnits) Then
                        CurrentValue = UNITS.ConvertPressure(PreviousValue, PreviousUnits, CurrentUnits, -1)
                        TXT_ModulusElasticity.Text = ToSTR(CurrentValue)
                    Else
                        TXT_ModulusElasticity.Text = ""
                    End If
                End If
            End If

            .Tag = .Text
        End With
    End Sub

    ''' <summary>
    ''' Reads the wall thickness and inner diameter in feet and the Poisson ratio, rearranges the
    ''' wavespeed frame for the chosen restraint, and shows CalcC1's result in the locked C1 box.
    ''' </summary>
    Private Sub CMB_RestraintType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_RestraintType.SelectedIndexChanged
        Dim PoissonRatio As Single, PipeInnerDiaInFeet, PipeWallThickInFeet, Temp, Modulus, Rigidity As Single
        Dim RestraintType As pipeRestraintEnum

        If Not CMB_RestraintType.Enabled Then Exit Sub

        ' If the units or the text are blank, the dimension stays 0 and is passed to CalcC1 as 0.
        If Not String.IsNullOrEmpty(CMB_WallThicknessUnits.Text) Then
            If Not String.IsNullOrEmpty(TXT_WallThickness.Text) Then
                PipeWallThickInFeet = CSingle(TXT_WallThickness.Text, False, False) * UNITS.Convert_To_Feet(CMB_WallThicknessUnits.Text)
            End If
        End If
        If Not String.IsNullOrEmpty(CMB_InnerDiameterUnits.Text) Then PipeInnerDiaInFeet = CSingle(TXT_InnerDiameter.Text, False, False) * UNITS.Convert_To_Feet(CMB_InnerDiameterUnits.Text)
        PoissonRatio = CSingle(TXT_PoissonRatio.Text, False, False)
        ' Modulus and rigidity stay at -1 unless the restraint is tunnel-lined or buried and the
        ' matching unit combo is filled.
        Modulus = -1.0#
        Rigidity = -1.0#

        ' The user-specified restraint unlocks C1 for typing, and nothing is calculated.
        If CMB_RestraintType.Text = "(User Specified)" Then
            EnableTextBox(TXT_C1, True, False, False)
            With TXT_C1
                If .Enabled And .Visible Then .Focus()
            End With
        Else
            ' A negative index means no restraint is selected, and C1 is left untouched.
            If CMB_RestraintType.SelectedIndex >= 0 Then
                RestraintType = CMB_RestraintType.AFTListSelectedValue
                Select Case RestraintType
                    Case pipeRestraintEnum.pipeRestraintTunnelLined, pipeRestraintEnum.pipeRestraintBuriedPipe
                        ' These two restraints show the rock or soil rigidity row and push the C1
                        ' and wavespeed rows down. For example, the C1 label moves from 95 to 121,
                        ' which is 26 pixels, to make room.
                        If RestraintType = pipeRestraintEnum.pipeRestraintTunnelLined Then
                            LBL_RockSoilModRigidity.Text = "Rock Modulus of Rigidity:"
                        Else
                            LBL_RockSoilModRigidity.Text = "Soil Modulus of Rigidity:"
                        End If
                        LBL_RockSoilModRigidity.Visible = True
                        TXT_RockSoilModRigidity.Visible = True
                        CMB_RockSoilModRigidityUnits.Visible = True
                        LBL_C1.Top = 121
                        TXT_C1.Top = 117
                        LBL_Wavespeed.Top = 148
                        TXT_Wavespeed.Top = 145
                        CMB_WavespeedUnits.Top = 145
                        FRM_Wavespeed.Height = 177
                        If Not String.IsNullOrEmpty(CMB_ModulusElasticityUnits.Text) Then
                            ' Converted with an empty target unit string, the same call
                            ' UpdateWavespeedOnForm makes, so both paths give CalcC1 values on the
                            ' same scale.
                            Modulus = UNITS.ConvertPressure(CSingle(TXT_ModulusElasticity.Text, False, False), CMB_ModulusElasticityUnits.Text, "", -1)
                        End If
                        If Not String.IsNullOrEmpty(CMB_RockSoilModRigidityUnits.Text) Then
                            Rigidity = UNITS.ConvertPressure(CSingle(TXT_RockSoilModRigidity.Text, False, False), CMB_RockSoilModRigidityUnits.Text, "", -1)
                        End If

                    Case Else
                        LBL_RockSoilModRigidity.Visible = False
                        TXT_RockSoilModRigidity.Visible = False
                        CMB_RockSoilModRigidityUnits.Visible = False
                        LBL_C1.Top = 95
                        TXT_C1.Top = 91
                        LBL_Wavespeed.Top = 125
                        TXT_Wavespeed.Top = 122
                        CMB_WavespeedUnits.Top = 122
                        FRM_Wavespeed.Height = 177
                End Select
                ' C1 is cleared and locked first, and a result is written only when it is
                ' positive; zero or negative leaves the box blank.
                Temp = CalcC1(CMB_RestraintType.AFTListSelectedValue, PoissonRatio, PipeWallThickInFeet, PipeInnerDiaInFeet, Modulus, Rigidity)

                TXT_C1.Text = ""
                EnableTextBox(TXT_C1, False, False, False)
                If Temp > 0 Then TXT_C1.Text = FormatStandard(Temp, True)
            End If
        End If

        If HighlightOn Then ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' Repeats the restraint handler's C1 calculation without moving controls or changing focus. It
    ''' returns early for the user-specified restraint, so a typed C1 is never overwritten. Any
    ''' change to the calculation should be made in both places.
    ''' </summary>
    Private Sub UpdateWavespeedOnForm()
        'Attempts to update the C1 value on the form

        Dim PoissonRatio As Single, PipeInnerDiaInFeet, PipeWallThickInFeet, C1 As Single
        Dim RestraintType As pipeRestraintEnum
        Dim Modulus, Rigidity As Single

        If Not CMB_RestraintType.Enabled Then Exit Sub

        If Not String.IsNullOrEmpty(CMB_WallThicknessUnits.Text) Then
            If Not String.IsNullOrEmpty(TXT_WallThickness.Text) Then
                PipeWallThickInFeet = CSingle(TXT_WallThickness.Text, False, False) * UNITS.Convert_To_Feet(CMB_WallThicknessUnits.Text)
            End If
        End If
        If Not String.IsNullOrEmpty(CMB_InnerDiameterUnits.Text) Then PipeInnerDiaInFeet = CSingle(TXT_InnerDiameter.Text, False, False) * UNITS.Convert_To_Feet(CMB_InnerDiameterUnits.Text)
        PoissonRatio = CSingle(TXT_PoissonRatio.Text, False, False)
        Modulus = -1.0#
        Rigidity = -1.0#

        If CMB_RestraintType.Text = "(User Specified)" Then Exit Sub
        If CMB_RestraintType.SelectedIndex >= 0 Then
            RestraintType = CMB_RestraintType.AFTListSelectedValue
            Select Case RestraintType
                Case pipeRestraintEnum.pipeRestraintTunnelLined, pipeRestraintEnum.pipeRestraintBuriedPipe
                    If Not String.IsNullOrEmpty(CMB_ModulusElasticityUnits.Text) Then
                        Modulus = UNITS.ConvertPressure(CSingle(TXT_ModulusElasticity.Text, False, False), CMB_ModulusElasticityUnits.Text, "", -1)
                    End If
                    If Not String.IsNullOrEmpty(CMB_RockSoilModRigidityUnits.Text) Then
                        Rigidity = UNITS.ConvertPressure(CSingle(TXT_RockSoilModRigidity.Text, False, False), CMB_RockSoilModRigidityUnits.Text, "", -1)
                    End If
            End Select

            C1 = CalcC1(CMB_RestraintType.AFTListSelectedValue, PoissonRatio, PipeWallThickInFeet, PipeInnerDiaInFeet, Modulus, Rigidity)

            TXT_C1.Text = ""
            EnableTextBox(TXT_C1, False, False, False)
            If C1 > 0 Then TXT_C1.Text = FormatStandard(C1, True)
        End If
    End Sub

    ''' <summary>
    ''' Converts the typed wall thickness through feet from the units in Tag to the new units, only
    ''' while IsMSTSelected is true. Tag is then updated in every case.
    ''' </summary>
    Private Sub CMB_WallThicknessUnits_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_WallThicknessUnits.SelectedIndexChanged
        Dim CurrentUnits, PreviousUnits As String
        Dim CurrentValue, PreviousValue As Single

        If EXE_Mode Then On Error Resume Next 'Added for GoCAD

        If Not UnitsExist(CMB_WallThicknessUnits.Text) Then Exit Sub

        With CMB_WallThicknessUnits
            If Not String.IsNullOrEmpty(TXT_WallThickness.Text) Then
                If IsMSTSelected() Then 'Convert
                    CurrentUnits = .Text
                    PreviousUnits = CStr(.Tag)
                    PreviousValue = CSingle(TXT_WallThickness.Text, False, False)

                    If Not String.IsNullOrEmpty(PreviousUnits) And Not String.IsNullOrEmpty(CurrentUnits) Then
                        ' For example, 0.5 with a to-feet factor of 1/12 and a from-feet factor of
                        ' 304.8 gives 0.5 × (1/12) × 304.8 = 12.7.
                        CurrentValue = PreviousValue * UNITS.Convert_To_Feet(PreviousUnits) * UNITS.Convert_From_Feet(CurrentUnits)
                        TXT_WallThickness.Text = ToSTR(CurrentValue)
                    Else
                        TXT_WallThickness.Text = ""
                    End If
                End If
            End If

            .Tag = .Text
        End With
    End Sub

    ''' <summary>
    ''' Converts the wavespeed through ft/s from the units in Tag to the new units, gated by the
    ''' calculated option rather than IsMSTSelected. Tag is then updated in every case.
    ''' </summary>
    Private Sub CMB_WavespeedUnits_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_WavespeedUnits.SelectedIndexChanged
        Dim CurrentUnits, PreviousUnits As String
        Dim CurrentValue, PreviousValue As Single

        If EXE_Mode Then On Error Resume Next 'Added for GoCAD

        If Not UnitsExist(CMB_WavespeedUnits.Text) Then Exit Sub

        With CMB_WavespeedUnits
            If Not String.IsNullOrEmpty(TXT_Wavespeed.Text) And OPT_Wavespeed_Calculated.Checked Then
                CurrentUnits = .Text
                PreviousUnits = CStr(.Tag)
                PreviousValue = CSingle(TXT_Wavespeed.Text, False, False)

                If Not String.IsNullOrEmpty(PreviousUnits) And Not String.IsNullOrEmpty(CurrentUnits) Then
                    ' For example, 3000 with a to-ft/s factor of 1 and a from-ft/s factor of
                    ' 0.3048 gives 914.4.
                    CurrentValue = PreviousValue * UNITS.Convert_to_FPS(PreviousUnits) * UNITS.Convert_From_FPS(CurrentUnits)
                    TXT_Wavespeed.Text = ToSTR(CurrentValue)
                Else
                    TXT_Wavespeed.Text = ""
                End If
            End If

            .Tag = .Text
        End With
    End Sub
#End Region

#Region "   FLUID EVENTS"

    ''' <summary>
    ''' Clicking the fluid grid behaves exactly like pressing the fluid properties button.
    ''' </summary>
    Private Sub GRD_Fluid_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GRD_Fluid.Click
        BTN_FluidProperties_Click(BTN_FluidProperties, New System.EventArgs())
    End Sub

#End Region

#Region "   HEAT TRANSFER EVENTS"

    ''' <summary>
    ''' Handles a source or value choice made in a heat-transfer grid combo. Column 2 holds the
    ''' source for each row; column 3 and column 6 receive the matching value or model text.
    ''' </summary>
    Private Sub GRD_HeatTransfer_ComboCloseUp(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_HeatTransfer.ComboCloseUp
        Dim ErrMsg As String
        Dim MaterialIndex, PipeSizeIndex, PipeTypeIndex As Integer
        Dim PreviousText As String

        If EXE_Mode Then On Error Resume Next 'Added for GoCAD

        ' A missing size or type selection becomes -1 before the insulation lookups below.
        MaterialIndex = CMB_Material.AFTListSelectedValue
        If CMB_Size.SelectedItem Is Nothing Then
            PipeSizeIndex = -1
        Else
            PipeSizeIndex = CMB_Size.AFTListSelectedValue
        End If
        If CMB_Type.SelectedItem Is Nothing Then
            PipeTypeIndex = -1
        Else
            PipeTypeIndex = CMB_Type.AFTListSelectedValue
        End If

        With GRD_HeatTransfer
            ' An unchanged choice exits before any cell or colour is touched.
            If .EditText = .TextMatrix(eventArgs.Row, eventArgs.Col) Then Exit Sub
            PreviousText = .EditText
            ' The edit text is committed to the cell first, because every branch below reads the
            ' source back from TextMatrix.
            .TextMatrix(eventArgs.Row, eventArgs.Col) = .EditText

            Select Case eventArgs.Col
                Case 2
                    Select Case eventArgs.Row
                        Case 2 'Inside Convection
                            Select Case IntConvSourceIndex(.TextMatrix(eventArgs.Row, eventArgs.Col))
                                ' A Database inside-convection source shows the Gnielinski model
                                ' name in column 6, left aligned; source 0 blanks that cell.
                                Case Database
                                    .TextMatrix(eventArgs.Row, 6) = GetInternalConvectionModelText(pipeIntConvectionEnum.pipeIntConvectionGnielinski)
                                    SetGridCellAlignment(GRD_HeatTransfer, TextAlignEnum.LeftCenter, 2, 6)
                                Case 0
                                    .TextMatrix(eventArgs.Row, 6) = ""
                                    SetGridCellAlignment(GRD_HeatTransfer, TextAlignEnum.RightCenter, 2, 6)
                            End Select

                        Case 3 'Pipe Conductivity
                            Select Case KSourceIndex(.TextMatrix(eventArgs.Row, eventArgs.Col))
                                Case Database
                                    ' If the material has no data for this source, a message is
                                    ' shown and the source cell is reset, so no conductivity is
                                    ' ever shown for missing data.
                                    If Not COMPDATA.PipeMaterialList(MaterialIndex).DataExists(Database) Then
                                        ErrMsg = "No conductivity data exist for this pipe material. Use the tools in the Pipe Material Database to add conductivity data."
                                        COMMON.ShowMessage(ErrMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                                        .TextMatrix(eventArgs.Row, eventArgs.Col) = Me(0)
                                        SetGridCellAlignment(GRD_HeatTransfer, TextAlignEnum.RightCenter, 3, 3)
                                    Else
                                        'If NO of PipeSetNameIndex > 1 their will be 1 and only 1 nnumrowsdesired
                                        If COMPDATA.PipeMaterialList(MaterialIndex).NumCurveFitConsts(Database) = 1 Then
                                            .TextMatrix(eventArgs.Row, 3) = ToSTR(COMPDATA.PipeMaterialList(MaterialIndex)(1, 0)) 'USES FIRST KSet
                                            SetGridCellAlignment(GRD_HeatTransfer, TextAlignEnum.RightCenter, 3, 3)
                                        Else
                                            .TextMatrix(eventArgs.Row, 3) = "From Database"
                                            SetGridCellAlignment(GRD_HeatTransfer, TextAlignEnum.LeftCenter, 3, 3)
                                        End If
                                        SetThicknessInGrid(eventArgs.Row)
                                    End If
                                Case 0
                                    .TextMatrix(eventArgs.Row, 3) = ""
                                    SetGridCellAlignment(GRD_HeatTransfer, TextAlignEnum.RightCenter, 3, 3)
                            End Select

                        Case 4, 5, 6 'Coating Thickness
                            Select Case KSourceIndex(.TextMatrix(eventArgs.Row, eventArgs.Col))
                                Case Database
                                    ' With no insulation data sets for this material, size and
                                    ' type, the source cell is reset. Otherwise column 3 gets the
                                    ' default set name and the thickness is filled in.
                                    If COMPDATA.PipeMaterialList(MaterialIndex).PipeSize(PipeSizeIndex).PipeType(PipeTypeIndex).NumInsulationDataSets(-1, -1) = 0 Then
                                        ErrMsg = "No insulation data sets exist for this pipe material. Use the tools in the Pipe Material Database to create an insulation data set."
                                        COMMON.ShowMessage(ErrMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                                        .TextMatrix(eventArgs.Row, eventArgs.Col) = Me(0)
                                        SetGridCellAlignment(GRD_HeatTransfer, TextAlignEnum.RightCenter, eventArgs.Row, 3)
                                    Else
                                        .TextMatrix(eventArgs.Row, 3) = COMPDATA.PipeMaterialList(MaterialIndex).PipeSize(PipeSizeIndex).PipeType(PipeTypeIndex).InsulationDataSetAndDatabaseDefault
                                        SetGridCellAlignment(GRD_HeatTransfer, TextAlignEnum.LeftCenter, eventArgs.Row, 3)
                                        SetThicknessInGrid(eventArgs.Row)
                                    End If
                                ' Source 2 uses custom insulation data and takes the name of the
                                ' first custom entry, or resets the cell when no custom entries
                                ' exist.
                                Case 2
                                    If COMPDATA.NumCustomInsulations = 0 Then
                                        ErrMsg = "No insulation custom data exists. Use the tools on the Database menu to create an insulation database."
                                        COMMON.ShowMessage(ErrMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                                        .TextMatrix(eventArgs.Row, eventArgs.Col) = Me(0)
                                        SetGridCellAlignment(GRD_HeatTransfer, TextAlignEnum.RightCenter, eventArgs.Row, 3)
                                    Else
                                        .TextMatrix(eventArgs.Row, 3) = COMPDATA.CustomInsulationObj(1).Name
                                        SetGridCellAlignment(GRD_HeatTransfer, TextAlignEnum.LeftCenter, eventArgs.Row, 3)
                                    End If
                                Case 0
                                    .TextMatrix(eventArgs.Row, 3) = ""
                                    SetGridCellAlignment(GRD_HeatTransfer, TextAlignEnum.RightCenter, eventArgs.Row, 3)
                            End Select

                        ' Row 7 is external convection. A Database source clears column 3 and
                        ' shows forced convection in column 6, while source 0 also blanks the
                        ' velocity or depth box. External convection is set up again in both
                        ' cases.
                        Case 7
                            Select Case IntConvSourceIndex(.TextMatrix(eventArgs.Row, eventArgs.Col))
                                Case Database
                                    GRD_HeatTransfer.TextMatrix(eventArgs.Row, 3) = ""
                                    .TextMatrix(eventArgs.Row, 6) = GetExternalConvectionModelText(pipeExtConvectionEnum.ForcedConvection)
                                    SetGridCellAlignment(GRD_HeatTransfer, TextAlignEnum.LeftCenter, 7, 6)
                                Case 0
                                    TXT_FluidVelocity_PipeDepth.Text = ""
                                    GRD_HeatTransfer.TextMatrix(eventArgs.Row, 6) = ""
                                    .TextMatrix(eventArgs.Row, 6) = ""
                                    SetGridCellAlignment(GRD_HeatTransfer, TextAlignEnum.RightCenter, 7, 6)
                            End Select
                            SetupExternalConvection()
                    End Select
                ' Editing a value in column 3 refreshes the thickness only when that row's source
                ' in column 2 is Database.
                Case 3
                    Select Case eventArgs.Row
                        Case 2
                            If KSourceIndex(.TextMatrix(eventArgs.Row, 2)) = Database Then
                                SetThicknessInGrid(eventArgs.Row)
                            End If
                        Case 3, 4, 5, 6
                            If KSourceIndex(.TextMatrix(eventArgs.Row, 2)) = Database Then
                                SetThicknessInGrid(eventArgs.Row)
                            End If
                    End Select

                Case 4
                    Select Case eventArgs.Row
                        Case 1
                            UpdateHTGridThickness() 'All rows are updated because HTSink may have changed
                    End Select

                ' Changing the external convection model in column 6 reruns the external
                ' convection setup.
                Case 6
                    Select Case eventArgs.Row
                        Case 7
                            SetupExternalConvection()
                    End Select

            End Select
        End With

        ' Back colours are reapplied, and the highlight is toggled twice after every change that
        ' passes the early exit, whether HighlightOn is set or not.
        SetGridBackColors()
        ToggleHighlightTwice()
    End Sub

#End Region

End Class
