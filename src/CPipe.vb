Imports System.Math
Imports Northwoods.Go
Imports ArrowVR
Imports EGIS
Imports AFT.FluidMath_DLL.SinglePhase
Imports AFT.RegionOfAttraction
Partial Friend Class CPipe

    ' Datastructure for Model Pipe object

    ' Encapsulated class  -  This class wraps the GoPipe Class:
    ' The 'public' members of the encapsulated class are not directly exposed.
    ' They are implemented as member functions of the class.
    ' This way - if you want to change the Model pipe object => GoPipe link is unaffected,
    ' just change 'this' class.
#Region "Common Code"
#Region "Properties"
#Region "Pipe Object"
    ''' <summary>
    ''' The workspace object this class wraps. The coordinate, lock and label properties all read
    ''' and write through it instead of keeping their own copies.
    ''' </summary>
    Private mGoPipe As AFTDiagramPipe
    ''' <summary>
    ''' Read-only here. Nothing in this part of the class assigns mGoPipe.
    ''' </summary>
    Friend ReadOnly Property GoPipe As AFTDiagramPipe
        Get
            Return mGoPipe
        End Get
    End Property
    ''' <summary>
    ''' PipeIndex is separate from mvarNumber. Junction elevation lookups use mvarNumber.
    ''' </summary>
    Friend PipeIndex As Integer

    Private _VRObject As AFTDiagramPipe
    ''' <summary>
    ''' Kept in a separate field from mGoPipe. Setting it does not change the workspace object that
    ''' the coordinate and label properties use.
    ''' </summary>
    Friend Property VRObject As AFTDiagramPipe
        Get
            Return _VRObject
        End Get
        Set(ByVal value As AFTDiagramPipe)
            _VRObject = value
        End Set
    End Property

    ''' <summary>
    ''' Default property, so an indexer on the pipe reads and writes the X of a link point. The
    ''' index is 1-based and maps to GetPoint(index - 1).
    ''' </summary>
    Default Public Property mvarX(ByVal index As Integer) As Single
        Get
            Try
                ' Any failure, such as no link yet or an index past the last point, reads as 0
                ' instead of throwing.
                mvarX = mGoPipe.RealLink.GetPoint(index - 1).X
            Catch ex As Exception
                mvarX = 0
            End Try
        End Get
        Set(ByVal value As Single)
            Try
                ' Negative X is clamped to 0, so points cannot be placed left of the workspace
                ' origin.
                If value < 0 Then
                    value = 0
                End If
                ' The current Y is read back so only X changes. A failed read gives Y = 0, and a
                ' failed SetPoint is ignored without notice.
                mGoPipe.RealLink.SetPoint(index - 1, New PointF(value, mvarY(index)))
            Catch ex As Exception
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Same rules as the X indexer: 1-based index, 0 on a failed read, and negatives clamped to 0
    ''' on write.
    ''' </summary>
    Public Property mvarY(ByVal index As Integer) As Single
        Get
            Try
                mvarY = mGoPipe.RealLink.GetPoint(index - 1).Y
            Catch ex As Exception
                mvarY = 0
            End Try
        End Get
        Set(ByVal value As Single)
            Try
                If value < 0 Then
                    value = 0
                End If
                ' Reads back the current X so that only Y changes.
                mGoPipe.RealLink.SetPoint(index - 1, New PointF(mvarX(index), value))
            Catch ex As Exception
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Link points are two-dimensional PointF values, so Z always reads 0 and any value written is
    ''' discarded.
    ''' </summary>
    Public Property mvarZ(ByVal index As Integer) As Single
        Get
            mvarZ = 0
        End Get
        Set(ByVal value As Single)
        End Set
    End Property

    Friend Property Locked() As Boolean
        Get
            ' The lock state is read only from the outer object's Movable flag. The link and label
            ' flags set below are not checked.
            Locked = Not mGoPipe.Movable
        End Get
        Set(ByVal Value As Boolean)
            ' Locking has to reach the outer object, its link and its label separately. Each one
            ' has its own Movable flag, and the outer object and the link also have Resizable.
            mGoPipe.Movable = Not Value
            mGoPipe.Resizable = Not Value
            mGoPipe.RealLink.Movable = Not Value
            mGoPipe.RealLink.Resizable = Not Value
            mGoPipe.AFTLabel.Movable = Not Value
        End Set
    End Property

    Friend Property LabelX() As Single
        Get
            Try
                ' LabelX returns 0 when the label cannot be read. LabelY and LabelText have no
                ' such guard and will throw.
                LabelX = GoPipe.AFTLabel.Left
            Catch ex As Exception
                LabelX = 0
            End Try
        End Get
        Set(ByVal Value As Single)
            Try
                ' A failed write is ignored, so the label keeps its old position.
                GoPipe.AFTLabel.Left = Value
            Catch ex As Exception
            End Try
        End Set
    End Property

    Friend Property LabelY() As Single
        Get
            ' There is no Try here, unlike LabelX. A missing pipe object or label throws to the
            ' caller.
            LabelY = GoPipe.AFTLabel.Top
        End Get
        Set(ByVal Value As Single)
            GoPipe.AFTLabel.Top = Value
        End Set
    End Property

    Friend Property LabelText() As String
        Get
            ' Goes through mGoPipe directly with no Try, so a missing label throws.
            LabelText = mGoPipe.AFTLabel.Text
        End Get
        Set(ByVal Value As String)
            mGoPipe.AFTLabel.Text = Value
        End Set
    End Property
#End Region


#Region "Serialized Properties"
    Private _NoSnap As Boolean
    Friend Property NoSnap() As Boolean
        Get
            NoSnap = _NoSnap
        End Get
        Set(ByVal Value As Boolean)
            _NoSnap = Value
        End Set
    End Property
    ''' <summary>
    ''' GetPipeAngleValues passes this number to the junction elevation lookups.
    ''' </summary>
    Private mvarNumber As Integer
    Private mvarName As String
    Private mvarLengthUnits As String
    Private mvarElevationUnits As String
    Private mvarBeginElevation As Single
    ''' <summary>
    ''' Upper bound for the segment number accepted by GetPipeAngleValues.
    ''' </summary>
    Private mvarNumLengthSegments As Integer
    ''' <summary>
    ''' GetPipeAngleValues reads only the feet arrays declared further down. Changing these
    ''' unit-bearing arrays does not change the computed slope until the feet arrays are updated.
    ''' </summary>
    Private mvarLengthSegmentLength() As Single
    Private mvarLengthSegmentEndElev() As Single

    Friend VertexType As Integer

    'for high point trap code
    Friend HPTMaxStatPress As Double
    Friend HPTMaxStatPressAtEnd As Double
    Friend HPTMinStatPress As Double
    Friend HPTMinStatPressAtEnd As Double


    ' x,y,z actual location (in CAD coordinate system with problem units)
    Private mvarXactual() As Single
    Private mvarYactual() As Single
    Private mvarZactual() As Single
    Friend ActualXYZUnits As String
    Friend Defined As Boolean


    ' Upstream/Downstream Junction Label index to JctTag#.  For drawing purposes.  The label is
    ' drawn at the end of the pipe at the junction.  The 1 end always has a lower label #.
    ' The JctTag# is just a unique identifier.  This Jct# makes access faster and gives the order to
    ' label the junctions.  The 1 end of the pipe should have a lower # then the 2 end.  This is forced 
    ' when drawn from the CAD file.  This allows for implied flow and makes for more left to right drawing.

    Friend UpstreamJctLabel As Integer
    Friend DownstreamJctLabel As Integer

    'Properties for diameter (if defined)
    Private mvarID As Single
    Private mvarIDUnits As String
    'Properties for non-cylinder shapes
    Private mvarNonCylinderDimension1 As Single
    Private mvarNonCylinderDimension1Units As String
    Private mvarNonCylinderDimension2 As Single
    Private mvarNonCylinderDimension2Units As String

    'LosesData Object(s) to be used.

    Private mvarRoughnessDB As String
    Private mvarRoughnessType As Integer
    Private mvarRoughness As Single
    Private mvarRoughnessUnits As String
    Private mvarViscosityData As CViscosityModel

    Private mvarGeometry As Integer

    Friend Material As String
    Friend Size As String
    Friend MaterialType As String

    ' Pipe losses
    Private mvarLosses As Single
    Private mvarPipeLossString As String

    Friend PipeTotalEquivLengthFeet As Single
    Friend NumberOfEquivLengthTypes As Integer
    Friend PipeEquivLengthTableQuantities() As Single
    Private mvarDesignFactor As Single
    Friend DesignFactorLosses As Single
    Friend DesignFactorHeatTransfer As Single
    Private mvarNumParallelPipes As Integer
    Private mvarPartialFullPct As Single

    ' Pipe initialization data
    Friend InitialFlow As Double
    Friend InitialFlowUnits As String
    Friend InitialFlowType As Integer

    ' Pipe fluid data
    Friend FluidType As Integer
    Friend FluidName As String
    Friend FluidPressure As Single
    Friend FluidPressureUnits As String
    Friend FluidTemperature As Single
    Friend FluidTemperatureUnits As String
    Friend FluidDensity As Single
    Friend FluidDensityUnits As String
    Friend FluidViscosity As Single
    Friend FluidViscosityUnits As String
    Friend FluidVaporPressure As Single
    Friend FluidVaporPressureUnits As String
    Friend FluidIndex As Integer
    Friend FluidBulkModulus As Single
    Friend FluidBulkModulusUnits As String

    ' wall and wave speed data
    Private mvarWallThickness As Single
    Private mvarWallThicknessUnits As String
    Private mvarModulusElasticity As Single
    Private mvarModulusElasticityUnits As String
    Private mvarPoissonRatio As Single
    Private mvarWavespeed As Single 'Input wave speed from user
    Private mvarWavespeedUnits As String
    Friend B As Single 'Pipe rigidity constant
    Private mvarNSections As Integer 'Number of computational sections
    Private mvarRestraintType As Integer
    Private mvarRestraintValue As Single
    Friend WavespeedSource As Integer
    Private mvarRockSoilRigidity As Single
    Private mvarRockSoilRigidityUnits As String
    Private mvarSpecialCondition As Integer
    Private mvarModelStatus As Integer
    Friend Property ModelStatus() As Integer
        Get
            ModelStatus = mvarModelStatus
        End Get
        Set(ByVal Value As Integer)
            mvarModelStatus = Value
        End Set
    End Property
    Friend PipeClosedBy As String
    Friend WorkspaceID As Integer

    'Values related to location of the models in a VR display, when specifying different pipes for different places
    Friend VRIndex As Integer
    Friend VRLabelX, VRLabelY As Single

    'values for pipe ID's
    Friend ShowNameNum As Integer
    Friend ShowOnWorkspace As Integer
    Friend ShowInModelData As Integer
    Friend ShowInOutput As Integer
    Friend ShowOnVR As Integer

    ' Pipe Format
    Friend mvarPipeColor As System.Drawing.Color
    Friend PipeStyle As Integer 'located in common code, was BenchStyle
    Private mvarPipeThickness As Integer
    Friend Property PipeColor() As System.Drawing.Color
        Get
            PipeColor = mvarPipeColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            mvarPipeColor = Value
        End Set
    End Property
    Friend Property PipeThickness() As Integer
        Get
            PipeThickness = mvarPipeThickness
        End Get
        Set(ByVal Value As Integer)
            mvarPipeThickness = Value
        End Set
    End Property

    ' Data for pipe heat transfer
    Private mvarHeatTransferModel As Integer
    Private mvarU As Single
    Private mvarU_Units As String
    Friend Internal_hc As Integer 'internal heat transfer coefficient
    Private mvarAmbientTemperature As Single
    Private mvarAmbientTemperatureUnits As String

    Friend HTAreaRatio As Single ' the ratio of wetted perimeter to the actual perimeter (for insulated pipe w/ uninsulated legs)
    Private mvarHeatFluxWithConvection As Single
    Private mvarHeatFluxWithConvectionUnits As String

    ' Data for pipe heat transfer
    Friend AmbientFluid As CFluid 'Instance of a CFluid object
    Friend AmbientFluidDB As Integer
    Friend AmbientFluidType As Integer
    Friend AmbientFluidName As String
    Friend AmbientFluidID As Long
    Friend AmbientFluidPhase As Integer
    Friend AmbientFluidPressure As Single
    Friend AmbientFluidPressureUnits As String
    Friend AmbientFluidVelocity As Single
    Friend AmbientFluidVelocityUnits As String
    Friend PipeSoilDepthUnits As String
    Friend Output_hcExtAvg As Single

    Private _TraceType As TraceTypeEnum
    Friend Property TraceType() As TraceTypeEnum
        Get
            TraceType = _TraceType
        End Get
        Set(ByVal Value As TraceTypeEnum)
            _TraceType = Value
        End Set
    End Property
    Private _PowerPerLen As Single
    Friend Property PowerPerLen() As Single
        Get
            PowerPerLen = _PowerPerLen
        End Get
        Set(ByVal Value As Single)
            _PowerPerLen = Value
        End Set
    End Property
    Private _PowerPerLenUnits As String
    Friend Property PowerPerLenUnits() As String
        Get
            PowerPerLenUnits = _PowerPerLenUnits
        End Get
        Set(ByVal Value As String)
            _PowerPerLenUnits = Value
        End Set
    End Property
    Private _NumTurnsPerLen As Single
    Friend Property NumTurnsPerLen() As Single
        Get
            NumTurnsPerLen = _NumTurnsPerLen
        End Get
        Set(ByVal Value As Single)
            _NumTurnsPerLen = Value
        End Set
    End Property
    Private _NumTurnsPerLenUnits As String
    Friend Property NumTurnsPerLenUnits() As String
        Get
            NumTurnsPerLenUnits = _NumTurnsPerLenUnits
        End Get
        Set(ByVal Value As String)
            _NumTurnsPerLenUnits = Value
        End Set
    End Property

    Friend FluidComposition() As Double

    ' Design Alert information
    Friend NumDesignAlerts As Integer 'Total number of Design Alerts associated with pipe
    ''' <summary>
    ''' The DesignAlertSetID and DesignAlertVersion properties index these arrays directly with no
    ''' bounds check. An index outside the array throws.
    ''' </summary>
    Private mvarDesignAlertSetID() As Integer 'Dynamic array size will be 1 to NumDataAlerts
    Private mvarDesignAlertVersion() As Integer 'Dynamic array size will be 1 to NumDataAlerts
    Friend Property DesignAlertSetID(ByVal Index As Integer) As Integer
        Get
            ' The caller must keep Index within the array bounds. NumDesignAlerts is not checked
            ' here.
            DesignAlertSetID = mvarDesignAlertSetID(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarDesignAlertSetID(Index) = Value
        End Set
    End Property
    Friend Property DesignAlertVersion(ByVal Index As Integer) As Integer
        Get
            DesignAlertVersion = mvarDesignAlertVersion(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarDesignAlertVersion(Index) = Value
        End Set
    End Property

    ' Comment information
    Friend Notes As String

    'Workspace Label Information (Actual Information stored in Description memo field)
    Private _WSLabelDefaultLocation As Boolean 'default workspace label location 0 = actual 1 = default
    Private _WSLabelColor As System.Drawing.Color 'Workspace _WSLabelColor
    Private _WSLabelFont As System.Drawing.Font 'Workspace font
    Private _WSLabelFontItalic As Integer 'Is font italic 1 or no = 0
    Private _WSLabelFontBold As Integer 'Is font Bold 1 or no = 0
    Private _WSLabelFontSize As Single 'The size of the font
    Private _WSLabelFontname As String 'The name of the font
    Friend Property WSLabelDefaultLocation() As Boolean
        Get
            WSLabelDefaultLocation = _WSLabelDefaultLocation
        End Get
        Set(ByVal Value As Boolean)
            _WSLabelDefaultLocation = Value
        End Set
    End Property
    Friend Property WSLabelColor() As System.Drawing.Color
        Get
            WSLabelColor = _WSLabelColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            _WSLabelColor = Value
        End Set
    End Property
    Friend Property WSLabelFont() As System.Drawing.Font
        Get
            WSLabelFont = _WSLabelFont
        End Get
        Set(ByVal Value As System.Drawing.Font)
            _WSLabelFont = Value
        End Set
    End Property
    Friend Property WSLabelFontItalic() As Integer
        Get
            WSLabelFontItalic = _WSLabelFontItalic
        End Get
        Set(ByVal Value As Integer)
            _WSLabelFontItalic = Value
        End Set
    End Property
    Friend Property WSLabelFontBold() As Integer
        Get
            WSLabelFontBold = _WSLabelFontBold
        End Get
        Set(ByVal Value As Integer)
            _WSLabelFontBold = Value
        End Set
    End Property
    Friend Property WSLabelFontSize() As Single
        Get
            WSLabelFontSize = _WSLabelFontSize
        End Get
        Set(ByVal Value As Single)
            _WSLabelFontSize = Value
        End Set
    End Property
    Friend Property WSLabelFontname() As String
        Get
            WSLabelFontname = _WSLabelFontname
        End Get
        Set(ByVal Value As String)
            _WSLabelFontname = Value
        End Set
    End Property

    ' Included In Optimize information
    Private mvarOptimizeFlag As Integer
    Private mvarPipeSizeRangeName As String
    Private mvarLinkData As Integer

    ' Constraint information (material-size-type and diameter ID constraints)
    Private mvarNumConstraints As Integer
    Private mvarConstraintName() As String
    '25 Constraint names are possible (27 for ID,MAW - Thickness, Mass)

    ' Arbitrary pipe boundary angle fow a static line:
    Friend StaticBoundaryAngle As Single
    Friend StaticBoundaryAngleDownstream As Single
    'A mixing can occur in a rectangular elbow.  This is the location of the mixing... in the bend, the downstream or not

    Friend MomentumMixingLossUpstream As Integer
    Friend ConductivityUnits As String

    'Saving this so the correct factor is used during reading/writing of json and xml
    Private mvarThicknessUnits As String

    Friend ResistanceGeometry As Integer

    Private mvarHTResistance() As CHTResistance
    Private mvarHTResistanceOrder() As Integer
#Region "Cost data"
    Friend PipeCostDBDesc As String
    Friend AddLossCostDBDesc As String
    Friend FlangeCostDBDesc As String
    Private mvarScalingFactor As Single
    Private mvarNumCostDBsUsed As Integer
    Private mvarCostDBDesc() As String
    Private mvarNumCostMults As Integer
    Private mvarCostMultUnits As String
    Private mvarCostMultType() As optobjCostTypeEnum
    Private mvarCostMultValue() As Single
    Friend NumService As Integer
    Friend ServiceUnits As String
    Friend ServiceStart As Single
    Friend ServiceEnd As Single
    Friend ZeroCostIfOptIsInitial As Integer
#End Region
    ' Number of thermal sections for a pipe.
    Friend NumThermalPipeSections As Integer

    Friend TransientOutputType As Integer

    Friend NumTransientOutputSections As Integer
    Friend NumTransientOutputSectionsUser As Integer
    Private mvarTransientOutputSectionsUser() As Integer 'Added to handle printing of specific sections.
    Friend WavespeedSolver As Single 'solver variable - wavespeed
    Friend BSolver As Single 'solver variable - rigidity damper
    Friend SectioningChange As Boolean 'Flag for sectioning change.  False -> no change; True -> resectioning occurred.

    ' Reference pressure boundary for a pipe.
    Friend ReferencePressureType As Integer
    Friend ReferencePressure As Single
    Friend ReferencePressureUnits As String

    ' Pressure modifies the relationship between pressure and density (pressure reference loc) and is accounted
    ' for in the transient code with a pressure BC at pressure ref loc.  No effect on node location.

    Friend ReferencePressureLocation As Integer

    ' Included in sectioning information -------------------
    ' When Flag is "True", pipe may put nodes into other pipes.  When "False", it may not.

    Friend IncludeInSectioning As Boolean

    ' This is for the VR input screen if they choose to drop pipe segment lengths by default
    Friend SegmentLenghtDisplayType As Integer

    ' Index to the workspace label associated with the pipe:
    Friend WSLabelIndex As Integer

    ' Selected flag - set to true if the pipe is selected on the workspace.
    Friend Selected As Boolean

    ' Index of and upstream & downstream junctions:
    Friend UpstreamJctIndex As Integer
    ''' <summary>
    ''' A value of 0 in either junction index makes GetPipeAngleValues return without setting its
    ''' outputs.
    ''' </summary>
    Friend DownstreamJctIndex As Integer

    ' Solution status values
    Friend SolutionStatus As Integer
    Friend OutputFlowPipe As Double
    Friend OutputFlowAccPipe As Double

    Friend OutputSolidMassFlowAcc As Double
    Friend OutputSolidVolFlowAcc As Double

    Friend WallTemperature As Single
    Friend WallTempUnits As String
    Private Volume As Single

    ' Following information computed in the Define Solver Elements routine
    ' are used in the heat transfer solution code and only volume and mass
    ' are needed to be retained for computation of cost function for Eval Global:
    Private mvarPipeHeatFlux As Single
    Private mvarPipeHeatRate As Single
    Private mvarPipeHeatFluxWithConvection As Single
    Friend OverallHeatTransferCoefficientSolver As Single


    'coming from the pipe data array 
    Friend PipeInWhichLeg As Integer     'the index of the pipe array in the leg.  This is the variable value
    'this corresponds to the variable number in the variable array
    'the cost penalty is the penalty associatd with that variable

    'To be set in the pipe eval function.  Used to determine parking spot
    Friend LegPositionIndex As Integer 'the index of the leg that the pipe is in that position that the pipe is. 
    'the variables for these are left most variable, for example, the left most variable will be 7
    'they will have the same index if the left most spot is diameter in the original pipe spot
    'the left most spot may have a variable that corresponds to diameter if the pipe is in a dif leg spot


    ' Solver results for critical solution point
    Friend OutputRPipe As Double

    ' OutputIndex to associate pipe results with each scenario run.
    Friend ScenarioName As String

    Friend OutputGridRow As Integer  'Set by reporting procedure - handles some complexity with variable node spacing
    Friend OutputTransGridStartRow As Integer  'Set by reporting procedure - handles some complexity with variable node spacing

    Friend mvarAddLossObj As CPipeAddLoss 'Instance of pipe object

    Friend SourcePipeNumber As Integer 'Used to create a double link back to a port-to-port dummy, used only to create a pseudo pipe
    Friend WkspLinkPipeColor As System.Drawing.Color 'Used to indicate multiple pipes are linked by a link on the workspace (during initial data entry)
    Public Gridspeed As Double
    Private mvarNumMDParameters As Integer 'This variable is used to store the number of reaction model parameters for output reporting
    Private mvarMDParameters() As Integer 'This variable is used to hold the list of parameters that is saved as defaults in the OptionSets table
    Private mvarMDStore As CDynArray
    Friend SPReplacedByPipeNumber As Integer 'The index of the pipe object that this one replaced
#Region "Optimization Data"
    Friend SpecialConditionSolver As Integer 'solver variable - initial special condition
    Friend OutputFlowPipeSteady As Double
    Private InternalInsulationExists As Boolean

    'Optimization/Evaluation Properties
    Friend IsGSCGoal As Boolean
    Friend IsGSCVariable As Boolean
#End Region

#Region "Variables used by the FricTrans transient solution"
	Private mvarPipeTransientFrictionModel As transientFrictionModelEnum 'Two options: KInstantaneous and UnsteadyFriction model
	Friend HeatRateSolver As Double
	Private IsPipeUsingSlurry As Boolean

#End Region
    ' Saved values for the solver
    Private mvarRecentOutputFlowPipe As Double
    Private mvarRecentPipePressureInlet As Double
    Private mvarRecentPipePressureOutlet As Double
    Private mvarRecentPipeTempInlet As Double
    Private mvarRecentPipeTempOutlet As Double

    'The following variables are KBase related variables
    Friend KbaseComponentType As Integer
    Friend IsKBasePipe As Boolean

	Private mvarPipeWallHT As CPipeWallHT

    ' Serialized Solver Element Variables
    Friend SolverSize As String
    Friend SolverMaterialType As String

    'the following are used in the MOC solution code
    Private mvarSolverIDFeet As Single

    ' Reduced Properties for Connected Legs
    Private mvarSolverIDFeetReduced As Single
    Private mvarSolverAreaSqFt As Single

    Private mvarSolverAreaSqFtReduced As Single

    'Rectangular Duct Properties
    Private mvarSolverDuctWidthFeet As Single
    Private mvarSolverDuctHeightFeet As Single
    Private mvarSolverDuctWidthFeetReduced As Single
    Private mvarSolverDuctHeightFeetReduced As Single

    ' Solver cost function variables
    Friend DesignFactorSolver As Single
    Friend epsSolver As Single
    Friend ScalingFactorSolver As Single

    Friend SolverCost As Double
    Friend SolverLbs_Mass As Single 'Mass of pipe (lbs of pipe alone - no fluid)

    'the number of the design variable in the leg.
    Friend DesignVariableNum As Integer 'left most variable is 1
    'used for rectangular ducts to have two design variables
    Friend DesignVariableNum2 As Integer 'left most variable is 1

    'This constant denotes which range to use
    'constant.  the number of ranges * index of the range set (size of chart) give the offset 
    ' for equipment = 1.  see cloptimizespecs.  FrmEquipConstraints databas table
    Friend RangeSetOffsetGA As Integer 'used for continuous ranges, the offset in which to pick a random number
    'for Equipment = 1
    Friend RangeSetOffsetGA2 As Integer 'used for continuous ranges, the offset in which to pick a random number
    'for Equipment = 1

    'used as a flag to determine if GA optimized the width or if GSC should optimize the rec duct width
    Friend RectWidthOptimized As Boolean
    Friend RectHeightOptimized As Boolean

    '2 variables for elbows to control continous values


    'For GA with a contiuous range.  Save the continous value.  Round to discrete for evaluation.
    'Don't round for next generation (mutation and crossover).  But save the closest name string and cost value
    Friend ContinuousDiaFt As Single
    Friend ContinuousWidthFt As Single
    Friend ContinuousHeightFt As Single

    Friend DiaNumDiscreteFromCont As Integer  'save the number for each variable that the continuous round to
    Friend WidthNumDiscreteFromCont As Integer  'save the number for each variable that the continuous round to
    Friend HeightNumDiscreteFromCont As Integer  'save the number for each variable that the continuous round to

    'At this time, 9 bit constraint variables are reserved.  6 for equipment (sump level) and 2 for rectangular ducts
    'The 9th bit represents the continuous range option.  0=discrete is used in GA, 1= a continuous range is in GA
    Private mvarContinousConstraintStatus(,) As Integer
    ' 2 bits are available! .  One is constraint a, the other constraint b.
    Private mvarMaxNumConstParams As Integer
    Friend GSCDesignVariableDirty As Boolean 'Flag to determine if the pipe has been undergone variable changes since the last evaluation

    ' Stored values used in some cost function calculations
    Private mvarStoredDesignFactor As Single
    Private mvarStoredRoughness As Single
    Private mvarStoredScalingFactor As Single
    Private mvarStoredInsulationThickness As Single

#Region "Unique Pipes for Optimization"

    Private OriginalMaterial As String
    Private OriginalSize As String
    Private OriginalType As String

    Friend OriginalTotalCost As Single 'For storing the original cost of a pipe at the beginning of an optimization
    Friend UniquePipeIndex As Integer 'An index in the database UniquePipes list that stores the properties and cost multipliers for the pipe
    Friend UPipeScale1 As Single 'Used to compute the appropriate scale for each unique pipe found in the UniquePipe array
    Friend UPipeScale2 As Single 'Typically, it is the actual dimension divided by the dimension per unit length.  For duct, it's area
    Friend UPipeIndex1 As Integer 'Unique pipe index identifying one the bounding unique pipe indexes for this pipe
    Friend UPipeIndex2 As Integer 'Unique pipe index identifying one the bounding unique pipe indexes for this pipe

    Private mvarNumCostTypeAmounts As Integer 'This is the number of critical constraint values (flange rating) that may exist in a size range table
    Private mvarCostType() As Integer
    Private mvarCostTypeAmount() As Double
    Private mvarCostTypeDBDesc() As String
    Private mvarNumAddLossCostTypeAmounts As Integer
    Private mvarAddLossCostType() As Integer
    Private mvarAddLossCostTypeAmount() As Double
    Private mvarAddLossCostTypeDBDesc() As String

    Private mvarIDFeet As Double
    Private mvarDuctWidthFeet As Double
	Private mvarDuctHeightFeet As Double
	Private mvarLengthTotalFeet As Single
	Private mvarArea As Single
	Private mvarBeginElevationFeet As Single
	'The following arrays define the segmented interactive pipe elevation profile.
	Private mvarLengthSegmentLengthFeet() As Single
	''' <summary>
	''' Entry n is the end elevation of segment n and the start elevation of segment n + 1. Entries
	''' are read from index 1.
	''' </summary>
	Private mvarLengthSegmentEndElevFeet() As Single
    Private mvarLbs_Mass As Single 'Mass of pipe (lbs of pipe alone - no fluid)
    Friend FluidGroup As Integer

    Private mvarbulkMod As Single
    Private mvarHToP As Single
    Private mvarvpInlet As Single
    Private mvarvpOutlet As Single
    Private mvarrho As Single

#End Region
#End Region
#Region "Analysis Results Variables"
    Private mvarmu As Single 'fluid viscosity
    Private mvarLengthTotalMeters As Single
    ' the table below the graphs has up to 100 rows with metric results when flow is turbulent
    ' the rows are calculated by the ftrans engine and are partial full flows or separated flows
    Friend NSLResistanceData As CRawDataSet

    'Pipe resistance information

    Private mvarPipePressureInlet As Double
    Private mvarPipePressureOutlet As Double
    Private mvarPipeTempInlet As Double
    Private mvarPipeTempOutlet As Double
    Private mvarPipeEnthInlet As Double
    Private mvarPipeEnthOutlet As Double
    Private mvarPipeAInlet As Double
    Private mvarPipeAOutlet As Double
    Private mvarPipeGammaInlet As Double
    Private mvarPipeGammaOutlet As Double
    Private mvarPipeMachInlet As Double
    Private mvarPipeMachOutlet As Double
    Private mvarPipeRgInlet As Double
    Private mvarPipeRgOutlet As Double
    Private mvarPipeZInlet As Double
    Private mvarPipeZOutlet As Double
    Private mvarPipeRhoInlet As Double
    Private mvarPipeRhoOutlet As Double
    Private mvarPipePressureInletStatic As Double
    Private mvarPipePressureOutletStatic As Double


	Private mvarOutputConc() As Double
	Private mvarOutputConcSave() As Double
    Private mvarNumConcentrations As Integer
    Friend SupportsPartiallyFull As Boolean 'For incompressible liquid applications only.  This flags when partial full calculations are supported.
    ' These variables are used to compute the flow profile in the MOC code:
    Friend PreviousFfactor As Single
    Friend PreviousKCorrection As Single
    Friend PreviousFlow As Single
	Friend RelativeRoughness As Single
    Friend ReynoldsConstant As Single
    Friend TransLaminar_MassFlow As Single
    Friend TransTurbulent_MassFlow As Single
    Friend SavedResistanceMassFlow() As Single
    Friend SwameeConstant_A As Single
    Friend SwameeConstant_B As Single
    Friend SwameeConstant_C As Single
    Friend HaalandConstant_A As Single
    Friend HaalandConstant_B As Single
    Friend HaalandConstant_C As Single
    Friend ColebrookConstant_A As Single
    Friend ColebrookConstant_B As Single
    Friend ColebrookConstant_C As Single
    Friend Colebrook_Trans_Intercept As Single
    Friend Colebrook_Trans_Slope As Single
    ' Solver Roughness
    Private mvarSolverRoughnessDB As String
    Private mvarSolverRoughnessType As Integer
    Private mvarSolverRoughness As Single
    Private mvarSolverRoughnessUnits As String
    ' Choked flow status:
    Friend ChokeStatus As ChokeParams
    Friend PipeDP_Hydro As Double ' For the pipe dp or thrust force computation.  The computation does not consider the difference between hydrostatic pressures - btw inlet and outlet


    ' Pseudo Pipe Pressure Loss Correction to Closed Elbow
    Private mvarPipeTempInletStatic As Double
    Private mvarPipeTempOutletStatic As Double

    ' Count of actual computed sections
    Friend NumCompSections As Long
    Friend NumCompSectionsMin As Integer

    'Various Elevation Values
    ' BeginElev is from the workspace, and is measured from the upstream end of the link
    Friend PipeOrientation As pipeorientationEnum


    Friend PipeSineValue As Single
    Friend PipeCosineValue As Single
    Friend PipeAngle As Single


#End Region
#End Region

#Region "Properties needed to work with Listboxes"
    ' NumPopUpLines is used to communciate with the Listboxes in the PipeDialog
    Friend NumPopUpLines As Integer
    Private ListItemData() As Integer ' Data array passed to VarMgr routine
    Private LoadFlag As Boolean

#End Region

#Region "Properties related to the VerifyData function"
    Private mvarErrorString As String 'Cumulative error string - not displayed
    Private mvarErrorArray() As String 'Array of error listings - increased by 1 for each error - may or may not be 'Modeler Defined Errors'
    Private mvarNumErrorArray As Integer
#End Region

    ' Temporary object - used when checking input parameters and doing analysis
    Friend ThisIsATempObj As Boolean
#Region "Properties related to Symbol Places"
    Friend SPID As String
    Friend SPRepIndex As Integer
    Friend SPRepID As String
    Friend SPDrawingID As String
    Friend SPFlowDir As Integer
    Friend SPZeroLength As Boolean
#End Region

    'Arrays for setting the x and y series values on specificly shaped pipes like elbows and tees
    Private mvarSP_X() As Single
    Private mvarSP_Y() As Single

    '(should be the same pipe tag as this, but always in case we make differnt tags
    Friend LumpSourcePipeTag As Integer
    Friend LumpSourceJctTag As Integer  'matches the junction tag for fam versions and form 1.
    'this variable will be shared across machines but not for pipes in different workspaces
    'so the junction must change for the same tag depending on what fam file it is in

    Private mvarNumPropDefs As Integer
    Private mvarPropDefString() As String
    Private mvarPropDefStatus() As Integer
    Private mvarDataOrigin() As String
    Private mvarDataOriginDisplay() As String


    Private mvarMOCGridMultiplier As Double
    Private mvarPStagSecNew() As Double
    Private mvarPStagSecOld() As Double
    Private mvarPStagSecMax() As Double
    Private mvarPStagSecMin() As Double
    Private mvarPStagSecMaxTime() As Single
    Private mvarPStagSecMinTime() As Single
    Private mvarVelSecNew() As Double
    Private mvarVelSecOld() As Double
    Private mvarVelSecMax() As Double
    Private mvarVelSecMin() As Double
    Private mvarVelSecMaxTime() As Double
    Private mvarVelSecMinTime() As Double
    Private mvarSonicVelSecNew() As Double
    Private mvarSonicVelSecOld() As Double
    Private mvarSonicVelSecMax() As Double
    Private mvarSonicVelSecMin() As Double
    Private mvarSonicVelSecMaxTime() As Double
    Private mvarSonicVelSecMinTime() As Double
    Private mvarMSecNew() As Double
    Private mvarMSecOld() As Double
    Private mvarMSecMax() As Double
    Private mvarMSecMin() As Double
    Private mvarMSecMaxTime() As Double
    Private mvarMSecMinTime() As Double
    Private mvarTSecNew() As Double
    Private mvarTSecOld() As Double
    Private mvarTSecMax() As Double
    Private mvarTSecMin() As Double
    Private mvarTSecMaxTime() As Double
    Private mvarTSecMinTime() As Double
    Private mvarTStagSecNew() As Double
    Private mvarTStagSecOld() As Double
    Private mvarTStagSecMax() As Double
    Private mvarTStagSecMin() As Double
    Private mvarTStagSecMaxTime() As Double
    Private mvarTStagSecMinTime() As Double
    Private mvarRhoSecNew() As Double
    Private mvarRhoSecOld() As Double
    Private mvarRhoSecMax() As Double
    Private mvarRhoSecMin() As Double
    Private mvarRhoSecMaxTime() As Double
    Private mvarRhoSecMinTime() As Double
    Private mvarRhoStagSecNew() As Double
    Private mvarRhoStagSecOld() As Double
    Private mvarRhoStagSecMax() As Double
    Private mvarRhoStagSecMin() As Double
    Private mvarRhoStagSecMaxTime() As Double
    Private mvarRhoStagSecMinTime() As Double
    Private mvarGammaSecNew() As Double
    Private mvarGammaSecOld() As Double
    Private mvarGammaSecMax() As Double
    Private mvarGammaSecMin() As Double
    Private mvarGammaSecMaxTime() As Double
    Private mvarGammaSecMinTime() As Double
    Private mvarBetaSecNew() As Double
    Private mvarBetaSecOld() As Double
    Private mvarBetaSecMax() As Double
    Private mvarBetaSecMin() As Double
    Private mvarBetaSecMaxTime() As Double
    Private mvarBetaSecMinTime() As Double
    Private mvarSpecificHeatSecNew() As Double
    Private mvarSpecificHeatSecOld() As Double
    Private mvarSpecificHeatSecMax() As Double
    Private mvarSpecificHeatSecMin() As Double
    Private mvarSpecificHeatSecMaxTime() As Double
    Private mvarSpecificHeatSecMinTime() As Double
    Private mvarHSecNew() As Double
    Private mvarHSecOld() As Double
    Private mvarHSecMax() As Double
    Private mvarHSecMin() As Double
    Private mvarHSecMaxTime() As Double
    Private mvarHSecMinTime() As Double
    Private mvarHStagSecNew() As Double
    Private mvarHStagSecOld() As Double
    Private mvarHStagSecMax() As Double
    Private mvarHStagSecMin() As Double
    Private mvarHStagSecMaxTime() As Double
    Private mvarHStagSecMinTime() As Double

    Private mvarREUpSecNew() As Double
    Private mvarREUpSecOld() As Double

    'for the method of characteristics.
    Public WaveCP() As Double
    Public WaveCM() As Double
    Public WaveBP() As Double
    Public WaveBM() As Double
    Public PathCP() As Double
    Public PathCM() As Double
    Public PathBP() As Double
    Public PathBM() As Double

    Private mvarIsothermalTemperatureDegR As Single
    Private mvareps As Single
    Private mvarCoil_D_Ratio As Single
    Friend SinePipe As Single
    Private mvarAmbientConvectionCoef As Single
    Private mvarInternalConvectionCoefUser As Single
    Private mvarAmbientTemperatureDegR As Single

    Private mvarHTSections As Integer ' the number of heat transfer sections
	Private mvarWallConductivityConstantData() As Single
	Private mvarWallConductivityIndex() As Integer

    ''' <summary>
    ''' Returns the slope angle in degrees, with its sine and cosine, for one length segment of the
    ''' elevation profile. All elevations and lengths are in feet. LengthSegNumber is ByRef but is
    ''' never changed.
    ''' </summary>
    Friend Sub GetPipeAngleValues(ByRef LengthSegNumber As Integer, ByRef LocalAngle As Single, ByRef LocalSine As Single, ByRef LocalCosine As Single)
        ' In EXE_Mode any runtime error below moves on to the next statement. The outputs can then
        ' come back only partly set, or keep the caller's values.
        If EXE_Mode Then
            On Error Resume Next
        End If

        ' An out-of-range segment number returns without touching the ByRef outputs, so the caller
        ' keeps whatever values it passed in. Segment numbers are 1-based, from 1 to
        ' mvarNumLengthSegments.
        If LengthSegNumber < 1 Or LengthSegNumber > mvarNumLengthSegments Then
            Exit Sub
        End If
        ' A junction index of 0 also returns early with the outputs unchanged, because the first
        ' and last segments need both junction elevations.
        If UpstreamJctIndex = 0 Or DownstreamJctIndex = 0 Then
            Exit Sub
        End If

        Dim ElevEnd, ElevStart As Single
        ' The order of these tests matters. When the pipe has exactly one segment, this first
        ' branch wins, so the slope runs from the upstream junction's elevation to the downstream
        ' junction's elevation.
        If LengthSegNumber = 1 Then
            ' The junction elevation is looked up by this pipe's mvarNumber, not by PipeIndex.
            ElevStart = JctObj(UpstreamJctIndex).PipeElevationFeet(mvarNumber)
            If mvarNumLengthSegments = 1 Then
                ElevEnd = JctObj(DownstreamJctIndex).PipeElevationFeet(mvarNumber)
            Else
                ElevEnd = mvarLengthSegmentEndElevFeet(LengthSegNumber)
            End If
        ElseIf LengthSegNumber = mvarNumLengthSegments Then
            ' mvarLengthSegmentEndElevFeet(n - 1) is the start elevation of segment n, so the
            ' profile arrays are read 1-based.
            ElevStart = mvarLengthSegmentEndElevFeet(LengthSegNumber - 1)
            ElevEnd = JctObj(DownstreamJctIndex).PipeElevationFeet(mvarNumber)
        Else
            ElevStart = mvarLengthSegmentEndElevFeet(LengthSegNumber - 1)
            ElevEnd = mvarLengthSegmentEndElevFeet(LengthSegNumber)
        End If

        ' When the rise is longer than the segment itself, the segment is treated as vertical.
        ' This keeps the Sqrt argument below from going negative. Example: a 5 ft segment with a 7
        ' ft rise gives sine 1, cosine 0 and angle 90.
        If Abs(ElevEnd - ElevStart) > mvarLengthSegmentLengthFeet(LengthSegNumber) Then
            If ElevEnd > ElevStart Then
                LocalSine = 1
                LocalCosine = 0
                LocalAngle = 90
            Else
                LocalSine = -1
                LocalCosine = 0
                LocalAngle = -90
            End If
        Else
            ' Worked example: a 10 ft segment rising 6 ft gives sine 0.6, cosine Sqrt(100 - 36) /
            ' 10 = 0.8 and angle Atan(0.75) = 36.87 degrees. A falling segment gives a negative
            ' sine and angle.
            LocalSine = (ElevEnd - ElevStart) / mvarLengthSegmentLengthFeet(LengthSegNumber)
            LocalCosine = CommonNumbers.Sqrt(mvarLengthSegmentLengthFeet(LengthSegNumber) ^ 2 - (ElevEnd - ElevStart) ^ 2) / mvarLengthSegmentLengthFeet(LengthSegNumber)
            ' The cosine is exactly 0 only when the rise equals the segment length. Atan would
            ' then divide by zero, so the angle is set directly to plus or minus 90.
            If LocalCosine <> 0 Then
                ' Converts radians to degrees. Atan keeps the result between -90 and 90, and the
                ' sign follows the rise.
                LocalAngle = Atan(LocalSine / LocalCosine) * 180 / 3.1415927
            Else
                ' Sign returns -1, 0 or 1, so a vertical segment gets exactly 90 or -90.
                LocalAngle = 90 * Sign(ElevEnd - ElevStart)
            End If
        End If
    End Sub
#End Region
End Class
