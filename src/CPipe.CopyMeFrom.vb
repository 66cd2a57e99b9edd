' Copies one pipe's input settings onto this pipe, keeps a snapshot of recent inlet and outlet
' results that can be put back later, sets a cost multiplier by type, and takes begin and end
' elevations from the connected junctions. CopyMeFrom holds LoadFlag at True while it assigns
' properties, then sets it False to recompute area, wall thickness and convection coefficients,
' and finally restores the caller's flag. SaveRecentOutputToTempVars and
' LoadRecentOutputFromTempVars share the mvarRecent fields, so a load returns only what the latest
' save stored.
Imports CodeBase.GlobalMod
Imports CodeBase.ArrayMod
Imports CodeBase.UNITS
Imports CodeBase.WORKMOD
Imports CodeBase.COMPDATA
Imports CodeBase.RENVEVIAUnitsMod
Imports CodeBase.COMPMOD
Imports CodeBase.PIPEMOD
Imports CodeBase.NumStrings
Imports CodeBase.CostCodeBase
Imports CodeBase.JctMod
Imports CodeBase.ItemTags
Imports CodeBase.SectionCalcsMod
Imports CodeBase.Unique
Imports CodeBase.InOutMod
Imports CodeBase.RENVEVIAArrays
Imports CodeBase.CommonStrings

Partial Friend Class CPipe

  ''' <summary>
  ''' Lower CopyLevel values copy more: the pipe number is copied only below 3, junction links only
  ''' below 2, and geometry points, status, label positions and label fonts only below 5.
  ''' </summary>
  Friend Sub CopyMeFrom(ByRef OtherPipe As CPipe, ByRef CopyLevel As Integer)
    'when copyLevel variable = 1, the user object is being copied for a write diagram to a text file operation
    '   that is currently being done (popup menu)
    'when copyLevel variable = 2, the user object is being copied for a paste is being done (popup menu)
    'when copyLevel variable = 3, the user object is being copied for an underlay data to diagram operation 
    'when copyLevel variable = 4, the user object is being copied for an scenario copy operation (popup menu)
    'when copyLevel variable = 5, the user object is being copied for a paste/copy as in Access (popup menu)
    Dim St As String
    Dim TempLoadFlag As Boolean
    Dim TempBOrig As Single
    Dim TempLengthTotal As Single
    Dim K As Integer

    ' In EXE_Mode any failing assignment is skipped and the copy carries on, so that property
    ' keeps whatever value it had before.
    If EXE_Mode Then On Error Resume Next

    ' The caller's LoadFlag is saved here and put back at the end, so the copy leaves the load
    ' state as it found it.
    TempLoadFlag = LoadFlag
    LoadFlag = True
    TempBOrig = B
    TempLengthTotal = LengthTotalFeet
    With OtherPipe
      If CopyLevel < 3 Then Number = .Number
      Name = .Name

      ' Segments are cleared first so the source's segments replace this pipe's segments instead
      ' of being appended; units and begin elevation go straight into the fields before the
      ' segments are added.
      ClearAllLengthSegments()
      mvarLengthUnits = .LengthUnits
      mvarElevationUnits = .ElevationUnits
      mvarBeginElevation = .BeginElevation
      For K = 1 To .NumLengthSegments
        AddLengthSegment(.LengthSegmentLength(K), .LengthSegmentEndElev(K))
      Next K

      If CopyLevel < 5 Then
        ' Points are cleared before adding, or the link would keep its old vertices. ReDim without
        ' Preserve sizes the three actual-coordinate arrays to the source count, and the loop then
        ' fills them from the source.
        mGoPipe.RealLink.ClearPoints()
        VertexType = .VertexType
        ReDim mvarXactual(0 To .NumVerticies)
        ReDim mvarYactual(0 To .NumVerticies)
        ReDim mvarZactual(0 To .NumVerticies)
        ' The loop fills indexes 1 to NumVerticies, so index 0 of each array keeps its default
        ' after the ReDim. Link points come from the source's workspace coordinates, and the
        ' actual coordinates come from its fields.
        For K = 1 To .NumVerticies
          mGoPipe.RealLink.AddPoint(New PointF(.Xwksp(K), .Ywksp(K)))
          mvarXactual(K) = .mvarXactual(K)
          mvarYactual(K) = .mvarYactual(K)
          mvarZactual(K) = .mvarZactual(K)
        Next K
      End If
      ActualXYZUnits = .ActualXYZUnits
      Defined = .Defined
      Locked = .Locked
      ' Only CopyLevel 1 carries the junction labels and indexes, so pasted, underlay and scenario
      ' copies are not tied to the source's junctions.
      If CopyLevel < 2 Then
        UpstreamJctLabel = .UpstreamJctLabel
        DownstreamJctLabel = .DownstreamJctLabel
        UpstreamJctIndex = .UpstreamJctIndex
        DownstreamJctIndex = .DownstreamJctIndex
      End If
      Geometry = .Geometry
      ID = .ID
      IDUnits = .IDUnits
      If .IsPipeDiscreteOrDependent Then Call ResetIDData() 'force recaulc of table values

      NonCylinderDimension1 = .NonCylinderDimension1
      NonCylinderDimension1Units = .NonCylinderDimension1Units
      NonCylinderDimension2 = .NonCylinderDimension2
      NonCylinderDimension2Units = .NonCylinderDimension2Units
      ' IDChange runs after ID, IDUnits and both non-cylinder dimensions are set, so it works from
      ' the complete new cross-section data.
      IDChange()

      RoughnessDB = .RoughnessDB
      RoughnessType = .RoughnessType
      Roughness = .Roughness
      RoughnessUnits = .RoughnessUnits
      Material = .Material
      Size = .Size
      MaterialType = .MaterialType
      Losses = .Losses
      PipeLossString = .PipeLossString
      NumberOfEquivLengthTypes = .NumberOfEquivLengthTypes
      PipeTotalEquivLengthFeet = .PipeTotalEquivLengthFeet
      ' The equivalent-length quantities are a fixed set of eight entries, indexes 0 to 7.
      For K = 0 To 7
        PipeEquivLengthTableQuantities(K) = .PipeEquivLengthTableQuantities(K)
      Next K
      ' Only the diaInput entry of DesignFactor is copied; any other entries keep this pipe's
      ' values.
      DesignFactor(GlobalMod.diaChangeEnum.diaInput) = .DesignFactor(GlobalMod.diaChangeEnum.diaInput)
      DesignFactorLosses = .DesignFactorLosses
      DesignFactorHeatTransfer = .DesignFactorHeatTransfer
      NumParallelPipes = .NumParallelPipes

      InitialFlowType = .InitialFlowType
      InitialFlow = .InitialFlow
      InitialFlowUnits = .InitialFlowUnits
      FluidType = .FluidType
      FluidName = .FluidName
      FluidPressure = .FluidPressure
      FluidPressureUnits = .FluidPressureUnits
      FluidTemperature = .FluidTemperature
      FluidTemperatureUnits = .FluidTemperatureUnits
      FluidDensity = .FluidDensity
      FluidDensityUnits = .FluidDensityUnits
      FluidViscosity = .FluidViscosity
      FluidViscosityUnits = .FluidViscosityUnits
      FluidBulkModulus = .FluidBulkModulus
      FluidBulkModulusUnits = .FluidBulkModulusUnits
      FluidVaporPressure = .FluidVaporPressure
      FluidVaporPressureUnits = .FluidVaporPressureUnits
      FluidIndex = .FluidIndex

      PartialFullPct = .PartialFullPct 'Indicates % full

      WallThickness = .WallThickness
      WallThicknessUnits = .WallThicknessUnits
      ModulusElasticity = .ModulusElasticity
      ModulusElasticityUnits = .ModulusElasticityUnits
      PoissonRatio = .PoissonRatio

      B = .B
      NSections = .NSections
      WavespeedSource = .WavespeedSource
      Wavespeed = .Wavespeed
      WavespeedUnits = .WavespeedUnits
      RestraintType = .RestraintType
      RestraintValue = .RestraintValue
      SpecialCondition = .SpecialCondition
      ShowNameNum = .ShowNameNum
      If CopyLevel < 5 Then
        ModelStatus = .ModelStatus
        SolutionStatus = .SolutionStatus
        PipeClosedBy = .PipeClosedBy
        WorkspaceID = .WorkspaceID
        LabelX = .LabelX
        LabelY = .LabelY
        VRLabelX = .VRLabelX
        VRLabelY = .VRLabelY
        ShowOnWorkspace = .ShowOnWorkspace
        ShowInModelData = .ShowInModelData
        ShowInOutput = .ShowInOutput
        ShowOnVR = .ShowOnVR
      End If
      PipeColor = .PipeColor
      PipeStyle = .PipeStyle
      PipeThickness = .PipeThickness

      'The U values are "defined" by adjacent sections peculiar to OLGA
      'when copying a pipe to the same diagram but to the left or right
      'of a pipe in OTS, the values from the left pipe are unwanted for the new
      'pipe, so they should not be copied; the new pipe values get defined
      'automatically
      U_Units = "None"
      HeatFluxWithConvectionUnits = "None"
      HeatTransferModel = .HeatTransferModel
      ' U and U_Units are assigned from the source right after the "None" reset above, and
      ' HeatFluxWithConvectionUnits is likewise set from the source further down.
      U = .U
      U_Units = .U_Units
      Internal_hc = .Internal_hc
      AmbientTemperature = .AmbientTemperature
      AmbientTemperatureUnits = .AmbientTemperatureUnits
      AmbientFluidDB = .AmbientFluidDB
      AmbientFluidType = .AmbientFluidType
      AmbientFluidName = .AmbientFluidName
      AmbientFluidID = .AmbientFluidID
      AmbientFluidPhase = .AmbientFluidPhase
      AmbientFluidPressure = .AmbientFluidPressure
      AmbientFluidPressureUnits = .AmbientFluidPressureUnits
      AmbientFluidVelocity = .AmbientFluidVelocity
      AmbientFluidVelocityUnits = .AmbientFluidVelocityUnits
      PipeSoilDepthUnits = .PipeSoilDepthUnits
      HTAreaRatio = .HTAreaRatio
      HeatFluxWithConvection = .HeatFluxWithConvection
      HeatFluxWithConvectionUnits = .HeatFluxWithConvectionUnits

      Notes = .Notes

      If CopyLevel < 5 Then
        WSLabelDefaultLocation = .WSLabelDefaultLocation
        WSLabelFontname = .WSLabelFontname
        WSLabelFontSize = .WSLabelFontSize
        WSLabelFontBold = .WSLabelFontBold
        WSLabelFontItalic = .WSLabelFontItalic
        WSLabelColor = .WSLabelColor
      End If

      mvarOptimizeFlag = .OptimizeFlag
      PipeSizeRangeName = .PipeSizeRangeName
      LinkData = .LinkData

      ' Constraints are rebuilt by name: cleared first, then added once for each of the source's
      ' constraints.
      ClearConstraints()
      For K = 1 To .NumConstraints
        St = .ConstraintName(K)
        AddConstraint(St)
      Next K

      StaticBoundaryAngle = .StaticBoundaryAngle
      StaticBoundaryAngleDownstream = .StaticBoundaryAngleDownstream
      MomentumMixingLossUpstream = .MomentumMixingLossUpstream
      ConductivityUnits = .ConductivityUnits
      ThicknessUnits = .ThicknessUnits
      ResistanceGeometry = .ResistanceGeometry
      ' For each of the six resistances, ResistanceType is set to K on both the source and this
      ' pipe before the copy, so the source object is changed too. The order entries are copied as
      ' they are.
      For K = 1 To 6
        .HTResistance(K).ResistanceType = K
        mvarHTResistance(K).ResistanceType = K
        mvarHTResistance(K).CopyMeFrom(.HTResistance(K))
        mvarHTResistanceOrder(K) = .HTResistanceOrder(K)
      Next K
      ' The convection coefficients are recomputed once the resistances are in place; they are
      ' computed again after LoadFlag is cleared below.
      Call UpdateConvCoefficients(0)

      TraceType = .TraceType
      PowerPerLen = .PowerPerLen
      PowerPerLenUnits = .PowerPerLenUnits
      NumTurnsPerLen = .NumTurnsPerLen
      NumTurnsPerLenUnits = .NumTurnsPerLenUnits
      NoSnap = .NoSnap
      ScalingFactor(GlobalMod.diaChangeEnum.diaInput) = .ScalingFactor(GlobalMod.diaChangeEnum.diaInput)
      ' Design alerts and cost databases are cleared and then re-added from the source, so
      ' duplicates cannot build up over repeated copies.
      ClearAllDesignAlerts()
      For K = 1 To .NumDesignAlerts
        AddDesignAlert(.DesignAlertSetID(K), .DesignAlertVersion(K))
      Next K
      ClearAllCostDBs()
      For K = 1 To .NumCostDBsUsed
        St = .CostDBDesc(K)
        AddCostDB(St)
      Next K

      mvarCostMultUnits = .CostMultUnits
      ' The loop runs over this pipe's own multiplier types and asks the source for each one. A
      ' type that only the source has is not copied.
      For K = 1 To mvarNumCostMults
        SetCostMult(mvarCostMultType(K), .GetCostMult(mvarCostMultType(K)))
      Next K

      ServiceUnits = .ServiceUnits
      ServiceStart = .ServiceStart
      ServiceEnd = .ServiceEnd
      ZeroCostIfOptIsInitial = .ZeroCostIfOptIsInitial

      TransientOutputType = .TransientOutputType
      NumTransientOutputSections = .NumTransientOutputSections
      ' The loop bound is read from this pipe after NumTransientOutputSections has been assigned.
      For K = 1 To NumTransientOutputSectionsUser
        TransientOutputSectionsUser(K) = .TransientOutputSectionsUser(K)
      Next K
      NumThermalPipeSections = .NumThermalPipeSections
      OutputFlowPipe = .OutputFlowPipe
      PipeHeatFlux = .PipeHeatFlux

      ReferencePressureType = .ReferencePressureType
      ReferencePressure = .ReferencePressure
      ReferencePressureUnits = .ReferencePressureUnits
      ReferencePressureLocation = .ReferencePressureLocation

      IncludeInSectioning = .IncludeInSectioning
      SegmentLenghtDisplayType = .SegmentLenghtDisplayType
      PipeInWhichLeg = .PipeInWhichLeg
      Selected = .Selected
    End With
    ' The scenario name comes from the scenario manager's current path, not from the source pipe.
    ScenarioName = ScenarioMgr.CurrentPathName

    ' LoadFlag is set False so the three recalculations below run outside load mode; the saved
    ' flag is restored afterwards.
    LoadFlag = False

    CalcPipeArea(GlobalMod.diaChangeEnum.diaInput, False)
    UpdateHTWallThickness(GlobalMod.diaChangeEnum.diaInput) 'also calcs hcresist()
    Call UpdateConvCoefficients(0) 'calcs hc()
    LoadFlag = TempLoadFlag

  End Sub

  ''' <summary>
  ''' Snapshots the flow and the inlet and outlet pressures and temperatures so
  ''' LoadRecentOutputFromTempVars can restore them later.
  ''' </summary>
  Friend Sub SaveRecentOutputToTempVars()
    mvarRecentOutputFlowPipe = OutputFlowPipe
    mvarRecentPipePressureInlet = mvarPipePressureInlet
    mvarRecentPipePressureOutlet = mvarPipePressureOutlet
    mvarRecentPipeTempInlet = mvarPipeTempInlet
    mvarRecentPipeTempOutlet = mvarPipeTempOutlet
  End Sub

  ''' <summary>
  ''' Writes back the latest snapshot; if no save was made, the mvarRecent fields hold their
  ''' defaults and those are what get loaded.
  ''' </summary>
  Friend Sub LoadRecentOutputFromTempVars()
    OutputFlowPipe = mvarRecentOutputFlowPipe
    mvarPipePressureInlet = mvarRecentPipePressureInlet
    mvarPipePressureOutlet = mvarRecentPipePressureOutlet
    mvarPipeTempInlet = mvarRecentPipeTempInlet
    mvarPipeTempOutlet = mvarRecentPipeTempOutlet
  End Sub

  ''' <summary>
  ''' Searches the type list from 1 to mvarNumCostMults and overwrites the value at the first match.
  ''' A type that is not in the list changes nothing. For example, if the type sits at index 3, only
  ''' mvarCostMultValue(3) is set.
  ''' </summary>
  Friend Sub SetCostMult(ByRef CostMultType As optobjCostTypeEnum, ByRef CostMultValue As Single)
    Dim J As Integer
    For J = 1 To mvarNumCostMults
      If mvarCostMultType(J) = CostMultType Then
        mvarCostMultValue(J) = CostMultValue
        Exit For
      End If
    Next J
  End Sub

  ''' <summary>
  ''' Sets the begin elevation from the upstream junction and the last segment's end elevation from
  ''' the downstream junction, then calls SetPipeElevs.
  ''' </summary>
  Friend Sub SetEndElevationsToJcts()
    Dim JctForIndex As Integer
    Dim TempEndElev As Single
    If EXE_Mode Then On Error Resume Next
    ' The junction stores this pipe's elevation in feet, and Convert_From_Feet turns it into the
    ' junction's units. If the junction has empty units, the begin elevation is left as it was,
    ' but the empty units are still copied.
    JctForIndex = JctIndexFromTag(UpstreamJctLabel)
    If JctForIndex > 0 Then
      With JctObj(JctForIndex)
        If Not EmptyString(.ElevationUnits) Then mvarBeginElevation = .PipeElevationFeet(mvarNumber) * Convert_From_Feet(.ElevationUnits)
        mvarElevationUnits = .ElevationUnits
      End With
    ElseIf UnitsExist(ParameterData.DefaultElevationUnits) Then
      mvarBeginElevation = ParameterData.DefaultElevation
      mvarElevationUnits = ParameterData.DefaultElevationUnits
    Else
      mvarBeginElevation = 0
      mvarElevationUnits = "None"
    End If
    JctForIndex = JctIndexFromTag(DownstreamJctLabel)
    ' The end elevation can only be stored when at least one length segment exists; it goes into
    ' the last segment.
    If JctForIndex > 0 And mvarNumLengthSegments > 0 Then
      With JctObj(JctForIndex)
        ' If this pipe has no recognised units, or its units already match the junction's, it
        ' takes the junction's units and the converted value.
        If Not UnitsExist(mvarElevationUnits) Or mvarElevationUnits = .ElevationUnits Then
          mvarElevationUnits = .ElevationUnits
          If Not EmptyString(.ElevationUnits) Then TempEndElev = (.PipeElevationFeet(mvarNumber) * Convert_From_Feet(.ElevationUnits))
        ElseIf UnitsExist(.ElevationUnits) Then
          If Not EmptyString(.ElevationUnits) Then TempEndElev = .PipeElevationFeet(mvarNumber) * Convert_From_Feet(.ElevationUnits)
          If Not EmptyString(.ElevationUnits) And Not EmptyString(mvarElevationUnits) Then TempEndElev = (TempEndElev * Convert_To_Feet(.ElevationUnits)) * Convert_From_Feet(mvarElevationUnits)
        End If
      End With
      ' TempEndElev stays 0 when no branch above set it, for example when the junction's units are
      ' empty, so the last segment's end elevation becomes 0.
      mvarLengthSegmentEndElev(mvarNumLengthSegments) = TempEndElev
    End If
    SetPipeElevs()
  End Sub

End Class
