Option Strict Off
Option Explicit On

Imports System.IO

Partial Friend Class CJctCheckValve

	'==================================================
	' Private variables for the class
	'==================================================

	Public ValveType As Integer
	Private mvarLossType As Integer
    Public PressureType As Integer
    Public PressureUnits As String
    Public FlowType As Integer
    Public FlowUnits As String
	Public MaxGraphX As Single
	Public CurveFitType As Integer
	Public NumCurveFitConsts As Integer
	''' <summary>
	''' Zero-based and bounded by NumCurveFitConsts through the CurveFitConstant property.
	''' </summary>
	Private mvarCurveFitConstant() As Single

    Public ValveState As Integer      ' Valve is OPEN or CLOSED
    Private mvarRestrictedArea As Single
	Private mvarRestrictedAreaUnits As String
    Public DeltaPressureType As Integer ' delta P in terms of DeltaP or %
    Public DeltaPressure As Single
    Public DeltaPressureUnits As String
    Public CloseVelocity As Single ' Velocity to begin closed
    Public CloseVelocityUnits As String
	
	' This variable is to store certain information read from the
	'   summary file in the case of a steady state script so things can
	'   be reset exactly to what they were in the first steady state run.
	Public AllowOpenInTransient As Integer
	
	' These variables store values returned from the solver in
	' Velocity/Frcition Loss Units.
	' NOTE that these variables are in the units of measure used in the
	' solver which is not necessarily the same as ft, s, etc.

    Private mvarUserLossValue As Single  ' Cv, K, Kv or Delta P value from input data
    Private mvarBaseAreaType As Integer  ' to determine which area to use as reference for calculation
    Private mvarBaseAreaValue As Single  ' Input value of area, diameter, or 0 for unknown
    Private mvarBaseAreaUnits As String   ' String containing input units
    Private mvarLossMultipliers As CRawDataSet            ' Dattypes containing multipliers for change in loss with diameter
    Private mvarValveLossVsTheta As CRawDataSet
    Public ValveCvVsTheta As CRawDataSet
    Private mvarValveLossVsTranslation As CRawDataSet
    Public ValveCvVsTranslation As CRawDataSet
	
	' These variables store data for the general junction optimization
	
    Private mvarOptimizeFlag As Integer  ' TRUE if using optimization
    Private mvarNumConstraints As Integer ' Number of optimizing constraints
    ''' <summary>
    ''' One-based and bounded by mvarNumConstraints, and searched by GetConstraintIndexForJunction.
    ''' </summary>
    Private mvarConstraintName() As String ' Name of the optimizing constraint
	
	Public JctCostDBDesc As String
	
    Public RefDensityType As refdensityEnum
	Public RefDensityUserValue As Single
    Public RefDensityUserUnits As String
	Public FD As Single
	Public FL As Single
    Private mvarID As Single
    Private mvarIDUnits As String
    Public PctDependentValues As Integer   ' 1=calculate flow ratio given leakage flowrates. 0=calculate leakrate given flow ratios
    Private mvarTransientSpecialCondition As Integer         ' 0=No tSC, 1=tFailClosed, 2=tFailOpen
	Public AbsoluteTime As Integer
    Private mvarNumMDParameters As Integer
    ''' <summary>
    ''' One-based and bounded by mvarNumMDParameters.
    ''' </summary>
    Private mvarMDParameters() As Integer
    Private mvarMDStore As CDynArray
	
	Public PrCrack As Single
	
	'EXE variables
    Private mvarBaseAreaSqFt As Single
    ''' <summary>
    ''' Matches mvarUserLossValue whenever LossValueUser is set, and is returned by LossValue for
    ''' the solver kinds.
    ''' </summary>
    Private mvarSolverLossValue As Single
    ''' <summary>
    ''' Kept in square feet by the RestrictedArea and RestrictedAreaUnits setters. A direct
    ''' assignment here is overwritten at the next setter call that finds units present.
    ''' </summary>
    Public RestrictedAreaSqFt As Single
    Public XtSolver As Single
    Public XtpSolver As Single
    ''' <summary>
    ''' Diameter in feet, derived from ID and IDUnits by the IDUnits setter, and 0 when the units
    ''' are blank.
    ''' </summary>
    Public IDSolver As Single
	
	' These variables store the computed values
	
	Private ZetaSum As Single
	Public FP As Single
	Public FR As Single
	Public ReV As Single
	
	
	Public JctHasPipeValues As Boolean 'True if pipe values (FL, ID, FD) apply to junction
    Public JctHasRestrictedArea As Boolean 'True if restricted area is applicable to JCT
    Public JctHasConstraints As Boolean 'True if the JCT supports optimization variables and constraints
    Public JctHasEvents As Boolean 'True if JCT supports the events data, true by default false in overrides
    Public JctHasCostData As Boolean 'True if JCT supports the costing and critical information.
    Public JctSupportsSpecialCondition As Boolean
    Public JctSupportsTransientData As Boolean
    Public JctSupportsTransientDataInOutfile As Boolean
	Public JctSupportsReferencePressure As Boolean
	Public JctDirectionalType As Boolean
	
	Public NumTransientDataTypes As Integer
	Public NumTransientOutput As Integer
	
	' These are variables filled in during InitializeObject()
    Public JctTypeName As String
    Public JctTypeVerNum As Integer
    Public ParentJctIndex As Integer
    Public NumJctTypePipes As Integer
    Private mvarMaxNumPipes As Integer
    Public NumJctTypePopUpLines As Integer
	
    Private mvarStoredLossValueUser As Single
    Private mvarStoredRestrictedArea As Single

    'EXE only variables'
    Private lossMultDiamUnitFactor As Single       'holds conversion factor for diameter in loss multiplier terms

    Private mvarLossMultiplierValue As Single
    Private mvarCdAMultiplierValue As Single
    Private mvarFLMultiplierValue As Single
    Private mvarIDMultiplierValue As Single

    Public LossAreaUnits As String
    Private LoadFlag As Boolean
    Public LossAreaMultiplier As Single

    Public SteadyCV As Single
    Public SteadyK As Single
    Public SteadyKv As Single

    Public TransientExistsOpening As Boolean
    Public TransientExistsClosing As Boolean
    Public TransientExists As Boolean

    Public DeltaPressureSolver As Single
    Public CloseFlowrateSolver As Single

    ' Variables used in transient
    Public LastCv As Single
    Public LastKv As Single
    Public StartIndex As Integer
    Public TransientState As Integer
    Public TransientStartTime As Single
    Public OutputVolFlowAcc As Single
    Public OutputMassFlowAcc As Single

    '**************************************************
    'property variables for the Property Grid
    Private mvarNumPropDefs As Integer
    Private mvarPropDefString() As String
    Private mvarPropDefStatus() As Integer

    Public ValveInertiaModel As checkvalveInertiaType     'Changed in v8. No mass only I    'Junction valve Model
    Public DiskWeightLbf As Single
    Public DiskWeightUser As Single
    Public DiskWeightUserUnits As String
    Public DiskAreaFt2 As Single
    Public DiskAreaUser As Single
    Public DiskAreaUserUnits As String
    Public LengthToCGFt As Single
    Public LengthToCGUser As Single
    Public LengthToCGUserUnits As String
    Public SpringConstant As Single
    Public SpringConstantUser As Single
    Public SpringConstantUserUnitsInteger As checkvalveSpringConstantUnits
    Public SpringConstantUserUnits As String
    Public ValveClosedTorque As Single
    Public ValveClosedTorqueUser As Single
    Public ValveClosedTorqueUserUnitsInteger As checkvalveTorqueUnits
    Public ValveClosedTorqueUserUnits As String
    Public ThetaS As Single
    Public ThetaMin As Single
    Public ThetaMax As Single
    Public ValveOrientationAngle As Single
    Public ValveOrientationType As checkvalveOrientation
    Public DiskInertia As Single
    Public DiskInertiaUser As Single
    Public DiskInertiaUserUnits As String
    Public SwingCheckValveClosedOnTorque As Boolean

    Public TransCheckValveClosedOnForce As Boolean
    Public SteadyTheta As Single   'Final Theta for Steady Script
    Public PrevTheta As Single     'Previous time step
    Public OldTheta As Single
    Public DynamicPerformanceDataSource As Integer      'JCT_PERFORMANCEDATATYPE ROUGH ONLY
    Public DiaForDecel As Single      'Same as rough
    Public SteadyVelForDecel As Single
    Public FinalVelForDecel As Single
    Public DecelStartTime As Single
    Public DecelStopTime As Single
    Public DecelStarted As Boolean
    Public Deceleration As Single
    Public MaxClosingVelocity As Single     'Max closing velocity used in roughness calculation
    Public ResetCheckValve As Boolean
    Public DecelWindowSize As Single
    Public DecelWindowSizeTimeSteps As Integer
    Friend DecelData As New List(Of Double)
    Public DiskWeightUser_Trans As Single
    Public DiskWeightUserUnits_Trans As String
    Public DiskMass As Single
    Public DiskAreaUser_Trans As Single
    Public DiskAreaUserUnits_Trans As String
    Public ZeroForceLengthFt As Single
    Public FullCloseLengthFt As Single
    Public MaxTravelLengthFt As Single
    Public MaxTravelLengthUser As Single
    Public MaxTravelLengthUserUnits As String
    Public SpringConstantUser_Trans As Single
    Public SpringConstantUserUnits_Trans As String
    Public ValveClosedSpringForce As Single
    Public ValveClosedForceUser As Single
    Public ValveClosedForceUserUnits As String
    Public IncludeFluidMass As Boolean
    Public XPosMax As Single
    Public XPosMin As Single
    Public SteadyXPos As Single   'Final Xpos for Steady Script
    Public PrevXPos As Single     'Previous time step Xpos
    Public OldXPos As Single
    Public FluidMass As Single
    Friend FluidMassType As checkvalveFluidMassType
    Public FluidMassUser As Single
    Public FluidMassUserUnits As String
    Public CalcFluidMass As Single
    Public PerformanceDataType As checkvalvePerformanceDataType
    Public MinFullOpenVelocity As Single
    Public MinFullOpenVelocityUser As Single
    Public MinFullOpenVelocityUserUnits As String
    Public IncludeSpring As Boolean
    Public DecelMaxGraphX As Single
    Public DecelCurveFitType As Integer
    Public DecelNumCurveFitConsts As Integer
    Private mvarDecelCurveFitConstant() As Single
    Private mvarDecelUserRawData As CRawDataSet

    ''' <summary>
    ''' Appends the valve's rows to the edit grid under a "Valve Model" header. The parent's common
    ''' rows and the special condition follow under "Optional". The function returns 0 on every
    ''' path.
    ''' </summary>
    Public Function FillJctTypeGrid(ByRef GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef Parent As CJctCommon) As Object
        'new subroutine to fill edit grid
        'assumes first cell is filled with OK to value, leaves first cell blank

        Dim I As Integer
        Dim FirstTime As Boolean
        Dim firstColTime As Boolean
        Dim temp As String
        Dim SepString As String
        Dim LocalSepString As sepTypeEnum
        Dim UnspecString As String

        ' In EXE mode any error ends the function, keeping the rows already added. Outside EXE
        ' mode errors propagate to the caller.
        If EXE_Mode Then On Error GoTo ErrHandler

        FillJctTypeGrid = 0

        ' Because of regional settings (French-Canadian in particular), the
        ' decimal symbol can be either a comma or a colon. Since the 
        ' constants will be printed out into the edit grid in conjunction with 
        ' the separator character, we will only use the separator character for
        ' the field separator if it is different from the decimal symbol. 
        ' Otherwise we will default to a colon.

        If DecimalSymbol <> CommonStrings.GetSepTypeCharacter(sepTypeEnum.SepTypeComma) Then
            LocalSepString = sepTypeEnum.SepTypeComma
            SepString = CommonStrings.GetSepTypeCharacter(LocalSepString)
        Else
            LocalSepString = sepTypeEnum.septypeColon
            SepString = CommonStrings.GetSepTypeCharacter(LocalSepString)
        End If

        ' This text fills any row whose value or units are missing.
        UnspecString = "Unspecified"

        ' In case older files taken from checkvalves to these junctions, change their Junction Descriptions
        ' from inlet elevation to elevations. and change outlet elevation to nothing, want only 1.

        For I = GEGrid.Rows - 1 To 0 Step -1
            ' Column 3 holds the row description text used to find the elevation rows.
            If GEGrid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, I, 3) = "Inlet Elevation" Then
                GEGrid.TextMatrix(I, 3) = "Elevation"
            ElseIf GEGrid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, I, 3) = "Outlet Elevation" Then
                GEGrid.RemoveItem((I))
            End If
        Next I


        firstColTime = CommonControls.AddCheckBoxGridHeaderSection(GEGrid, "Valve Model", 0, 0, False)

        ' Fill the data in the rows of the flexgrid
        FirstTime = False
        temp = ""
        Select Case LossType
            Case lossTypeEnum.JctLossCv
                ' A negative constant loss value adds no loss row at all.
                If mvarUserLossValue >= 0 Then
                    FirstTime = CommonControls.AddCheckBoxGridRow(GEGrid, "Constant Loss Type", "Cv = " & CommonStrings.ToSTR(mvarUserLossValue), 0, 102, "", False, "")
                End If
            Case lossTypeEnum.JctLossKv
                If mvarUserLossValue >= 0 Then
                    FirstTime = CommonControls.AddCheckBoxGridRow(GEGrid, "Constant Loss Type", "Kv = " & CommonStrings.ToSTR(mvarUserLossValue), 0, 102, "", False, "")
                End If
            Case lossTypeEnum.JctLossK
                If mvarUserLossValue >= 0 Then
                    FirstTime = CommonControls.AddCheckBoxGridRow(GEGrid, "Constant Loss Type", "K = " & CommonStrings.ToSTR(mvarUserLossValue), 0, 102, "", False, "")
                End If
            Case lossTypeEnum.JctLossCvVariableP, lossTypeEnum.JctLossCvVariableF
                temp = JUNCTION.GEGridCommonString(LossType, PressureType, FlowType, PressureUnits, FlowUnits, False)
                FirstTime = CommonControls.AddCheckBoxGridRow(GEGrid, "Variable Loss Type", temp, 0, 102, "", False, "")
                ' Types 1 and -2 list the constants and type 2 shows interpolation. Any other
                ' curve fit type adds no value row.
                If CurveFitType = 1 Or CurveFitType = -2 Then
                    ' Zero constants shows "Unspecified" rather than an empty cell.
                    If NumCurveFitConsts = 0 Then
                        FirstTime = CommonControls.AddCheckBoxGridRow(GEGrid, "Constants", UnspecString, 0, 105, "", False, "")
                    Else
                        ' The constants are joined with SepString, giving C0, C1, C2 in that order
                        ' with the separator between them. The separator never equals the decimal
                        ' symbol, so the values stay distinguishable.
                        temp = CommonStrings.ToSTR(CurveFitConstant(0))
                        For I = 1 To NumCurveFitConsts - 1
                            temp = temp & SepString & CommonStrings.ToSTR(CurveFitConstant(I))
                        Next I
                        FirstTime = CommonControls.AddCheckBoxGridRow(GEGrid, "Constants", temp, 0, 105, "", False, "")
                    End If
                ElseIf CurveFitType = 2 Then
                    FirstTime = CommonControls.AddCheckBoxGridRow(GEGrid, "Values", "X-Y Interpolated", 0, 105, "", False, "")
                End If

                ' The reference density row appears only for the variable loss types. An unlisted
                ' RefDensityType adds no row.
                Select Case RefDensityType
                    Case refdensityEnum.NoCorrection
                        FirstTime = CommonControls.AddCheckBoxGridRow(GEGrid, "Reference Density", "No Correction", 0, 121, "", False, "")
                    Case refdensityEnum.WaterAtSTP
                        FirstTime = CommonControls.AddCheckBoxGridRow(GEGrid, "Reference Density", "Water @STP", 0, 121, "", False, "")
                    Case refdensityEnum.UserSpecified
                        FirstTime = CommonControls.AddCheckBoxGridRow(GEGrid, "Reference Density", "User Specified (" & RefDensityUserValue.ToString & " " & RefDensityUserUnits & ")", 0, 121, "", False, "")
                End Select
        End Select

        ' Now do common items
        If CommonStrings.UnitsExist(CloseVelocityUnits) And CloseVelocity <> 0.0! Then
            FirstTime = CommonControls.AddCheckBoxGridRow(GEGrid, "Closure Velocity", CommonStrings.ToSTR(CloseVelocity) & " " & CloseVelocityUnits, 0, 120, "", False, "")
        Else
            FirstTime = CommonControls.AddCheckBoxGridRow(GEGrid, "Closure Velocity", UnspecString, 0, 120, "", False, "")
        End If
        ' Unlike closure velocity, a zero delta pressure with units is still shown as a value.
        If CommonStrings.UnitsExist(DeltaPressureUnits) Then
            FirstTime = CommonControls.AddCheckBoxGridRow(GEGrid, "Delta Pressure to Re-open", CommonStrings.ToSTR(DeltaPressure) & " " & DeltaPressureUnits, 0, 112, "", False, "")
        Else
            FirstTime = CommonControls.AddCheckBoxGridRow(GEGrid, "Delta Pressure to Re-open", UnspecString, 0, 112, "", False, "")
        End If
        
        ' mvarLossMultipliers must be assigned before this runs. The row appears only when it
        ' holds data points.
        If mvarLossMultipliers.NumDataPoints > 0 Then
            FirstTime = CommonControls.AddCheckBoxGridRow(GEGrid, "Loss Multipliers", "Losses Change with Diameter", 0, 109, "", False, "")
        End If

        ' Base area types not listed here add no base area row.
        Select Case mvarBaseAreaType
            Case basetypeEnum.UserSpecified
                FirstTime = CommonControls.AddCheckBoxGridRow(GEGrid, "Base Area", CommonStrings.ToSTR(mvarBaseAreaValue) & " " & mvarBaseAreaUnits, 0, 107, "", False, "")
            Case basetypeEnum.UserSpecifiedDiameter
                FirstTime = CommonControls.AddCheckBoxGridRow(GEGrid, "Base Diameter", CommonStrings.ToSTR(mvarBaseAreaValue) & " " & mvarBaseAreaUnits, 0, 107, "", False, "")
            Case basetypeEnum.DefaultUpstreamPipe
                FirstTime = CommonControls.AddCheckBoxGridRow(GEGrid, "Base Area", "Upstream Pipe Area", 0, 107, "", False, "")
            Case basetypeEnum.DefaultDownstreamPipe
                FirstTime = CommonControls.AddCheckBoxGridRow(GEGrid, "Base Area", "Downstream Pipe Area", 0, 107, "", False, "")
            Case basetypeEnum.UpstreamPipeReduced
                FirstTime = CommonControls.AddCheckBoxGridRow(GEGrid, "Base Area", "Upstream Pipe Area Reduced", 0, 107, "", False, "")
            Case basetypeEnum.DownstreamPipeReduced
                FirstTime = CommonControls.AddCheckBoxGridRow(GEGrid, "Base Area", "Downstream Pipe Area Reduced", 0, 107, "", False, "")
        End Select

        If CommonStrings.UnitsExist(RestrictedAreaUnits) Then
            FirstTime = CommonControls.AddCheckBoxGridRow(GEGrid, "CdA", CommonStrings.ToSTR(RestrictedArea) & " " & RestrictedAreaUnits, 0, 106, "", False, "")
        Else
            FirstTime = CommonControls.AddCheckBoxGridRow(GEGrid, "CdA", UnspecString, 0, 106, "", False, "")
        End If

        firstColTime = CommonControls.AddCheckBoxGridHeaderSection(GEGrid, "Optional", 0, 0, False)
        ' The common rows are added after the "Optional" header and before the special condition
        ' row, which fixes their order in the grid.
        Parent.FillEditGridJctCommon(GEGrid, Parent, False)

        ' The special condition shown is the parent's, not mvarTransientSpecialCondition. An
        ' unlisted value adds no row.
        Select Case Parent.SpecialCondition
            Case specialConditionEnum.tNone
                FirstTime = CommonControls.AddCheckBoxGridRow(GEGrid, "Special Condition", "None", 0, 101, "", False, "")
            Case specialConditionEnum.tFailClosed
                FirstTime = CommonControls.AddCheckBoxGridRow(GEGrid, "Special Condition", "Failed Closed", 0, 101, "", False, "")
            Case specialConditionEnum.tFailOpen
                FirstTime = CommonControls.AddCheckBoxGridRow(GEGrid, "Special Condition", "Failed Open", 0, 101, "", False, "")
        End Select
        Exit Function

ErrHandler:

    End Function

    Public Property RestrictedArea() As Single
        Get
            RestrictedArea = mvarRestrictedArea
        End Get
        Set(ByVal value As Single)
            mvarRestrictedArea = value
            If CommonStrings.UnitsExist(mvarRestrictedAreaUnits) Then
                ' The square-feet copy is refreshed only while units exist. If the units are
                ' blank, RestrictedAreaSqFt keeps its previous value. For example, 2 with a factor
                ' of 1/144 gives 0.01389.
                RestrictedAreaSqFt = mvarRestrictedArea * UNITS.Convert_To_Feet_Squared(mvarRestrictedAreaUnits)
            End If
        End Set
    End Property
    Public Property RestrictedAreaUnits() As String
        Get
            RestrictedAreaUnits = mvarRestrictedAreaUnits
        End Get
        Set(ByVal value As String)
            mvarRestrictedAreaUnits = value
            If CommonStrings.UnitsExist(mvarRestrictedAreaUnits) Then
                ' This recomputes from the current area, so value and units may be set in either
                ' order. RestrictedAreaSqFt is consistent once both are assigned.
                RestrictedAreaSqFt = mvarRestrictedArea * UNITS.Convert_To_Feet_Squared(mvarRestrictedAreaUnits)
            End If
        End Set
    End Property
    Public Property TransientSpecialCondition() As Integer
        Get
            TransientSpecialCondition = mvarTransientSpecialCondition
        End Get
        Set(ByVal value As Integer)

            mvarTransientSpecialCondition = value
            If (ParentJctIndex > 0) Then
                ' An index of 0 or less means there is no parent junction, so the value is kept
                ' only locally.
                JctObj(ParentJctIndex).TransientSpecialCondition = mvarTransientSpecialCondition
            End If
        End Set
    End Property
    Public Property IDUnits() As String
        Get
            IDUnits = mvarIDUnits
        End Get
        Set(ByVal value As String)
            mvarIDUnits = value
            If CommonStrings.UnitsExist(mvarIDUnits) = True Then
                ' Only the IDUnits setter recomputes IDSolver. The ID setter stores the number
                ' alone, so assign ID before IDUnits or IDSolver keeps the old diameter. For
                ' example, ID 6 with units whose feet factor is 1/12 gives IDSolver 0.5.
                IDSolver = mvarID * UNITS.Convert_To_Feet(IDUnits)
                Call UpdateLossFactor(diaChangeEnum.diaInput) 'v7 for ops jct type
            Else
                ' Blank or missing units zero IDSolver and skip the loss factor update.
                IDSolver = 0
            End If
        End Set
    End Property
    Public Property ID() As Single
        Get
            ID = mvarID
        End Get
        Set(ByVal Value As Single)
            mvarID = Value
        End Set
    End Property

    Default Public Property RepeatTransient(ByVal Index As Integer) As Boolean
        Get
            RepeatTransient = mvarRepeatTransient(Index)
        End Get
        Set(ByVal value As Boolean)
            ' This is a sort of "Boolean" datatype that doesn't really exist in Fortran
            mvarRepeatTransient(Index) = CInt(value)
        End Set
    End Property

    Public ReadOnly Property NumConstraints() As Integer
        Get
            NumConstraints = mvarNumConstraints
        End Get
    End Property

    Public ReadOnly Property ConstraintName(ByVal Index As Integer) As String
        Get
            If EXE_Mode Then On Error GoTo ErrHandler
            ' Constraint names are one-based. An index of 0, a negative index or one past
            ' mvarNumConstraints returns an empty name.
            If ((Index <= 0) Or (Index > mvarNumConstraints)) Then
                ConstraintName = ""
            Else
                ConstraintName = mvarConstraintName(Index)
            End If
            Exit Property

' In EXE mode a failing lookup continues with the next statement and leaves the name blank.
ErrHandler:
            ' defaults to blank name
            Resume Next

        End Get
    End Property

    Public Property BaseAreaSqFt() As Single
        Get
            BaseAreaSqFt = mvarBaseAreaSqFt
        End Get
        Set(ByVal value As Single)
            ' A recompute happens only when the value actually changes. Assigning the same area
            ' again does not call UpdateLossFactor.
            If mvarBaseAreaSqFt <> value Then
                mvarBaseAreaSqFt = value

                Call UpdateLossFactor(diaChangeEnum.diaInput) 'need to update junction
            End If
        End Set
    End Property

    Public ReadOnly Property LossMultiplierValue() As Single
        Get
            'if we are doing automated pipe sizing and automated junction sizing is used then return a multiplier on loss coeffcient that is applied to a unit dia pipe. This is due to how a relationship between junction dia and unit dia pipe is approximated by a straight line fit of ratios of data
            If IsAutomatedSizingUsedAny() Then

                ' A stored multiplier of zero or less counts as unset and yields 1.
                If mvarLossMultiplierValue > 0 Then
                    LossMultiplierValue = mvarLossMultiplierValue
                Else
                    LossMultiplierValue = 1.0!
                End If
            Else
                'this jct is not using automated sizing - so return 1 as loss coeffcint multiplier to indicate unused property
                LossMultiplierValue = 1.0!
            End If
        End Get
    End Property

    Public ReadOnly Property LossValue(Optional ByVal diaChangeType As diaChangeEnum = diaChangeEnum.diaInput) As Single
        Get
            ' Only the four listed kinds set a result. Any other diaChangeEnum value returns 0.
            Select Case diaChangeType
                Case diaChangeEnum.diaInput, diaChangeEnum.diaInputReduced
                    LossValue = mvarUserLossValue
                Case diaChangeEnum.diaSolver, diaChangeEnum.diaSolverReduced
                    LossValue = mvarSolverLossValue
            End Select
        End Get
    End Property

    Public Property LossValueUser() As Single
        ' This expects diaChangeInput always
        Get
            LossValueUser = mvarUserLossValue
        End Get
        Set(ByVal value As Single)
            mvarUserLossValue = value
            ' Setting the user value also resets the solver-unit value to the same number. Both
            ' LossValue variants agree until something else in the class writes
            ' mvarSolverLossValue.
            mvarSolverLossValue = mvarUserLossValue
        End Set
    End Property

    Public Property LossType() As Integer
        Get
            LossType = mvarLossType
        End Get
        Set(ByVal value As Integer)
            mvarLossType = value
        End Set
    End Property

    Public Property LossMultipliers() As CRawDataSet
        Get
            LossMultipliers = mvarLossMultipliers
        End Get
        Set(ByVal value As CRawDataSet)
            ' Object assignment stores the reference, so later edits to the passed data set are
            ' seen here. The diameter unit factor is recomputed on every replacement.
            mvarLossMultipliers = value

            Call SetLossMultDiamUnitFactor()

        End Set
    End Property

    Public Property BaseAreaType() As Integer
        Get
            BaseAreaType = mvarBaseAreaType
        End Get
        Set(ByVal value As Integer)
            mvarBaseAreaType = value
            ' Each of the three base area setters recalculates the area. Setting type, value and
            ' units in turn recomputes three times, and only the last result reflects all three.
            CalcBaseArea()
        End Set
    End Property

    Public Property BaseAreaValue() As Single
        Get
            BaseAreaValue = mvarBaseAreaValue
        End Get
        Set(ByVal value As Single)
            mvarBaseAreaValue = value
            CalcBaseArea()
        End Set
    End Property

    Public Property BaseAreaUnits() As String
        Get
            BaseAreaUnits = mvarBaseAreaUnits
        End Get
        Set(ByVal value As String)
            mvarBaseAreaUnits = value
            CalcBaseArea()
        End Set
    End Property

    '---------------------------------------------------------
    '
    ' Routines for checking multiple delivery parameters
    '
    '---------------------------------------------------------
    Public ReadOnly Property NumMDParams() As Integer
        Get
            NumMDParams = mvarNumMDParameters
        End Get
    End Property

    Public ReadOnly Property MDParam(ByVal Index As Integer) As Integer
        Get
            If EXE_Mode Then On Error GoTo ErrHandler

            ' One-based. An out-of-range index, or an error in EXE mode, returns 0.
            If (Index > 0) And (Index <= mvarNumMDParameters) Then
                MDParam = mvarMDParameters(Index)
            End If
            Exit Property

ErrHandler:
        End Get
    End Property


    Public Property TransientData(ByVal Index As Integer) As CRawDataSet
        Get
            ' Index must lie inside the mvarTransientData bounds, because neither accessor checks
            ' it.
            TransientData = mvarTransientData(Index)
        End Get
        Set(ByVal value As CRawDataSet)

            mvarTransientData(Index) = value

        End Set
    End Property

    ' This is necessary because names of constraints in menu must not change
    Public ReadOnly Property GetConstraintIndexForJunction(ByVal ConstraintName As String) As Integer
        Get
            Dim I As Integer
            If EXE_Mode Then On Error Resume Next
            GetConstraintIndexForJunction = 0
            ' This returns the one-based index of the first exact match, or 0 when no name
            ' matches. The text comparison is case-sensitive under the default Option Compare
            ' Binary.
            For I = 1 To mvarNumConstraints
                If mvarConstraintName(I) = ConstraintName Then
                    GetConstraintIndexForJunction = I
                    Exit Property
                End If
            Next I
        End Get
    End Property

    Public Property CurveFitConstant(ByVal Index As Integer) As Single
        Get
            If EXE_Mode Then On Error GoTo ErrHandler
            ' Curve fit constants are zero-based, unlike constraints and MD parameters. An index
            ' outside 0 to NumCurveFitConsts-1 reads as 0, and the write is ignored.
            ' NumCurveFitConsts must not exceed the array length.
            If Index >= 0 And Index < NumCurveFitConsts Then
                CurveFitConstant = mvarCurveFitConstant(Index)
            End If
            Exit Property

ErrHandler:
        End Get
        Set(ByVal Value As Single)
            If EXE_Mode Then On Error GoTo ErrHandler
            If Index >= 0 And Index < NumCurveFitConsts Then
                mvarCurveFitConstant(Index) = Value
            End If
            Exit Property

ErrHandler:
        End Set
    End Property

    Public Property DecelCurveFitConstant(ByVal Index As Integer) As Single
        Get
            If EXE_Mode Then On Error GoTo ErrHandler
            ' Same rule as CurveFitConstant, bounded by DecelNumCurveFitConsts.
            If Index >= 0 And Index < DecelNumCurveFitConsts Then
                DecelCurveFitConstant = mvarDecelCurveFitConstant(Index)
            End If
            Exit Property

ErrHandler:
        End Get
        Set(ByVal value As Single)
            If EXE_Mode Then On Error GoTo ErrHandler
            If Index >= 0 And Index < DecelNumCurveFitConsts Then
                mvarDecelCurveFitConstant(Index) = value
            End If
            Exit Property

ErrHandler:
        End Set
    End Property

End Class
