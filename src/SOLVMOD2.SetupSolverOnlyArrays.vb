' Prepares the solver's module-level working arrays and per-pipe and per-junction state before a
' run, and supplies compressible-flow helpers used while solving. SetupSolverOnlyArrays_Arrow
' sizes arrays from MaxPipeIndex, MaxJctIndex and NumberOfPureFluids. It then builds pipe-wall
' heat-transfer sections according to the solution method, loads fluid property coefficients
' converted to internal units, and pushes an averaged gas constant to every pipe and junction.
' Code that reads these arrays depends on it having run first. PStag and PStatic convert between
' stagnation and static pressure, GetReferencePipesForPSM picks the inflow pipes used for special
' loss coefficients at a junction, and GetRhoAtSprayJct estimates a junction density from its
' flowing pipes.
#Region "Imports"
Imports System.Math
Imports CodeBase.COMPDATA
Imports CodeBase.GlobalMod
Imports CodeBase.FileIOModule
Imports CodeBase.SolveMod
Imports CodeBase.ProcsFunctions
#End Region ' Imports

Partial Module SOLVMOD2

#Region "Module-Level Data"
#End Region

    ''' <summary>
    ''' Runs its steps in a fixed order: message, array sizing, heat-transfer sections,
    ''' concentration setup, fluid properties, averaged gas constant, STP constants, junction pumps,
    ''' then results arrays. Setup problems are reported through SolverError rather than raised. A
    ''' missing-conductivity error leaves through Exit_Sub early, so every later step, including the
    ''' Rg averaging and the results arrays, is skipped for that run.
    ''' </summary>
    Friend Sub SetupSolverOnlyArrays_Arrow(Optional ByRef ShowIterateFormMessages As Boolean = False)

        Dim i, Tidx As Integer
        Dim j, k As Integer
        Dim p As CPipe
        Dim Rg_Avg As Single
        Dim Cpg1 As Single
        Dim ff As Object
        Dim PropOption As Integer
        Dim DP_BranchOffset() As Single

        ' With ErrorTrap off, errors are not caught here and propagate to the caller instead of
        ' setting SolverError.
        If ErrorTrap Then On Error GoTo Err_Trap

        If ShowIterateFormMessages Then
            With FORMIterate.LST_Message
                .Items.Add("Setting up input...")
                .TopIndex = .Items.Count - 1
            End With
            ' Lets the message list repaint before the long setup work blocks the UI thread.
            System.Windows.Forms.Application.DoEvents()
        End If


        'Dimension input flow variables
        ReDim KLJ_UpJctFlowPositive(MaxPipeIndex), KLJ_UpJctFlowNegative(MaxPipeIndex), KLJ_DownJctFlowPositive(MaxPipeIndex), KLJ_DownJctFlowNegative(MaxPipeIndex)
        ' ReDim without Preserve discards previous contents, so every run starts these per-pipe
        ' arrays at zero.
        ReDim DP_In(MaxPipeIndex), DP_Out(MaxPipeIndex)
        ' Gives each junction five constant slots, indexed 0 to 4.
        ReDim JctConstant(MaxJctIndex, 4)

        ReDim P_Exit(MaxJctIndex)
        ReDim JctFluidSource(MaxJctIndex)
        ReDim Temperature_InFlowPipe(MaxJctIndex)
        ReDim DP_BranchOffset(MaxJctIndex)
        ReDim SpecialBalanceConcentration(MaxJctIndex)

        ' Scales 32.17404, standard gravity in ft/s^2, by the system gravity setting.
        G = 32.17404 * SystemData.Gravity

        ConductivityObj = Nothing
        ' A new conductivity object replaces any left from an earlier run before SetupObj
        ' initialises it.
        ConductivityObj = New CMatInsThermalProps
        Call ConductivityObj.SetupObj() 'New routine

        'Create section objects for heat transfer analysis
        For i = 1 To MaxPipeIndex
            p = PipeObj(i)
            ' Elevations are taken from the junctions before any section data is built.
            p.SetEndElevationsToJcts()

            If p.HeatTransferModel <> HeatTransferCoefficientModel.none Then
                p.OutputTemperatureStag(1) = 530
            Else
                p.OutputTemperatureStag(1) = PipeObj(i).AmbientTemperatureDegR
            End If
            p.OutputTemperatureStag(2) = p.OutputTemperatureStag(1)

            ' Wall sections are created only for the finite-difference and critical-velocity
            ' methods. Under any other method PipeWallHT is left as it was.
            Select Case SolutionData.SolutionMethod
                Case SolutionMethods.ImplicitFiniteDifference, SolutionMethods.ExplicitFiniteDifference, _
                     SolutionMethods.ImplicitCrankNicolson, SolutionMethods.Crank_Nicolson_Iteration
                    Select Case p.HeatTransferModel
                        Case HeatTransferCoefficientModel.InsulatedPipeKnown, HeatTransferCoefficientModel.BuriedPipe, _
                             HeatTransferCoefficientModel.ConvectionSimple, HeatTransferCoefficientModel.ConvectionComplex
                            ' Forces at least one section when NumCompSections is zero or
                            ' negative.
                            If p.NumCompSections >= 1 Then
                                p.PipeWallHT.CreateSections(p.NumCompSections)
                            Else
                                p.PipeWallHT.CreateSections(1)
                            End If

                            'Set the Pwht() array to the ambient temp
                            'Cycle through the fine compressible flow points in the heat transfer array so that initial values are valid
                            For j = 0 To 6
                                ' Walks rows 0 to 6 across sections 0 to NumSections inclusive.
                                ' Any entry at or below zero, such as a freshly created 0, becomes
                                ' the ambient temperature. Only row 0 is then clamped through
                                ' TemperatureLimit.
                                For k = 0 To p.PipeWallHT.NumSections
                                    If p.PipeWallHT(j, k) <= 0 Then p.PipeWallHT(j, k) = p.AmbientTemperatureDegR
                                    If j = 0 Then p.PipeWallHT(j, k) = SolveMod.TemperatureLimit(p.PipeWallHT(j, k))

                                Next

                            Next

                        Case HeatTransferCoefficientModel.InsulatedPipe, HeatTransferCoefficientModel.InsulatedPipeSimple
                            ' These insulated models always get a single section, whatever
                            ' NumCompSections holds.
                            p.PipeWallHT.CreateSections(1)

                    End Select


                Case SolutionMethods.ImplicitFDCriticalVelocity, SolutionMethods.ExplicitFDCriticalVelocity
                    ' Overwrites the pipe's own section count with the global setting, so the
                    ' change persists on the pipe object. A setting of 0 becomes 1.
                    p.NumCompSections = SolutionData.NumInternalSectionsForSimpliedMethods
                    If p.NumCompSections = 0 Then p.NumCompSections = 1
                    p.PipeWallHT.CreateSections(p.NumCompSections)

            End Select

            p = Nothing
        Next

        'Setup concentration arrays
        Select Case SystemData.ProjectFluid(1).FluidType

            ' Single-component fluid types force one fluid and disable concentration balance.
            ' Pipes and junctions get no concentration arrays in this case.
            Case FluidTypeEnum.Pure, FluidTypeEnum.VaporLiquid, FluidTypeEnum.HeatTransfer
                NumberOfPureFluids = 1
                SolutionData.ConcentrationBalance = False

            ' For mixtures, NumberOfPureFluids keeps the value it already has. Balance is enabled
            ' only when there is more than one fluid. Fluid types not listed here change none of
            ' these settings.
            Case FluidTypeEnum.NonCondensing, FluidTypeEnum.MixtureSolution

                If NumberOfPureFluids = 1 Then
                    SolutionData.ConcentrationBalance = False
                Else
                    SolutionData.ConcentrationBalance = True 'Set to default value
                End If

                For i = 1 To MaxPipeIndex
                    PipeObj(i).InitializeConcentrations(NumberOfPureFluids)
                Next

                For i = 1 To MaxJctIndex
                    'Would be good to call this only for junctions to which a fluid is added or removed
                    JctObj(i).InitializeConcentrations(NumberOfPureFluids)
                Next

        End Select

        'Setup initial concentrations for special concentration balance
        ReDim OldConcentration(NumberOfPureFluids)

        'Setup concentration array for flow into branches and rejunctions

        If NumberOfComponentTypes(PossComponents.Rejunction) > 0 Then
            ' Branch-inflow concentrations are sized only when the model contains a rejunction.
            ' Otherwise the array keeps whatever size it had.
            ReDim Concentration_BranchInFlow(MaxJctIndex, NumberOfPureFluids)
        End If

        ReDim MoleFractionHolder(NumberOfPureFluids), MassFractionHolder(NumberOfPureFluids)

        'Setup the fluid properties arrays.
        ReDim HRef_Prop(NumberOfPureFluids), TRef_Prop(NumberOfPureFluids), Mw_Prop(NumberOfPureFluids), Rg_Prop(NumberOfPureFluids)
        ' The property arrays are sized to NumberOfPureFluids, and the loops below fill indices 1
        ' to NumberOfPureFluids only.
        ReDim Temp_Prop(NumberOfPureFluids), Tc_Prop(NumberOfPureFluids), Pc_Prop(NumberOfPureFluids)
        ReDim cp_Prop(NumberOfPureFluids), mu_Prop(NumberOfPureFluids), kt_Prop(NumberOfPureFluids), h_Prop(NumberOfPureFluids), rho_Prop(NumberOfPureFluids)
        ''''''''''''''''''
        'Mixture limitation
        ''''''''''''''''''
        SetUpFluidSource()

        If DemoType = Demos.ThreeD_Model Then
            ' The demo path replaces all database and project property loading.
            SetupDemoFluidProps()
        Else

            Dim FluidName As String
            Dim ProjFluid As CFluid


            'Get the molecular weight and specific gas constant for each of the fluids
            For i = 1 To NumberOfPureFluids

                ' Every source sets Rg as 1.9858532979618 divided by molecular weight. For water,
                ' 1.9858532979618 / 18.016 is about 0.1102. All three database sources mark their
                ' coefficients as Rankine-based through Temp_Prop.
                Select Case SystemData.DatabaseSource

                    Case DataBaseSourceParams.RENVEVIA_Steam_Water

                        Mw_Prop(i) = 18.016
                        Rg_Prop(i) = 1.9858532979618 / Mw_Prop(i)
                        Temp_Prop(i) = Temperature.Degrees_R

                    Case DataBaseSourceParams.RENVEVIA_Fluids

                        Mw_Prop(i) = Chempak.RENVEVIAGetPureProperty(EnumData.Code_Mol_Weight, i, PropOption)
                        Rg_Prop(i) = 1.9858532979618 / Mw_Prop(i)
                        Temp_Prop(i) = Temperature.Degrees_R

                    Case DataBaseSourceParams.RefProp_Fluids

                        Dim Xlocal() As Double
                        ' Builds a single-fluid composition for fluid i and obtains its molecular
                        ' weight from the RefProp WMOL call.
                        RefProp.ConfigCompositionArray_SingleFLuid(PureFluidIR(i), Xlocal)
                        Call RefProp.WMOLdll(Xlocal(0), Mw_Prop(i))
                        Rg_Prop(i) = 1.9858532979618 / Mw_Prop(i)
                        Temp_Prop(i) = Temperature.Degrees_R

                    Case DataBaseSourceParams.Project

                        ' Project fluids carry user-entered data that is converted here to deg R,
                        ' psia and Btu/lbm. Tc and Pc stay at their ReDim value of zero when their
                        ' units are missing.
                        ProjFluid = SystemData.ProjectFluid(i)
                        Mw_Prop(i) = ProjFluid.MolecularWeight
                        Rg_Prop(i) = 1.9858532979618 / ProjFluid.MolecularWeight

                        If UnitsExist(ProjFluid.TcUnits) Then
                            Tc_Prop(i) = UNITS.ConvertTemperature(ProjFluid.TC, ProjFluid.TcUnits, "deg. R")
                        End If

                        If UnitsExist(ProjFluid.PcUnits) Then
                            Pc_Prop(i) = UNITS.ConvertPressure(ProjFluid.PC, ProjFluid.PcUnits, "psia")
                        End If

                        ' A reference temperature of -99999 or below counts as not entered, and so
                        ' does one with no units. TRef is 0 in both cases.
                        If UnitsExist(ProjFluid.TemperatureUnits) And ProjFluid.RefTemp > -99999 Then
                            TRef_Prop(i) = UNITS.ConvertTemperature(ProjFluid.RefTemp, ProjFluid.TemperatureUnits, "deg. R")
                        Else
                            TRef_Prop(i) = 0
                        End If

                        If UnitsExist(ProjFluid.RefEnthalpyUnits) Then
                            HRef_Prop(i) = ProjFluid.RefEnthalpy * Convert_To_Btu_p_lbm(ProjFluid.RefEnthalpyUnits)
                        Else
                            HRef_Prop(i) = 0
                        End If

                        ' Set Temperature Units for this fluid
                        FluidName = ProjFluid.TemperatureUnits
                        ' Temp_Prop records which temperature scale the project coefficients
                        ' expect. A units string not listed here leaves it at its default value.
                        Select Case FluidName

                            Case "deg. C"
                                Temp_Prop(i) = Temperature.Degrees_C

                            Case "deg. F"
                                Temp_Prop(i) = Temperature.Degrees_F

                            Case "deg. K"
                                Temp_Prop(i) = Temperature.Degrees_K

                            Case "deg. R"
                                Temp_Prop(i) = Temperature.Degrees_R

                        End Select

                        '''''''''''''''''''''''
                        ' Get Specific Heat
                        '''''''''''''''''''''''
                        ReDim cp_Prop(i).con(4)
                        ' Up to five coefficients per property. Number tracks the highest index
                        ' with a nonzero input. Example: inputs 1.0, 0.002, 0, 0, 0 give Number =
                        ' 1. For mu and kt, the converted value must also be nonzero.
                        ReDim mu_Prop(i).con(4)
                        ReDim kt_Prop(i).con(4)
                        For j = 0 To 4
                            If ProjFluid.SpecificHeatConstant(j) <> 0 And UnitsExist(ProjFluid.SpecificHeatUnits) Then
                                cp_Prop(i).con(j) = ProjFluid.SpecificHeatConstant(j) * Convert_To_Btu_p_lbm_R(ProjFluid.SpecificHeatUnits)
                                cp_Prop(i).Number = j
                            End If

                            '''''''''''''''''''''''
                            ' Get Viscosity
                            '''''''''''''''''''''''
                            If ProjFluid.ViscosityConstant(j) <> 0 And UnitsExist(ProjFluid.ViscosityUnits) Then
                                mu_Prop(i).con(j) = ProjFluid.ViscosityConstant(j) * Convert_To_lbm_p_sec_ft(ProjFluid.ViscosityUnits)
                                If mu_Prop(i).con(j) <> 0 Then mu_Prop(i).Number = j
                            End If

                            '''''''''''''''''''''''''''''''
                            ' Get Thermal Conductivity
                            '''''''''''''''''''''''''''''''
                            If ProjFluid.ThermalConductivityConstant(j) <> 0 And UnitsExist(ProjFluid.ThermalConductivityUnits) Then
                                kt_Prop(i).con(j) = ProjFluid.ThermalConductivityConstant(j) * Convert_To_Btu_p_hr_ft_R(ProjFluid.ThermalConductivityUnits)
                                If kt_Prop(i).con(j) <> 0 Then kt_Prop(i).Number = j
                            End If

                        Next

                        'Check for valid conductivity input
                        If kt_Prop(i).Number = 0 And kt_Prop(i).con(0) = 0 Then
                            ' Number 0 with a zero first coefficient means no conductivity was
                            ' entered at all. That is fatal only if some pipe uses a model needing
                            ' internal convection and has the internal HT resistance applied.
                            For j = 1 To MaxPipeIndex

                                If PipeObj(j).HeatTransferModel = _
                                HeatTransferCoefficientModel.ConvectionSimple Or PipeObj(j).HeatTransferModel = _
                                HeatTransferCoefficientModel.ConvectionComplex Or PipeObj(j).HeatTransferModel = _
                                HeatTransferCoefficientModel.InsulatedPipeKnown Or PipeObj(j).HeatTransferModel = _
                                HeatTransferCoefficientModel.BuriedPipe Then
                                    If PipeObj(j).HTResistance(HTResistanceParams.InternalPipeHT).Applied Then
                                        ' Builds the user message, then sets FLUID_PROPERTY_ERROR
                                        ' and abandons the rest of setup.
                                        ff = "Internal pipe convection was selected for pipe " & Trim(Str(PipeObj(j).Number)) & ","
                                        ff = ff + " but no thermal conductivity has been entered for the fluid " + SystemData.ProjectFluid(i).FluidName + "."
                                        ff = ff + " Cannot run model."
                                        Beep()
                                        ShowMessage(ff, 64)
                                        SolverError = SolverErrorEnum.FLUID_PROPERTY_ERROR
                                        GoTo Exit_Sub
                                    End If
                                End If

                            Next
                        End If

                        ''''''''''''''''''''''''''''''
                        ' Get Enthalpy
                        ''''''''''''''''''''''''''''''
                        If UnitsExist(ProjFluid.EnthalpyUnits) Then
                            'Get the conversion factor here to avoid redoing this conversion in each loop
                            Cpg1 = Convert_To_Btu_p_lbm(ProjFluid.EnthalpyUnits)
                            ' The enthalpy table holds up to 10 pressure rows of 5 coefficients
                            ' each. Rows are read in order until the first non-positive pressure
                            ' ends the loop, so NData counts only the leading filled rows. Cpg1 is
                            ' reused here as the conversion factor.
                            ReDim h_Prop(i).RefPressure(9), h_Prop(i).Number(9), h_Prop(i).con(9, 4)
                            For j = 0 To 9

                                If ProjFluid.EnthalpyTablePressurePoint(j) > 0 Then
                                    h_Prop(i).NData = h_Prop(i).NData + 1


                                    'pressures saved in project flas are saved as absolute to the Pressure_EnthalpyUnits flag
                                    h_Prop(i).RefPressure(j) = UNITS.ConvertPressure(ProjFluid.EnthalpyTablePressurePoint(j), ProjFluid.Pressure_EnthalpyUnits, "psia", -1) 'Get reference pressure

                                    For k = 0 To 4
                                        h_Prop(i).con(j, k) = ProjFluid.EnthalpyConstant(j, k) * Cpg1
                                        If h_Prop(i).con(j, k) <> 0 Then h_Prop(i).Number(j) = k 'Get highest order
                                    Next
                                Else
                                    Exit For
                                End If
                            Next
                        End If

                        '''''''''''''''''''''''''''''''''''
                        ' Get Density Table
                        '''''''''''''''''''''''''''''''''''

                        If UnitsExist(ProjFluid.DensityTableUnits) Then

                            'Get the conversion factor here to avoid redoing this conversion in each loop
                            Dim Rho_Con As Single
                            Rho_Con = Convert_To_lbm_ft3(ProjFluid.DensityTableUnits)
                            ReDim rho_Prop(i).RefPressure(9), rho_Prop(i).Number(9), rho_Prop(i).con(9, 4)
                            ' Unlike the enthalpy table, non-positive pressure rows are skipped
                            ' rather than ending the loop. NData therefore counts every positive
                            ' row, even when there are gaps between them.
                            For j = 0 To 9

                                If ProjFluid.DensityPressurePoint(j) > 0 Then

                                    rho_Prop(i).NData = rho_Prop(i).NData + 1

                                    'pressures saved in project flas are saved as absolute to the Pressure_DensityUnits flag
                                    rho_Prop(i).RefPressure(j) = UNITS.ConvertPressure(ProjFluid.DensityPressurePoint(j), ProjFluid.Pressure_DensityUnits, "psia", -1) 'Get reference pressure
                                    For k = 0 To 4
                                        rho_Prop(i).con(j, k) = ProjFluid.DensityTableConstant(j, k) * Rho_Con
                                        If rho_Prop(i).con(j, k) <> 0 Then rho_Prop(i).Number(j) = k

                                    Next
                                End If

                            Next

                        End If

                End Select
                ProjFluid = Nothing
            Next
        End If ' End of the mixture limitation piece
        ' The average is an unweighted mean over the pure fluids. Example: Rg values 0.1102 and
        ' 0.0686 give 0.0894. It seeds both ends of every pipe and every junction as a starting
        ' value.
        Dim TempSum As Single
        'Get average gas constant
        For i = 1 To NumberOfPureFluids
            TempSum = TempSum + Rg_Prop(i)
        Next
        Rg_Avg = TempSum / NumberOfPureFluids
        For i = 1 To MaxPipeIndex
            With PipeObj(i)
                .OutputRg(1) = Rg_Avg
                .OutputRg(2) = Rg_Avg
            End With
        Next
        For Tidx = 1 To MaxJctIndex
            JctObj(Tidx).OutputRg = Rg_Avg
        Next


        'Setup constants for standard pressure and temperature
        STP_PRESSURE = ConvertPressure(SystemData.STPPressure, SystemData.STPPressureUnits, "", -1)
        ' STP pressure and temperature are converted to internal units, and UpdateSTPConditions
        ' then applies them to the components.
        STP_TEMPERATURE = ConvertTemperature(SystemData.STPTemperature, SystemData.STPTemperatureUnits, "")
        'Update the STP conditions for all components
        Call UpdateSTPConditions(1, objtypesEnum.objtypePipe)

        'Initialize physical constants for the jct pumps
        For j = 1 To NumberOfComponentTypes(PossComponents.JctPump)

            ' Only pumps controlled by normal or standard flow, with units recognised as such,
            ' refresh their density-dependent values. This runs after the STP constants above have
            ' been set.
            Tidx = JctPump(j).JctIndex
            With JctObj(Tidx).JPump
                If .ControlType = JctPumpControlParams.NormStdFlow Then
                    If UNITS.IsStdNormFlow(.ControlUnits) <> STDNORM_FLOW_UNITS.NONE Then
                        .UpdateDensityDependentValues()
                    End If
                End If
            End With

        Next

        'Create the results array for the pipes
        MaxPipeResultsSegments = MaxNumPipeSegmentsFixed()
        ' The results depth comes from MaxNumPipeSegmentsFixed only under ImplicitCrankNicolson.
        ' Every other method uses a fixed 200 segments per pipe.
        If SolutionData.SolutionMethod <> SolutionMethods.ImplicitCrankNicolson Then MaxPipeResultsSegments = 200
        ReDim InternalPipeResults(MaxPipeIndex, MaxPipeResultsSegments)
        ReDim ActualPipeResultsSegments(MaxPipeIndex)

        ' Jumps over the error handler on normal completion.
        GoTo Exit_Sub

Err_Trap:
        SolverError = SolverErrorEnum.GENERAL_ERROR
        ' A subscript error (Err 9) on the first trap only records 9 in SolverError, with no
        ' message. Any other error, or a later trap, sets GENERAL_ERROR and shows the error text
        ' to the user.
        If Err.Number = 9 And numErrorTraps <= 1 Then
            SolverError = Err.Number
        Else
            ff = "The following error occurred during model setup:" & vbCrLf & vbCrLf & String.Empty.PadLeft(6) & CMDialogErrorCheck(Err.Number)
            Beep()
            ShowMessage(ff, 64)
        End If

Exit_Sub:

    End Sub

    ''' <summary>
    ''' Marks a pipe as holding only fluid nFluid by setting its output concentrations to 1 for that
    ''' fluid and 0 for the rest. Example: 3 fluids with nFluid = 2 gives (0, 1, 0). nFluid must lie
    ''' in 1 to NumberOfPureFluids.
    ''' </summary>
    Private Sub SetPurePipeConcentration(ByRef PipeIndex As Integer, ByRef nFluid As Integer)
        Dim i As Integer
        With PipeObj(PipeIndex)
            For i = 1 To NumberOfPureFluids
                .OutputConc(i) = 0
            Next
            .OutputConc(nFluid) = 1
        End With
    End Sub

    Friend Function PStag(ByVal Pipe As Integer, ByRef P_1 As Double, ByVal M1 As Double, ByVal gamma1 As Double, ByVal Rg1 As Double, ByVal TStag1 As Double, ByVal TStatic1 As Double, Optional ByRef CpAtAvgT As Single = -1) As Double

        Dim CpRatio As Double
        Dim Cp1 As Double
        Dim AvgT As Double
        Dim z As Double
        Dim Ptemp As Double

        ' Falls back to the ideal-gas isentropic relation P0 = P*(1+(g-1)/2*M^2)^(g/(g-1)) in
        ' these cases: a negative pipe index, pipe 0 with the RENVEVIA fluid database, no positive
        ' temperature, the improved method switched off, or empirical gamma. Example: P=100 psia,
        ' M=0.5, g=1.4 gives 100*1.05^3.5, about 118.6.
        If (Pipe = 0 And SystemData.DatabaseSource = DataBaseSourceParams.RENVEVIA_Fluids) Or _
           Pipe < 0 Or (TStag1 <= 0 And TStatic1 <= 0) Or Not SolutionData.UseImprovedStagStaticMethod Or _
           SystemData.GammaAccuracy = FluidGammaAccuracyParams.Empirical Then
            'Use gamma in this case
            Ptemp = P_1 * (1 + (gamma1 - 1) / 2 * M1 ^ 2) ^ (gamma1 / (gamma1 - 1))

        Else
            'Make sure that the static pressure and temperature are available
            If CpAtAvgT <= 0 Then
                ' Picks the temperature for property evaluation. It uses the mean of stagnation
                ' and static temperatures when both are positive, otherwise whichever one is
                ' positive.
                If TStag1 > 0 And TStatic1 > 0 Then
                    AvgT = (TStag1 + TStatic1) / 2
                ElseIf TStag1 > 0 Then
                    AvgT = TStag1
                ElseIf TStatic1 > 0 Then
                    AvgT = TStatic1
                End If
                ' Properties are evaluated at the averaged temperature and the given pressure.
                ' Passing a positive CpAtAvgT skips this call and uses the shortcut below.
                Call GetProps_Cp_Gamma_Z_ASonic(Pipe, AvgT, P_1, CpAtAvgT, CpRatio, z, Cp1)
            Else
                ' Derives the heat-capacity ratio from cp and Rg as 1/(1 - Rg/cp). Example: Rg =
                ' 0.0686 and cp = 0.24 give 1/(1 - 0.286), about 1.40.
                CpRatio = 1 / (1 - Rg1 / CpAtAvgT)
            End If

            ' The term gamma/2*(1 - 1/CpRatio) equals (gamma-1)/2 when CpRatio equals gamma1. In
            ' that case this reduces to the ideal relation, and the two differ only when the
            ' evaluated ratio departs from gamma1.
            Ptemp = P_1 * (1 + gamma1 / 2 * (1 - 1 / CpRatio) * M1 ^ 2) ^ (gamma1 / (gamma1 - 1))

        End If
        ' The result is clamped through PressureLimit on both branches.
        PStag = PressureLimit(Ptemp)
    End Function

    ''' <summary>
    ''' Inverse of PStag, with the same branch structure and a negated exponent. Example: P0 = 118.6
    ''' psia, M = 0.5 and gamma = 1.4 give 118.6 / 1.05^3.5, about 100 psia.
    ''' </summary>
    Friend Function PStatic(ByVal Pipe As Integer, ByRef Po_1 As Double, ByVal M1 As Double, ByVal gamma1 As Double, ByVal Rg1 As Double, ByVal TStag1 As Double, ByVal TStatic1 As Double, Optional ByRef CpAtAvgT As Single = -1) As Double

        Dim CpRatio As Double
        Dim Cp1 As Double
        Dim AvgT As Double
        Dim z As Double
        Dim Ptemp As Double
        If (Pipe = 0 And SystemData.DatabaseSource = DataBaseSourceParams.RENVEVIA_Fluids) Or _
           Pipe < 0 Or (TStag1 <= 0 And TStatic1 <= 0) Or Not SolutionData.UseImprovedStagStaticMethod Or _
           SystemData.GammaAccuracy = 2 Then
            'Use gamma in this case
            Ptemp = Po_1 * (1 + (gamma1 - 1) / 2 * M1 ^ 2) ^ -(gamma1 / (gamma1 - 1))

        Else

            'Make sure that the static pressure and temperature are available
            If CpAtAvgT <= 0 Then
                ' Chooses the property temperature with the same rule as PStag. The stagnation
                ' pressure is passed as the property pressure.
                If TStag1 > 0 And TStatic1 > 0 Then
                    AvgT = (TStag1 + TStatic1) / 2
                ElseIf TStag1 > 0 Then
                    AvgT = TStag1
                ElseIf TStatic1 > 0 Then
                    AvgT = TStatic1
                End If
                Call GetProps_Cp_Gamma_Z_ASonic(Pipe, AvgT, Po_1, CpAtAvgT, CpRatio, z, Cp1)
            Else
                ' Same cp-based ratio as PStag: 1/(1 - Rg/cp).
                CpRatio = 1 / (1 - Rg1 / CpAtAvgT)
            End If

            Ptemp = Po_1 * (1 + gamma1 / 2 * (1 - 1 / CpRatio) * M1 ^ 2) ^ -(gamma1 / (gamma1 - 1))

        End If
        PStatic = PressureLimit(Ptemp)
    End Function

    ''' <summary>
    ''' Returns results only through MainPipeIndex and BranchPipeIndex. Both exclude PipeIndex
    ''' itself, and MainPipeIndex is 0 when no suitable pipe is found. For any SpecialLossType not
    ''' handled below, MainPipeIndex is left untouched and BranchPipeIndex stays 0.
    ''' </summary>
    Friend Sub GetReferencePipesForPSM(ByRef SpecialLossType As Integer, ByRef PipeIndex As Integer, ByRef JctIndex As Integer, ByRef MainPipeIndex As Integer, Optional ByRef BranchPipeIndex As Integer = 0)

        Dim i As Integer
        Dim LargestArea As Single 'Largest area
        Dim ThisPipeIndex As Integer
        Dim PipeEnd As Integer
        BranchPipeIndex = 0
        Select Case SpecialLossType

            ' The main pipe is the inflowing pipe with the largest reduced area. Its downstream
            ' end must be at the junction and its flow positive. A main pipe that gets displaced
            ' becomes the branch if none is set yet, and any non-qualifying pipe overwrites the
            ' branch. Example: inflow pipes A (area 2) then B (area 3) end with main B and branch
            ' A. LargestArea starts at 0, so a zero-area pipe never becomes main.
            Case GlobalMod.SpecialLossCoefficientTypes.Rejunction

                MainPipeIndex = 0 'Set to zero unless found
                For i = 1 To JctObj(JctIndex).NumberOfPipes
                    If JctObj(JctIndex).PipeIndex(i) <> PipeIndex Then
                        ThisPipeIndex = JctObj(JctIndex).PipeIndex(i)
                        If PipeObj(ThisPipeIndex).DownstreamJctIndex = JctIndex And PipeObj(ThisPipeIndex).OutputFlowPipe > 0 And _
                           PipeObj(ThisPipeIndex).Area(diaChangeEnum.diaSolverReduced) > LargestArea Then
                            If BranchPipeIndex = 0 And MainPipeIndex > 0 Then
                                'Set the branch pipe to the previous main pipe before we replace the main pipe
                                'This is to maintain consistency in which pipe is considered the main pipe during pseudo concentration calcs
                                BranchPipeIndex = MainPipeIndex
                            End If
                            MainPipeIndex = ThisPipeIndex
                            LargestArea = PipeObj(MainPipeIndex).Area(diaChangeEnum.diaSolverReduced)
                        Else
                            BranchPipeIndex = ThisPipeIndex
                        End If
                    End If
                Next
                ' More than three pipes at the junction flags the branch as -1, so callers skip
                ' the pseudo concentration calcs.
                If JctObj(JctIndex).NumberOfPipes > 3 Then
                    'Don't allow the concentration calcs... Since we have a rejunction with more than 2 inlet pipes
                    'the the pseudo concentration calcs become too complicated
                    BranchPipeIndex = -1
                End If
            ' Takes the first other pipe whose downstream end is at this junction with positive
            ' flow. It is reset to 0 whenever a candidate fails, so the result is 0 if none
            ' qualifies.
            Case GlobalMod.SpecialLossCoefficientTypes.Contraction

                MainPipeIndex = 0 'Set to zero unless found
                For i = 1 To JctObj(JctIndex).NumberOfPipes
                    If JctObj(JctIndex).PipeIndex(i) <> PipeIndex Then
                        MainPipeIndex = JctObj(JctIndex).PipeIndex(i)
                        PipeEnd = PipeObj(MainPipeIndex).JctIndexAtPipeEnd(PipeEndParams.Downstream)
                        If PipeEnd = JctIndex And PipeObj(MainPipeIndex).OutputFlowPipe > 0 Then
                            Exit For
                        Else
                            MainPipeIndex = 0
                        End If
                    End If
                Next
            ' Same search rule as the contraction case.
            Case GlobalMod.SpecialLossCoefficientTypes.Expansion

                MainPipeIndex = 0 'Set to zero unless found
                For i = 1 To JctObj(JctIndex).NumberOfPipes
                    If JctObj(JctIndex).PipeIndex(i) <> PipeIndex Then
                        MainPipeIndex = JctObj(JctIndex).PipeIndex(i)
                        PipeEnd = PipeObj(MainPipeIndex).JctIndexAtPipeEnd(PipeEndParams.Downstream)
                        If PipeEnd = JctIndex And PipeObj(MainPipeIndex).OutputFlowPipe > 0 Then
                            'Good to go
                            Exit For
                        Else
                            MainPipeIndex = 0
                        End If
                    End If
                Next
        End Select

    End Sub

    ''' <summary>
    ''' Averages Mach number, stagnation pressure and stagnation temperature over unchoked pipes
    ''' with nonzero flow, read at the end touching this junction. It then converts the averages to
    ''' static conditions and evaluates density. Example: Mach 0.2 and 0.4 with P0 of 50 and 52
    ''' average to Mach 0.3 and P0 51.
    ''' </summary>
    Friend Function GetRhoAtSprayJct(ByRef JctIndex As Integer) As Double

        Dim i As Integer
        Dim j As Integer
        Dim PipeEnd As Integer
        Dim M_Branch As Double
        Dim m_Avg As Double
        Dim PTave As Double
        Dim TSTave As Double

        Dim gamma_avg As Double
        Dim Rg_Branch As Double
        Dim T_Branch As Double
        Dim P_Branch As Double


        With JctObj(JctIndex)

            'Get the average Mach number in the branches

            m_Avg = 0
            i = 0
            PTave = 0
            TSTave = 0
            For j = 1 To .NumberOfPipes
                If PipeObj(.PipeIndex(j)).ChokeStatus = ChokeParams.UNCHOKED And Abs(PipeObj(.PipeIndex(j)).OutputFlowPipe) > 0 Then
                    PipeEnd = FindPipeEndpoint(.PipeIndex(j), JctIndex)
                    i = i + 1
                    M_Branch = PipeObj(.PipeIndex(j)).OutputMachNumber(PipeEnd)
                    ' Substituting 0.01 for a zero Mach number keeps m_Avg positive whenever at
                    ' least one pipe was counted.
                    If M_Branch = 0 Then M_Branch = 0.01 'Prevent divide by zero
                    m_Avg = m_Avg + M_Branch
                    PTave = PTave + PipeObj(.PipeIndex(j)).OutputPressureStag(PipeEnd)
                    TSTave = TSTave + PipeObj(.PipeIndex(j)).OutputTemperatureStag(PipeEnd)
                End If
            Next
            If m_Avg > 0 And i > 0 Then
                m_Avg = m_Avg / i
                PTave = PTave / i
                TSTave = TSTave / i
            Else
                m_Avg = 0
                ' With no counted pipe, the first pipe's stagnation state is used with Mach 0.
                PipeEnd = FindPipeEndpoint(.PipeIndex(1), JctIndex)
                PTave = PipeObj(.PipeIndex(1)).OutputPressureStag(PipeEnd)
                TSTave = PipeObj(.PipeIndex(1)).OutputTemperatureStag(PipeEnd)
            End If

            gamma_avg = GetGammaAtSprayJct(JctIndex)
            Rg_Branch = .OutputRg

            ' Static P and T are taken from the averaged stagnation state, using the first pipe's
            ' index, the junction gamma and the junction's Rg.
            Call GetPandTStatic(.PipeIndex(1), PTave, TSTave, m_Avg, gamma_avg, Rg_Branch, P_Branch, T_Branch)


            If P_Branch > 0 And T_Branch > 0 Then
                If .NumberOfPipes = 1 Then
                    ' A single-pipe junction evaluates density through its pipe. Otherwise the
                    ' negated junction index is passed to Rho.
                    GetRhoAtSprayJct = Rho(.PipeIndex(1), P_Branch, T_Branch, Rg_Branch)
                ElseIf P_Branch > 0 And T_Branch > 0 Then
                    GetRhoAtSprayJct = Rho(-JctIndex, P_Branch, T_Branch, Rg_Branch)
                End If
            Else
                ' Returns a fixed 0.1 when the static pressure or temperature came out
                ' non-positive.
                GetRhoAtSprayJct = 0.1
            End If

        End With

    End Function


End Module
