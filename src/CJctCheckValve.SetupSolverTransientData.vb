Option Strict Off
Option Explicit On

Imports System.Math

Partial Friend Class CJctCheckValve

    'RAW DATA STORAGE  *********************************************************
    '*************************************************************************


    'programming defined member data:  *****************************************
    'raw data member data
    '      Constraint names; the array size is based on the current number of
    '      optimized constraints.

    'Common solver inputs  ********************************
    'Solver Results        ********************************

    'Solver Internals     ********************************


    ' data used by both GenTrans and SubTrans
    'data which is staged for inclusion in Genflo  (createDynamicData)
    'data which is not used by Genflo  (not within createDynamicData)


    'entered as translation valve is traveling

    'data which is staged for inclusion in Genflo  (createDynamicData)


    ' curve fit constants in private array
    ' raw data for the deceleration data stored in member array
    'DecelUserRawData


#Region "PROPERTIES"

#Region "RAW DATA PROPERTIES"
    Public Property OptimizeFlag() As Integer
        Get
            OptimizeFlag = mvarOptimizeFlag
        End Get
        Set(ByVal Value As Integer)
            If EXE_Mode Then On Error Resume Next
            mvarOptimizeFlag = Value
        End Set
    End Property

#End Region

#End Region

#Region "Methods"
    'used by IODll to set LoadFlag value
    Public Sub SetLoadFlagForObj(ByRef LoadFlagValue As Integer)
        ' Under Option Strict Off any nonzero value becomes True and zero becomes False.
        LoadFlag = LoadFlagValue
    End Sub

    Public Sub SetupInitialSolverData(ByRef SolverType As analysisTypeEnum)
        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
        'This method updates the specific junction instance variables used
        'as the input data for the solver function.
        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
        Dim RadiansPerDegree As Single

        RadiansPerDegree = PI / 180#

        'set the reference density used by the parent junction's curve data
        If ParentJctIndex > 0 Then
            ' Only a junction with a parent index above zero sets the parent's curve reference
            ' density. Otherwise that value is left as it was.
            With JctObj(ParentJctIndex)
                Select Case RefDensityType
                    Case refdensityEnum.NoCorrection
                        ' -1 means no density correction. The user-specified case also falls back
                        ' to it when its units are missing.
                        .CurveRefDensitySolver = -1
                    Case refdensityEnum.WaterAtSTP
                        ' Water reference density in lbm/ft3, the same unit the user value is
                        ' converted to below.
                        .CurveRefDensitySolver = 62.375
                    Case refdensityEnum.UserSpecified
                        If UnitsExist(RefDensityUserUnits) Then
                            .CurveRefDensitySolver = RefDensityUserValue * Convert_To_lbm_ft3(RefDensityUserUnits)
                        Else
                            .CurveRefDensitySolver = -1
                        End If
                End Select
            End With
        End If

        'get the Input data from the user-entered Raw data
        '***** initialize DeltaP (needed for ...FlowratetoCdA function)

        ' Initialize DeltaP value
        DeltaPressureSolver = 0
        ' DeltaPressureSolver was zeroed just above. Missing units, a non-Traditional inertia
        ' model or NO_DeltaP therefore all leave it at zero.
        If UnitsExist(DeltaPressureUnits) Then
            If ValveInertiaModel = checkvalveInertiaType.Traditional Then
                Select Case DeltaPressureType
                    Case valveDeltaPressureEnum.NO_DeltaP
                    'use default of zero
                    Case valveDeltaPressureEnum.USER_DeltaP
                        ' entered value in eng units with a DeltaP base =psi
                        DeltaPressureSolver = ConvertPressure(DeltaPressure, DeltaPressureUnits, "", -1)
                    Case Else

                End Select
            End If
        End If

        CloseFlowrateSolver = 0.0#  ' assume full flowrate
        ' Runs after DeltaPressureSolver is set, since the note above says the FlowratetoCdA
        ' conversion needs DeltaP.
        SetSolverLossValue(LossValueUser)   ' sets FD and FL

    End Sub


    Public Sub SetupTransientData(Optional ByRef ClearMessagesFlag As Boolean = True)
        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
        'This method updates the specific junction instance variables used
        'as the input data for the transient functions.
        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
        Dim RadiansPerDegree As Single

        RadiansPerDegree = PI / 180#

        ' Unlike the steady setup, DeltaPressureSolver is not reset here. Missing units, a
        ' non-Traditional model or NO_DeltaP keep the value from the last setup.
        If UnitsExist(DeltaPressureUnits) Then
            If ValveInertiaModel = checkvalveInertiaType.Traditional Then
                Select Case DeltaPressureType
                    Case valveDeltaPressureEnum.NO_DeltaP
                    'keep current value
                    Case valveDeltaPressureEnum.USER_DeltaP
                        ' entered value in eng units with a DeltaP base =psi
                        DeltaPressureSolver = ConvertPressure(DeltaPressure, DeltaPressureUnits, "", -1)
                    Case Else

                End Select
            End If
        End If

        ' Reset on every transient setup, as in the steady setup.
        CloseFlowrateSolver = 0.0#

    End Sub


    Public Sub TransientUpdate()
    End Sub

    Public Function CopyJctTypeDataFromGrid(ByRef SourceJct As CJctCommon, _
                                           ByRef GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic) As Boolean
        ' In EXE_Mode a failing statement is skipped and the copy carries on, so a partial copy is
        ' possible.
        If EXE_Mode Then On Error Resume Next
        Dim PriorLoadFlag As Boolean
        Dim i As Integer
        Dim NewTransientModelText, TransientModelText As String
        Dim OptimizeDataErrorFlag As Boolean

        ' The result is True when an open or close transient data copy was refused because the
        ' loss models differ.
        OptimizeDataErrorFlag = False

        'store the old load flag
        PriorLoadFlag = LoadFlag
        LoadFlag = True  'set to true to keep OnSetXXX event method from sending messages


        Dim SourceValve As CJctCheckValve
        SourceValve = SourceJct.JCheckValve
        ' Only rows whose column 1 box is ticked are copied. RowData holds the list item that
        ' decides which fields move.
        For rowIndex As Integer = 0 To GEGrid.Rows - 1
            If GEGrid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, rowIndex, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then
                Select Case GEGrid.RowData(rowIndex)
                    Case jctcheckvalvelistItems.jctcheckvalvelistInertiaModel
                        ValveInertiaModel = SourceValve.ValveInertiaModel
                    ' Any of these three rows copies the whole loss block, so ticking several of
                    ' them repeats the same copy.
                    Case jctcheckvalvelistItems.jctcheckvalvelistLossType, jctcheckvalvelistItems.jctcheckvalvelistLossValue, jctcheckvalvelistItems.jctcheckvalvelistRefDensity
                        LossType = SourceValve.LossType
                        PressureType = SourceValve.PressureType
                        FlowType = SourceValve.FlowType
                        PressureUnits = SourceValve.PressureUnits
                        FlowUnits = SourceValve.FlowUnits
                        MaxGraphX = SourceValve.MaxGraphX
                        CurveFitType = SourceValve.CurveFitType
                        NumCurveFitConsts = SourceValve.NumCurveFitConsts
                        ' mvarCurveFitConstant must already hold at least NumCurveFitConsts
                        ' entries. With zero constants nothing is copied.
                        For i = 0 To NumCurveFitConsts - 1
                            mvarCurveFitConstant(i) = SourceValve.CurveFitConstant(i)
                        Next i
                        LossValueUser = SourceValve.LossValueUser
                        'now save needed refdensity material if this is selected valve type
                        Select Case LossType
                            Case lossValveType.Orifice  ' 3 = Orifice loss type
                                RefDensityType = SourceValve.RefDensityType
                                RefDensityUserValue = SourceValve.RefDensityUserValue
                                RefDensityUserUnits = SourceValve.RefDensityUserUnits
                            Case Else
                                RefDensityType = refdensityEnum.NoCorrection
                                RefDensityUserUnits = "None"
                        End Select
                        'now copy the raw data file name if new (since each parent junction should also
                        'use same method - note joint raw data sets are part of parent junction, not part of
                        'a particular instance (Normal or transient) discharge loss object since regime change in
                        'go is usually used and all regimes should then be using the same switch.loss coefficient
                        'data.
                        With JctObj(ParentJctIndex)
                            ' Raw data file references are kept per parent junction and scenario.
                            ' The old reference is released before the new one is registered, so
                            ' the old file is not left counted.
                            If .RawDataFileName <> SourceJct.RawDataFileName Then
                                'first remove the current reference if there is one
                                If Not EmptyString(.RawDataFileName) Then
                                    COMPDATA.RawDataManager.RemoveRawDataReference(.RawDataFileName, .Number, COMPDATA.ScenarioMgr.CurrentNumber)
                                End If
                                .RawDataFileName = SourceJct.RawDataFileName
                                If Not EmptyString(.RawDataFileName) Then
                                    i = COMPDATA.RawDataManager.AddRawDataReference(.RawDataFileName, .Number, COMPDATA.ScenarioMgr.CurrentNumber, 1)
                                    ' A zero return means the reference was not added, and the
                                    ' name falls back to "None".
                                    If i = 0 Then
                                        .RawDataFileName = "None"
                                    Else
                                        'successful AddRawDataReference does not change the parent .rawdata file name
                                    End If
                                Else
                                    'cleared in SourceJct, so nothing to add
                                End If
                            End If
                        End With
                    Case jctcheckvalvelistItems.jctcheckvalvelistBaseArea
                        'base area now solved for by AreaRatiotoFlowData based on BaseAreaType
                        BaseAreaType = SourceValve.BaseAreaType
                        BaseAreaValue = SourceValve.BaseAreaValue
                        BaseAreaUnits = SourceValve.BaseAreaUnits
                    Case jctcheckvalvelistItems.jctcheckvalvelistLossMultipliers
                        ' The multipliers are cleared first so the copy replaces them instead of
                        ' merging. The diameter unit factor is then rebuilt for the new set.
                        Call ClearAllLossMultipliers(False)
                        mvarLossMultipliers.CopyMeFrom(SourceValve.LossMultipliers)
                        SetLossMultDiamUnitFactor()
                    Case jctcheckvalvelistItems.jctcheckvalvelistCdA    ' equivalent of EE valve Restricted Area for LossValueUser
                        'so get Area and units - converted when set as property (convert from ft2 to user selected units)
                        RestrictedArea = SourceValve.RestrictedArea
                        ' Trimmed so padded unit text is not carried over from the source.
                        RestrictedAreaUnits = SourceValve.RestrictedAreaUnits.Trim()
                    Case jctcheckvalvelistItems.jctcheckvalvelistDeltaPressure
                        DeltaPressureType = SourceValve.DeltaPressureType
                        DeltaPressure = SourceValve.DeltaPressure
                        DeltaPressureUnits = SourceValve.DeltaPressureUnits
                    Case jctcheckvalvelistItems.jctcheckvalvelistFD
                        FD = SourceValve.FD
                    Case jctcheckvalvelistItems.jctcheckvalvelistFL
                        FL = SourceValve.FL
                    Case jctcheckvalvelistItems.jctcheckvalvelistID
                        ID = SourceValve.ID
                        IDUnits = SourceValve.IDUnits
                    Case jctcheckvalvelistItems.jctcheckvalvelistTransientSpecialCondition
                        TransientSpecialCondition = SourceValve.TransientSpecialCondition
                    ' TransientData(0) holds the open data. The copy is refused when the loss
                    ' types differ and the source Y units are not Percent, so Percent data copies
                    ' across any loss model. And evaluates both sides, so the source must have
                    ' TransientData(0) even when the loss types match.
                    Case jctcheckvalvelistItems.jctcheckvalvelistOpenTransientData
                        'now check if the loss model selected was originally not zero or not a percent
                        '(meaning data is in original transient defined loss units) and if so check that
                        'new selected loss model is same as old, if not show warning message
                        If LossType <> SourceValve.LossType And SourceValve.TransientData(0).YUnits(1) <> "Percent" Then
                            'see if model changed
                            If LossType = lossValveType.Discrete Then
                                TransientModelText = "Cv Constant"
                            ElseIf LossType = lossValveType.Three_Kv Then
                                TransientModelText = "Kv Constant"
                            ElseIf LossType = lossValveType.K_Factor Then
                                TransientModelText = "K Constant"
                            End If
                            If SourceValve.LossType = lossValveType.Discrete Then
                                NewTransientModelText = "Cv Constant"
                            ElseIf SourceValve.LossType = lossValveType.Three_Kv Then
                                NewTransientModelText = "Kv Constant"
                            ElseIf SourceValve.LossType = lossValveType.K_Factor Then
                                NewTransientModelText = "K Constant"
                            End If
                            JctObj(ParentJctIndex).AddStringToErrorArray("Junction J" & ToSTR(JctObj(ParentJctIndex).Number) & " - New Valve transient Loss Model (" & _
                                                                         NewTransientModelText & _
                                                                         ") does not match original Valve Loss Model (" & _
                                                                         TransientModelText & ").")
                            JctObj(ParentJctIndex).AddStringToErrorArray("  -- Set the transient Loss Model for J" & ToSTR(JctObj(ParentJctIndex).Number) & " by selecting the correct Valve Loss Model")
                            JctObj(ParentJctIndex).AddStringToErrorArray("  -- on the Loss Model tab, or by applying changes to the J" & ToSTR(JctObj(ParentJctIndex).Number) & " Loss Model.")
                            ' The messages go to the parent junction's error array, and the caller
                            ' learns of them through the True result.
                            OptimizeDataErrorFlag = True
                        Else
                            'else just clear all transient data and copy the source data in
                            ClearAllTransientData(0, False)
                            ' The target set was cleared just before, so no old points remain
                            ' beside the copied ones.
                            Me.TransientData(0).CopyMeFrom(SourceValve.TransientData(0))
                            Me.PctDependentValues = SourceValve.PctDependentValues
                        End If
                    ' Follows the same rules as the open case, applied to TransientData(1), the
                    ' close data.
                    Case jctcheckvalvelistItems.jctcheckvalvelistCloseTransientData
                        'now check if the loss model selected was originally not zero or not a percent
                        '(meaning data is in original transient defined loss units) and if so check that
                        'new selected loss model is same as old, if not show warning message
                        If LossType <> SourceValve.LossType And SourceValve.TransientData(1).YUnits(1) <> "Percent" Then
                            'see if model changed
                            If LossType = lossValveType.Discrete Then
                                TransientModelText = "Cv Constant"
                            ElseIf LossType = lossValveType.Three_Kv Then
                                TransientModelText = "Kv Constant"
                            ElseIf LossType = lossValveType.K_Factor Then
                                TransientModelText = "K Constant"
                            End If
                            If SourceValve.LossType = lossValveType.Discrete Then
                                NewTransientModelText = "Cv Constant"
                            ElseIf SourceValve.LossType = lossValveType.Three_Kv Then
                                NewTransientModelText = "Kv Constant"
                            ElseIf SourceValve.LossType = lossValveType.K_Factor Then
                                NewTransientModelText = "K Constant"
                            End If
                            JctObj(ParentJctIndex).AddStringToErrorArray("Junction J" & ToSTR(JctObj(ParentJctIndex).Number) & " - New Valve transient Loss Model (" & _
                                                                         NewTransientModelText & _
                                                                         ") does not match original Valve Loss Model (" & _
                                                                         TransientModelText & ").")
                            JctObj(ParentJctIndex).AddStringToErrorArray("  -- Set the transient Loss Model for J" & ToSTR(JctObj(ParentJctIndex).Number) & " by selecting the correct Valve Loss Model")
                            JctObj(ParentJctIndex).AddStringToErrorArray("  -- on the Loss Model tab, or by applying changes to the J" & ToSTR(JctObj(ParentJctIndex).Number) & " Loss Model.")
                            OptimizeDataErrorFlag = True
                        Else
                            'else just clear all transient data and copy the source data in
                            ClearAllTransientData(1, False)
                            Me.TransientData(1).CopyMeFrom(SourceValve.TransientData(1))
                            ' This overwrites the value set by an open data copy in the same pass.
                            Me.PctDependentValues = SourceValve.PctDependentValues
                        End If
                    Case jctcheckvalvelistItems.jctcheckvalvelistCloseVelocity
                        CloseVelocity = SourceValve.CloseVelocity
                        CloseVelocityUnits = SourceValve.CloseVelocityUnits
                    Case jctcheckvalvelistItems.jctcheckvalvelistAllowOpen
                        AllowOpenInTransient = SourceValve.AllowOpenInTransient
                    Case jctcheckvalvelistItems.jctcheckvalvelistDynamicPerfDataType
                        PerformanceDataType = SourceValve.PerformanceDataType
                    Case jctcheckvalvelistItems.jctcheckvalvelistDynamicMinVelocity
                        MinFullOpenVelocityUser = SourceValve.MinFullOpenVelocityUser
                        MinFullOpenVelocityUserUnits = SourceValve.MinFullOpenVelocityUserUnits
                    Case jctcheckvalvelistItems.jctcheckvalvelistDynamicPerfCalcInterval
                        DecelWindowSize = SourceValve.DecelWindowSize
                    Case jctcheckvalvelistItems.jctcheckvalvelistDynamicPerfDataSource
                        DynamicPerformanceDataSource = SourceValve.DynamicPerformanceDataSource
                    Case jctcheckvalvelistItems.jctcheckvalvelistUserDynamicPerfData
                        DecelCurveFitType = SourceValve.DecelCurveFitType
                        DecelNumCurveFitConsts = SourceValve.DecelNumCurveFitConsts
                        ' DecelCurveFitConstant must hold at least DecelNumCurveFitConsts entries.
                        For i = 0 To DecelNumCurveFitConsts - 1
                            DecelCurveFitConstant(i) = SourceValve.DecelCurveFitConstant(i)
                        Next i
                        DecelMaxGraphX = SourceValve.DecelMaxGraphX
                        Me.DecelUserRawData.CopyMeFrom(SourceValve.DecelUserRawData)
                    Case jctcheckvalvelistItems.jctcheckvalvelistDistanceToCG
                        LengthToCGUser = SourceValve.LengthToCGUser
                        LengthToCGUserUnits = SourceValve.LengthToCGUserUnits
                    Case jctcheckvalvelistItems.jctcheckvalvelistDiskArea
                        DiskAreaUser = SourceValve.DiskAreaUser
                        DiskAreaUserUnits = SourceValve.DiskAreaUserUnits
                    Case jctcheckvalvelistItems.jctcheckvalvelistDiskWeight
                        DiskWeightUser = SourceValve.DiskWeightUser
                        DiskWeightUserUnits = SourceValve.DiskWeightUserUnits
                    Case jctcheckvalvelistItems.jctcheckvalvelistDiskInertia
                        DiskInertiaUser = SourceValve.DiskInertiaUser
                        DiskInertiaUserUnits = SourceValve.DiskInertiaUserUnits
                    Case jctcheckvalvelistItems.jctcheckvalvelistValveDisplacedFluidMass
                        FluidMassType = SourceValve.FluidMassType
                        FluidMassUser = SourceValve.FluidMassUser
                        FluidMassUserUnits = SourceValve.FluidMassUserUnits
                    ' The full-open row maps to ThetaMin and the full-closed row maps to ThetaMax.
                    Case jctcheckvalvelistItems.jctcheckvalvelistFullOpenAngle
                        ThetaMin = SourceValve.ThetaMin
                    Case jctcheckvalvelistItems.jctcheckvalvelistFullClosedAngle
                        ThetaMax = SourceValve.ThetaMax
                    Case jctcheckvalvelistItems.jctcheckvalvelistValveCvVsTheta
                        Me.ValveLossVsTheta.CopyMeFrom(SourceValve.ValveLossVsTheta)
                    Case jctcheckvalvelistItems.jctcheckvalvelistSpringConstant
                        SpringConstantUser = SourceValve.SpringConstantUser
                        SpringConstantUserUnits = SourceValve.SpringConstantUserUnits
                    Case jctcheckvalvelistItems.jctcheckvalvelistValveClosedSpringTorque
                        ValveClosedTorqueUser = SourceValve.ValveClosedTorqueUser
                        ValveClosedTorqueUserUnits = SourceValve.ValveClosedTorqueUserUnits
                    Case jctcheckvalvelistItems.jctcheckvalvelistValveOrientation
                        ValveOrientationType = SourceValve.ValveOrientationType
                        ValveOrientationAngle = SourceValve.ValveOrientationAngle
                    Case jctcheckvalvelistItems.jctcheckvalvelistMaxTravelLength
                        MaxTravelLengthUser = SourceValve.MaxTravelLengthUser
                        MaxTravelLengthUserUnits = SourceValve.MaxTravelLengthUserUnits
                    Case jctcheckvalvelistItems.jctcheckvalvelistDiskArea_Trans
                        DiskAreaUser_Trans = SourceValve.DiskAreaUser_Trans
                        DiskAreaUserUnits_Trans = SourceValve.DiskAreaUserUnits_Trans
                    Case jctcheckvalvelistItems.jctcheckvalvelistDiskWeight_Trans
                        DiskWeightUser_Trans = SourceValve.DiskWeightUser_Trans
                        DiskWeightUserUnits_Trans = SourceValve.DiskWeightUserUnits_Trans
                    Case jctcheckvalvelistItems.jctcheckvalvelistValveDisplacedFluidMass_Trans
                        ' Writes the same fields as the rotating displaced fluid mass row, so
                        ' whichever row comes later wins.
                        FluidMassType = SourceValve.FluidMassType
                        FluidMassUser = SourceValve.FluidMassUser
                        FluidMassUserUnits = SourceValve.FluidMassUserUnits
                    Case jctcheckvalvelistItems.jctcheckvalvelistValveCvVsLength
                        Me.ValveLossVsTranslation.CopyMeFrom(SourceValve.ValveLossVsTranslation)
                    Case jctcheckvalvelistItems.jctcheckvalvelistSpringConstant_Trans
                        SpringConstantUser_Trans = SourceValve.SpringConstantUser_Trans
                        SpringConstantUserUnits_Trans = SourceValve.SpringConstantUserUnits_Trans
                    Case jctcheckvalvelistItems.jctcheckvalvelistValveClosedSpringForce
                        ValveClosedForceUser = SourceValve.ValveClosedForceUser
                        ValveClosedForceUserUnits = SourceValve.ValveClosedForceUserUnits
                    Case jctcheckvalvelistItems.jctcheckvalvelistValveOrientation_Trans
                        ' Only the angle is copied for the translating orientation.
                        ' ValveOrientationType is left unchanged.
                        ValveOrientationAngle = SourceValve.ValveOrientationAngle
                End Select
            End If
        Next rowIndex
        'turn off load flag
        LoadFlag = False  'for next checks

        'now redo base area just in case base area type changed (to see if Value was changed)
        CalcBaseArea()

        'restore LoadFlag
        LoadFlag = PriorLoadFlag
        ' Before this, the base area is recalculated once after all rows, with LoadFlag briefly
        ' off. LoadFlag is then restored to its value on entry, so a copy made during a load keeps
        ' the load state.
        CopyJctTypeDataFromGrid = OptimizeDataErrorFlag


    End Function

#Region "Optimization methods"

    ''' <summary>
    ''' Searches names 1 to mvarNumConstraints and reports the first match. ConstraintIndex is left
    ''' unchanged when no name matches.
    ''' </summary>
    Public Function FindConstraint(ByRef ConstraintName As String, Optional ByRef ConstraintIndex As Integer = 0) As Boolean
        Dim i As Integer
        If EXE_Mode Then On Error Resume Next
        FindConstraint = False
        ' With zero constraints the loop does not run and the result stays False.
        For i = 1 To mvarNumConstraints
            If mvarConstraintName(i) = ConstraintName Then
                FindConstraint = True
                ConstraintIndex = i
                Exit Function
            End If
        Next i
    End Function

    ''' <summary>
    ''' Shifts every name after ConstraintIndex down one slot, then shrinks the array so its upper
    ''' bound equals the new count. The name argument is not read; ConstraintIndex alone picks the
    ''' entry.
    ''' </summary>
    Public Function RemoveConstraint(ByRef ConstraintName As String, ByRef ConstraintIndex As Integer) As Boolean
        Dim i As Integer

        If EXE_Mode Then On Error Resume Next
        If ConstraintIndex < mvarNumConstraints Then
            For i = ConstraintIndex To mvarNumConstraints - 1
                mvarConstraintName(i) = mvarConstraintName(i + 1)
            Next i
        End If
        mvarConstraintName(i) = ""
        mvarNumConstraints = mvarNumConstraints - 1
        ' Preserve keeps the entries up to the new count, so the names moved down above survive
        ' the shrink.
        ReDim Preserve mvarConstraintName(mvarNumConstraints)

    End Function


#End Region

#End Region

End Class
