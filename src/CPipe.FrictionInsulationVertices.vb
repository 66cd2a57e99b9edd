' Keeps a pipe's friction, insulation, wall-thickness and duct-size data in step with the
' catalogue entry found through GetPipeMST, which turns material, size and type into three indices
' into COMPDATA.PipeMaterialList. Most routines take a diaChangeType that chooses between the
' input fields and the solver fields (SolverSize, SolverMaterialType, mvarSolver*);
' SetPipeSizeToOptimum later copies the solver values back into the input fields and recomputes
' area and wall thickness. Several routines return early while LoadFlag is set, so values read
' from a file are not replaced by catalogue data. Other routines edit the drawn route (Xwksp/Ywksp
' vertices), merge a second pipe into this one, and write cost results as comma-separated text.
#Region " Imports "
Imports Northwoods.Go
Imports Northwoods.Go.Layout
Imports EpanetClass.CEpanet
Imports System.Math
Imports Microsoft.VisualBasic.ControlChars
Imports EGISException
#End Region

Partial Friend Class CPipe

#Region " Friend Property "

    ''' <summary>
    ''' Under solution method 7 the pipe's own temperature is used only when it is positive and
    ''' UsePipeIsothermalWhenAvailable is set; otherwise the global value applies. Example: pipe 520
    ''' with the flag on gives 520, and pipe 0 gives the global value. Under any other method the
    ''' pipe's own field is returned as is, even if it is zero.
    ''' </summary>
    Friend Property IsothermalTemperatureDegR() As Double
        Get
            If COMPDATA.SolutionData.SolutionMethod = 7 Then
                If mvarIsothermalTemperatureDegR > 0 And COMPDATA.SolutionData.UsePipeIsothermalWhenAvailable Then
                    IsothermalTemperatureDegR = mvarIsothermalTemperatureDegR
                Else
                    IsothermalTemperatureDegR = COMPDATA.SolutionData.IsothermalTemperatureDegR
                End If
            Else
                IsothermalTemperatureDegR = mvarIsothermalTemperatureDegR
            End If
        End Get
        Set(ByVal value As Double)
        End Set
    End Property

#End Region

#Region " Private Function "

    ''' <summary>
    ''' Recomputes the total additional loss coefficient into mvarLosses, using the diameter in feet
    ''' that belongs to the chosen change type, so it must run after that diameter is current.
    ''' </summary>
    Private Function UpdateAdditionalLossK(Optional ByRef diaChangeType As diaChangeEnum = diaChangeEnum.diaInput) As Single

        mvarLosses = mvarAddLossObj.CalcTotalK(False, -1, IDFeet(diaChangeType), GetSpecialOutputFlags(3, False))

    End Function

    ''' <summary>
    ''' Finds the friction data set for the catalogue entry. It tries the pipe's current roughness
    ''' database name first and falls back to the entry's default. It then writes the roughness
    ''' model, value and units to either the input fields or the solver fields.
    ''' </summary>
    Private Sub UpdateFrictionFactor(Optional ByRef diaChangeType As diaChangeEnum = diaChangeEnum.diaInput)

        Dim index As Integer

        ' With no material or no roughness database name there is nothing to look up, so the
        ' existing roughness is left as it is.
        If EmptyString(Material) Or EmptyString(mvarRoughnessDB) Then Exit Sub

        Dim Roughness_DataBaseName As String
        Dim Roughness_DataSetName As String

        ' Both names are read before the lookups because RoughnessDB and RoughnessUnits can be
        ' overwritten further down, and the unit conversion needs the units the pipe had on entry.
        Roughness_DataBaseName = mvarRoughnessDB
        Roughness_DataSetName = RoughnessUnits

        '   Set the roughness data base to that of the current pipe type
        Dim PipeMaterialBox As Integer
        Dim PipeSizeBox As Integer
        Dim PipeTypeBox As Integer

        Select Case diaChangeType
            Case diaChangeEnum.diaInput, diaChangeEnum.diaInputReduced
                GetPipeMST(Material, Size, MaterialType, PipeMaterialBox, PipeSizeBox, PipeTypeBox)
            Case diaChangeEnum.diaSolver, diaChangeEnum.diaSolverReduced
                ' Blank solver size or type is filled from the input values. This change stays on
                ' the pipe after the routine returns.
                If EmptyString(SolverSize) Then SolverSize = Size
                If EmptyString(SolverMaterialType) Then SolverMaterialType = MaterialType
                GetPipeMST(Material, SolverSize, SolverMaterialType, PipeMaterialBox, PipeSizeBox, PipeTypeBox)
        End Select

        ' An index of zero means the catalogue has no matching entry, so the lookup is abandoned.
        If PipeMaterialBox = 0 Or PipeSizeBox = 0 Or PipeTypeBox = 0 Then Exit Sub

        Dim PipeDiaSize As String
        With COMPDATA.PipeMaterialList(PipeMaterialBox).PipeSize(PipeSizeBox).PipeType(PipeTypeBox)
            index = .FrictionDataSetIndex(Roughness_DataBaseName)        'Use Roughness_DataBaseName if valid
            If index = 0 Then
                PipeDiaSize = .FrictionDataSetDefault
                index = .FrictionDataSetIndex(PipeDiaSize)
            Else
                PipeDiaSize = Roughness_DataBaseName
            End If

            ' Neither the named data set nor the default was found, so the database name is marked
            ' "None" and the roughness values are left unchanged.
            If index = 0 Then
                Select Case diaChangeType
                    Case diaChangeEnum.diaInput, diaChangeEnum.diaInputReduced
                        RoughnessDB = "None"
                    Case diaChangeEnum.diaSolver, diaChangeEnum.diaSolverReduced
                        mvarSolverRoughnessDB = "None"
                        RoughnessChange()
                End Select

            Else
                Select Case diaChangeType

                    Case diaChangeEnum.diaInput, diaChangeEnum.diaInputReduced
                        RoughnessDB = PipeDiaSize    'Set RoughnessDB to DefaultPipeSize If It Is No Longer Valid
                        RoughnessType = .FrictionModel(index)
                        If RoughnessType = 0 Then
                            ' For model 0 the catalogue roughness is rescaled into the units
                            ' already on the pipe, so the user's unit choice is kept. If those
                            ' units are not recognised, the catalogue's value and units are
                            ' adopted together.
                            If UnitsExist(Roughness_DataSetName) Then  'Use Roughness If It Is Unchanged
                                Roughness = .FrictionValue(index) * UNITS.GetConversionFactor(cConvertTypes.ePipeRoughnessMultiply, .FrictionValueUnits(index), Roughness_DataSetName)
                            Else
                                '   If rough datasetname was not valid
                                Roughness = .FrictionValue(index)
                                RoughnessUnits = .FrictionValueUnits(index)
                            End If
                        ElseIf RoughnessType = 10 Then
                            ' Model 10 follows the same pattern as model 0 but uses a
                            ' unitless-factor conversion.
                            If UnitsExist(Roughness_DataSetName) Then  'Use Roughness If It Is Unchanged
                                Roughness = .FrictionValue(index) * UNITS.GetConversionFactor(cConvertTypes.eUnitlessFactor, .FrictionValueUnits(index), Roughness_DataSetName)
                            Else
                                '   If rough datasetname was not valid
                                Roughness = .FrictionValue(index)
                                RoughnessUnits = .FrictionValueUnits(index)
                            End If
                        Else
                            ' Every other friction model stores the catalogue value unchanged with
                            ' units "None".
                            Roughness = .FrictionValue(index)
                            RoughnessUnits = "None"
                        End If
                    Case diaChangeEnum.diaSolver, diaChangeEnum.diaSolverReduced

                        ' The solver fields take the catalogue value and units without conversion.
                        ' RoughnessChange is then called so that dependent data picks up the new
                        ' roughness.
                        mvarSolverRoughnessDB = PipeDiaSize     'Set RoughnessDB to DefaultPipeSize If It Is No Longer Valid
                        mvarSolverRoughnessType = .FrictionModel(index)
                        mvarSolverRoughness = .FrictionValue(index)
                        mvarSolverRoughnessUnits = .FrictionValueUnits(index)
                        RoughnessChange()

                End Select

            End If

        End With

    End Sub

    ''' <summary>
    ''' For resistance layers 3 to 5, checks each conductivity source name against the catalogue's
    ''' insulation data sets and falls back to the combined data-set and database default. It then
    ''' stores the name and, when the lookup succeeds, the catalogue thickness and units.
    ''' </summary>
    Private Sub UpdateInsulationData(Optional ByRef diaChangeType As diaChangeEnum = diaChangeEnum.diaInput)

        '   Set the insulation data base name to that of the current pipe type
        Dim PipeMaterialBox As Integer
        Dim PipeSizeBox As Integer
        Dim PipeTypeBox As Integer
        Dim index As Integer

        ' Insulation lookups apply only to these four heat transfer models; any other model exits
        ' without changes.
        If HeatTransferModel <> htmHeatTransferModel.eU_value_material_w_insulation _
        And HeatTransferModel <> htmHeatTransferModel.eU_value_for_material_wo_insulation _
        And HeatTransferModel <> htmHeatTransferModel.eNone _
        And Not HeatTransferModel = htmHeatTransferModel.eImport_temperatures_time Then Exit Sub

        If EmptyString(Material) Then Exit Sub

        Select Case diaChangeType
            Case diaChangeEnum.diaInput, diaChangeEnum.diaInputReduced
                GetPipeMST(Material, Size, MaterialType, PipeMaterialBox, PipeSizeBox, PipeTypeBox)
            Case diaChangeEnum.diaSolver, diaChangeEnum.diaSolverReduced
                If EmptyString(SolverSize) Then SolverSize = Size
                If EmptyString(SolverMaterialType) Then SolverMaterialType = MaterialType
                GetPipeMST(Material, SolverSize, SolverMaterialType, PipeMaterialBox, PipeSizeBox, PipeTypeBox)
        End Select

        If PipeMaterialBox = 0 Or PipeSizeBox = 0 Or PipeTypeBox = 0 Then Exit Sub

        With COMPDATA.PipeMaterialList(PipeMaterialBox).PipeSize(PipeSizeBox).PipeType(PipeTypeBox)
            Dim ConductivityName As String
            ' Layers 1 and 6 are handled by UpdateConvCoefficients and layer 2 by
            ' UpdateHTWallThickness, so only 3 to 5 are visited here.
            For i As Integer = 3 To 5
                With mvarHTResistance(i)
                    ' Only layers whose conductivity comes from a catalogue source (type 1) are
                    ' looked up; all other layers keep their user values.
                    If .ConductivitySourceType = 1 Then
                        ConductivityName = .ConductivitySourceName
                        index = COMPDATA.PipeMaterialList(PipeMaterialBox).PipeSize(PipeSizeBox).PipeType(PipeTypeBox).InsulationDataSetIndex(ConductivityName, , True)

                        If index = 0 Then        'Use ConductivityName if valid

                            '   The name is not valid, so use the dataset or database default
                            ConductivityName = COMPDATA.PipeMaterialList(PipeMaterialBox).PipeSize(PipeSizeBox).PipeType(PipeTypeBox).InsulationDataSetAndDatabaseDefault

                            ' If the default is not found either, index stays 0. The default name
                            ' is still stored, but the thickness is kept.
                            index = COMPDATA.PipeMaterialList(PipeMaterialBox).PipeSize(PipeSizeBox).PipeType(PipeTypeBox).InsulationDataSetIndex(ConductivityName, , True)

                        Else
                            '   If name is valid, then name stays whatever is valid
                            ConductivityName = ConductivityName

                        End If

                        Select Case diaChangeType
                            Case diaChangeEnum.diaInput, diaChangeEnum.diaInputReduced
                                .ConductivitySourceName = ConductivityName

                                ' Thickness and its units are overwritten only when the data set
                                ' was found and its units are recognised, so the two always change
                                ' together.
                                If index > 0 Then        'Use Thickness & Units If Name Was Valid
                                    If UnitsExist(COMPDATA.PipeMaterialList(PipeMaterialBox).PipeSize(PipeSizeBox).PipeType(PipeTypeBox).InsulationThicknessUnits(index)) Then
                                        .Thickness = COMPDATA.PipeMaterialList(PipeMaterialBox).PipeSize(PipeSizeBox).PipeType(PipeTypeBox).InsulationThickness(index)
                                        .ThicknessUnits = COMPDATA.PipeMaterialList(PipeMaterialBox).PipeSize(PipeSizeBox).PipeType(PipeTypeBox).InsulationThicknessUnits(index)
                                    End If

                                End If

                            Case diaChangeEnum.diaSolver, diaChangeEnum.diaSolverReduced

                                .SolverConductivitySourceName = ConductivityName

                                If index > 0 Then        'Use Thickness & Units If Name Was Valid
                                    If UnitsExist(COMPDATA.PipeMaterialList(PipeMaterialBox).PipeSize(PipeSizeBox).PipeType(PipeTypeBox).InsulationThicknessUnits(index)) Then
                                        .SolverThickness = COMPDATA.PipeMaterialList(PipeMaterialBox).PipeSize(PipeSizeBox).PipeType(PipeTypeBox).InsulationThickness(index)
                                        .SolverThicknessUnits = COMPDATA.PipeMaterialList(PipeMaterialBox).PipeSize(PipeSizeBox).PipeType(PipeTypeBox).InsulationThicknessUnits(index)
                                    End If
                                End If

                        End Select

                    End If
                End With
            Next
        End With

    End Sub

#End Region

#Region " Friend Sub "

    ''' <summary>
    ''' Stores a diameter in feet into the input or solver field and recomputes the area only when
    ''' the value actually changes. In EXE_Mode, runtime errors inside the routine are skipped
    ''' instead of raised.
    ''' </summary>
    Friend Sub IDFeetSet(ByRef vdata As Double, Optional ByRef diaChangeType As diaChangeEnum = diaChangeEnum.diaInput)

        If EXE_Mode Then On Error Resume Next

        Select Case diaChangeType

            Case diaChangeEnum.diaInput
                If mvarIDFeet <> vdata Then
                    mvarIDFeet = vdata
                    CalcPipeArea(diaChangeEnum.diaInput, False)
                End If

            Case diaChangeEnum.diaSolver
                If mvarSolverIDFeet <> vdata Then
                    mvarSolverIDFeet = vdata

                    ' A solver duct becomes a square of side d. Its hydraulic diameter 4A/P =
                    ' 4d²/4d = d then matches the diameter just set.
                    If Geometry = ptGeometryTypes.eDuct Then
                        mvarSolverDuctWidthFeet = vdata
                        mvarSolverDuctHeightFeet = vdata
                    End If

                    CalcPipeArea(diaChangeEnum.diaSolver, False)
                End If

            Case diaChangeEnum.diaInputReduced, diaChangeEnum.diaSolverReduced
                ' Reduced change types are not stored; only a log entry is written.
                WriteLog()
        End Select

    End Sub

    ''' <summary>
    ''' Moves the sized result into the input fields, or restores the saved input when ResetFlag is
    ''' True. A reset relies on an earlier non-reset call having saved the originals.
    ''' </summary>
    Friend Sub SetPipeSizeToOptimum(Optional ByRef ResetFlag As Boolean = False)
        Dim ou As String
        Dim PipeMaterialBox As Integer
        Dim PipeSizeBox As Integer
        Dim PipeTypeBox As Integer

        If Not IsAutomatedSizingUsedAny() Then Exit Sub

        ' The originals are saved before the discrete/dependent check, so they are recorded even
        ' for pipes that exit at the next test.
        If ResetFlag = False Then
            OriginalMaterial = Material
            OriginalSize = Size
            OriginalType = MaterialType
        End If

        If IsPipeDiscreteOrDependent() = False Then Exit Sub
        If ResetFlag = True Then
            Material = OriginalMaterial
            Size = OriginalSize
            MaterialType = OriginalType
        Else
            If Not EmptyString(SolverSize) Then Size = SolverSize
            If Not EmptyString(SolverMaterialType) Then MaterialType = SolverMaterialType
        End If

        GetPipeMST(Material, Size, MaterialType, PipeMaterialBox, PipeSizeBox, PipeTypeBox)
        If PipeTypeBox > 0 Then
            ' The pipe's current display units are kept so that changing the catalogue entry does
            ' not change the units the user sees.
            ou = mvarIDUnits
            Geometry = COMPDATA.PipeMaterialList(PipeMaterialBox).Geometry
            With COMPDATA.PipeMaterialList(PipeMaterialBox).PipeSize(PipeSizeBox).PipeType(PipeTypeBox)
                ' The catalogue diameter goes to feet and then into the kept units. Example: 6
                ' inches shown in feet gives 6 × (1/12) × 1 = 0.5.
                mvarID = .ID * UNITS.Convert_To_Feet(.IDUnits) * UNITS.Convert_From_Feet(ou)
                mvarIDUnits = ou

                If Geometry = ptGeometryTypes.eDuct Then
                    ou = mvarNonCylinderDimension1Units
                    mvarNonCylinderDimension1 = .NonCylinder1 * UNITS.Convert_To_Feet(.NonCylinder1Units) * UNITS.Convert_From_Feet(ou)
                    mvarNonCylinderDimension1Units = ou

                    ou = mvarNonCylinderDimension2Units
                    mvarNonCylinderDimension2 = .NonCylinder2 * UNITS.Convert_To_Feet(.NonCylinder2Units) * UNITS.Convert_From_Feet(ou)
                    mvarNonCylinderDimension2Units = ou
                End If

            End With
        End If

        If ResetFlag = True Then
            ' On reset the feet values are rebuilt from the restored catalogue dimensions, not
            ' from solver values.
            mvarIDFeet = mvarID * UNITS.Convert_To_Feet(mvarIDUnits)
            If Geometry = ptGeometryTypes.eDuct Then
                mvarDuctWidthFeet = mvarNonCylinderDimension1 * UNITS.Convert_To_Feet(mvarNonCylinderDimension1Units)
                mvarDuctHeightFeet = mvarNonCylinderDimension2 * UNITS.Convert_To_Feet(mvarNonCylinderDimension2Units)
            End If
        Else
            ' Only positive solver values are copied, so a pipe the solver never sized keeps its
            ' input diameter, area and duct sides.
            If mvarSolverIDFeet > 0 Then mvarIDFeet = mvarSolverIDFeet
            If mvarSolverAreaSqFt > 0 Then mvarArea = mvarSolverAreaSqFt
            If Geometry = ptGeometryTypes.eDuct Then
                If mvarSolverDuctWidthFeet > 0 Then mvarDuctWidthFeet = mvarSolverDuctWidthFeet
                If mvarSolverDuctHeightFeet > 0 Then mvarDuctHeightFeet = mvarSolverDuctHeightFeet
            End If
        End If

        ' The area and the heat-transfer wall thickness are refreshed last, after the size,
        ' geometry and feet values are final.
        CalcPipeArea(diaChangeEnum.diaInput, True)

        UpdateHTWallThickness()
    End Sub

    ''' <summary>
    ''' Converts duct width and height to feet, mirrors them into the solver fields, and when both
    ''' are known derives area and hydraulic diameter. Example: 2 ft by 1 ft gives area 2, perimeter
    ''' 6 and diameter 4 × 2 / 6 ≈ 1.333 ft.
    ''' </summary>
    Private Sub DuctSizeChange()

        If LoadFlag Then Exit Sub

        Dim DuctWidthExists As Boolean
        Dim DuctHeightExists As Boolean

        Dim Perimeter As Single

        Select Case Geometry

            Case ptGeometryTypes.eDuct
                DuctWidthExists = False
                DuctHeightExists = False

                If UnitsExist(mvarNonCylinderDimension1Units) Then
                    mvarDuctWidthFeet = mvarNonCylinderDimension1 * UNITS.Convert_To_Feet(mvarNonCylinderDimension1Units)
                    mvarSolverDuctWidthFeet = mvarDuctWidthFeet
                    DuctWidthExists = True
                End If

                If UnitsExist(mvarNonCylinderDimension2Units) Then
                    mvarDuctHeightFeet = mvarNonCylinderDimension2 * UNITS.Convert_To_Feet(mvarNonCylinderDimension2Units)
                    mvarSolverDuctHeightFeet = mvarDuctHeightFeet
                    DuctHeightExists = True
                End If

                If DuctWidthExists And DuctHeightExists Then
                    mvarArea = mvarDuctWidthFeet * mvarDuctHeightFeet

                    Perimeter = 2 * mvarDuctWidthFeet + 2 * mvarDuctHeightFeet
                    ' A zero perimeter would divide by zero, so in that case the previous diameter
                    ' is kept.
                    If Perimeter > 0 Then mvarIDFeet = 4 * mvarArea / Perimeter

                    mvarSolverIDFeet = mvarIDFeet
                    mvarSolverAreaSqFt = mvarArea
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Index 0 updates both coefficients, 1 only the internal one, and 6 only the ambient one. Each
    ''' coefficient is the layer's value scaled by the factor from the pipe's U units to
    ''' Btu/hr·ft²·R. Without recognised U units nothing changes.
    ''' </summary>
    Private Sub UpdateConvCoefficients(Optional ByRef Index As Integer = 0)

        If Not UnitsExist(mvarU_Units) Then Exit Sub

        Select Case HeatTransferModel
            Case htmHeatTransferModel.eU_value_material_w_insulation, htmHeatTransferModel.eU_value_for_material_wo_insulation, _
                 htmHeatTransferModel.eNone, htmHeatTransferModel.eImport_temperatures_time

                Dim UFactor As Single = UNITS.Convert_To_Btu_p_hr_ft2_R(mvarU_Units)

                If Index = 0 Or Index = 1 Then
                    mvarInternalConvectionCoefUser = UFactor * mvarHTResistance(1).ConvectionCoeff
                End If

                ' The ambient coefficient is set only when layer 6 is not catalogue-sourced and
                ' temperatures are not imported.
                If (Index = 0 Or Index = 6) AndAlso (mvarHTResistance(6).ConductivitySourceType = 0 And Not HeatTransferModel = htmHeatTransferModel.eImport_temperatures_time) Then
                    mvarAmbientConvectionCoef = UFactor * mvarHTResistance(6).ConvectionCoeff
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Perimeter is recovered from the hydraulic diameter relation D = 4A/P. For a circle of
    ''' diameter 1 this gives 4 × 0.785 / 1 ≈ 3.14. It defaults to the reduced solver values.
    ''' </summary>
    Friend Property Perimeter(Optional ByVal diaChangeType As diaChangeEnum = diaChangeEnum.diaSolverReduced) As Single
        Get
            Perimeter = 4 * Area(diaChangeType) / IDFeet(diaChangeType)
        End Get
        Set(ByVal value As Single)
        End Set
    End Property

    ''' <summary>
    ''' Removes vertex 2 repeatedly until only the two endpoints remain, so the loop depends on
    ''' RemoveVertex lowering NumVerticies each time.
    ''' </summary>
    Friend Sub RemoveAllVertices()
        Do While NumVerticies <> 2
            RemoveVertex(2)
        Loop
    End Sub

    ''' <summary>
    ''' Converts the catalogue wall thickness from feet into the pipe's wall thickness units. When
    ''' those units are missing it first adopts preferred units slot 10.
    ''' </summary>
    Private Sub UpdateWallThickness(Optional ByRef diaChangeType As diaChangeEnum = diaChangeEnum.diaInput)

        Dim PipeMaterialBox As Integer
        Dim PipeSizeBox As Integer
        Dim PipeTypeBox As Integer

        If LoadFlag Then Exit Sub

        Select Case diaChangeType
            Case diaChangeEnum.diaInput, diaChangeEnum.diaInputReduced
                GetPipeMST(Material, Size, MaterialType, PipeMaterialBox, PipeSizeBox, PipeTypeBox)
            Case diaChangeEnum.diaSolver, diaChangeEnum.diaSolverReduced
                GetPipeMST(Material, SolverSize, SolverMaterialType, PipeMaterialBox, PipeSizeBox, PipeTypeBox)
        End Select

        If PipeMaterialBox > 0 And PipeSizeBox > 0 And PipeTypeBox > 0 Then
            Dim WallThicknessFeet As Single = COMPDATA.PipeMaterialList(PipeMaterialBox).PipeSize(PipeSizeBox).PipeType(PipeTypeBox).WallThicknessFeet
            If Not UnitsExist(WallThicknessUnits) Then
                WallThicknessUnits = COMPDATA.ParameterData.PreferredUnits(10)
            End If
            mvarWallThickness = WallThicknessFeet * UNITS.Convert_From_Feet(WallThicknessUnits)
        End If

    End Sub

    ''' <summary>
    ''' Sets the thickness of resistance layer 2 from the catalogue wall thickness, but only for the
    ''' four supported heat transfer models and only when the layer is applied, catalogue-sourced
    ''' and has recognised units.
    ''' </summary>
    Private Sub UpdateHTWallThickness(Optional ByRef diaChangeType As diaChangeEnum = diaChangeEnum.diaInput)

        Dim PipeMaterialBox As Integer
        Dim PipeSizeBox As Integer
        Dim PipeTypeBox As Integer

        If LoadFlag Then Exit Sub

        If HeatTransferModel <> htmHeatTransferModel.eU_value_material_w_insulation _
        And HeatTransferModel <> htmHeatTransferModel.eU_value_for_material_wo_insulation _
        And HeatTransferModel <> htmHeatTransferModel.eNone _
        And Not HeatTransferModel = htmHeatTransferModel.eImport_temperatures_time Then Exit Sub

        Select Case diaChangeType
            Case diaChangeEnum.diaInput, diaChangeEnum.diaInputReduced
                GetPipeMST(Material, Size, MaterialType, PipeMaterialBox, PipeSizeBox, PipeTypeBox)
            Case diaChangeEnum.diaSolver, diaChangeEnum.diaSolverReduced
                GetPipeMST(Material, SolverSize, SolverMaterialType, PipeMaterialBox, PipeSizeBox, PipeTypeBox)
        End Select

        Dim WallThicknessFeet As Single
        If PipeMaterialBox > 0 And PipeSizeBox > 0 And PipeTypeBox > 0 Then
            WallThicknessFeet = COMPDATA.PipeMaterialList(PipeMaterialBox).PipeSize(PipeSizeBox).PipeType(PipeTypeBox).WallThicknessFeet
        Else
            Exit Sub
        End If

        With mvarHTResistance(2)
            If UnitsExist(.ThicknessUnits) And .Applied And Not .ConductivitySourceType = 0 Then
                .Thickness = WallThicknessFeet * UNITS.Convert_From_Feet(.ThicknessUnits)
            End If
        End With

    End Sub

    ''' <summary>
    ''' The walk runs backwards so that removing a point does not shift the indices still to be
    ''' visited.
    ''' </summary>
    Friend Sub RemoveRedundantVertices()
        For index As Integer = CType(mGoPipe.RealLink, Northwoods.Go.GoStroke).PointsCount - 1 To 2 Step -1
            ' And binds tighter than Or, so a point is removed when it is in line with both
            ' neighbours either vertically or horizontally. Example: (0,0),(0,5),(0,9) loses
            ' (0,5).
            If Xwksp(index) = Xwksp(index - 1) And Xwksp(index) = Xwksp(index + 1) _
            Or Ywksp(index) = Ywksp(index - 1) And Ywksp(index) = Ywksp(index + 1) Then
                RemoveVertex(index)
            End If
        Next
    End Sub

    ''' <summary>
    ''' True only when every segment is horizontal or vertical; a pipe with fewer than two vertices
    ''' counts as orthogonal.
    ''' </summary>
    Friend Function IsPipeOrthogonal() As Boolean
        IsPipeOrthogonal = True
        For index As Integer = 2 To NumVerticies
            If Not (Xwksp(index) = Xwksp(index - 1) Or Ywksp(index) = Ywksp(index - 1)) Then
                IsPipeOrthogonal = False
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Moves an L-shaped corner to the opposite corner of the same rectangle. Example: with
    ''' previous (0,0), vertex (5,0) and next (5,4), the vertex becomes (0,4). A vertex that is not
    ''' such a corner is left unchanged.
    ''' </summary>
    Friend Sub FlipVertex(ByRef VertIndex As Integer)
        If Xwksp(VertIndex) = Xwksp(VertIndex + 1) And Ywksp(VertIndex) = Ywksp(VertIndex - 1) Then
            Xwksp(VertIndex) = Xwksp(VertIndex - 1)
            Ywksp(VertIndex) = Ywksp(VertIndex + 1)
        ElseIf Xwksp(VertIndex) = Xwksp(VertIndex - 1) And Ywksp(VertIndex) = Ywksp(VertIndex + 1) Then
            Xwksp(VertIndex) = Xwksp(VertIndex + 1)
            Ywksp(VertIndex) = Ywksp(VertIndex - 1)
        End If
    End Sub

    ''' <summary>
    ''' The first vertex is tested against the segment that follows it. Every other vertex is tested
    ''' only against the segment that precedes it.
    ''' </summary>
    Friend Function IsVertexOrthogonal(ByRef Vertex As Integer) As Boolean
        IsVertexOrthogonal = True
        If Vertex = 1 Then
            If Not (Xwksp(Vertex) = Xwksp(Vertex + 1) Or Ywksp(Vertex) = Ywksp(Vertex + 1)) Then
                IsVertexOrthogonal = False
            End If
        ElseIf Vertex = NumVerticies Then
            If Not (Xwksp(Vertex) = Xwksp(Vertex - 1) Or Ywksp(Vertex) = Ywksp(Vertex - 1)) Then
                IsVertexOrthogonal = False
            End If
        ElseIf Not (Xwksp(Vertex) = Xwksp(Vertex - 1) Or Ywksp(Vertex) = Ywksp(Vertex - 1)) Then
            IsVertexOrthogonal = False
        End If
    End Function

#End Region

#Region " Friend Function "

    ''' <summary>
    ''' Merges OtherPipe into this pipe: lengths, design factors, additional losses and the drawn
    ''' route. ErrorMessage is cleared first, so an empty message after the call means the merge
    ''' took place.
    ''' </summary>
    Friend Sub LumpData(ByRef OtherPipe As CPipe, Optional ByRef ErrorMessage As String = "")

        Dim LocalElevation As Single, LocalLength As Single
        Dim index As Integer
        Dim ResultString As String

        ErrorMessage = ""

        With OtherPipe
            If Not NearRealNumbers(ID, .ID, 0.99999) Then
                ErrorMessage = "Cannot lump pipes. Diameters are different."
            ElseIf Not UnitsExist(LengthUnits) Then
                ErrorMessage = "Cannot lump pipes. Length not defined for source pipe."
            ElseIf Not UnitsExist(.LengthUnits) Then
                ErrorMessage = "Cannot lump pipes. Length not defined for lumped pipe."
            Else
                If Not DesignFactor(diaChangeEnum.diaInput) = .DesignFactor(diaChangeEnum.diaInput) Then
                    ' The design factor is weighted by total length. Example: 1.0 over 100 ft and
                    ' 1.2 over 300 ft give (100 + 360) / 400 = 1.15.
                    DesignFactor(diaChangeEnum.diaInput) = (DesignFactor(diaChangeEnum.diaInput) * LengthTotalFeet + .DesignFactor(diaChangeEnum.diaInput) * .LengthTotalFeet) / (LengthTotalFeet + .LengthTotalFeet)
                End If

                If DesignFactorLosses <> .DesignFactorLosses Then
                    ' The loss design factor is weighted by each pipe's loss K. This guard avoids
                    ' dividing by zero when both Ks are zero. Example: K 2 at 1.0 and K 6 at 1.5
                    ' give (2 + 9) / 8 = 1.375.
                    If AddLossK(False) > 0 Or .AddLossK(False) > 0 Then
                        DesignFactorLosses = (DesignFactorLosses * AddLossK(False) + .DesignFactorLosses * .AddLossK(False)) / (AddLossK(False) + .AddLossK(False))
                    End If

                End If

                ' When both pipes are single level segments at one elevation, the lengths are
                ' simply added; otherwise each of the other pipe's segments is appended.
                If NumLengthSegments <= 1 And .NumLengthSegments <= 1 _
                And NearRealNumbers(LengthSegmentEndElevFeet(1), .LengthSegmentEndElevFeet(1), 0.99999) _
                And NearRealNumbers(BeginElevFeet, .LengthSegmentEndElevFeet(1), 0.99999) _
                And NearRealNumbers(LengthSegmentEndElevFeet(1), .BeginElevFeet, 0.99999) _
                And NearRealNumbers(BeginElevFeet, .BeginElevFeet, 0.99999) Then
                    'Only one length segment and both pipes are horizontal
                    LocalLength = .LengthSegmentLength(1) * UNITS.GetConversionFactor(cConvertTypes.ePipeLengthMultiply, .LengthUnits, LengthUnits)
                    mvarLengthSegmentLength(1) = mvarLengthSegmentLength(1) + LocalLength
                    mvarLengthSegmentLengthFeet(1) = mvarLengthSegmentLength(1) * UNITS.GetConversionFactor(cConvertTypes.ePipeLengthMultiply, LengthUnits, "feet") 'This is just a reference value


                    SetPipeLength()
                Else
                    'More than a single horizontal pipe will be added
                    For index = 1 To .NumLengthSegments
                        LocalLength = .LengthSegmentLength(index) * UNITS.GetConversionFactor(cConvertTypes.ePipeLengthMultiply, .LengthUnits, LengthUnits)
                        ' Lengths and end elevations are converted into this pipe's own length and
                        ' elevation units before they are appended.
                        LocalElevation = .LengthSegmentEndElev(index) * UNITS.GetConversionFactor(cConvertTypes.ePipeLengthMultiply, .ElevationUnits, ElevationUnits)
                        AddLengthSegment(LocalLength, LocalElevation)
                    Next
                End If

                ' The other pipe's losses pass through their string form into this pipe's loss
                ' object, and PipeLossString is then rebuilt from the merged object.
                ResultString = .AddLossObj.BuildLossString()
                mvarAddLossObj.ParseLossString(ResultString, True)
                PipeLossString = mvarAddLossObj.BuildLossString

                ' The shared joint is counted once (−1), and copying starts at the other pipe's
                ' vertex 2. The route is kept under 100 points.
                If (NumVerticies + .NumVerticies - 1) < 100 Then
                    For index = 2 To .NumVerticies
                        CType(CType(GoPipe.RealLink, Northwoods.Go.GoStroke), Northwoods.Go.GoStroke).AddPoint(.Xwksp(index), .Ywksp(index))
                    Next

                ElseIf NumVerticies < 100 Then
                    ' When the full route would reach the limit, only the other pipe's end point
                    ' is added.
                    CType(CType(GoPipe.RealLink, Northwoods.Go.GoStroke), Northwoods.Go.GoStroke).AddPoint(.Xwksp(.NumVerticies), .Ywksp(.NumVerticies))
                Else
                    ' With this pipe already at the limit, its last vertex is moved onto the other
                    ' pipe's end.
                    Xwksp(NumVerticies) = .PointEnd.X
                    Ywksp(NumVerticies) = .PointEnd.Y
                End If

                RemoveRedundantVertices()

            End If

        End With

    End Sub

    Friend Sub SetLoadFlagForObj(ByRef LoadFlagValue As Integer)
        ' Any nonzero value turns loading on.
        LoadFlag = Not LoadFlagValue = 0
    End Sub

    ''' <summary>
    ''' Builds one comma-separated record: number, a literal 1 and the optimise flag. For lookup or
    ''' regression optimisation it then adds a count followed by type, amount and trimmed
    ''' description triples, first for pipe costs and then for additional-loss costs. Any other flag
    ''' yields only the first three fields.
    ''' </summary>
    Friend Function ArchiveCostOutput() As String
        ' In EXE_Mode, errors are skipped, so a failing field leaves the record built so far.
        If EXE_Mode Then On Error Resume Next
        ArchiveCostOutput = ToSTR(mvarNumber)
        ArchiveCostOutput = ArchiveCostOutput & "," & ToSTR(1)
        ArchiveCostOutput = ArchiveCostOutput & "," & ToSTR(mvarOptimizeFlag)
        Select Case mvarOptimizeFlag
            Case eOptimizeTypes.eLookupOptimization
                ArchiveCostOutput = ArchiveCostOutput & "," & CDecimalWrite(ToSTR(mvarNumCostTypeAmounts))
                For I As Integer = 1 To mvarNumCostTypeAmounts
                    ArchiveCostOutput = ArchiveCostOutput & "," & CDecimalWrite(ToSTR(mvarCostType(I)))
                    ArchiveCostOutput = ArchiveCostOutput & "," & CDecimalWrite(ToSTR(mvarCostTypeAmount(I)))
                    ArchiveCostOutput = ArchiveCostOutput & "," & mvarCostTypeDBDesc(I).Trim
                Next

                ArchiveCostOutput = ArchiveCostOutput & "," & CDecimalWrite(ToSTR(mvarNumAddLossCostTypeAmounts))
                For I As Integer = 1 To mvarNumAddLossCostTypeAmounts
                    ArchiveCostOutput = ArchiveCostOutput & "," & CDecimalWrite(ToSTR(mvarAddLossCostType(I)))
                    ArchiveCostOutput = ArchiveCostOutput & "," & CDecimalWrite(ToSTR(mvarAddLossCostTypeAmount(I)))
                    ArchiveCostOutput = ArchiveCostOutput & "," & mvarAddLossCostTypeDBDesc(I).Trim
                Next

            Case eOptimizeTypes.eRegressionOptimization, eOptimizeTypes.eBothRegressionNLP

                ArchiveCostOutput = ArchiveCostOutput & "," & CDecimalWrite(ToSTR(mvarNumCostTypeAmounts))
                For I As Integer = 1 To mvarNumCostTypeAmounts
                    ArchiveCostOutput = ArchiveCostOutput & "," & CDecimalWrite(ToSTR(mvarCostType(I)))
                    ArchiveCostOutput = ArchiveCostOutput & "," & CDecimalWrite(ToSTR(mvarCostTypeAmount(I)))
                    ArchiveCostOutput = ArchiveCostOutput & "," & mvarCostTypeDBDesc(I).Trim
                Next

                ArchiveCostOutput = ArchiveCostOutput & "," & CDecimalWrite(ToSTR(mvarNumAddLossCostTypeAmounts))
                For I As Integer = 1 To mvarNumAddLossCostTypeAmounts
                    ArchiveCostOutput = ArchiveCostOutput & "," & CDecimalWrite(ToSTR(mvarAddLossCostType(I)))
                    ArchiveCostOutput = ArchiveCostOutput & "," & CDecimalWrite(ToSTR(mvarAddLossCostTypeAmount(I)))
                    ArchiveCostOutput = ArchiveCostOutput & "," & mvarAddLossCostTypeDBDesc(I).Trim
                Next

        End Select

    End Function

#End Region

End Class
