Option Strict Off
Option Explicit On

Partial Friend Class CJctCheckValve

    'MODULE FLAGS TO BE SET-------------------------------------------
    '-----------------------------------------------------------------
    Public Sub InitializeJctType(ByRef JctName As String, ByRef MaxNumPipes As Integer, ByRef SpcCond As Integer)

        ' In EXE_Mode a failing statement is skipped and the next one runs, so a failure part way
        ' still lets every later default be set.
        If EXE_Mode Then On Error Resume Next

        Dim I As Integer

        LoadFlag = False 'Temporarily cleared so that properties can be set during initialization
        ' JctName, MaxNumPipes and SpcCond are ByRef outputs. The caller receives the type name,
        ' the pipe limit and a cleared special condition.
        JctName = JctTypeName
        MaxNumPipes = mvarMaxNumPipes

        SpcCond = 0
        LossType = 0
        PressureType = COMPDATA.ParameterData.PressureType
        PressureUnits = "None"
        FlowType = COMPDATA.ParameterData.FlowType
        FlowUnits = "None"
        MaxGraphX = -1
        CurveFitType = 1
        NumCurveFitConsts = 5
        ' The array is sized from NumCurveFitConsts, giving slots 0 to 4. BuildJctTypeData writes
        ' NumCurveFitConsts values from it, so the count and the array length must stay matched.
        ReDim mvarCurveFitConstant(NumCurveFitConsts - 1)

        For I = 0 To NumCurveFitConsts - 1
            mvarCurveFitConstant(I) = 0
        Next I 'set all curve fit consts=0

        ValveState = 0 'set a open
        AllowOpenInTransient = 0 'don't allow open in transient
        RestrictedArea = 0
        RestrictedAreaUnits = "None"
        LossValueUser = 0
        mvarBaseAreaType = 0
        mvarBaseAreaValue = 0
        mvarBaseAreaUnits = "None"
        mvarBaseAreaSqFt = 0
        DeltaPressureType = COMPDATA.ParameterData.PressureType
        DeltaPressure = 0
        DeltaPressureUnits = "None"
        IDUnits = "None"

        FD = 0
        FL = 0
        ID = 0

        mvarLossMultipliers = New CRawDataSet
        With mvarLossMultipliers
            ' set_YUnits is 1-based here. Groups 1 to 8 must all exist before their units are set,
            ' hence the eight groups allocated first.
            .ResetNumYGroups(8) ' Preallocate all 8 possible y data groups at this time
            .XUnits = "None"
            .set_YUnits(1, "None")
            .set_YUnits(2, "None")
            .set_YUnits(3, "None")
            .set_YUnits(4, "None")
            .set_YUnits(5, "None")
            .set_YUnits(6, "None")
            .set_YUnits(7, "None")
            .set_YUnits(8, "None")
        End With

        mvarLossMultiplierValue = 1 '1 = 100% of entered value
        mvarOptimizeFlag = 0
        ClearConstraints() 'clears all constraints
        JctCostDBDesc = "NA"
        RefDensityType = GlobalMod.refdensityEnum.NoCorrection
        RefDensityUserUnits = "None"
        PctDependentValues = 0
        mvarRepeatTransient(0) = 0
        mvarRepeatTransient(1) = 0
        AbsoluteTime = 1

        ' Transient data sets 0 and 1 are written in this order in the full record. Both start
        ' with one y group and elapsed-time x units.
        mvarTransientData(0) = New CRawDataSet
        With mvarTransientData(0)
            .ResetNumYGroups(1)
            .XUnits = ParameterData.PreferredUnits(ParameterUnitsEnum.suelapsedtime)
            .set_YUnits(1, "None")
        End With

        mvarTransientData(1) = New CRawDataSet
        With mvarTransientData(1)
            .ResetNumYGroups(1)
            .XUnits = ParameterData.PreferredUnits(ParameterUnitsEnum.suelapsedtime)
            .set_YUnits(1, "None")
        End With

        CloseVelocity = 0
        CloseVelocityUnits = COMPDATA.ParameterData.PreferredUnits(ParameterUnitsEnum.suepressure) 'use preferred pressure units
        ValveInertiaModel = checkvalveInertiaType.Traditional
        ValveClosedTorque = 0
        ThetaMin = 0
        ThetaMax = 90
        ValveOrientationAngle = 0
        ValveOrientationType = checkvalveOrientation.Horizontal
        DiskInertiaUserUnits = "None"
        LengthToCGUserUnits = "None"
        DiskAreaUserUnits = "None"
        DiskWeightUserUnits = "None"
        SpringConstantUserUnits = "None"
        ValveClosedTorqueUserUnits = "None"
        DynamicPerformanceDataSource = 0
        DiskWeightUserUnits_Trans = "None"
        DiskAreaUserUnits_Trans = "None"
        MaxTravelLengthUserUnits = "None"
        SpringConstantUserUnits_Trans = "None"
        ValveClosedForceUserUnits = "None"
        FluidMassUserUnits = "None"

        MaxTravelLengthFt = 0
        DiskAreaFt2 = 0
        DiskWeightLbf = 0
        DiskMass = 0
        SpringConstant = 0
        ValveClosedSpringForce = 0
        FullCloseLengthFt = 0
        ZeroForceLengthFt = 0

        mvarValveLossVsTheta = New CRawDataSet
        With mvarValveLossVsTheta
            .ResetNumYGroups(1)
            .XUnits = "None" 'new data structure uses commas to separate points
            .set_YUnits(1, "None")
        End With

        ' ValveCvVsTheta and ValveCvVsTranslation are not part of the record built by
        ' BuildJctTypeData. Only the two loss data sets are written.
        ValveCvVsTheta = New CRawDataSet
        With ValveCvVsTheta
            .ResetNumYGroups(1)
            .XUnits = "None" 'new data structure uses commas to separate points
            .set_YUnits(1, "None")
        End With

        mvarValveLossVsTranslation = New CRawDataSet
        With mvarValveLossVsTranslation
            .ResetNumYGroups(1)
            .XUnits = "None" 'new data structure uses commas to separate points
            .set_YUnits(1, "None")
        End With

        ValveCvVsTranslation = New CRawDataSet
        With ValveCvVsTranslation
            .ResetNumYGroups(1)
            .XUnits = "None" 'new data structure uses commas to separate points
            .set_YUnits(1, "None")
        End With

        'SET CLASS FLAGS TO DEFINE CAPABILITIES OF JUNCTION TYPE
        JctHasPipeValues = False 'Type has no pipe values
        JctHasRestrictedArea = True 'Typcially has restricted area
        JctHasConstraints = True
        JctHasEvents = False 'No open/close events
        JctHasCostData = True
        JctSupportsSpecialCondition = True
        JctSupportsTransientData = False
        JctSupportsTransientDataInOutfile = False
        JctSupportsReferencePressure = False
        JctDirectionalType = True

        ' -1 is the initial special condition. It is written into the full record only.
        TransientSpecialCondition = -1
        NumTransientOutput = 0
        NumTransientDataTypes = 0

        '**********DECEL DATA***********************************************
        DecelMaxGraphX = -1
        DecelCurveFitType = 1
        DecelNumCurveFitConsts = 0
        ' This gives five zeroed slots while the count stays 0, so the loop below runs no times.
        ' No decel constants are written until the count is raised.
        ReDim mvarDecelCurveFitConstant(4)

        For I = 0 To DecelNumCurveFitConsts - 1
            mvarDecelCurveFitConstant(I) = 0
        Next I 'set all curve fit consts=0

        mvarDecelUserRawData = New CRawDataSet
        With mvarDecelUserRawData
            .XUnits = "None" 'new data structure uses commas to separate points
            .set_YUnits(1, "None")
        End With

    End Sub

    ''' <summary>
    ''' Index is 1-based. An index of 0, a negative index, or one above mvarNumConstraints is
    ''' ignored without error.
    ''' </summary>
    Public Sub RenameConstraint(ByRef Index As Integer, ByRef NewName As String)
        'Rename a constraint
        If Index > 0 And Index <= mvarNumConstraints Then mvarConstraintName(Index) = NewName
    End Sub

    ''' <summary>
    ''' This drops every stored name and leaves slots 0 and 1. Names are read from index 1 up to
    ''' mvarNumConstraints, so 0 constraints reads none.
    ''' </summary>
    Public Sub ClearConstraints()
        'Clear all constraints
        mvarNumConstraints = 0
        ReDim mvarConstraintName(1)
    End Sub

    ''' <summary>
    ''' Builds the record by appending every field with a leading comma, so the result starts with a
    ''' comma and the empty first append adds nothing. The field order is the record layout:
    ''' inserting, removing or reordering a field shifts the position of every field after it. When
    ''' CustomJctDataOnly is True, two blocks are left out (optimize flag, constraints and cost
    ''' description, then the transient block). A custom-only record therefore does not line up
    ''' position for position with a full one.
    ''' </summary>
    Public Function BuildJctTypeData(Optional ByRef CustomJctDataOnly As Boolean = False) As String
        'Return junction state as a string
        Dim I As Integer
        Dim Output As New System.Text.StringBuilder

        If EXE_Mode Then On Error Resume Next

        Output.Append("")
        Output.Append("," & CDecimalWrite(ToSTR(LossType))) '1 New datum for all new junctions
        Output.Append("," & CDecimalWrite(ToSTR(PressureType)))
        Output.Append("," & PressureUnits.Trim)
        Output.Append("," & CDecimalWrite(ToSTR(FlowType)))
        Output.Append("," & FlowUnits.Trim)
        Output.Append("," & CDecimalWrite(ToSTR(MaxGraphX)))
        Output.Append("," & CDecimalWrite(ToSTR(CurveFitType)))
        'Save zero fit constants
        Output.Append("," & CDecimalWrite(ToSTR(NumCurveFitConsts)))

        ' This is a variable-length section: the count is written first, then exactly that many
        ' constants. For example, after InitializeJctType it writes ",5,0,0,0,0,0".
        ' NumCurveFitConsts must never exceed the length of mvarCurveFitConstant.
        For I = 0 To NumCurveFitConsts - 1
            Output.Append("," & CDecimalWrite(ToSTR(mvarCurveFitConstant(I))))
        Next I

        Output.Append("," & CDecimalWrite(ToSTR(ValveState)))
        Output.Append("," & CDecimalWrite(ToSTR(RestrictedArea))) 'restricted area
        Output.Append("," & RestrictedAreaUnits.Trim)
        Output.Append("," & CDecimalWrite(ToSTR(mvarUserLossValue)))
        Output.Append("," & CDecimalWrite(ToSTR(mvarBaseAreaType)))
        Output.Append("," & CDecimalWrite(ToSTR(mvarBaseAreaValue)))
        Output.Append("," & mvarBaseAreaUnits.Trim)

        Output.Append("," & mvarLossMultipliers.BuildDataSetData(True)) 'always entire=true for compressed form

        If Not CustomJctDataOnly Then
            Output.Append("," & CDecimalWrite(ToSTR(mvarOptimizeFlag)))
            Output.Append("," & CDecimalWrite(ToSTR(mvarNumConstraints)))
            ' Constraint names are 1-based, so names 1 to mvarNumConstraints follow the count.
            ' With zero constraints only the count is written.
            For I = 1 To mvarNumConstraints
                Output.Append("," & RemoveFluidComma(mvarConstraintName(I), "", True))
            Next I
            Output.Append("," & RemoveFluidComma(JctCostDBDesc, "", True)) 'reference code
        End If

        Output.Append("," & CDecimalWrite(ToSTR(DeltaPressureType)))
        Output.Append("," & CDecimalWrite(ToSTR(DeltaPressure)))
        Output.Append("," & DeltaPressureUnits.Trim)

        Output.Append("," & CDecimalWrite(ToSTR(FD)))
        Output.Append("," & CDecimalWrite(ToSTR(FL)))
        Output.Append("," & CDecimalWrite(ToSTR(ID)))
        Output.Append("," & IDUnits.Trim)

        If Not CustomJctDataOnly Then
            Output.Append("," & CDecimalWrite(ToSTR(PctDependentValues)))
            Output.Append("," & CDecimalWrite(ToSTR(TransientSpecialCondition)))
            Output.Append("," & mvarTransientData(0).BuildDataSetData(True)) 'Allways save entire for compressed form
            Output.Append("," & mvarTransientData(1).BuildDataSetData(True)) 'Allways save entire for compressed form
            Output.Append("," & CDecimalWrite(ToSTR(CloseVelocity)))
            Output.Append("," & CloseVelocityUnits.Trim)
        End If

        Output.Append("," & CDecimalWrite(ToSTR(RefDensityType)))
        Output.Append("," & CDecimalWrite(ToSTR(RefDensityUserValue)))
        Output.Append("," & RefDensityUserUnits.Trim)

        Output.Append("," & CDecimalWrite(ToSTR(AllowOpenInTransient)))

        Output.Append("," & CDecimalWrite(ToSTR(ValveInertiaModel)))
        Output.Append("," & CDecimalWrite(ToSTR(DiskInertiaUser)))
        Output.Append("," & DiskInertiaUserUnits.Trim)
        Output.Append("," & CDecimalWrite(ToSTR(LengthToCGUser)))
        Output.Append("," & LengthToCGUserUnits.Trim)
        Output.Append("," & CDecimalWrite(ToSTR(DiskAreaUser)))
        Output.Append("," & DiskAreaUserUnits.Trim)
        Output.Append("," & CDecimalWrite(ToSTR(DiskWeightUser)))
        Output.Append("," & DiskWeightUserUnits.Trim)
        Output.Append("," & CDecimalWrite(ToSTR(SpringConstantUser)))
        Output.Append("," & SpringConstantUserUnits.Trim)
        Output.Append("," & CDecimalWrite(ToSTR(ValveClosedTorqueUser)))
        Output.Append("," & ValveClosedTorqueUserUnits.Trim)
        Output.Append("," & CDecimalWrite(ToSTR(ThetaMin)))
        Output.Append("," & CDecimalWrite(ToSTR(ThetaMax)))
        Output.Append("," & mvarValveLossVsTheta.BuildDataSetData(True)) 'Allways save entire for compressed form
        Output.Append("," & CDecimalWrite(ToSTR(DynamicPerformanceDataSource)))
        Output.Append("," & CDecimalWrite(ToSTR(ValveOrientationType)))
        Output.Append("," & CDecimalWrite(ToSTR(ValveOrientationAngle)))
        Output.Append("," & CDecimalWrite(ToSTR(DiskWeightUser_Trans)))
        Output.Append("," & DiskWeightUserUnits_Trans.Trim)
        Output.Append("," & CDecimalWrite(ToSTR(DiskAreaUser_Trans)))
        Output.Append("," & DiskAreaUserUnits_Trans.Trim)
        Output.Append("," & CDecimalWrite(ToSTR(MaxTravelLengthUser)))
        Output.Append("," & MaxTravelLengthUserUnits.Trim)
        Output.Append("," & CDecimalWrite(ToSTR(SpringConstantUser_Trans)))
        Output.Append("," & SpringConstantUserUnits_Trans.Trim)
        Output.Append("," & CDecimalWrite(ToSTR(ValveClosedForceUser)))
        Output.Append("," & ValveClosedForceUserUnits.Trim)
        Output.Append("," & mvarValveLossVsTranslation.BuildDataSetData(True)) 'Allways save entire for compressed form

        Output.Append("," & CDecimalWrite(ToSTR(FluidMassType)))
        Output.Append("," & CDecimalWrite(ToSTR(FluidMassUser)))
        Output.Append("," & FluidMassUserUnits.Trim)

        Output.Append("," & CDecimalWrite(ToSTR(PerformanceDataType)))
        Output.Append("," & CDecimalWrite(ToSTR(MinFullOpenVelocityUser)))
        ' MinFullOpenVelocityUserUnits is the only units string InitializeJctType leaves unset, so
        ' it may be Nothing here. Nothing or empty is written as an empty field rather than
        ' calling Trim on it. The other units strings are all set to "None" at initialization.
        Output.Append("," & If(String.IsNullOrEmpty(MinFullOpenVelocityUserUnits), "", MinFullOpenVelocityUserUnits.Trim))

        '---------DECEL DATA--------------------------
        Output.Append("," & CDecimalWrite(ToSTR(DecelMaxGraphX)))
        Output.Append("," & CDecimalWrite(ToSTR(DecelCurveFitType)))
        'Save zero fit constants
        Output.Append("," & CDecimalWrite(ToSTR(DecelNumCurveFitConsts)))

        For I = 0 To DecelNumCurveFitConsts - 1
            Output.Append("," & CDecimalWrite(ToSTR(mvarDecelCurveFitConstant(I))))
        Next I
        ' The decel block mirrors the main curve fit: the count, that many constants, then the raw
        ' data set. With the default count of 0 only ",0" precedes the raw data.
        Output.Append("," & mvarDecelUserRawData.BuildDataSetData(True))

        ' This is the last field of the record. A field added after it leaves every earlier
        ' position unchanged.
        Output.Append("," & CDecimalWrite(ToSTR(DecelWindowSize)))
        '--------END DECEL-------------------------

        Return Output.ToString
    End Function

    ''' <summary>
    ''' RawDataKey is ByRef, so the caller's key is changed here. A Nothing or empty key is left
    ''' alone. Only LossType 2 or 3 keeps a reference, tied to this junction number and the current
    ''' scenario number. Any other LossType drops the reference and sets the key to "None".
    ''' </summary>
    Public Sub UpdateRawDataRefs(ByRef RawDataKey As String, ByRef JctNumber As Integer)

        If EXE_Mode Then On Error Resume Next

        Dim PreviousReferenceCount As Integer

        If Not EmptyString(RawDataKey) Then
            If LossType = 2 Or LossType = 3 Then
                PreviousReferenceCount = COMPDATA.RawDataManager.AddRawDataReference(RawDataKey, JctNumber, COMPDATA.ScenarioMgr.CurrentNumber, 1)
                ' When the add call returns 0, the caller's key is replaced by "None".
                If PreviousReferenceCount = 0 Then RawDataKey = "None"
            Else
                Call COMPDATA.RawDataManager.RemoveRawDataReference(RawDataKey, JctNumber, COMPDATA.ScenarioMgr.CurrentNumber)
                RawDataKey = "None"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns the CompSum array itself (no As clause, with Option Strict Off). Slot 0 is never
    ''' filled and lines start at index 1, so IndexLast is both the last index and the line count.
    ''' TypeFlag 2 is the full junction-page summary; TypeFlag 0 also hides the "No Correction"
    ''' density line.
    ''' </summary>
    Public Function FillJctTypePopUp(ByVal TypeFlag As Integer, ByRef Parent As CJctCommon)

        ' ****************************************************************
        ' Purpose: figure out what parameters to print out in the junction
        '   type box. typeflag = 2 means include everything in summary (junction page)
        ' Return:  number of summary lines
        '            Added necessary items to array CompSum
        '                these are displayed with GRIDSHOWSUMMARY()
        ' ****************************************************************

        If EXE_Mode Then On Error Resume Next

        Dim strSym As String 'symbol for separator strings eg. ; or ,
        Dim CompSum() As String 'array of summary data
        Dim Index2 As Integer
        Dim IndexLast As Integer 'last summary line number (index)
        Dim MiscString2 As String
        Dim DecimalSymbol As String

        DecimalSymbol = GlobalMod.DecimalSymbol

        ' The separator between curve fit constants must differ from the decimal symbol. Otherwise
        ' a constant written as 1,5 in a comma-decimal setting would read as two constants. So the
        ' comma separator is used unless the decimal symbol is a comma, and then the colon one.
        If DecimalSymbol <> GetSepTypeCharacter(SepTypeEnum.SepTypeComma) Then
            strSym = GetSepTypeCharacter(SepTypeEnum.SepTypeComma)
        Else
            strSym = GetSepTypeCharacter(SepTypeEnum.septypeColon)
        End If

        MiscString2 = "Unspecified"

        'Dimension the CompSum by the maximum number of lines
        '  which would be displayed. If changes are made to
        '  to this screen, this number may need to be changed.
        ReDim CompSum(27)
        'Initialize the line counter
        IndexLast = 0

        'The following items are displayed on all check valves
        '   regardless of what type of losses they have
        'Special condition
        'Tell user if a special condition has been set
        'Hierarchy is special condition then transient
        '   then steady state.  But just display the
        '   special condition if one exists
        Select Case Parent.SpecialCondition
            ' SpecialCondition values other than 0, 1 and 2 add no line. Value 0 adds a line only
            ' in the full summary.
            Case 0
                'No special condition
                If TypeFlag = 2 Then
                    IndexLast += 1
                    CompSum(IndexLast) = "Special Condition: None"
                End If 'type flag

            Case 1
                'Closed in the transient
                IndexLast += 1
                CompSum(IndexLast) = "Special Condition: Closed"

            Case 2
                'Open in the transient
                IndexLast += 1
                CompSum(IndexLast) = "Special Condition: Failed Open"
        End Select

        'Cv or Xt value
        Select Case LossType
            ' LossType 0 labels the value Cv and LossType 7 labels it Kv. A negative value
            ' suppresses that line, and a negative mvarRestrictedArea suppresses the Xt line.
            Case 0, 7
                'Cv is characterized by a single
                '   flow coefficient and flow loss characteristics
                'Valve open characteristics are characterized by a
                '   flow coefficient and flow loss characteristics
                'Note: For a open valve type, the pressure loss =
                '   K * RHO * (V**2) / 2 where K is determined
                '   from Cv and is downstream dependent.
                '   While this looks like the Darcy equation,
                '   K is calculated so that the user does not have
                '   know that the loss never gets to 0 as the
                '   velocity approaches 0.  For consistency with
                '   earlier versions of this code, the Cv value
                '   is given to the user.  While this does not
                '   matter for single value K types, it would
                '   create errors for Cv type valves. Thus, for
                '   consistency, Cv is both input and output for
                '   both single K and Cv types.
                If mvarUserLossValue >= 0 Then
                    IndexLast += 1
                    If LossType = 0 Then
                        CompSum(IndexLast) = "Cv= " & ToSTR(mvarUserLossValue)
                    Else
                        CompSum(IndexLast) = "Kv= " & ToSTR(mvarUserLossValue)
                    End If
                End If

                'Close the valve only if the value is >=0
                If mvarRestrictedArea >= 0 Then
                    'Single value K's only have a subset of
                    '   the parameterse.
                    'Closure Velocity and Xt primarily
                    '   are the only values of concern
                    IndexLast += 1
                    CompSum(IndexLast) = "Xt= " & ToSTR(mvarRestrictedArea)
                End If

                If TypeFlag = 2 Then
                    'Losses might be specified but just displaying
                    '   diameters on this screen
                    '   note- if losses are not entered there,
                    '   the diameters are not required so
                    '   you do not need to check for negative
                    If FD >= 0 Then
                        IndexLast += 1
                        CompSum(IndexLast) = "FD= " & ToSTR(FD)
                    End If

                    If FL >= 0 Then
                        IndexLast += 1
                        CompSum(IndexLast) = "FL= " & ToSTR(FL)
                    End If
                    'Valve diameter
                    'Make sure that diameter units exist before
                    '   displaying units and diameter
                    If UnitsExist(IDUnits) Then
                        IndexLast += 1
                        CompSum(IndexLast) = "Valve Diameter= " & ToSTR(ID) & " " & IDUnits
                    End If

                End If 'type flag

            Case 1
                'For single value K, the operator specifies
                '   a single lossconstant for the valve.  This
                '   lost constent is primarily for the upstream
                '   velocity.
                If mvarUserLossValue >= 0 Then
                    IndexLast += 1
                    CompSum(IndexLast) = "K= " & ToSTR(mvarUserLossValue) 'Single K
                End If

            Case 2, 3

                'A curvefit or X-Y data are vaild methods to
                '   specify valve losses.  When a curve fit
                '   with only a single X is used (as in all
                '   other components), X equals the coefficient
                '   of closure position vs. the pressure drop.
                'When the X is the change in pressure drop, the
                '   curve fit is loss coefficients.
                IndexLast += 1
                CompSum(IndexLast) = JUNCTION.PopupCommonString(LossType, PressureType, FlowType, PressureUnits, FlowUnits)

                'Second line for losses
                'Skip a line
                IndexLast += 1

                'Curve fit
                'Second line for curve fit of losses
                If CurveFitType = 1 Or CurveFitType = -2 Then  'Curve fit option chosen or lnln
                    'Curve fit option
                    If NumCurveFitConsts = 0 Then
                        'Zero curve fit constants were entered
                        CompSum(IndexLast) = "Constants= " & MiscString2
                    Else
                        'Curve fit constants exist
                        CompSum(IndexLast) = "Constants= " & ToSTR(CurveFitConstant(0))
                        ' Constants after the first are joined with strSym. For example, three
                        ' constants a, b, c with a comma separator give "Constants= a,b,c".
                        For Index2 = 1 To NumCurveFitConsts - 1
                            CompSum(IndexLast) = CompSum(IndexLast) & strSym & ToSTR(CurveFitConstant(Index2))
                        Next
                    End If
                ElseIf CurveFitType = 2 Then
                    CompSum(IndexLast) = "Loss Data: X-Y Interpolated"
                End If

                'Reference density
                If FlowType = 1 Or PressureType = 1 Then
                    ' not mass
                    Select Case RefDensityType
                        Case GlobalMod.refdensityEnum.NoCorrection
                            If TypeFlag <> 0 Then
                                IndexLast += 1
                                CompSum(IndexLast) = "Reference Density= No Correction"
                            End If

                        Case GlobalMod.refdensityEnum.WaterAtSTP
                            IndexLast += 1
                            CompSum(IndexLast) = "Reference Density= Water @STP"

                        Case GlobalMod.refdensityEnum.UserSpecified
                            IndexLast += 1
                            CompSum(IndexLast) = "Reference Density= " & RefDensityUserValue.ToString & " " & RefDensityUserUnits
                    End Select
                End If
        End Select

        If TypeFlag = 2 Then
            If mvarLossMultipliers.NumDataPoints > 0 Then
                IndexLast += 1
                CompSum(IndexLast) = "Losses Change with Diameter"
            End If
        End If

        'Base area section used only on files prior to version 2.3
        If mvarBaseAreaType = 2 Or mvarBaseAreaType = 3 Or TypeFlag = 2 Then

            IndexLast += 1

            Select Case mvarBaseAreaType
                Case 2
                    CompSum(IndexLast) = "Base Area= " & ToSTR(mvarBaseAreaValue) & " " & mvarBaseAreaUnits
                Case 3
                    CompSum(IndexLast) = "Base Diameter= " & ToSTR(mvarBaseAreaValue) & " " & mvarBaseAreaUnits
                Case 0
                    If TypeFlag = 2 Then CompSum(IndexLast) = "Base Area= Upstream Pipe Area"
                Case 1
                    If TypeFlag = 2 Then CompSum(IndexLast) = "Base Area= Downstream Pipe Area"
                Case 4
                    If TypeFlag = 2 Then CompSum(IndexLast) = "Base Area= Upstream Pipe Area Reduced"
                Case 5
                    If TypeFlag = 2 Then CompSum(IndexLast) = "Base Area= Downstream Pipe Area Reduced"

            End Select
        End If

        'Closure velocity
        'Error in setting units or all options will force the units to be
        '   something other than none.
        If UnitsExist(CloseVelocityUnits) And (Not CloseVelocity = 0 Or TypeFlag = 2) Then
            'If the default of zero is entered, don't display closure
            'ALWAYS display closure velocity on the junction screen
            IndexLast += 1
            CompSum(IndexLast) = "Closure Velocity= " & ToSTR(CloseVelocity) & " " & CloseVelocityUnits

        ElseIf TypeFlag = 2 Then
            IndexLast += 1
            CompSum(IndexLast) = "Closure Velocity= " & MiscString2
        End If

        If ShowTransientFeatures() Then
            IndexLast += 1
            CompSum(IndexLast) = "Delta Pressure to Re-Open= "
            If UnitsExist(DeltaPressureUnits) Then
                CompSum(IndexLast) = CompSum(IndexLast) & ToSTR(DeltaPressure) & " " & DeltaPressureUnits
            Else
                CompSum(IndexLast) = CompSum(IndexLast) & MiscString2
            End If
        End If

        'Restricted area
        ' As maximum information such as throat diameter, overall diameter,
        '   R1, R2 might be entered, list them all.
        If UnitsExist(RestrictedAreaUnits) Then
            'Sometimes the restricted area may be required as a convenience for
            '   the user to calculate a ValveState.
            'If a valid restricted area was entered, then tell the user about it
            IndexLast += 1
            CompSum(IndexLast) = "CdA= " & ToSTR(RestrictedArea) & " " & RestrictedAreaUnits.Trim
        ElseIf TypeFlag = 2 Then
            IndexLast += 1
            CompSum(IndexLast) = "CdA= " & MiscString2
        End If

        'Automatic Sizing/Costing data
        If IsAutomatedSizingUsedAny() Then
            Select Case mvarOptimizeFlag
                Case 5
                    IndexLast += 1
                    CompSum(IndexLast) = "Sizing Level= Sized"
                Case 2, 3
                    IndexLast += 1
                    If (mvarOptimizeFlag = 3) Then
                        CompSum(IndexLast) = "Sizing Level= Cost Used in Sizing"
                    Else
                        CompSum(IndexLast) = "Sizing Level= Cost Report Only"
                    End If
                Case Else
                    IndexLast += 1
                    CompSum(IndexLast) = "Sizing Level= None"
            End Select
            IndexLast += 1
            CompSum(IndexLast) = "# Design Requirements= " & ToSTR(mvarNumConstraints)
            ' The single constraint name is appended only when there is exactly one. With more,
            ' only the count is shown.
            If (NumConstraints = 1) Then
                CompSum(IndexLast) = CompSum(IndexLast) & " (" & mvarConstraintName(1) & ")"
            End If
        ElseIf Optimization.ShowFullCostInfo Then
            ' When sizing is not in use, only flag 2 counts as the cost report being included.
            Select Case mvarOptimizeFlag
                Case 2
                    IndexLast += 1
                    CompSum(IndexLast) = "Cost Report= Included"
                Case Else
                    IndexLast += 1
                    CompSum(IndexLast) = "Cost Report= Not Included"
            End Select
        End If

        'Save the number of lines in the junction type
        '   box
        NumJctTypePopUpLines = IndexLast

        'Return the Jnuciton type summary
        FillJctTypePopUp = CompSum

    End Function

End Class
