' Copies the properties selected in a grid from a source pipe onto this pipe. Each checked row
' names one property, and its branch copies that property, often with its units. For list-like
' properties a combo setting decides whether entries are replaced, added or removed. Material,
' size and type choices are only flagged inside the row loop and are resolved together afterwards
' against the pipe material table. A consistency check then runs and can roll material data back
' to a snapshot. Every problem goes into the error array, and the Boolean result reports whether
' any were added.
Partial Friend Class CPipe
    ''' <summary>
    ''' SourcePipe supplies the values. DataGrid supplies which rows are checked (column 1) and, for
    ''' heat transfer resistance rows, a combo identifier in column 2. The result is True when at
    ''' least one error message was added, not when the copy succeeded. When EXE_Mode is True, On
    ''' Error Resume Next is in force: a runtime error skips the failing statement, the copy carries
    ''' on, and that error is not added to the error array. Neither ByRef argument is reassigned
    ''' here.
    ''' </summary>
    Friend Function CopyDataFromGrid(ByRef SourcePipe As CPipe, ByRef DataGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic) As Boolean
        'Copy the data in the rows of the grid
        If EXE_Mode Then On Error Resume Next
        ' LoadFlag is shared pipe state, and its incoming value is kept so it can be restored at
        ' the end. This method holds it True through the row loop and the material, size and type
        ' resolution. It drops it to False only around UpdatePipeOnMSTAndIDChange and then puts
        ' back the caller's value.
        Dim SaveFlag As Boolean = LoadFlag
        LoadFlag = True
        Dim index As Integer
        Dim k As Integer
        Dim ErrorDesc As String
        ' MSTMatchLevel and ErrorDesc are filled by ChkPipeMSTConsistency after the loop. Any
        ' non-zero level is treated as a failed check and triggers the rollback to the snapshot.
        Dim MSTMatchLevel As Integer
        ' Filled by ReducedHydraulicDiameterForInternalInsulation in the final internal insulation
        ' check. True there adds an error but does not undo any copied value.
        Dim InsulationExceedsInternalDimensions As Boolean
        ' Raised only by the optimisation size-range row, when this pipe's material, size and type
        ' fall outside the range set. It is the sole trigger for the consistency check and
        ' possible rollback after the loop.
        Dim MSTChanged As Boolean = False
        ' Set only in the first insulation layer branch for combo code 2 and read by the second
        ' and third layer branches for the same code. Being a local, its value carries from one
        ' grid row to a later row within this call only, and it starts False.
        Dim InsulSourceChanged As Boolean
        Dim i As Integer
        Dim Found As Boolean
        ' CalcZ, DiameterChanged and TypeChanged defer the material, size and type rows. Those
        ' rows only raise these flags, and after the loop the three values are looked up together.
        ' A material and a size checked in the same copy are therefore validated as one
        ' combination rather than one at a time.
        Dim CalcZ As Boolean = False
        Dim ErrorsOccurred As Boolean = False
        Dim MaterialChanged As Boolean
        Dim DiameterChanged As Boolean = False
        Dim TypeChanged As Boolean = False
        Dim LocalMaterialIndex As Integer
        Dim LocalSizeIndex As Integer
        Dim LocalSchedIndex As Integer
        ' Used as a skip flag rather than a record of a thickness change. True means an insulation
        ' check found this pipe has no material, so the insulation data of that row must not be
        ' applied. It is reset to False at the start of each branch that computes it.
        Dim InsulThicknessChange As Boolean
        Dim bSizeRangeNameChanged As Boolean
        ' Records that roughness was copied explicitly, by the roughness row or by the material
        ' row. It stops the post-loop step from filling roughness in from the source.
        Dim LossesChanged As Boolean = False
        ' Holds the external node's HT area ratio while the fluid velocity branch overwrites that
        ' node, so the ratio can be put back afterwards.
        Dim saveHTAreaRatio As Single
        Dim NumCstr As Integer
        Dim ConstName As String
        ' Snapshot of this pipe taken through CopyMeFromMST before any row is applied. It is read
        ' back only when the consistency check after the loop fails, undoing material, size and
        ' type changes made during this call.
        Dim SaveThis As New CPipe
        SaveThis.CopyMeFromMST(Me, False)
        MaterialChanged = False
        bSizeRangeNameChanged = False
        ' The error array is emptied first, so after the call it holds only this copy's messages.
        ' ErrorsOccurred is set in step with every message added here.
        Call ClearErrorArray()
        With SourcePipe
            Dim lRow As Integer
            ' Rows are processed top to bottom, so later rows see values set by earlier ones. For
            ' example, the geometry, ID and duct rows test this pipe's Material after an earlier
            ' material row may have set it to "None". With no rows, nothing is copied and only the
            ' trailing update and insulation check run.
            For lRow = 0 To DataGrid.Rows - 1
                ' Only rows whose column-1 cell is checked are applied. A checked row whose
                ' RowData matches no case below changes nothing.
                If DataGrid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, lRow, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then
                    Select Case DataGrid.RowData(lRow)
                        Case CPipe.pipelistItems.pipelistName
                            Name = .Name
                        Case CPipe.pipelistItems.pipelistShow
                            Dim boolBit1 As Boolean
                            Dim boolBit2 As Boolean
                            Dim boolBit3 As Boolean
                            Dim boolBit4 As Boolean
                            ' Code here to allow copy of show data
                            boolBit1 = .IsTextShownOnWksp(1)
                            boolBit2 = .IsTextShownOnWksp(2)
                            boolBit3 = .IsTextShownOnWksp(4)
                            boolBit4 = .IsTextShownOnWksp(8)
                            ' Combo code 0 replaces ShowNameNum as a whole. Code 2 calls PutBit
                            ' with 1 for each position the source shows, and code 4 calls it with
                            ' 0. Positions the source does not show are never passed to PutBit,
                            ' and any other code changes nothing.
                            If GetGEPipeGridComboListEnum(gePipeShowOnWorkspaceComboText) = 0 Then
                                ShowNameNum = .ShowNameNum
                            ElseIf GetGEPipeGridComboListEnum(gePipeShowOnWorkspaceComboText) = 2 Then
                                'On form ONLY
                                If boolBit1 Then PutBit(1, 1, ShowNameNum)
                                If boolBit2 Then PutBit(1, 2, ShowNameNum)
                                If boolBit3 Then PutBit(1, 3, ShowNameNum)
                                If boolBit4 Then PutBit(1, 4, ShowNameNum)
                            ElseIf GetGEPipeGridComboListEnum(gePipeShowOnWorkspaceComboText) = 4 Then
                                'On form ONLY
                                If boolBit1 Then PutBit(0, 1, ShowNameNum)
                                If boolBit2 Then PutBit(0, 2, ShowNameNum)
                                If boolBit3 Then PutBit(0, 3, ShowNameNum)
                                If boolBit4 Then PutBit(0, 4, ShowNameNum)
                            End If
                        Case CPipe.pipelistItems.pipelistSpecial
                            SpecialCondition = .SpecialCondition
                        Case CPipe.pipelistItems.pipelistMaterial
                            MaterialChanged = True
                            ' With a source material of "None", the size, type, geometry, ID and
                            ' both non-cylinder dimensions with their units are copied directly.
                            ' Any other material only sets CalcZ: the material name is written
                            ' after the loop, and only if the table lookup finds it with this
                            ' pipe's or the source's size and type.
                            If .Material = ("None") Then
                                Material = .Material
                                Size = .Size
                                MaterialType = .MaterialType
                                Geometry = .Geometry
                                ID = .ID
                                IDUnits = .IDUnits
                                NonCylinderDimension1 = .NonCylinderDimension1
                                NonCylinderDimension1Units = .NonCylinderDimension1Units
                                NonCylinderDimension2 = .NonCylinderDimension2
                                NonCylinderDimension2Units = .NonCylinderDimension2Units
                            Else
                                CalcZ = True
                            End If
                            ' This test reads this pipe's own RoughnessDB, not the source's. When
                            ' it is not "None", the four roughness fields are taken from the
                            ' source and LossesChanged is set, which keeps the post-loop roughness
                            ' fill from running.
                            If RoughnessDB <> "None" Then
                                LossesChanged = True
                                RoughnessDB = .RoughnessDB
                                RoughnessType = .RoughnessType
                                Roughness = .Roughness
                                RoughnessUnits = .RoughnessUnits
                            End If

                        Case CPipe.pipelistItems.pipelistGeometry
                            ' Applied only while this pipe's Material is "None" at this point,
                            ' which can be the result of a material row earlier in the grid. The
                            ' ID and duct width and height rows below follow the same rule; for a
                            ' table material they are left to the lookup after the loop.
                            If Material = ("None") Then
                                Geometry = .Geometry
                            End If
                        Case CPipe.pipelistItems.pipelistID
                            If Material = ("None") Then
                                ID = .ID
                                IDUnits = .IDUnits
                            End If
                        Case CPipe.pipelistItems.pipelistDuctWidth
                            If Material = ("None") Then
                                NonCylinderDimension1 = .NonCylinderDimension1
                                NonCylinderDimension1Units = .NonCylinderDimension1Units
                            End If
                        Case CPipe.pipelistItems.pipelistDuctHeight
                            If Material = ("None") Then
                                NonCylinderDimension2 = .NonCylinderDimension2
                                NonCylinderDimension2Units = .NonCylinderDimension2Units
                            End If
                        ' Only a flag. The source's size is validated and written after the loop,
                        ' together with the material and type, and is dropped with an error if the
                        ' combination is not in the table.
                        Case CPipe.pipelistItems.pipelistSize
                            DiameterChanged = True
                        Case CPipe.pipelistItems.pipelistType
                            TypeChanged = True
                        Case CPipe.pipelistItems.pipelistLength
                            ' Segments are replaced, not merged. The list is cleared, then rebuilt
                            ' in the source's order from each segment's length and end elevation,
                            ' after the units and begin elevation have been set. A source with no
                            ' segments leaves this pipe with none.
                            ClearAllLengthSegments()
                            LengthUnits = .LengthUnits
                            ElevationUnits = .ElevationUnits
                            BeginElevation = .BeginElevation
                            For i = 1 To .NumLengthSegments
                                AddLengthSegment(.LengthSegmentLength(i), .LengthSegmentEndElev(i))
                            Next
                        Case CPipe.pipelistItems.pipelistRoughness
                            LossesChanged = True
                            RoughnessDB = .RoughnessDB
                            RoughnessType = .RoughnessType
                            Roughness = .Roughness
                            RoughnessUnits = .RoughnessUnits
                        Case CPipe.pipelistItems.pipelistPipeColor
                            PipeColor = .PipeColor
                        Case CPipe.pipelistItems.pipelistPipeThickness
                            PipeThickness = .PipeThickness
                        Case CPipe.pipelistItems.pipelistLosses
                            ' Under either equivalent-length loss method, the total equivalent
                            ' length, the number of types and the eight table quantities (indices
                            ' 0 to 7) are copied. The losses combo is not consulted in that case.
                            Select Case SystemData.AltLossFactorMethod
                                Case alternateLossMethodEnum.alternateLossMethodEquivLength_English, alternateLossMethodEnum.alternateLossMethodEquivLength_Metric
                                    PipeTotalEquivLengthFeet = .PipeTotalEquivLengthFeet
                                    NumberOfEquivLengthTypes = .NumberOfEquivLengthTypes
                                    For i = 0 To 7
                                        PipeEquivLengthTableQuantities(i) = .PipeEquivLengthTableQuantities(i)
                                    Next
                                Case Else
                                    ' For other loss methods the combo decides. Code 0 replaces
                                    ' Losses and the loss string, 2 calls
                                    ' CombineLossesFromPipe(0), and 4 calls
                                    ' RemoveLossesFromPipe(0). Any other code only writes a log
                                    ' entry.
                                    If GetGEPipeGridComboListEnum(gePipeLossesComboText) = 0 Then
                                        Losses = .Losses
                                        PipeLossString = .PipeLossString
                                    ElseIf GetGEPipeGridComboListEnum(gePipeLossesComboText) = 2 Then
                                        'On form ONLY
                                        CombineLossesFromPipe(0)
                                    ElseIf GetGEPipeGridComboListEnum(gePipeLossesComboText) = 4 Then
                                        'On form ONLY
                                        RemoveLossesFromPipe(0)
                                    Else
                                        WriteLog()
                                    End If
                            End Select

                        Case CPipe.pipelistItems.pipelistDesignFactor
                            ' Only the diaInput entry of DesignFactor is copied; the other indices
                            ' of this pipe keep their values. ScalingFactor below follows the same
                            ' rule.
                            DesignFactor(diaChangeEnum.diaInput) = .DesignFactor(diaChangeEnum.diaInput)
                        Case CPipe.pipelistItems.pipelistDesignFactorLoss
                            DesignFactorLosses = .DesignFactorLosses
                        Case CPipe.pipelistItems.pipelistDesignFactorHeatTransfer
                            DesignFactorHeatTransfer = .DesignFactorHeatTransfer
                        Case CPipe.pipelistItems.pipelistNumParallelPipes
                            NumParallelPipes = .NumParallelPipes
                        Case CPipe.pipelistItems.pipelistScalingFactor
                            ScalingFactor(diaChangeEnum.diaInput) = .ScalingFactor(diaChangeEnum.diaInput)
                        Case CPipe.pipelistItems.pipelistPartialFull
                            PartialFullPct = .PartialFullPct
                        Case CPipe.pipelistItems.pipelistReferencePressure
                            ' The reference pressure type, value, units and location are copied as
                            ' one set, so a checked row never mixes this pipe's location with the
                            ' source's value.
                            ReferencePressureType = .ReferencePressureType
                            ReferencePressure = .ReferencePressure
                            ReferencePressureUnits = .ReferencePressureUnits
                            ReferencePressureLocation = .ReferencePressureLocation
                        ' These heat transfer rows share one outer branch and are dispatched again
                        ' on the same RowData value by the inner Select below.
                        Case CPipe.pipelistItems.pipelistSysProps, CPipe.pipelistItems.pipelistSysPropPress, CPipe.pipelistItems.pipelistSysPropDen, CPipe.pipelistItems.pipelistSysPropVisc, CPipe.pipelistItems.pipelistSysPropVP, CPipe.pipelistItems.pipelistHTModel, CPipe.pipelistItems.pipelistSysPropU, CPipe.pipelistItems.pipelistSysPropHCoef, CPipe.pipelistItems.pipelistAmbTemp, CPipe.pipelistItems.pipelistSysPropBulkMod, CPipe.pipelistItems.pipelistHeatFlux, CPipe.pipelistItems.pipelistHeatTrace
                            Select Case DataGrid.RowData(lRow)
                                Case CPipe.pipelistItems.pipelistHTModel
                                    ' The six resistance nodes and the U, conductivity and
                                    ' thickness units are taken from the source only when the
                                    ' model actually changes to 2, 5 or 6. Model 5 also brings
                                    ' heat flux; model 6 brings the trace type plus either flux or
                                    ' power and turns per length. The model is copied in every
                                    ' case, so re-selecting the current model keeps this pipe's
                                    ' resistance data.
                                    If HeatTransferModel <> .HeatTransferModel And (.HeatTransferModel = 2 Or .HeatTransferModel = 5 Or .HeatTransferModel = 6) Then
                                        mvarHTResistance(wallNodeEnum.wallNodeFluid).CopyMeFrom(.HTResistance(wallNodeEnum.wallNodeFluid))
                                        mvarHTResistance(wallNodeEnum.wallNodePipe).CopyMeFrom(.HTResistance(wallNodeEnum.wallNodePipe))
                                        mvarHTResistance(wallNodeEnum.wallNodePipeIns1).CopyMeFrom(.HTResistance(wallNodeEnum.wallNodePipeIns1))
                                        mvarHTResistance(wallNodeEnum.wallNodePipeIns2).CopyMeFrom(.HTResistance(wallNodeEnum.wallNodePipeIns2))
                                        mvarHTResistance(wallNodeEnum.wallNodePipeIns3).CopyMeFrom(.HTResistance(wallNodeEnum.wallNodePipeIns3))
                                        mvarHTResistance(wallNodeEnum.wallNodeExternal).CopyMeFrom(.HTResistance(wallNodeEnum.wallNodeExternal))
                                        U_Units = .U_Units
                                        ConductivityUnits = .ConductivityUnits
                                        ThicknessUnits = .ThicknessUnits
                                        If .HeatTransferModel = 5 Then
                                            HeatFluxWithConvection = .HeatFluxWithConvection
                                            HeatFluxWithConvectionUnits = .HeatFluxWithConvectionUnits
                                        ElseIf .HeatTransferModel = 6 Then
                                            TraceType = .TraceType
                                            If .TraceType = TraceTypeEnum.Flux Then
                                                HeatFluxWithConvection = .HeatFluxWithConvection
                                                HeatFluxWithConvectionUnits = .HeatFluxWithConvectionUnits
                                            Else
                                                PowerPerLen = .PowerPerLen
                                                PowerPerLenUnits = .PowerPerLenUnits
                                                NumTurnsPerLen = .NumTurnsPerLen
                                                NumTurnsPerLenUnits = .NumTurnsPerLenUnits
                                            End If
                                        End If
                                    End If
                                    HeatTransferModel = .HeatTransferModel
                                Case CPipe.pipelistItems.pipelistAmbTemp
                                    ' The decision uses this pipe's current model, which an
                                    ' earlier checked model row in the same grid may already have
                                    ' changed. For models 3 and 4 the ambient temperature is not
                                    ' copied, an error is recorded instead, and ErrorsOccurred
                                    ' turns True.
                                    If HeatTransferModel = 3 Or HeatTransferModel = 4 Then
                                        mvarErrorString = "Pipe " & CommonStrings.ToSTR(mvarNumber) & ", Ambient Temperature changes were not applied because neither the Isothermal nor Convective heat transfer models were set."
                                        AddStringToErrorArray(mvarErrorString)
                                        ErrorsOccurred = True
                                    Else
                                        AmbientTemperature = .AmbientTemperature
                                        AmbientTemperatureUnits = .AmbientTemperatureUnits
                                    End If
                                Case CPipe.pipelistItems.pipelistSysPropU
                                    ' The reverse of the ambient temperature rule: U is copied
                                    ' only when this pipe's model is 3 or 4, and for any other
                                    ' model an error is recorded.
                                    If HeatTransferModel <> 3 And HeatTransferModel <> 4 Then
                                        mvarErrorString = "Pipe " & CommonStrings.ToSTR(mvarNumber) & ", Heat flux/rate changes were not applied because the Constant Heat Flux/Rate heat transfer model was not set."
                                        AddStringToErrorArray(mvarErrorString)
                                        ErrorsOccurred = True
                                    Else
                                        ' U_Units is set to "None" before U is written and to the
                                        ' source's units afterwards. The pair thus ends equal to
                                        ' the source's value and units.
                                        U_Units = "None"
                                        U = .U
                                        U_Units = .U_Units
                                    End If
                                Case CPipe.pipelistItems.pipelistHeatFlux
                                    ' The heat flux row and the heat trace row both copy only the
                                    ' heat flux with convection and its units. Trace type, power
                                    ' and turns are not touched by either.
                                    HeatFluxWithConvection = .HeatFluxWithConvection
                                    HeatFluxWithConvectionUnits = .HeatFluxWithConvectionUnits
                                Case CPipe.pipelistItems.pipelistHeatTrace
                                    HeatFluxWithConvection = .HeatFluxWithConvection
                                    HeatFluxWithConvectionUnits = .HeatFluxWithConvectionUnits
                                Case CPipe.pipelistItems.pipelistTraceType
                                    TraceType = .TraceType
                                Case CPipe.pipelistItems.pipelistPowerPerLen
                                    PowerPerLen = .PowerPerLen
                                    PowerPerLenUnits = .PowerPerLenUnits
                                Case CPipe.pipelistItems.pipelistNumTurnsPerLen
                                    NumTurnsPerLen = .NumTurnsPerLen
                                    NumTurnsPerLenUnits = .NumTurnsPerLenUnits
                            End Select
                        ' The insulation type, source and thickness rows share this branch. If the
                        ' source's first insulation layer uses conductivity source type 1, this
                        ' pipe's material, size and type are looked up first. A material index of
                        ' 0 records an error and sets InsulThicknessChange, which blocks
                        ' everything below for this row.
                        Case CPipe.pipelistItems.pipelistInsulationType, CPipe.pipelistItems.pipelistInsulationSource, CPipe.pipelistItems.pipelistInsulationThickness
                            InsulThicknessChange = False
                            If .HTResistance(wallNodeEnum.wallNodePipeIns1).ConductivitySourceType = 1 Then
                                Call PIPEMod.GetPipeMST(Material, Size, MaterialType, LocalMaterialIndex, LocalSizeIndex, LocalSchedIndex)
                                If LocalMaterialIndex = 0 Then
                                    mvarErrorString = "Pipe " & CommonStrings.ToSTR(mvarNumber) & ", Insulation data changes were not applied because the pipe has no material defined."
                                    AddStringToErrorArray(mvarErrorString)
                                    ErrorsOccurred = True
                                    InsulThicknessChange = True
                                End If
                            End If

                            ' Each of the three rows also copies the heat transfer model, the
                            ' first layer's Applied state and the whole fluid, pipe wall and
                            ' external nodes. Only then is the row's own first-layer field
                            ' applied, chosen by RowData again.
                            If Not InsulThicknessChange Then
                                HeatTransferModel = .HeatTransferModel
                                mvarHTResistance(wallNodeEnum.wallNodePipeIns1).Applied = .HTResistance(wallNodeEnum.wallNodePipeIns1).Applied
                                mvarHTResistance(wallNodeEnum.wallNodeFluid).CopyMeFrom(.HTResistance(wallNodeEnum.wallNodeFluid))
                                mvarHTResistance(wallNodeEnum.wallNodePipe).CopyMeFrom(.HTResistance(wallNodeEnum.wallNodePipe))
                                mvarHTResistance(wallNodeEnum.wallNodeExternal).CopyMeFrom(.HTResistance(wallNodeEnum.wallNodeExternal))
                                Select Case DataGrid.RowData(lRow)
                                    Case CPipe.pipelistItems.pipelistInsulationType
                                        mvarHTResistance(wallNodeEnum.wallNodePipeIns1).InternalResistanceFlag = .HTResistance(wallNodeEnum.wallNodePipeIns1).InternalResistanceFlag
                                    Case CPipe.pipelistItems.pipelistInsulationSource
                                        ' For conductivity source type 1, the thickness and
                                        ' thickness units come along with the source type and
                                        ' name. For other source types only the type and name are
                                        ' copied, and the layer keeps its own thickness.
                                        If .HTResistance(wallNodeEnum.wallNodePipeIns1).ConductivitySourceType = 1 Then
                                            mvarHTResistance(wallNodeEnum.wallNodePipeIns1).ConductivitySourceType = .HTResistance(wallNodeEnum.wallNodePipeIns1).ConductivitySourceType
                                            mvarHTResistance(wallNodeEnum.wallNodePipeIns1).ConductivitySourceName = .HTResistance(wallNodeEnum.wallNodePipeIns1).ConductivitySourceName
                                            mvarHTResistance(wallNodeEnum.wallNodePipeIns1).Thickness = .HTResistance(wallNodeEnum.wallNodePipeIns1).Thickness
                                            ThicknessUnits = .ThicknessUnits
                                        Else
                                            mvarHTResistance(wallNodeEnum.wallNodePipeIns1).ConductivitySourceType = .HTResistance(wallNodeEnum.wallNodePipeIns1).ConductivitySourceType
                                            mvarHTResistance(wallNodeEnum.wallNodePipeIns1).ConductivitySourceName = .HTResistance(wallNodeEnum.wallNodePipeIns1).ConductivitySourceName
                                        End If
                                    Case CPipe.pipelistItems.pipelistInsulationThickness
                                        mvarHTResistance(wallNodeEnum.wallNodePipeIns1).Thickness = .HTResistance(wallNodeEnum.wallNodePipeIns1).Thickness
                                        ThicknessUnits = .ThicknessUnits
                                End Select
                            End If
                        Case CPipe.pipelistItems.pipelistHTResistance
                            ' Resistance data is copied only when this pipe's model is 2, 5, 6 or
                            ' 7. For any other model an error is recorded and nothing further in
                            ' this branch runs.
                            If HeatTransferModel <> 2 And HeatTransferModel <> 5 And HeatTransferModel <> 6 And HeatTransferModel <> 7 Then
                                mvarErrorString = "Pipe " & CommonStrings.ToSTR(mvarNumber) & ", Heat transfer resistance data changes were not applied because the Convective heat transfer model was not set."
                                AddStringToErrorArray(mvarErrorString)
                                ErrorsOccurred = True
                            Else
                                ' Column 2 holds the identifier of the resistance part being
                                ' edited. For any insulation combo this first pass checks source
                                ' nodes 3 to 5: each one with conductivity source type 1 triggers
                                ' a lookup of this pipe's material, and an index of 0 records an
                                ' error and sets InsulThicknessChange. One message can be added
                                ' per matching layer, so up to three.
                                Select Case DataGrid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, lRow, 2)

                                    Case geEditGridComboBoxesEnum.gePipeHTInsulation1Combo, geEditGridComboBoxesEnum.gePipeHTInsulation2Combo, geEditGridComboBoxesEnum.gePipeHTInsulation3Combo
                                        InsulThicknessChange = False
                                        For i = 3 To 5
                                            If .HTResistance(i).ConductivitySourceType = 1 Then
                                                Call PIPEMod.GetPipeMST(Material, Size, MaterialType, LocalMaterialIndex, LocalSizeIndex, LocalSchedIndex)
                                                If LocalMaterialIndex = 0 Then
                                                    mvarErrorString = "Pipe " & CommonStrings.ToSTR(mvarNumber) & ", Insulation data changes were not applied because the pipe has no material defined."
                                                    AddStringToErrorArray(mvarErrorString)
                                                    ErrorsOccurred = True
                                                    InsulThicknessChange = True
                                                End If

                                            End If
                                        Next
                                End Select
                                ' Resistance geometry is always copied. Flux and trace settings
                                ' follow this pipe's model (5 or 6), not the source's. Both happen
                                ' before the single node chosen below is updated.
                                ResistanceGeometry = .ResistanceGeometry
                                If HeatTransferModel = 5 Then
                                    HeatFluxWithConvection = .HeatFluxWithConvection
                                    HeatFluxWithConvectionUnits = .HeatFluxWithConvectionUnits
                                ElseIf HeatTransferModel = 6 Then
                                    TraceType = .TraceType
                                    If .TraceType = TraceTypeEnum.Flux Then
                                        HeatFluxWithConvection = .HeatFluxWithConvection
                                        HeatFluxWithConvectionUnits = .HeatFluxWithConvectionUnits
                                    Else
                                        PowerPerLen = .PowerPerLen
                                        PowerPerLenUnits = .PowerPerLenUnits
                                        NumTurnsPerLen = .NumTurnsPerLen
                                        NumTurnsPerLenUnits = .NumTurnsPerLenUnits
                                    End If
                                End If
                                ' The second pass on the same column-2 identifier updates one
                                ' node, and the combo code picks what is copied. In these
                                ' branches, 1 copies the whole node and 9 or 10 the conductor
                                ' settings. 11 copies thickness, 2 applies to insulation layers, 5
                                ' sets Applied to -1, and 12 copies the HT area ratio. Codes not
                                ' listed change nothing.
                                Select Case DataGrid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, lRow, 2)

                                    Case geEditGridComboBoxesEnum.gePipeHTFluidInternalCombo
                                        ' Code 1 copies the whole fluid node from the source. Code
                                        ' 9 copies only its source type and convection
                                        ' coefficient. When U units differ and the source type is
                                        ' 1, the external node's coefficient is first rescaled
                                        ' from this pipe's U units to the source's, through
                                        ' Btu/hr-ft2-R, before U_Units is switched.
                                        If GetGEPipeGridComboListEnum(gePipeHTFluidInternalComboText) = 1 Then
                                            mvarHTResistance(wallNodeEnum.wallNodeFluid).CopyMeFrom(.HTResistance(wallNodeEnum.wallNodeFluid))
                                        ElseIf GetGEPipeGridComboListEnum(gePipeHTFluidInternalComboText) = 9 Then 'Conductors
                                            mvarHTResistance(wallNodeEnum.wallNodeFluid).ConductivitySourceType = .HTResistance(wallNodeEnum.wallNodeFluid).ConductivitySourceType
                                            mvarHTResistance(wallNodeEnum.wallNodeFluid).ConvectionCoeff = .HTResistance(wallNodeEnum.wallNodeFluid).ConvectionCoeff
                                            If U_Units <> .U_Units And .HTResistance(wallNodeEnum.wallNodeFluid).ConductivitySourceType = 1 Then
                                                mvarHTResistance(wallNodeEnum.wallNodeExternal).ConvectionCoeff = mvarHTResistance(wallNodeEnum.wallNodeExternal).ConvectionCoeff * Convert_To_Btu_p_hr_ft2_R(U_Units) * Convert_From_Btu_p_hr_ft2_R(.U_Units)
                                                U_Units = .U_Units
                                            End If
                                        ElseIf GetGEPipeGridComboListEnum(gePipeHTFluidInternalComboText) = 5 Then 'No HT
                                            mvarHTResistance(wallNodeEnum.wallNodeFluid).Applied = -1
                                        ElseIf GetGEPipeGridComboListEnum(gePipeHTFluidInternalComboText) = 12 Then 'HT area ratio
                                            mvarHTResistance(wallNodeEnum.wallNodeFluid).HTAreaRatio = .HTResistance(wallNodeEnum.wallNodeFluid).HTAreaRatio
                                        End If
                                    Case geEditGridComboBoxesEnum.gePipeHTPipeWallCombo
                                        ' Thickness and conductivity units are single pipe-level
                                        ' fields shared by every node, while values are stored per
                                        ' node. So after the wall node is copied in the source's
                                        ' units, the remaining nodes' stored values are converted
                                        ' into those units before the units field is switched.
                                        ' Otherwise their numbers would be read in the wrong
                                        ' units.
                                        If GetGEPipeGridComboListEnum(gePipeHTPipeWallComboText) = 1 Then
                                            mvarHTResistance(wallNodeEnum.wallNodePipe).CopyMeFrom(.HTResistance(wallNodeEnum.wallNodePipe))
                                            If ThicknessUnits <> .ThicknessUnits Then
                                                ' When this pipe's thickness units are "None", no
                                                ' factor is taken from them. The other layers keep
                                                ' their numbers as they are, and only the units
                                                ' field is set to the source's.
                                                If ThicknessUnits <> ("None") Then
                                                    ' Each thickness is taken to feet in the old units
                                                    ' and then out to the new units. For example, a
                                                    ' stored 6 with a to-feet factor of 1/12 and a
                                                    ' from-feet factor of 1 becomes 0.5.
                                                    mvarHTResistance(wallNodeEnum.wallNodePipeIns1).Thickness = mvarHTResistance(wallNodeEnum.wallNodePipeIns1).Thickness * Convert_To_Feet(ThicknessUnits) * Convert_From_Feet(.ThicknessUnits)
                                                    mvarHTResistance(wallNodeEnum.wallNodePipeIns2).Thickness = mvarHTResistance(wallNodeEnum.wallNodePipeIns2).Thickness * Convert_To_Feet(ThicknessUnits) * Convert_From_Feet(.ThicknessUnits)
                                                    mvarHTResistance(wallNodeEnum.wallNodePipeIns3).Thickness = mvarHTResistance(wallNodeEnum.wallNodePipeIns3).Thickness * Convert_To_Feet(ThicknessUnits) * Convert_From_Feet(.ThicknessUnits)
                                                End If
                                                ThicknessUnits = .ThicknessUnits
                                            End If
                                            If ConductivityUnits <> .ConductivityUnits Then
                                                If ConductivityUnits <> ("None") Then
                                                    ' Only nodes with conductivity source type 0 carry
                                                    ' their own conductivity value; the conductor
                                                    ' branches copy a value for type 0 and a source name
                                                    ' otherwise. So only type 0 nodes are rescaled. The
                                                    ' external node's conductivity is converted too, but
                                                    ' only under model 7.
                                                    If mvarHTResistance(wallNodeEnum.wallNodePipeIns1).ConductivitySourceType = 0 Then
                                                        mvarHTResistance(wallNodeEnum.wallNodePipeIns1).Conductivity = mvarHTResistance(wallNodeEnum.wallNodePipeIns1).Conductivity * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(.ConductivityUnits)
                                                    End If
                                                    If mvarHTResistance(wallNodeEnum.wallNodePipeIns2).ConductivitySourceType = 0 Then
                                                        mvarHTResistance(wallNodeEnum.wallNodePipeIns2).Conductivity = mvarHTResistance(wallNodeEnum.wallNodePipeIns2).Conductivity * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(.ConductivityUnits)
                                                    End If
                                                    If mvarHTResistance(wallNodeEnum.wallNodePipeIns3).ConductivitySourceType = 0 Then
                                                        mvarHTResistance(wallNodeEnum.wallNodePipeIns3).Conductivity = mvarHTResistance(wallNodeEnum.wallNodePipeIns3).Conductivity * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(.ConductivityUnits)
                                                    End If
                                                    If HeatTransferModel = 7 Then
                                                        mvarHTResistance(wallNodeEnum.wallNodeExternal).Conductivity = mvarHTResistance(wallNodeEnum.wallNodeExternal).Conductivity * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(.ConductivityUnits)
                                                    End If
                                                End If
                                                ConductivityUnits = .ConductivityUnits
                                            End If
                                        ElseIf GetGEPipeGridComboListEnum(gePipeHTPipeWallComboText) = 10 Then 'Conductors
                                            ' Code 10 copies the wall's conductivity source type
                                            ' first, then either the conductivity value (type 0)
                                            ' or the source name (other types), matching how the
                                            ' insulation branches decide which nodes to rescale.
                                            mvarHTResistance(wallNodeEnum.wallNodePipe).ConductivitySourceType = .HTResistance(wallNodeEnum.wallNodePipe).ConductivitySourceType
                                            If mvarHTResistance(wallNodeEnum.wallNodePipe).ConductivitySourceType = 0 Then
                                                mvarHTResistance(wallNodeEnum.wallNodePipe).Conductivity = .HTResistance(wallNodeEnum.wallNodePipe).Conductivity
                                            Else
                                                mvarHTResistance(wallNodeEnum.wallNodePipe).ConductivitySourceName = .HTResistance(wallNodeEnum.wallNodePipe).ConductivitySourceName
                                            End If
                                            ' The conductivity conversion here covers insulation
                                            ' layers 1 to 3 only. Unlike code 1, it never touches
                                            ' the external node, whatever the model.
                                            If ConductivityUnits <> .ConductivityUnits Then
                                                If ConductivityUnits <> ("None") Then
                                                    If mvarHTResistance(wallNodeEnum.wallNodePipeIns1).ConductivitySourceType = 0 Then
                                                        mvarHTResistance(wallNodeEnum.wallNodePipeIns1).Conductivity = mvarHTResistance(wallNodeEnum.wallNodePipeIns1).Conductivity * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(.ConductivityUnits)
                                                    End If
                                                    If mvarHTResistance(wallNodeEnum.wallNodePipeIns2).ConductivitySourceType = 0 Then
                                                        mvarHTResistance(wallNodeEnum.wallNodePipeIns2).Conductivity = mvarHTResistance(wallNodeEnum.wallNodePipeIns2).Conductivity * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(.ConductivityUnits)
                                                    End If
                                                    If mvarHTResistance(wallNodeEnum.wallNodePipeIns3).ConductivitySourceType = 0 Then
                                                        mvarHTResistance(wallNodeEnum.wallNodePipeIns3).Conductivity = mvarHTResistance(wallNodeEnum.wallNodePipeIns3).Conductivity * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(.ConductivityUnits)
                                                    End If
                                                End If
                                                ConductivityUnits = .ConductivityUnits
                                            End If
                                        ElseIf GetGEPipeGridComboListEnum(gePipeHTPipeWallComboText) = 11 Then 'thickness
                                            ' Code 11 copies only the wall thickness value. On a
                                            ' units change the three insulation layers are
                                            ' converted so that all thicknesses are read in the
                                            ' source's units.
                                            mvarHTResistance(wallNodeEnum.wallNodePipe).Thickness = .HTResistance(wallNodeEnum.wallNodePipe).Thickness
                                            If ThicknessUnits <> .ThicknessUnits Then
                                                If ThicknessUnits <> "None" Then
                                                    mvarHTResistance(wallNodeEnum.wallNodePipeIns1).Thickness = mvarHTResistance(wallNodeEnum.wallNodePipeIns1).Thickness * Convert_To_Feet(ThicknessUnits) * Convert_From_Feet(.ThicknessUnits)
                                                    mvarHTResistance(wallNodeEnum.wallNodePipeIns2).Thickness = mvarHTResistance(wallNodeEnum.wallNodePipeIns2).Thickness * Convert_To_Feet(ThicknessUnits) * Convert_From_Feet(.ThicknessUnits)
                                                    mvarHTResistance(wallNodeEnum.wallNodePipeIns3).Thickness = mvarHTResistance(wallNodeEnum.wallNodePipeIns3).Thickness * Convert_To_Feet(ThicknessUnits) * Convert_From_Feet(.ThicknessUnits)
                                                End If
                                                ThicknessUnits = .ThicknessUnits
                                            End If
                                        ElseIf GetGEPipeGridComboListEnum(gePipeHTPipeWallComboText) = 5 Then 'No HT
                                            ' Only the Applied marker changes; the node's
                                            ' thickness, conductivity and other stored values stay
                                            ' in place.
                                            mvarHTResistance(wallNodeEnum.wallNodePipe).Applied = -1
                                        ElseIf GetGEPipeGridComboListEnum(gePipeHTPipeWallComboText) = 12 Then 'HT area ratio
                                            ' Only the wall node's HT area ratio is copied; no
                                            ' units are involved, so nothing else is converted.
                                            mvarHTResistance(wallNodeEnum.wallNodePipe).HTAreaRatio = .HTResistance(wallNodeEnum.wallNodePipe).HTAreaRatio
                                        End If
                                    Case geEditGridComboBoxesEnum.gePipeHTInsulation1Combo
                                        'No change to HTResistance if the source changed and what was entered was not applicable or did not change
                                        If Not InsulThicknessChange Then
                                            ' Code 1 copies the whole first layer. The units
                                            ' conversion then covers the other three of the wall
                                            ' and layers 1 to 3: here the wall and layers 2 and 3.
                                            ' The second and third layer branches keep the same
                                            ' pattern for their own layer.
                                            If GetGEPipeGridComboListEnum(gePipeHTInsulation1ComboText) = 1 Then
                                                mvarHTResistance(wallNodeEnum.wallNodePipeIns1).CopyMeFrom(.HTResistance(wallNodeEnum.wallNodePipeIns1))
                                                If ThicknessUnits <> .ThicknessUnits Then
                                                    If ThicknessUnits <> ("None") Then
                                                        mvarHTResistance(wallNodeEnum.wallNodePipe).Thickness = mvarHTResistance(wallNodeEnum.wallNodePipe).Thickness * Convert_To_Feet(ThicknessUnits) * Convert_From_Feet(.ThicknessUnits)
                                                        mvarHTResistance(wallNodeEnum.wallNodePipeIns2).Thickness = mvarHTResistance(wallNodeEnum.wallNodePipeIns2).Thickness * Convert_To_Feet(ThicknessUnits) * Convert_From_Feet(.ThicknessUnits)
                                                        mvarHTResistance(wallNodeEnum.wallNodePipeIns3).Thickness = mvarHTResistance(wallNodeEnum.wallNodePipeIns3).Thickness * Convert_To_Feet(ThicknessUnits) * Convert_From_Feet(.ThicknessUnits)
                                                    End If
                                                    ThicknessUnits = .ThicknessUnits
                                                End If
                                                If ConductivityUnits <> .ConductivityUnits Then
                                                    If ConductivityUnits <> ("None") Then
                                                        If mvarHTResistance(wallNodeEnum.wallNodePipe).ConductivitySourceType = 0 Then
                                                            mvarHTResistance(wallNodeEnum.wallNodePipe).Conductivity = mvarHTResistance(wallNodeEnum.wallNodePipe).Conductivity * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(.ConductivityUnits)
                                                        End If
                                                        If mvarHTResistance(wallNodeEnum.wallNodePipeIns2).ConductivitySourceType = 0 Then
                                                            mvarHTResistance(wallNodeEnum.wallNodePipeIns2).Conductivity = mvarHTResistance(wallNodeEnum.wallNodePipeIns2).Conductivity * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(.ConductivityUnits)
                                                        End If
                                                        If mvarHTResistance(wallNodeEnum.wallNodePipeIns3).ConductivitySourceType = 0 Then
                                                            mvarHTResistance(wallNodeEnum.wallNodePipeIns3).Conductivity = mvarHTResistance(wallNodeEnum.wallNodePipeIns3).Conductivity * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(.ConductivityUnits)
                                                        End If
                                                    End If
                                                    ConductivityUnits = .ConductivityUnits
                                                End If
                                            ElseIf GetGEPipeGridComboListEnum(gePipeHTInsulation1ComboText) = 10 Then
                                                ' conductors
                                                mvarHTResistance(wallNodeEnum.wallNodePipeIns1).ConductivitySourceType = .HTResistance(wallNodeEnum.wallNodePipeIns1).ConductivitySourceType
                                                ' The copied source type decides whether the layer
                                                ' takes a conductivity value (type 0) or a source
                                                ' name. The other nodes are then converted only if
                                                ' the conductivity units differ and this pipe's
                                                ' units are not "None".
                                                If mvarHTResistance(wallNodeEnum.wallNodePipeIns1).ConductivitySourceType = 0 Then
                                                    mvarHTResistance(wallNodeEnum.wallNodePipeIns1).Conductivity = .HTResistance(wallNodeEnum.wallNodePipeIns1).Conductivity
                                                Else
                                                    mvarHTResistance(wallNodeEnum.wallNodePipeIns1).ConductivitySourceName = .HTResistance(wallNodeEnum.wallNodePipeIns1).ConductivitySourceName
                                                End If
                                                If ConductivityUnits <> .ConductivityUnits Then
                                                    If ConductivityUnits <> ("None") Then
                                                        If mvarHTResistance(wallNodeEnum.wallNodePipe).ConductivitySourceType = 0 Then
                                                            mvarHTResistance(wallNodeEnum.wallNodePipe).Conductivity = mvarHTResistance(wallNodeEnum.wallNodePipe).Conductivity * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(.ConductivityUnits)
                                                        End If
                                                        If mvarHTResistance(wallNodeEnum.wallNodePipeIns2).ConductivitySourceType = 0 Then
                                                            mvarHTResistance(wallNodeEnum.wallNodePipeIns2).Conductivity = mvarHTResistance(wallNodeEnum.wallNodePipeIns2).Conductivity * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(.ConductivityUnits)
                                                        End If
                                                        If mvarHTResistance(wallNodeEnum.wallNodePipeIns3).ConductivitySourceType = 0 Then
                                                            mvarHTResistance(wallNodeEnum.wallNodePipeIns3).Conductivity = mvarHTResistance(wallNodeEnum.wallNodePipeIns3).Conductivity * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(.ConductivityUnits)
                                                        End If
                                                    End If
                                                    ConductivityUnits = .ConductivityUnits
                                                End If
                                            ElseIf GetGEPipeGridComboListEnum(gePipeHTInsulation1ComboText) = 11 Then
                                                ' thickness
                                                mvarHTResistance(wallNodeEnum.wallNodePipeIns1).Thickness = .HTResistance(wallNodeEnum.wallNodePipeIns1).Thickness
                                                ' Code 11 copies only the first layer's thickness.
                                                ' The wall and layers 2 and 3 are converted when the
                                                ' thickness units differ.
                                                If ThicknessUnits <> .ThicknessUnits Then
                                                    If ThicknessUnits <> ("None") Then
                                                        mvarHTResistance(wallNodeEnum.wallNodePipe).Thickness = mvarHTResistance(wallNodeEnum.wallNodePipe).Thickness * Convert_To_Feet(ThicknessUnits) * Convert_From_Feet(.ThicknessUnits)
                                                        mvarHTResistance(wallNodeEnum.wallNodePipeIns2).Thickness = mvarHTResistance(wallNodeEnum.wallNodePipeIns2).Thickness * Convert_To_Feet(ThicknessUnits) * Convert_From_Feet(.ThicknessUnits)
                                                        mvarHTResistance(wallNodeEnum.wallNodePipeIns3).Thickness = mvarHTResistance(wallNodeEnum.wallNodePipeIns3).Thickness * Convert_To_Feet(ThicknessUnits) * Convert_From_Feet(.ThicknessUnits)
                                                    End If
                                                    ThicknessUnits = .ThicknessUnits
                                                End If
                                            ElseIf GetGEPipeGridComboListEnum(gePipeHTInsulation1ComboText) = 2 Then
                                                ' Code 2 copies the whole first layer only when its
                                                ' Applied is not -1 at this point.
                                                ' InsulSourceChanged records the outcome (True when
                                                ' skipped), and code 2 rows for layers 2 and 3 later
                                                ' in the grid follow the same decision.
                                                If mvarHTResistance(wallNodeEnum.wallNodePipeIns1).Applied <> -1 Then
                                                    'if source type allows no insulation, change 6/2013
                                                    InsulSourceChanged = False
                                                    mvarHTResistance(wallNodeEnum.wallNodePipeIns1).CopyMeFrom(.HTResistance(wallNodeEnum.wallNodePipeIns1))
                                                Else
                                                    InsulSourceChanged = True
                                                End If
                                            ElseIf GetGEPipeGridComboListEnum(gePipeHTInsulation1ComboText) = 5 Then
                                                ' Setting Applied to -1 here also makes a later code
                                                ' 2 row for this layer skip its copy.
                                                mvarHTResistance(wallNodeEnum.wallNodePipeIns1).Applied = -1
                                            ElseIf GetGEPipeGridComboListEnum(gePipeHTInsulation1ComboText) = 12 Then 'HT area ratio
                                                mvarHTResistance(wallNodeEnum.wallNodePipeIns1).HTAreaRatio = .HTResistance(wallNodeEnum.wallNodePipeIns1).HTAreaRatio
                                            End If
                                        End If
                                    Case geEditGridComboBoxesEnum.gePipeHTInsulation2Combo
                                        'No change to HTResistance if the source changed and what was entered was not applicable or did not change
                                        If Not InsulThicknessChange Then
                                            ' Same pattern as the first layer with roles shifted.
                                            ' The whole second layer is copied, then the wall and
                                            ' layers 1 and 3 are converted to the source's
                                            ' thickness and conductivity units.
                                            If GetGEPipeGridComboListEnum(gePipeHTInsulation2ComboText) = 1 Then
                                                mvarHTResistance(wallNodeEnum.wallNodePipeIns2).CopyMeFrom(.HTResistance(wallNodeEnum.wallNodePipeIns2))
                                                If ThicknessUnits <> .ThicknessUnits Then
                                                    If ThicknessUnits <> ("None") Then
                                                        mvarHTResistance(wallNodeEnum.wallNodePipe).Thickness = mvarHTResistance(wallNodeEnum.wallNodePipe).Thickness * Convert_To_Feet(ThicknessUnits) * Convert_From_Feet(.ThicknessUnits)
                                                        mvarHTResistance(wallNodeEnum.wallNodePipeIns1).Thickness = mvarHTResistance(wallNodeEnum.wallNodePipeIns1).Thickness * Convert_To_Feet(ThicknessUnits) * Convert_From_Feet(.ThicknessUnits)
                                                        mvarHTResistance(wallNodeEnum.wallNodePipeIns3).Thickness = mvarHTResistance(wallNodeEnum.wallNodePipeIns3).Thickness * Convert_To_Feet(ThicknessUnits) * Convert_From_Feet(.ThicknessUnits)
                                                    End If
                                                    ThicknessUnits = .ThicknessUnits
                                                End If

                                                If ConductivityUnits <> .ConductivityUnits Then
                                                    If ConductivityUnits <> ("None") Then
                                                        If mvarHTResistance(wallNodeEnum.wallNodePipe).ConductivitySourceType = 0 Then
                                                            mvarHTResistance(wallNodeEnum.wallNodePipe).Conductivity = mvarHTResistance(wallNodeEnum.wallNodePipe).Conductivity * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(.ConductivityUnits)
                                                        End If
                                                        If mvarHTResistance(wallNodeEnum.wallNodePipeIns1).ConductivitySourceType = 0 Then
                                                            mvarHTResistance(wallNodeEnum.wallNodePipeIns1).Conductivity = mvarHTResistance(wallNodeEnum.wallNodePipeIns1).Conductivity * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(.ConductivityUnits)
                                                        End If
                                                        If mvarHTResistance(wallNodeEnum.wallNodePipeIns3).ConductivitySourceType = 0 Then
                                                            mvarHTResistance(wallNodeEnum.wallNodePipeIns3).Conductivity = mvarHTResistance(wallNodeEnum.wallNodePipeIns3).Conductivity * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(.ConductivityUnits)
                                                        End If
                                                    End If
                                                    ConductivityUnits = .ConductivityUnits
                                                End If
                                            ElseIf GetGEPipeGridComboListEnum(gePipeHTInsulation2ComboText) = 10 Then
                                                ' Code 10 copies the second layer's source type with
                                                ' either its conductivity value (type 0) or its
                                                ' source name. Other nodes are converted on a
                                                ' conductivity units change.
                                                mvarHTResistance(wallNodeEnum.wallNodePipeIns2).ConductivitySourceType = .HTResistance(wallNodeEnum.wallNodePipeIns2).ConductivitySourceType
                                                If mvarHTResistance(wallNodeEnum.wallNodePipeIns2).ConductivitySourceType = 0 Then
                                                    mvarHTResistance(wallNodeEnum.wallNodePipeIns2).Conductivity = .HTResistance(wallNodeEnum.wallNodePipeIns2).Conductivity
                                                Else
                                                    mvarHTResistance(wallNodeEnum.wallNodePipeIns2).ConductivitySourceName = .HTResistance(wallNodeEnum.wallNodePipeIns2).ConductivitySourceName
                                                End If

                                                If ConductivityUnits <> .ConductivityUnits Then
                                                    If ConductivityUnits <> ("None") Then
                                                        If mvarHTResistance(wallNodeEnum.wallNodePipe).ConductivitySourceType = 0 Then
                                                            mvarHTResistance(wallNodeEnum.wallNodePipe).Conductivity = mvarHTResistance(wallNodeEnum.wallNodePipe).Conductivity * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(.ConductivityUnits)
                                                        End If
                                                        If mvarHTResistance(wallNodeEnum.wallNodePipeIns1).ConductivitySourceType = 0 Then
                                                            mvarHTResistance(wallNodeEnum.wallNodePipeIns1).Conductivity = mvarHTResistance(wallNodeEnum.wallNodePipeIns1).Conductivity * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(.ConductivityUnits)
                                                        End If
                                                        If mvarHTResistance(wallNodeEnum.wallNodePipeIns3).ConductivitySourceType = 0 Then
                                                            mvarHTResistance(wallNodeEnum.wallNodePipeIns3).Conductivity = mvarHTResistance(wallNodeEnum.wallNodePipeIns3).Conductivity * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(.ConductivityUnits)
                                                        End If
                                                    End If
                                                    ConductivityUnits = .ConductivityUnits
                                                End If
                                            ElseIf GetGEPipeGridComboListEnum(gePipeHTInsulation2ComboText) = 11 Then
                                                ' Code 11 copies the second layer's thickness. The
                                                ' wall and layers 1 and 3 are converted when the
                                                ' thickness units differ.
                                                mvarHTResistance(wallNodeEnum.wallNodePipeIns2).Thickness = .HTResistance(wallNodeEnum.wallNodePipeIns2).Thickness
                                                If ThicknessUnits <> .ThicknessUnits Then
                                                    If ThicknessUnits <> ("None") Then
                                                        mvarHTResistance(wallNodeEnum.wallNodePipe).Thickness = mvarHTResistance(wallNodeEnum.wallNodePipe).Thickness * Convert_To_Feet(ThicknessUnits) * Convert_From_Feet(.ThicknessUnits)
                                                        mvarHTResistance(wallNodeEnum.wallNodePipeIns1).Thickness = mvarHTResistance(wallNodeEnum.wallNodePipeIns1).Thickness * Convert_To_Feet(ThicknessUnits) * Convert_From_Feet(.ThicknessUnits)
                                                        mvarHTResistance(wallNodeEnum.wallNodePipeIns3).Thickness = mvarHTResistance(wallNodeEnum.wallNodePipeIns3).Thickness * Convert_To_Feet(ThicknessUnits) * Convert_From_Feet(.ThicknessUnits)
                                                    End If
                                                    ThicknessUnits = .ThicknessUnits
                                                End If
                                            ElseIf GetGEPipeGridComboListEnum(gePipeHTInsulation2ComboText) = 2 Then
                                                ' Copies the second layer only if InsulSourceChanged
                                                ' is False: either no earlier row in this call took
                                                ' the first layer's code 2 path, or that row found
                                                ' the first layer applied and copied it.
                                                If Not InsulSourceChanged Then
                                                    mvarHTResistance(wallNodeEnum.wallNodePipeIns2).CopyMeFrom(.HTResistance(wallNodeEnum.wallNodePipeIns2))
                                                End If
                                            ElseIf GetGEPipeGridComboListEnum(gePipeHTInsulation2ComboText) = 5 Then
                                                mvarHTResistance(wallNodeEnum.wallNodePipeIns2).Applied = -1
                                            ElseIf GetGEPipeGridComboListEnum(gePipeHTInsulation2ComboText) = 12 Then 'HT area ratio
                                                mvarHTResistance(wallNodeEnum.wallNodePipeIns2).HTAreaRatio = .HTResistance(wallNodeEnum.wallNodePipeIns2).HTAreaRatio
                                            End If
                                        End If
                                    Case geEditGridComboBoxesEnum.gePipeHTInsulation3Combo
                                        'No change to HTResistance if the source changed and what was entered was not applicable or did not change
                                        If Not InsulThicknessChange Then
                                            If GetGEPipeGridComboListEnum(gePipeHTInsulation3ComboText) = 1 Then
                                                ' The whole third layer is copied, then the wall and
                                                ' layers 1 and 2 are converted into the source's
                                                ' thickness and conductivity units.
                                                mvarHTResistance(wallNodeEnum.wallNodePipeIns3).CopyMeFrom(.HTResistance(wallNodeEnum.wallNodePipeIns3))
                                                If ThicknessUnits <> .ThicknessUnits Then
                                                    If ThicknessUnits <> ("None") Then
                                                        mvarHTResistance(wallNodeEnum.wallNodePipe).Thickness = mvarHTResistance(wallNodeEnum.wallNodePipe).Thickness * Convert_To_Feet(ThicknessUnits) * Convert_From_Feet(.ThicknessUnits)
                                                        mvarHTResistance(wallNodeEnum.wallNodePipeIns1).Thickness = mvarHTResistance(wallNodeEnum.wallNodePipeIns1).Thickness * Convert_To_Feet(ThicknessUnits) * Convert_From_Feet(.ThicknessUnits)
                                                        mvarHTResistance(wallNodeEnum.wallNodePipeIns2).Thickness = mvarHTResistance(wallNodeEnum.wallNodePipeIns2).Thickness * Convert_To_Feet(ThicknessUnits) * Convert_From_Feet(.ThicknessUnits)
                                                    End If
                                                    ThicknessUnits = .ThicknessUnits
                                                End If
                                                If ConductivityUnits <> .ConductivityUnits Then
                                                    If ConductivityUnits <> ("None") Then
                                                        If mvarHTResistance(wallNodeEnum.wallNodePipe).ConductivitySourceType = 0 Then
                                                            mvarHTResistance(wallNodeEnum.wallNodePipe).Conductivity = mvarHTResistance(wallNodeEnum.wallNodePipe).Conductivity * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(.ConductivityUnits)
                                                        End If
                                                        If mvarHTResistance(wallNodeEnum.wallNodePipeIns1).ConductivitySourceType = 0 Then
                                                            mvarHTResistance(wallNodeEnum.wallNodePipeIns1).Conductivity = mvarHTResistance(wallNodeEnum.wallNodePipeIns1).Conductivity * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(.ConductivityUnits)
                                                        End If
                                                        If mvarHTResistance(wallNodeEnum.wallNodePipeIns2).ConductivitySourceType = 0 Then
                                                            mvarHTResistance(wallNodeEnum.wallNodePipeIns2).Conductivity = mvarHTResistance(wallNodeEnum.wallNodePipeIns2).Conductivity * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(.ConductivityUnits)
                                                        End If
                                                    End If
                                                    ConductivityUnits = .ConductivityUnits
                                                End If
                                            ElseIf GetGEPipeGridComboListEnum(gePipeHTInsulation3ComboText) = 10 Then
                                                ' Code 10 for the third layer copies the source type
                                                ' with either the conductivity value or the source
                                                ' name. The wall and layers 1 and 2 are rescaled on
                                                ' a units change.
                                                mvarHTResistance(wallNodeEnum.wallNodePipeIns3).ConductivitySourceType = .HTResistance(wallNodeEnum.wallNodePipeIns3).ConductivitySourceType
                                                If mvarHTResistance(wallNodeEnum.wallNodePipeIns3).ConductivitySourceType = 0 Then
                                                    mvarHTResistance(wallNodeEnum.wallNodePipeIns3).Conductivity = .HTResistance(wallNodeEnum.wallNodePipeIns3).Conductivity
                                                Else
                                                    mvarHTResistance(wallNodeEnum.wallNodePipeIns3).ConductivitySourceName = .HTResistance(wallNodeEnum.wallNodePipeIns3).ConductivitySourceName
                                                End If
                                                If ConductivityUnits <> .ConductivityUnits Then
                                                    If ConductivityUnits <> "None" Then
                                                        If mvarHTResistance(wallNodeEnum.wallNodePipe).ConductivitySourceType = 0 Then
                                                            mvarHTResistance(wallNodeEnum.wallNodePipe).Conductivity = mvarHTResistance(wallNodeEnum.wallNodePipe).Conductivity * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(.ConductivityUnits)
                                                        End If
                                                        If mvarHTResistance(wallNodeEnum.wallNodePipeIns1).ConductivitySourceType = 0 Then
                                                            mvarHTResistance(wallNodeEnum.wallNodePipeIns1).Conductivity = mvarHTResistance(wallNodeEnum.wallNodePipeIns1).Conductivity * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(.ConductivityUnits)
                                                        End If
                                                        If mvarHTResistance(wallNodeEnum.wallNodePipeIns2).ConductivitySourceType = 0 Then
                                                            mvarHTResistance(wallNodeEnum.wallNodePipeIns2).Conductivity = mvarHTResistance(wallNodeEnum.wallNodePipeIns2).Conductivity * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(.ConductivityUnits)
                                                        End If
                                                    End If
                                                    ConductivityUnits = .ConductivityUnits
                                                End If
                                            ElseIf GetGEPipeGridComboListEnum(gePipeHTInsulation3ComboText) = 11 Then
                                                ' Code 11 copies the third layer's thickness. The
                                                ' wall and layers 1 and 2 are converted when the
                                                ' thickness units differ.
                                                mvarHTResistance(wallNodeEnum.wallNodePipeIns3).Thickness = .HTResistance(wallNodeEnum.wallNodePipeIns3).Thickness
                                                If ThicknessUnits <> .ThicknessUnits Then
                                                    If ThicknessUnits <> "None" Then
                                                        mvarHTResistance(wallNodeEnum.wallNodePipe).Thickness = mvarHTResistance(wallNodeEnum.wallNodePipe).Thickness * Convert_To_Feet(ThicknessUnits) * Convert_From_Feet(.ThicknessUnits)
                                                        mvarHTResistance(wallNodeEnum.wallNodePipeIns1).Thickness = mvarHTResistance(wallNodeEnum.wallNodePipeIns1).Thickness * Convert_To_Feet(ThicknessUnits) * Convert_From_Feet(.ThicknessUnits)
                                                        mvarHTResistance(wallNodeEnum.wallNodePipeIns2).Thickness = mvarHTResistance(wallNodeEnum.wallNodePipeIns2).Thickness * Convert_To_Feet(ThicknessUnits) * Convert_From_Feet(.ThicknessUnits)
                                                    End If
                                                    ThicknessUnits = .ThicknessUnits
                                                End If
                                            ElseIf GetGEPipeGridComboListEnum(gePipeHTInsulation3ComboText) = 2 Then
                                                ' As for the second layer, the whole third layer is
                                                ' copied only if the first layer's code 2 path did
                                                ' not skip its copy earlier in this call.
                                                If Not InsulSourceChanged Then
                                                    mvarHTResistance(wallNodeEnum.wallNodePipeIns3).CopyMeFrom(.HTResistance(wallNodeEnum.wallNodePipeIns3))
                                                End If
                                            ElseIf GetGEPipeGridComboListEnum(gePipeHTInsulation3ComboText) = 5 Then
                                                mvarHTResistance(wallNodeEnum.wallNodePipeIns3).Applied = -1
                                            ElseIf GetGEPipeGridComboListEnum(gePipeHTInsulation3ComboText) = 12 Then 'HT area ratio
                                                mvarHTResistance(wallNodeEnum.wallNodePipeIns3).HTAreaRatio = .HTResistance(wallNodeEnum.wallNodePipeIns3).HTAreaRatio
                                            End If
                                        End If
                                    Case geEditGridComboBoxesEnum.gePipeHTExternalCombo
                                        If GetGEPipeGridComboListEnum(gePipeHTExternalComboText) = 1 Then
                                            ' Code 1 copies the whole external node. When U units
                                            ' differ, the fluid node's convection coefficient is
                                            ' converted through Btu/hr-ft2-R unless it holds -1,
                                            ' which is left untouched. For example, 10 with a
                                            ' to-Btu factor of 0.5 and a from-Btu factor of 2
                                            ' stays 10.
                                            mvarHTResistance(wallNodeEnum.wallNodeExternal).CopyMeFrom(.HTResistance(wallNodeEnum.wallNodeExternal))
                                            If U_Units <> .U_Units Then
                                                If mvarHTResistance(wallNodeEnum.wallNodeFluid).ConvectionCoeff <> -1 Then
                                                    mvarHTResistance(wallNodeEnum.wallNodeFluid).ConvectionCoeff = mvarHTResistance(wallNodeEnum.wallNodeFluid).ConvectionCoeff * Convert_To_Btu_p_hr_ft2_R(U_Units) * Convert_From_Btu_p_hr_ft2_R(.U_Units)
                                                End If
                                                U_Units = .U_Units
                                            End If
                                        ElseIf GetGEPipeGridComboListEnum(gePipeHTExternalComboText) = 9 Then 'conductors
                                            ' Code 9 copies only the external source type and
                                            ' convection coefficient. The fluid coefficient is
                                            ' converted under the same -1 rule as code 1 before
                                            ' U_Units is switched.
                                            mvarHTResistance(wallNodeEnum.wallNodeExternal).ConductivitySourceType = .HTResistance(wallNodeEnum.wallNodeExternal).ConductivitySourceType
                                            mvarHTResistance(wallNodeEnum.wallNodeExternal).ConvectionCoeff = .HTResistance(wallNodeEnum.wallNodeExternal).ConvectionCoeff
                                            If U_Units <> .U_Units Then
                                                If mvarHTResistance(wallNodeEnum.wallNodeFluid).ConvectionCoeff <> -1 Then
                                                    mvarHTResistance(wallNodeEnum.wallNodeFluid).ConvectionCoeff = mvarHTResistance(wallNodeEnum.wallNodeFluid).ConvectionCoeff * Convert_To_Btu_p_hr_ft2_R(U_Units) * Convert_From_Btu_p_hr_ft2_R(.U_Units)
                                                End If
                                                U_Units = .U_Units
                                            End If
                                        ElseIf GetGEPipeGridComboListEnum(gePipeHTExternalComboText) = 5 Then 'No HT
                                            mvarHTResistance(wallNodeEnum.wallNodeExternal).Applied = -1
                                        ElseIf GetGEPipeGridComboListEnum(gePipeHTExternalComboText) = 12 Then 'HT area ratio
                                            mvarHTResistance(wallNodeEnum.wallNodeExternal).HTAreaRatio = .HTResistance(wallNodeEnum.wallNodeExternal).HTAreaRatio
                                        End If
                                    Case geEditGridComboBoxesEnum.gePipeHTExternalBuriedCombo
                                        ' The buried external part is read from the same external
                                        ' combo text as the plain external part. Code 1 copies the
                                        ' node, then converts insulation conductivities, and under
                                        ' model 7 the external conductivity, on a units change.
                                        If GetGEPipeGridComboListEnum(gePipeHTExternalComboText) = 1 Then
                                            mvarHTResistance(wallNodeEnum.wallNodeExternal).CopyMeFrom(.HTResistance(wallNodeEnum.wallNodeExternal))
                                            If ConductivityUnits <> .ConductivityUnits Then
                                                If ConductivityUnits <> ("None") Then
                                                    If mvarHTResistance(wallNodeEnum.wallNodePipeIns1).ConductivitySourceType = 0 Then
                                                        mvarHTResistance(wallNodeEnum.wallNodePipeIns1).Conductivity = mvarHTResistance(wallNodeEnum.wallNodePipeIns1).Conductivity * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(.ConductivityUnits)
                                                    End If
                                                    If mvarHTResistance(wallNodeEnum.wallNodePipeIns2).ConductivitySourceType = 0 Then
                                                        mvarHTResistance(wallNodeEnum.wallNodePipeIns2).Conductivity = mvarHTResistance(wallNodeEnum.wallNodePipeIns2).Conductivity * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(.ConductivityUnits)
                                                    End If
                                                    If mvarHTResistance(wallNodeEnum.wallNodePipeIns3).ConductivitySourceType = 0 Then
                                                        mvarHTResistance(wallNodeEnum.wallNodePipeIns3).Conductivity = mvarHTResistance(wallNodeEnum.wallNodePipeIns3).Conductivity * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(.ConductivityUnits)
                                                    End If
                                                    If HeatTransferModel = 7 Then
                                                        mvarHTResistance(wallNodeEnum.wallNodeExternal).Conductivity = mvarHTResistance(wallNodeEnum.wallNodeExternal).Conductivity * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(.ConductivityUnits)
                                                    End If
                                                End If
                                                ConductivityUnits = .ConductivityUnits
                                            End If
                                        ElseIf GetGEPipeGridComboListEnum(gePipeHTExternalComboText) = 10 Then 'conductors
                                            ' Code 10 copies the external source type and
                                            ' conductivity value directly, without the source-name
                                            ' split the insulation branches use. Other nodes are
                                            ' then converted as for code 1.
                                            mvarHTResistance(wallNodeEnum.wallNodeExternal).ConductivitySourceType = .HTResistance(wallNodeEnum.wallNodeExternal).ConductivitySourceType
                                            mvarHTResistance(wallNodeEnum.wallNodeExternal).Conductivity = .HTResistance(wallNodeEnum.wallNodeExternal).Conductivity
                                            If ConductivityUnits <> .ConductivityUnits Then
                                                If ConductivityUnits <> ("None") Then
                                                    If mvarHTResistance(wallNodeEnum.wallNodePipeIns1).ConductivitySourceType = 0 Then
                                                        mvarHTResistance(wallNodeEnum.wallNodePipeIns1).Conductivity = mvarHTResistance(wallNodeEnum.wallNodePipeIns1).Conductivity * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(.ConductivityUnits)
                                                    End If
                                                    If mvarHTResistance(wallNodeEnum.wallNodePipeIns2).ConductivitySourceType = 0 Then
                                                        mvarHTResistance(wallNodeEnum.wallNodePipeIns2).Conductivity = mvarHTResistance(wallNodeEnum.wallNodePipeIns2).Conductivity * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(.ConductivityUnits)
                                                    End If
                                                    If mvarHTResistance(wallNodeEnum.wallNodePipeIns3).ConductivitySourceType = 0 Then
                                                        mvarHTResistance(wallNodeEnum.wallNodePipeIns3).Conductivity = mvarHTResistance(wallNodeEnum.wallNodePipeIns3).Conductivity * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(.ConductivityUnits)
                                                    End If
                                                    If HeatTransferModel = 7 Then
                                                        mvarHTResistance(wallNodeEnum.wallNodeExternal).Conductivity = mvarHTResistance(wallNodeEnum.wallNodeExternal).Conductivity * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(.ConductivityUnits)
                                                    End If
                                                End If
                                                ConductivityUnits = .ConductivityUnits
                                            End If
                                        ElseIf GetGEPipeGridComboListEnum(gePipeHTExternalComboText) = 5 Then 'no HT
                                            mvarHTResistance(wallNodeEnum.wallNodeExternal).Applied = -1
                                        ElseIf GetGEPipeGridComboListEnum(gePipeHTExternalComboText) = 12 Then 'HT Area ratio
                                            mvarHTResistance(wallNodeEnum.wallNodeExternal).HTAreaRatio = .HTResistance(wallNodeEnum.wallNodeExternal).HTAreaRatio
                                        End If
                                End Select
                            End If
                        Case CPipe.pipelistItems.pipelistFluidVelocity
                            ' Unless the ambient convection coefficient is -1, the external node
                            ' is taken from the source with this pipe's HT area ratio put back. If
                            ' the ambient fluid type is not 1, the ambient fluid is also reset to
                            ' fixed air values. Velocity and its units are copied in every case.
                            If mvarAmbientConvectionCoef <> -1 Then
                                saveHTAreaRatio = mvarHTResistance(wallNodeEnum.wallNodeExternal).HTAreaRatio
                                mvarHTResistance(wallNodeEnum.wallNodeExternal).CopyMeFrom(.HTResistance(wallNodeEnum.wallNodeExternal))
                                mvarHTResistance(wallNodeEnum.wallNodeExternal).HTAreaRatio = saveHTAreaRatio
                                If AmbientFluidType <> 1 Then
                                    AmbientFluidDB = 6
                                    AmbientFluidType = 0
                                    AmbientFluidName = "AIR"
                                    AmbientFluidID = 2810321184L
                                    AmbientFluidPhase = 1
                                End If
                            End If
                            AmbientFluidVelocity = .AmbientFluidVelocity
                            AmbientFluidVelocityUnits = .AmbientFluidVelocityUnits
                        Case CPipe.pipelistItems.pipelisetAmbientFluid
                            ' The database, type, name, ID and phase are copied as one set, so the
                            ' ambient fluid is never a mix of this pipe's and the source's values.
                            AmbientFluidDB = .AmbientFluidDB
                            AmbientFluidType = .AmbientFluidType
                            AmbientFluidName = .AmbientFluidName
                            AmbientFluidID = .AmbientFluidID
                            AmbientFluidPhase = .AmbientFluidPhase
                        Case CPipe.pipelistItems.pipelistBuriedPipeDepth
                            ' The burial depth is held as the external node's thickness. It is
                            ' read from the source's field directly, and the depth units come from
                            ' PipeSoilDepthUnits.
                            mvarHTResistance(wallNodeEnum.wallNodeExternal).Thickness = .mvarHTResistance(wallNodeEnum.wallNodeExternal).Thickness
                            PipeSoilDepthUnits = .PipeSoilDepthUnits
                        Case CPipe.pipelistItems.pipelistInitFlow
                            ' Code 0 always overwrites the initial flow type, value and units.
                            ' Code 2 copies them only when UnitsExist reports no units on this
                            ' pipe, so an initial flow already set is kept. Other codes change
                            ' nothing.
                            If GetGEPipeGridComboListEnum(gePipeInitialFlowComboText) = 0 Then
                                InitialFlowType = .InitialFlowType
                                InitialFlow = .InitialFlow
                                InitialFlowUnits = .InitialFlowUnits
                            ElseIf GetGEPipeGridComboListEnum(gePipeInitialFlowComboText) = 2 Then
                                If Not UnitsExist(InitialFlowUnits) Then
                                    InitialFlowType = .InitialFlowType
                                    InitialFlow = .InitialFlow
                                    InitialFlowUnits = .InitialFlowUnits
                                End If
                            End If
                        Case CPipe.pipelistItems.pipelistOptFlag
                            OptimizeFlag = .OptimizeFlag
                        Case CPipe.pipelistItems.pipelistOptSize
                            ' The range name is replaced only when it differs, and that change is
                            ' recorded in bSizeRangeNameChanged.
                            If PipeSizeRangeName <> .PipeSizeRangeName Then
                                PipeSizeRangeName = .PipeSizeRangeName
                                bSizeRangeNameChanged = True
                            End If
                            ' If this pipe's material, size and type are not in the range set, the
                            ' source's three values are copied directly, without the post-loop
                            ' table lookup. MSTChanged then makes the consistency check after the
                            ' loop run and possibly restore the snapshot.
                            If Not Optimization.MSTInRangeSet(Material, Size, MaterialType, PipeSizeRangeName) Then
                                MSTChanged = True
                                Material = .Material
                                Size = .Size
                                MaterialType = .MaterialType
                            End If
                        Case CPipe.pipelistItems.pipelistOptZeroInitalCost
                            ZeroCostIfOptIsInitial = .ZeroCostIfOptIsInitial
                        Case CPipe.pipelistItems.pipelistCostDBsUsed
                            ' Code 0 replaces the list. Code 2 adds each source description not
                            ' already present; with A, B here and B, C in the source the result is
                            ' A, B, C. Code 4 removes each source description that is present,
                            ' giving A. Matching is exact string equality of the descriptions.
                            If GetGEPipeGridComboListEnum(gePipeCostDBComboText) = 0 Then
                                Call ClearAllCostDBs()
                                For i = 1 To .NumCostDBsUsed
                                    Call AddCostDB(.CostDBDesc(i))
                                Next
                            ElseIf GetGEPipeGridComboListEnum(gePipeCostDBComboText) = 2 Then
                                For k = 1 To .NumCostDBsUsed
                                    Found = False
                                    For i = 1 To NumCostDBsUsed
                                        If CostDBDesc(i) = .CostDBDesc(k) Then
                                            Found = True
                                            Exit For
                                        End If
                                    Next i
                                    If Not Found Then Call AddCostDB(.CostDBDesc(k))
                                Next
                            ElseIf GetGEPipeGridComboListEnum(gePipeCostDBComboText) = 4 Then
                                For k = 1 To .NumCostDBsUsed
                                    For i = 1 To NumCostDBsUsed
                                        If CostDBDesc(i) = .CostDBDesc(k) Then
                                            Call RemoveCostDB(.CostDBDesc(k))
                                            Exit For
                                        End If
                                    Next i
                                Next k
                            End If
                        Case CPipe.pipelistItems.pipelistCostMultMaterial
                            Dim OldCostMult As Single
                            Dim NewCostMult As Single
                            ' When the cost multiplier units differ, every multiplier of every
                            ' type is converted through decimal before the units are switched.
                            ' Only then are the material-type multipliers overwritten from the
                            ' source. For example, 150 with a to-decimal factor of 0.01 and a
                            ' from-decimal factor of 1 becomes 1.5.
                            If .CostMultUnits <> mvarCostMultUnits Then
                                For i = 1 To mvarNumCostMults
                                    OldCostMult = GetCostMult(mvarCostMultType(i))
                                    NewCostMult = OldCostMult * Convert_To_Decimal(mvarCostMultUnits) * Convert_From_decimal(.CostMultUnits)
                                    SetCostMult(mvarCostMultType(i), NewCostMult)
                                Next
                                mvarCostMultUnits = .CostMultUnits
                            End If
                            For i = 1 To mvarNumCostMults
                                If mvarCostMultType(i) = optobjCostTypeEnum.optobjCostTypeMaterial Then
                                    SetCostMult(mvarCostMultType(i), .GetCostMult(mvarCostMultType(i)))
                                End If
                            Next i
                        Case CPipe.pipelistItems.pipelistCostMultInstall
                            Dim OldCostMult As Single
                            Dim NewCostMult As Single
                            ' Same unit handling as the material multipliers. All multipliers are
                            ' converted first, then only the installation-type ones are taken from
                            ' the source.
                            If .CostMultUnits <> mvarCostMultUnits Then
                                For i = 1 To mvarNumCostMults
                                    OldCostMult = GetCostMult(mvarCostMultType(i))
                                    NewCostMult = OldCostMult * Convert_To_Decimal(mvarCostMultUnits) * Convert_From_decimal(.CostMultUnits)
                                    SetCostMult(mvarCostMultType(i), NewCostMult)
                                Next
                                mvarCostMultUnits = .CostMultUnits
                            End If
                            For i = 1 To mvarNumCostMults
                                If mvarCostMultType(i) = optobjCostTypeEnum.optobjCostTypeInstallation Then
                                    SetCostMult(mvarCostMultType(i), .GetCostMult(mvarCostMultType(i)))
                                End If
                            Next i
                        Case CPipe.pipelistItems.pipelistCostMultMaint
                            Dim OldCostMult As Single
                            Dim NewCostMult As Single
                            ' Same unit handling again; after the conversion only the
                            ' maintenance-type multipliers are copied from the source.
                            If .CostMultUnits <> mvarCostMultUnits Then
                                For i = 1 To mvarNumCostMults
                                    OldCostMult = GetCostMult(mvarCostMultType(i))
                                    NewCostMult = OldCostMult * Convert_To_Decimal(mvarCostMultUnits) * Convert_From_decimal(.CostMultUnits)
                                    SetCostMult(mvarCostMultType(i), NewCostMult)
                                Next
                                mvarCostMultUnits = .CostMultUnits
                            End If
                            For i = 1 To mvarNumCostMults
                                If mvarCostMultType(i) = optobjCostTypeEnum.optobjCostTypeMaintenance Then
                                    SetCostMult(mvarCostMultType(i), .GetCostMult(mvarCostMultType(i)))
                                End If
                            Next i
                        Case CPipe.pipelistItems.pipelistCostMultAddLoss
                        Case CPipe.pipelistItems.pipelistServiceStart
                            ' -9999 marks an unset service time and is never scaled. When units
                            ' differ, ServiceEnd is converted through seconds before the start and
                            ' the units are taken, so both ends share one unit. For example, an
                            ' end of 2 with a to-seconds factor of 3600 and a from-seconds factor
                            ' of 1/60 becomes 120.
                            If .ServiceUnits <> ServiceUnits Then
                                If ServiceEnd <> -9999 Then
                                    ServiceEnd = ServiceEnd * Convert_To_seconds(ServiceUnits) * Convert_From_seconds(.ServiceUnits)
                                End If
                            End If
                            ServiceUnits = .ServiceUnits
                            ServiceStart = .ServiceStart
                        Case CPipe.pipelistItems.pipelistServiceEnd
                            ' Mirror of the start row: ServiceStart is rescaled into the source's
                            ' units unless it is -9999, then the units and end time are copied.
                            If .ServiceUnits <> ServiceUnits Then
                                If ServiceStart <> -9999 Then
                                    ServiceStart = ServiceStart * Convert_To_seconds(ServiceUnits) * Convert_From_seconds(.ServiceUnits)
                                End If
                            End If
                            ServiceUnits = .ServiceUnits
                            ServiceEnd = .ServiceEnd
                        Case CPipe.pipelistItems.pipelistOptConstraint
                            ' Code 0 clears and rebuilds the constraint list in the source's
                            ' order. Code 2 adds each source constraint that FindConstraint does
                            ' not find. Code 4 removes each one it finds, passing the same index
                            ' variable to FindConstraint and RemoveConstraint. Other codes write a
                            ' log entry.
                            If GetGEPipeGridComboListEnum(gePipeConstraintsComboText) = 0 Then
                                ClearConstraints()
                                NumCstr = .NumConstraints
                                For i = 1 To NumCstr
                                    ConstName = .ConstraintName(i)
                                    AddConstraint(ConstName)
                                Next i
                            ElseIf GetGEPipeGridComboListEnum(gePipeConstraintsComboText) = 2 Then
                                NumCstr = .NumConstraints
                                For i = 1 To NumCstr
                                    ConstName = .ConstraintName(i)
                                    If Not FindConstraint(ConstName, 0) Then
                                        AddConstraint(ConstName)
                                    End If
                                Next i
                            ElseIf GetGEPipeGridComboListEnum(gePipeConstraintsComboText) = 4 Then
                                For i = 1 To .NumConstraints
                                    ConstName = .ConstraintName(i)
                                    If FindConstraint(ConstName, index) Then RemoveConstraint(ConstName, index)
                                Next i
                            Else
                                WriteLog()
                            End If
                        Case CPipe.pipelistItems.pipelistDesignAlert
                            ' Code 0 replaces all design alerts with the source's set IDs and
                            ' versions. Code 2 adds those whose set ID has index 0 in this pipe,
                            ' and code 3 changes nothing. Code 4 removes those with an index above
                            ' 0; other codes write a log entry.
                            If GetGEPipeGridComboListEnum(gePipeDesignLimitsComboText) = 0 Then
                                ClearAllDesignAlerts()
                                For i = 1 To .NumDesignAlerts
                                    AddDesignAlert(.DesignAlertSetID(i), .DesignAlertVersion(i))
                                Next
                            ElseIf GetGEPipeGridComboListEnum(gePipeDesignLimitsComboText) = 2 Then
                                For i = 1 To .NumDesignAlerts
                                    If GetDesignAlertIndexInObject(.DesignAlertSetID(i)) = 0 Then
                                        AddDesignAlert(.DesignAlertSetID(i), .DesignAlertVersion(i))
                                    End If
                                Next
                            ElseIf GetGEPipeGridComboListEnum(gePipeDesignLimitsComboText) = 3 Then
                                'update later if needed.
                            ElseIf GetGEPipeGridComboListEnum(gePipeDesignLimitsComboText) = 4 Then
                                For i = 1 To .NumDesignAlerts
                                    k = CInt(GetDesignAlertIndexInObject(.DesignAlertSetID(i)))
                                    If k > 0 Then RemoveDesignAlert(.DesignAlertSetID(i))
                                Next
                            Else
                                WriteLog()
                            End If


                        Case CPipe.pipelistItems.pipelistNotes
                            ' Code 0 replaces the notes. Code 2 appends the source's notes after
                            ' two line breaks and passes the result through RemoveNotesCRLF. When
                            ' this pipe's notes are empty the source's are copied as they are, so
                            ' the result does not begin with the separator. Other codes write a
                            ' log entry.
                            If GetGEPipeGridComboListEnum(gePipeNotesComboText) = 0 Then
                                Notes = .Notes
                            ElseIf GetGEPipeGridComboListEnum(gePipeNotesComboText) = 2 Then
                                If Not EmptyString(Notes) Then
                                    Notes = RemoveNotesCRLF(Notes & vbCrLf & vbCrLf & .Notes, "", True)
                                Else
                                    Notes = .Notes
                                End If
                            Else
                                WriteLog()
                            End If
                        Case CPipe.pipelistItems.pipelistWallThickness
                            WallThickness = .WallThickness
                            WallThicknessUnits = .WallThicknessUnits
                        Case CPipe.pipelistItems.pipelistModulusElasticity
                            ModulusElasticity = .ModulusElasticity
                            ModulusElasticityUnits = .ModulusElasticityUnits
                        Case CPipe.pipelistItems.pipelistPoissonRatio
                            PoissonRatio = .PoissonRatio
                        ' Both restraint rows copy the type and the value together, so checking
                        ' either one brings over the pair.
                        Case CPipe.pipelistItems.pipelistRestraintType, CPipe.pipelistItems.pipelistRestraintValue
                            RestraintType = .RestraintType
                            RestraintValue = .RestraintValue
                        Case CPipe.pipelistItems.pipelistWavespeedSource
                            WavespeedSource = .WavespeedSource
                        Case CPipe.pipelistItems.pipelistWavespeed
                            Wavespeed = .Wavespeed
                            WavespeedUnits = .WavespeedUnits
                        Case CPipe.pipelistItems.pipelistRockSoilRigidity
                            RockSoilRigidity = .RockSoilRigidity
                            RockSoilRigidityUnits = .RockSoilRigidityUnits
                    End Select
                End If
            Next
            ' Each of material, size and type comes from the source when its flag is set and from
            ' this pipe otherwise. For example, with only size checked, the lookup uses this
            ' pipe's material and type and the source's size.
            If CalcZ = True Or DiameterChanged = True Or TypeChanged = True Then
                Dim MaterialIn As String
                Dim SizeIn As String
                Dim TypeIn As String
                If CalcZ = True Then MaterialIn = .Material Else MaterialIn = Material
                If DiameterChanged = True Then SizeIn = .Size Else SizeIn = Size
                If TypeChanged = True Then TypeIn = .MaterialType Else TypeIn = MaterialType
                Call PIPEMod.GetPipeMST(MaterialIn, SizeIn, TypeIn, LocalMaterialIndex, LocalSizeIndex, LocalSchedIndex)
                ' All three indices must be above 0. If any is 0, none of the three values is
                ' written, and the error names the combination that was tried.
                If LocalMaterialIndex > 0 And LocalSizeIndex > 0 And LocalSchedIndex > 0 Then
                    If CalcZ = True Then Material = .Material
                    If DiameterChanged = True Then
                        ' The source's size, ID units, geometry and dimension units are set first,
                        ' so the ID is computed straight into the new units. It is the table
                        ' entry's ID times the factor from the table's units to mvarIDUnits.
                        Size = .Size
                        mvarIDUnits = .IDUnits
                        mvarGeometry = .Geometry
                        mvarNonCylinderDimension1Units = .mvarNonCylinderDimension1Units
                        mvarNonCylinderDimension2Units = .mvarNonCylinderDimension2Units
                        mvarID = _
                            PipeMaterialList(LocalMaterialIndex).PipeSize(LocalSizeIndex).PipeType(LocalSchedIndex).ID * _
                            GetConversionFactor(10, PipeMaterialList(LocalMaterialIndex).PipeSize(LocalSizeIndex).PipeType(LocalSchedIndex).IDUnits, mvarIDUnits)
                        ' Only a non-zero geometry takes both non-cylinder dimensions from the
                        ' table and calls IDChange. With geometry 0, IDChange is not called here.
                        If Geometry <> 0 Then
                            mvarNonCylinderDimension1 = PipeMaterialList(LocalMaterialIndex).PipeSize(LocalSizeIndex).PipeType(LocalSchedIndex).NonCylinder1 * _
                            GetConversionFactor(10, PipeMaterialList(LocalMaterialIndex).PipeSize(LocalSizeIndex).PipeType(LocalSchedIndex).NonCylinder1Units, NonCylinderDimension1Units)
                            mvarNonCylinderDimension2 = PipeMaterialList(LocalMaterialIndex).PipeSize(LocalSizeIndex).PipeType(LocalSchedIndex).NonCylinder2 * _
                            GetConversionFactor(10, PipeMaterialList(LocalMaterialIndex).PipeSize(LocalSizeIndex).PipeType(LocalSchedIndex).NonCylinder2Units, NonCylinderDimension2Units)
                            Call IDChange()
                        End If
                    End If

                    ' Repeats the ID computation for a type change with the same indices. When
                    ' size and type are both checked, both blocks run and write the same ID.
                    If TypeChanged = True Then
                        MaterialType = .MaterialType
                        mvarIDUnits = .IDUnits
                        mvarGeometry = .Geometry
                        mvarNonCylinderDimension1Units = .mvarNonCylinderDimension1Units
                        mvarNonCylinderDimension2Units = .mvarNonCylinderDimension2Units
                        mvarID = PipeMaterialList(LocalMaterialIndex).PipeSize(LocalSizeIndex).PipeType(LocalSchedIndex).ID * _
                                GetConversionFactor(10, PipeMaterialList(LocalMaterialIndex).PipeSize(LocalSizeIndex).PipeType(LocalSchedIndex).IDUnits, mvarIDUnits)
                        If Geometry <> 0 Then
                            mvarNonCylinderDimension1 = PipeMaterialList(LocalMaterialIndex).PipeSize(LocalSizeIndex).PipeType(LocalSchedIndex).NonCylinder1 * _
                            GetConversionFactor(10, PipeMaterialList(LocalMaterialIndex).PipeSize(LocalSizeIndex).PipeType(LocalSchedIndex).NonCylinder1Units, NonCylinderDimension1Units)
                            mvarNonCylinderDimension2 = PipeMaterialList(LocalMaterialIndex).PipeSize(LocalSizeIndex).PipeType(LocalSchedIndex).NonCylinder2 * _
                            GetConversionFactor(10, PipeMaterialList(LocalMaterialIndex).PipeSize(LocalSizeIndex).PipeType(LocalSchedIndex).NonCylinder2Units, NonCylinderDimension2Units)
                            Call IDChange()
                        End If
                    End If
                    ' Roughness is filled in from the source only when no row copied it and this
                    ' pipe has none at all: RoughnessDB "None", type 0 and a roughness of 0 or
                    ' less.
                    If Not LossesChanged Then
                        If RoughnessDB = "None" And RoughnessType = 0 And Roughness <= 0 Then
                            RoughnessDB = .RoughnessDB
                            RoughnessType = .RoughnessType
                            Roughness = .Roughness
                            RoughnessUnits = .RoughnessUnits
                        End If
                    End If
                Else
                    ' Nothing from the material, size or type rows was applied. The message lists
                    ' the three values that were looked up.
                    mvarErrorString = "Pipe " & CommonStrings.ToSTR(mvarNumber) & ", " & MaterialIn & " / " & SizeIn & " / " & TypeIn & " is not available. MST data not changed."
                    AddStringToErrorArray(mvarErrorString)
                    ErrorsOccurred = True
                End If
            End If
        End With
        If MSTChanged Then
            'Execute this line even if the material, ID, or type changed earlier
            Call ChkPipeMSTConsistency(SourcePipe.PipeIndex, SourcePipe.Geometry, MSTMatchLevel, ErrorDesc)
            ' The check uses the source's pipe index and geometry. A non-zero match level adds
            ' ErrorDesc to the error array and restores the snapshot, undoing material, size and
            ' type changes made anywhere in this call, including those from the table lookup
            ' above.
            If MSTMatchLevel <> 0 Then
                mvarErrorString = ErrorDesc & "'. Material and diameter changes not made."
                AddStringToErrorArray(mvarErrorString)
                ErrorsOccurred = True
                'cancel any material changes that occurred
                Call CopyMeFromMST(SaveThis, False)
            End If
        End If
        ' UpdatePipeOnMSTAndIDChange runs on every call, whether or not any dimension changed,
        ' with LoadFlag False; the caller's LoadFlag is restored right after it.
        LoadFlag = False

        Call UpdatePipeOnMSTAndIDChange()
        LoadFlag = SaveFlag
        'get data for volume calculation
        If UnitsExist(mvarIDUnits) And InternalInsulationExists Then
            ReducedHydraulicDiameterForInternalInsulation(diaChangeEnum.diaInput, InsulationExceedsInternalDimensions)
            If InsulationExceedsInternalDimensions = True Then
                mvarErrorString = "Pipe " & CommonStrings.ToSTR(mvarNumber) & " internal insulation thickness is greater than the internal pipe dimensions."
                AddStringToErrorArray(mvarErrorString)
                ErrorsOccurred = True
            End If
        End If
        ' True means at least one message was added to the error array during this call; False
        ' means none was.
        CopyDataFromGrid = ErrorsOccurred
        ' Drops the reference to the snapshot once the rollback decision has been made.
        SaveThis = Nothing

    End Function
End Class
