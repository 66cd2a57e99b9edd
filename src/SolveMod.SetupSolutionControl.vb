Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Math
Imports EGIS.ShapeFileLib
Imports C1.Win.C1FlexGrid
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrinting.Control
Imports C1.Win.C1FlexGrid.Classic

Partial Module SolveMod

    ''' <summary>
    ''' Errors are recorded in SolverError and the setup still runs to the end. SolverError is never
    ''' cleared here.
    ''' </summary>
    Friend Sub SetupSolutionControl()
        ' Sets the tolerances
        Dim bigtol As Single
        Dim AbsPressOffset As Single
        Dim PressUnitsAbs As String
        Dim PipeIndex As Integer

        '*****************************************************************
        ' Set defaults that the code will acknowledge as 'unspecified'
        '****************************************************************
        bigtol = 1.0E+30
        ' Any tolerance left at 1E+30 counts as unspecified, since every residual falls within it.
        AbsPressureTolerance = bigtol
        RelPressureTolerance = bigtol
        AbsFlowTolerance = bigtol
        RelFlowTolerance = bigtol
        AbsTemperatureEnthalpyTolerance = bigtol
        RelTemperatureEnthalpyTolerance = bigtol
        AbsConcentrationTolerance = bigtol
        RelConcentrationTolerance = bigtol

        Flow_Tol_Factor_Abs = 1
        Pressure_Tol_Factor_Abs = 1
        Enthalpy_Tol_Factor_Abs = 1
        '***********************************************************
        ' Set tolerances if they are set in the input
        '***********************************************************

        '******Flow*******
        If Not COMPDATA.SolutionData.FlowType = 1 And UnitsExist(COMPDATA.SolutionData.FlowUnits) Then
            If COMPDATA.SolutionData.AbsFlowType = 0 Then
                ' Volumetric input becomes mass flow as density in lbm/ft3 times flow in ft3/s.
                AbsFlowTolerance = COMPDATA.SystemData.Density * UNITS.Convert_To_lbm_ft3(COMPDATA.SystemData.DensityUnits) * COMPDATA.SolutionData.AbsFlow * UNITS.Convert_To_CFS(COMPDATA.SolutionData.FlowUnits)
            Else
                AbsFlowTolerance = COMPDATA.SolutionData.AbsFlow * UNITS.Convert_To_lbm_s(COMPDATA.SolutionData.FlowUnits)
            End If
            If AbsFlowTolerance > 0 Then
                ' The factor is user units per base unit. For example, 2 user units converting to
                ' 0.5 lbm/s give 4. A tolerance of zero or less keeps the factor at 1 and only
                ' records the error.
                Flow_Tol_Factor_Abs = CSng(COMPDATA.SolutionData.AbsFlow / AbsFlowTolerance)
            Else
                SolverError = SolverErrorEnum.SOLUTION_CONTROL_ERROR
            End If
        ElseIf COMPDATA.ParameterData.FlowType = 0 Then
            Flow_Tol_Factor_Abs = CSng(UNITS.Convert_From_CFS(COMPDATA.ParameterData.PreferredUnits(4)) / (COMPDATA.SystemData.Density * UNITS.Convert_To_lbm_ft3(COMPDATA.SystemData.DensityUnits)))
        Else
            Flow_Tol_Factor_Abs = UNITS.Convert_from_lbm_s(COMPDATA.ParameterData.PreferredUnits(5))
        End If
        ' Type 0 sets only the absolute tolerance, type 1 only the relative, and any other value
        ' sets both.
        If Not COMPDATA.SolutionData.FlowType = 0 Then RelFlowTolerance = COMPDATA.SolutionData.RelFlow

        '******Pressure*******
        If Not COMPDATA.SolutionData.PressureType = 1 And UnitsExist(COMPDATA.SolutionData.PressureUnits) Then
            ' This logic was removed so that total pressure can be specified.
            ' Input values of pressure are in User Units, so AbsP is redundant [Old AbsP System]
            If COMPDATA.SolutionData.AbsPressureType = 0 Then
            Else
                ' 1 = This is for abs to user units factor
                UNITS.CnvToAbsPress(1.0#, COMPDATA.SolutionData.PressureUnits, AbsPressOffset, PressUnitsAbs)
                ' This overwrites the stored input units with the absolute unit, so a later call
                ' starts from the absolute unit.
                COMPDATA.SolutionData.PressureUnits = PressUnitsAbs
                AbsPressureTolerance = UNITS.ConvertPressure(COMPDATA.SolutionData.AbsPressure, COMPDATA.SolutionData.PressureUnits, "", -1.0#)
            End If

            If AbsPressureTolerance > 0 Then
                ' With AbsPressureType 0 the tolerance is still bigtol here, so the test passes
                ' and the factor becomes the input value divided by 1E+30.
                Pressure_Tol_Factor_Abs = COMPDATA.SolutionData.AbsPressure / AbsPressureTolerance
            Else
                SolverError = SolverErrorEnum.SOLUTION_CONTROL_ERROR
            End If

        Else    'Set default stiffness in case no pressure specs are present
            ' This skips the default factor, leaving Pressure_Tol_Factor_Abs at 1.
            If COMPDATA.ParameterData.PressureType = 0 Then GoTo Setup_Skip30
            If UNITS.IsPressAbsolute(COMPDATA.ParameterData.PreferredUnits(6)) Then
                PressUnitsAbs = COMPDATA.ParameterData.PreferredUnits(6)
            Else
                UNITS.CnvToAbsPress(1.0#, COMPDATA.ParameterData.PreferredUnits(6), AbsPressOffset, PressUnitsAbs)
            End If
            Pressure_Tol_Factor_Abs = UNITS.ConvertPressure(1.0#, "", PressUnitsAbs, -1.0#)
        End If
Setup_Skip30:
        If Not COMPDATA.SolutionData.PressureType = 0 Then RelPressureTolerance = COMPDATA.SolutionData.RelPressure

        '******Temp/Enthalpy*******
        If Not COMPDATA.SolutionData.TemperatureEnthalpyType = 1 And UnitsExist(COMPDATA.SolutionData.TemperatureEnthalpyUnits) Then
            AbsTemperatureEnthalpyTolerance = COMPDATA.SolutionData.AbsTemperatureEnthalpy * UNITS.Convert_To_Btu_p_lbm(COMPDATA.SolutionData.TemperatureEnthalpyUnits)
            If AbsTemperatureEnthalpyTolerance > 0 Then
                Enthalpy_Tol_Factor_Abs = COMPDATA.SolutionData.AbsTemperatureEnthalpy / AbsTemperatureEnthalpyTolerance
            Else
                SolverError = SolverErrorEnum.SOLUTION_CONTROL_ERROR
            End If
        Else
            Enthalpy_Tol_Factor_Abs = CSng(UNITS.Convert_From_Btu_p_lbm(COMPDATA.ParameterData.PreferredUnits(21)))
        End If
        If Not COMPDATA.SolutionData.TemperatureEnthalpyType = 0 Then RelTemperatureEnthalpyTolerance = COMPDATA.SolutionData.RelTemperatureEnthalpy

        '******Concentration*******
        ' 10/2017: This data has self documenting units attached
        ' It will have been set to match the display before the run
        ' so the Solver does not need to change its value
        If COMPDATA.SolutionData.ConcentrationType <> 1 Then AbsConcentrationTolerance = COMPDATA.SolutionData.AbsConcentration 'must be dimensionless
        If COMPDATA.SolutionData.ConcentrationType <> 0 Then RelConcentrationTolerance = COMPDATA.SolutionData.RelConcentration

        ' Set relaxation parameters (if they exist)
        Call SetRelaxationParams(False)

        ' PressureRelax is only known after SetRelaxationParams, so this block must stay after
        ' that call.
        If COMPDATA.SolutionData.UseExhaustivePressureTolerance = False Then
            If RelPressureTolerance > 0 And RelFlowTolerance > 0 And RelPressureTolerance >= RelFlowTolerance And PressureRelax < 1 Then
                ' The pressure tolerance is tightened to a fraction of the flow tolerance. For
                ' example, RelFlow 0.001 and PressureRelax 0.5 give 0.000005. Below 0.000001 it
                ' falls back to the flow tolerance.
                RelPressureTolerance = CSng(0.01 * RelFlowTolerance * PressureRelax)
                If RelPressureTolerance < 0.000001# Then RelPressureTolerance = RelFlowTolerance
            End If
        End If

        '*********************************************************************
        ' If COMPDATA.SolutionData.LengthSegments are Specified, then set pipe nodes,
        ' otherwise, set COMPDATA.SystemData.SegmentLength variable
        '*********************************************************************
        SegmentLength = 0
        If UnitsExist(COMPDATA.SolutionData.LengthSegmentUnits) Then
            SegmentLength = COMPDATA.SolutionData.LengthSegments * UNITS.Convert_To_Feet(COMPDATA.SolutionData.LengthSegmentUnits)
        End If

        If COMPDATA.SolutionData.SolutionMethod = SolutionMethodEnum.IsothermalMethod Then ' Isothermal
            If UnitsExist(COMPDATA.SolutionData.IsothermalTemperatureUnits) Then
                ' The temperature is converted to base units. Missing units set GENERAL_ERROR and
                ' leave the stored value unchanged.
                COMPDATA.SolutionData.IsothermalTemperatureDegR = UNITS.ConvertTemperature(COMPDATA.SolutionData.IsothermalTemperature, COMPDATA.SolutionData.IsothermalTemperatureUnits, "")
            Else
                SolverError = SolverErrorEnum.GENERAL_ERROR
            End If
        End If

        For PipeIndex = 1 To GlobalMod.MaxPipeIndex
            With PipeObj(PipeIndex)

                '****If no segment length input, or segment length is
                '    greater than the pipe length then only one
                '    pipe node will be solved for. Otherwise,
                '    Determine number of nodes that should be
                '    used for the segment length (take ceiling)
                '**************************************************
                If COMPDATA.SolutionData.SolutionMethod = SolutionMethodEnum.Transient Or COMPDATA.SolutionData.SolutionMethod = SolutionMethodEnum.IsothermalMethod Then
                    ' Transient and isothermal runs use a fixed section count and ignore segment
                    ' length.
                    .NumCompSectionsMin = COMPDATA.SolutionData.NumInternalSectionsForSimpliedMethods
                ElseIf SegmentLength = 0 Then
                    ' Without segment units, LengthSegments is read as a section count, rounded by
                    ' CInt.
                    .NumCompSectionsMin = CInt(COMPDATA.SolutionData.LengthSegments)
                ElseIf SegmentLength >= .LengthTotalFeet Then
                    .NumCompSectionsMin = 1
                Else
                    ' CInt rounds to nearest rather than up, so 100 ft at 30 ft gives 3 sections.
                    ' The small offset lifts an exact half past banker's rounding, so 100 ft at 40
                    ' ft (2.5) gives 3, not 2.
                    .NumCompSectionsMin = CInt(0.000001# + (.LengthTotalFeet / SegmentLength))
                End If
                'Set number of nodes to point at minimum number
                .NumCompSections = .NumCompSectionsMin

            End With
        Next PipeIndex

        ' Set limits on lookup tables
        Call SetupTPLimits() 'for time being, just use current values from input TP file

        ' Set maxIter
        maxIter = COMPDATA.SolutionData.MaxIterations

    End Sub

End Module
