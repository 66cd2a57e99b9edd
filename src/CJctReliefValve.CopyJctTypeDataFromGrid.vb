' Holds the relief-valve junction's data properties and the routine that copies chosen settings
' from another junction. Most setters do more than store a value. Area and diameter setters
' convert the user value to square feet or feet and then call UpdateLossFactor or CalcBaseArea, so
' the derived solver values follow each edit. The constraint members keep a 1-based list of
' equation names with a stored count. CopyJctTypeDataFromGrid walks the checked rows of a
' selection grid and copies each chosen group through these same setters. For that reason, the
' order in which a value and its units are assigned decides which intermediate results get
' computed.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility

Imports System.IO
Imports Op = ArrowGlobal.OpenOptimize64

Partial Class CJctReliefValve

    ''' <summary>
    ''' Reads as 1 unless automated sizing is in use and the stored multiplier is positive. For
    ''' example, a stored 0 or -2 reads as 1, and so does any value while sizing is off.
    ''' </summary>
    Public Property FLMultiplier() As Single
        Get
            If IsAutomatedSizingUsedAny() Then
                If mvarFLMultiplierValue > 0 Then
                    FLMultiplier = mvarFLMultiplierValue
                Else
                    FLMultiplier = 1.0#
                End If
            Else
                FLMultiplier = 1.0#
            End If
        End Get
        Set(Value As Single)
        End Set
    End Property

    Public Property FlowArea() As Single
        Get
            FlowArea = mvarFlowArea
        End Get
        Set(ByVal Value As Single)
            mvarFlowArea = Value
            UpdateOrificeFlowArea()
        End Set
    End Property
    Public Property FlowAreaUnits() As String
        Get
            FlowAreaUnits = mvarFlowAreaUnits
        End Get
        Set(ByVal Value As String)
            mvarFlowAreaUnits = Value
            UpdateOrificeFlowArea()
        End Set
    End Property
    ''' <summary>
    ''' Recomputes the orifice area in square feet from the current value and units. FlowArea and
    ''' FlowAreaUnits both call it, so the result always uses whichever of the pair was set most
    ''' recently alongside the other's current value.
    ''' </summary>
    Private Sub UpdateOrificeFlowArea()
        Dim OldValue As Single

        OldValue = OrificeFlowAreaSqFt

        ' Unreadable units give an area of 0 instead of a converted value. If the unit factor is
        ' 0.25 and FlowArea is 8, the area becomes 2.
        If UnitsExist(mvarFlowAreaUnits) Then
            OrificeFlowAreaSqFt = _
                Convert_To_Feet_Squared(mvarFlowAreaUnits) * mvarFlowArea
        Else
            OrificeFlowAreaSqFt = 0.0#
        End If

        'calling UpdateLossFactor generates new mvarBaseAreaSqFt.  the procedure also
        'checks for changes in internal temp units to determine if the loss factor (not
        'Cv) value has changed.  that is why it is called even when there is not a change
        'in base area
        If OldValue <> OrificeFlowAreaSqFt Then
            UpdateLossFactor(GlobalMod.diaChangeEnum.diaInputReduced, False)
        End If

    End Sub
    Public Property RestrictedArea() As Single
        Get
            RestrictedArea = mvarRestrictedArea
        End Get
        Set(ByVal Value As Single)
            ' The square-foot area is refreshed only when the current units can be read. Otherwise
            ' RestrictedAreaSqFt keeps its previous value.
            mvarRestrictedArea = Value
            If UnitsExist(mvarRestrictedAreaUnits) Then
                RestrictedAreaSqFt = mvarRestrictedArea * _
                    Convert_To_Feet_Squared(mvarRestrictedAreaUnits)
            End If
        End Set
    End Property


    'New Properties for the ID and UserCvKv_XtInfo --

    'The Inside Diameter value is for display only.  To prevent
    'the value from automatically changing to reflect the
    'solver determined diameter, the value must be stored as the
    'user value (unsolved) and not the solver value
    Public Property ID() As Single
        Get
            ID = mvarID
        End Get
        Set(ByVal Value As Single)
            ' Storing ID alone does not change IDSolver. The IDUnits setter is what converts this
            ' value, so ID must be set before its units.
            mvarID = Value
        End Set
    End Property

    'this property returns an instance of the CRawDataSet class containing data
    'which can be used as either Cv or Kv data.  The data is selected for use
    Public Property UserCvKv_XtInfo() As CRawDataSet
        Get
            UserCvKv_XtInfo = mvarUserCvKv_XtInfo
        End Get
        Set(ByVal Value As CRawDataSet)
            mvarUserCvKv_XtInfo = Value
        End Set
    End Property

    Public Property IDUnits() As String
        Get
            IDUnits = mvarIDUnits
        End Get
        Set(ByVal Value As String)
            ' IDSolver is ID times the units-to-feet factor, and the loss factor is then updated
            ' as a user input change. Unreadable units zero IDSolver and skip that update.
            mvarIDUnits = Value
            If UnitsExist(mvarIDUnits) Then
                IDSolver = mvarID * Convert_To_Feet(IDUnits)
                UpdateLossFactor(GlobalMod.diaChangeEnum.diaInput, False)
            Else
                'set back to zero if new units string cannot be read
                IDSolver = 0.0#
            End If
        End Set
    End Property

    Public Property TransientSpecialCondition() As Integer
        Get
            TransientSpecialCondition = mvarTransientSpecialCondition
        End Get
        Set(ByVal Value As Integer)
            ' Also pushes the value to the parent junction object, but only when a parent index
            ' greater than 0 is set.
            mvarTransientSpecialCondition = Value
            If ParentJctIndex > 0 Then
                JctObj(ParentJctIndex).TransientSpecialCondition = mvarTransientSpecialCondition
            End If
        End Set
    End Property

    Public Property RestrictedAreaUnits() As String
        Get
            RestrictedAreaUnits = mvarRestrictedAreaUnits
        End Get
        Set(ByVal Value As String)
            ' Same conversion as the RestrictedArea setter, now using the new units with the
            ' stored area. Setting both in either order ends with a consistent square-foot value,
            ' provided the final units are readable.
            mvarRestrictedAreaUnits = Value
            If UnitsExist(mvarRestrictedAreaUnits) Then
                RestrictedAreaSqFt = mvarRestrictedArea * _
                    Convert_To_Feet_Squared(mvarRestrictedAreaUnits)
            End If
        End Set
    End Property


    'returns the number of Named Constraints associated with this pipe
    '(could be thought of as the number of equations which define the
    'flow behavior of this pipe - these will always be >= 0
    Public ReadOnly Property NumConstraints() As Integer
        Get
            NumConstraints = mvarNumConstraints
        End Get
    End Property


    'allows other procedures to find the name of the individual constraints
    'of a junction.  used for generation of reports.  returns the name
    'of the equations using the selected index as:
    'eg:  for "Press5", "Press" is the consatraint name and "5" is the index [eg: myvar = GetConstraint("Press5")]
    'could return emptystring if error/non-existance [not set]
    Default Public ReadOnly Property ConstraintName(ByVal Index As Integer) As String
        Get
            ' Constraint indices run from 1 to the stored count. Index 0, a negative index or one
            ' past the count returns an empty string rather than raising an error.
            If EXE_Mode Then On Error Resume Next

            If Index <= 0 Or Index > mvarNumConstraints Then
                ConstraintName = ""
            Else
                ConstraintName = mvarConstraintName(Index)
            End If

        End Get
    End Property
    ''' <summary>
    ''' Linear search from index 1 for the first exact name match. On success it sets
    ''' ConstraintIndex and returns True; otherwise ConstraintIndex is left untouched and the result
    ''' is False.
    ''' </summary>
    Public Function FindConstraint(ByRef ConstraintName As String, Optional ByRef ConstraintIndex As Integer = 0) As Boolean
        If EXE_Mode Then On Error Resume Next
        Dim I As Integer

        FindConstraint = False

        For I = 1 To mvarNumConstraints
            If mvarConstraintName(I) = ConstraintName Then
                FindConstraint = True
                ConstraintIndex = I
                Exit Function
            End If
        Next I

    End Function

    'removes the selected constraint from the list and agglomerates the
    'reamainong constraints
    Public Function RemoveConstraint(ByRef ConstraintName As String, ByRef ConstraintIndex As Integer) As Boolean
        If EXE_Mode Then On Error Resume Next
        Dim J As Integer

        ' Shifts every later name down one slot over the removed one. With three names and index
        ' 1, names 2 and 3 move to slots 1 and 2, and the loop leaves J equal to 3.
        If ConstraintIndex < mvarNumConstraints Then
            For J = ConstraintIndex To mvarNumConstraints - 1
                mvarConstraintName(J) = mvarConstraintName(J + 1)
            Next J
        End If

        ' Blanks the slot left at the old end and lowers the count. The ReDim then trims the array
        ' to the new count.
        mvarConstraintName(J) = ""
        mvarNumConstraints = mvarNumConstraints - 1
        'resizing the array removes the last element - the remaining elements were
        'shifted to a lower index by one above - thus removing the selected
        'index element from the collection
        ReDim Preserve mvarConstraintName(mvarNumConstraints)

    End Function


    'looping occurs as the JctJctConstraints collection is used to transfer information
    'about the constraint into this class and also to set information about the constraint
    'into the junction class creating the constraint.  Internal variables are duplicated
    'to avoid unintended reset of data in the calling class.
    ''this should be a complete copy of the function in the CJctCommon component
    Public Function CopyJctTypeDataFromGrid(ByRef SourceJct As CJctCommon, ByRef GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic) As Boolean
        ' When EXE_Mode is on, a runtime error in any step skips that statement and continues, so
        ' one failed copy does not stop the other checked groups.
        If EXE_Mode Then On Error Resume Next
        Dim mySubNumber As Integer
        Dim ErrorsFlag As Boolean
        Dim MyRow As Integer
        Dim SourceJct_AI As CJctReliefValve
        Dim InitialLoadFlag As Boolean
        Dim TargetLossModelString As String
        Dim SourceLossModelString As String

        ' LoadFlag is held True for the whole copy and restored to its entry value at the end. A
        ' caller that was already loading therefore keeps that state.
        InitialLoadFlag = LoadFlag
        LoadFlag = True

        ErrorsFlag = False

        ' Only the source's relief-valve sub-object is read from here on. The raw data file name
        ' is the exception and comes from the junction itself.
        SourceJct_AI = SourceJct.JReliefValve

        ' Each checked row (column 1 ticked) carries a list item in its RowData that picks one
        ' group of settings to copy. Rows are handled in grid order, so a later group sees values
        ' written by an earlier one.
        For MyRow = 0 To GEGrid.Rows - 1
            If (GEGrid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, MyRow, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked) Then
                Select Case GEGrid.RowData(MyRow)
                    Case jctreliefvalvelistItems.jctreliefvalvelistBalanced
                        Balanced = SourceJct_AI.Balanced
                        ' A valve that is not balanced cannot keep remote sensing, so sensing is
                        ' switched off and the remote pipe cleared.
                        If (Not (SourceJct_AI.Balanced)) Then
                            UseRemoteSensing = False
                            RemotePipeNumber = 0
                        End If

                    Case jctreliefvalvelistItems.jctreliefvalvelistApplyRateLimits
                        'Clears removed rate limit variables
                        If (OpeningType <> 2) Then
                            ApplyOpeningRate = False
                        End If
                        If (ClosingType <> 2) Then
                            ApplyClosingRate = False
                        End If
                        NumberofRateDataPoints = SourceJct_AI.NumberofRateDataPoints
                        ' The arrays are sized with the point count as upper bound and filled from
                        ' 1, so element 0 is unused. A source with 0 points leaves single-element
                        ' arrays and copies nothing.
                        ReDim FromRatePercent(NumberofRateDataPoints)
                        ReDim ToRatePercent(NumberofRateDataPoints)
                        ReDim MaxUserClosingRate(NumberofRateDataPoints)
                        ReDim MaxUserOpeningRate(NumberofRateDataPoints)
                        For mySubNumber = 1 To SourceJct_AI.NumberofRateDataPoints
                            FromRatePercent(mySubNumber) = SourceJct_AI.FromRatePercent(mySubNumber)
                            ToRatePercent(mySubNumber) = SourceJct_AI.ToRatePercent(mySubNumber)
                            MaxUserClosingRate(mySubNumber) = SourceJct_AI.MaxUserClosingRate(mySubNumber)
                            MaxUserOpeningRate(mySubNumber) = SourceJct_AI.MaxUserOpeningRate(mySubNumber)
                        Next mySubNumber
                        ' Each source flag survives only when the matching local type is 2. For
                        ' example, a source ApplyClosingRate of True with ClosingType 1 gives
                        ' False.
                        ApplyClosingRate = SourceJct_AI.ApplyClosingRate And (ClosingType = 2)
                        ApplyOpeningRate = SourceJct_AI.ApplyOpeningRate And (OpeningType = 2)
                    Case jctreliefvalvelistItems.jctreliefvalvelistLossType, _
                            jctreliefvalvelistItems.jctreliefvalvelistLossValue, _
                            jctreliefvalvelistItems.jctreliefvalvelistRefDensity, _
                            jctreliefvalvelistItems.jctreliefvalvelistVariableDataType, _
                            jctreliefvalvelistItems.jctreliefvalvelistClosingType, _
                            jctreliefvalvelistItems.jctreliefvalvelistOpeningType
                        ' Any of these six rows copies the whole loss-model block, so ticking
                        ' several of them repeats the same copy with the same result.
                        OpeningType = SourceJct_AI.OpeningType
                        ClosingType = SourceJct_AI.ClosingType
                        VariableDataType = SourceJct_AI.VariableDataType
                        LossType = SourceJct_AI.LossType
                        PressureType = SourceJct_AI.PressureType
                        FlowType = SourceJct_AI.FlowType
                        PressureUnits = SourceJct_AI.PressureUnits
                        FlowUnits = SourceJct_AI.FlowUnits
                        MaxGraphX = SourceJct_AI.MaxGraphX

                        CurveFitType = SourceJct_AI.CurveFitType
                        NumCurveFitConsts = SourceJct_AI.NumCurveFitConsts
                        ' Curve-fit constants are 0-based, indices 0 to NumCurveFitConsts - 1.
                        ' They are written straight to the field, using the count just copied.
                        For mySubNumber = 0 To NumCurveFitConsts - 1
                            mvarCurveFitConstant(mySubNumber) = SourceJct_AI.CurveFitConstant(mySubNumber)
                        Next mySubNumber

                        'this is a user entered data field - no constants, need to copy value
                        LossValueUser = SourceJct_AI.LossValueUser

                        'if non-density loss type then clear out refdensity variables
                        Select Case LossType
                            ' Only the valve-coefficient loss type keeps reference-density
                            ' correction. Every other type resets it to NoCorrection with units
                            ' "None", and RefDensityUserValue keeps its old value.
                            Case losstypeEnum.ValveCoef
                                RefDensityType = SourceJct_AI.RefDensityType
                                RefDensityUserValue = SourceJct_AI.RefDensityUserValue
                                RefDensityUserUnits = SourceJct_AI.RefDensityUserUnits
                            Case Else
                                'clear out refdensity variables and reset for future use as
                                'required
                                RefDensityType = refdensityEnum.NoCorrection
                                RefDensityUserUnits = "None"
                        End Select

                        With JctObj(ParentJctIndex)
                            ' The raw data reference changes only when the file names differ, so
                            ' copying a matching name adds no second reference. Any old reference
                            ' is released for this junction number and the current scenario before
                            ' the new one is requested.
                            If Not (.RawDataFileName = SourceJct.RawDataFileName) Then

                                'Remove reference to Raw Data Set if one exists
                                If Not EmptyString(.RawDataFileName) Then

                                    RawDataManager.RemoveRawDataReference(.RawDataFileName, .Number, ScenarioMgr.CurrentNumber)

                                End If

                                'Add Raw Data file name to object
                                .RawDataFileName = SourceJct.RawDataFileName

                                'Request or create a RawDataSet object reference depending on Solver or data entry engine
                                If Not EmptyString(.RawDataFileName) Then
                                    Dim ret As Integer = RawDataManager.AddRawDataReference(.RawDataFileName, .Number, ScenarioMgr.CurrentNumber, 1)

                                    ' A return of 0 means the reference could not be added, and
                                    ' the name is then set to "None".
                                    If ret = 0 Then
                                        .RawDataFileName = "None"
                                    End If
                                End If
                            End If
                        End With

                    Case jctreliefvalvelistItems.jctreliefvalvelistFlowArea
                        CdADataSource = SourceJct_AI.CdADataSource
                        API526Designation = SourceJct_AI.API526Designation
                        ' Unreadable source units copy as area 0 with units "None". FlowArea is
                        ' set before FlowAreaUnits, so the orifice area is first computed with the
                        ' old units and then again with the new ones.
                        If UnitsExist(SourceJct_AI.FlowAreaUnits) Then
                            FlowArea = SourceJct_AI.FlowArea
                            FlowAreaUnits = SourceJct_AI.FlowAreaUnits
                        Else
                            FlowArea = 0
                            FlowAreaUnits = "None"
                        End If

                    Case jctreliefvalvelistItems.jctreliefvalvelistCvXtData
                        ' Existing Cv/Xt data is cleared before the source's private data set is
                        ' copied in. That private field is reachable here because both objects are
                        ' the same class.
                        Call ClearAllCvXtData(False)

                        mvarUserCvKv_XtInfo.CopyMeFrom(SourceJct_AI.mvarUserCvKv_XtInfo)

                    Case jctreliefvalvelistItems.jctreliefvalvelistBaseArea
                        BaseAreaType = SourceJct_AI.BaseAreaType
                        BaseAreaValue = SourceJct_AI.BaseAreaValue
                        BaseAreaUnits = SourceJct_AI.BaseAreaUnits

                    Case jctreliefvalvelistItems.jctreliefvalvelistValveType
                        ValveType = SourceJct_AI.ValveType

                    Case jctreliefvalvelistItems.jctreliefvalvelistCrackPressure
                        CrackPressureType = SourceJct_AI.CrackPressureType
                        ' Each of the pressure rows (crack, back, over, blowdown, remote sensing)
                        ' also copies CrackPressureType along with its own values.
                        CrackPressure = SourceJct_AI.CrackPressure
                        CrackPressureUnits = SourceJct_AI.CrackPressureUnits

                    Case jctreliefvalvelistItems.jctreliefvalvelistBackPressure
                        CrackPressureType = SourceJct_AI.CrackPressureType
                        BackPressure = SourceJct_AI.BackPressure
                        BackPressureUnits = SourceJct_AI.BackPressureUnits

                    Case jctreliefvalvelistItems.jctreliefvalvelistOverPressure
                        CrackPressureType = SourceJct_AI.CrackPressureType
                        OverPressure = SourceJct_AI.OverPressure
                        OverPressureUnits = SourceJct_AI.OverPressureUnits

                    Case jctreliefvalvelistItems.jctreliefvalvelistBlowdownPressure
                        CrackPressureType = SourceJct_AI.CrackPressureType
                        BlowdownPressure = SourceJct_AI.BlowdownPressure
                        BlowdownPressureUnits = SourceJct_AI.BlowdownPressureUnits

                    Case jctreliefvalvelistItems.jctreliefvalvelistUseRemoteSensing
                        CrackPressureType = SourceJct_AI.CrackPressureType
                        UseRemoteSensing = SourceJct_AI.UseRemoteSensing
                        RemotePipeNumber = SourceJct_AI.RemotePipeNumber
                        RemoteLocationType = SourceJct_AI.RemoteLocationType
                        UseSurgeAnticipation = SourceJct_AI.UseSurgeAnticipation
                        RemoteSetpointHigh = SourceJct_AI.RemoteSetpointHigh
                        RemoteSetpointHighUnits = SourceJct_AI.RemoteSetpointHighUnits
                        RemoteSetpointLow = SourceJct_AI.RemoteSetpointLow
                        RemoteSetpointLowUnits = SourceJct_AI.RemoteSetpointLowUnits

                    Case jctreliefvalvelistItems.jctreliefvalvelistLossMultipliers
                        Call ClearAllLossMultipliers(False)
                        ' Copying into the field bypasses the LossMultipliers setter, so the
                        ' diameter unit factor it would set is refreshed explicitly.
                        mvarLossMultipliers.CopyMeFrom(SourceJct_AI.LossMultipliers)
                        SetLossMultDiamUnitFactor()

                    Case jctreliefvalvelistItems.jctreliefvalvelistCdA
                        ' Area before units: the units setter then recomputes the square-foot area
                        ' using the new units. The units are trimmed before the readability check.
                        RestrictedArea = SourceJct_AI.RestrictedArea
                        RestrictedAreaUnits = SourceJct_AI.RestrictedAreaUnits.Trim

                    Case jctreliefvalvelistItems.jctreliefvalvelistFD
                        FD = SourceJct_AI.FD

                    Case jctreliefvalvelistItems.jctreliefvalvelistFL
                        FL = SourceJct_AI.FL

                    Case jctreliefvalvelistItems.jctreliefvalvelistID
                        ' ID must come first because the IDUnits setter computes IDSolver from the
                        ' stored ID. Reversing the order would convert the old diameter.
                        ID = SourceJct_AI.ID
                        IDUnits = SourceJct_AI.IDUnits

                    Case jctreliefvalvelistItems.jctreliefvalvelistOpenTransientData
                        Dim OkToLoad As Boolean = True
                        Dim TargetLossType As Integer
                        Dim SourceLossType As Integer

                        'Check that Table is in same basis as existing tables
                        If (Me.OpeningType <> SourceJct_AI.OpeningType) Then
                            JctObj(ParentJctIndex).AddStringToErrorArray("Junction J" & ToSTR(JctObj(ParentJctIndex).Number) & " - New Valve opening profile is not time based.")
                            JctObj(ParentJctIndex).AddStringToErrorArray("  -- Set the opening type for J" & ToSTR(JctObj(ParentJctIndex).Number) & " by selecting the Time opening profile type on the Loss Model tab.")
                            ErrorsFlag = True
                            OkToLoad = False
                        ElseIf ((Me.LossType <> SourceJct_AI.LossType) And (Not (SourceJct_AI.TransientData(0).YUnits(1) = "Percent"))) Then
                            'Check that Table is in same basis as existing tables
                            Select Case Me.LossType
                                ' Pressure and manual Cv count as the same family. For example,
                                ' target ManualCoefCv against source Pressure gives 0 and 0 and
                                ' still loads, while ManualCoefKv against ManualCoefK gives 1
                                ' against 2 and is rejected.
                                Case losstypeEnum.Pressure, losstypeEnum.ManualCoefCv
                                    TargetLossType = 0
                                    TargetLossModelString = "Cv"
                                Case losstypeEnum.ManualCoefKv, losstypeEnum.NoLimitKv
                                    TargetLossType = 1
                                    TargetLossModelString = "Kv"
                                Case losstypeEnum.ManualCoefK
                                    TargetLossType = 2
                                    TargetLossModelString = "K"
                            End Select

                            Select Case SourceJct_AI.LossType
                                Case losstypeEnum.Pressure, losstypeEnum.ManualCoefCv
                                    SourceLossType = 0
                                    SourceLossModelString = "Cv"
                                Case losstypeEnum.ManualCoefKv, losstypeEnum.NoLimitKv
                                    SourceLossType = 1
                                    SourceLossModelString = "Kv"
                                Case losstypeEnum.ManualCoefK
                                    SourceLossType = 2
                                    SourceLossModelString = "K"
                            End Select

                            If (TargetLossType <> SourceLossType) Then
                                JctObj(ParentJctIndex).AddStringToErrorArray("Junction J" & ToSTR(JctObj(ParentJctIndex).Number) & " - New Valve transient Loss Model (" & SourceLossModelString & ") does not match original Valve Loss Model (" & TargetLossModelString & ").")
                                JctObj(ParentJctIndex).AddStringToErrorArray("  -- Set the transient Loss Model for J" & ToSTR(JctObj(ParentJctIndex).Number) & " by selecting the correct Valve Loss Model")
                                JctObj(ParentJctIndex).AddStringToErrorArray("  -- on the Loss Model tab, or by applying changes to the J" & ToSTR(JctObj(ParentJctIndex).Number) & " Loss Model.")
                                ErrorsFlag = True
                                OkToLoad = False
                            End If
                        End If
                        'Load Transient Tables
                        If OkToLoad Then
                            ClearAllTransientData(0, False)
                            TransientData(0).CopyMeFrom(SourceJct_AI.TransientData(0))
                            PctDependentValues = SourceJct_AI.PctDependentValues
                        End If

                    Case jctreliefvalvelistItems.jctreliefvalvelistCloseTransientData
                        ' Same checks as the opening table, applied to the closing table at index
                        ' 1.
                        Dim OkToLoad As Boolean = True
                        Dim TargetLossType As Integer
                        Dim SourceLossType As Integer

                        'Check that Table is in same basis as existing tables
                        If (Me.OpeningType <> SourceJct_AI.OpeningType) Then
                            JctObj(ParentJctIndex).AddStringToErrorArray("Junction J" & ToSTR(JctObj(ParentJctIndex).Number) & " - New Valve opening profile is not time based.")
                            JctObj(ParentJctIndex).AddStringToErrorArray("  -- Set the opening type for J" & ToSTR(JctObj(ParentJctIndex).Number) & " by selecting the Time opening profile type on the Loss Model tab.")
                            ErrorsFlag = True
                            OkToLoad = False
                        ElseIf ((Me.LossType <> SourceJct_AI.LossType) And (Not (SourceJct_AI.TransientData(1).YUnits(1) = "Percent"))) Then
                            'Check that Table is in same basis as existing tables
                            Select Case Me.LossType
                                Case losstypeEnum.Pressure, losstypeEnum.ManualCoefCv
                                    TargetLossType = 0
                                    TargetLossModelString = "Cv"
                                Case losstypeEnum.ManualCoefKv, losstypeEnum.NoLimitKv
                                    TargetLossType = 1
                                    TargetLossModelString = "Kv"
                                Case losstypeEnum.ManualCoefK
                                    TargetLossType = 2
                                    TargetLossModelString = "K"
                            End Select

                            Select Case SourceJct_AI.LossType
                                Case losstypeEnum.Pressure, losstypeEnum.ManualCoefCv
                                    SourceLossType = 0
                                    SourceLossModelString = "Cv"
                                Case losstypeEnum.ManualCoefKv, losstypeEnum.NoLimitKv
                                    SourceLossType = 1
                                    SourceLossModelString = "Kv"
                                Case losstypeEnum.ManualCoefK
                                    SourceLossType = 2
                                    SourceLossModelString = "K"
                            End Select

                            If (TargetLossType <> SourceLossType) Then
                                JctObj(ParentJctIndex).AddStringToErrorArray("Junction J" & ToSTR(JctObj(ParentJctIndex).Number) & " - New Valve transient Loss Model (" & SourceLossModelString & ") does not match original Valve Loss Model (" & TargetLossModelString & ").")
                                JctObj(ParentJctIndex).AddStringToErrorArray("  -- Set the transient Loss Model for J" & ToSTR(JctObj(ParentJctIndex).Number) & " by selecting the correct Valve Loss Model")
                                JctObj(ParentJctIndex).AddStringToErrorArray("  -- on the Loss Model tab, or by applying changes to the J" & ToSTR(JctObj(ParentJctIndex).Number) & " Loss Model.")
                                ErrorsFlag = True
                                OkToLoad = False
                            End If
                        End If
                        'Load Transient Tables
                        If OkToLoad Then
                            Call ClearAllTransientData(1, False)
                            TransientData(1).CopyMeFrom(SourceJct_AI.TransientData(1))
                            PctDependentValues = SourceJct_AI.PctDependentValues
                        End If

                    Case jctreliefvalvelistItems.jctreliefvalvelistTransientSpecialCondition
                        ' Goes through the setter so the parent junction receives the value as
                        ' well.
                        Me.TransientSpecialCondition = SourceJct_AI.TransientSpecialCondition

                        'The following Properties cannot be copied to the receiving junction class
                        'Transient Data values such as sizing values and Setup Labels 
                        '   are set locally - NOT copied over from other jct

                End Select

            End If
        Next
        ' Clears only this local reference; the source junction is untouched.
        SourceJct_AI = Nothing

        'if exit with anything but error free = true then new curve data needs to be manually written
        CopyJctTypeDataFromGrid = ErrorsFlag


        'clear load flag to allow equations recalcs and resets
        LoadFlag = False

        ' Runs with LoadFlag False so the base area and the values derived from it are
        ' recalculated once from the final copied settings.
        CalcBaseArea()

        LoadFlag = InitialLoadFlag

    End Function

    Public Property BaseAreaSqFt() As Single
        Get
            BaseAreaSqFt = mvarBaseAreaSqFt
        End Get
        Set(ByVal Value As Single)
            ' The loss factor is updated only on a real change, treated as a user input diameter
            ' change.
            If mvarBaseAreaSqFt <> Value Then
                'Save the value and update the loss factor
                mvarBaseAreaSqFt = Value

                'make sure that the derived Pipe Diameter values within the loss
                'factor are updated if they have changed (need to pass new pipe diam)
                UpdateLossFactor(GlobalMod.diaChangeEnum.diaInput, False)
            End If
        End Set
    End Property

    Public ReadOnly Property LossMultiplierValue() As Single
        Get
            ' Same rule as FLMultiplier: 1 unless automated sizing is in use and the stored value
            ' is positive.
            If IsAutomatedSizingUsedAny() Then
                If mvarLossMultiplierValue > 0.0# Then
                    LossMultiplierValue = mvarLossMultiplierValue
                Else
                    LossMultiplierValue = 1.0#
                End If
            Else
                LossMultiplierValue = 1.0#
            End If
        End Get
    End Property

    Public ReadOnly Property LossValue(Optional ByVal diaChangeType As GlobalMod.diaChangeEnum = GlobalMod.diaChangeEnum.diaInput) As Single
        Get
            ' Input-side change types return the user value and solver-side types return the
            ' solver value.
            Select Case diaChangeType
                Case GlobalMod.diaChangeEnum.diaInput, GlobalMod.diaChangeEnum.diaInputReduced
                    LossValue = mvarUserLossValue
                Case GlobalMod.diaChangeEnum.diaSolver, GlobalMod.diaChangeEnum.diaSolverReduced
                    LossValue = mvarSolverLossValue
            End Select
        End Get
    End Property

    Public Property LossValueUser() As Single
        Get
            LossValueUser = mvarUserLossValue
        End Get
        Set(ByVal Value As Single)
            ' Setting the user value also resets the solver value to it. Both read the same until
            ' something writes mvarSolverLossValue.
            mvarUserLossValue = Value
            mvarSolverLossValue = mvarUserLossValue
        End Set
    End Property
    Property LossMultipliers() As CRawDataSet
        Get
            LossMultipliers = mvarLossMultipliers
        End Get
        Set(ByVal Value As CRawDataSet)
            mvarLossMultipliers = Value
            SetLossMultDiamUnitFactor()
        End Set
    End Property
    Public Property BaseAreaType() As Integer
        Get
            BaseAreaType = mvarBaseAreaType
        End Get
        Set(ByVal Value As Integer)
            ' Each base area setter recalculates immediately. Copying type, value and units in
            ' sequence therefore computes twice from a mix of old and new settings before the
            ' final result.
            mvarBaseAreaType = Value
            CalcBaseArea()
        End Set
    End Property
    Public Property BaseAreaValue() As Single
        Get
            BaseAreaValue = mvarBaseAreaValue
        End Get
        Set(ByVal Value As Single)
            mvarBaseAreaValue = Value
            CalcBaseArea()
        End Set
    End Property


    Public Property BaseAreaUnits() As String
        Get
            BaseAreaUnits = mvarBaseAreaUnits
        End Get
        Set(ByVal Value As String)
            mvarBaseAreaUnits = Value
            CalcBaseArea()
        End Set
    End Property
    Public Property FlowAreaSolver() As Single
        Get
            FlowAreaSolver = mvarFlowAreaSolver
        End Get
        Set(ByVal Value As Single)
            ' Unlike FlowArea, the value is stored as square feet with no unit conversion. It
            ' overwrites the orifice area derived from the user inputs and updates the loss factor
            ' as a solver change.
            If Not (mvarFlowAreaSolver = Value) Then
                mvarFlowAreaSolver = Value

                OrificeFlowAreaSqFt = mvarFlowAreaSolver

                'make sure that the derived Pipe Diameter values within the loss
                'factor are updated if they have changed (need to pass new pipe diam)
                UpdateLossFactor(GlobalMod.diaChangeEnum.diaSolverReduced, False)
            End If
        End Set
    End Property

    Public Property RepeatTransient(ByVal Index As Integer) As Boolean
        Get
            ' Stored numerically and read back as True for any non-zero element.
            RepeatTransient = (mvarRepeatTransient(Index) <> 0)
        End Get
        Set(ByVal Value As Boolean)
            mvarRepeatTransient(Index) = Value
        End Set
    End Property

    Public ReadOnly Property NumMDParams() As Integer
        Get
            NumMDParams = mvarNumMDParameters
        End Get
    End Property
    Public ReadOnly Property MDParam(ByVal Index As Integer) As Integer
        Get
            If EXE_Mode Then On Error Resume Next
            ' Indices run 1 to the parameter count; out of range returns 0.
            If ((Index > 0) And (Index <= mvarNumMDParameters)) Then
                MDParam = mvarMDParameters(Index)
            End If
        End Get
    End Property
    Public Property CurveFitConstant(ByVal Index As Integer) As Single
        Get
            If EXE_Mode Then On Error Resume Next
            ' Valid indices run 0 to NumCurveFitConsts - 1. An out-of-range read returns 0 and an
            ' out-of-range write is ignored.
            If Index >= 0 And Index < NumCurveFitConsts Then
                CurveFitConstant = mvarCurveFitConstant(Index)
            End If
        End Get
        Set(ByVal Value As Single)
            If EXE_Mode Then On Error Resume Next
            If Index >= 0 And Index < NumCurveFitConsts Then
                mvarCurveFitConstant(Index) = Value
            End If
        End Set
    End Property
    ReadOnly Property GetConstraintIndexForJunction(ByVal ConstraintName As String) As Integer
        Get
            If EXE_Mode Then On Error Resume Next
            Dim J As Integer

            'assume that the name is not found
            GetConstraintIndexForJunction = 0

            For J = 1 To mvarNumConstraints
                If mvarConstraintName(J) = ConstraintName Then
                    GetConstraintIndexForJunction = J
                    Exit For
                End If
            Next J
            Exit Property

        End Get
    End Property
    Public Property OptimizeFlag() As Integer
        Get
            OptimizeFlag = mvarOptimizeFlag
        End Get
        Set(ByVal Value As Integer)
            If EXE_Mode Then On Error Resume Next
            mvarOptimizeFlag = Value
        End Set
    End Property

End Class
