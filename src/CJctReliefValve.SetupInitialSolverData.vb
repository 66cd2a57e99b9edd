' Sets up a relief valve junction for the solver. It builds the ordered parameter-ID list, turns
' user density, setpoint, flow-area and loss inputs into solver values, and rebuilds two curve
' datasets: Cv versus pressure, and the user Cv table held in RawDataSetCvXt. It also looks up the
' user rate limits used while the valve opens or closes. Class_Initialize_Renamed creates
' RawDataSetCv and RawDataSetCvXt. SetupInitialSolverData clears and refills them on every run,
' and Class_Terminate_Renamed releases them.
Option Strict Off
Option Explicit On

Partial Class CJctReliefValve

    ''' <summary>
    ''' Members take consecutive values from 101, so LossType is 102, CdA is 109, BaseArea is 110,
    ''' PctValues is 118 and CvXtData is 133; inserting a member shifts every later value, including
    ''' the targets in ConvertI4MDParam.
    ''' </summary>
    Private Enum jctreliefvalvelistItems
        jctreliefvalvelistSpecialCondition = 101
        jctreliefvalvelistLossType
        jctreliefvalvelistLossValue
        jctreliefvalvelistCurveParams
        jctreliefvalvelistLossConstants
        jctreliefvalvelistValveType
        jctreliefvalvelistCrackPressure
        jctreliefvalvelistBackPressure
        jctreliefvalvelistCdA
        jctreliefvalvelistBaseArea
        jctreliefvalvelistOptFlag
        jctreliefvalvelistLossMultipliers
        jctreliefvalvelistOptConstraint
        jctreliefvalvelistCostDBDesc
        jctreliefvalvelistFD
        jctreliefvalvelistFL
        jctreliefvalvelistID
        jctreliefvalvelistPctValues
        jctreliefvalvelistTransientSpecialCondition
        jctreliefvalvelistOpenTransientData
        jctreliefvalvelistCloseTransientData
        jctreliefvalvelistRefDensity
        jctreliefvalvelistOpeningType
        jctreliefvalvelistClosingType
        jctreliefvalvelistBalanced
        jctreliefvalvelistVariableDataType
        jctreliefvalvelistOverPressure
        jctreliefvalvelistBlowdownPressure
        jctreliefvalvelistPreSelectedProfile
        jctreliefvalvelistUseRemoteSensing
        jctreliefvalvelistApplyRateLimits
        jctreliefvalvelistFlowArea
        jctreliefvalvelistCvXtData
    End Enum

    'Local variable(s) to hold property value(s)
    Private mvarTransientData(1) As CRawDataSet

    Private mvarRepeatTransient(1) As Integer
    ''' <summary>
    ''' Both origin arrays have 25 slots, indexed 0 to 24.
    ''' </summary>
    Private mvarDataOrigin(24) As String 'holds the alternate name of the original scenario
    Private mvarDataOriginDisplay(24) As String 'holds the user name of the original scenario

    Public Sub SetDataOrigin(ByRef SlotNumber As Integer, ByRef ScenarioName As String)
        If EXE_Mode Then On Error Resume Next
    End Sub

    ''' <summary>
    ''' mvarNumMDParameters stays 0 until SetMDDefaults sizes the list.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()
        JctTypeName = COMPDATA.JunctionTypeText(21)
        mvarMaxNumPipes = 2

        mvarNumMDParameters = 0
        JctTypeVerNum = 9
        RawDataSetCv = New CRawDataSet
        RawDataSetCvXt = New CRawDataSet
    End Sub
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub
    ''' <summary>
    ''' Builds the parameter list in three parts: the first NumBefore entries of CommonArray, then
    ''' nine valve IDs in a fixed order, then the next NumAfter CommonArray entries. Slot 0 is
    ''' unused. Example: NumBefore=2 and NumAfter=1 give 12 slots, with CommonArray(1..2) in slots
    ''' 1-2, IDs 101,106,107,108,109,102,103,104,105 in slots 3-11, and CommonArray(3) in slot 12.
    ''' </summary>
    Public Sub SetMDDefaults(ByRef CommonArray() As Integer, ByRef NumBefore As Integer, ByRef NumAfter As Integer)
        If EXE_Mode Then On Error Resume Next
        Dim ii As Integer
        Dim NumInFunctionOnly As Integer

        ' Must equal the number of fixed assignments below, or slots are left empty or overwritten
        ' by the trailing loop.
        NumInFunctionOnly = 9
        mvarNumMDParameters = NumBefore + NumInFunctionOnly + NumAfter ' must set this so the add method knows how many to redim for
        ReDim mvarMDParameters(mvarNumMDParameters)
        For ii = 1 To NumBefore
            mvarMDParameters(ii) = CommonArray(ii)
        Next ii
        mvarMDParameters(NumBefore + 1) = jctreliefvalvelistItems.jctreliefvalvelistSpecialCondition
        mvarMDParameters(NumBefore + 2) = jctreliefvalvelistItems.jctreliefvalvelistValveType
        mvarMDParameters(NumBefore + 3) = jctreliefvalvelistItems.jctreliefvalvelistCrackPressure
        mvarMDParameters(NumBefore + 4) = jctreliefvalvelistItems.jctreliefvalvelistBackPressure
        mvarMDParameters(NumBefore + 5) = jctreliefvalvelistItems.jctreliefvalvelistCdA
        mvarMDParameters(NumBefore + 6) = jctreliefvalvelistItems.jctreliefvalvelistLossType
        mvarMDParameters(NumBefore + 7) = jctreliefvalvelistItems.jctreliefvalvelistLossValue
        mvarMDParameters(NumBefore + 8) = jctreliefvalvelistItems.jctreliefvalvelistCurveParams
        mvarMDParameters(NumBefore + 9) = jctreliefvalvelistItems.jctreliefvalvelistLossConstants
        For ii = 1 To NumAfter
            mvarMDParameters(NumBefore + NumInFunctionOnly + ii) = CommonArray(NumBefore + ii)
        Next ii
    End Sub
    ''' <summary>
    ''' Must run before solving because the solver reads the converted setpoints, FlowAreaSolver and
    ''' the two curve datasets.
    ''' </summary>
    Public Sub SetupInitialSolverData(ByRef SolverType As analysisTypeEnum)
        Dim velocity As Single
        Dim FlowSP As Single
        Dim xValue As Single 'solver units
        Dim yValue As Single
        Dim arrayIndex As Integer
        Dim RawDataSetIndex As Integer
        Dim pJct As CJctCommon

        'set gas correction density for parent junction
        If Me.ParentJctIndex > 0 Then
            pJct = JctObj(ParentJctIndex)
            With pJct
                ' -1 marks no density correction on the parent. A user density with missing units
                ' also falls back to -1, and any other RefDensityType leaves the parent's previous
                ' value in place.
                Select Case RefDensityType
                    Case refdensityEnum.NoCorrection
                        .CurveRefDensitySolver = -1
                    Case refdensityEnum.WaterAtSTP
                        .CurveRefDensitySolver = 62.375
                    Case refdensityEnum.UserSpecified
                        If UnitsExist(RefDensityUserUnits) Then
                            .CurveRefDensitySolver = RefDensityUserValue * Convert_To_lbm_ft3(RefDensityUserUnits)
                        Else
                            .CurveRefDensitySolver = -1
                        End If
                    Case Else
                        'do nothing
                End Select
            End With
        End If

        ' Opening flags are reset so each run starts with the valve not yet opened on either side.
        OpenedOnLowPressure = False
        OpenedOnHighPressure = False
        ' Type 0 converts nothing, so the crack, back, overpressure and blowdown solver values
        ' keep whatever they held before. A back, overpressure or blowdown value is only converted
        ' when its units exist.
        Select Case CrackPressureType
            Case 0 'no electric setpoint capability
                'nothing to do here that I could think of.
            Case 1 'both low and high electric setpoint capabilities
                'following code from CJctBellmouth.Setupdata.  
                If UnitsExist(BackPressureUnits) Then
                    BackPressureSolver = ConvertPressure(BackPressure, BackPressureUnits, "", -1)
                End If
                ' Remote sensing takes the crack setpoint from the high remote setpoint. The low
                ' setpoint is used only with surge anticipation and is otherwise 0.
                If UseRemoteSensing Then 'Use electric setpoint mode
                    CrackPressureSolver = ConvertPressure(RemoteSetpointHigh, RemoteSetpointHighUnits, "psid", -1)
                    If UseSurgeAnticipation Then
                        CrackPressureLowSolver = ConvertPressure(RemoteSetpointLow, RemoteSetpointLowUnits, "psid", -1)
                    Else
                        CrackPressureLowSolver = 0
                    End If
                Else
                    CrackPressureSolver = ConvertPressure(CrackPressure, CrackPressureUnits, "psid", -1)
                End If
                If UnitsExist(OverPressureUnits) Then
                    OverpressureSolver = ConvertPressure(OverPressure, OverPressureUnits, "psid", -1)
                End If
                If UnitsExist(BlowdownPressureUnits) Then
                    BlowdownPressureSolver = ConvertPressure(BlowdownPressure, BlowdownPressureUnits, "psid", -1)
                End If
            Case Else
                'bad data.
        End Select

        ' The flow area must be refreshed before it is copied, since OrificeFlowAreaSqFt comes
        ' from UpdateOrificeFlowArea.
        DPValve = 0
        UpdateOrificeFlowArea()
        FlowAreaSolver = OrificeFlowAreaSqFt
        SetSolverLossValue(LossValueUser)
        ' Curves are built only for LossType 5 (Cv) or 8 (Kv). Kv values are converted with
        ' Kv_To_Cv, so both datasets always hold Cv.
        If (LossType = 5) Or (LossType = 8) Then 'user kv curve or cv curve
            RawDataSetCv.ClearAllXYData()
            ' A positive index means the parent's RawDataFileName was found in the raw data
            ' manager.
            RawDataSetIndex = COMPDATA.RawDataManager.GetDataSetIndex(JctObj(ParentJctIndex).RawDataFileName)
            MaxCv = 0
            MaxFlow = 0
            LastCv = 0
            InternalBalancedRelaxation = 1
            LastCVSolver = 0
            ' A single Cv value leaves RawDataSetCv empty except for its X units, and MaxCv is
            ' that value.
            If VariableDataType = 0 Then 'enter as Cv 
                MaxCv = LossValue(diaChangeEnum.diaInput)
                If LossType = 8 Then
                    MaxCv = Kv_To_Cv(MaxCv)
                End If
                If Balanced Then
                    RawDataSetCv.XUnits = "psia"
                Else
                    RawDataSetCv.XUnits = "psid"
                End If
            ElseIf RawDataSetIndex > 0 Then 'must have chosen from the database
                ' Head data becomes a pressure with the fluid density (lbm/ft3), taken as
                ' VariableCvKvOK takes it.
                If (SystemData.VariableProperties = eVariableSubstanceProperty.vspConstantDensity Or SystemData.ConstantDensity) And UnitsExist(SystemData.DensityUnits) Then
                    FlowSP = SystemData.Density * Convert_To_lbm_ft3(SystemData.DensityUnits)
                ElseIf UnitsExist(PipeObj(JctObj(ParentJctIndex).PipeIndex(1)).FluidDensityUnits) Then
                    FlowSP = PipeObj(JctObj(ParentJctIndex).PipeIndex(1)).FluidDensity * Convert_To_lbm_ft3(PipeObj(JctObj(ParentJctIndex).PipeIndex(1)).FluidDensityUnits)
                ElseIf UnitsExist(SystemData.DensityUnits) Then
                    FlowSP = SystemData.Density * Convert_To_lbm_ft3(SystemData.DensityUnits)
                End If
                RawDataSetCv.ResetNumYGroups(1)
                With COMPDATA.RawDataManager.Item(RawDataSetIndex)
                    ' The database dataset's own XUnits is overwritten with PressureUnits before
                    ' its points are read.
                    .XUnits = PressureUnits
                    For arrayIndex = 1 To .NumDataPoints
                        yValue = .YValue(arrayIndex, 1)
                        If LossType = 8 Then
                            yValue = Kv_To_Cv(yValue)
                        End If
                        ' Balanced valves store absolute psia through ConvertPressure, while
                        ' others store a difference scaled by Convert_To_psid. Head points are
                        ' feet times density times the constant; for example, 10 ft at 62.375
                        ' gives 10*62.375*0.0069444 ≈ 4.33.
                        If PressureType = 1 Then 'pressure loss
                            If Balanced Then
                                xValue = ConvertPressure(.XValue(arrayIndex), .XUnits, "psia", -1)
                            Else
                                xValue = .XValue(arrayIndex) * Convert_To_psid(.XUnits)
                            End If
                        ElseIf PressureType = 0 Then 'head loss
                            xValue = .XValue(arrayIndex) * Convert_To_Feet(.XUnits) * FlowSP * 0.0069444438888889
                        Else
                            'bad data;
                        End If
                        RawDataSetCv.AddXYData(xValue, yValue, 1, 0, False)
                        MaxFlow = Maximum(MaxFlow, velocity)
                        ' MaxCv ends as the largest Cv among all points.
                        MaxCv = Maximum(MaxCv, yValue)
                    Next
                    If Balanced Then
                        RawDataSetCv.XUnits = "psia"
                    Else
                        RawDataSetCv.XUnits = "psid"
                    End If
                    RawDataSetCv.YUnits(1) = "None"
                    ' Runs only after X and Y units are set, since it converts using those units.
                    RawDataSetCv.SetupArraysInSolverUnits(-1, -1, -1)
                End With
            End If

            RawDataSetCvXt.ClearAllXYData()
            ' Any nonzero point count counts as True. The user table is rebuilt with its X column
            ' converted from Kv to Cv when LossType is 8, and its Y column copied unchanged.
            If UserCvKv_XtInfo.NumDataPoints Then
                With RawDataSetCvXt
                    .ResetNumYGroups(1)
                    .XUnits = "None"
                    .YUnits(1) = "None"
                    For arrayIndex = 1 To UserCvKv_XtInfo.NumDataPoints
                        xValue = UserCvKv_XtInfo.XValue(arrayIndex)
                        If LossType = 8 Then xValue = Kv_To_Cv(xValue)
                        yValue = UserCvKv_XtInfo.YValue(arrayIndex, 1)
                        RawDataSetCvXt.AddXYData(xValue, yValue, 1, 0, False)
                    Next
                    .SetupArraysInSolverUnits(-1, -1, -1)
                End With
            End If
        End If

    End Sub
    Public Sub TransientUpdate() 'no IODef'n but from iobase

    End Sub

    ''' <summary>
    ''' Empties the list but leaves a two-slot array (0 to 1).
    ''' </summary>
    Public Sub ClearAllJctTypeMDParams()
        If EXE_Mode Then On Error Resume Next
        mvarNumMDParameters = 0
        ReDim mvarMDParameters(1)
    End Sub


    ''' <summary>
    ''' Maps stored parameter IDs 109-113 to 110,118,119,120,121, which are BaseArea, PctValues,
    ''' TransientSpecialCondition, OpenTransientData and CloseTransientData here; all other IDs pass
    ''' through.
    ''' </summary>
    Public Function ConvertI4MDParam(ByVal OldI4Param As Integer) As Integer
        Select Case OldI4Param
            Case 109 : Return 110
            Case 110 : Return 118
            Case 111 : Return 119
            Case 112 : Return 120
            Case 113 : Return 121
            Case Else : Return OldI4Param
        End Select
    End Function

    ''' <summary>
    ''' PercentCv is ByRef, so the clamp to 0..100 also changes the caller's variable. The first
    ''' rate row with ToRatePercent ≤ PercentCv ≤ FromRatePercent wins. For example, 60 with rows
    ''' (100→60) and (60→20) matches the first row. With no match, or with OpeningOrClosing not 0 or
    ''' 1, the result is 0. A LossType other than 5 or 8 also returns 0.
    ''' </summary>
    Public Function GetMaxReliefValveRate(ByRef Jct As Integer, ByRef OpeningOrClosing As Integer, ByRef PercentCv As Single) As Single
        Dim index As Integer
        Dim rate As Single
        Dim RelValve As CJctReliefValve

        If PercentCv > 100 Then PercentCv = 100
        If PercentCv < 0 Then PercentCv = 0

        RelValve = JctObj(Jct).JReliefValve

        GetMaxReliefValveRate = 0
        Select Case OpeningOrClosing
            Case 0 'closing 
                For index = 1 To RelValve.NumberofRateDataPoints
                    If PercentCv <= RelValve.FromRatePercent(index) And PercentCv >= RelValve.ToRatePercent(index) Then
                        rate = RelValve.MaxUserClosingRate(index)
                        Exit For
                    End If
                Next
                Select Case RelValve.LossType
                    Case 5 'user input values are as Cv
                        GetMaxReliefValveRate = rate
                    Case 8 'user input values as Kv
                        GetMaxReliefValveRate = Kv_To_Cv(rate)
                    Case Else
                        'bad data
                End Select
            Case 1 'opening 
                For index = 1 To RelValve.NumberofRateDataPoints
                    If PercentCv <= RelValve.FromRatePercent(index) And PercentCv >= RelValve.ToRatePercent(index) Then
                        rate = RelValve.MaxUserOpeningRate(index)
                        Exit For
                    End If
                Next
                Select Case RelValve.LossType
                    Case 5 'user input values are as Cv
                        GetMaxReliefValveRate = rate
                    Case 8 'user input values as Kv
                        GetMaxReliefValveRate = Kv_To_Cv(rate)
                End Select
        End Select
        RelValve = Nothing

    End Function

    ''' <summary>
    ''' Releases the parameter store and both curve datasets created at initialization.
    ''' </summary>
    Private Sub Class_Terminate_Renamed()
        mvarMDStore = Nothing
        RawDataSetCv = Nothing
        RawDataSetCvXt = Nothing
    End Sub

End Class 'CJctReliefValve
