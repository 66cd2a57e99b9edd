' Converts the pump junction's solver results into user units, evaluates motor, drive (VFD) and
' NPSHR curves, and rescales pump and turbine curve data for new speed and impeller size. Most
' methods read the class's solver fields and the pump configurations in mvarPumpConfig, numbered 1
' to NumConfigs. They also read the global junction and pipe tables through ParentJctIndex.
' getDensity is the shared density source: it reads the static density of the pipe in the parent
' junction's slot 1 (suction) and slot 2 (discharge). The raw-data adjusters and
' AdjustCurveFitsForPumpData apply the same affinity scaling: flow grows with speed times impeller
' ratio, head with its square and power with its cube. GetPowerEffValueAt combines
' CalcMotorEfficiency and CalcVFDEfficiency with the solved pump efficiency to give the summary
' efficiencies and powers.
Option Strict Off
Option Explicit On
Imports DevExpress.Utils
Imports System.Windows.Forms
Partial Friend Class CJctPump
	
	'GSC Data Classes

    '2.1.02 New

    '26.1

    '26.1 Solver Allowed Transient Data

    '26.1
    Public Function GetSolverValueInUserUnits(ByRef solverValueType As GlobalMod.solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ReturnUnits As String = "", Optional ByRef SolverValue As Single = 0.0!) As Single
        ' Keeps its default of 0 whenever no branch below assigns it, so such combinations return
        ' 0 with ReturnUnits empty and SolverValue unchanged.
        Dim ReturnValue As Single

        'Returns Control (obtaions the solvers solution) value in correct user units
        ReturnUnits = ""
        ' SolverValue is passed back ByRef in solver units, and the function result is the same
        ' quantity in ReturnUnits; the XTS branch is keyed on PumpType and ControlType, the GSC
        ' branch on GSCParameter.
        Select Case solverValueType


            Case GlobalMod.solverValueTypeEnum.solverValueTypeXTS
                ' With no transient defined, nothing is assigned, so the caller gets 0 and an
                ' empty unit string.
                If TransientExists = False Then
                ElseIf Me.PumpType = GlobalMod.PumpTypeEnum.PumpTypeRPM And ControlType = 0 Then
                    ' Speed control works on a fraction of reference speed, so multiplying by 100
                    ' reports it as a percentage, e.g. a SpeedSolver of 0.85 gives 85 Percent.
                    SolverValue = Me.SpeedSolver
                    ReturnValue = Me.SpeedSolver * 100.0!
                    ReturnUnits = "Percent"
                ElseIf Me.PumpType = GlobalMod.PumpTypeEnum.PumpTypeRPM And ControlType > 0 Then
                    ReturnUnits = ControlUnits
                    Select Case ControlType
                        Case 1
                            ' Volumetric control divides the solver flow by getDensity with the
                            ' default Location 0, which combines suction and discharge density;
                            ' e.g. a flow of 124.8 with a density of 62.4 gives 2 before
                            ' Convert_From_CFS is applied.
                            SolverValue = CSng(PumpFlowSolver / Me.getDensity)
                            ReturnValue = SolverValue * UNITS.Convert_From_CFS(ControlUnits)
                        Case 2
                            SolverValue = CSng(PumpFlowSolver)
                            ReturnValue = SolverValue * UNITS.Convert_from_lbm_s(ControlUnits)
                        Case 3
                            'Not implemented yet since
                            'RPMBuilder is obsolete
                        Case 4
                            SolverValue = CSng(DischargePressureSolver)
                            ' Ambient pressure is taken at JctElevation(2) for the discharge
                            ' pressure, while the suction case below uses JctElevation(1), so unit
                            ' conversions that depend on ambient pressure use the elevation of the
                            ' matching side.
                            Dim PAmbient As Single = GetPAmbientAt(GlobalMod.PressureAmbientLocationEnum.UseElevation, 0, 0, GlobalMod.JctObj(ParentJctIndex).JctElevation(2), 0)
                            ReturnValue = UNITS.ConvertPressure(SolverValue, "", ControlUnits, PAmbient)
                        Case 5
                        Case 6
                            SolverValue = CSng(SuctionPressureSolver)
                            Dim PAmbient As Single = GetPAmbientAt(GlobalMod.PressureAmbientLocationEnum.UseElevation, 0, 0, GlobalMod.JctObj(ParentJctIndex).JctElevation(1), 0)
                            ReturnValue = UNITS.ConvertPressure(SolverValue, "", ControlUnits, PAmbient)


                    End Select

                ElseIf Me.PumpType = GlobalMod.PumpTypeEnum.PumpTypeVFR Then
                    ' Uses the combined density from getDensity(0), whereas the GSC flow case
                    ' further down divides by the suction density getDensity(1).
                    SolverValue = CSng(PumpFlowSolver / Me.getDensity)
                    ReturnValue = SolverValue * UNITS.Convert_From_CFS(DesignFlowHeadUnits)
                    ReturnUnits = DesignFlowHeadUnits
                ElseIf Me.PumpType = GlobalMod.PumpTypeEnum.PumpTypeMFR Then
                    SolverValue = CSng(PumpFlowSolver)
                    ReturnValue = SolverValue * UNITS.Convert_from_lbm_s(DesignFlowHeadUnits)
                    ReturnUnits = DesignFlowHeadUnits
                ElseIf Me.PumpType = GlobalMod.PumpTypeEnum.PumpTypeDeltaH Then
                    SolverValue = CSng(HeadRiseSolver)
                    ReturnValue = SolverValue * UNITS.Convert_From_Feet(DesignFlowHeadUnits)
                    ReturnUnits = DesignFlowHeadUnits
                ElseIf Me.PumpType = GlobalMod.PumpTypeEnum.PumpTypeDeltaP Then
                    SolverValue = CSng(PressureRiseSolver)
                    ' Pressure rise is converted with a fixed -1 ambient argument instead of an
                    ' elevation-based ambient pressure, unlike the discharge and suction pressure
                    ' cases.
                    ReturnValue = UNITS.ConvertPressure(SolverValue, "", DesignFlowHeadUnits, -1.0!)
                    ReturnUnits = DesignFlowHeadUnits
                ElseIf Me.PumpType = GlobalMod.PumpTypeEnum.PumpTypeCompressor Then
                    SolverValue = CSng(PressureRiseSolver)
                End If

            ' GSC parameters: 0 is speed, 1 is flow, 2 is head rise, 5 is pressure rise and 4 is
            ' the compressor control variable chosen by ControlType; any other parameter leaves
            ' the result at 0.
            Case GlobalMod.solverValueTypeEnum.solverValueTypeGSC
                Select Case GSCParameter
                    Case 0
                        SolverValue = Me.SpeedSolver
                        ReturnValue = Me.SpeedSolver * 100.0!
                        ReturnUnits = "Percent"
                    Case 1
                        If Me.PumpType = GlobalMod.PumpTypeEnum.PumpTypeVFR Then
                            SolverValue = CSng(PumpFlowSolver / Me.getDensity(1))
                            ReturnValue = SolverValue * UNITS.Convert_From_CFS(DesignFlowHeadUnits)
                        ElseIf Me.PumpType = GlobalMod.PumpTypeEnum.PumpTypeMFR Then
                            SolverValue = CSng(PumpFlowSolver)
                            ReturnValue = SolverValue * UNITS.Convert_from_lbm_s(DesignFlowHeadUnits)
                        End If
                        ' Set even when PumpType is neither VFR nor MFR; in that case SolverValue
                        ' is untouched and the result stays 0.
                        ReturnUnits = DesignFlowHeadUnits
                    Case 2
                        SolverValue = CSng(HeadRiseSolver)
                        ReturnValue = SolverValue * UNITS.Convert_From_Feet(DesignFlowHeadUnits)
                        ReturnUnits = DesignFlowHeadUnits
                    Case 5
                        SolverValue = CSng(PressureRiseSolver)
                        ReturnValue = UNITS.ConvertPressure(SolverValue, "", DesignFlowHeadUnits, -1.0!)
                        ReturnUnits = DesignFlowHeadUnits
                    Case 4
                        'CompCtrl
                        ReturnUnits = ControlUnits
                        Select Case ControlType
                            Case 1
                                ' Volumetric control for this case reads the stored
                                ' CompressorControlFlowVol directly instead of dividing the mass
                                ' flow by density.
                                SolverValue = CompressorControlFlowVol
                                ReturnValue = SolverValue * UNITS.Convert_From_CFS(ControlUnits)
                            Case 2
                                SolverValue = CSng(PumpFlowSolver)
                                ReturnValue = SolverValue * UNITS.Convert_from_lbm_s(ControlUnits)
                            Case 4
                                SolverValue = CSng(DischargePressureSolver)
                                Dim PAmbient As Single = GetPAmbientAt(GlobalMod.PressureAmbientLocationEnum.UseElevation, 0, 0, GlobalMod.JctObj(ParentJctIndex).JctElevation(2), 0)
                                ReturnValue = UNITS.ConvertPressure(SolverValue, "", ControlUnits, PAmbient)
                            Case 6
                                SolverValue = CSng(SuctionPressureSolver)
                                Dim PAmbient As Single = GetPAmbientAt(GlobalMod.PressureAmbientLocationEnum.UseElevation, 0, 0, GlobalMod.JctObj(ParentJctIndex).JctElevation(1), 0)
                                ReturnValue = UNITS.ConvertPressure(SolverValue, "", ControlUnits, PAmbient)
                        End Select
                End Select
        End Select
        ' Assigning to the function name sets the value the function returns.
        GetSolverValueInUserUnits = ReturnValue
    End Function

    '4.1.00
    'Returns Calculated Motor Efficiency for Power , Btu/s consistent with GSCDataClassesMod.DoesControlLine
    Private Function CalcMotorEfficiency(ByRef PowerBtuPerSec As Double) As Double

        Dim MotorEff As Double
        Dim TempMotorEff As Double
        Dim LocalPower As Single
        ' Falls back to the value from COMMON.GetSpecialOutputFlags(3, False) when there is no
        ' motor efficiency curve or its X units are not recognized.
        If mvarMotorEfficiency Is Nothing OrElse Not CommonStrings.UnitsExist(MotorEfficiency.XUnits) Then
            MotorEff = COMMON.GetSpecialOutputFlags(3, False)
        Else
            With MotorEfficiency
                'Assume Power is in Btu/s
                LocalPower = CSng(PowerBtuPerSec * UNITS.GetConversionFactor(GlobalMod.UnitsGroupEnum.HPGroup, "Btu/s", .XUnits))
                TempMotorEff = .GetInterpolatedValue(LocalPower, 1, False, False, 0)
                ' Interpolated values above the GetSpecialOutputFlags(0, True) threshold are
                ' treated as percentages and divided by 100 (92 becomes 0.92); values not above it
                ' are returned unchanged.
                If TempMotorEff > COMMON.GetSpecialOutputFlags(0, True) Then
                    MotorEff = TempMotorEff / 100.0#
                Else
                    MotorEff = TempMotorEff
                End If
            End With
        End If
        Return MotorEff

    End Function

    '4.1.00
    Public Sub AddTransientData(ByRef Index As Integer, ByRef Time As Single, ByRef Trans As Single)
        '10.1.05
        'Server needs to add transient data, so make routine available to it
        'SERVER MESSAGES

        '5.2.14 Server may set TRANS_Transient to public access than pass transient data to the regression which adds it to the object (vs local to actual objects) 
        'THIS ROUTINE IS NOW A SHELL TO AddXYData called by either the Object or in ASSIGN FUNCTION depending upon source
        'Should not exist but am doing so to prevent copiling errors in GSCDataObjects.
        If EXE_Mode Then
            ' In EXE_Mode, runtime errors such as an Index outside mvarTransientData are skipped
            ' instead of raised.
            On Error Resume Next
        End If

        Dim AddResult As Integer
        ' Appends one (Time, Trans) point to the transient data set at Index; the status returned
        ' by AddXYData is stored but not inspected.
        With Me.mvarTransientData(Index)
            AddResult = .AddXYData(Time, Trans, 1, -2, False)
        End With

    End Sub

    '2.0.56
    '4.1.00
    Private Function CalcVFDEfficiency(ByRef PowerBtuPerSec As Double) As Double

        Dim VFDEff As Double
        Dim TempVFDEff As Double
        Dim LocalPower As Single
        ' Same logic as CalcMotorEfficiency, applied to the VFD efficiency curve: fall back when
        ' the curve or its units are missing, convert Btu/s to the curve's X units, interpolate,
        ' and divide values above the threshold by 100.
        If Me.mvarVFDEfficiency Is Nothing OrElse Not CommonStrings.UnitsExist(Me.VFDEfficiency.XUnits) Then
            VFDEff = COMMON.GetSpecialOutputFlags(3, False)
        Else
            With Me.VFDEfficiency
                'Assume Power is in Btu/s
                LocalPower = CSng(PowerBtuPerSec * UNITS.GetConversionFactor(GlobalMod.UnitsGroupEnum.HPGroup, "Btu/s", .XUnits))
                TempVFDEff = .GetInterpolatedValue(LocalPower, 1, False, False, 0)
                If TempVFDEff > COMMON.GetSpecialOutputFlags(0, True) Then
                    VFDEff = TempVFDEff / 100.0#
                Else
                    VFDEff = TempVFDEff
                End If
            End With
        End If
        Return VFDEff

    End Function

    'Pump Class
    Public Function CalcNPSHR(ByRef LocalConfig As Integer, ByRef Flowrate As Double, Optional ByRef Density As Single = -1.0!, Optional ByRef LocalG As Single = 1.0!) As Double
        Dim LocalPump As CPumpConfiguration
        Dim RetVal As Single ' WHY SINGLE?? WAS DOUBLE 4.1.00
        Dim TempHead As Single
        Dim I, RDIndex As Integer
        Dim RDVal As Single
        Dim DensityLocal As Single
        ' The default Density of -1 (or any negative value) is replaced by 0.07, which is used
        ' only in the pressure-to-head step below.
        If Density < 0.0! Then
            DensityLocal = 0.07
        Else
            DensityLocal = Density
        End If

        RetVal = 0.0!
        TempHead = 0.0!
        ' Configurations are numbered from 1 to mvarNumConfigs; any other LocalConfig returns 0.
        If LocalConfig > 0 And LocalConfig <= mvarNumConfigs Then
            LocalPump = mvarPumpConfig(LocalConfig)
            '2.4.03
            Select Case LocalPump.NPSHCurveFitType
                ' Polynomial fit: NPSHR is the sum of c(I) times Flowrate^I; e.g. constants 2,
                ' 0.01 and 0.0001 at a flow of 100 give 2 + 1 + 1 = 4.
                Case 1
                    For I = 0 To LocalPump.NumNPSHCurveFitConsts - 1
                        RetVal = RetVal + LocalPump.NPSHCurveFitConstant(I) * Flowrate ^ I
                    Next I
                ' Raw-data fit: finds the configuration's data set by file name and interpolates
                ' it at the flow; the result stays 0 if the index is not above 0 or the set has
                ' fewer than two points.
                Case 2
                    RDVal = CSng(Flowrate)
                    RDIndex = RawDataManager.GetDataSetIndex(LocalPump.RawDataFileName)
                    If RDIndex > 0 Then
                        If RawDataManager.item(RDIndex).NumDataPoints > 1 Then
                            RetVal = RawDataManager.item(RDIndex).GetInterpolatedValue(RDVal, 2, True, False, 0)
                        End If
                    End If
            End Select

            ' For pressure-type pumps, the NPSHR value is a pressure in PressureUnits. It is
            ' converted to psid and then divided by DensityLocal * LocalG times the fixed factor,
            ' so the returned value is on a head basis.
            If PressureType = GlobalMod.PressTypeEnum.PressType Then
                TempHead = UNITS.ConvertPressure(RetVal, Me.PressureUnits, "psid", -1.0!)
                RetVal = CSng(TempHead / (DensityLocal * LocalG * 0.0002158399718807119))
            End If

        End If
        CalcNPSHR = RetVal

    End Function

    ''' <summary>
    ''' Returns the static density of the connected pipe end, or 0 when the junction has no pipes or
    ''' the selected pipe index is 0.
    ''' </summary>
    Public Function OutputRhoStatic(Optional ByVal Location As Integer = 1) As Double

        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim PipeLocal As Integer
        Dim PipeConn As Integer
        OutputRhoStatic = 0.0
        If GlobalMod.JctObj(Me.ParentJctIndex).NumberOfPipes > 0 Then
            ' Location 2 reads end 1 of the pipe in slot 2, but only when the junction has exactly
            ' two pipes; every other request reads end 2 of the pipe in slot 1.
            If Location = 2 And GlobalMod.JctObj(Me.ParentJctIndex).NumberOfPipes = 2 Then
                PipeLocal = GlobalMod.JctObj(Me.ParentJctIndex).PipeIndex(2)
                PipeConn = 1
            Else
                PipeLocal = GlobalMod.JctObj(Me.ParentJctIndex).PipeIndex(1)
                PipeConn = 2
            End If
            If PipeLocal > 0 Then
                OutputRhoStatic = GlobalMod.PipeObj(PipeLocal).OutputRhoStatic(PipeConn)
            End If
        End If

    End Function

    '02/01/07 modified getDensity to allow control to be set from either end of pipe for local to output control
    Public Function getDensity(Optional ByRef Location As Integer = 0) As Single
        ' Location 0 returns the suction and discharge densities combined by CommonNumbers.Avg_S,
        ' 1 returns suction only and 2 returns discharge only; any other Location returns 0
        ' because Ret is never set.
        Dim RhoSuction As Single
        Dim RhoDischarge As Single
        Dim LocalPipe As Integer

        RhoSuction = 0.0!
        RhoDischarge = 0.0!
        Dim Ret As Single
        If Location = 0 Or Location = 1 Then
            If GlobalMod.JctObj(Me.ParentJctIndex).NumberOfPipes > 0 Then
                LocalPipe = 0
                ' Uses the stored pipe index when it is nonzero and not above MaxPipeIndex;
                ' otherwise it resolves the pipe from its tag number through
                ' WORKMOD.PipeIndexFromTag.
                If Not GlobalMod.JctObj(Me.ParentJctIndex).PipeIndex(1) = 0 And GlobalMod.MaxPipeIndex >= GlobalMod.JctObj(Me.ParentJctIndex).PipeIndex(1) Then
                    LocalPipe = GlobalMod.JctObj(Me.ParentJctIndex).PipeIndex(1)
                ElseIf Not GlobalMod.JctObj(Me.ParentJctIndex).PipeNumber(1) = 0 Then
                    LocalPipe = WORKMOD.PipeIndexFromTag(GlobalMod.JctObj(Me.ParentJctIndex).PipeNumber(1))
                End If

                If Not LocalPipe = 0 Then
                    ' Suction density comes from end 2 of the slot-1 pipe, and discharge density
                    ' below comes from end 1 of the slot-2 pipe; these are the same ends
                    ' OutputRhoStatic reads.
                    RhoSuction = CSng(GlobalMod.PipeObj(LocalPipe).OutputRhoStatic(2))
                End If
            End If

            ' A missing or non-positive density is replaced by 0.07, so callers that divide by
            ' getDensity never divide by zero for Locations 0 to 2.
            If RhoSuction <= 0.0! Then
                RhoSuction = 0.07
            End If
        End If
        If Location = 0 Or Location = 2 Then
            If GlobalMod.JctObj(Me.ParentJctIndex).NumberOfPipes > 0 Then
                LocalPipe = 0
                If Not GlobalMod.JctObj(Me.ParentJctIndex).PipeIndex(2) = 0 And GlobalMod.MaxPipeIndex >= GlobalMod.JctObj(Me.ParentJctIndex).PipeIndex(2) Then
                    LocalPipe = GlobalMod.JctObj(Me.ParentJctIndex).PipeIndex(2)
                ElseIf Not GlobalMod.JctObj(Me.ParentJctIndex).PipeNumber(2) = 0 Then
                    LocalPipe = WORKMOD.PipeIndexFromTag(GlobalMod.JctObj(Me.ParentJctIndex).PipeNumber(2))
                End If

                If Not LocalPipe = 0 Then
                    RhoDischarge = CSng(GlobalMod.PipeObj(LocalPipe).OutputRhoStatic(1))
                End If
            End If

            If RhoDischarge <= 0.0! Then
                RhoDischarge = 0.07
            End If
        End If
        Select Case Location
            Case 0
                Ret = CommonNumbers.Avg_S(RhoSuction, RhoDischarge)
            Case 1
                Ret = RhoSuction
            Case 2
                Ret = RhoDischarge
        End Select
        Return Ret
    End Function

    Public Sub CompressorDesignFlowVolSet(ByVal vdata As Double, Optional ByVal diaChangeType As GlobalMod.diaChangeEnum = GlobalMod.diaChangeEnum.diaInput)
        If EXE_Mode Then
            On Error Resume Next
        End If

        ' diaInput writes the input design flow and diaSolver writes the solver copy; any other
        ' diaChangeType leaves both unchanged.
        Select Case diaChangeType
            Case GlobalMod.diaChangeEnum.diaInput
                mvarCompressorDesignFlowVol = CSng(vdata)
            Case GlobalMod.diaChangeEnum.diaSolver
                mvarCompressorDesignFlowVolSolver = CSng(vdata)
        End Select
    End Sub

    Public Sub CompressorControlFlowVolSet(ByVal vdata As Double)
        ' The Double argument is narrowed to Single when stored.
        mvarCompressorControlFlowVol = CSng(vdata)
    End Sub

    Public Function ImpellerTrimOkToUse() As Boolean
        Dim RefCurveFitType As Integer
        Dim RefDiaUnits, RefRPM As String
        Dim OkToUse As Boolean = False
        Dim I As Integer

        ' Only RPM-type pumps can qualify; every other PumpType returns False.
        If Me.PumpType = GlobalMod.PumpTypeEnum.PumpTypeRPM Then
            If CurrentConfig = 0 Then Return OkToUse
            If PumpConfig(CurrentConfig).RPM <= 0.0! Then Return OkToUse

            ' RPMs are compared as text produced by CommonStrings.ToSTR, so two configurations
            ' match only when their formatted speeds are identical.
            RefRPM = CommonStrings.ToSTR(PumpConfig(CurrentConfig).RPM)
            RefDiaUnits = PumpConfig(CurrentConfig).ImpellerDiaUnits
            RefCurveFitType = PumpConfig(CurrentConfig).CurveFitType
            OkToUse = True
            For I = 1 To NumConfigs
                With PumpConfig(I)
                    ' Any other configuration at the same RPM whose curve-fit type or impeller
                    ' diameter units differ makes trimming unusable; e.g. config 1 (1200,
                    ' polynomial) and config 3 (1200, raw data) give False, while configurations
                    ' at other RPMs are ignored.
                    If (Not I = CurrentConfig And CommonStrings.ToSTR(.RPM) = RefRPM) AndAlso (Not .CurveFitType = RefCurveFitType Or Not .ImpellerDiaUnits = RefDiaUnits) Then
                        OkToUse = False
                        Exit For
                    End If
                End With
            Next I
        End If
        Return OkToUse
    End Function

    ''' <summary>
    ''' Reads solver-unit points from SourceRawData and overwrites them by point index in
    ''' AdjustedRawData through AdjustXYSolver, so the two sets need to line up point for point.
    ''' </summary>
    Private Sub AdjustRawDataForPumpData(ByRef SourceRawData As CRawDataSet, ByRef AdjustedRawData As CRawDataSet, ByRef AdjustNPSH As Boolean, ByRef AdjustEff As Boolean, ByRef NewSpeed As Single, ByRef NewImpellerRatio As Single, ByRef NewCH As Single, ByRef NewCQ As Single, ByRef NewCE As Single, Optional ByRef AffinityExp As Single = 2.0!)
        Dim YValue, HeadCorr, FlowCorr As Single
        Dim HeadRho As Single
        Dim Rho As Single = -1.0!
        Dim I, YIndex, SuctionPipe As Integer
        Dim XValue, EffCorr As Single
        Dim FlowGPM As Double

        HeadRho = -1.0!
        ' Without a parent junction, getDensity cannot reach any pipes, so nothing is adjusted.
        If ParentJctIndex <= 0 Then Exit Sub

        SuctionPipe = GlobalMod.JctObj(ParentJctIndex).PipeIndex(1)
        With SourceRawData
            For I = 1 To .NumDataPoints
                YIndex = 1
                ' For FlowType 0, density is fetched once at the first point and reused for every
                ' later point.
                If FlowType = 0 And Rho < 0.0! Then
                    Rho = Me.getDensity()
                End If
                XValue = .XValueSolverUnits(I)
                ' FlowType 0 multiplies flow by density; other flow types rescale by the current
                ' density over the curve's reference density.
                If FlowType = 0 Then
                    XValue = XValue * Rho
                    FlowGPM = .XValueSolverUnits(I) / 0.0022280100000000003
                Else
                    XValue = XValue * Me.getDensity() / GetCurveRefDensity()
                    If Rho > 0.0! Then
                        FlowGPM = XValue / Rho / 0.0022280100000000003
                    End If
                End If

                ' Affinity scaling is applied only when neither viscosity correction nor slurry
                ' derating is active. Flow scales by speed times impeller ratio and head by the
                ' square; e.g. speed 0.9 and ratio 1 turn (100, 50) into (90, 40.5).
                If Not (ViscosityCorrection Or SlurryDerateMethod >= 1) Then
                    HeadCorr = 1.0!
                    FlowCorr = 1.0!
                    EffCorr = 1.0!
                    XValue = XValue * NewSpeed * NewImpellerRatio
                    ' Points whose head is not above the GetSpecialOutputFlags(0, False) value are
                    ' skipped, so the matching adjusted point keeps its previous value.
                    If .YValueSolverUnits(I, YIndex) > COMMON.GetSpecialOutputFlags(0, False) Then
                        Select Case PressureType
                            Case 1
                                YValue = .YValueSolverUnits(I, YIndex) * Me.getDensity() / GetCurveRefDensity()
                            Case 0
                                YValue = .YValueSolverUnits(I, YIndex) * HeadRho
                        End Select
                        YValue = CSng(YValue * NewSpeed ^ 2 * NewImpellerRatio ^ 2)
                        AdjustedRawData.AdjustXYSolver(I, XValue, YValue, YIndex)
                    End If
                End If

                ' Column 2 is written at the same XValue as the scaled head point. Efficiency
                ' (PowerType 0) keeps its value, while power (PowerType 1) scales with the cube of
                ' speed times ratio, e.g. 0.9 gives 0.729, and then by the density ratio.
                If AdjustEff Then
                    YIndex = 2
                    EffCorr = 1.0!
                    If .YValueSolverUnits(I, YIndex) > COMMON.GetSpecialOutputFlags(0, False) Then
                        YValue = .YValueSolverUnits(I, YIndex)
                        If PowerType = 0 Then
                            YValue = YValue * EffCorr
                        ElseIf PowerType = 1 Then
                            YValue = CSng(YValue * NewSpeed ^ 3 * NewImpellerRatio ^ 3 * HeadCorr * FlowCorr / EffCorr)
                            YValue = YValue * Me.getDensity() / GetCurveRefDensity()
                        End If
                        AdjustedRawData.AdjustXYSolver(I, XValue, YValue, YIndex)
                    End If
                End If
            Next I
        End With
    End Sub

    ''' <summary>
    ''' Turbine counterpart of AdjustRawDataForPumpData: flow scales with NewTurbineSpeed, head with
    ''' its square and power with its cube, and points are overwritten in place by index.
    ''' </summary>
    Private Sub AdjustRawDataForPATData(ByVal SourceRawData As CRawDataSet, ByRef AdjustedRawData As CRawDataSet, ByVal AdjustPower As Boolean, ByVal NewTurbineSpeed As Single)
        Dim HeadRho As Single
        Dim Rho As Single = -1.0!
        Dim I, YIndex As Integer
        Dim XValue, YValue As Single

        HeadRho = -1.0!
        If ParentJctIndex <= 0 Then Exit Sub

        With SourceRawData
            For I = 1 To .NumDataPoints
                YIndex = 1
                If FlowType = 0 And Rho < 0.0! Then
                    Rho = Me.getDensity()
                End If
                XValue = .XValueSolverUnits(I)
                If FlowType = 0 Then
                    XValue = XValue * Rho
                Else
                    XValue = XValue * Me.getDensity() / GetCurveRefDensity()
                End If
                ' Applied after the density step; e.g. a speed ratio of 1.1 multiplies flow by 1.1
                ' and head by 1.21.
                XValue = XValue * NewTurbineSpeed

                If .YValueSolverUnits(I, YIndex) > COMMON.GetSpecialOutputFlags(0, False) Then
                    Select Case PressureType
                        Case 1
                            YValue = .YValueSolverUnits(I, YIndex) * Me.getDensity() / GetCurveRefDensity()
                        Case 0
                            YValue = .YValueSolverUnits(I, YIndex) * HeadRho
                    End Select
                    YValue = CSng(YValue * NewTurbineSpeed ^ 2)
                    AdjustedRawData.AdjustXYSolver(I, XValue, YValue, YIndex)
                End If

                If AdjustPower Then
                    YIndex = 3
                    If .YValueSolverUnits(I, YIndex) > COMMON.GetSpecialOutputFlags(0, False) Then
                        YValue = .YValueSolverUnits(I, YIndex)
                        ' Power goes with the cube of speed, and is written to data column 3.
                        YValue = CSng(YValue * NewTurbineSpeed ^ 3)
                        YValue = YValue * Me.getDensity() / GetCurveRefDensity()
                        AdjustedRawData.AdjustXYSolver(I, XValue, YValue, YIndex)
                    End If
                End If
            Next I
        End With
    End Sub

    Public Sub AdjustRawDataForPumpFormPlot(ByRef SourceRawData As CRawDataSet, ByRef AdjustedRawData As CRawDataSet, ByRef AdjustNPSH As Boolean, ByRef AdjustEff As Boolean, ByRef NewSpeed As Single, ByRef NewImpellerRatio As Single, ByRef NewCH As Single, ByRef NewCQ As Single, ByRef NewCE As Single, Optional ByRef AffinityExp As Single = 2.0!)
        ' Unlike the solver version, the adjusted set is emptied and rebuilt by appending points,
        ' and the display-unit XValue and YValue are used without any density scaling.
        AdjustedRawData.ClearAllXYData()

        Dim I As Integer
        Dim XValue, YValue, EffCorr, HeadCorr, FlowCorr As Single
        Dim YIndex As Integer
        With SourceRawData
            For I = 1 To .NumDataPoints
                YIndex = 1
                XValue = .XValue(I)
                ' Head points are appended only when neither viscosity correction nor slurry
                ' derating applies, and without the threshold test used for efficiency; the
                ' efficiency point then uses the unscaled X.
                If Not (ViscosityCorrection Or SlurryDerateMethod >= 1) Then
                    HeadCorr = 1.0!
                    FlowCorr = 1.0!
                    EffCorr = 1.0!
                    XValue = XValue * NewSpeed * NewImpellerRatio
                    YValue = .YValue(I, YIndex)
                    YValue = CSng(YValue * NewSpeed ^ 2 * NewImpellerRatio ^ 2)
                    AdjustedRawData.AddXYData(XValue, YValue, YIndex, 0, False)
                End If

                If AdjustEff Then
                    YIndex = 2
                    EffCorr = 1.0!
                    YValue = .YValue(I, YIndex)
                    ' Values not above the GetSpecialOutputFlags(0, True) threshold are appended
                    ' without scaling.
                    If YValue > COMMON.GetSpecialOutputFlags(0, True) Then
                        If PowerType = 0 Then
                            YValue = YValue * EffCorr
                        ElseIf PowerType = 1 Then
                            YValue = CSng(YValue * NewSpeed ^ 3 * NewImpellerRatio ^ 3 * HeadCorr * FlowCorr / EffCorr)
                        End If
                    End If
                    AdjustedRawData.AddXYData(XValue, YValue, YIndex, 0, False)
                End If
            Next I
        End With
    End Sub

    ''' <summary>
    ''' Each point's flow is multiplied by NewCQ and its efficiency by NewCE; e.g. 0.95 and 0.9 turn
    ''' (100, 80) into (95, 72).
    ''' </summary>
    Public Sub AdjustEffDataForPumpFormPlot(ByRef SourceRawData As CRawDataSet, ByRef AdjustedRawData As CRawDataSet, ByRef NewCQ As Single, ByRef NewCE As Single)
        AdjustedRawData.ClearAllXYData()

        Dim I As Integer
        Dim XValue, YValue As Single
        Dim EffFactor As Single = NewCE
        Dim FlowFactor As Single = NewCQ
        Dim YIndex As Integer
        With SourceRawData
            For I = 1 To .NumDataPoints
                XValue = .XValue(I)
                XValue = XValue * FlowFactor
                YIndex = 2
                ' In settling slurry mode with slurry derating and efficiency derating type 1,
                ' SlurryEffDeratingValue replaces NewCE, and it stays in effect for the remaining
                ' points.
                If WORKMOD.SlurryMode() = GlobalMod.slurrymodeEnum.slurrymodeSettling And SlurryDerateMethod >= 1 AndAlso SlurryEffDeratingType = 1 Then
                    EffFactor = SlurryEffDeratingValue
                End If
                YValue = .YValue(I, YIndex)
                YValue = YValue * EffFactor
                AdjustedRawData.AddXYData(XValue, YValue, YIndex, 0, False)
            Next I
        End With
    End Sub

    Public Sub AdjustCurveFitsForPumpData(ByRef SourceConfig As CPumpConfiguration, ByRef AdjustedConfig As CPumpConfiguration, ByRef AdjustNPSH As Boolean, ByRef AdjustEff As Boolean, ByRef NewSpeed As Single, ByRef NewImpellerRatio As Single, ByRef NewCH As Single, ByRef NewCQ As Single, ByRef NewCE As Single, Optional ByRef AffinityExp As Single = 2.0!)
        ' A zero speed, impeller ratio or flow factor would divide by zero in the powers below, so
        ' the adjusted configuration is left unchanged.
        If NewSpeed = 0.0! Or NewImpellerRatio = 0.0! Or NewCQ = 0.0! Then
            Exit Sub
        End If

        Dim I As Integer
        With SourceConfig
            For I = 0 To .NumCurveFitConsts - 1
                ' Head constants become c(I) * CH * (N*D)^(2-I) / CQ^I, so the new curve gives
                ' (N*D)^2 times the old head at the scaled flow. For example, N = 0.9, D = 1 and
                ' CH = CQ = 1 multiply c0 by 0.81 and c1 by 0.9, and leave c2 unchanged.
                AdjustedConfig.CurveFitConstantSolver(I) = CSng(.CurveFitConstantSolver(I) * NewCH * NewSpeed ^ (2 - I) * NewImpellerRatio ^ (2 - I) / NewCQ ^ I)
            Next I

            If AdjustNPSH Then
                For I = 0 To .NumNPSHCurveFitConsts - 1
                    ' NPSH constants use AffinityExp (default 2) in place of 2; when
                    ' ImpellerVariationType is 1, the impeller ratio term is dropped and only
                    ' speed scales NPSH.
                    If ImpellerVariationType = 1 Then
                        AdjustedConfig.NPSHCurveFitConstantSolver(I) = CSng(.NPSHCurveFitConstantSolver(I) * NewSpeed ^ (AffinityExp - I) / NewCQ ^ I)
                    Else
                        AdjustedConfig.NPSHCurveFitConstantSolver(I) = CSng(.NPSHCurveFitConstantSolver(I) * NewSpeed ^ (AffinityExp - I) * NewImpellerRatio ^ (AffinityExp - I) / NewCQ ^ I)
                    End If
                Next I
            End If

            If AdjustEff Then
                For I = 0 To .NumEffCurveFitConsts - 1
                    ' PowerType 0 keeps the efficiency at each scaled flow equal to CE times the
                    ' original. PowerType 1 scales power constants by CH*CQ/CE and by (N*D)^(3-I)
                    ' over CQ^I.
                    If PowerType = 0 Then
                        AdjustedConfig.EffCurveFitConstantSolver(I) = CSng(.EffCurveFitConstantSolver(I) * NewSpeed ^ (-I) * NewImpellerRatio ^ (-I) * NewCE / NewCQ ^ I)
                    ElseIf PowerType = 1 Then
                        AdjustedConfig.EffCurveFitConstantSolver(I) = CSng(.EffCurveFitConstantSolver(I) * NewCH * NewCQ / NewCE * NewSpeed ^ (3 - I) * NewImpellerRatio ^ (3 - I) / NewCQ ^ I)
                    End If
                Next I
            End If
        End With
    End Sub

    Public Sub CheckAndClearTransientModel()
        ' Whatever the value of AbsoluteTime, a nonzero TransientModel is reset to 0 when
        ' transient data set 0 has no points.
        If TransientModel <> 0 Then
            If AbsoluteTime >= 1 Then
                If mvarTransientData(0).NumDataPoints = 0 Then
                    TransientModel = 0
                End If
            Else
                If mvarTransientData(0).NumDataPoints = 0 Then
                    TransientModel = 0
                End If
            End If
        End If
    End Sub

    Public Function ConvertI4MDParam(ByVal OldI4Param As Integer) As Integer
        Dim NewParam As Integer
        ' Maps the fixed codes 110 to 137 to new codes and passes any other value through, e.g.
        ' 117 gives 156 and 140 stays 140. Several outputs fall inside the input range, so a
        ' second pass changes them again (110 gives 118, which then gives 142); apply the mapping
        ' only once.
        Select Case OldI4Param
            Case 110
                NewParam = 118
            Case 111
                NewParam = 119
            Case 112
                NewParam = 120
            Case 113
                NewParam = 121
            Case 114
                NewParam = 122
            Case 115
                NewParam = 123
            Case 116
                NewParam = 127
            Case 117
                NewParam = 156
            Case 118
                NewParam = 142
            Case 119
                NewParam = 143
            Case 120
                NewParam = 144
            Case 121
                NewParam = 145
            Case 122
                NewParam = 146
            Case 123
                NewParam = 147
            Case 124
                NewParam = 157
            Case 125
                NewParam = 158
            Case 126
                NewParam = 159
            Case 127
                NewParam = 160
            Case 128
                NewParam = 148
            Case 129
                NewParam = 149
            Case 130
                NewParam = 150
            Case 131
                NewParam = 161
            Case 132
                NewParam = 162
            Case 133
                NewParam = 140
            Case 134
                NewParam = 163
            Case 135
                NewParam = 164
            Case 136
                NewParam = 165
            Case 137
                NewParam = 152
            Case Else
                NewParam = OldI4Param
        End Select
        Return NewParam
    End Function

    Private Function GetImpellerRatio(ByVal LocalConfig As Integer) As Single
        Dim Ratio As Single
        ' Type 0 means no trim (ratio 1). Type 1 uses the solver ratio when it is positive and the
        ' input ratio otherwise. Type 2 divides the solver or input impeller size by the
        ' configuration's impeller diameter, e.g. 9 / 10 = 0.9. Any other type returns 0.
        Select Case ImpellerVariationType
            Case 0
                Ratio = 1.0!
            Case 1
                If ImpellerRatioSolver > 0.0! Then
                    Ratio = ImpellerRatioSolver
                Else
                    Ratio = ImpellerRatio
                End If
            Case 2
                If ImpellerSizeSolver > 0.0! Then
                    Ratio = ImpellerSizeSolver / mvarPumpConfig(LocalConfig).ImpellerDiaSolver
                Else
                    Ratio = ImpellerSize / mvarPumpConfig(LocalConfig).ImpellerDiaSolver
                End If
        End Select
        GetImpellerRatio = Ratio
    End Function

    ''' <summary>
    ''' Returns the pump summary efficiency (decimal) or power (Btu/s) that OutType names, from the
    ''' solved ideal power, shaft power and pump efficiency and the motor and VFD efficiency curves
    ''' (taken as 1 where the pump has none).
    ''' </summary>
    Public Function GetPowerEffValueAt(ByVal OutType As Integer, ByVal PipeIndex As Integer, ByVal ViscDataExist As Boolean, ByVal UseKnownSpeed As Boolean, ByVal IsEfficiency As Boolean, ByVal AsDecimal As Boolean) As Double
        Dim MotorEff As Double
        Dim VFDEff As Double

        ' Motor and VFD efficiencies are both evaluated at the shaft power PowerBtups. Any result
        ' not above the threshold becomes 1, so the divisions below stay finite.
        MotorEff = CalcMotorEfficiency(PowerBtups)
        If MotorEff <= COMMON.GetSpecialOutputFlags(0, True) Then MotorEff = 1.0#
        VFDEff = CalcVFDEfficiency(PowerBtups)
        If VFDEff <= COMMON.GetSpecialOutputFlags(0, True) Then VFDEff = 1.0#

        Select Case OutType
            Case pumpsumOutputEnum.pumpsumPumpEff
                GetPowerEffValueAt = EfficiencyDecimal
            Case pumpsumOutputEnum.pumpsumMotorEff
                GetPowerEffValueAt = MotorEff
            Case pumpsumOutputEnum.pumpsumVFDEff
                GetPowerEffValueAt = VFDEff
            Case pumpsumOutputEnum.pumpsumOverallEff
                ' The efficiencies multiply; e.g. pump 0.8, motor 0.9 and VFD 0.95 give an overall
                ' efficiency of 0.684.
                GetPowerEffValueAt = EfficiencyDecimal * MotorEff * VFDEff
            Case pumpsumOutputEnum.pumpsumIdealPower
                GetPowerEffValueAt = IdealPower
            Case pumpsumOutputEnum.pumpsumShaftPower
                GetPowerEffValueAt = PowerBtups
            Case pumpsumOutputEnum.pumpsumMotorPower
                ' Motor input power is shaft power divided by motor efficiency; e.g. 10 Btu/s at
                ' 0.9 gives 11.11, and also dividing by a VFD efficiency of 0.95 gives an overall
                ' 11.70.
                GetPowerEffValueAt = PowerBtups / MotorEff
            Case pumpsumOutputEnum.pumpsumOverallPower
                GetPowerEffValueAt = PowerBtups / (MotorEff * VFDEff)
            Case Else
                GetPowerEffValueAt = COMMON.GetSpecialOutputFlags(3, False)
        End Select
    End Function

End Class
