' Sets up and runs the heat transfer tab of the pipe editor. ConfigureHeatTransferTab takes a heat
' transfer model number and shows, hides, enables, relabels and moves the tab's controls. It also
' loads the matching unit lists and rebuilds the resistance grid when needed. Edits in
' GRD_HeatTransfer then pass through BeforeEdit, ValidateEdit and AfterEdit. BeforeEdit records
' the cell in HTEditorRow and HTEditorCol, cancels locked cells and builds a drop-down list from
' the selected material, size and type and the custom insulation count; ValidateEdit rejects
' entries that are not numbers or not positive; AfterEdit clears the focus fields and recolours
' the grid. Option Compare Text makes string tests here, such as those for "Buried Pipe" and "User
' Specified", ignore case.
Option Compare Text
Option Strict Off
Option Explicit On
Imports DevExpress.XtraCharts
Imports C1.Win.C1FlexGrid
Imports DevExpress.XtraEditors
Imports DevExpress.XtraSpreadsheet

Partial Friend Class PipeForm
    Inherits System.Windows.Forms.Form
    'Pipe Editor parameters

    Private Sub ConfigureHeatTransferTab(ByRef HeatTransferModel As Integer)
        ' Models 0 to 7 each get their own layout in the Select below. Model 6 also shows the
        ' tracing frame at a fixed Top of 91, and every other value hides it. A value outside 0 to
        ' 7 matches no Case, so only the tracing frame is hidden and ToggleHighlightTwice still
        ' runs.
        If HeatTransferModel = 6 Then
            If FormPipeObj.TraceType = TraceTypeEnum.PowerAndNumberTurns Then
                OPT_TracingPowerTurns.Checked = True
            Else
                OPT_TracingFlux.Checked = True
            End If
            FRM_Tracing.Top = 91
            FRM_Tracing.Visible = True
            ' Setting Checked raises CheckedChanged only when the state actually changes. The
            ' handler is therefore called directly, so the tracing options are laid out even when
            ' the right option was already checked.
            OPT_TracingFlux_CheckedChanged(Me, Nothing)
        Else
            FRM_Tracing.Visible = False
        End If
        Select Case HeatTransferModel
            ' With no heat transfer, every input is emptied and hidden. The insulation frame moves
            ' up to sit 28 below the model combo. Clearing both the air and water options leaves
            ' the ambient fluid choice unset.
            Case 0 ' None
                LBL_Resistance.Enabled = False
                CMB_ResistanceGeometry.Enabled = False
                LBL_NumInsulations.Enabled = False
                CMB_NumInsulations.Enabled = False
                BTN_LoadDefaultheatTransferData.Enabled = False
                CMB_TAmbUnits.Enabled = False
                GRD_HeatTransfer.Visible = False
                TXT_TAmb.Text = ""
                TXT_HeatFlux.Text = ""
                TXT_FluidVelocity_PipeDepth.Text = ""
                LBL_HeatFlux.Visible = False
                TXT_HeatFlux.Visible = False
                CMB_HeatFluxUnits.Visible = False
                FRM_Insulation.Visible = True
                FRM_Insulation.Top = CMB_HeatTransferModel.Top + 28
                LBL_AmbientTemperature.Visible = False
                TXT_TAmb.Visible = False
                CMB_TAmbUnits.Visible = False
                LBL_Resistance.Visible = False
                CMB_ResistanceGeometry.Visible = False
                LBL_NumInsulations.Visible = False
                CMB_NumInsulations.Visible = False
                BTN_LoadDefaultheatTransferData.Visible = False
                FRM_AmbientConditions.Visible = False
                OPT_Air.Checked = False
                OPT_Water.Checked = False
            ' The heat flux row is reused here for a fluid temperature, so its units combo gets
            ' temperature units rather than flux units. The layout stacks down from the model
            ' combo: with that combo at Top 10, the units combo and text box sit at 35, the label
            ' at 40 to line up its text, and the insulation frame at 63.
            Case 1
                TXT_TAmb.Text = ""
                TXT_HeatFlux.Text = ""
                TXT_FluidVelocity_PipeDepth.Text = ""
                Call Load_Temperature_Units(CMB_HeatFluxUnits)
                LBL_Resistance.Enabled = False
                CMB_ResistanceGeometry.Enabled = False
                LBL_NumInsulations.Enabled = False
                CMB_NumInsulations.Enabled = False
                BTN_LoadDefaultheatTransferData.Enabled = False
                CMB_TAmbUnits.Enabled = True
                GRD_HeatTransfer.Visible = False
                LBL_HeatFlux.Text = "Fluid Temperature:"
                LBL_HeatFlux.Enabled = True
                LBL_HeatFlux.Visible = True
                TXT_HeatFlux.Enabled = True
                TXT_HeatFlux.Visible = True
                CMB_HeatFluxUnits.Visible = True
                CMB_HeatFluxUnits.Enabled = True
                CMB_HeatFluxUnits.Top = CMB_HeatTransferModel.Top + 25
                TXT_HeatFlux.Top = CMB_HeatFluxUnits.Top
                LBL_HeatFlux.Top = CMB_HeatFluxUnits.Top + 5
                FRM_Insulation.Visible = True
                FRM_Insulation.Top = TXT_HeatFlux.Top + 28
                LBL_Resistance.Visible = False
                CMB_ResistanceGeometry.Visible = False
                LBL_NumInsulations.Visible = False
                CMB_NumInsulations.Visible = False
                BTN_LoadDefaultheatTransferData.Visible = False
                FRM_AmbientConditions.Visible = False
                OPT_Air.Checked = False
                OPT_Water.Checked = False
                With TXT_HeatFlux
                    If .Enabled = True And .Visible = True Then .Focus()
                End With
            ' Same layout as case 1, except the row holds an external heat flux and its combo gets
            ' heat flux units.
            Case 3 ' External Heat Flux
                TXT_TAmb.Text = ""
                TXT_HeatFlux.Text = ""
                TXT_FluidVelocity_PipeDepth.Text = ""
                Call Load_HeatFlux_Units(CMB_HeatFluxUnits)
                LBL_Resistance.Enabled = False
                CMB_ResistanceGeometry.Enabled = False
                LBL_NumInsulations.Enabled = False
                CMB_NumInsulations.Enabled = False
                BTN_LoadDefaultheatTransferData.Enabled = False
                GRD_HeatTransfer.Visible = False
                LBL_HeatFlux.Text = "External Heat Flux:"
                LBL_HeatFlux.Enabled = True
                LBL_HeatFlux.Visible = True
                TXT_HeatFlux.Enabled = True
                TXT_HeatFlux.Visible = True
                CMB_HeatFluxUnits.Visible = True
                CMB_HeatFluxUnits.Enabled = True
                CMB_HeatFluxUnits.Top = CMB_HeatTransferModel.Top + 25
                TXT_HeatFlux.Top = CMB_HeatFluxUnits.Top
                LBL_HeatFlux.Top = CMB_HeatFluxUnits.Top + 5
                FRM_Insulation.Visible = True
                FRM_Insulation.Top = TXT_HeatFlux.Top + 28
                LBL_Resistance.Visible = False
                CMB_ResistanceGeometry.Visible = False
                LBL_NumInsulations.Visible = False
                CMB_NumInsulations.Visible = False
                BTN_LoadDefaultheatTransferData.Visible = False
                FRM_AmbientConditions.Visible = False
                OPT_Air.Checked = False
                OPT_Water.Checked = False
                With TXT_HeatFlux
                    If .Enabled = True And .Visible = True Then .Focus()
                End With
            ' Same layout again, with heat rate units. The three single-value cases differ only in
            ' label text and unit list, so a layout change must be made in all three.
            Case 4 ' External Heat Rate
                TXT_TAmb.Text = ""
                TXT_HeatFlux.Text = ""
                TXT_FluidVelocity_PipeDepth.Text = ""
                Call Load_HeatRate_Units(CMB_HeatFluxUnits)
                LBL_Resistance.Enabled = False
                CMB_ResistanceGeometry.Enabled = False
                LBL_NumInsulations.Enabled = False
                CMB_NumInsulations.Enabled = False
                BTN_LoadDefaultheatTransferData.Enabled = False
                GRD_HeatTransfer.Visible = False
                LBL_HeatFlux.Text = "External Heat Rate:"
                LBL_HeatFlux.Enabled = True
                LBL_HeatFlux.Visible = True
                TXT_HeatFlux.Enabled = True
                TXT_HeatFlux.Visible = True
                CMB_HeatFluxUnits.Visible = True
                CMB_HeatFluxUnits.Enabled = True
                CMB_HeatFluxUnits.Top = CMB_HeatTransferModel.Top + 25
                TXT_HeatFlux.Top = CMB_HeatFluxUnits.Top
                LBL_HeatFlux.Top = CMB_HeatFluxUnits.Top + 5
                FRM_Insulation.Visible = True
                FRM_Insulation.Top = TXT_HeatFlux.Top + 28
                LBL_Resistance.Visible = False
                CMB_ResistanceGeometry.Visible = False
                LBL_NumInsulations.Visible = False
                CMB_NumInsulations.Visible = False
                BTN_LoadDefaultheatTransferData.Visible = False
                FRM_AmbientConditions.Visible = False
                OPT_Air.Checked = False
                OPT_Water.Checked = False
                With TXT_HeatFlux
                    If .Enabled = True And .Visible = True Then .Focus()
                End With
            ' These models share the resistance grid and the ambient conditions frame, which is
            ' 125 tall so the ambient fluid frame fits. The If chain further down then adjusts
            ' only the heat flux row for each model.
            Case 2, 5, 6
                LBL_Resistance.Enabled = True
                CMB_ResistanceGeometry.Enabled = True
                LBL_NumInsulations.Enabled = True
                CMB_NumInsulations.Enabled = True
                BTN_LoadDefaultheatTransferData.Enabled = True
                CMB_TAmbUnits.Enabled = True
                FRM_AmbientConditions.Height = 125
                FRM_AmbientFluid.Visible = True
                GRD_HeatTransfer.Visible = True
                LoadFlag = True
                ' Ambient temperature and fluid velocity are kept when LastHTModelType was also 2,
                ' 5 or 6, so switching among these models keeps what was typed. Coming from any
                ' other model clears them, and the heat flux text is always cleared.
                If LastHTModelType <> 2 And LastHTModelType <> 5 And LastHTModelType <> 6 Then
                    TXT_TAmb.Text = ""
                    TXT_FluidVelocity_PipeDepth.Text = ""
                End If
                TXT_HeatFlux.Text = ""
                Call Load_Temperature_Units(CMB_TAmbUnits)
                LoadFlag = False
                LoadResistanceTypes()
                TXT_TAmb.Enabled = True
                LBL_AmbientTemperature.Text = "Temperature:"
                LBL_AmbientTemperature.Enabled = True
                LBL_AmbientTemperature.Visible = True
                TXT_TAmb.Visible = True
                CMB_TAmbUnits.Visible = True
                LBL_Resistance.Visible = True
                CMB_ResistanceGeometry.Visible = True
                LBL_NumInsulations.Visible = True
                CMB_NumInsulations.Visible = True
                BTN_LoadDefaultheatTransferData.Visible = True
                FRM_Insulation.Visible = False
                FRM_AmbientConditions.Visible = True
                If HeatTransferModel = 2 Then
                    LBL_HeatFlux.Visible = False
                    TXT_HeatFlux.Visible = False
                    CMB_HeatFluxUnits.Visible = False
                    TXT_HeatFlux.Enabled = False
                    CMB_HeatFluxUnits.Enabled = False
                ElseIf HeatTransferModel = 5 Then
                    ' Model 5 puts the heat flux row at a fixed Top of 91, the same position the
                    ' tracing frame takes for model 6. The text box sits 1 below the combo and the
                    ' label 5 below.
                    CMB_HeatFluxUnits.Top = 91
                    TXT_HeatFlux.Top = CMB_HeatFluxUnits.Top + 1
                    LBL_HeatFlux.Top = CMB_HeatFluxUnits.Top + 5
                    LBL_HeatFlux.Text = "External Heat Flux:"
                    TXT_HeatFlux.Visible = True
                    CMB_HeatFluxUnits.Visible = True
                    LBL_HeatFlux.Visible = True
                    TXT_HeatFlux.Enabled = True
                    CMB_HeatFluxUnits.Enabled = True
                    Call Load_HeatFlux_Units(CMB_HeatFluxUnits)
                ElseIf HeatTransferModel = 6 Then
                    LBL_HeatFlux.Visible = False
                    TXT_HeatFlux.Visible = False
                    TXT_HeatFlux.Enabled = False
                    CMB_HeatFluxUnits.Visible = False
                    CMB_HeatFluxUnits.Enabled = False
                End If
                ' And binds tighter than Or, so this reads as three pairs: a move between any two
                ' of models 2, 5 and 6 keeps the current grid. For example, selected value 2 with
                ' LastHTModelType 5 skips SetupHeatTransferGrid, while 2 after 0 rebuilds it.
                ' Repeating the same model, such as 2 after 2, also rebuilds.
                If CMB_HeatTransferModel.AFTListSelectedValue = 2 And (LastHTModelType = 5 Or LastHTModelType = 6) Or
                    CMB_HeatTransferModel.AFTListSelectedValue = 5 And (LastHTModelType = 2 Or LastHTModelType = 6) Or
                    CMB_HeatTransferModel.AFTListSelectedValue = 6 And (LastHTModelType = 5 Or LastHTModelType = 2) Then
                    'skip these configurations
                Else
                    SetupHeatTransferGrid()
                End If
                ' Velocity units go into the combo shared by fluid velocity and pipe depth, which
                ' case 7 refills with length units.
                Call Load_Velocity_Units(CMB_FluidVelocity_PipeDepthUnits)
                With FormPipeObj.HTResistance(6)
                    ' Entry 6 of HTResistance decides whether the ambient fluid inputs apply.
                    ' Velocity and the air/water frame are enabled only with
                    ' ConductivitySourceType 1 and a zero ConvectionCoeff, and air is chosen when
                    ' neither option is checked. Otherwise both options are cleared and the inputs
                    ' are disabled.
                    If .ConductivitySourceType = 1 And .ConvectionCoeff = 0 Then
                        LBL_FluidVelocity_PipeDepth.Enabled = True
                        TXT_FluidVelocity_PipeDepth.Enabled = True
                        CMB_FluidVelocity_PipeDepthUnits.Enabled = True
                        FRM_AmbientFluid.Enabled = True
                        If OPT_Air.Checked = False And OPT_Water.Checked = False Then
                            OPT_Air.Checked = True
                        End If
                    Else
                        LBL_FluidVelocity_PipeDepth.Enabled = False
                        TXT_FluidVelocity_PipeDepth.Enabled = False
                        CMB_FluidVelocity_PipeDepthUnits.Enabled = False
                        OPT_Air.Checked = False
                        OPT_Water.Checked = False
                        FRM_AmbientFluid.Enabled = False
                    End If
                End With
                With TXT_TAmb
                    If .Enabled = True And .Visible = True Then .Focus()
                End With
            ' The buried pipe layout shrinks the ambient frame to 81 and hides the fluid frame. It
            ' then reuses the ambient temperature row for the soil surface and the velocity row
            ' for burial depth, with length units. Unlike models 2, 5 and 6, it always clears both
            ' values and always rebuilds the grid.
            Case 7
                LBL_Resistance.Enabled = True
                CMB_ResistanceGeometry.Enabled = True
                LBL_NumInsulations.Enabled = True
                CMB_NumInsulations.Enabled = True
                BTN_LoadDefaultheatTransferData.Enabled = True
                CMB_TAmbUnits.Enabled = True
                FRM_AmbientConditions.Height = 81
                FRM_AmbientFluid.Visible = False
                GRD_HeatTransfer.Visible = True
                LoadFlag = True
                TXT_HeatFlux.Text = ""
                LoadFlag = False
                LoadResistanceTypes()
                LBL_AmbientTemperature.Text = "Soil Surface Temperature:"
                LBL_AmbientTemperature.Enabled = True
                LBL_AmbientTemperature.Visible = True
                TXT_TAmb.Text = ""
                TXT_TAmb.Enabled = True
                TXT_TAmb.Visible = True
                Call Load_Temperature_Units(CMB_TAmbUnits)
                CMB_TAmbUnits.Enabled = True
                CMB_TAmbUnits.Visible = True
                LBL_FluidVelocity_PipeDepth.Text = "Buried Pipe Depth:"
                LBL_FluidVelocity_PipeDepth.Enabled = True
                LBL_FluidVelocity_PipeDepth.Visible = True
                TXT_FluidVelocity_PipeDepth.Text = ""
                TXT_FluidVelocity_PipeDepth.Enabled = True
                TXT_FluidVelocity_PipeDepth.Visible = True
                Call Load_Length_Units(CMB_FluidVelocity_PipeDepthUnits)
                CMB_FluidVelocity_PipeDepthUnits.Visible = True
                CMB_FluidVelocity_PipeDepthUnits.Enabled = True
                LBL_Resistance.Visible = True
                CMB_ResistanceGeometry.Visible = True
                LBL_NumInsulations.Visible = True
                CMB_NumInsulations.Visible = True
                BTN_LoadDefaultheatTransferData.Visible = True
                FRM_Insulation.Visible = False
                LBL_HeatFlux.Visible = False
                TXT_HeatFlux.Visible = False
                CMB_HeatFluxUnits.Visible = False
                FRM_AmbientConditions.Visible = True
                ' Row 7 is the external convection row and column 6 holds its value. For a buried
                ' pipe, column 2 of that row offers only IntConvSourceText(0), so any earlier
                ' value is blanked before the rebuild.
                GRD_HeatTransfer.set_TextMatrix(7, 6, "")
                SetupHeatTransferGrid()
                With TXT_TAmb
                    If .Enabled = True And .Visible = True Then .Focus()
                End With
        End Select
        ToggleHighlightTwice()
    End Sub
    ''' <summary>
    ''' Runs once a cell edit is committed. The focus fields set during editing are reset to 0, and
    ''' SetGridBackColors repaints the cells so colour changes caused by the new value show at once.
    ''' </summary>
    Private Sub GRD_HeatTransfer_AfterEdit(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_HeatTransfer.AfterEdit
        ' When EXE_Mode is True, runtime errors in this handler are skipped and execution resumes
        ' at the next statement; otherwise they are raised as usual. The routines below open with
        ' the same guard.
        If EXE_Mode = True Then On Error Resume Next
        RowOnFocusHT = 0
        ColOnFocusHT = 0
        SetGridBackColors()
    End Sub
    ''' <summary>
    ''' Prepares the editor for the cell about to be edited. It stores the cell in HTEditorRow and
    ''' HTEditorCol and cancels edits to locked cells. It then sets ComboList so the grid shows a
    ''' drop-down of the allowed choices, or a plain text box when ComboList stays empty.
    ''' </summary>
    Private Sub GRD_HeatTransfer_BeforeEdit(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_HeatTransfer.BeforeEdit
        If EXE_Mode = True Then On Error Resume Next
        ' Clearing first stops the previous cell's list from carrying over to a cell that should
        ' be typed into.
        GRD_HeatTransfer.ComboList = ""
        Dim PipeMaterialIndex As Integer
        Dim SizeIndex As Integer
        Dim TypeIndex As Integer
        Dim IsInsulationExist As Boolean
        Dim IsWallThickness As Boolean
        Dim IsWallThicknessUnitExist As Boolean
        Dim IsInsulation As Boolean
        Dim comboList As String = "|"

        HTEditorCol = eventArgs.Col
        HTEditorRow = eventArgs.Row
        ' Column 1 skips the list logic entirely: row 1 is blocked and its other rows edit as
        ' plain text.
        If HTEditorCol = 1 Then
            ColOnFocusHT = 0
            RowOnFocusHT = 0
            If HTEditorRow = 1 Then eventArgs.Cancel = True
            Exit Sub
        End If
        ' CellEditable has the final say on every other cell. A refusal cancels the edit and also
        ' clears the focus fields.
        If CellEditable(HTEditorRow, HTEditorCol) = False Then
            ColOnFocusHT = 0
            RowOnFocusHT = 0
            eventArgs.Cancel = True
            Exit Sub
        End If

        ' A missing size or type selection becomes -1. The insulation checks below index into the
        ' material list only when TypeIndex is above 0.
        PipeMaterialIndex = CMB_Material.AFTListSelectedValue
        If CMB_Size.SelectedItem Is Nothing Then
            SizeIndex = -1
        Else : SizeIndex = CMB_Size.AFTListSelectedValue
        End If
        If CMB_Type.SelectedItem Is Nothing Then
            TypeIndex = -1
        Else : TypeIndex = CMB_Type.AFTListSelectedValue
        End If
        If PipeMaterialIndex > 0 Then
            ' DataExists(1) on the selected material decides whether the thickness row can offer
            ' Me(1) as well as Me(0).
            IsWallThickness = PipeMaterialList(PipeMaterialIndex).DataExists(1)
        Else
            IsWallThickness = False
        End If
        If TypeIndex > 0 Then
            ' Pipe-type insulation counts as present when NumInsulationDataSets(-1, -1) is above
            ' 0.
            If PipeMaterialList(PipeMaterialIndex).PipeSize(SizeIndex).PipeType(TypeIndex).NumInsulationDataSets(-1, -1) > 0 Then
                IsInsulationExist = True
            Else
                IsInsulationExist = False
            End If
        Else
            IsInsulationExist = False
        End If
        If NumCustomInsulations > 0 Then
            IsInsulation = True
        Else ' are there any custom insulations available
            IsInsulation = False
        End If
        If TypeIndex > 0 Then
            IsWallThicknessUnitExist = CommonStrings.UnitsExist(PipeMaterialList(PipeMaterialIndex).PipeSize(SizeIndex).PipeType(TypeIndex).WallThicknessUnits)
        End If
        With GRD_HeatTransfer
            Select Case HTEditorCol
                Case 2 'HT Condition
                    Select Case HTEditorRow
                        Case 1 'Description
                            'do not enter this column
                        Case 2 'internal convection
                            .ComboList = IntConvSourceText(1) & comboList & IntConvSourceText(0)
                        Case 3 'thickness
                            If IsWallThickness Then
                                .ComboList = Me(1) & comboList & Me(0)
                            Else
                                .ComboList = Me(0)
                            End If
                        Case 4, 5, 6 'Resistance fields
                            ' The list grows with what is available. Pipe-type and custom
                            ' insulations together give Me(2)|Me(1)|Me(0); just one of them gives
                            ' its entry plus Me(0); neither leaves only Me(0). So Me(0) is offered
                            ' in every branch.
                            If IsInsulationExist And IsInsulation Then
                                .ComboList = Me(2) & comboList & Me(1) & comboList & Me(0)
                            ElseIf IsInsulationExist Then
                                .ComboList = Me(1) & comboList & Me(0)
                            ElseIf IsInsulation Then
                                .ComboList = Me(2) & comboList & Me(0)
                            Else
                                .ComboList = Me(0)
                            End If
                        Case 7 'External Convection
                            ' A resistance geometry value of 1, or a model combo reading Buried
                            ' Pipe in any letter case, limits external convection to
                            ' IntConvSourceText(0).
                            If CMB_ResistanceGeometry.AFTListSelectedValue = 1 Then
                                .ComboList = IntConvSourceText(0)
                            ElseIf CMB_HeatTransferModel.Text = "Buried Pipe" Then
                                .ComboList = IntConvSourceText(0)
                            Else
                                .ComboList = IntConvSourceText(1) & comboList & IntConvSourceText(0)
                            End If
                    End Select
                Case 3 'Temperature, Heat Flux etc.
                    Select Case HTEditorRow
                        Case 1 'Units
                            ' The grid's ComboList property is passed ByRef, so it is copied in,
                            ' rebuilt and written back when the call returns. Under Option Strict
                            ' Off, the integer family number converts to the String parameter.
                            LoadUnitsInGrid(.ComboList, 15)
                        Case 4, 5, 6 'conductivity
                            ' KSourceIndex maps column 2's text to the list to offer. 1 lists the
                            ' pipe type's insulations and 2 the custom ones. 0 or any other value
                            ' leaves ComboList empty, so a conductivity value is typed in.
                            Select Case KSourceIndex(.get_TextMatrix(eventArgs.Row, HTEditorCol - 1))
                                Case 0
                                Case 1
                                    .ComboList = PipeMaterialList(PipeMaterialIndex).PipeSize(SizeIndex).PipeType(TypeIndex).InsulationComboString()
                                Case 2
                                    .ComboList = GetInsulationComboString()
                                Case Else
                            End Select
                        Case 7
                    End Select
                Case 4 'Units
                    Select Case HTEditorRow
                        Case 1
                            LoadUnitsInGrid(.ComboList, 10)
                        Case 7
                    End Select
                Case 5
                Case 6 'Units
                    Select Case HTEditorRow
                        Case 1 'AbsoluteRoughness
                            LoadUnitsInGrid(.ComboList, 17)
                        Case 2 'Internal Convection Index
                            ' The source chosen in column 2 of the same row picks the list. Only
                            ' source index 1 gets the internal convection choices; otherwise
                            ' ComboList stays empty.
                            Select Case IntConvSourceIndex(.get_TextMatrix(HTEditorRow, 2))
                                Case 1
                                    .ComboList = GetInternalConvectionComboString()
                                Case Else
                            End Select
                        Case 7
                            ' For external convection, source 0 forces plain text and source 1
                            ' lists the external convection choices. SetupExternalConvection then
                            ' runs each time this cell starts an edit.
                            Select Case IntConvSourceIndex(.get_TextMatrix(HTEditorRow, 2))
                                Case 0
                                    .ComboList = ""
                                Case 1 'User specified
                                    .ComboList = GetExternalConvectionComboString()
                            End Select
                            SetupExternalConvection()
                        Case Else
                    End Select
            End Select
        End With
    End Sub
    ''' <summary>
    ''' Builds a pipe-separated list of the active units in one unit family into ComboList. The list
    ''' is cleared first, then each unit whose Status is 1 is appended with a trailing "|", so two
    ''' active units A and B give "A|B|". A family number above 43 leaves the list empty.
    ''' </summary>
    Private Sub LoadUnitsInGrid(ByRef ComboList As String, ByVal UnitType As String)
        If EXE_Mode = True Then On Error Resume Next
        Dim VelocityUnitIndex As Integer
        ComboList = ""
        Dim NumUnits As Integer
        Dim BlankRow As String = "|"
        ' UnitType arrives as text and is converted with CDbl for the range check and CInt for
        ' indexing. A non-numeric value therefore raises an error, which the EXE_Mode guard may
        ' skip.
        If CDbl(UnitType) <= 43 Then
            NumUnits = UNITS.UnitFamily(CInt(UnitType)).NumUnits
            With UNITS.UnitFamily(CInt(UnitType))
                ' Units are numbered from 1 to NumUnits, and inactive ones are left out of the
                ' list.
                For VelocityUnitIndex = 1 To NumUnits
                    If .UnitType(VelocityUnitIndex).Status = 1 Then ComboList = ComboList & .UnitType(VelocityUnitIndex).Name & BlankRow
                Next
            End With
        End If
    End Sub

    ''' <summary>
    ''' Fits the grid's height to its content without going above the height it had on entry.
    ''' </summary>
    Private Sub SizeGrid()
        If EXE_Mode = True Then On Error Resume Next
        Dim I As Integer
        Dim J As Integer
        Dim Controlheight As Single
        Dim ControlWidth As Single
        Dim GridWidth, GridHeight As Single
        Dim GraphicAdj As Single
        GraphicAdj = 315
        With GRD_HeatTransfer
            ControlWidth = .Width
            Controlheight = .Height
            GridWidth = .get_ColWidth(0)
            For J = 1 To .Cols - 1
                GridWidth = GridWidth + .get_ColWidth(J)
            Next
            If .Width > ControlWidth Then .Width = ControlWidth
            ' The new height is row 0 plus every visible row, plus 315. For example, a 300 header
            ' and three visible rows of 250 give 1050 + 315 = 1365. A grid 1200 tall on entry
            ' stays at 1200, while one 2000 tall shrinks to 1365.
            GridHeight = .get_RowHeight(0)
            For I = 1 To .Rows - 1
                If .get_RowHidden(I) = False Then GridHeight = GridHeight + .get_RowHeight(I)
            Next
            .Height = GridHeight + GraphicAdj
            If .Height > Controlheight Then .Height = Controlheight
        End With
    End Sub
    ''' <summary>
    ''' Checks a typed value before the grid accepts it. For a bad value it shows a message and sets
    ''' Cancel, so the entry is not committed.
    ''' </summary>
    Private Sub GRD_HeatTransfer_ValidateEdit(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_HeatTransfer.ValidateEdit
        If EXE_Mode = True Then On Error Resume Next
        Dim msg As String = "Error validating data."
        Dim ShowMsg As Boolean = False
        Dim ShowMsg0 As Boolean = False
        With GRD_HeatTransfer
            ' An empty entry, and anything in row 1, is accepted without checks.
            If String.IsNullOrEmpty(.EditText) = True Then Exit Sub
            If eventArgs.Row = 1 Then Exit Sub
            Select Case eventArgs.Col
                Case 3 'Temperature, heatflux etc row
                    ' Column 3 is checked only when KSourceIndex maps column 2's text to 0. This
                    ' matches BeforeEdit, which builds no list for source 0 in rows 4 to 6.
                    If KSourceIndex(.get_TextMatrix(eventArgs.Row, 2)) = 0 Then
                        If IsNumeric(.EditText) = False Then
                            ShowMsg = True
                        Else
                            ' Every numeric check follows the same rule: text that is not a number
                            ' fails first, then anything at or below zero. So "0" and "-2" both
                            ' fail, while "0.5" passes.
                            If CommonNumbers.CSingle(.EditText, False, False) <= 0 Then
                                ShowMsg0 = True
                            End If
                        End If
                    End If
                Case 4 'Thickness
                    If IsNumeric(.EditText) = False Then
                        ShowMsg = True
                    Else
                        If CommonNumbers.CSingle(.EditText, False, False) <= 0 Then
                            ShowMsg0 = True
                        End If
                    End If
                Case 5 'Resistance
                    If IsNumeric(.EditText) = False Then
                        ShowMsg = True
                    Else
                        If CommonNumbers.CSingle(.EditText, False, False) <= 0 Then
                            ShowMsg0 = True
                        End If
                    End If
                Case 6 'External convection
                    ' Column 6 is checked only when column 2 reads User Specified, compared
                    ' without regard to case under Option Compare Text.
                    If .get_TextMatrix(eventArgs.Row, 2) = "User Specified" Then
                        If IsNumeric(.EditText) = False Then
                            ShowMsg = True
                        Else
                            If CommonNumbers.CSingle(.EditText, False, False) <= 0 Then
                                ShowMsg0 = True
                            End If
                        End If
                    End If
            End Select
        End With
        ' The zero test runs only on numeric text, so at most one flag is set. For example, "abc"
        ' gets the real-number message and "-2" gets the greater-than-zero message.
        If ShowMsg = True Or ShowMsg0 = True Then
            If ShowMsg = True Then
                msg = "Only real numbers allowed in this field."
            ElseIf ShowMsg0 = True Then
                msg = "Value must be greater than zero."
            End If
            Call COMMON.ShowMessage(msg, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation, Me, -1, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
            eventArgs.Cancel = True
        End If
    End Sub
End Class
