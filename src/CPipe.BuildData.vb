' BuildData turns one pipe into a single comma-separated record by appending its fields, in a
' fixed order, to a StringBuilder. Most numbers pass through ToSTR and then CDecimalWrite, text is
' trimmed, flags go through CBooleanWrite, and nested objects (viscosity data and heat-transfer
' resistance layers) add the output of their own BuildData inline. Setting OutputDependentDataOnly
' to True leaves out the drawing, label, display and note fields, so a reader must know which mode
' produced a record. Variable-length lists are written as a count followed by their items, and no
' field carries a name, so position alone identifies each value.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Friend Class CPipe

    ''' <summary>
    ''' Passing True produces the shorter record. Elevation fields are kept even then whenever the
    ''' pipe has more than one length segment.
    ''' </summary>
    Friend Function BuildData(Optional ByVal OutputDependentDataOnly As Boolean = False) As String


        ' One builder collects every field, and a single ToString at the end returns the whole
        ' record.
        Dim mStr As New System.Text.StringBuilder
        Dim j As Integer 'array counter

        ' This is critical.  
        'its used to execute CDeciamlWrite(ToSTR()) failes
        ' Ignore this comand and drop thru.
        If EXE_Mode Then
            ' In EXE_Mode, any statement that raises an error is skipped and execution continues
            ' at the next one. A failed field then adds nothing, not even its comma, so every
            ' later value in the record moves one position earlier.
            On Error Resume Next
        End If


        ' The first field has no leading comma. Every later Append starts with ",", so the
        ' finished string has no trailing separator.
        mStr.Append(CDecimalWrite(ToSTR(mvarNumber)))
        mStr.Append("," & mvarName.Trim)
        mStr.Append("," & mvarLengthUnits.Trim)
        ' Elevation units and begin elevation are written for full output, or for any pipe with
        ' more than one segment. For example, with OutputDependentDataOnly True and one segment,
        ' both fields are dropped.
        If OutputDependentDataOnly = False Or NumLengthSegments > 1 Then
            mStr.Append("," & mvarElevationUnits.Trim)
            mStr.Append("," & CDecimalWrite(ToSTR(mvarBeginElevation))) 'from sng
        End If
        mStr.Append("," & CDecimalWrite(ToSTR(mvarNumLengthSegments)))
        ' Segment arrays are read from index 1. A count of 0 leaves only the count field.
        For j = 1 To mvarNumLengthSegments
            mStr.Append("," & CDecimalWrite(ToSTR(mvarLengthSegmentLength(j)))) 'from sng
            ' Uses the same test as the begin elevation, so each segment adds either one value
            ' (length) or two values (length and end elevation).
            If OutputDependentDataOnly = False Or NumLengthSegments > 1 Then
                mStr.Append("," & CDecimalWrite(ToSTR(mvarLengthSegmentEndElev(j)))) 'from sng
            End If
        Next
        If OutputDependentDataOnly = False Then
            mStr.Append("," & CDecimalWrite(ToSTR(VertexType))) 'int
            ' The point count comes from the graphical link's RealLink, not from the coordinate
            ' arrays. mvarX, mvarY and mvarZ must hold entries 1 through that count.
            mStr.Append("," & CDecimalWrite(ToSTR(mGoPipe.RealLink.PointsCount))) 'also from int
            For j = 1 To mGoPipe.RealLink.PointsCount
                mStr.Append("," & CDecimalWrite(mvarX(j).ToString)) 'from sng
                mStr.Append("," & CDecimalWrite(mvarY(j).ToString)) 'from sng
                mStr.Append("," & CDecimalWrite(mvarZ(j).ToString)) 'from sng
                ' VertexType 1 adds the actual coordinates after the drawn ones. For example, 4
                ' points give 24 values with VertexType 1 and 12 values otherwise.
                If VertexType = 1 Then
                    mStr.Append("," & CDecimalWrite(mvarXactual(j).ToString)) 'from sng
                    mStr.Append("," & CDecimalWrite(mvarYactual(j).ToString)) 'from sng
                    mStr.Append("," & CDecimalWrite(mvarZactual(j).ToString)) 'from sng
                End If
            Next
            mStr.Append("," & ActualXYZUnits.Trim)
        End If
        mStr.Append("," & CBooleanWrite(Defined))
        mStr.Append("," & CBooleanWrite(Locked))
        mStr.Append("," & CDecimalWrite(ToSTR(UpstreamJctLabel)))
        mStr.Append("," & CDecimalWrite(ToSTR(DownstreamJctLabel)))

        mStr.Append("," & CDecimalWrite(ToSTR(mvarID)))
        mStr.Append("," & mvarIDUnits.Trim)
        mStr.Append("," & CDecimalWrite(ToSTR(NonCylinderDimension1)))
        mStr.Append("," & NonCylinderDimension1Units.Trim)
        mStr.Append("," & CDecimalWrite(ToSTR(NonCylinderDimension2)))
        mStr.Append("," & NonCylinderDimension2Units.Trim)
        mStr.Append("," & mvarRoughnessDB.Trim)
        mStr.Append("," & CDecimalWrite(ToSTR(mvarRoughnessType)))
        mStr.Append("," & CDecimalWrite(ToSTR(mvarRoughness)))
        mStr.Append("," & mvarRoughnessUnits.Trim)
        ' The viscosity object's own BuildData output is placed inline, so its field count becomes
        ' part of this record's layout.
        mStr.Append("," & mvarViscosityData.BuildData)
        mStr.Append("," & CDecimalWrite(ToSTR(Geometry)))

        mStr.Append("," & Material.Trim)
        mStr.Append("," & Size.Trim)
        mStr.Append("," & MaterialType.Trim)
        mStr.Append("," & CDecimalWrite(ToSTR(mvarLosses)))
        ' The loss text is always prefixed with AddLossMgr.addLossVer. An empty PipeLossString is
        ' written as that prefix followed by "None".
        If EmptyString(PipeLossString) Then
            mStr.Append("," & AddLossMgr.addLossVer & "None")
        Else
            mStr.Append("," & AddLossMgr.addLossVer & PipeLossString)
        End If
        ' DesignFactor is read with the diaInput selector. ScalingFactor further down uses the
        ' same selector.
        mStr.Append("," & CDecimalWrite(ToSTR(DesignFactor(GlobalMod.diaChangeEnum.diaInput))))
        mStr.Append("," & CDecimalWrite(ToSTR(DesignFactorLosses)))
        mStr.Append("," & CDecimalWrite(ToSTR(InitialFlowType)))
        mStr.Append("," & CDecimalWrite(ToSTR(InitialFlow)))
        mStr.Append("," & InitialFlowUnits.Trim)
        mStr.Append("," & CDecimalWrite(ToSTR(FluidType)))
        ' An empty or missing FluidName writes an empty field. Otherwise the trimmed name passes
        ' through RemoveFluidComma, as do the size range name, constraint names and cost database
        ' descriptions below.
        mStr.Append("," & If(String.IsNullOrEmpty(FluidName), "", RemoveFluidComma(FluidName.Trim, "", True)))
        ' Only fluid types 2, 3, 4, 6 and 7 add pressure and pressure units. Types 0 and 1 add
        ' nothing, and so does any other value, such as 5.
        Select Case FluidType
            Case 0, 1
            Case 2, 3, 4, 6, 7
                mStr.Append("," & CDecimalWrite(ToSTR(FluidPressure)))
                mStr.Append("," & If(Not String.IsNullOrEmpty(FluidPressureUnits), FluidPressureUnits.Trim, ""))
        End Select
        mStr.Append("," & CDecimalWrite(ToSTR(FluidTemperature)))
        mStr.Append("," & If(Not String.IsNullOrEmpty(FluidTemperatureUnits), FluidTemperatureUnits.Trim, ""))
        mStr.Append("," & CDecimalWrite(ToSTR(FluidDensity)))
        mStr.Append("," & FluidDensityUnits.Trim)
        mStr.Append("," & CDecimalWrite(ToSTR(FluidViscosity)))
        mStr.Append("," & FluidViscosityUnits.Trim)
        mStr.Append("," & CDecimalWrite(ToSTR(FluidVaporPressure)))
        mStr.Append("," & FluidVaporPressureUnits.Trim)
        mStr.Append("," & CDecimalWrite(ToSTR(SpecialCondition)))
        mStr.Append("," & CDecimalWrite(ToSTR(ModelStatus)))
        ' An empty or missing PipeClosedBy is written as "None".
        mStr.Append("," & If(Not String.IsNullOrEmpty(PipeClosedBy), PipeClosedBy, "None"))
        mStr.Append("," & CDecimalWrite(ToSTR(WorkspaceID)))
        If OutputDependentDataOnly = False Then
            mStr.Append("," & CDecimalWrite(LabelX.ToString))
            mStr.Append("," & CDecimalWrite(LabelY.ToString))
            mStr.Append("," & CDecimalWrite(VRLabelX.ToString))
            mStr.Append("," & CDecimalWrite(VRLabelY.ToString))
            mStr.Append("," & CDecimalWrite(ToSTR(ShowNameNum)))
            mStr.Append("," & CDecimalWrite(ToSTR(ShowOnWorkspace)))
            mStr.Append("," & CDecimalWrite(ToSTR(ShowInModelData)))
            mStr.Append("," & CDecimalWrite(ToSTR(ShowInOutput)))
            mStr.Append("," & CDecimalWrite(ToSTR(ShowOnVR)))
            ' Color.Empty is stored as -1. Any other color is stored as its OLE integer from
            ' ColorTranslator.ToOle.
            If PipeColor = Color.Empty Then
                mStr.Append("," & CDecimalWrite(ToSTR(-1)))
            Else
                mStr.Append("," & CDecimalWrite(ToSTR(ColorTranslator.ToOle(PipeColor))))
            End If
            mStr.Append("," & CDecimalWrite(ToSTR(PipeStyle)))
            mStr.Append("," & CDecimalWrite(ToSTR(PipeThickness)))
        End If
        mStr.Append("," & CDecimalWrite(ToSTR(HeatTransferModel)))
        mStr.Append("," & CDecimalWrite(ToSTR(U)))
        mStr.Append("," & mvarU_Units.Trim)
        mStr.Append("," & CDecimalWrite(ToSTR(Internal_hc)))
        mStr.Append("," & CDecimalWrite(ToSTR(mvarAmbientTemperature)))
        mStr.Append("," & mvarAmbientTemperatureUnits.Trim)
        mStr.Append("," & CDecimalWrite(ToSTR(HTAreaRatio)))
        mStr.Append("," & CDecimalWrite(ToSTR(NumDesignAlerts)))
        ' Each design alert writes four values: the set ID, the version, and the fixed "0" and
        ' "None". For example, two alerts produce the count followed by eight values.
        For j = 1 To NumDesignAlerts
            mStr.Append("," & CDecimalWrite(ToSTR(mvarDesignAlertSetID(j))))
            mStr.Append("," & CDecimalWrite(ToSTR(mvarDesignAlertVersion(j))))
            mStr.Append(",0") 'Hold over for C3CheckCurrentPhase property
            mStr.Append(",None") 'Hold over for sDesignAlertChkCurrentVersion() property
        Next
        If OutputDependentDataOnly = False Then
            ' The notes length is written just before the notes text itself.
            mStr.Append("," & CDecimalWrite(ToSTR(Notes.Length)))
            mStr.Append("," & Notes.Trim)
        End If
        mStr.Append("," & CDecimalWrite(ToSTR(DesignFactorHeatTransfer)))
        If OutputDependentDataOnly = False Then
            mStr.Append("," & CBooleanWrite(WSLabelDefaultLocation))
            mStr.Append("," & CDecimalWrite(WSLabelFontname))
            mStr.Append("," & CDecimalWrite(ToSTR(WSLabelFontSize)))
            mStr.Append("," & CDecimalWrite(CStr(WSLabelFontBold)))
            mStr.Append("," & CDecimalWrite(ToSTR(WSLabelFontItalic)))
            mStr.Append("," & CDecimalWrite(ToSTR(ColorTranslator.ToOle(WSLabelColor))))
        End If
        mStr.Append("," & CDecimalWrite(ToSTR(mvarOptimizeFlag)))
        mStr.Append("," & RemoveFluidComma(PipeSizeRangeName, "", True))
        mStr.Append("," & CDecimalWrite(ToSTR(mvarLinkData)))
        mStr.Append("," & CDecimalWrite(ToSTR(mvarNumConstraints)))
        For j = 1 To mvarNumConstraints
            mStr.Append("," & RemoveFluidComma(mvarConstraintName(j), "", True))
        Next

        mStr.Append("," & CDecimalWrite(ToSTR(StaticBoundaryAngle)))
        mStr.Append("," & ConductivityUnits.Trim)
        mStr.Append("," & ThicknessUnits.Trim)
        mStr.Append("," & ToSTR(ResistanceGeometry).Trim)
        ' The first pass counts the qualifying layers so the count can come before them. A layer
        ' counts when its thickness is positive, its convection coefficient is nonzero, or its
        ' conductivity source type is 1. For example, a layer with zero thickness and zero
        ' convection but source type 1 still counts.
        Dim Ri As Integer 'Keeps track of the number of pipe insulation layers with specified insulation, convection, or a temp. dep. K.
        Ri = 0
        For j = 1 To 6
            If mvarHTResistance(j).Thickness > 0 Or mvarHTResistance(j).ConvectionCoeff <> 0 Or mvarHTResistance(j).ConductivitySourceType = 1 Then
                Ri = Ri + 1
            End If
        Next
        mStr.Append("," & CDecimalWrite(ToSTR(Ri)))
        ' The second pass writes the BuildData of each qualifying layer among the six fixed slots,
        ' in slot order.
        For j = 1 To 6
            If mvarHTResistance(j).Thickness <> 0 Or mvarHTResistance(j).ConvectionCoeff <> 0 Or mvarHTResistance(j).ConductivitySourceType = 1 Then
                mStr.Append("," & HTResistance(j).BuildData)
            End If
        Next
        ' These four fields are always written as constants here: 0 and three "NA" values.
        mStr.Append("," & CDecimalWrite(ToSTR(0))) 'Pipe End Vertex- Only used for segmentation
        mStr.Append("," & "NA") 'AltPipeSizeSectionName- Only used for segmentation
        mStr.Append("," & "NA") 'AltPipeSizeSectionThickness- Only used for segmentation
        mStr.Append("," & "NA") 'AltPipeSizeSectionThicknessUnits- Only used for segmentation
        mStr.Append("," & CDecimalWrite(ToSTR(StaticBoundaryAngleDownstream)))
        mStr.Append("," & CDecimalWrite(ToSTR(MomentumMixingLossUpstream)))
        mStr.Append("," & CDecimalWrite(ToSTR(ScalingFactor(GlobalMod.diaChangeEnum.diaInput))))
        mStr.Append("," & CDecimalWrite(ToSTR(KbaseComponentType)))
        mStr.Append("," & CDecimalWrite(ToSTR(NumParallelPipes)))
        ' The cost database count and the cost multiplier count are written with ToSTR only,
        ' without CDecimalWrite.
        mStr.Append("," & ToSTR(mvarNumCostDBsUsed))
        For j = 1 To mvarNumCostDBsUsed
            mStr.Append("," & RemoveFluidComma(mvarCostDBDesc(j), "", True))
        Next
        mStr.Append("," & ToSTR(mvarNumCostMults))
        mStr.Append("," & mvarCostMultUnits)
        ' Each cost multiplier adds a type and value pair after the shared units field.
        For j = 1 To mvarNumCostMults
            mStr.Append("," & ToSTR(mvarCostMultType(j)))
            mStr.Append("," & CDecimalWrite(ToSTR(mvarCostMultValue(j))))
        Next
        mStr.Append("," & ToSTR(NumService))
        mStr.Append("," & ServiceUnits)
        mStr.Append("," & CDecimalWrite(ToSTR(ServiceStart)))
        mStr.Append("," & CDecimalWrite(ToSTR(ServiceEnd)))
        mStr.Append("," & ToSTR(ZeroCostIfOptIsInitial))
        ' FluidIndex is written when SystemData.VariableProperties is 1, or for a temporary object
        ' with a positive index. Otherwise 0 is written. For example, VariableProperties 0,
        ' ThisIsATempObj False and FluidIndex 3 produce "0".
        If SystemData.VariableProperties = 1 Then
            mStr.Append("," & ToSTR(FluidIndex))
        Else
            If ThisIsATempObj = True And FluidIndex > 0 Then
                mStr.Append("," & ToSTR(FluidIndex))
            Else
                mStr.Append("," & ToSTR(0))
            End If
        End If
        mStr.Append("," & CDecimalWrite(ToSTR(FluidBulkModulus)))
        mStr.Append("," & FluidBulkModulusUnits.Trim)
        mStr.Append("," & CDecimalWrite(ToSTR(PartialFullPct)))
        mStr.Append("," & CDecimalWrite(ToSTR(WallThickness)))
        mStr.Append("," & WallThicknessUnits.Trim)
        mStr.Append("," & CDecimalWrite(ToSTR(ModulusElasticity)))
        mStr.Append("," & ModulusElasticityUnits.Trim)
        mStr.Append("," & CDecimalWrite(ToSTR(PoissonRatio)))
        mStr.Append("," & CDecimalWrite(ToSTR(WavespeedSource)))
        mStr.Append("," & CDecimalWrite(ToSTR(Wavespeed)))
        mStr.Append("," & WavespeedUnits.Trim)
        mStr.Append("," & CDecimalWrite(ToSTR(B)))
        mStr.Append("," & CDecimalWrite(ToSTR(NSections)))
        mStr.Append("," & CDecimalWrite(ToSTR(RestraintType)))
        mStr.Append("," & CDecimalWrite(ToSTR(RestraintValue)))
        mStr.Append("," & CDecimalWrite(ToSTR(TransientOutputType)))
        ' The count written is NumTransientOutputSections, while the loop writes
        ' TransientOutputSectionsUser entries 1 through NumTransientOutputSectionsUser.
        mStr.Append("," & ToSTR(NumTransientOutputSections))
        For j = 1 To NumTransientOutputSectionsUser
            mStr.Append("," & CDecimalWrite(ToSTR(TransientOutputSectionsUser(j))))
        Next
        mStr.Append("," & CDecimalWrite(ToSTR(NumThermalPipeSections)))
        mStr.Append("," & CDecimalWrite(CStr(mvarHeatFluxWithConvection)))
        mStr.Append("," & mvarHeatFluxWithConvectionUnits.Trim)

        mStr.Append("," & CDecimalWrite(CStr(ReferencePressureType)))
        mStr.Append("," & CDecimalWrite(CStr(ReferencePressure)))
        mStr.Append("," & ReferencePressureUnits.Trim)
        mStr.Append("," & CDecimalWrite(CStr(ReferencePressureLocation)))

        'storing all the standard loss types with their quantities in the file
        mStr.Append("," & CDecimalWrite(ToSTR(NumberOfEquivLengthTypes)))
        ' Scans the eight loss-type slots, 0 to 7, and writes an index and quantity pair only for
        ' positive quantities. For example, quantity 3 in slot 2 and quantity 1 in slot 5 give
        ' ",2,3,5,1" after the count.
        For j = 0 To 7
            'loop through all the available loss types
            If PipeEquivLengthTableQuantities(j) > 0 Then
                mStr.Append("," & CDecimalWrite(CStr(j)))
                mStr.Append("," & CDecimalWrite(CStr(PipeEquivLengthTableQuantities(j))))
            End If
        Next

        ' IncludeInSectioning is converted with CStr before CBooleanWrite formats it.
        mStr.Append("," & CBooleanWrite(CStr(IncludeInSectioning)))
        mStr.Append("," & ToSTR(SegmentLenghtDisplayType))
        mStr.Append("," & ToSTR(AmbientFluidDB))
        mStr.Append("," & ToSTR(AmbientFluidType))
        mStr.Append("," & AmbientFluidName.Trim)
        mStr.Append("," & ToSTR(AmbientFluidID))
        mStr.Append("," & CDecimalWrite(CStr(AmbientFluidPressure)))
        mStr.Append("," & AmbientFluidPressureUnits.Trim)
        mStr.Append("," & CDecimalWrite(CStr(AmbientFluidVelocity)))
        mStr.Append("," & AmbientFluidVelocityUnits.Trim)
        mStr.Append("," & PipeSoilDepthUnits.Trim)
        mStr.Append("," & ToSTR(AmbientFluidPhase))
        mStr.Append("," & CDecimalWrite(ToSTR(RockSoilRigidity)))
        mStr.Append("," & RockSoilRigidityUnits.Trim)
        mStr.Append("," & CDecimalWrite(CStr(TraceType)))
        mStr.Append("," & CDecimalWrite(PowerPerLen.ToString))
        mStr.Append("," & PowerPerLenUnits.Trim)
        mStr.Append("," & CDecimalWrite(NumTurnsPerLen.ToString))
        mStr.Append("," & NumTurnsPerLenUnits.Trim)
        mStr.Append("," & CStr(NoSnap))
        ' NoSnap is the last field. Any field added later must go after it, and any reader must be
        ' changed to match.
        Return mStr.ToString
    End Function

End Class
