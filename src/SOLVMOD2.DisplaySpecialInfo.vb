Imports System.Math

Partial Module SOLVMOD2

    ''' <summary>
    ''' Lists, for each pipe with an upstream or downstream static pressure condition, the pipe that
    ''' supplies the reference pressure or the momentum mixing. A pipe with both conditions is
    ''' reported only for the upstream one.
    ''' </summary>
    Friend Sub DisplaySpecialPipeLossInfo()

        Dim UpJctIndex As Integer ' index number of the upstream junction in the main pipe (nearest to the branch pipe)
        Dim MainPipeIndex As Integer
        Dim BranchPipeIndex As Integer
        Dim RefPipeIndex As Integer
        Dim PipeNumber As Integer
        Dim TextLine As String


        ' Exits before the header, so nothing is printed when no pipe has a static pressure
        ' boundary.
        If Not PipeStaticPressureBoundaryAvailable Then Exit Sub


        ' do a header
        FORMOutput.LST_GeneralOutput.Items.Add(" ")
        FORMOutput.LST_GeneralOutput.Items.Add("-- " & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Special pipe pressure loss models", "", "", "", "") & " --")

        For MainPipeIndex = 1 To MaxPipeIndex

            Dim MainPipe As CPipe = PipeObj(MainPipeIndex)
            PipeNumber = MainPipe.Number

            ' Pipe with an initial or final condition msust have a reference (start) location

            If MainPipe.StaticBoundaryAngle >= 0 Then

                If MainPipe.MomentumMixingLossUpstream <> True Then
                    ' This pipe has an initial condition and has no upstream momentum mixing. Must be a start pipe

                    ' get the reference pipe.
                    If MainPipe.OutputFlowPipe >= 0 Then
                        ' A non-negative flow makes end 1 upstream, and a reverse flow makes end 2
                        ' upstream.
                        UpJctIndex = MainPipe.JctIndexAtPipeEnd(1)
                    Else
                        UpJctIndex = MainPipe.JctIndexAtPipeEnd(2)
                    End If
                    ' won't need the number of branches if there is no momentum mixing.
                    GetReferencePipesForPSM(0, MainPipeIndex, UpJctIndex, RefPipeIndex, 0)

                    TextLine = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe", "", "", "", "") & " " & PipeNumber & ": "
                    TextLine = TextLine & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Upstream static pressure from pipe", "", "", "", "") & " " & PipeObj(RefPipeIndex).Number
                    FORMOutput.LST_GeneralOutput.Items.Add(TextLine)

                Else
                    ' This pipe has momentum mixing at the start.  Must have a reference pipe with static pressure and may have a branch

                    ' get the reference pipe.
                    If MainPipe.OutputFlowPipe >= 0 Then
                        UpJctIndex = MainPipe.JctIndexAtPipeEnd(1)
                    Else
                        UpJctIndex = MainPipe.JctIndexAtPipeEnd(2)
                    End If
                    GetReferencePipesForPSM(2, MainPipeIndex, UpJctIndex, RefPipeIndex, BranchPipeIndex)

                    TextLine = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe", "", "", "", "") & " " & PipeNumber & ": "
                    TextLine = TextLine & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Upstream momentum mixing from main pipe", "", "", "", "") & " = " & PipeObj(RefPipeIndex).Number
                    ' A branch index of zero or less is printed as "multiple".
                    If BranchPipeIndex > 0 Then
                        TextLine = TextLine & ", " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "branch pipe", "", "", "", "") & " = " & PipeObj(BranchPipeIndex).Number
                    Else
                        TextLine = TextLine & ", " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "branch pipe", "", "", "", "") & " = " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "multiple", "", "", "", "")
                    End If
                    If UseAltMomentumMixing Then
                        TextLine &= ", " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, " - Norlavo equation", "", "", "", "")
                    End If
                    FORMOutput.LST_GeneralOutput.Items.Add(TextLine)

                End If

            ElseIf MainPipe.StaticBoundaryAngleDownstream >= 0 Then
                ' This pipe has a final condition. Get the reference pipe at the downstream end

                If MainPipe.OutputFlowPipe >= 0 Then
                    ' The downstream end is the opposite of the upstream choice above: end 2 for
                    ' non-negative flow.
                    UpJctIndex = MainPipe.JctIndexAtPipeEnd(2)
                Else
                    UpJctIndex = MainPipe.JctIndexAtPipeEnd(1)
                End If
                ' Reset so that a value left by an earlier pipe cannot raise the warning below if
                ' the call does not overwrite it.
                BranchPipeIndex = 0
                GetReferencePipesForPSM(0, MainPipeIndex, UpJctIndex, RefPipeIndex, BranchPipeIndex)

                If RefPipeIndex > 0 Then
                    TextLine = "Pipe " & PipeNumber & ": "
                    TextLine = TextLine & "Downstream static pressure from pipe " & PipeObj(RefPipeIndex).Number
                    FORMOutput.LST_GeneralOutput.Items.Add(TextLine)
                Else
                    ' No reference pipe was found, so the downstream condition is switched off on
                    ' the pipe itself by setting the angle below zero. This display routine
                    ' therefore changes the model, and the warning below is not raised.
                    MainPipe.StaticBoundaryAngleDownstream = -1
                    BranchPipeIndex = 0
                End If

                ' In this branch BranchPipeIndex is used as a flag, not a pipe index: a value of 1
                ' means more than one pipe could set the downstream static pressure.
                If BranchPipeIndex = 1 Then
                    TextLine = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe", "", "", "", "") & " " & PipeNumber & ": "
                    TextLine = TextLine & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "There is more than one pipe that can set the downstream static pressure.", "", "", "", "") & " "
                    TextLine = TextLine & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "The one that was used was pipe xxxx", CStr(PipeObj(RefPipeIndex).Number), "", "", "")
                    FORMOutput.LST_GeneralWarnings.Items.Add(TextLine)
                    FORMOutput.WarningLevel = 3
                End If

            End If


        Next MainPipeIndex


    End Sub

    ''' <summary>
    ''' Displays special valve pressure loss model data in a Diagnostics Window
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub DisplaySpecialValveInfo()
        If Not SpecialValveCurve Then Exit Sub
        Dim JctIndex As Integer
        Dim UpJctIndex As Integer
        Dim CVPressureRatio As Double
        Dim CVFlowParam As Double
        Dim CVFlowCoeffs(4) As Single
        Dim OutString As String
        ' gas properties
        Dim Z1 As Double
        Dim Gamma1 As Double
        Dim RG As Double
        Dim PipeIndex As Integer
        Dim CoeffNumber As Integer

        Dim SpecialValveSeen As Boolean = False

        For JctIndex = 1 To MaxJctIndex
            ' Only type 8 junctions are read here, through their JValve data. The ratio is
            ' measured on the junction's PipeIndex(1).
            If JctObj(JctIndex).JctType = 8 Then
                With JctObj(JctIndex)
                    PipeIndex = .PipeIndex(1)

                    ' look for the valve operating at "MPM" model
                    If .JValve.SpecialLossType And (.JValve.LossType = 0) Then

                        ' This valve uses the special curve model.  If flow is chocked, recalculate CV factor
                        If Is_Exit_Type(JctIndex) Then
                            ' For an exit-type valve the ratio uses the junction's own stagnation
                            ' pressure. Otherwise it is the ratio of the pressures across the
                            ' valve, from the upstream pipe to the downstream pipe.
                            CVPressureRatio = PipeObj(PipeIndex).OutputPressureStag(2) / .OutputPressureStag
                        Else
                            UpJctIndex = .PipeIndex(2)
                            CVPressureRatio = PipeObj(PipeIndex).OutputPressureStag(2) / PipeObj(UpJctIndex).OutputPressureStag(1)
                        End If
                        RG = PipeObj(PipeIndex).OutputRg(2)
                        Z1 = PipeObj(PipeIndex).OutputZ(2)
                        Gamma1 = PipeObj(PipeIndex).OutputGamma(2)


                        ' Only ratios above 1 are reported, and a valve at or below 1 adds
                        ' nothing. For example, an end-2 pressure of 200000 Pa over 150000 Pa
                        ' gives 1.33.
                        If CVPressureRatio > 1 Then
                            For CoeffNumber = 0 To 4
                                CVFlowCoeffs(CoeffNumber) = .JValve.CurveFitConstant(CoeffNumber)
                            Next CoeffNumber
                            CVFlowParam = CommonNumbers.FindPolynomialRoot(CVFlowCoeffs, CVPressureRatio)
                            ' The blank separator is added once, before the first reported valve,
                            ' so nothing is added when no valve qualifies.
                            If Not SpecialValveSeen Then
                                FORMOutput.LST_GeneralOutput.Items.Add(" ")
                                SpecialValveSeen = True
                            End If
                            OutString = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Valve Junction", "", "", "", "") & " " & .Number & ": " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pressure Ratio", "", "", "", "") & " =" & Format(CVPressureRatio, "###0.00") & " , " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Flow Parameter", "", "", "", "") & " =" & Format(CVFlowParam, "###0.0000")
                            FORMOutput.LST_GeneralOutput.Items.Add(OutString)

                        End If

                    End If

                End With
            End If
        Next JctIndex


    End Sub

#Region "Special flow group debugging subs..."

    ''' =================================================================
    ''' <summary>
    ''' Counts the legs in each flow group
    ''' </summary>
    ''' <param name="StartGroup">When called with a starting and ending Group index, 
    ''' only legs in the specified group(s) wll be visited.</param>
    ''' <param name="Endgroup">ByRef</param>
    ''' <remarks></remarks>
    ''' =================================================================
    Friend Sub DbgPrintFlowGroupsToWindow(Optional ByRef StartGroup As Integer = Nothing, Optional ByRef Endgroup As Integer = Nothing)
        Dim LegIndex As Integer
        Dim StartGroupIndex As Integer
        Dim EndGroupIndex As Integer
        Dim FlowGroup(4) As Integer

        ' Optional ByRef Integer defaults of Nothing are 0, so passing 0 is the same as omitting
        ' the argument. The range is over leg indices up to NumSolverLegObjs.
        If StartGroup = Nothing Then
            StartGroupIndex = 1
            EndGroupIndex = NumSolverLegObjs
        ElseIf Endgroup = Nothing Then
            StartGroupIndex = StartGroup
            EndGroupIndex = NumSolverLegObjs
        Else
            StartGroupIndex = StartGroup
            EndGroupIndex = Endgroup
        End If

        ' check for possible group assignments (should not be any!)
        For LegIndex = 1 To NumSolverLegObjs
            With SolverLegObj(LegIndex)
                ' Each leg's FlowGroup must lie in 0 to 4, the bounds of the counting array; any
                ' other value throws.
                FlowGroup(.FlowGroup) = FlowGroup(.FlowGroup) + 1
            End With
        Next LegIndex


        ' print
        For LegIndex = StartGroupIndex To EndGroupIndex
            With SolverLegObj(LegIndex)
            End With
        Next LegIndex

    End Sub

#End Region

#Region "Thermodynamic Subs and Functions..."

    ''' =================================================================
    ''' <summary>
    ''' Calculates the specific enthalpy stagnation at the selected end of a pipe. Use either EndPoint = 1 or 2, 
    ''' or EndPoint = 0 for an average over both ends.
    ''' </summary>
    ''' <param name="Pipe"></param>
    ''' <param name="EndPoint"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' =================================================================
    Friend Function EnthalpyInPipe(ByRef Pipe As Integer, EndPoint As Integer) As Double
        ' Any positive EndPoint is used directly as an end index, so only 1 and 2 are valid. Zero
        ' or negative gives the average of both ends.
        If EndPoint > 0 Then
            ' The velocity is squared, so flow direction does not change the result. A velocity of
            ' 100 subtracts about 0.1997.
            EnthalpyInPipe = PipeObj(Pipe).OutputEnthalpyStag(EndPoint) - 1.997056415669279E-05 * Pow(VelocityInPipe(Pipe, EndPoint), 2)

        Else
            ' Averages the two end values, each with its own velocity, rather than using one
            ' average velocity.
            EnthalpyInPipe = 0.5 * (PipeObj(Pipe).OutputEnthalpyStag(1) - 1.997056415669279E-05 * Pow(VelocityInPipe(Pipe, 1), 2) + (PipeObj(Pipe).OutputEnthalpyStag(2) - 1.997056415669279E-05 * Pow(VelocityInPipe(Pipe, 2), 2)))

        End If
    End Function

    ''' =================================================================
    ''' <summary>
    ''' Returns the velocity at a point in a pipe.
    ''' </summary>
    ''' <param name="Pipe"></param>
    ''' <param name="EndPoint"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' =================================================================
    Friend Function VelocityInPipe(ByRef Pipe As Integer, EndPoint As Integer) As Double
        Dim RG As Double, PipeStatic As Double, ASonic As Double
        Dim PipeStatic1 As Double, PipeStatic2 As Double, ASonic1 As Double, ASonic2 As Double
        ' Zero flow returns zero without computing any static state.
        If PipeObj(Pipe).OutputFlowPipe = 0 Then
            VelocityInPipe = 0.0#
        Else
            With PipeObj(Pipe)
                ' The gas constant from end 1 is used at both ends.
                RG = .OutputRg(1)
                If EndPoint > 0 Then
                    ' use average or endpoint?
                    GetPandTStatic(Pipe, .OutputPressureStag(EndPoint), .OutputTemperatureStag(EndPoint), .OutputMachNumber(EndPoint), .OutputGamma(EndPoint), RG, PipeStatic, ASonic, -1)
                    ' The sign of the pipe flow gives the direction, and Mach number times sonic
                    ' speed gives the magnitude.
                    VelocityInPipe = Sign(.OutputFlowPipe) * .OutputMachNumber(EndPoint) * a_sonic(Pipe, ASonic, PipeStatic, .OutputZ(EndPoint), .OutputGamma(EndPoint), RG)
                Else
                    ' find end point conditions
                    GetPandTStatic(Pipe, .OutputPressureStag(1), .OutputTemperatureStag(1), .OutputMachNumber(1), .OutputGamma(1), RG, PipeStatic1, ASonic1, -1)
                    GetPandTStatic(Pipe, .OutputPressureStag(2), .OutputTemperatureStag(2), .OutputMachNumber(2), .OutputGamma(2), RG, PipeStatic2, ASonic2, -1)
                    VelocityInPipe = Sign(.OutputFlowPipe) * 0.5 * (.OutputMachNumber(1) * a_sonic(Pipe, ASonic1, PipeStatic1, .OutputZ(1), .OutputGamma(1), RG) + .OutputMachNumber(2) * a_sonic(Pipe, ASonic2, PipeStatic2, .OutputZ(2), .OutputGamma(2), RG))

                End If
            End With
        End If


    End Function

    ''' <summary>
    ''' Stagnation enthalpy is the static enthalpy at the static state plus a kinetic term. EndPoint
    ''' follows the same rules as in EnthalpyInPipe.
    ''' </summary>
    Private Function EnthalpyStagnationLocal(ByRef Pipe As Integer, EndPoint As Integer) As Double
        If EXE_Mode And ErrorTrap Then On Error Resume Next

        Dim AverageTemperatureStatic As Double
        Dim Temp As Double, Temp1 As Double, Temp2 As Double
        Dim PipeStatic As Double, PipeStatic1 As Double, PipeStatic2 As Double
        With PipeObj(Pipe)
            If EndPoint > 0 Then
                ' use average or endpoint?
                GetPandTStatic(Pipe, .OutputPressureStag(EndPoint), .OutputTemperatureStag(EndPoint), .OutputMachNumber(EndPoint), .OutputGamma(EndPoint), .OutputRg(EndPoint), PipeStatic, AverageTemperatureStatic, -1)

                Temp = H_From_T(AverageTemperatureStatic, PipeStatic, Pipe)
                ' On STMCALC_ERROR the function returns 0, the default Double, so callers need to
                ' look at SolverError.
                If SolverError = SolverErrorEnum.STMCALC_ERROR Then
                    Exit Function
                End If

                EnthalpyStagnationLocal = Temp + 0.5 * Pow(.OutputASonic(EndPoint) * .OutputMachNumber(EndPoint), 2) / 25036.849038259825

            Else

                ' find end point conditions
                GetPandTStatic(Pipe, .OutputPressureStag(1), .OutputTemperatureStag(1), .OutputMachNumber(1), .OutputGamma(1), .OutputRg(1), PipeStatic1, Temp1, -1)
                GetPandTStatic(Pipe, .OutputPressureStag(2), .OutputTemperatureStag(2), .OutputMachNumber(2), .OutputGamma(2), .OutputRg(2), PipeStatic2, Temp2, -1)

                ' For the average, static enthalpy is taken at the mean static temperature and
                ' pressure. The kinetic term uses the square of the mean velocity, not the mean of
                ' the squares.
                AverageTemperatureStatic = 0.5 * (Temp1 + Temp2)
                PipeStatic = 0.5 * (PipeStatic1 + PipeStatic2)

                Temp = H_From_T(AverageTemperatureStatic, PipeStatic, Pipe)
                If SolverError = SolverErrorEnum.STMCALC_ERROR Then
                    Exit Function
                End If

                EnthalpyStagnationLocal = Temp + 0.5 * Pow(0.5 * (.OutputASonic(1) * .OutputMachNumber(1) + .OutputASonic(2) * .OutputMachNumber(2)), 2) / 25036.849038259825

            End If
        End With
    End Function

    ''' <summary>
    ''' All four F_ functions use Mave from M1 and M2 and share the divisor 1 - Mave². That divisor
    ''' is zero at Mave = 1 and changes sign above it. For GAMMA 1.4 and Mave 0.5, F_f = 0.49.
    ''' </summary>
    Private Function F_f(ByRef M1 As Double, ByRef M2 As Double, ByRef GAMMA As Double) As Double
        Dim Mave As Double
        Mave = Avg_D(M1, M2)
        F_f = GAMMA * Pow(Mave, 2) * (1 + (GAMMA - 1) * Pow(Mave, 2) / 2) / (1 - Pow(Mave, 2))

    End Function
    ''' <summary>
    ''' For GAMMA 1.4 and Mave 0.5, F_gamma = -0.91. It stays negative while GAMMA·Mave² &lt; 1.
    ''' </summary>
    Private Function F_gamma(ByRef M1 As Double, ByRef M2 As Double, ByRef GAMMA As Double) As Double
        Dim Mave As Double
        Mave = Avg_D(M1, M2)
        F_gamma = (GAMMA * Pow(Mave, 2) - 1) * (1 + (GAMMA - 1) * Pow(Mave, 2) / 2) / (1 - Pow(Mave, 2))

    End Function
    ''' <summary>
    ''' For GAMMA 1.4 and Mave 0.5, F_Gravity = 2.8.
    ''' </summary>
    Private Function F_Gravity(ByRef M1 As Double, ByRef M2 As Double, ByRef GAMMA As Double) As Double
        Dim Mave As Double
        Mave = Avg_D(M1, M2)
        F_Gravity = 2.0# * (1 + (GAMMA - 1) / 2 * Pow(Mave, 2)) / (1 - Pow(Mave, 2))

    End Function
    ''' <summary>
    ''' For GAMMA 1.4 and Mave 0.5, F_To = 1.89.
    ''' </summary>
    Private Function F_To(ByRef M1 As Double, ByRef M2 As Double, ByRef GAMMA As Double) As Double
        Dim Mave As Double
        Mave = Avg_D(M1, M2)
        F_To = (1 + GAMMA * Pow(Mave, 2)) * (1 + (GAMMA - 1) * Pow(Mave, 2) / 2) / (1 - Pow(Mave, 2))

    End Function

    ' F_Trans
    ' Calculates a flow parameter that together with Mach number defines the fanno flow function
    '
    Friend Function F_Trans(ByVal Po_1 As Double, ByVal To_1 As Double, Flow1 As Double, Area1 As Single) As Single
        ' This functions calculates a flow parameter that together with Mach number defines the fanno f low function
        'input  variables Po_1, To_1, Flow1, Area1
        '   Po_1 = total pressure                       Pa
        '   To_1 = gas stagnation temperature           K
        '   Flow1= flow into pipe                       kg/sec
        '   Area1  = throat area                        m**2
        'Output variables F_Trans
        '   F_Trans = flow parameter as used in fanno flow equation

        F_Trans = Abs(Flow1) * Sqrt(Abs(To_1)) / (Area1 * Po_1)

    End Function

    Private Function FindFirstChokedPipeInLeg(ByRef Leg As Integer) As Integer
        ' This function returns the first choked pipe index in the leg.  If no
        ' choked pipe is found, it returns 0.

        Dim PipeIndex As Integer
        Dim ThisPipe As Integer
        Dim NumPipes As Integer

        FindFirstChokedPipeInLeg = 0
        With SolverLegObj(Leg)
            NumPipes = .NumPipes
            For ThisPipe = 1 To NumPipes
                PipeIndex = .PipeIndex(ThisPipe)
                ' Only the exact CHOKED_REGULAR state matches here, unlike the >= test in
                ' FindOrificeEquivArea. The result is an index into PipeObj, not a position within
                ' the leg.
                If PipeObj(PipeIndex).ChokeStatus = ChokeParams.CHOKED_REGULAR Then
                    FindFirstChokedPipeInLeg = PipeIndex
                    Exit For
                End If
            Next ThisPipe
        End With

    End Function

    Friend Function FindOrificeEquivArea(ByRef JctIndex As Integer, ByRef KFactor As Single, Optional ByRef UpPipeIndex As Integer = Nothing, Optional ByRef Cd As Single = 0.6) As Single
        Dim Area As Single
        Dim AreaRatio As Single
        Dim Area1 As Single
        Dim AreaNew As Single
        Dim upPressure As Double, upTemperature As Double, Gamma1 As Double, Z1 As Double, RG As Double
        Dim M1 As Double
        Dim UpArea As Double
        Dim OrificeArea As Single
        Dim LoopCounter As Long
        Dim param(2) As Single
        Dim tolerance As Single
        Dim DeltaArea As Single
        Dim M1New As Double
        Dim pressure2 As Double
        Dim density1 As Double
        Dim pressure2New As Double
        Dim Temperature1 As Double
        Const maxCounter = 10000

        tolerance = 0.000001
        DeltaArea = 1
        LoopCounter = 0

        ' UpPipeIndex is ByRef, so when it is omitted or zero the caller's variable receives the
        ' junction's first pipe.
        If UpPipeIndex = 0 Then
            UpPipeIndex = JctObj(JctIndex).PipeIndex(1)
        End If

        With PipeObj(UpPipeIndex)
            ' Get upstream pipe conditions adjacent to junction
            upPressure = .OutputPressureStag(2)
            upTemperature = .OutputTemperatureStag(2)
            Gamma1 = .OutputGamma(2)
            Z1 = .OutputZ(2)
            RG = .OutputRg(2)
            ' M1 holds the magnitude of the pipe flow, so flow direction does not change the
            ' result.
            M1 = Abs(.OutputFlowPipe)
            UpArea = .Area(diaChangeEnum.diaSolverReduced)
        End With
        density1 = DensityStaticInPipe(UpPipeIndex, 2, -1.0E+20)

        ' Calculate orifice equivalent area -- if partially or fully choked, set it to the min orifice area
        If PipeObj(UpPipeIndex).ChokeStatus >= ChokeParams.CHOKED_REGULAR Then

            OrificeArea = SonicArea(UpPipeIndex, M1, upTemperature, upPressure, Z1, Gamma1, RG) / Cd
        Else
            Area = SonicArea(UpPipeIndex, M1, upTemperature, upPressure, Z1, Gamma1, RG)
            ' solve for orifice area
            param(2) = 1
            ' With c = 1 / (Cd² · KFactor) the coefficients are 1, c and -c. For Cd 0.6 and
            ' KFactor 2, c is about 1.389. A KFactor of zero makes them infinite.
            param(1) = 1 / Pow(Cd, 2) / KFactor
            param(0) = -1 / Pow(Cd, 2) / KFactor

            CommonNumbers.FindRoot(param, 2, AreaRatio, 0, True, False, True, 0.00001)
            Area1 = AreaRatio * UpArea * Cd

            ' To get flow2 from pressure 2, we have to supply the pressure drop across the orifice. We don't know
            ' it yet but we do know the change in stagnation pressure across an orifice is K * dynamic pressure so 
            ' we can use the upstream flow and density to get dynamic pressure -- but we don't know density yet because 
            ' we don't know pressure2 -- so we have iterate.  Start by ignoring temperature change across the orifice when
            ' calculating density

            pressure2 = upPressure - KFactor * 0.0002158399718807119 * Pow(M1, 2) / (2 * density1 * Pow(UpArea, 2))
            pressure2New = pressure2
            Do While Not ((DeltaArea < tolerance) Or LoopCounter > maxCounter)
                LoopCounter = LoopCounter + 1
                AreaNew = Area1
                M1New = M_Trans(F_Trans(upPressure, upTemperature, M1, Area1), Z1, Gamma1, RG)
                pressure2New = PStatic(UpPipeIndex, upPressure, M1New, Gamma1, RG, upTemperature, Temperature1, -1)
                ' pressure2 keeps its first estimate, so each pass rescales the area by the ratio
                ' of that estimate to the latest static pressure.
                Area1 = AreaNew * pressure2 / pressure2New

                ' The iterated area is never allowed below the sonic area of the upstream pipe.
                If Area1 < Area Then
                    Area1 = Area
                End If
                DeltaArea = Abs(((AreaNew - Area1) / Area1))
            Loop

            ' After more than maxCounter passes without converging, a special output flag value is
            ' returned instead of an area, so callers must check for it. The loop runs at most
            ' maxCounter + 1 passes.
            If LoopCounter > maxCounter Then
                OrificeArea = CSng(COMMON.GetSpecialOutputFlags(3, False))
            Else
                ' Divides the effective flow area by Cd to give the orifice area. For example,
                ' 0.003 m² with Cd 0.6 gives 0.005 m².
                OrificeArea = Area1 / Cd
            End If


        End If

        FindOrificeEquivArea = OrificeArea
    End Function

    Friend Function FindKnownUserUnitsFlowInLeg(ByRef Leg As Integer) As Single

        Dim JctIndexA As Integer
        Dim JctIndexB As Integer
        FindKnownUserUnitsFlowInLeg = 0
        With SolverLegObj(Leg)
            JctIndexA = .JctIndexAtEndPoint(1)
            JctIndexB = .JctIndexAtEndPoint(2)
        End With
        ' The order of checks sets precedence. A type 3 junction at either end wins over
        ' everything, then a type 11 end gives zero, then a flow control valve, then a type 17
        ' junction. End A is checked before end B at each level.
        If JctObj(JctIndexA).JctType = 3 Then
            FindKnownUserUnitsFlowInLeg = JctObj(JctIndexA).JFlowKnown.Flow
        ElseIf JctObj(JctIndexB).JctType = 3 Then
            FindKnownUserUnitsFlowInLeg = JctObj(JctIndexB).JFlowKnown.Flow
        ElseIf JctObj(JctIndexA).JctType = 11 Then
            FindKnownUserUnitsFlowInLeg = 0.0!
        ElseIf JctObj(JctIndexB).JctType = 11 Then
            FindKnownUserUnitsFlowInLeg = 0.0!
        ElseIf JctIsFCV(JctIndexA) Then
            FindKnownUserUnitsFlowInLeg = JctObj(JctIndexA).JControlValve.ControlValue
        ElseIf JctIsFCV(JctIndexB) Then
            FindKnownUserUnitsFlowInLeg = JctObj(JctIndexB).JControlValve.ControlValue
        ElseIf JctObj(JctIndexA).JctType = 17 Then
            If JctObj(JctIndexA).JPump.PumpType = PumpTypeEnum.PUMP_TYPE_POLYNOMIAL Then
                ' this is a flow pump, set the output of the junction to the flow of the pump
                FindKnownUserUnitsFlowInLeg = JctObj(JctIndexA).JPump.DesignFlowHead
            ElseIf JctObj(JctIndexA).JPump.ControlType = ControlTypeEnum.CONTROLTYPE_FLOW And PumpCtrlState(JctIndexA) = PumpCurveEnum.PUMP_CURVE_FLOW Then
                ' known flow specified at a controlling pump
                FindKnownUserUnitsFlowInLeg = JctObj(JctIndexA).JPump.ControlValue
            End If
        ElseIf JctObj(JctIndexB).JctType = 17 Then
            If JctObj(JctIndexB).JPump.PumpType = PumpTypeEnum.PUMP_TYPE_POLYNOMIAL Then
                FindKnownUserUnitsFlowInLeg = JctObj(JctIndexB).JPump.DesignFlowHead
            ElseIf JctObj(JctIndexB).JPump.ControlType = ControlTypeEnum.CONTROLTYPE_FLOW And PumpCtrlState(JctIndexB) = PumpCurveEnum.PUMP_CURVE_FLOW Then
                FindKnownUserUnitsFlowInLeg = JctObj(JctIndexB).JPump.ControlValue
            End If
        End If
    End Function
    ''' =================================================================
    ''' <summary>
    ''' Searches the legs connected to a leg for one that can set the reference pressure and sets the flow group
    ''' </summary>
    ''' <param name="LegDone"></param>
    ''' <param name="LegIndex"></param>
    ''' <param name="StartJctIndex"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' =================================================================
    Private Function FindRefPressureAndSetFlowGroup(ByRef LegDone() As Integer, ByRef LegIndex As Integer, ByRef StartJctIndex As Integer) As Boolean
        If EXE_Mode Then On Error Resume Next
        Dim CanSetPressure As Boolean
        Dim JctIndex As Integer
        Dim JctTypeInt As Integer
        Dim TestLegIndex As Integer
        Dim FoundRefPressureInLeg As Boolean
        Dim ThisJctIndex As Integer


        ' LegDone is shared by the whole recursion, so a leg that has been reached is never
        ' searched again, even from another branch. This stops loops in the network, but it makes
        ' the result depend on leg order. True is stored as -1 in the Integer array, and any
        ' nonzero entry counts as done.
        If LegDone(LegIndex) Then
            ' Note CanSetPressure is false
            Exit Function
        End If
        ' Mark the leg as having been processed
        LegDone(LegIndex) = True
        ' The opposite junction is the one needing to have its pressure set

        JctIndex = SolverLegObj(LegIndex).FirstJctIndex
        ' Take the end of the leg that is away from the junction the search arrived from.
        If JctIndex = StartJctIndex Then JctIndex = SolverLegObj(LegIndex).LastJctIndex
        ' Returns False, the default value, for a leg that ends at a node.
        If JctIndex = 0 Then
            ' this leg is connected to a node rather than to a junction
            Exit Function
        End If

        ' check if this leg can set the pressure
        CanSetPressure = JctCanSetLegPressure(LegIndex, JctIndex)

        If CanSetPressure Then
            If SolverLegObj(LegIndex).FlowGroup = CLegObject.leggroupEnum.leggroupOutflow Then
                ' this leg was previously designated as an outflow.  It should be an inflow to be the pressure setter
                SolverLegObj(LegIndex).FlowGroup = CLegObject.leggroupEnum.leggroupInflow
            End If
            FindRefPressureAndSetFlowGroup = True

            Exit Function


        End If


        Dim StopLookingAtLeg As Boolean = False
        JctTypeInt = JctObj(JctIndex).JctType

        ' The search does not pass through these junctions: type 9 unless it is a PDCV, flow
        ' pumps, exit types and PRV relief valves.
        If CBool(JctTypeInt = 9) And Not JctIsPDCV(JctIndex) Then
            StopLookingAtLeg = True

        ElseIf CBool(JctTypeInt = 17) And JctIsFlowPump(JctIndex) Then
            StopLookingAtLeg = True

        ElseIf Is_Exit_Type(JctIndex) Then
            StopLookingAtLeg = True

        ElseIf CBool(JctTypeInt = 21) Then
            If JctObj(JctIndex).JReliefValve.ValveType = ReliefValveTypeEnum.RV_TYPE_PRV Then
                StopLookingAtLeg = True
            End If
        End If

        ' See if one of the other legs at JctIndex can set the ppressure
        If StopLookingAtLeg Then
            FindRefPressureAndSetFlowGroup = False
            Exit Function

        End If

        ' Depth-first over the other open legs at the far junction. The first success ends the
        ' search, and each leg on the way back is flipped from outflow to inflow as the recursion
        ' unwinds.
        For ThisJctIndex = 1 To JctObj(JctIndex).NumLegsAtJct
            TestLegIndex = JctObj(JctIndex).LegsAtJct(ThisJctIndex)
            If TestLegIndex <> LegIndex And SolverLegObj(TestLegIndex).LegType <> CLegObject.legtypeEnum.legtypeClosed Then
                FoundRefPressureInLeg = FindRefPressureAndSetFlowGroup(LegDone, TestLegIndex, JctIndex)
                If FoundRefPressureInLeg Then
                    If SolverLegObj(LegIndex).FlowGroup = CLegObject.leggroupEnum.leggroupOutflow Then
                        ' this leg was previously designated as an outflow.  It should be an inflow to be the pressure setter
                        SolverLegObj(LegIndex).FlowGroup = CLegObject.leggroupEnum.leggroupInflow
                    End If
                    FindRefPressureAndSetFlowGroup = True


                    Exit Function

                End If

            End If
        Next ThisJctIndex

        FindRefPressureAndSetFlowGroup = False
    End Function

#End Region

End Module
