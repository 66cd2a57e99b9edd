' Copies a pipe object's data into the pipe window's boxes, lists and heat transfer grid, and
' copies it back again. Each Load method pairs with a Transfer method: numbers go out through
' ToSTR and come back through CSingle, and list entries are matched by their stored text. A value
' stored with "None" units, or a box left empty, shows blank on load, and the transfer then leaves
' the pipe's value unchanged. In the heat transfer grid, rows 2 to 7 are tied to HTResistance(Row
' - 1). Rows 4 to 6 carry RowData -1 for internal layers, which SetVisibleHTGridRows reads once
' the grid is filled.
Option Strict Off
Option Explicit On

' Members of PipeForm that its pieces call.
Partial Friend Class PipeForm

    ''' <summary>
    ''' Moves the pipe's material/size/type and friction data into the window's boxes: the mirror
    ''' of TransferMSTandFrictionData. LoadMSTData plays the part of TransferMSTData. The callers
    ''' pass 0 (window load) or 2 (after a geometry change or the default friction data button);
    ''' LoadMode is taken and not used.
    ''' </summary>
    Private Sub LoadMSTandFrictionData(ByRef LocalPipeObj As CPipe, Optional ByRef LoadMSTData As Boolean = False, Optional ByVal LoadMode As Integer = 0)
        ' In EXE_Mode, any statement that raises an error is skipped, as in the transfer.
        If EXE_Mode Then On Error Resume Next

        Dim ItemFound As Boolean

        With LocalPipeObj
            ' With LoadMSTData left False, only the database option and the roughness fields below
            ' are loaded, the same split the transfer makes with TransferMSTData.
            If LoadMSTData = True Then
                ' A user specified material and the geometry are chosen first: their handlers clear the boxes below.
                If .Material = "None" Then ItemFound = Change_ComboBox_ListIndex(CMB_Material, "(User Specified)", False, False, False)
                CMB_Geometry.AFTListSetSelectedItem(.Geometry, True)

                ' The transfer reads this box back with CommonNumbers.CSingle, so diameter, wall
                ' thickness, modulus and Poisson ratio all round-trip through ToSTR and CSingle.
                TXT_InnerDiameter.Text = ToSTR(.ID)
                ' No branch reads ItemFound, so whatever this call returns, the remaining fields
                ' are still loaded.
                ItemFound = Change_ComboBox_ListIndex(CMB_InnerDiameterUnits, .IDUnits, False, False, False)

                TXT_WallThickness.Text = ToSTR(.WallThickness)
                ItemFound = Change_ComboBox_ListIndex(CMB_WallThicknessUnits, .WallThicknessUnits, False, False, False)

                TXT_ModulusElasticity.Text = ToSTR(.ModulusElasticity)
                ItemFound = Change_ComboBox_ListIndex(CMB_ModulusElasticityUnits, .ModulusElasticityUnits, False, False, False)

                ' The Poisson ratio has no unit list on either side of the round trip.
                TXT_PoissonRatio.Text = ToSTR(.PoissonRatio)

                ' "None" is what the transfer stores for an empty or user specified entry.
                If .Material <> "None" Then
                    ' Coming after the geometry, this selection is not undone by the geometry
                    ' handler; a "None" material was already handled by choosing "(User
                    ' Specified)".
                    ItemFound = Change_ComboBox_ListIndex(CMB_Material, .Material, False, False, False)
                End If
                ' A stored "None" leaves the size and type lists as the earlier handlers left
                ' them.
                If .Size <> "None" Then
                    ItemFound = Change_ComboBox_ListIndex(CMB_Size, .Size, False, False, False)
                End If
                If .MaterialType <> "None" Then
                    ItemFound = Change_ComboBox_ListIndex(CMB_Type, .MaterialType, False, False, False)
                End If

                ' The transfer stores "None" units for an empty dimension box.
                If .NonCylinderDimension1Units <> "None" Then
                    ' The value is shown only with real units, so stored placeholders never
                    ' appear: geometry 0 stores -1 with "None" units, and geometry 3 stores 0 with
                    ' "None" for the second dimension, and both come back as blank boxes.
                    TXT_NonCylinder1.Text = ToSTR(.NonCylinderDimension1)
                    ItemFound = Change_ComboBox_ListIndex(CMB_NonCylinder1Units, .NonCylinderDimension1Units, False, False, False)
                Else
                    ' A blank box for geometries 1, 2 and 4 is stored again as 0 with "None", so
                    ' blank survives a load and transfer unchanged.
                    TXT_NonCylinder1.Text = ""
                End If
                If .NonCylinderDimension2Units <> "None" Then
                    TXT_NonCylinder2.Text = ToSTR(.NonCylinderDimension2)
                    ItemFound = Change_ComboBox_ListIndex(CMB_NonCylinder2Units, .NonCylinderDimension2Units, False, False, False)
                Else
                    TXT_NonCylinder2.Text = ""
                End If
            End If

            ' The transfer keeps a database name only with the database option on.
            If .RoughnessDB <> "None" And IsMSTSelected() Then
                ' Both conditions are evaluated, and they match the transfer's own test, so a name
                ' saved while an MST was selected is only restored if one still is.
                OPT_FrictionDatabase_Database.Checked = True
                ItemFound = Change_ComboBox_ListIndex(CMB_FrictionDatabase, .RoughnessDB, False, False, False)
            Else
                ' Without a stored database name or an MST selection, the unspecified option is
                ' chosen and the database list is not touched.
                OPT_FrictionDatabase_Unspecified.Checked = True
            End If

            ' The transfer stores the list's selected value, so the type goes back through its
            ' text; types 0 and 10 are the ones whose units the transfer keeps.
            ItemFound = Change_ComboBox_ListIndex(CMB_FrictionType, PIPEMod.GetRoughText(.RoughnessType), False, False, False)
            ' The roughness value is filled in whatever the type, even when its units are "None".
            TXT_Friction.Text = ToSTR(.Roughness)
            ' "None" units, stored for every type but 0 and 10 or for an empty friction box, leave
            ' the unit list as it was.
            If .RoughnessUnits <> "None" Then
                ItemFound = Change_ComboBox_ListIndex(CMB_FrictionUnits, .RoughnessUnits, False, False, False)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Moves the insulation (resistance row 3) into the insulation boxes: the mirror of
    ''' TransferInsulationData.
    ''' </summary>
    Private Sub LoadInsulationData(ByRef LocalPipeObj As CPipe)
        ' This is an HTResistance index: the heat transfer grid shows HTResistance(Row - 1) on
        ' grid row Row, so this resistance sits on grid row 4.
        Dim InsulationNumberRow As Integer = 3 'The row in the grid containing the Insulation Information
        Dim ItemFound As Boolean

        With LocalPipeObj
            ' The transfer stores Applied and InternalResistanceFlag as 0 or True, and CBool reads
            ' both forms.
            If Not CBool(.HTResistance(InsulationNumberRow).Applied) Then
                CMB_InsulationType.SelectedIndex = 0
            Else
                ' Only insulation type 2 sets the internal flag in the transfer, so a flagged
                ' resistance maps back to type 2 and an applied, unflagged one to type 1.
                If CBool(.HTResistance(InsulationNumberRow).InternalResistanceFlag) Then
                    CMB_InsulationType.SelectedIndex = 2
                Else
                    CMB_InsulationType.SelectedIndex = 1
                End If

                ' The transfer stores the source list's value, which is its place in the list.
                If .HTResistance(InsulationNumberRow).ConductivitySourceType >= 0 And .HTResistance(InsulationNumberRow).ConductivitySourceType < CMB_InsulationDataSource.Items.Count Then
                    CMB_InsulationDataSource.SelectedIndex = .HTResistance(InsulationNumberRow).ConductivitySourceType
                End If
                ' The conductivity value itself has no insulation box, so only the source, name
                ' and thickness are shown.
                CMB_InsulationDataName.Text = .HTResistance(InsulationNumberRow).ConductivitySourceName

                TXT_InsulationThickness.Text = ToSTR(.HTResistance(InsulationNumberRow).Thickness)
                ' ThicknessUnits belongs to the pipe, so this list shows the units shared by every
                ' resistance.
                ItemFound = Change_ComboBox_ListIndex(CMB_InsulationThicknessUnits, .ThicknessUnits, False, False, False)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Text of an entry of the insulation count list (value 0 to 9): 0 to 3 external layers, 4 to 6
    ''' one to three internal layers, 7 to 9 internal and external layers, as the count handler lays
    ''' out the grid rows for each value.
    ''' </summary>
    Private Function GetNumInsulationsText(ByVal NumInsulationsValue As Integer) As String
        ' For example, 5 gives "2 Internal" (5 - 3), and any value outside 0 to 9 gives an empty
        ' string.
        Select Case NumInsulationsValue
            Case 0
                Return "None"
            Case 1, 2, 3
                Return ToSTR(NumInsulationsValue) & " External"
            Case 4, 5, 6
                Return ToSTR(NumInsulationsValue - 3) & " Internal"
            Case 7
                Return "1 Internal, 1 External"
            Case 8
                Return "2 Internal, 1 External"
            Case 9
                Return "1 Internal, 2 External"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Fills the insulation type list: 0 none, 1 external, 2 internal (the values the insulation
    ''' transfer and the internal loss check read).
    ''' </summary>
    Private Sub LoadInsulationTypes()
        ' The values 0 to 2 are added in order, so each one equals its list position, which is why
        ' the insulation load and transfer can use SelectedIndex in place of the value.
        With CMB_InsulationType
            .BindStart()
            .AFTListAdd("None", 0)
            .AFTListAdd("External", 1)
            .AFTListAdd("Internal", 2)
            .BindEnd()
        End With
    End Sub

    ''' <summary>
    ''' Sets the cost database controls for the chosen cost option, as the junction windows do: on
    ''' only when cost is included and the cost data type is monetary. The size range set controls
    ''' follow the optimize and link options (SetOptControls).
    ''' </summary>
    Private Sub SetupCostDBAndSizeRangeSet()
        Dim CostOn As Boolean

        ' Both tests are always evaluated; with cost included but a cost data type that is not
        ' monetary, all three cost controls are still disabled.
        CostOn = (Not OPT_IncludeCost_DoNotInclude.Checked) And Optimization.CostSettings.CostDataType = Optimization.optobjCategoryEnum.optobjCatMonetary
        LBL_CostDBDesc.Enabled = CostOn
        LST_CostsInfo.Enabled = CostOn
        BTN_SetPipeCost.Enabled = CostOn

        ' The size range controls are set whatever CostOn is.
        Call SetOptControls()
    End Sub

    ''' <summary>
    ''' Moves the pipe's heat transfer data into the heat transfer tab: the model (set first, since
    ''' its handler lays out the tab and may rebuild the grid), the ambient and flux boxes that the
    ''' model shows, the tracing boxes, and the resistance grid, rows 2 to 7 holding HTResistance(1)
    ''' (fluid) to HTResistance(6) (outside). The mirror of TransferHeatTransferData.
    ''' </summary>
    Private Sub LoadHeatTransferData(ByRef LocalPipeObj As CPipe)
        Dim ItemFound As Boolean
        Dim Row As Integer

        ' In EXE_Mode a failing statement is skipped and the load continues with the next field.
        If EXE_Mode Then On Error Resume Next

        With LocalPipeObj
            ' AFTListGetIndex turns the stored model and geometry values into list positions
            ' before they are selected.
            CMB_HeatTransferModel.SelectedIndex = CMB_HeatTransferModel.AFTListGetIndex(.HeatTransferModel)
            CMB_ResistanceGeometry.SelectedIndex = CMB_ResistanceGeometry.AFTListGetIndex(.ResistanceGeometry)

            ' Clearing first means a box the chosen model does not use stays blank, and the
            ' transfer skips blank boxes, so the pipe keeps those values.
            TXT_TAmb.Text = ""
            TXT_HeatFlux.Text = ""
            TXT_FluidVelocity_PipeDepth.Text = ""
            ' Any model other than 1 to 7 leaves all three boxes blank and the grid untouched.
            Select Case .HeatTransferModel
                Case 1
                    ' The isothermal model shows its temperature on the heat flux row.
                    If UnitsExist(.AmbientTemperatureUnits) Then
                        TXT_HeatFlux.Text = ToSTR(.AmbientTemperature)
                        ItemFound = Change_ComboBox_ListIndex(CMB_HeatFluxUnits, .AmbientTemperatureUnits, False, False, False)
                    End If
                Case 3, 4
                    If UnitsExist(.U_Units) Then
                        TXT_HeatFlux.Text = ToSTR(.U)
                        ItemFound = Change_ComboBox_ListIndex(CMB_HeatFluxUnits, .U_Units, False, False, False)
                    End If
                Case 2, 5, 6, 7
                    If UnitsExist(.AmbientTemperatureUnits) Then
                        TXT_TAmb.Text = ToSTR(.AmbientTemperature)
                        ItemFound = Change_ComboBox_ListIndex(CMB_TAmbUnits, .AmbientTemperatureUnits, False, False, False)
                    End If
                    ' Model 5 uses the heat flux box for HeatFluxWithConvection; model 6 shows the
                    ' same pipe field in the tracing boxes.
                    If .HeatTransferModel = 5 And UnitsExist(.HeatFluxWithConvectionUnits) Then
                        TXT_HeatFlux.Text = ToSTR(.HeatFluxWithConvection)
                        ItemFound = Change_ComboBox_ListIndex(CMB_HeatFluxUnits, .HeatFluxWithConvectionUnits, False, False, False)
                    End If
                    If .HeatTransferModel = 7 Then
                        ' A buried pipe's depth is the outside layer's thickness.
                        If UnitsExist(.PipeSoilDepthUnits) Then
                            ' HTResistance(6) is the grid's row 7, a convection row whose
                            ' Thickness the grid loop never writes, so the depth is kept there.
                            TXT_FluidVelocity_PipeDepth.Text = ToSTR(.HTResistance(6).Thickness)
                            ItemFound = Change_ComboBox_ListIndex(CMB_FluidVelocity_PipeDepthUnits, .PipeSoilDepthUnits, False, False, False)
                        End If
                    ElseIf UnitsExist(.AmbientFluidVelocityUnits) Then
                        TXT_FluidVelocity_PipeDepth.Text = ToSTR(.AmbientFluidVelocity)
                        ItemFound = Change_ComboBox_ListIndex(CMB_FluidVelocity_PipeDepthUnits, .AmbientFluidVelocityUnits, False, False, False)
                    End If
                    ' Whether this frame is enabled depends on the layout the model handler
                    ' applied above.
                    If FRM_AmbientFluid.Enabled Then
                        ' Ambient fluid type 1 is water; every other type is the air record.
                        OPT_Water.Checked = (.AmbientFluidType = 1)
                        OPT_Air.Checked = (.AmbientFluidType <> 1)
                    End If
                    If .HeatTransferModel = 6 Then
                        ' Any trace type other than Flux is shown as power and turns, the only
                        ' other type the transfer writes.
                        If .TraceType = GlobalMod.TraceTypeEnum.Flux Then
                            OPT_TracingFlux.Checked = True
                            If UnitsExist(.HeatFluxWithConvectionUnits) Then
                                ' The flux/turns box is shared: it holds the flux in flux mode and
                                ' the turns per length in power mode.
                                TXT_TracingFluxTurns.Text = ToSTR(.HeatFluxWithConvection)
                                ItemFound = Change_ComboBox_ListIndex(CMB_TracingFluxTurns, .HeatFluxWithConvectionUnits, False, False, False)
                            End If
                        Else
                            OPT_TracingPowerTurns.Checked = True
                            If UnitsExist(.PowerPerLenUnits) Then
                                TXT_TracingPower.Text = ToSTR(.PowerPerLen)
                                ItemFound = Change_ComboBox_ListIndex(CMB_TracingPower, .PowerPerLenUnits, False, False, False)
                            End If
                            If UnitsExist(.NumTurnsPerLenUnits) Then
                                TXT_TracingFluxTurns.Text = ToSTR(.NumTurnsPerLen)
                                ItemFound = Change_ComboBox_ListIndex(CMB_TracingFluxTurns, .NumTurnsPerLenUnits, False, False, False)
                            End If
                        End If
                    End If

                    With GRD_HeatTransfer
                        ' ResistanceTypeRow + 1 is the grid's unit row, and each column's unit
                        ' cell holds the pipe-wide units for that column.
                        If UnitsExist(LocalPipeObj.ThicknessUnits) Then .TextMatrix(ResistanceTypeRow + 1, ThicknessCol) = LocalPipeObj.ThicknessUnits
                        If UnitsExist(LocalPipeObj.ConductivityUnits) Then .TextMatrix(ResistanceTypeRow + 1, ConductivityCol) = LocalPipeObj.ConductivityUnits
                        If UnitsExist(LocalPipeObj.U_Units) Then .TextMatrix(ResistanceTypeRow + 1, UCol) = LocalPipeObj.U_Units
                        ' For example, grid row 2 holds HTResistance(1), the insulation
                        ' HTResistance(3) is on row 4, and row 7 holds HTResistance(6).
                        For Row = 2 To 7
                            With LocalPipeObj.HTResistance(Row - 1)
                                If CBool(.Applied) Then
                                    GRD_HeatTransfer.Cell(CellPropertySettings.flexcpChecked, Row, ApplyCol) = CellCheckedSettings.flexChecked
                                Else
                                    GRD_HeatTransfer.Cell(CellPropertySettings.flexcpChecked, Row, ApplyCol) = CellCheckedSettings.flexUnchecked
                                End If
                                GRD_HeatTransfer.TextMatrix(Row, HTAreaRatioCol) = ToSTR(.HTAreaRatio)
                                Select Case Row
                                    Case 2, 7
                                        ' Fluid and outside rows: correlation (1) names its model in the
                                        ' convection cell, user specified (0) gives the coefficient.
                                        GRD_HeatTransfer.TextMatrix(Row, KSourceCol) = IntConvSourceText(.ConductivitySourceType)
                                        ' For correlation rows ConvectionCoeff holds a model
                                        ' index: a stored 2 shows the text for model 2, and the
                                        ' transfer turns the text back into that index.
                                        If .ConductivitySourceType = 1 Then
                                            If Row = 2 Then
                                                GRD_HeatTransfer.TextMatrix(Row, UCol) = GetInternalConvectionModelText(CInt(.ConvectionCoeff))
                                            Else
                                                GRD_HeatTransfer.TextMatrix(Row, UCol) = GetExternalConvectionModelText(CInt(.ConvectionCoeff))
                                            End If
                                        Else
                                            GRD_HeatTransfer.TextMatrix(Row, UCol) = ToSTR(.ConvectionCoeff)
                                        End If
                                        ' The row 7 conductivity is shown only for the buried
                                        ' model; And evaluates both tests.
                                        If Row = 7 And LocalPipeObj.HeatTransferModel = 7 Then GRD_HeatTransfer.TextMatrix(Row, ConductivityCol) = ToSTR(.Conductivity)
                                    Case Else
                                        ' Wall and insulation rows: a user source (0) keeps the value, the
                                        ' others the data set name.
                                        GRD_HeatTransfer.TextMatrix(Row, ThicknessCol) = ToSTR(.Thickness)
                                        ' Wall and insulation rows use KSourceText, while
                                        ' convection rows use IntConvSourceText, so each set of
                                        ' rows has its own source labels.
                                        GRD_HeatTransfer.TextMatrix(Row, KSourceCol) = KSourceText(.ConductivitySourceType)
                                        If .ConductivitySourceType = 0 Then
                                            GRD_HeatTransfer.TextMatrix(Row, ConductivityCol) = ToSTR(.Conductivity)
                                        Else
                                            GRD_HeatTransfer.TextMatrix(Row, ConductivityCol) = .ConductivitySourceName
                                        End If
                                        ' RowData -1 marks an internal layer.
                                        If Row >= 4 Then
                                            If CBool(.InternalResistanceFlag) Then
                                                GRD_HeatTransfer.RowData(Row) = -1
                                            Else
                                                GRD_HeatTransfer.RowData(Row) = 0
                                            End If
                                        End If
                                End Select
                            End With
                        Next Row
                    End With
                    ' This must come after the loop, since it reads the checks and RowData the
                    ' loop wrote; it runs only for models 2, 5, 6 and 7.
                    SetVisibleHTGridRows()
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Moves the heat transfer tab back into the pipe: the mirror of LoadHeatTransferData. Empty
    ''' boxes leave the pipe's values as they are; the caller propagates the resistances
    ''' (UpdateHTResistanceOrder) afterwards.
    ''' </summary>
    Private Sub TransferHeatTransferData(ByRef LocalPipeObj As CPipe)
        Dim Row As Integer

        If EXE_Mode Then On Error Resume Next

        With LocalPipeObj
            ' With no model selected, nothing is transferred, not even the resistance geometry.
            If CMB_HeatTransferModel.SelectedItem Is Nothing Then Exit Sub
            .HeatTransferModel = CMB_HeatTransferModel.AFTListSelectedValue
            If CMB_ResistanceGeometry.SelectedItem IsNot Nothing Then .ResistanceGeometry = CMB_ResistanceGeometry.AFTListSelectedValue

            Select Case .HeatTransferModel
                Case 1
                    If Not String.IsNullOrEmpty(TXT_HeatFlux.Text) Then
                        ' Model 1 keeps its temperature in the heat flux box, as the load placed
                        ' it.
                        .AmbientTemperature = CSingle(TXT_HeatFlux.Text, False, False)
                        .AmbientTemperatureUnits = CMB_HeatFluxUnits.Text.Trim
                    End If
                Case 3, 4
                    If Not String.IsNullOrEmpty(TXT_HeatFlux.Text) Then
                        .U = CSingle(TXT_HeatFlux.Text, False, False)
                        .U_Units = CMB_HeatFluxUnits.Text.Trim
                    End If
                Case 2, 5, 6, 7
                    If Not String.IsNullOrEmpty(TXT_TAmb.Text) Then
                        .AmbientTemperature = CSingle(TXT_TAmb.Text, False, False)
                        .AmbientTemperatureUnits = CMB_TAmbUnits.Text.Trim
                    End If
                    If .HeatTransferModel = 5 And Not String.IsNullOrEmpty(TXT_HeatFlux.Text) Then
                        .HeatFluxWithConvection = CSingle(TXT_HeatFlux.Text, False, False)
                        .HeatFluxWithConvectionUnits = CMB_HeatFluxUnits.Text.Trim
                    End If
                    If Not String.IsNullOrEmpty(TXT_FluidVelocity_PipeDepth.Text) Then
                        ' The depth goes into HTResistance(6).Thickness; row 7 is a convection row
                        ' in the grid loop below, so the loop does not overwrite it.
                        If .HeatTransferModel = 7 Then
                            .HTResistance(6).Thickness = CSingle(TXT_FluidVelocity_PipeDepth.Text, False, False)
                            .PipeSoilDepthUnits = CMB_FluidVelocity_PipeDepthUnits.Text.Trim
                        Else
                            .AmbientFluidVelocity = CSingle(TXT_FluidVelocity_PipeDepth.Text, False, False)
                            .AmbientFluidVelocityUnits = CMB_FluidVelocity_PipeDepthUnits.Text.Trim
                        End If
                    End If
                    ' The fluid is rewritten only when the choice changes; for example, a pipe
                    ' already on water with Water checked keeps its record, and Air checked
                    ' replaces only a stored type 1.
                    If OPT_Water.Checked And .AmbientFluidType <> 1 Then
                        .AmbientFluidType = 1
                        .AmbientFluidName = "WATER"
                    ElseIf OPT_Air.Checked And .AmbientFluidType = 1 Then
                        ' The air record, as the pipe's own defaults set it.
                        .AmbientFluidDB = 6
                        .AmbientFluidType = 0
                        .AmbientFluidName = "AIR"
                        .AmbientFluidID = 2810321184L
                        .AmbientFluidPhase = 1
                    End If
                    ' Only model 6 writes a trace type; other models leave TraceType and the
                    ' tracing values as they were.
                    If .HeatTransferModel = 6 Then
                        If OPT_TracingFlux.Checked Then
                            .TraceType = GlobalMod.TraceTypeEnum.Flux
                            If Not String.IsNullOrEmpty(TXT_TracingFluxTurns.Text) Then
                                .HeatFluxWithConvection = CSingle(TXT_TracingFluxTurns.Text, False, False)
                                .HeatFluxWithConvectionUnits = CMB_TracingFluxTurns.Text.Trim
                            End If
                        Else
                            .TraceType = GlobalMod.TraceTypeEnum.PowerAndNumberTurns
                            If Not String.IsNullOrEmpty(TXT_TracingPower.Text) Then
                                .PowerPerLen = CSingle(TXT_TracingPower.Text, False, False)
                                .PowerPerLenUnits = CMB_TracingPower.Text.Trim
                            End If
                            If Not String.IsNullOrEmpty(TXT_TracingFluxTurns.Text) Then
                                .NumTurnsPerLen = CSingle(TXT_TracingFluxTurns.Text, False, False)
                                .NumTurnsPerLenUnits = CMB_TracingFluxTurns.Text.Trim
                            End If
                        End If
                    End If

                    With GRD_HeatTransfer
                        ' Unlike the value boxes, the unit cells are written back even when they
                        ' are blank.
                        LocalPipeObj.ThicknessUnits = .TextMatrix(ResistanceTypeRow + 1, ThicknessCol).Trim
                        LocalPipeObj.ConductivityUnits = .TextMatrix(ResistanceTypeRow + 1, ConductivityCol).Trim
                        LocalPipeObj.U_Units = .TextMatrix(ResistanceTypeRow + 1, UCol).Trim
                        For Row = 2 To 7
                            With LocalPipeObj.HTResistance(Row - 1)
                                ' Any check state other than checked, including grayed, stores
                                ' False.
                                .Applied = (GRD_HeatTransfer.Cell(CellPropertySettings.flexcpChecked, Row, ApplyCol) = CellCheckedSettings.flexChecked)
                                ' An empty area ratio cell keeps the stored ratio.
                                If Not EmptyString(GRD_HeatTransfer.TextMatrix(Row, HTAreaRatioCol)) Then .HTAreaRatio = CSingle(GRD_HeatTransfer.TextMatrix(Row, HTAreaRatioCol), False, False)
                                Select Case Row
                                    Case 2, 7
                                        ' Text that matches neither label gives 0, so it is stored
                                        ' as user specified.
                                        .ConductivitySourceType = IntConvSourceIndex(GRD_HeatTransfer.TextMatrix(Row, KSourceCol))
                                        If .ConductivitySourceType = 1 Then
                                            If Row = 2 Then
                                                .ConvectionCoeff = FLUID.GetInternalConvectionModelIndex(GRD_HeatTransfer.TextMatrix(Row, UCol))
                                            Else
                                                .ConvectionCoeff = FLUID.GetExternalConvectionModelIndex(GRD_HeatTransfer.TextMatrix(Row, UCol))
                                            End If
                                        ElseIf Not EmptyString(GRD_HeatTransfer.TextMatrix(Row, UCol)) Then
                                            .ConvectionCoeff = CSingle(GRD_HeatTransfer.TextMatrix(Row, UCol), False, False)
                                        End If
                                        ' Conductivity is read from row 7 only under model 7, the
                                        ' same case in which the load showed it.
                                        If Row = 7 And LocalPipeObj.HeatTransferModel = 7 And Not EmptyString(GRD_HeatTransfer.TextMatrix(Row, ConductivityCol)) Then
                                            .Conductivity = CSingle(GRD_HeatTransfer.TextMatrix(Row, ConductivityCol), False, False)
                                        End If
                                    Case Else
                                        If Not EmptyString(GRD_HeatTransfer.TextMatrix(Row, ThicknessCol)) Then .Thickness = CSingle(GRD_HeatTransfer.TextMatrix(Row, ThicknessCol), False, False)
                                        ' For a non-user source the conductivity cell holds the
                                        ' data set name, which is stored as
                                        ' ConductivitySourceName, and Conductivity is left
                                        ' unchanged.
                                        .ConductivitySourceType = KSourceIndex(GRD_HeatTransfer.TextMatrix(Row, KSourceCol))
                                        If .ConductivitySourceType = 0 Then
                                            If Not EmptyString(GRD_HeatTransfer.TextMatrix(Row, ConductivityCol)) Then .Conductivity = CSingle(GRD_HeatTransfer.TextMatrix(Row, ConductivityCol), False, False)
                                        Else
                                            .ConductivitySourceName = GRD_HeatTransfer.TextMatrix(Row, ConductivityCol)
                                        End If
                                        ' Rows 2 and 3 never set the internal flag, and row 7 is
                                        ' handled as a convection row, so only rows 4 to 6 reach
                                        ' this line.
                                        If Row >= 4 Then .InternalResistanceFlag = (GRD_HeatTransfer.RowData(Row) = -1)
                                End Select
                            End With
                        Next Row
                    End With
            End Select
        End With
    End Sub

End Class
