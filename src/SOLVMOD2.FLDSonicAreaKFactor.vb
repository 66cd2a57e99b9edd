' Computes junction and pipe quantities derived from the solved flow state. It covers four things:
' the sonic (choked) area at a junction boundary, the adiabatic and isothermal friction-length
' functions with their slopes in Mach squared, unit-converted pipe results, and fluid properties
' from whichever property source the system is set to. It also computes loss coefficients for
' momentum mixing and static pressure at branch junctions. Most routines read the Output* fields
' of PipeObj and JctObj, such as stagnation pressure and temperature, gamma, Mach number and flow.
' The K factors all end by dividing a pressure difference by the pipe's dynamic pressure from
' DynPressureInPipe_Arrow.
Imports System.Math

Partial Module SOLVMOD2

    ''' <summary>
    ''' Finds the first non-zero signed pipe slot of the junction and reads that pipe's end state.
    ''' It returns Flow*sqrt(T0)/P0/MachFunction(Mach 1), adjusted by junction type, or the flag
    ''' from GetSpecialOutputFlags(3, False) when no area can be given. Flow1 is ByRef and its
    ''' default sentinel means "not supplied", so when it is omitted the function fills it and a
    ''' caller passing a variable gets the flow used back.
    ''' </summary>
    Friend Function FindSonicAreaForOutput(ByRef JctIndex As Integer, Optional ByRef Flow1 As Single = -1.0E+30) As Single
        ' Purpose is to return sonic area found by upstream option for boundary areas upstream of bleed junctions

        Dim PipeEnd As Integer
        Dim PipeIndex As Integer
        Dim AreaSonic As Single
        Dim FunctionType As Integer
        Dim Gamma, z As Double
        Dim RG As Double
        Dim n As Integer

        n = 0
        FunctionType = 0
        With JctObj(JctIndex)
            ' The sign of the signed index shows which end of the pipe touches the junction:
            ' positive means the pipe's end 2 sits here, negative means end 1.
            If .PipeIndexSigned(1) > 0 Then
                PipeIndex = .PipeIndex(1)
                PipeEnd = 2
            ElseIf .PipeIndexSigned(1) < 0 Then
                PipeIndex = .PipeIndex(1)
                PipeEnd = 1
            Else
                PipeIndex = 0
            End If
            ' Slot 2 is tried only when slot 1 gave no pipe, so slot 1 takes priority.
            If PipeIndex = 0 Then
                If .PipeIndexSigned(2) > 0 Then
                    PipeIndex = .PipeIndex(2)
                    PipeEnd = 2
                ElseIf .PipeIndexSigned(2) < 0 Then
                    PipeIndex = .PipeIndex(2)
                    PipeEnd = 1
                Else
                    PipeIndex = 0
                End If
            End If
        End With
        ' With no connected pipe there is no state to compute from, so the special output flag is
        ' returned instead of an area.
        If PipeIndex = 0 Then
            FindSonicAreaForOutput = GetSpecialOutputFlags(3, False)
            Exit Function
        End If


        With PipeObj(PipeIndex)

            Gamma = .OutputGamma(PipeEnd)
            z = .OutputZ(PipeEnd)
            RG = .OutputRg(PipeEnd)
            ' A zero stagnation pressure would divide by zero below, and a negative one would give
            ' a negative area, so both return the flag.
            If .OutputPressureStag(PipeEnd) <= 0.0# Then
                FindSonicAreaForOutput = GetSpecialOutputFlags(3, False)
                Exit Function
            End If

            ' Any value under -1e29 is treated as the -1e30 default, meaning no flow was passed
            ' in.
            If Flow1 < -1.0E+29 Then
                ' For junction type 21 with valve type 3, the spray mass flow is used. For type 16
                ' with exactly two pipes, the spray outlet flow is used. Every other case takes
                ' the connected pipe's own flow. Abs keeps the area positive whatever the flow
                ' direction.
                If JctObj(JctIndex).JctType = 21 Then
                    If JctObj(JctIndex).JReliefValve.ValveType = 3 Then
                        Flow1 = Abs(JctObj(JctIndex).JReliefValve.MDotSpray)
                    Else
                        Flow1 = Abs(.OutputFlowPipe)
                    End If
                ElseIf JctObj(JctIndex).JctType = 16 Then
                    If JctObj(JctIndex).NumberOfPipes = 2 Then
                        Flow1 = Abs(JctObj(JctIndex).JSpray.FlowOut)
                    Else
                        Flow1 = Abs(.OutputFlowPipe)
                    End If
                Else
                    Flow1 = Abs(.OutputFlowPipe)
                End If
            End If
            ' Worked example: Flow1 = 2, T0 = 400 and P0 = 100 give 2*20/100 = 0.4, which is then
            ' divided by the mass-flow function at Mach 1 for this gamma, Z and Rg.
            AreaSonic = Flow1 * Sqrt(.OutputTemperatureStag(PipeEnd)) / .OutputPressureStag(PipeEnd) / MachFunction(1.0#, Gamma, z, RG)
        End With
        Select Case JctObj(JctIndex).JctType
            Case CJctCommon.JunctionTypeEnum.jtBINARYSPLIT, CJctCommon.JunctionTypeEnum.jtTRINARYSPLIT '2-way split
                ' A split junction reports an area only when it has fewer than two pipes and its
                ' junction flow is effectively zero (at most 1e-8). Otherwise it returns the flag.
                If JctObj(JctIndex).NumberOfPipes >= 2 Or Abs(JctObj(JctIndex).FlowJct) > 0.00000001 Then
                    FindSonicAreaForOutput = GetSpecialOutputFlags(3, False)
                    Exit Function
                Else
                    FindSonicAreaForOutput = AreaSonic
                End If
            Case CJctCommon.JunctionTypeEnum.jtSPRAY 'Spray
                ' With spray type 1 and a positive hole count, the total area is shared evenly.
                ' For example, 0.4 over 8 holes gives 0.05 per hole. A zero hole count falls
                ' through to the total area.
                If JctObj(JctIndex).JSpray.SprayType = 1 And JctObj(JctIndex).JSpray.SpargerHoles > 0 Then
                    FindSonicAreaForOutput = AreaSonic / JctObj(JctIndex).JSpray.SpargerHoles
                Else
                    FindSonicAreaForOutput = AreaSonic
                End If
            ' Pump junctions always report the flag, even though AreaSonic was computed above.
            Case CJctCommon.JunctionTypeEnum.jtPUMP  'Pump
                FindSonicAreaForOutput = GetSpecialOutputFlags(3, False)
            Case Else
                FindSonicAreaForOutput = AreaSonic
        End Select

    End Function

    Private Function fL_D_Adiabatic(ByRef M As Double, ByRef GAMMA As Double) As Double
        'From JANNAF Combustion Manual Volume 4
        '***************************************************************************************************
        '*   Purpose:       Determines L_D for Adiabatic Pipe
        '*
        '*   Inputs:
        '*                  m             =   Mach Number
        '*                  GAMMA         =   Gamma
        '*
        '*   Outputs:
        '*                  fL_D_Adiabatic  =   Wall Friction Factor * Pipe L/D
        '*
        '*   Calls:         Log
        '*
        '*   Date: 12/13/96
        '*
        '***************************************************************************************************
        If M = 0.0# Or GAMMA = 0.0# Then
            fL_D_Adiabatic = 0.0#
        Else
            Dim MSQ As Double
            MSQ = M ^ 2
            fL_D_Adiabatic = (1.0# - MSQ) / (GAMMA * MSQ) _
                                + (GAMMA + 1.0#) / (2.0# * GAMMA) * Log((GAMMA + 1.0#) * MSQ / (2.0# * (1.0# + MSQ * (GAMMA - 1.0#) / _
                                    2.0#)))
        End If
    End Function

    ''' <summary>
    ''' Slope of fL_D_Adiabatic with respect to M², taken term by term: d/dx of (1-x)/(γx) is
    ''' -1/(γx²), and the log term gives X/x - XY/(1+Yx). At M = 1 this is -1/γ + (γ+1)/(2γ) -
    ''' (γ-1)/(2γ) = 0, so the slope is flat at the sonic point.
    ''' </summary>
    Private Function fL_D_Adiabatic_dMSQ(ByRef M As Double, ByRef GAMMA As Double) As Double
        'From JANNAF Combustion Manual Volume 4
        '***************************************************************************************************
        '*   Purpose:       Determines derivative of L_D for Adiabatic Pipe with respect to Mach Number squared
        '*
        '*   Inputs:
        '*                  m             =   Mach Number
        '*                  GAMMA         =   Gamma
        '*
        '*   Outputs:
        '*                  fL_D_Adiabatic_dMSQ  =   Derivative of Wall Friction Factor * Pipe L/D
        '*
        '*   Date: 12/13/96
        '*
        '***************************************************************************************************
        If M = 0.0# Or GAMMA = 0.0# Then
            fL_D_Adiabatic_dMSQ = 0.0#
        Else
            Dim MSQ As Double
            Dim X As Double
            Dim Y As Double
            MSQ = M ^ 2
            ' X is the log coefficient (γ+1)/(2γ) from the adiabatic formula, and Y is (γ-1)/2
            ' from its denominator.
            X = (GAMMA + 1.0#) / (2.0# * GAMMA)
            Y = (GAMMA - 1.0#) / 2.0#
            fL_D_Adiabatic_dMSQ = -1.0# / (GAMMA * MSQ ^ 2) + X / MSQ - X * Y * (1.0# / (1.0# + Y * MSQ))
        End If
    End Function

    ''' <summary>
    ''' Isothermal counterpart: (1-γM²)/(γM²) + ln(γM²). This reaches 0 at M = 1/sqrt(γ), where both
    ''' terms vanish. For γ = 1.4 that is at M ≈ 0.845. The same zero-input guard applies.
    ''' </summary>
    Private Function fL_D_Isothermal(ByRef M As Double, ByRef GAMMA As Double) As Double
        'From JANNAF Combustion Manual Volume 4
        '***************************************************************************************************
        '*   Purpose:       Determines L_D for Isothermal Pipe
        '*
        '*   Inputs:
        '*                  m             =   Mach Number
        '*                  GAMMA         =   Gamma
        '*
        '*   Outputs:
        '*                  fL_D_Isothermal  =   Wall Friction Factor * Pipe L/D
        '*
        '*   Calls:         Log
        '*
        '*   Date: 12/13/96
        '*
        '***************************************************************************************************
        If M = 0.0# Or GAMMA = 0.0# Then
            fL_D_Isothermal = 0.0#
        Else
            Dim MSQ As Double
            MSQ = M ^ 2
            fL_D_Isothermal = (1.0# - GAMMA * MSQ) / (GAMMA * MSQ) + Log(GAMMA * MSQ)
        End If
    End Function

    ''' <summary>
    ''' Slope of fL_D_Isothermal with respect to M²: -1/(γx²) + 1/x where x = M². At x = 1/γ this
    ''' gives -γ + γ = 0, matching the zero of the isothermal function.
    ''' </summary>
    Private Function fL_D_Isothermal_dMSQ(ByRef M As Double, ByRef GAMMA As Double) As Double
        'From JANNAF Combustion Manual Volume 4
        '***************************************************************************************************
        '*   Purpose:       Determines derivative of L_D for Isothermal Pipe with respect to Mach Number squared
        '*
        '*   Inputs:
        '*                  m             =   Mach Number
        '*                  GAMMA         =   Gamma
        '*
        '*   Outputs:
        '*                  fL_D_Isothermal_dMSQ  =   Derivative of Wall Friction Factor * Pipe L/D
        '*
        '*   Date: 12/13/96
        '*
        '***************************************************************************************************
        If M = 0.0# Or GAMMA = 0.0# Then
            fL_D_Isothermal_dMSQ = 0.0#
        Else
            Dim MSQ As Double
            Dim X As Double
            Dim Y As Double
            MSQ = M ^ 2
            X = (GAMMA + 1.0#) / (2.0# * GAMMA)
            Y = (GAMMA - 1.0#) / 2.0#
            fL_D_Isothermal_dMSQ = -1.0# / (GAMMA * MSQ ^ 2) + 1.0# / MSQ
        End If
    End Function

    ''' <summary>
    ''' Returns one solved pipe value in TargetUnits, selected by ParameterType. Types not listed in
    ''' the Select return the Single default of 0.
    ''' </summary>
    Private Function GetPipeSolution(ByRef PipeIndex As Integer, ByVal ParameterType As Integer, ByRef EndPoint As Integer, ByVal TargetUnits As String) As Single
        ' return parameter requested using units requested
        Dim JctIndex As Integer

        JctIndex = PipeObj(PipeIndex).JctIndexAtPipeEnd(EndPoint)
        Select Case ParameterType
            Case ParameterTypeEnum.PARAMETER_VELOCITY
                ' Velocity comes from VelocityInPipe with station 0 whatever EndPoint is, then is
                ' multiplied by a conversion factor from feet per second.
                GetPipeSolution = VelocityInPipe(PipeIndex, 0) * UNITS.Convert_From_FPS(TargetUnits)
                Exit Function
            Case ParameterTypeEnum.PARAMETER_PRESSURE
                Dim X As Integer
                ' For total pressure, end 1 maps to the vane inlet station and any other EndPoint
                ' maps to the vane exit station.
                If EndPoint = 1 Then
                    X = PipeObjectStationEnum.pipeSTATION_VANEINLET
                Else
                    X = PipeObjectStationEnum.pipeSTATION_VANEEXIT
                End If
                GetPipeSolution = UNITS.ConvertPressure(SolveMod.MaxMinPipePress(PipeIndex, X, False, False), "", TargetUnits, -1)
                Exit Function
            Case ParameterTypeEnum.PARAMETER_ABSSTATICPRESSURE
                ' Static pressure follows the same end-1-or-other split, but uses the plain pipe
                ' end stations.
                If EndPoint = 1 Then
                    GetPipeSolution = UNITS.ConvertPressure(SolveMod.MaxMinPipePress(PipeIndex, FirstPipeEndEnum.pipeEND_1, False, False), "", TargetUnits, -1)
                Else
                    GetPipeSolution = UNITS.ConvertPressure(SolveMod.MaxMinPipePress(PipeIndex, FirstPipeEndEnum.pipeEND_2, False, False), "", TargetUnits, -1)
                End If
            Case ParameterTypeEnum.PARAMETER_TEMPERATURE
                ' Temperature is the stagnation temperature stored for the requested end, narrowed
                ' to Single before conversion.
                GetPipeSolution = UNITS.ConvertTemperature(CSng(PipeObj(PipeIndex).OutputTemperatureStag(EndPoint)), "", TargetUnits)
                Exit Function
        End Select


    End Function

    ''' <summary>
    ''' Fills CP1, GAMMA, ZValue and ASonic through ByRef arguments at the given T and p. The
    ''' property source is chosen by COMPDATA.SystemData.DatabaseSource (1, 2, 4 or 6); any other
    ''' value leaves the outputs as passed in. When ExtendedProps is true it also sets viscosity,
    ''' conductivity and the Reynolds number for mdot. T and p are ByVal, so the limiting below does
    ''' not change the caller's values.
    ''' </summary>
    Friend Sub GetProps_Cp_Gamma_Z_ASonic(ByVal Pipe As Integer, ByVal T As Double, ByVal p As Double, ByRef CP1 As Single, ByRef GAMMA As Double, ByRef ZValue As Double, ByRef ASonic As Double, Optional ByRef ExtendedProps As Boolean = False, Optional ByRef mdot As Double = 0.0#, Optional ByRef Mu1 As Double = 0.0#, Optional ByRef kt1 As Double = 0.0#, Optional ByRef ReNum As Single = 0.0#, Optional ByRef TMeanSupplied As Boolean = False, Optional ByRef GetUncorrectedGamma As Boolean = False)
        'This computes Cp1, Z, Gamma and sonic velocity as a function of P and T
        'using the property source selected for the system

        Dim inputAphase As Integer
        Dim InputCodes(6) As Integer
        Dim OutputNumbers(6) As Double
        Dim calltype As Integer
        Dim phasecalKey As FLUID.allowphaseEnum
        Dim Rg1 As Double

        ' T and p are clamped first so that every property source below sees values inside the
        ' solver's limits.
        T = TemperatureLimit(T)
        p = PressureLimit(p)

        ' A non-positive pipe index takes the gas constant from pipe 1, so pipe 1 must exist.
        If Pipe > 0 Then Rg1 = PipeObj(Pipe).OutputRg(1) Else Rg1 = PipeObj(1).OutputRg(1)

        If COMPDATA.SystemData.DatabaseSource = 1 Then
            CP1 = CP_Arrow(Pipe, T, p)
            ZValue = Z(Pipe, p, T, ZValue)
            GAMMA = GammaInPipe(Pipe, T, p, CP1, GetUncorrectedGamma)
            ASonic = a_sonic(Pipe, T, p, ZValue, GAMMA, Rg1)
            If ExtendedProps Then
                Mu1 = mu(Pipe, T, p)
                kt1 = kt(Pipe, T, p)
                Dim MWT1 As Double
                ' rho's result is passed to Re_Arrow in the density position.
                MWT1 = rho(Pipe, p, T, Rg1, ZValue)
                ReNum = Re_Arrow(Pipe, mdot, T, p, TMeanSupplied, True, MWT1, GAMMA, ASonic, Mu1)
            End If
        ElseIf COMPDATA.SystemData.DatabaseSource = 2 Then
            'get Cp1 from cpcalc...
            Chempak.AFTSetConcentrations(SolveMod.NumberOfPureFluids, Pipe, COMPDATA.objtypesEnum.objtypePipe, COMPDATA.SolutionData.ConcentrationBalance)

            ' After the Cp and Z calls, a calltype above zero forces Z to 1, as does a
            ' non-positive Z, so a_sonic never gets a zero or negative Z.
            CP1 = Chempak.RENVEVIAGetChempakPropertyPT(5, p, T, 0, calltype, 0, True, 1)
            ZValue = Chempak.RENVEVIAGetChempakPropertyPT(8, p, T, 0, calltype, 0, True, 1)
            If calltype > 0 Then
                ' Neither Z nor Cp exists as function of T, so set Z to 1
                ZValue = 1.0#
            ElseIf ZValue <= 0.0# Then
                ZValue = 1.0#
            End If
            ' A user gamma overrides the property value only when it is above 1. Otherwise the
            ' looked-up gamma is clamped to between 1.0001 and 3, then scaled by GammaCorrection.
            If COMPDATA.SystemData.GammaSource = GammaEnum.gammaUSER And COMPDATA.SystemData.GammaUser > 1 Then
                GAMMA = COMPDATA.SystemData.GammaUser
            Else
                Dim GammaNum As Double = Chempak.RENVEVIAGetChempakPropertyPT(11, p, T, 0, calltype, 0, True, 1)
                If GammaNum < 1 Then GammaNum = 1.0001
                If GammaNum > 3 Then GammaNum = 3
                GAMMA = GammaCorrection(Pipe, p, T, Rg1) * GammaNum
            End If
            ASonic = a_sonic(Pipe, T, p, ZValue, GAMMA, Rg1)

            If ExtendedProps = True Then
                Mu1 = Chempak.RENVEVIAGetChempakPropertyPT(6, p, T, 0, calltype, 0, True, 1)
                kt1 = Chempak.RENVEVIAGetChempakPropertyPT(7, p, T, 0, calltype, 0, True, 1)
                Dim Density As Double
                Density = Chempak.RENVEVIAGetChempakPropertyPT(2, p, T, 0, calltype, 0, True, 1)
                ReNum = Re_Arrow(Pipe, mdot, T, p, TMeanSupplied, False, Density, GAMMA, ASonic, Mu1)
            End If

        ElseIf COMPDATA.SystemData.DatabaseSource = 4 Then
            'get Cp1 from cpcalc...
            inputAphase = 4
            ' Output slots 1 to 4 return density, Cp, gamma and sonic velocity in that order,
            ' matching how OutputNumbers is read below.
            InputCodes(1) = 4
            InputCodes(2) = 14
            InputCodes(3) = 17
            InputCodes(4) = 16
            ' With extended properties, two more codes fill slots 5 and 6 and the requested count
            ' rises from 4 to 6.
            If ExtendedProps = True Then
                InputCodes(inputAphase + 1) = 13
                InputCodes(inputAphase + 2) = 12
                inputAphase = inputAphase + 2
            End If
            phasecalKey = FLUID.allowphaseEnum.allowphaseVaporOnly
            ASMEMod97.CalcASME97Props(1, p, "psia", 2, T, "deg. R", inputAphase, InputCodes, OutputNumbers, phasecalKey, calltype)
            ' A non-zero return sets SolverError and exits before any output is written, so the
            ' caller keeps its previous CP1, GAMMA, Z and ASonic.
            If calltype <> 0 Then
                SolverError = SolverErrorEnum.STMCALC_ERROR
                Exit Sub
            End If
            Dim Density As Double
            Density = OutputNumbers(1)
            CP1 = OutputNumbers(2)
            GAMMA = OutputNumbers(3)
            ASonic = OutputNumbers(4)
            If ExtendedProps = True Then
                Mu1 = OutputNumbers(5)
                kt1 = OutputNumbers(6)
            End If
            ' Gamma is clamped here before the user override, so a user gamma above 3 is not
            ' clamped.
            If GAMMA < 1.0# Then GAMMA = 1.0001
            If GAMMA > 3 Then GAMMA = 3
            ' Z is derived from the returned density as p/(T·ρ·Rg) with a constant unit factor, so
            ' it reflects the table density rather than an assumed ideal gas.
            ZValue = p / (T * Density * Rg1 * 0.0069444438888889 / 0.00128506746)
            If COMPDATA.SystemData.GammaSource = GammaEnum.gammaUSER And COMPDATA.SystemData.GammaUser > 1 Then GAMMA = COMPDATA.SystemData.GammaUser Else GAMMA = GammaCorrection(Pipe, p, T, Rg1) * GAMMA
            If ExtendedProps Then ReNum = Re_Arrow(Pipe, mdot, T, p, TMeanSupplied, True, Density, GAMMA, ASonic, Mu1)

        ElseIf COMPDATA.SystemData.DatabaseSource = 6 Then
            ' Properties are looked up for the pipe's own fluid composition, so Pipe must be a
            ' valid positive index here, unlike the Rg1 fallback above.
            CP1 = RefProp.GetProperty_FromPT(RefProp.DynamicPropertyEnum.Cp, p, T, PipeObj(Pipe).FluidComposition, 1)
            ZValue = RefProp.GetProperty_FromPT(RefProp.DynamicPropertyEnum.Z, p, T, PipeObj(Pipe).FluidComposition, 1)
            If calltype > 0 Then
                ' Neither Z nor Cp exists as function of T, so set Z to 1
                ZValue = 1.0#
            ElseIf ZValue <= 0.0# Then
                ZValue = 1.0#
            End If
            If COMPDATA.SystemData.GammaSource = GammaEnum.gammaUSER And COMPDATA.SystemData.GammaUser > 1 Then
                GAMMA = COMPDATA.SystemData.GammaUser
            Else
                Dim GammaNum As Double = RefProp.GetProperty_FromPT(RefProp.DynamicPropertyEnum.Gamma, p, T, PipeObj(Pipe).FluidComposition, 1)
                If GammaNum < 1 Then GammaNum = 1.0001
                If GammaNum > 3 Then GammaNum = 3
                GAMMA = GammaCorrection(Pipe, p, T, Rg1) * GammaNum
            End If

            ASonic = a_sonic(Pipe, T, p, ZValue, GAMMA, Rg1)

            If ExtendedProps = True Then
                Mu1 = RefProp.GetProperty_FromPT(RefProp.DynamicPropertyEnum.Viscosity, p, T, PipeObj(Pipe).FluidComposition, 1)
                kt1 = RefProp.GetProperty_FromPT(RefProp.DynamicPropertyEnum.ThermalConductivity, p, T, PipeObj(Pipe).FluidComposition, 1)
                Dim Density As Double
                Density = RefProp.GetProperty_FromPT(RefProp.DynamicPropertyEnum.Density, p, T, PipeObj(Pipe).FluidComposition, 1)
                ReNum = Re_Arrow(Pipe, mdot, T, p, TMeanSupplied, False, Density, GAMMA, ASonic, Mu1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' K factor for momentum mixing at the pipe's upstream junction. The junction is end 1 when the
    ''' flow is zero or positive and end 2 when it is reversed. GetReferencePipesForPSM supplies the
    ''' reference field pipe (p2index) and a branch pipe (JC2). The mixing pressure change is
    ''' divided by this pipe's dynamic pressure, and 0 is returned when no reference pipe or usable
    ''' flow exists.
    ''' </summary>
    Private Function GetKFactorForMomentumMixingUpstream(ByRef PipeIndex As Integer) As Single
        'This routine is based adv13F (010503) subroutine "Find_K_Factor"
        ' It differers because in attacked cases, the upstream pipe may be on a different field
        'This should be used in calculating the mixing upstream plus in calculating the static pressure in the field pipes
        Dim KMom As Single
        Dim JctIndex, Pipe2Index As Integer
        Dim Pipe1Index As Single
        Dim p2index, P2FieldIndex As Integer
        Dim AreaNoBoundary, F3, p1, FlowNot, Gamma, Temp1, mach1 As Single
        Dim JC2 As Integer
        Dim AngleBoundary As Single
        Dim TempOut As Single
        Dim VelocityIn As Single
        Dim VelocityNot As Single
        Dim i As Integer

        With PipeObj(PipeIndex)
            AngleBoundary = .StaticBoundaryAngle
            If .OutputFlowPipe >= 0.0# Then
                JctIndex = .JctIndexAtPipeEnd(1)
            Else
                JctIndex = .JctIndexAtPipeEnd(2)
            End If
            Pipe1Index = FindPipeEndpoint(PipeIndex, JctIndex)
        End With

        Call GetReferencePipesForPSM(2, PipeIndex, JctIndex, p2index, JC2)

        ' The reference pipe's state is read at the end that touches this junction: stagnation
        ' pressure, flow, temperature, velocity, gamma and Mach.
        If p2index > 0 Then
            P2FieldIndex = FindPipeEndpoint(p2index, JctIndex)
            With PipeObj(p2index)
                AreaNoBoundary = .Area(diaChangeEnum.diaSolverReduced)
                p1 = .OutputPressureStag(P2FieldIndex)
                FlowNot = Abs(.OutputFlowPipe)
                Temp1 = .OutputTemperatureStag(P2FieldIndex)
                VelocityNot = VelocityInPipe(p2index, P2FieldIndex)
                Gamma = .OutputGamma(P2FieldIndex)
                mach1 = .OutputMachNumber(P2FieldIndex)
            End With
            If JC2 > 0 Then
                Pipe2Index = FindPipeEndpoint(JC2, JctIndex)
                F3 = Abs(PipeObj(JC2).OutputFlowPipe)
                TempOut = PipeObj(JC2).OutputTemperatureStag(Pipe2Index)
                VelocityIn = VelocityInPipe(JC2, Pipe2Index)
            Else
                F3 = 0.0#
                TempOut = 0.0#
                VelocityIn = 0.0#
                For i = 1 To JctObj(JctIndex).NumberOfPipes
                    'We may not want to have other boundary pipes here because we might miss the upstream field
                    If JctObj(JctIndex).PipeIndex(i) <> PipeIndex And JctObj(JctIndex).PipeIndex(i) <> p2index Then
                        JC2 = JctObj(JctIndex).PipeIndex(i)
                        Pipe2Index = FindPipeEndpoint(JC2, JctIndex)
                        With PipeObj(JC2)
                            F3 = F3 + Abs(.OutputFlowPipe)
                            TempOut = TempOut + Abs(.OutputFlowPipe) * .OutputTemperatureStag(Pipe2Index)
                            VelocityIn = VelocityIn + Abs(.OutputFlowPipe) * VelocityInPipe(JC2, Pipe2Index)
                        End With
                    End If
                Next i
                TempOut = TempOut / F3
                VelocityIn = VelocityIn / F3
            End If

            If F3 > 0.0# And FlowNot > 0.0# And VelocityNot > 0 Then

                ' KMom = p1·(γM²/2)·(F3/F0)·(1 + T3/T1 - 2(V3/V0)cosθ), with θ in degrees.
                ' Example: p1 = 100, γ = 1.4, M = 0.5, F3/F0 = 0.5, equal temperatures and
                ' velocities, θ = 90 gives 100·0.175·0.5·2 = 17.5.
                KMom = p1 * (Gamma * mach1 ^ 2 / 2 * F3 / FlowNot * (1 + TempOut / Temp1 - 2 * VelocityIn / VelocityNot * Cos(AngleBoundary * 3.1415927 / 180)))
                If UseAltMomentumMixing = True Then
                    ' The alternate form replaces γ/2 with (γ-1)/γ. The same example then gives
                    ' 100·0.2857·0.5·0.25·2 ≈ 7.14.
                    KMom = p1 * ((Gamma - 1) / Gamma) * (F3 / FlowNot) * mach1 ^ 2 * (1 + TempOut / Temp1 - 2 * VelocityIn / VelocityNot * Cos(AngleBoundary * 3.1415927 / 180))
                End If
                GetKFactorForMomentumMixingUpstream = KMom / DynPressureInPipe_Arrow(JctIndex, PipeIndex, PipeObj(PipeIndex).OutputFlowPipe, False, True)

            Else
                GetKFactorForMomentumMixingUpstream = 0.0#
            End If
        Else
            GetKFactorForMomentumMixingUpstream = 0.0#
        End If

    End Function

    ''' <summary>
    ''' K factor for static pressure at the downstream junction: end 2 for zero or positive flow,
    ''' end 1 for reversed flow. The reference pipe's dynamic head, P0 minus the static pressure
    ''' from PStatic, is scaled by the boundary angle and divided by this pipe's dynamic pressure.
    ''' It returns 0 unless the pipe flow is strictly positive.
    ''' </summary>
    Private Function GetKFactorForStaticPressureDownstream(ByRef PipeIndex As Integer) As Single
        'This is based on PSM for static pressure
        Dim p2index, P2FieldIndex As Integer
        Dim AngleBoundary As Single
        Dim DeltaP As Single
        Dim JC2, JctIndex As Integer
        Dim Pipe2Index As Single

        GetKFactorForStaticPressureDownstream = 0.0#

        With PipeObj(PipeIndex)
            AngleBoundary = .StaticBoundaryAngleDownstream
            If .OutputFlowPipe >= 0.0# Then
                JctIndex = .JctIndexAtPipeEnd(2)
            Else
                JctIndex = .JctIndexAtPipeEnd(1)
            End If
            Pipe2Index = FindPipeEndpoint(PipeIndex, JctIndex)
        End With

        Call GetReferencePipesForPSM(1, PipeIndex, JctIndex, p2index, JC2)

        If p2index > 0 Then
            P2FieldIndex = FindPipeEndpoint(p2index, JctIndex)
            With PipeObj(p2index)
                ' Up to 90 degrees only the sin²θ share of the reference head counts; for example,
                ' θ = 30 gives 0.25 of it. Above 90 degrees the full head is used.
                If AngleBoundary <= 90.0# Then
                    DeltaP = (Sin(AngleBoundary * 3.1415927 / 180.0#)) ^ 2 * (.OutputPressureStag(P2FieldIndex) - PStatic(p2index, .OutputPressureStag(P2FieldIndex), .OutputMachNumber(P2FieldIndex), .OutputGamma(P2FieldIndex), .OutputRg(P2FieldIndex), .OutputTemperatureStag(P2FieldIndex), .OutputTemperatureStatic(P2FieldIndex), -1))
                Else
                    DeltaP = .OutputPressureStag(P2FieldIndex) - PStatic(p2index, .OutputPressureStag(P2FieldIndex), .OutputMachNumber(P2FieldIndex), .OutputGamma(P2FieldIndex), .OutputRg(P2FieldIndex), .OutputTemperatureStag(P2FieldIndex), .OutputTemperatureStatic(P2FieldIndex), -1)

                End If
            End With
            With PipeObj(PipeIndex)
                ' Zero or reversed flow skips the division and keeps the 0 set at the start.
                If .OutputFlowPipe > 0.0# Then GetKFactorForStaticPressureDownstream = DeltaP / DynPressureInPipe_Arrow(JctIndex, PipeIndex, .OutputFlowPipe, False, True)
            End With
        Else
            GetKFactorForStaticPressureDownstream = 0.0#
        End If

    End Function

    ''' <summary>
    ''' Same calculation as the downstream version, but at the upstream junction and with the
    ''' upstream boundary angle. It also always applies sin²θ, so θ = 120 gives 0.75 of the head
    ''' rather than all of it.
    ''' </summary>
    Private Function GetKFactorForStaticPressureUpstream(ByRef PipeIndex As Integer) As Single
        'This is based on PSM for static pressure
        Dim p2index, P2FieldIndex As Integer
        Dim AngleBoundary As Single
        Dim DeltaP As Single
        Dim JC2, JctIndex As Integer
        Dim Pipe2Index As Single

        GetKFactorForStaticPressureUpstream = 0.0#

        With PipeObj(PipeIndex)
            AngleBoundary = .StaticBoundaryAngle
            If .OutputFlowPipe >= 0.0# Then
                JctIndex = .JctIndexAtPipeEnd(1)
            Else
                JctIndex = .JctIndexAtPipeEnd(2)
            End If
            Pipe2Index = FindPipeEndpoint(PipeIndex, JctIndex)
        End With

        ' Mode 1 is passed here, as in the downstream function, while momentum mixing passes mode
        ' 2.
        Call GetReferencePipesForPSM(1, PipeIndex, JctIndex, p2index, JC2)

        If p2index > 0 Then
            P2FieldIndex = FindPipeEndpoint(p2index, JctIndex)
            With PipeObj(p2index)
                DeltaP = (Sin(AngleBoundary * 3.1415927 / 180.0#)) ^ 2 * (.OutputPressureStag(P2FieldIndex) - PStatic(p2index, .OutputPressureStag(P2FieldIndex), .OutputMachNumber(P2FieldIndex), .OutputGamma(P2FieldIndex), .OutputRg(P2FieldIndex), .OutputTemperatureStag(P2FieldIndex), .OutputTemperatureStatic(P2FieldIndex), -1))
            End With
            With PipeObj(PipeIndex)
                ' Only strictly positive flow gives a K factor; otherwise the initial 0 stands.
                If .OutputFlowPipe > 0.0# Then GetKFactorForStaticPressureUpstream = DeltaP / DynPressureInPipe_Arrow(JctIndex, PipeIndex, .OutputFlowPipe, False, True)
            End With
        Else
            GetKFactorForStaticPressureUpstream = 0.0#
        End If

    End Function

End Module
