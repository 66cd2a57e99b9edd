Partial Friend Class CJctCommon
    ''' <summary>
    ''' Backing field for GoJunction. CenterX, CenterY and Locked read it directly, so it must be
    ''' set before any of them is used.
    ''' </summary>
    Private mGoJunction As AFTDiagramJunction
    Public Property VRObject As AFTDiagramJunction

#Region "CJctCommon Declarations"
    Public JctType As Integer 'Type of junction.
    Private mvarNumber As Integer 'Number of junction.
    Public JctDataAppNum As Integer 'App number of junction data application.
    Public JctDataVersion As Integer 'Version number of junction data.
    Private mvarName As String 'Name of junction.
    Private mvarTempNumPipes As Integer 'Temporary number of pipes at junction when reading data.
    Private mvarPipeNumber() As Integer 'Pipe number of pipes attached to junction.
    Private mvarImageSize As Single 'Image size of junction in twips.
    Public IconRotation As Integer 'Icon rotation angle in degrees.
    Public IconIndex As Integer 'Image index of junction icon.
    Public Defined As Boolean 'Junction has been defined flag.
    Private mvarElevation As Single 'Input elevation of junction in input units.
    Private mvarElevationOut As Single 'Output elevation of junction in output units.
    Private mvarElevationUnits As String 'Units that elevations are in.
    Public SecondElevationUsed As Integer 'This flag is set when the second elevation is used to solve for a gravity free conservative system.
    Public XActual As Single 'Actual X coordinate in jct units.
    Public YActual As Single 'Actual Y coordinate in jct units.
    Public ZActual As Single 'Actual Z coordinate in jct units.
    Public ActualXYZUnits As String 'Units that XActual, YActual, ZActual are in.
    Public DesignFactor As Single 'Value of design factor at the junction (could be pressure or flow).
    Private mvarInitialPressureType As Integer '0-Specified by component, 1-Specified by user, 2-Furnished by downstream pipe,
    '3-Pressure at peak level, 4-Pressure at level for event, 5-Pressure set for absolute time
    Private mvarInitialPressure As Double 'Value of initial static pressure in lbf/ft2 abs.
    Private mvarInitialPressureUnits As String 'Name of units that initial pressure is in.
    Private mvarInitialTemperature As Double 'Initial value of temperature.
    Private mvarInitialTemperatureUnits As String 'Name of the units that the initial temperature is in.
    Public NumInitialConcentrations As Integer 'Number of initial concentration values.
    Public CustomName As String 'Custom Name associated with the junction.
    Public RawDataFileName As String 'Name of the raw output temporary data file.
    Private mvarSpecialCondition As Integer 'Flags for different types of special condtions.
    'Bit 0 (1)   Local solver special condition is active.
    'Bit 1 (2)   Great Solver discrete variable water column separator status, 0 - Not active, 1 - Active
    'Bit 2 (4)   Flag to determine if a component has been explicitly turned ON in GSC solver results.
    Private mvarModelStatus As Integer 'Flags for all the very many EXE status possibilities.
    Public JctClosedBy As String 'Overrides all other flags regarding closure of Jct ("pipe 0", "special condition", etc.).
    Public WorkspaceID As Integer 'Unique ID number for workspace element.
    Public VRLabelX As Single '-999999 means did not exist in sol file.
    Public VRLabelY As Single
    Public ShowNameNum As Integer 'ApplyOrClearBitFlag(ShowNameNum, 1, Not doShowLabel)
    Public ShowOnWorkspace As Integer '0 - Not shown, 1 - Is shown
    Public ShowInModelData As Integer
    Public ShowInOutput As Integer
    Public ShowOnVR As Integer
    Private mvarNotes As String 'Textual notes associated with the junction.
    Public TransientOutput As Integer 'Set to TTrue or TFalse to force output at all or no time steps.
    Public StartRecord As Integer 'Flag used for transient output and changed based on the Output Writing Start Time
    Public WSLabelDefaultLocation As Boolean 'Flag to describe if the WSLabel Location is located based on the .Left location or the default location
    Private _WSLabelColor As System.Drawing.Color 'Workspace Label Color
    Private _WSLabelFont As System.Drawing.Font 'Workspace Label Font
    Private _WSLabelFontItalic As Integer 'Workspace Label Font Style Italic
    Private _WSLabelFontBold As Integer 'Workspace Label Font Style Bold
    Private _WSLabelFontSize As Single 'Workspace Label Font Size
    Private _WSLabelFontname As String 'Workspace Label FontName
    'Costing
    Private mvarNumCostDBsUsed As Integer 'Number of different databases used.
    Private mvarCostDBDesc() As String 'Array of database names and sqlQuery
    Private mvarNumEnergyCostDBsUsed As Integer 'Number of different electric cost database names used by labors in the junction
    Private mvarEnergyCostDBDesc() As String 'Array of electric cost database names
    Private mvarNumCostMults As Integer 'Number of cost multipliers.
    Private mvarCostMultUnits As String 'Units that the multipliers are in.
    Private mvarCostMultType() As GlobalMod.optobjCostTypeEnum 'Array of types of multipliers.
    Private mvarCostMultValue() As Single 'Values of cost multipliers.
    Private mvarNumMaxCostGps As Integer 'Number of maximum cost groups.
    Private mvarMaxCostGroupType() As GlobalMod.optobjCostTypeEnum 'Costing group types.
    Private mvarMaxCostGroupName() As String 'Costing group names.
    Public NumService As Integer ' Max number of service items
    Public ServiceUnits As String 'Units service minumin and maximum times are in
    Public ServiceStart As Single ' Start of service interval (in service units)
    Public ServiceEnd As Single ' End of service interval (in service units)
    Public ZeroCostIfOptIsInitial As Integer 'Flag for cost off if Optimization variable at initial value of variable (instead of 1)
    Public NumDesignAlerts As Integer
    Private mvarDesignAlertSetID() As Integer
    Private mvarDesignAlertVersion() As Integer
    Private mvarDesignAlertObjType() As Integer
    Private mvarJctIndex As Integer
    'Fields released to public
    Public JctTypeIndex As Integer 'Index into JctInitInfoArray for the type of junction.
    Public Selected As Boolean 'Object is currently selected.
    Public ImageIndex As Integer 'Index into JctInitInfoArray for the type of icon.
    Public VRIndex As Integer 'Index of this junction for the VR workspace
    Public WSLabelIndex As Integer 'Index of the WSLabel for this junction
    Public FirstNameLine As String
    Public SecondNameLine As String
    Public ScenarioName As String
    'Solver fields.
    Private mvarJctElevation As Single 'Elevation of the junction in correct output units.
    Private mvarJctElevationOut As Single 'If junction type is VALVE this is the elevation of the outlet port also in output units.
    Private mvarSolutionStatus As Integer 'Status code for solver.
    Private mvarMaxNumPipes As Integer 'Maximum number of pipe at all junctions--sets the dimension of mvarPipeInfo.
    Private mvarAbsoluteLabelX As Single 'X-coordinate of the label.
    Private mvarAbsoluteLabelY As Single 'Y-coordinate of the label.
    Public SourceJctNumber As Integer
    Public CustomJctStatusFlag As GlobalMod.customjctstatusEnum 'Type of custom junction status handling code.
    Public JctDoneStatus As Integer 'Set to -1/0 to indicate that this junction has already been setup for the solver.
    Public OutputGridRow As Integer
    Public OutputTransGridStartRow As Integer
    Public OutputSumTransGridStartRow As Integer
    'Optimization Fields.
    Private mvarNumCostTypeAmounts As Integer 'Number of costs that this junction has.
    Private mvarCostType() As Integer 'Array of types of different costs that the junction has.
    Private mvarCostTypeAmount() As Double 'Costs that the junction has.
    Private mvarCostTypeDBDesc() As String 'Description of database selection criteria.
    Private mvarContinousConstraintStatus(,) As Integer 'Flag set true if any constraints other than current job flows out
    Private mvarMaxNumConstParams As Integer  'Array of constraint statuses for junctions that require it.
    Public OriginalTotalCost As Single 'Original total of all costs for this junction.
    Public NumDiscreteCostInfo As Integer 'Number of discrete variable cost items that need to be stored.
    Private mvarDiscreteCostType() As Integer 'Type of the cost from optobjCostTypeEnum.
    Private mvarDiscreteCostAmount() As Double 'Cost amount of each cost type.
    Private mvarDiscreteCostSize() As Double 'Size of the component that this is the cost for.
    Private mvarDiscreteCostDBDesc() As String 'Description of database from which this is the costing curve.
    Private mvarDiscreteCostTable() As String 'Name of table used for costing of discrete variables.
    'Costing AMMOS parameters
    Private mvarNumCostItems As Integer 'Number of cost items in this junction.
    Private mvarCostItem() As CCostItem 'Array of cost items associated with the junction.
    Public CostNeeded As Boolean 'Junction is used in cost calculations somowhere.
    Public CostDataAvailable As Boolean 'Junction has had it's cost data read in.
    Public KbaseComponentType As Integer 'The component's type in the cost runs.
    Public IsKBaseJct As Boolean 'True if the object is a base of kbase.
    Private mvarNumKBaseCosts As Integer 'Number of costing Kbases that is needed by this junction.
    Private mvarKBaseCostIndex() As Integer 'Array of indices into the list of costbases.
    'Output Fields.
    Public OutputPressureStag As Double 'Static pressure for output.
    Public OutputPressureStatic As Double 'Static pressure for output.
    Public OutputTemperatureStag As Double 'Temperature for output in output temperature units.
    Public OutputTemperatureStatic As Double 'Temperature for output in output temperature units.
    Public OutputEnthalpyStag As Double 'Enthalpy in Btu/lbm.
    Public OutputRg As Double 'Specific gas constant in ft-lbf/lbm-R.
    Public PipeAreaForLossSqFt As Single    ' defines the element flow area in ft2.
    Public JctEqnNumber As Integer 'Node number for this junction in the full set of nodes.
    Private mvarCdASolver As Double 'Orifice, CdA value used directly in solver
    Private mvarOutputConc As Double() 'Concentration outputs.
    Private mvarOutputConcSave As Double()
    Private mvarNumConcentrations As Integer 'Number of trace inputs.
    Public IsDynamicMixture As Boolean ' Set equal to true if any output composition variable is not a constant
    Public FluidComposition() As Double 'Array of the fluid composition, includes oil, water and gas
    Public FlowJct As Double   '(mass rates) Junction flows.
    Public OutputMassFlowAcc As Double
    Public OutputVolFlowAcc As Double
    Public OutputMassFlowThruAcc As Double
    Public OutputVolFlowThruAcc As Double
    Public FluidIndex As Integer 'Index of this pipes' fluid type in FluidArray (start with 0, Outside User-1--used to index "User" values (saveModel).
    Public FluidGroup As Integer 'Index of Junction's fluid type for messages
    Public FluidPipeIndex As Integer 'Index of the attached pipe with the same fluid type.
    Public OldOutputPressureStag As Double 'Previous stagnation pressure for the short input form and temp. file copy.
    Private mvarRecentOutputTemperatureStag As Double 'Recent-even when it stops generating output
    Private mvarRecentOutputPressureStag As Double
    Private mvarPipeIndex() As Integer 'Array of signed indices, these indices refer to the reduced pipe array at the junction,
    'Sign determines if flow is in + or - direction for pipes.
    Private mvarNumLegsAtJct As Integer 'Number of legs at the junction
    Private mvarLegsAtJct() As Integer 'Number of the leg that this junction is connected to
    Public NumClosedLegsAtJct As Integer 'Number of closed legs at a junction
    Public JctInWhichLeg As Integer 'Leg a junction is in
    Public LegPositionIndex As Integer 'Leg position index of a junction
    'Transient Solution and Output Fields
    Public TransientJctPressure As Double 'Transient value of the junction pressure
    Private _TransientJctNetFlow As Double 'Dummy to eliminate for loop 
    Public X1_Pressure() As Double  'Dimensioned to number of time steps-holds old values
    Public X2_Pressure() As Double 'Array of old pressures.
    Public X3_Pressure() As Double 'Array of older pressures.
    Public X1_Flow() As Double  'Periodic flows entering the pipe that is used to compute the time varying pressure drops
    Public X2_Flow() As Double  'Prior set of X1
    Public X3_Flow() As Double  'Prior set of X2
    Public PressureLocalPrevious As Double 'Set equal to older pressure before adjustments for grav
    Public FlowLocalPrevious As Double 'Set equal to old mdot for conservation checks
    Public TransientDataExtrapolated As Boolean  'Flag the transient output data is extrapolated
    Public TransEventFlag As Integer 'Determines if there is an event instance at this junction.
    Public EventStartTime As Single 'Floating point value of time elapsed until an event begins in Model Time Units.
    Public StartIndex As Integer 'Remembers the start index in solver results which is used for start of time for VR data.
    Public EventStartTimeOffset As Single 'Value to be deducted from time values when setting output values for event start.
    Public SpecialConditionSolver As Integer 'Temporary special condition indicator flag used in solver.
    Public SpecialConditionForTimeStep As Integer  'Local special condition valve for this time step.
    Public GSCDesignVariableDirty As Boolean 'Great Solver designVariableDirty flag.
    Public GSCDesignVariableElevation As Boolean  'Great Solver designVariableElevation flag.
    Public IsGSCGoal As Boolean ' Great Solver IsGSCGoal flag.
    Public IsGSCVariable As Boolean ' Great Solver IsGSCVariable flag.
    Public PctDependentValues As Integer  'Great Solver PctDependentValues flag.
    Public TransientSpecialCondition As Integer 'Time when a special condition are valid [0,Infinit],  not yet active [-1]
    Private mvarRepeatTransient() As Integer 'True/False to control usage of an event instance
    Public AbsoluteTime As Integer 'True/False to flag a event which occurs at absolute time
    Private mvarEventParameter() As Integer 'Code for the situation which starts the event--Pressure,flow...
    Private mvarEventOperator() As Integer 'Code for relational operator.
    Private mvarEventValueSolver() As Single 'Value of the parameter used to trigger the evant. This is in a fixed set
    'of transient units but is converted prior to solution.
    Private mvarEventFirstLocation() As Integer 'Code for pipe or junction
    Private mvarEventFirstObject() As Integer 'Device  number
    Private mvarEventSecondLocation() As Integer 'Code for location of special parameter
    Private mvarEventSecondObject() As Integer 'Code as to which pipe/jct is changed
    Private mvarEventFirstObjectIndex() As Integer 'Indicies (first object then second) used to tell solver which object is involved
    Private mvarEventSecondObjectIndex() As Integer
    Public TransientData0 As CRawDataSet 'Class to hold raw output data from transient snapshots.
    Public TransientData1 As CRawDataSet
    Public TransientData2 As CRawDataSet
    Public TransientExists As Boolean  'Tests for the existence of data
    Public TimeLastEvent As Double 'Last time this junction had input/output for an event
    Public JctHasEvents As Boolean 'Junction has events flag
    Public NumTransientMessages As Integer 'Number of messages for this junction.
    Private mvarTransientMessages() As String 'Array of transient messages.
    Private mvarTransientMessageTime() As Single 'Times for each different transient message
    Public PartialConnectedPipeStatus As Integer 'Set equal to zero for open.  Set equal to the leg which is open or one for fully closed.
    Public PartialPipeIndex As Integer 'This channel is set to an odd leg number if is faces in the direction of flow and
    'an even number if it faces against the direction of flow and is cut off from filling by the pipe filling on the fluid.
    Public GasPocketExists As Boolean 'True is there is a gas pocket at the junction
    Public SavedErrorMessageExists As Boolean 'True if we saved an error message from a previous convergence pass.
    Public SolverCost As Double 'Cost that solver is actually optimizing
    Public SolverCustomName As String 'Custom name for messages from the solver
    Private mvarStoredCdAUser As Single 'Storage of this value when we are playing games with it for free discharg calcs
    Public InitialCost As Double 'Cost computed by solver at initial point
    Private LoadFlag As Boolean 'Diagnostic only to note if this object was loaded or created new
    'Diagnostic shouldn't need this one anymore, but leave in, just in case.
    Public ThisIsATempObj As Boolean  'Diagnostic used to see if this object sticks at shut down.
    Private mvarErrorString As String
    Private mvarErrorArray() As String
    Private mvarNumErrorArray As Integer
    Public SystemCurveIsFixedFlow As Boolean 'True if it is desired to have the system curve use the system's start-up flow rate.
    Public SystemCurveMdot As Single 'Pump flow to be used for the system curve-used to compute Vdot(Reference Condition).
    Public SystemCurvePipeIndexWithFlow As Integer ' PipeIndex of the Pipe Touching the Junction which has a flow rate
    'Used for computing a system curve. The pipe flow rate becomes the Vdot(Reference Flow Rate and the pipe's fluid reference
    'density giving is used to determine the mdot reference flow rate--used for spaing of pump curve data points.
    Public CurveRefDensitySolver As Single 'Common information for constants used in equations--a normalization constant on each.

    Private IsNumberShown As Boolean
    Private IsNameShown As Boolean
    'The pointier to the internal type pointer
    Private mvarInternalType As Object
#Region "mvarInternalTypePointers"
    Private mvarAreaChange As CJctAreaChange
    Private mvarBranch As CJctBranch
    Private mvarCheckValve As CJctCheckValve
    Private mvarControlValve As CJctControlValve
    Private mvarDeadEnd As CJctDeadEnd
    Private mvarElbow As CJctElbow
    Private mvarFlowKnown As CJctFlowKnown
    Private mvarGenComp As CJctGenComp
    Private mvarHeatExch As CJctHeatExch
    Private mvarOrifice As CJctOrifice
    Private mvarPressureKnown As CJctPressureKnown
    Private mvarPump As CJctPump
    Private mvarReliefValve As CJctReliefValve
    Private mvarScreen As CJctScreen
    Private mvarSeparator As CJctSeparator
    Private mvarSpray As CJctSpray
    Private mvarTank As CJctTank
    Private mvarTeeWye As CJctTeeWye
    Private mvarThreeWayValve As CJctThreeWayValve
    Private mvarValve As CJctValve
    Private mvarVenturi As CJctVenturi
#End Region
    Public NumPopUpLines As Integer 'Number of lines
    Public SPID As String 'Smart Plant ID imported from SmartPlant
    Public SPObjType As String 'Smart Plant Object type, for example: Pipe, AirPump, CheckValve, GateValve. In arrow, they are all junctions. 
    Public SPDrawingID As String 'Smart Plant drawing ID, for example, M-101_0
    Public SPOPCID As String 'Smart Plant OPCID, not used by arrow, but used by SmartPlant. In our case, it is the same as SPID
    Public SPImageCenterX As Single 'Smart Plant vertex center X, in the unit of Smart Plant unit, millimeter
    Public SPImageCenterY As Single 'Smart Plant vertex center Y, in the unit of Smart Plant unit, millimeter
    Private mvarDataOrigin() As String
    Private mvarDataOriginDisplay() As String 'Data origin, filter becuase of Copy and Paste, Paste Special
    Private mvarNumPropDefs As Integer
    Private mvarPropDefString() As String
    Private mvarPropDefStatus() As Integer
#End Region
    'Returns a reference to the GoJunction member of the current object.
    Public ReadOnly Property GoJunction() As AFTDiagramJunction
        Get
            GoJunction = mGoJunction
        End Get
    End Property

#Region "Set/Get information for a junction's Go object."
    'Read/Write junction's Locked status (set/clear rather than RW?).
    Public Property Locked() As Boolean
        Get
            ' The lock state is read from the image alone. The setter also changes the label's
            ' Movable, so set Locked rather than the image flag to keep both in step.
            Locked = Not mGoJunction.Image.Movable
        End Get
        Set(ByVal Value As Boolean)
            mGoJunction.Image.Movable = Not Value
            mGoJunction.AFTLabel.Movable = Not Value
        End Set
    End Property
    'Relative X of junction label.
    Public Property LabelX() As Single
        Get
            ' Offset of the label from the image's left edge. For example, label Left 130 with
            ' image Left 100 gives 30.
            LabelX = GoJunction.AFTLabel.Left - GoJunction.Image.Left
        End Get
        Set(ByVal Value As Single)
            Dim oldX As Single
            Dim oldY As Single
            ' Writing the label's Left may shift the junction's Center, so the center is saved
            ' first and written back afterwards. Without the restore, the icon could move along
            ' with its label.
            oldX = CenterX : oldY = CenterY
            GoJunction.AFTLabel.Left = GoJunction.Image.Left + Value
            ' When a view is attached, the saved center is not written back and the view is left
            ' to handle the move. The restore below runs only for junctions that have no view.
            If GoJunction.View IsNot Nothing Then Return 'only array is ever redrawn
            ' The restore goes through the CenterX and CenterY setters, so a saved coordinate
            ' below zero comes back as 0.
            CenterX = oldX : CenterY = oldY
        End Set
    End Property
    'Relative Y of junction label.
    Public Property LabelY() As Single
        Get
            ' Offset of the label from the image's top edge. For example, label Top 80 with image
            ' Top 50 gives 30.
            LabelY = GoJunction.AFTLabel.Top - GoJunction.Image.Top
        End Get
        Set(ByVal Value As Single)
            Dim oldX As Single
            Dim oldY As Single
            ' Same save-and-restore as LabelX. Moving the label's Top may move the junction
            ' center, which is put back when there is no view.
            oldX = CenterX : oldY = CenterY
            GoJunction.AFTLabel.Top = GoJunction.Image.Top + Value
            If GoJunction.View IsNot Nothing Then Return 'only array is ever redrawn
            CenterX = oldX : CenterY = oldY
        End Set
    End Property

#Region "Workspace Label Font and Color"
    Public Property WSLabelColor() As System.Drawing.Color
        Get
            Return _WSLabelColor
        End Get
        Set(value As System.Drawing.Color)
            _WSLabelColor = value
        End Set
    End Property

    Public Property WSLabelFont() As System.Drawing.Font
        Get
            Return _WSLabelFont
        End Get
        Set(value As System.Drawing.Font)
            _WSLabelFont = value
        End Set
    End Property

    Public Property WSLabelFontItalic() As Integer
        Get
            Return _WSLabelFontItalic
        End Get
        Set(value As Integer)
            _WSLabelFontItalic = value
        End Set
    End Property

    Public Property WSLabelFontBold() As Integer
        Get
            Return _WSLabelFontBold
        End Get
        Set(value As Integer)
            _WSLabelFontBold = value
        End Set
    End Property

    Public Property WSLabelFontSize() As Single
        Get
            Return _WSLabelFontSize
        End Get
        Set(value As Single)
            _WSLabelFontSize = value
        End Set
    End Property

    Public Property WSLabelFontname() As String
        Get
            Return _WSLabelFontname
        End Get
        Set(value As String)
            _WSLabelFontname = value
        End Set
    End Property
#End Region
    'Design Factor Alert set ID's
    Default Public Property DesignAlertSetID(ByVal Index As Integer) As Integer
        Get
            ' This is the class's default property, so jct(i) reads DesignAlertSetID(i). There is
            ' no range check, so Index must lie within the array bounds.
            DesignAlertSetID = mvarDesignAlertSetID(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarDesignAlertSetID(Index) = Value
        End Set
    End Property
    'Design Factor Alert set version numbers
    Public Property DesignAlertVersion(ByVal Index As Integer) As Integer
        Get
            DesignAlertVersion = mvarDesignAlertVersion(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarDesignAlertVersion(Index) = Value
        End Set
    End Property
    'Design Factor Alert object types
    Public Property DesignAlertObjType(ByVal Index As Integer) As Integer
        Get
            DesignAlertObjType = mvarDesignAlertObjType(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarDesignAlertObjType(Index) = Value
        End Set
    End Property


    Public Property LabelText() As String
        Get
            Return GoJunction.AFTLabel.Text
        End Get
        Set(ByVal Value As String)
            GoJunction.AFTLabel.Text = Value
        End Set
    End Property
    Public Property TransientJctNetFlow() As Double
        Get
            Return _TransientJctNetFlow
        End Get
        Set(ByVal value As Double)
            _TransientJctNetFlow = value
        End Set
    End Property
    ''' <summary>
    ''' Per-instance counter for CheckAndSetIconColors. It keeps its value between calls and across
    ''' settings.
    ''' </summary>
    Private fh As Integer
    ''' <summary>
    ''' The result depends on call history. fh counts consecutive calls with 1, 2 or 3 and scales
    ''' the ratio by that count, while a negative or other setting resets it to 0 and returns the
    ''' plain ratio. Example: three calls with 2 return the ratio times 1, 2 and 3, and a following
    ''' call with -2 returns it unscaled.
    ''' </summary>
    Public Function CheckAndSetIconColors(ByRef RGBSetting As Short) As Double
        Select Case RGBSetting
            Case 1, 2, 3
                fh = fh + 1
                CheckAndSetIconColors = WorkspacePref.ColorRGB(RGBSetting) / MatLibTest.MatrixInfo(RGBSetting)
            Case -1, -2, -3
                fh = 0
                ' A negative setting uses the same ratio as its positive counterpart but resets
                ' the counter.
                CheckAndSetIconColors = WorkspacePref.ColorRGB(System.Math.Abs(RGBSetting)) / MatLibTest.MatrixInfo(System.Math.Abs(RGBSetting))
            Case Else
                ' Any setting outside plus or minus 1 to 3 falls back to the ratio for index 1.
                fh = 0
                CheckAndSetIconColors = WorkspacePref.ColorRGB(1) / MatLibTest.MatrixInfo(1)
        End Select
        'Trace
        If fh = 0 Then
            If GeneralDebugFlag = gendebugEnum.gendebugMatLib Then
                CommonFiles.WriteDebugLineToFile("CheckAndSetIconColors = " & CheckAndSetIconColors, 0, "", 1, 0, False)
            End If
            Return CheckAndSetIconColors
        Else
            If GeneralDebugFlag = gendebugEnum.gendebugMatLib Then
                CommonFiles.WriteDebugLineToFile("CheckAndSetIconColors = " & CheckAndSetIconColors * fh, 0, "", 1, 0, False)
            End If
            Return CheckAndSetIconColors * fh
        End If
    End Function
    'Center X coordinates of junctions--used by the GO object.
    Public Property CenterX() As Single
        Get
            CenterX = mGoJunction.Center.X
        End Get
        Set(ByVal Value As Single)
            ' Negative values are clamped to 0, so -15 becomes 0. Only the X component changes and
            ' the current Y is kept.
            If Value < 0 Then Value = 0
            mGoJunction.Center = New PointF(Value, mGoJunction.Center.Y)
        End Set
    End Property
    'Center Y coordinate of the junction--used by the GO object.
    Public Property CenterY() As Single
        Get
            CenterY = mGoJunction.Center.Y
        End Get
        Set(ByVal Value As Single)
            ' Negative values are clamped to 0, so -15 becomes 0. Only the Y component changes and
            ' the current X is kept.
            If Value < 0 Then Value = 0
            mGoJunction.Center = New PointF(mGoJunction.Center.X, Value)
        End Set
    End Property
#End Region

#Region "Junction Has Transient Message"
    'Read the message stored in an array of transient messages.
    Public ReadOnly Property TransientMessages(ByVal Index As Integer) As String
        Get
            ' A message and its time are read with the same Index from the two arrays.
            TransientMessages = mvarTransientMessages(Index)
        End Get
    End Property
    'Read the time assigned to a particular transient message.
    Public ReadOnly Property TransientMessageTime(ByVal Index As Integer) As Single
        Get
            TransientMessageTime = mvarTransientMessageTime(Index)
        End Get
    End Property
#End Region

    Public Property ContinousConstraintStatus(ByVal nConst As Integer, ByVal nParam As Integer) As Integer
        Get
            'This function returns the value of the status of the constraint for the given junction
            ' Assume the default value to be 0
            If EXE_Mode Then On Error Resume Next
            ' Starts at 0, so any case not matched below returns 0. In EXE_Mode, a runtime error
            ' skipped by On Error Resume Next also leaves this 0.
            ContinousConstraintStatus = 0
            ' mvarInternalType is typed Object, so JctHasConstraints and NumConstraints are
            ' resolved at run time on the type-specific object.
            With mvarInternalType
                If .JctHasConstraints Then
                    ' nConst must lie in 1 to NumConstraints and nParam must be positive; any
                    ' other values return 0. Callers must keep nParam within the second dimension
                    ' of mvarContinousConstraintStatus.
                    If nConst > 0 And nConst <= .NumConstraints And nParam > 0 Then
                        ContinousConstraintStatus = mvarContinousConstraintStatus(nConst, nParam)
                    End If
                End If
            End With
        End Get
        Set(ByVal Value As Integer)
            'This subroutine sets the value of the status of the constraint for the given junction
            If EXE_Mode Then On Error Resume Next
            With mvarInternalType
                If .JctHasConstraints Then
                    ' Out-of-range indices, or a junction without constraints, make the set a
                    ' silent no-op.
                    If nConst > 0 And nConst <= .NumConstraints And nParam > 0 Then
                        mvarContinousConstraintStatus(nConst, nParam) = Value
                    End If
                End If
            End With
        End Set
    End Property
    'The type of cost database used from the list at the top of the Optimization Cost Databases list.
    Public ReadOnly Property CostDBDesc(ByVal Index As Integer) As String
        Get
            'Returns the type s described.
            If Index > 0 And Index <= mvarNumCostDBsUsed Then CostDBDesc = mvarCostDBDesc(Index)

        End Get
    End Property
    'Returns the CCostItem at the specified index.
    Public Property CostItem(ByVal Index As Integer) As CCostItem
        Get
            'Return the Index'th CCostItem object associated with the junction.
            If EXE_Mode Then On Error Resume Next
            ' Cost items are 1-based. Out-of-range reads return Nothing and out-of-range writes
            ' are dropped.
            If Index > 0 And Index <= mvarNumCostItems Then CostItem = mvarCostItem(Index)
        End Get
        Set(ByVal value As CCostItem)
            'Reset the Index'th CCostItem object associated with the junction.
            If EXE_Mode Then On Error Resume Next
            If Index > 0 And Index <= mvarNumCostItems Then mvarCostItem(Index) = value
        End Set
    End Property

    'Units that the multipliers are in (always in Mult).
    Public Property CostMultUnits() As String
        Get
            CostMultUnits = mvarCostMultUnits
        End Get
        Set(ByVal Value As String)
            ' Units outside family 22 are rejected silently, and the previous units stay.
            If IsUnitsInFamily(22, Value) Then mvarCostMultUnits = Value
        End Set
    End Property

    Public Property CostType(ByVal Index As Integer) As Integer
        Get
            'Returns the type of costs if it is any of the given characteristics.
            If EXE_Mode Then On Error Resume Next
            ' Index 0 can be read here, but the setter below rejects it, so slot 0 cannot be
            ' changed through this property.
            If Index >= 0 And Index <= mvarNumCostTypeAmounts Then CostType = mvarCostType(Index)
        End Get
        Set(ByVal Value As Integer)
            If EXE_Mode Then On Error Resume Next
            If Index > 0 And Index <= mvarNumCostTypeAmounts Then mvarCostType(Index) = Value
        End Set
    End Property
    Public Property CostTypeAmount(ByVal Index As Integer) As Double
        Get
            If EXE_Mode Then On Error Resume Next
            If Index >= 0 And Index <= mvarNumCostTypeAmounts Then CostTypeAmount = mvarCostTypeAmount(Index)
        End Get
        Set(ByVal Value As Double)
            If EXE_Mode Then On Error Resume Next
            ' Index 0 is never written directly; slot 0 changes only through the total loop below.
            If Index > 0 And Index <= mvarNumCostTypeAmounts Then mvarCostTypeAmount(Index) = Value
            'Set total cost to sum of all other costs
            mvarCostTypeAmount(0) = 0
            For i As Integer = 1 To mvarNumCostTypeAmounts
                ' Only amounts above the special output flag value are summed, so slots holding
                ' that value or less are left out of the total.
                If mvarCostTypeAmount(i) > GetSpecialOutputFlags(0, True) Then
                    mvarCostTypeAmount(0) = mvarCostTypeAmount(0) + mvarCostTypeAmount(i)
                End If
            Next i
        End Set
    End Property
    Public Property CostTypeDBDesc(ByVal Index As Integer) As String
        Get
            If EXE_Mode Then On Error Resume Next
            ' Entries are stored tab-separated and shown comma-separated. For example, A<tab>B
            ' reads back as "A, B".
            If Index >= 0 And Index <= mvarNumCostTypeAmounts Then _
                CostTypeDBDesc = ReplaceStringWithString(mvarCostTypeDBDesc(Index), vbTab, ", ", False)
        End Get
        Set(ByVal Value As String)
            If EXE_Mode Then On Error Resume Next
            Dim stringToCheck As String
            Dim stringLength As Integer
            Dim found As Boolean
            ' Value is added as one more tab-separated entry unless it is already present, so
            ' repeated sets never duplicate an entry. Example: A<tab>B plus C becomes
            ' A<tab>B<tab>C, while A<tab>B plus B stays unchanged.
            If Index > 0 And Index <= mvarNumCostTypeAmounts Then
                found = False
                Dim startIndex As Integer = 0
                Dim stopIndex As Integer = mvarCostTypeDBDesc(Index).Length
                ' The loop stops only on a match or when startIndex reaches the stored length. It
                ' therefore depends on GetStringData moving startIndex past each entry it reads.
                While Not found And startIndex < stopIndex
                    GetStringData(mvarCostTypeDBDesc(Index), startIndex, GlobalMod.sepTypeEnum.sepTabChar, stringToCheck, stringLength, True)
                    If stringToCheck = Value Then found = True
                End While
                If found = False Then
                    ' An empty list takes Value alone, so no leading tab is written.
                    If stopIndex = 0 Then
                        mvarCostTypeDBDesc(Index) = Value
                    Else : mvarCostTypeDBDesc(Index) = mvarCostTypeDBDesc(Index) & ControlChars.Tab & Value
                    End If
                End If
            End If
        End Set
    End Property
    Public ReadOnly Property EnergyCostDBDesc(ByVal Index As Integer) As String
        Get
            ' 1-based. Indices outside 1 to mvarNumEnergyCostDBsUsed return Nothing.
            If Index > 0 And Index <= mvarNumEnergyCostDBsUsed Then
                EnergyCostDBDesc = mvarEnergyCostDBDesc(Index)
            End If
        End Get
    End Property
    'Return the component's cost for a specific cost type.
    Public ReadOnly Property GetCostForType(ByVal LocalCostType As optobjCostTypeEnum) As Single
        Get
            Dim i As Integer
            Dim tempCost As Single
            If EXE_Mode Then On Error Resume Next
            tempCost = 0
            ' Only the first slot whose type matches counts, so later slots with the same type are
            ' ignored and no match gives 0. Slot 0, the total, is not searched.
            For i = 1 To mvarNumCostTypeAmounts
                If mvarCostType(i) = LocalCostType Then
                    tempCost = mvarCostTypeAmount(i)
                    Exit For
                End If
            Next i
            If tempCost > GetSpecialOutputFlags(0, True) Then
                Return CSng(tempCost)
            Else : Return CSng(tempCost)
            End If
        End Get
    End Property

#Region "Transient Data"
    'Time when a event is to be triggered based on data coming from the
    'currently solved transient snapshot.
    Public ReadOnly Property EventFirstLocation(ByVal Index As Integer) As Integer
        Get
            ' The event accessors take the same Index for one event. None of them check bounds, so
            ' Index must lie within the event arrays.
            EventFirstLocation = mvarEventFirstLocation(Index)
        End Get
    End Property
    'Index of the first component of an event for the particular junction that the event is associated with.
    'The object may be a pipe or junction and the index is the index of the actual object.
    Public ReadOnly Property EventFirstObject(ByVal Index As Integer) As Integer
        Get
            EventFirstObject = mvarEventFirstObject(Index)
        End Get
    End Property
    Public ReadOnly Property EventFirstObjectIndex(ByVal Index As Integer) As Integer
        Get
            EventFirstObjectIndex = mvarEventFirstObjectIndex(Index)
        End Get
    End Property
    'Return the relational operator act or inact value for a specific set
    'of operators for this junction.
    Public ReadOnly Property EventOperator(ByVal Index As Integer) As Integer
        Get
            EventOperator = mvarEventOperator(Index)
        End Get
    End Property
    'Return the value of the parameter to test for a specific set of
    'parameters assigned to this junction.
    Public ReadOnly Property EventParameter(ByVal Index As Integer) As Integer
        Get
            EventParameter = mvarEventParameter(Index)
        End Get
    End Property
    Public ReadOnly Property EventSecondLocation(ByVal Index As Integer) As Integer
        Get
            EventSecondLocation = mvarEventSecondLocation(Index)
        End Get
    End Property
    'Index of the first component of an event for the particular junction that the event is associated with.
    'The object may be a pipe or junction and the index is the index of the actual object.
    Public ReadOnly Property EventSecondObject(ByVal Index As Integer) As Integer
        Get
            EventSecondObject = mvarEventSecondObject(Index)
        End Get
    End Property
    Public ReadOnly Property EventSecondObjectIndex(ByVal Index As Integer) As Integer
        Get
            EventSecondObjectIndex = mvarEventSecondObjectIndex(Index)
        End Get
    End Property
    'Value of the parameter used to trigger the event.  This is in a fixed set
    'of transient units but it is converted during input checking.
    Public ReadOnly Property EventValueSolver(ByVal Index As Integer) As Single
        Get
            EventValueSolver = mvarEventValueSolver(Index)
        End Get
    End Property
    'True/False to control usage of an event instance
    Public ReadOnly Property RepeatTransient(ByVal Index As Integer) As Boolean
        Get
            ' Stored as Integer, so any nonzero value reads as True.
            RepeatTransient = CBool(mvarRepeatTransient(Index))
        End Get
    End Property
#End Region

    Public ReadOnly Property GetJctTypeVerNum(ByVal LocalJctType As Integer) As Integer
        Get
            'Return the latest version number based on the type of the junction
            Select Case LocalJctType
                ' 0 asks for the version of this junction's own internal type. The other cases
                ' answer for the requested type regardless of this junction's own type.
                Case 0
                    GetJctTypeVerNum = mvarInternalType.JctTypeVerNum
                Case JctTypeEnum.jAreachangeJct
                    GetJctTypeVerNum = JAreaChange.JctTypeVerNum
                Case JctTypeEnum.jBranchJct
                    GetJctTypeVerNum = JBranch.JctTypeVerNum
                Case JctTypeEnum.jCheckvalveJct
                    GetJctTypeVerNum = JCheckValve.JctTypeVerNum
                Case JctTypeEnum.jControlValveJct
                    GetJctTypeVerNum = JControlValve.JctTypeVerNum
                Case JctTypeEnum.jDeadEndJct
                    GetJctTypeVerNum = JDeadEnd.JctTypeVerNum
                Case JctTypeEnum.jElbowJct
                    GetJctTypeVerNum = JElbow.JctTypeVerNum
                Case JctTypeEnum.jFlowKnownJct
                    GetJctTypeVerNum = JFlowKnown.JctTypeVerNum
                Case JctTypeEnum.jGenericCompJct
                    GetJctTypeVerNum = JGenComp.JctTypeVerNum
                Case JctTypeEnum.jHeatExchJct
                    GetJctTypeVerNum = JHeatExch.JctTypeVerNum
                Case JctTypeEnum.jOrificeJct
                    GetJctTypeVerNum = JOrifice.JctTypeVerNum
                Case JctTypeEnum.jPresKnownJct
                    GetJctTypeVerNum = JPresKnown.JctTypeVerNum
                Case JctTypeEnum.jPumpJct
                    GetJctTypeVerNum = JPump.JctTypeVerNum
                Case JctTypeEnum.jReliefValveJct
                    GetJctTypeVerNum = JReliefValve.JctTypeVerNum
                Case JctTypeEnum.jTankJct
                    GetJctTypeVerNum = JTank.JctTypeVerNum
                Case JctTypeEnum.jScreenJct
                    GetJctTypeVerNum = JScreen.JctTypeVerNum
                Case JctTypeEnum.jSeparatorJct
                    GetJctTypeVerNum = JSeparator.JctTypeVerNum
                Case JctTypeEnum.jSprayJct
                    GetJctTypeVerNum = JSpray.JctTypeVerNum
                Case JctTypeEnum.jTeeWyeJct
                    GetJctTypeVerNum = JTeeWye.JctTypeVerNum
                Case JctTypeEnum.jThreeWayValveJct
                    GetJctTypeVerNum = JThreeWayValve.JctTypeVerNum
                Case JctTypeEnum.jValveJct
                    GetJctTypeVerNum = JValve.JctTypeVerNum
                Case JctTypeEnum.jVenturiJct
                    GetJctTypeVerNum = JVenturi.JctTypeVerNum
                ' Unknown type codes return 0.
                Case Else
                    Return 0
            End Select
        End Get
    End Property

#Region "Error String Array Variable"

    'Read only variable used to get the number of Error Array values in the array
    Public ReadOnly Property GetNumErrorArray() As Integer
        Get
            Return mvarNumErrorArray
        End Get
    End Property
    'Returns the number of open legs at a junction
    Public ReadOnly Property NumOpenLegsAtJct() As Integer
        Get
            ' Example: 4 legs with 1 closed gives 3 open. NumClosedLegsAtJct must not exceed the
            ' leg count, or the result goes negative.
            Return mvarNumLegsAtJct - NumClosedLegsAtJct
        End Get
    End Property
    'All program that use the new system of holding constraint information should use this
    'variable and not assume that mvarConstraintStatus = Valve in optimization mode is the
    'only form of constraint.  All cases of adding and removing constraints should be done
    'correctly so that the new model of constraints is consistently satisfied.
    Public ReadOnly Property JctUsesGeneralConstraints() As Boolean
        Get
            Dim retValue As Boolean = False
            ' Pumps and control valves never report general constraints, even when their internal
            ' type has them. All other types follow JctHasConstraints.
            Select Case JctType
                Case JctTypeEnum.jPumpJct, JctTypeEnum.jControlValveJct
                    retValue = False
                Case Else
                    If mvarInternalType.JctHasConstraints Then retValue = True
            End Select
            Return retValue
        End Get
    End Property

    'The number of the leg that this junction is connected to
    Public ReadOnly Property LegsAtJct(ByVal Index As Integer) As Integer
        Get
            ' Legs are stored signed, but this returns only the magnitude; LegsAtJctSigned keeps
            ' the sign. Indices outside 1 to mvarNumLegsAtJct return 0.
            If Index > 0 And Index <= mvarNumLegsAtJct Then LegsAtJct = Math.Abs(mvarLegsAtJct(Index))
        End Get
    End Property

    'Leg that this junction is connected to
    Public ReadOnly Property LegsAtJctSigned(ByVal Index As Integer) As Integer
        Get
            ' Indices outside 1 to mvarNumLegsAtJct return 0.
            If Index > 0 And Index <= mvarNumLegsAtJct Then LegsAtJctSigned = mvarLegsAtJct(Index)
        End Get
    End Property

    'Returns the error message stored at the given index
    Public ReadOnly Property GetErrorArray(ByVal Index As Integer) As String
        Get
            ' 1-based. Indices outside 1 to mvarNumErrorArray return Nothing.
            If Index > 0 And Index <= mvarNumErrorArray Then GetErrorArray = mvarErrorArray(Index)
        End Get
    End Property

    'Returns the number of legs at a junction
    Public ReadOnly Property NumLegsAtJct() As Integer
        Get
            Return mvarNumLegsAtJct
        End Get
    End Property

#End Region

#Region "Pipe Index"
    'New Pipe Index Functionality
    'This function sets the array of pipe indicies for all the pipes attached to a junction.
    Public Property PipeIndex(ByVal Index As Integer) As Integer
        Get
            ' For junctions other than tees/wyes and three-way valves, indices outside 1 to
            ' mvarNumberOfPipes return 0.
            Dim CalcValue As Integer
            CalcValue = 0
            If JctType = JctTypeEnum.jTeeWyeJct Or JctType = JctTypeEnum.jThreeWayValveJct Then
                'Added this condition since a tee has a mvarPipeIndex array of only dimension 3.
                'Used to throw an overflow error when using the code execution. This fix worked
                ' out best for code consistency and minimal code change.
                If Index > 0 And Index <= 3 Then
                    CalcValue = mvarPipeIndex(Index)
                End If
            ElseIf Index > 0 And Index <= mvarNumberOfPipes Then
                CalcValue = mvarPipeIndex(Index)
            End If
            'mvarPipeIndex has been switched to a dynamic array.
            'Therefore the appropriate dimension of the array is passed back and forth
            'in every loop.
            Return CalcValue
        End Get
        Set(ByVal Value As Integer)
            ' Index 0 is a reset, not a slot: the array is reallocated empty and Value is ignored.
            ' Tees/wyes and three-way valves get slots 0 to 3 and all others get 0 to
            ' mvarMaxNumPipes. mvarMaxNumPipes must therefore be set before this call, and every
            ' index must be written after it.
            If Index = 0 Then
                If JctType = JctTypeEnum.jTeeWyeJct Or JctType = JctTypeEnum.jThreeWayValveJct Then
                    ReDim mvarPipeIndex(3)
                Else : ReDim mvarPipeIndex(mvarMaxNumPipes)
                End If
            ElseIf JctType = JctTypeEnum.jTeeWyeJct Or JctType = JctTypeEnum.jThreeWayValveJct Then
                If Index > 0 And Index <= 3 Then mvarPipeIndex(Index) = Value
            ElseIf Index > 0 And Index <= mvarNumberOfPipes Then
                mvarPipeIndex(Index) = Value
            End If
        End Set
    End Property
    'Returns with the correct sign for each pipe based on whether the
    'junction is at genBeginJct or genEndJct on the particular pipe.
    Public ReadOnly Property PipeIndexSigned(ByVal Index As Integer) As Integer
        Get
            Dim CalcValue As Integer
            CalcValue = 0

            If JctType = JctTypeEnum.jTeeWyeJct Or JctType = JctTypeEnum.jThreeWayValveJct Then
                'Added this condition since a tee has a mvarPipeIndex array of only dimension 3.
                'Used to throw an overflow error when using the code execution. This fix worked
                ' out best for code consistency and minimal code change.
                If Index > 0 And Index <= 3 Then
                    CalcValue = mvarPipeIndex(Index)
                End If
            ElseIf Index > 0 And Index <= mvarNumberOfPipes Then
                CalcValue = mvarPipeIndex(Index)
            End If


            ' A positive index takes the sign of the pipe number at the same position, which gives
            ' the flow direction. Zero and negative values come back as stored. Example: index 5
            ' with pipe number -12 returns -5.
            If CalcValue > 0 Then CalcValue = Math.Sign(mvarPipeNumber(Index)) * CalcValue

            Return CalcValue

        End Get
    End Property
#End Region

    Public ReadOnly Property AbsoluteLabelX_VR() As Single
        Get
            ' A VRLabelX of -999999 marks a label absent from the sol file, and anything above
            ' -999990 is the label's own position, as the model readers store it. Example:
            ' VRLabelX 240 gives 240, while the marker gives CenterX.
            If Me.VRLabelX > -999990 Then
                AbsoluteLabelX_VR = Me.VRLabelX
            Else : AbsoluteLabelX_VR = Me.CenterX
            End If
        End Get
    End Property
End Class
