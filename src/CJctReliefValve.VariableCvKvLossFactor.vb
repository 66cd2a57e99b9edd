' Validates and derives the data that drives a relief valve's loss model: variable Cv/Kv tables,
' diameter-based multiplier tables, and user parameter changes. VariableCvKvOK checks a variable
' Cv or Kv table against the blowdown pressure, overpressure and units, and reports the first
' problem found through msg. AddLossMultiplier_Arrow fills an eight-column table keyed by
' diameter. The Get...MultiplierFromDiameter functions read that table back by interpolation.
' UpdateLossFactor runs those lookups for the current area ratio, then sets the solver values
' ZetaSum, FP, XtSolver and XtpSolver. ChangeJctSpecificParams applies one change at a time and
' returns a ChangeObjErrorEnum code instead of raising.
Option Strict Off
Option Explicit On
Partial Friend Class CJctReliefValve

    ' for ARROW dynamic valve data
    ' for constraint position tracking

    ' End of ARROW

    Public Sub SetLoadFlagForObj(ByRef LoadFlagValue As Integer)
        LoadFlag = LoadFlagValue
    End Sub

    Public ReadOnly Property CdAMultiplier() As Single
        Get
            ' The stored multiplier is used only when automated sizing is in use and the value is
            ' positive; every other case yields 1, so callers can multiply by it without checking.
            ' For example, a stored 0 or -1 gives 1, and a stored 1.2 gives 1.2 only under
            ' automated sizing.
            If IsAutomatedSizingUsedAny() = True Then
                If mvarCdAMultiplierValue > 0 Then
                    CdAMultiplier = mvarCdAMultiplierValue
                Else
                    CdAMultiplier = 1
                End If
            Else
                CdAMultiplier = 1
            End If
        End Get

    End Property

    Public Property IDMultiplier() As Single
        Get
            ' Same rule as CdAMultiplier: mvarIDMultiplierValue is returned only under automated
            ' sizing and when it is positive, otherwise 1.
            If IsAutomatedSizingUsedAny() = True Then
                If mvarIDMultiplierValue > 0 Then
                    IDMultiplier = mvarIDMultiplierValue
                Else
                    IDMultiplier = 1
                End If
            Else
                IDMultiplier = 1
            End If
        End Get
        Set(ByVal Value As Single)

        End Set
    End Property

    ''' <summary>
    ''' Returns True only when every check passes; on failure msg holds the reason. LossType 5 is
    ''' checked as Cv and 8 as Kv, and any other loss type returns False with msg left untouched.
    ''' </summary>
    Public Function VariableCvKvOK(ByRef Parent As CJctCommon, ByRef msg As String) As Boolean

        Dim localError As Boolean
        Dim NumPointsAboveZero As Integer
        Dim CvIndex As Integer
        Dim key As String
        Dim P0 As Single
        Dim P1 As Single
        Dim PSetLocal As Single
        Dim PMaxLocal As Single
        Dim INDEX3 As Integer
        Dim NumCvPoints As Integer
        Dim DHmax As Single
        Dim PipeIndex As Integer
        Dim INDEX1 As Integer

        localError = False
        If LossType = 5 Then
            key = "Cv"
        ElseIf LossType = 8 Then
            key = "Kv"
        Else
            VariableCvKvOK = False
            Exit Function
        End If

        CvIndex = RawDataManager.GetDataSetIndex(Parent.RawDataFileName)

        ' No result is assigned on this path, so the function returns the Boolean default, False.
        If CvIndex = 0 Then
            msg = "Variable " & key & " data not entered."
            Exit Function
        End If

        ' Under remote sensing a cracking pressure is not required, and the unit check near the
        ' end compares the overpressure units instead.
        If (UnitsExist(CrackPressureUnits) = False And UseRemoteSensing = False) Then
            msg = "Cracking pressure not entered."
            VariableCvKvOK = False
            Exit Function
        End If

        NumCvPoints = RawDataManager.Item(CvIndex).NumDataPoints

        If NumCvPoints = 0 Then
            msg = "Variable " & key & " data not entered."
            VariableCvKvOK = False
            Exit Function
        End If

        'Check relationship between max Cv and IDRatio
        DHmax = -1
        ' DHmax is a density in lbm/ft3, and -1 means unknown. It comes from the system density
        ' when density is constant; otherwise from the first pipe's fluid density, falling back to
        ' the system density. It is needed only when one pressure set is a differential and must
        ' be converted to head.
        If ((SystemData.VariableProperties = eVariableSubstanceProperty.vspConstantDensity) Or _
        (SystemData.ConstantDensity)) And _
        UnitsExist(SystemData.DensityUnits) Then
            DHmax = SystemData.Density * Convert_To_lbm_ft3(SystemData.DensityUnits)
        ElseIf Parent.NumberOfPipes > 0 Then
            PipeIndex = Parent.PipeIndex(1)
            If PipeIndex > 0 Then
                If UnitsExist(PipeObj(PipeIndex).FluidDensityUnits) Then
                    DHmax = PipeObj(PipeIndex).FluidDensity * _
                        Convert_To_lbm_ft3(PipeObj(PipeIndex).FluidDensityUnits)
                End If
            End If
            If DHmax < 0 And UnitsExist(SystemData.DensityUnits) Then
                DHmax = SystemData.Density * Convert_To_lbm_ft3(SystemData.DensityUnits)
            End If
        End If

        ' INDEX1 keeps the cracking-pressure type so that later it can be compared numerically
        ' with PressureType, which belongs to a different enumeration.
        INDEX1 = CrackPressureType
        Select Case CrackPressureType
            Case eVariableValveCrackingPressType.pvCrackingPressure
                ' In this case the blowdown and overpressure are taken as heads in feet. In the
                ' other case they are psia for a balanced valve and psid otherwise.
                P0 = BlowdownPressure * Convert_To_Feet(BlowdownPressureUnits)
                P1 = OverPressure * Convert_To_Feet(OverPressureUnits)
            Case eVariableValveCrackingPressType.pvBlowdownOverpressure
                If Balanced Then
                    P0 = ConvertPressure(BlowdownPressure, _
                        BlowdownPressureUnits, "psia", -1)
                    P1 = ConvertPressure(OverPressure, _
                        OverPressureUnits, "psia", -1)
                Else
                    P0 = ConvertPressure(BlowdownPressure, _
                        BlowdownPressureUnits, "psid", -1)
                    P1 = ConvertPressure(OverPressure, _
                        OverPressureUnits, "psid", -1)
                End If
        End Select

        'First check that first Cv point is 0
        If RawDataManager.Item(CvIndex).YValue(1, 1) <> 0 Then
            msg = "First " & key & " data point must be zero, but is set to: " & _
            ToSTR(RawDataManager.Item(CvIndex).YValue(1, 1))
            VariableCvKvOK = False
            Exit Function
        End If

        'get index for first point above zero
        NumPointsAboveZero = -1
        For INDEX3 = 1 To RawDataManager(CvIndex).NumDataPoints
            If RawDataManager.Item(CvIndex).YValue(INDEX3, 1) > 0 Then
                NumPointsAboveZero = INDEX3 - 1
                Exit For
            End If
        Next INDEX3
        If NumPointsAboveZero < 0 Then
            msg = "No positive " & key & " data."
            VariableCvKvOK = False
            Exit Function
        End If

        Select Case PressureType
            Case eVariableValveRawDataPressType.rawdataFluidPressure
                With RawDataManager.Item(CvIndex)
                    ' The set pressure is taken at the last zero point and the maximum pressure at
                    ' the last point of the table. Both are converted to feet or to psid to match
                    ' the form used for P0 and P1.
                    PSetLocal = .XValue(NumPointsAboveZero) * Convert_To_Feet(PressureUnits)
                    PMaxLocal = .XValue(NumCvPoints) * Convert_To_Feet(PressureUnits)
                End With
            Case eVariableValveRawDataPressType.rawdataPressDiff
                With RawDataManager.Item(CvIndex)
                    PSetLocal = ConvertPressure(.XValue(NumPointsAboveZero), _
                    PressureUnits, "psid", -1)
                    PMaxLocal = ConvertPressure(.XValue(NumCvPoints), _
                    PressureUnits, "psid", -1)
                End With
        End Select

        'If pressure types are differentials Then convert to feet
        If INDEX1 <> PressureType Then
            If DHmax < 0 Then
                msg = "The blowdown pressure and overpressure difference and " & key & _
                " vs. DH are not consistent."
                VariableCvKvOK = False
                Exit Function
            ElseIf INDEX1 = eVariableValveCrackingPressType.pvBlowdownOverpressure Then
                P0 = P0 / DHmax / 0.0069444438888889
                P1 = P1 / DHmax / 0.0069444438888889
            ElseIf PressureType = eVariableValveCrackingPressType.pvBlowdownOverpressure Then
                PSetLocal = PSetLocal / DHmax / 0.0069444438888889
                PMaxLocal = PMaxLocal / DHmax / 0.0069444438888889
            End If
        End If

        localError = True
        'INEQUALITY: accurate to .1%

        'Added 999 inequality 11/26/96
        '. to be consistent with improved accuracy for Blowdown
        'and Overpressure data
        If Not (NearRealNumbers(P0, PSetLocal, 0.999)) Then
            localError = False
            If Balanced Then
                msg = "Inconsistent data."
                msg = msg & " Blowdown pressure= " & ToSTR(BlowdownPressure) & _
                " " & BlowdownPressureUnits & "."
                msg = msg & " Pressure at " & key & "= 0 is " & _
                ToSTR(RawDataManager.Item(CvIndex).XValue(NumPointsAboveZero)) & _
                " " & PressureUnits & "."
                msg = msg & " These values must be equal."
            Else
                msg = "Inconsistent data."
                msg = msg & " Blowdown pressure difference= " & ToSTR(BlowdownPressure) & _
                " " & BlowdownPressureUnits & "."
                msg = msg & " Pressure difference at " & key & "= 0 is " & _
                ToSTR(RawDataManager.Item(CvIndex).XValue(NumPointsAboveZero)) & _
                " " & PressureUnits & "."
                msg = msg & " These values must be equal."
            End If
            VariableCvKvOK = localError
            Exit Function
        End If

        ' * overpressure compare
        'INEQUALITY: accurate to .1%

        If Not (NearRealNumbers(P1, PMaxLocal, 0.999)) Then
            localError = False
            If Balanced Then
                msg = "Inconsistent data."
                msg = msg & " Overpressure= " & ToSTR(OverPressure) & _
                " " & OverPressureUnits & "."
                msg = msg & " Pressure at Max " & key & " is " & _
                ToSTR(RawDataManager.Item(CvIndex).XValue(NumCvPoints)) & _
                " " & PressureUnits & "."
                msg = msg & " These values must be equal."
            Else
                msg = "Inconsistent data."
                msg = msg & " Overpressure difference= " & ToSTR(OverPressure) & _
                " " & OverPressureUnits & "."
                msg = msg & " Pressure difference at Max " & key & " is " & _
                ToSTR(RawDataManager.Item(CvIndex).XValue(NumCvPoints)) & _
                " " & PressureUnits & "."
                msg = msg & " These values must be equal."
            End If
            VariableCvKvOK = localError
            Exit Function
        End If

        'If units families not consistent then error
        If ((UseRemoteSensing = False And _
        GetUnitFamilyIndexFromUnitName(CrackPressureUnits) = _
        GetUnitFamilyIndexFromUnitName(PressureUnits)) Or _
        (UseRemoteSensing = True And _
        GetUnitFamilyIndexFromUnitName(OverPressureUnits) = _
        GetUnitFamilyIndexFromUnitName(PressureUnits))) Then
            localError = True
        Else
            localError = False
            msg = "Inconsistent data."
            msg = msg & " Set pressure units and variable loss data units are inconsistent."
            msg = msg & " These units must be in the same unit families (i.e. pressure units, or differential pressure units)"
        End If

        VariableCvKvOK = localError

    End Function

    ''' <summary>
    ''' Each branch reads the current value, passes it with ChangeCode and the new value to a
    ''' Change...Value helper, and stores the value left in the old-value variable only if the
    ''' helper reports chngerrNone and the value passes that branch's range check. A parameter the
    ''' valve type or loss type does not support gives chngerrParamConflict. An unknown parameter ID
    ''' gives chngerrInvalidParamID.
    ''' </summary>
    Public Function ChangeJctSpecificParams( _
    ByRef PrameterID As ChangeParamsEnum, _
    ByRef ChangeCode As ChangeCodeEnum, _
    ByRef NewSingleParam As Single, _
    ByRef NewIntParam As Integer, _
    ByRef NewStringParam As String) As ChangeObjErrorEnum

        Dim TempValue As Single
        Dim OldSingleValue As Single
        Dim OldIntValue As Integer

        ' In EXE_Mode, run-time errors are skipped so that the function always returns a code; the
        ' default result is set first so that a skipped error still leaves a defined value.
        If EXE_Mode Then On Error Resume Next
        ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone

        Select Case PrameterID
            Case ChangeParamsEnum.prmPipeSpecialCond
                ' This branch only sets the result code; no field of the valve is assigned here.
                Select Case NewIntParam
                    Case 0, 2, 5
                        'allowed values
                        ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone
                    Case Else
                        ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                End Select

            Case ChangeParamsEnum.prmPipeOptLevel
                ' An OptimizeFlag of -1 rejects any change, and otherwise only the levels 0, 2 and
                ' 3 are stored.
                If OptimizeFlag <> -1 Then
                    OldIntValue = OptimizeFlag
                    Call ChangeIntegerValue(ChangeCode, NewIntParam, OldIntValue, ChangeJctSpecificParams)
                    If ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone Then
                        Select Case OldIntValue
                            Case 0, 2, 3
                                'values O.K.
                                OptimizeFlag = OldIntValue
                            Case Else
                                ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                        End Select

                    End If
                Else
                    ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                End If

            Case ChangeParamsEnum.prmJctReliefVlvLossValue
                Select Case LossType
                    Case 0, 1, 7 'Const Cv, Crane, Kv
                        OldSingleValue = LossValueUser
                        Call ChangeSingleValue(ChangeCode, NewSingleParam, OldSingleValue, ChangeJctSpecificParams)
                        If ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone Then
                            ' Only positive loss values are stored, except that 0 is accepted for
                            ' loss type 1.
                            If OldSingleValue > 0 Then
                                LossValueUser = OldSingleValue
                            ElseIf OldSingleValue = 0 And LossType = 1 Then
                                'allowed only for CRANE
                                LossValueUser = OldSingleValue
                            Else
                                ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                            End If
                        End If
                    Case Else
                        ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamConflict
                End Select
            Case ChangeParamsEnum.prmJctReliefVlvCrackPres
                ' The cracking pressure applies only to valve types 1 and 2. A zero or negative
                ' entry is still accepted if converting it to psia gives a positive value, so a
                ' gauge or differential entry can be below zero while its absolute pressure stays
                ' positive.
                If ValveType = 1 Or ValveType = 2 Then
                    OldSingleValue = CrackPressure
                    Call ChangeSingleValue(ChangeCode, NewSingleParam, OldSingleValue, ChangeJctSpecificParams)
                    If ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone Then
                        If OldSingleValue > 0 Then
                            CrackPressure = OldSingleValue
                        Else
                            TempValue = ConvertPressure(OldSingleValue, CrackPressureUnits, "psia", -1)
                            If TempValue > 0 Then
                                CrackPressure = OldSingleValue
                            Else
                                ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                            End If
                        End If
                    End If
                Else
                    ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamConflict
                End If

            Case ChangeParamsEnum.prmJctReliefVlvBackPres
                ' The back pressure is accepted only for valve type 2, with the same
                ' positive-absolute-pressure rule as the cracking pressure.
                If ValveType = 2 Then
                    OldSingleValue = BackPressure
                    Call ChangeSingleValue(ChangeCode, NewSingleParam, OldSingleValue, ChangeJctSpecificParams)
                    If ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone Then
                        If OldSingleValue > 0 Then
                            BackPressure = OldSingleValue
                        Else
                            TempValue = ConvertPressure(OldSingleValue, BackPressureUnits, "psia", -1)
                            If TempValue > 0 Then
                                BackPressure = OldSingleValue
                            Else
                                ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                            End If
                        End If
                    End If
                Else
                    ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamConflict
                End If

            Case Else
                ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrInvalidParamID
        End Select

    End Function
    Public Function RemoveNonCustomData(ByRef InString As String) As String

        If EXE_Mode Then On Error Resume Next
        ' The input string is returned unchanged.
        RemoveNonCustomData = InString

    End Function
    Public Sub AddConstraint(ByRef Name As String)
        If EXE_Mode Then On Error Resume Next
        ' Null or empty names are ignored. A name made only of spaces is still added, and it is
        ' stored as an empty string after Trim.
        If String.IsNullOrEmpty(Name) Then Exit Sub

        'resize array
        mvarNumConstraints = mvarNumConstraints + 1
        ' The array's upper bound equals the count, so names occupy slots 1 to mvarNumConstraints
        ' and slot 0 is never filled.
        ReDim Preserve mvarConstraintName(mvarNumConstraints)
        mvarConstraintName(mvarNumConstraints) = Name.Trim
    End Sub
    Public Sub AddTransientData(ByRef Index As Integer, ByRef Time As Single, ByRef Trans As Single)

        If EXE_Mode Then On Error Resume Next


        Dim Cnt As Integer

        With mvarTransientData(Index)
            ' Adds one time/value pair to column 1 of the transient data set at Index. The -2
            ' argument to AddXYData is the same one AddLossMultiplier_Arrow uses to start a new
            ' row.
            Cnt = .AddXYData(Time, Trans, 1, -2, False)
        End With
    End Sub
    Public Sub AddLossMultiplier_Arrow(Diam As Single, _
                                       Multiplier As Single, _
                                       LossActual As Single, _
                                       CdAMultiplier As Single, _
                                       CdAActual As Single, _
        Optional FLMultiplier As Single = 1, _
        Optional FLActual As Single = 1, _
        Optional IDMultiplier As Single = 1, _
        Optional IDActual As Single = 0)

        If EXE_Mode Then On Error Resume Next


        Dim Cnt As Integer
        Dim AddResult As Integer

        ' The first call with -2 starts a row and returns its index in Cnt. The later calls pass
        ' Cnt, so all eight values share one row keyed by Diam. Column layout: 1 loss multiplier,
        ' 2 loss actual, 3 CdA multiplier, 4 CdA actual, 5 FL multiplier, 6 FL actual, 7 ID
        ' multiplier, 8 ID actual. The Get...FromDiameter functions read columns 3, 5 and 7.
        With mvarLossMultipliers
            Cnt = .AddXYData(Diam, Multiplier, 1, -2, False)
            AddResult = .AddXYData(Diam, LossActual, 2, Cnt, False)
            AddResult = .AddXYData(Diam, CdAMultiplier, 3, Cnt, False)
            AddResult = .AddXYData(Diam, CdAActual, 4, Cnt, False)
            AddResult = .AddXYData(Diam, FLMultiplier, 5, Cnt, False)

            AddResult = .AddXYData(Diam, FLActual, 6, Cnt, False)
            AddResult = .AddXYData(Diam, IDMultiplier, 7, Cnt, False)
            AddResult = .AddXYData(Diam, IDActual, 8, Cnt, False)

        End With

    End Sub
    Public Sub UpdateLossFactor(Optional ByRef diaChangeType As diaChangeEnum = diaChangeEnum.[diaInput], _
        Optional ByRef CvXtVariable As Boolean = False)
        Dim pipe1Index As Integer
        Dim pipe2Index As Integer
        Dim InletPipeID As Single
        Dim OutletPipeID As Single
        Dim PipeIndexUp As Integer
        Dim PipeIndexDown As Integer

        'initialize solver loss values
        ZetaSum = 0
        FP = 1.0#

        Dim JctIndex As Integer = Math.Abs(ParentJctIndex)

        ' Without a base area, no multiplier or solver value is updated.
        If mvarBaseAreaSqFt > 0 Then
            'calculate NEW diameter with current area ratio
            Dim AreaRatio As Single
            Dim tempd As Single
            With JctObj(JctIndex)
                AreaRatio = .BaseAreaRatio()
                ' tempd is the diameter of a circle whose area is the base area divided by the
                ' area ratio. For example, a base area of 0.7854 ft2 gives 1 ft at ratio 1 and 0.5
                ' ft at ratio 4.
                tempd = Math.Sqrt((4 * mvarBaseAreaSqFt) / AreaRatio / 3.1415927)
            End With

            'get multipliers and set areas
            mvarLossMultiplierValue = GetLossMultiplierFromDiameter(tempd)
            ' Each lookup can return 0 or a not-found flag. Any result of 0 or less is replaced by
            ' 1, so a diameter outside the table leaves the base values unscaled.
            If mvarLossMultiplierValue <= 0 Then mvarLossMultiplierValue = 1
            mvarCdAMultiplierValue = GetCdAMultiplierFromDiameter(tempd)
            If mvarCdAMultiplierValue <= 0 Then mvarCdAMultiplierValue = 1
            ' The solver's CdA is the restricted area scaled by the CdA multiplier that was just
            ' found.
            GlobalMod.JctObj(JctIndex).CdASolverSet(RestrictedAreaSqFt * mvarCdAMultiplierValue)

            mvarFLMultiplierValue = GetFLMultiplierFromDiameter(tempd)
            If mvarFLMultiplierValue <= 0 Then mvarFLMultiplierValue = 1
            mvarIDMultiplierValue = GetIDMultiplierFromDiameter(tempd)
            If mvarIDMultiplierValue <= 0 Then mvarIDMultiplierValue = 1

        Else
            Exit Sub
        End If

        ' Only the Cv and Kv loss types continue past this point. Other loss types keep the
        ' multipliers and CdA set above but leave XtSolver and XtpSolver unchanged.
        Select Case Me.LossType
            Case eVariableValveLossType.vvlossTypeConstantCv, eVariableValveLossType.vvlossTypeVariableCv, _
                eVariableValveLossType.vvlossTypeConstantKv, eVariableValveLossType.vvlossTypeVariableKv

                If CvXtVariable Then
                    XtSolver = VariableXtValue * mvarCdAMultiplierValue
                Else
                    'This apply to InclCoef method and if the variable lossvalue is mvarnullvalue
                    ' but convergence panel is off
                    XtSolver = RestrictedArea * mvarCdAMultiplierValue
                End If

            Case Else
                Exit Sub
        End Select

        ' XtpSolver starts equal to XtSolver and stays that way on every later exit, unless the
        ' pipe-fitting correction below replaces it.
        XtpSolver = XtSolver

        If ValveType = eVariableValveType.vvTypeArrow_Bend_Pipe Then
            Exit Sub
        End If
        'check if mach plane and on element/diffuser, if so then return...
        Dim ZetaInlet As Single = 0.0#
        Dim ZetaInletExpan As Single = 0.0#
        Dim ZetaOutlet As Single = 0.0#
        Dim ZetaExpan As Single = 0.0#
        ' InletPipeID and OutletPipeID default to the throat ID, so any side without a connected
        ' pipe contributes zero loss to ZetaSum.
        If IDSolver > 0 Then
            'Throat ID
            InletPipeID = IDSolver
            OutletPipeID = IDSolver
            If JctObj(JctIndex).NumberOfPipes >= 1 Then
                pipe1Index = PipeIndexFromTag(JctObj(JctIndex).PipeNumber(1))
            End If
            If JctObj(JctIndex).NumberOfPipes = 2 Then
                pipe2Index = PipeIndexFromTag(JctObj(JctIndex).PipeNumber(2))
            End If
            ' With two pipes, the sign of pipe 1's OutputFlowPipe decides which pipe is upstream
            ' and which is downstream. With the cone type and one pipe, that pipe gives the inlet
            ' ID when its flow is non-negative, and the outlet ID otherwise.
            If Not ValveType = eVariableValveType.vvTypeArrow_Cone_Pipe And JctObj(JctIndex).NumberOfPipes = 2 Then
                'Get UpStream and Downstream pipe
                If PipeObj(pipe1Index).OutputFlowPipe >= 0.0# Then
                    PipeIndexUp = pipe1Index
                    PipeIndexDown = pipe2Index
                Else
                    PipeIndexDown = pipe1Index
                    PipeIndexUp = pipe2Index
                End If
                With PipeObj(PipeIndexUp)
                    If .OutputFlowPipe >= 0.0# Then
                        InletPipeID = .IDFeet(diaChangeEnum.diaSolverReduced)
                        If PipeIndexDown > 0 Then OutletPipeID = PipeObj(PipeIndexDown).IDFeet(diaChangeEnum.diaSolverReduced)
                    Else
                        OutletPipeID = .IDFeet(diaChangeEnum.diaSolverReduced)
                        If PipeIndexDown > 0 Then InletPipeID = PipeObj(PipeIndexDown).IDFeet(diaChangeEnum.diaSolverReduced)
                    End If
                End With
            ElseIf ValveType = eVariableValveType.vvTypeArrow_Cone_Pipe And JctObj(JctIndex).NumberOfPipes = 1 Then
                'Get UpStream and Downstream pipe
                If PipeObj(pipe1Index).OutputFlowPipe >= 0.0# Then
                    PipeIndexUp = pipe1Index
                Else
                    PipeIndexDown = pipe1Index
                End If
                With PipeObj(pipe1Index)
                    If .OutputFlowPipe >= 0.0# Then
                        InletPipeID = .IDFeet(diaChangeEnum.diaSolverReduced)
                    Else
                        OutletPipeID = .IDFeet(diaChangeEnum.diaSolverReduced)
                    End If
                End With
            End If


            'Get the coeff.

            ZetaInlet = 0.5 * ((1.0# - (IDSolver / InletPipeID) ^ 2) ^ 2)
            ZetaExpan = 1.0# - (IDSolver / InletPipeID) ^ 4
            ZetaInletExpan = (1.0# - (IDSolver / OutletPipeID) ^ 2) ^ 2
            ZetaOutlet = 1.0# - (IDSolver / OutletPipeID) ^ 4

            ZetaSum = ZetaInlet + ZetaInletExpan + ZetaExpan - ZetaOutlet
            FP = 1
            If ZetaSum > 0 Then
                ' Calculate Fp and XtSolver and Cv solver for pipe
                Dim kv As Single = 890 'kinematic viscosity
                Dim NRe As Single
                Dim XtSolverUpdate As Single = 1000 'To set Xt solver to a constant value
                Dim Cv As Single

                ' The Cv comes either from the variable Cv value or from the user loss value times
                ' the loss multiplier. A constant Kv is converted to Cv so that the same formula
                ' serves both.
                If CvXtVariable Then
                    Cv = VariableCvValue
                Else
                    Cv = LossValueUser * mvarLossMultiplierValue
                End If

                If Me.LossType = eVariableValveLossType.vvlossTypeConstantKv Then
                    Cv = UNITS.Kv_To_Cv(Cv)
                End If

                NRe = (IDSolver / 0.08333333)
                ' FP = 1/sqrt(1 + ZetaSum/890 * (Cv/NRe^2)^2), where NRe is IDSolver divided by
                ' 0.08333333. FP is therefore at most 1, and it falls as Cv grows relative to the
                ' throat size.
                FP = 1 / ((1.0# + ZetaSum / kv * (Cv / (NRe ^ 2)) ^ 2) ^ 0.5)

                'Once cv is known from solver which corresponds to total cv to generate 
                'xtp is no longer valid

                XtpSolver = XtSolver / FP ^ 2 / (1.0# + XtSolver * (ZetaInlet + ZetaExpan) / XtSolverUpdate * (Cv / (NRe ^ 2)) ^ 2)

            Else
                Exit Sub
            End If

        Else
            Exit Sub
        End If     'IDSolver > 0

    End Sub
    ''' <summary>
    ''' The diameter in feet is scaled into the table's units by lossMultDiamUnitFactor, and column
    ''' 7 is interpolated. A result below the first-data-point flag is returned as the not-found
    ''' flag. Any other negative result becomes 0, and all other results pass through.
    ''' UpdateLossFactor treats both 0 and the flag as "use 1".
    ''' </summary>
    Public Function GetIDMultiplierFromDiameter(ByVal LocalDiamFt As Single) As Single
        If EXE_Mode Then On Error Resume Next
        'Returns the multiplier by linear search/interpolate thru data
        ' lossMultdiamunitfactor holds the factor to convert ft to yourunits
        Dim varX As Single = lossMultDiamUnitFactor * LocalDiamFt

        Dim varY As Single = mvarLossMultipliers.GetInterpolatedValue(varX, eVarSetColumns.Column7, _
                True, False, 0)
        If varY < COMMON.GetSpecialOutputFlags(eSpecialOutputReturnType.FirstDataPointFlag, True) Then
            GetIDMultiplierFromDiameter = COMMON.GetSpecialOutputFlags( _
                    eSpecialOutputReturnType.NotFound, False)
        ElseIf varY < 0 Then
            GetIDMultiplierFromDiameter = 0
        Else
            GetIDMultiplierFromDiameter = varY
        End If

    End Function

    ''' <summary>
    ''' Same lookup as GetIDMultiplierFromDiameter, applied to column 5 (the FL multiplier).
    ''' </summary>
    Public Function GetFLMultiplierFromDiameter(ByVal LocalDiamFt As Single) As Single

        If EXE_Mode Then On Error Resume Next

        'Returns the multiplier by linear search/interpolate thru data
        ' lossMultdiamunitfactor holds the factor to convert ft to yourunits

        Dim varX As Single
        Dim varY As Single

        varX = lossMultDiamUnitFactor * LocalDiamFt
        varY = mvarLossMultipliers.GetInterpolatedValue(varX, eVarSetColumns.Column5, True, False, 0)
        If varY < COMMON.GetSpecialOutputFlags(eSpecialOutputReturnType.FirstDataPointFlag, True) Then
            GetFLMultiplierFromDiameter = COMMON.GetSpecialOutputFlags(eSpecialOutputReturnType.NotFound, False)
        ElseIf varY < 0 Then
            GetFLMultiplierFromDiameter = 0
        Else
            GetFLMultiplierFromDiameter = varY
        End If

    End Function
    ''' <summary>
    ''' Same lookup applied to column 3 (the CdA multiplier). Its result feeds the solver CdA in
    ''' UpdateLossFactor.
    ''' </summary>
    Public Function GetCdAMultiplierFromDiameter(ByVal LocalDiamFt As Single) As Single

        If EXE_Mode Then On Error Resume Next

        'Returns the multiplier by linear search/interpolate thru data
        ' lossMultdiamunitfactor holds the factor to convert ft to yourunits

        Dim varX As Single
        Dim varY As Single

        varX = lossMultDiamUnitFactor * LocalDiamFt
        varY = mvarLossMultipliers.GetInterpolatedValue(varX, eVarSetColumns.Column3, True, False, 0)
        If varY < COMMON.GetSpecialOutputFlags(eSpecialOutputReturnType.FirstDataPointFlag, True) Then
            GetCdAMultiplierFromDiameter = COMMON.GetSpecialOutputFlags(eSpecialOutputReturnType.NotFound, False)
        ElseIf varY < 0 Then
            GetCdAMultiplierFromDiameter = 0
        Else
            GetCdAMultiplierFromDiameter = varY
        End If

    End Function
    Public Sub SetSolverLossValue(ByRef NewValue As Double)
        ' The value is stored only for the constant Cv, constant Kv and Crane loss types. For any
        ' other loss type, mvarSolverLossValue is left as it was.
        Select Case Me.LossType
            Case eVariableValveLossType.vvlossTypeConstantCv
                mvarSolverLossValue = NewValue
            Case eVariableValveLossType.vvlossTypeConstantKv
                mvarSolverLossValue = NewValue
            Case eVariableValveLossType.vvlossTypeCrane
                mvarSolverLossValue = NewValue

        End Select

    End Sub
    Public Sub SetupTransientData(Optional ByRef ClearMessagesFlag As Boolean = True)

    End Sub
#Region "TransientData"
    ''' <summary>
    ''' Reads or replaces the transient data set at Index in mvarTransientData. AddTransientData
    ''' appends points to the same entries.
    ''' </summary>
    Public Property TransientData(ByVal Index As Integer) As CRawDataSet
        Get
            TransientData = mvarTransientData(Index)
        End Get
        Set(ByVal Value As CRawDataSet)
            mvarTransientData(Index) = Value
        End Set
    End Property

#End Region
End Class
