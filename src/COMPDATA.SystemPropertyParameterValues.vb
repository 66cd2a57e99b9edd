' Copies and describes the program-wide fluid, environment and solver settings kept in two
' structures. SystemProperties.CopyMeFrom assigns plain fields directly, and builds new fluid,
' table and viscosity objects for the copy instead of pointing at the source's.
' GetSystemPropertyParameterValue turns one chosen group of those settings into display text,
' joined with line breaks, and pairs it with a rheological data table in two viscosity cases.
' SolutionInfo.CopyMeFrom copies solver controls field by field, and
' GetSolutionControlParamDictionary supplies fixed category names. Option Compare Text makes
' string comparisons in this file case-insensitive.
Option Compare Text

Partial Module COMPDATA

    ' This file defines the database structure to be used for this program.
    ' This code represents the published database format of the program
    ' External access to the data may be derived through use of these structures

#Region "System - Commoly used Global Variables"

Partial Public Structure SystemProperties
    ' A range of data only common to whole program

    ' assume always 1 for PIPE element, but 0 for WIND_TUNNEL

    Friend Sub CopyMeFrom(ByRef OtherSystemData As SystemProperties)

        ' Plain fields are assigned directly. The object members further down get new instances
        ' that are filled through their own CopyMeFrom calls, so the copy does not hold the
        ' source's objects in those fields.
        Density = OtherSystemData.Density
        DensityUnits = OtherSystemData.DensityUnits
        Viscosity = OtherSystemData.Viscosity
        ViscosityUnits = OtherSystemData.ViscosityUnits
        BulkModulus = OtherSystemData.BulkModulus
        BulkModulusUnits = OtherSystemData.BulkModulusUnits
        Temperature = OtherSystemData.Temperature
        TemperatureUnits = OtherSystemData.TemperatureUnits
        Pressure = OtherSystemData.Pressure
        PressureUnits = OtherSystemData.PressureUnits
        PAmbientPSIA = OtherSystemData.PAmbientPSIA
        AmbientPressure = OtherSystemData.AmbientPressure
        AmbientPressureUnits = OtherSystemData.AmbientPressureUnits
        VaporPressure = OtherSystemData.VaporPressure
        VaporPressureUnits = OtherSystemData.VaporPressureUnits
        Gravity = OtherSystemData.Gravity
        VariableProperties = OtherSystemData.VariableProperties
        ConstantDensity = OtherSystemData.ConstantDensity
        HeatXferAvailable = OtherSystemData.HeatXferAvailable
        SlurryType = OtherSystemData.SlurryType
        SlurryCalcMethod = OtherSystemData.SlurryCalcMethod
        ReTransLam = OtherSystemData.ReTransLam
        ReTransTurb = OtherSystemData.ReTransTurb
        FractionUnitsType = OtherSystemData.FractionUnitsType
        InterpolationAccuracy = OtherSystemData.InterpolationAccuracy
        DatabaseSource = OtherSystemData.DatabaseSource
        NumberOfProjectFluids = OtherSystemData.NumberOfProjectFluids
        ' ReDim gives the array indexes 0 to NumberOfProjectFluids. Fluids live at 1..N and index
        ' 0 is left empty. With zero fluids the array has one empty slot and the loop below does
        ' not run. The source's ProjectFluid must hold at least NumberOfProjectFluids entries, or
        ' the loop runs past its end.
        ReDim ProjectFluid(NumberOfProjectFluids)

        Dim i As Integer
        For i = 1 To NumberOfProjectFluids
            ' Each slot gets a fresh CFluid that is filled from the source fluid at the same
            ' index.
            ProjectFluid(i) = New CFluid
            ProjectFluid(i).CopyMeFromFluidData(OtherSystemData.ProjectFluid(i), False, False)
        Next i

        AmbientPressureVariation = OtherSystemData.AmbientPressureVariation ' Wind Tunnel Extension
        ' A new table is created even when the source has none, so after the copy
        ' AmbientPressureTable is never Nothing. In that case it holds only a freshly constructed
        ' CRawDataSet.
        AmbientPressureTable = New CRawDataSet()
        If Not OtherSystemData.AmbientPressureTable Is Nothing Then
            AmbientPressureTable.CopyMeFrom(OtherSystemData.AmbientPressureTable) ' Wind Tunnel Extension
        End If

        AmbientPressSubZeroDensity = OtherSystemData.AmbientPressSubZeroDensity
        AmbientPressSubZeroDensityUnits = OtherSystemData.AmbientPressSubZeroDensityUnits
        AmbientPressSubZeroDenity_Lbm_p_ft3 = OtherSystemData.AmbientPressSubZeroDenity_Lbm_p_ft3
        StateModel = OtherSystemData.StateModel
        EnthalpyModel = OtherSystemData.EnthalpyModel
        GammaAccuracy = OtherSystemData.GammaAccuracy
        SonicSpeedAccuracy = OtherSystemData.SonicSpeedAccuracy
        GammaSource = OtherSystemData.GammaSource
        GammaUser = OtherSystemData.GammaUser
        CompressibilityFactorUser = OtherSystemData.CompressibilityFactorUser
        AccelerationSource = OtherSystemData.AccelerationSource
        STPTemperature = OtherSystemData.STPTemperature
        STPTemperatureUnits = OtherSystemData.STPTemperatureUnits
        STPPressure = OtherSystemData.STPPressure
        STPPressureUnits = OtherSystemData.STPPressureUnits
        ' Unlike the two tables, this member is copied with no Nothing check, so the source must
        ' carry a ViscosityData object.
        ViscosityData = New CViscosityModel()
        ViscosityData.CopyMeFrom(OtherSystemData.ViscosityData)
        SyBinghamSolver = OtherSystemData.SyBinghamSolver
        RcBinghamSolver = OtherSystemData.RcBinghamSolver
        KPowerLawSolver = OtherSystemData.KPowerLawSolver
        nPowerLawSolver = OtherSystemData.nPowerLawSolver

        KCorrectForNonnewtonian = OtherSystemData.KCorrectForNonnewtonian
        KCorrectForNonnewtonianMethod = OtherSystemData.KCorrectForNonnewtonianMethod
        KCorrectForNonnewtonianJctsUsed = OtherSystemData.KCorrectForNonnewtonianJctsUsed
        UseATKFInTurbulent = OtherSystemData.UseATKFInTurbulent
        ATKFMethod = OtherSystemData.ATKFMethod

        AltLossFactorMethod = OtherSystemData.AltLossFactorMethod

        ChempakPhase = OtherSystemData.ChempakPhase
        VariableGExists = OtherSystemData.VariableGExists
        ' Same pattern as AmbientPressureTable: the copy always ends up with a non-Nothing
        ' VariableGTable.
        VariableGTable = New CRawDataSet
        If Not OtherSystemData.VariableGTable Is Nothing Then
            VariableGTable.CopyMeFrom(OtherSystemData.VariableGTable)
        End If

        StartIndex = OtherSystemData.StartIndex ' Index of first pipe element present

    End Sub  ' CopyMeFrom

    ''' <summary>
    ''' Each value selects one group of settings that GetSystemPropertyParameterValue renders as
    ''' text.
    ''' </summary>
    Friend Enum SystemPropertyParameterID
        SysPropIDFluidName = 1
        SysPropIDFluidProps = 2
        SysPropIDFluidAccuracy = 3
        SysPropIDViscosityModel = 4
        SysPropIDEnvironmentalProps = 5
        sysPropIDReynoldThresholds = 6
        sysPropIDCorrectionType = 7
        sysPropIDCorrectionApplications = 8
    End Enum
    ''' <summary>
    ''' Returns Object because the result type varies. Most cases return a String. Power-law and
    ''' Bingham models with rheological table data return a Tuple of the text and that data set. An
    ''' ID outside the enum matches no case and falls off the end, so the function returns Nothing.
    ''' Callers must check the type they get back.
    ''' </summary>
    Friend Function GetSystemPropertyParameterValue(SysPropID As SystemPropertyParameterID) As Object
        Dim s As String

        Select Case SysPropID

            Case SystemPropertyParameterID.SysPropIDFluidName

                s = ""
                ' Names are joined with ", " before every fluid after the first. For example,
                ' fluids "Water" and "Glycol" give "Water, Glycol", and zero fluids give an empty
                ' string.
                For n = 1 To Me.NumberOfProjectFluids
                    If n <> 1 Then
                        s += ", "
                    End If
                    s += Me.ProjectFluid(n).FluidName

                Next

                Return s


            Case SystemPropertyParameterID.SysPropIDFluidProps

                s = ""
                ' Each property shows its value and units only when UnitsExist accepts the units
                ' string; otherwise the line reads N/A. Only the first line has no leading vbCrLf.
                If UnitsExist(PressureUnits) Then
                    s += "Pressure = " & Pressure & " " & PressureUnits
                Else
                    s += "Pressure = N/A"
                End If

                If UnitsExist(TemperatureUnits) Then
                    s += vbCrLf & "Temperature = " & Temperature & " " & TemperatureUnits
                Else
                    s += vbCrLf & "Temperature = N/A"
                End If

                If UnitsExist(DensityUnits) Then
                    s += vbCrLf & "Density = " & Density & " " & DensityUnits
                Else
                    s += vbCrLf & "Density = N/A"
                End If

                If UnitsExist(BulkModulusUnits) Then
                    s += vbCrLf & "Bulk Modulus = " & BulkModulus & " " & BulkModulusUnits
                Else
                    s += vbCrLf & "Bulk Modulus = N/A"
                End If

                If UnitsExist(VaporPressureUnits) Then
                    s += vbCrLf & "Vapor Pressure = " & VaporPressure & " " & VaporPressureUnits
                Else
                    s += vbCrLf & "Vapor Pressure = N/A"
                End If

                ' Only values 0 to 3 add a line; any other VariableProperties value leaves this
                ' line out.
                Select Case Me.VariableProperties
                    Case 0
                        s += vbCrLf & "Constant Fluid Properties"
                    Case 1
                        s += vbCrLf & "Variable Fluid Properties"
                    Case 2
                        s += vbCrLf & "Heat Transfer With Energy Balance (Single Fluid)"
                    Case 3
                        s += vbCrLf & "Heat Transfer With Energy Balance (Multiple Fluids)"

                End Select

                Return s


            Case SystemPropertyParameterID.SysPropIDFluidAccuracy

                s = ""

                ' A value of 1 means Mass; every other value, including 0, is reported as Mole.
                If FractionUnitsType = 1 Then
                    s += "Fraction Basis for Mixtures = Mass"
                Else
                    s += "Fraction Basis for Mixtures = Mole"
                End If


                ' The three accuracy settings below share one rule: 2 means Standard and any other
                ' value is shown as High.
                If InterpolationAccuracy = 2 Then
                    s += vbCrLf & "State Properties = Standard"
                Else
                    s += vbCrLf & "State Properties = High"
                End If

                If SonicSpeedAccuracy = 2 Then
                    s += vbCrLf & "Sonic Velocity = Standard"
                Else
                    s += vbCrLf & "Sonic Velocity = High"
                End If

                If GammaAccuracy = 2 Then
                    s += vbCrLf & "Specific Heat Ratio = Standard"
                Else
                    s += vbCrLf & "Specific Heat Ratio = High"
                End If

                ' Source 0 means the database; any other value is treated as user-entered and
                ' shows GammaUser in brackets.
                If GammaSource = 0 Then
                    s += vbCrLf & "Specific Heat Ratio Source = Database"
                Else
                    s += vbCrLf & "Specific Heat Ratio Source = User (" & GammaUser & ")"
                End If

                Return s


            Case SystemPropertyParameterID.SysPropIDViscosityModel

                ' The indexed constants ViscosityData(1) and ViscosityData(2) mean different
                ' things per model: consistency and correction factor for Duffy, K and n for power
                ' law, Rc and Sy for Bingham. A model not listed here leaves s unassigned, so
                ' Nothing is returned.
                Select Case Me.ViscosityData.ViscosityModel

                    Case ViscosityModelEnum.ViscosityModelNewtonian
                        s = "Newtonian"

                    Case ViscosityModelEnum.ViscosityModelPaperDuffy
                        s = "Paper Stock - Duffy"
                        s &= vbCrLf & "Type = " & Me.ViscosityData.StockTextDuffy(Me.ViscosityData.PulpType)
                        s &= vbCrLf & "Pulp Consistency = " & Me.ViscosityData(1)
                        ' A negative correction factor is shown as Automatic. For example, -1
                        ' gives "Automatic", while 0.8 prints as 0.8.
                        s &= vbCrLf & "Correction Factor = " & If(Me.ViscosityData(2) < 0, "Automatic", Me.ViscosityData(2))

                    Case ViscosityModelEnum.ViscosityModelPaperBH
                        s = "Paper Stock - Brecht & Heller"
                        s &= vbCrLf & "Type = " & Me.ViscosityData.StockTextBH(Me.ViscosityData.PulpType)
                        s &= vbCrLf & "Pulp Consistency = " & Me.ViscosityData(1)


                    Case ViscosityModelEnum.ViscosityModelPowerLaw
                        s = "Power Law"

                        If ViscosityData.NSLDataUsed Then
                            s += vbCrLf + "Constants Source = Rheological Data - Table"
                        Else
                            s += vbCrLf + "Constants Source = User Entered"
                        End If

                        ' K is shown only when its units exist, and n only when it is positive. An
                        ' n of 0 therefore produces no line.
                        If UnitsExist(ViscosityData.ViscosityConstantUnits(1)) Then
                            s &= vbCrLf & "K = " & ViscosityData(1) & " " & ViscosityData.ViscosityConstantUnits(1)
                        End If

                        If ViscosityData(2) > 0 Then
                            s &= vbCrLf & "n = " & ViscosityData(2)
                        End If


                        If ViscosityData.NSLDataUsed Then
                            ' Before being paired with the text, the NSLData set gets its column
                            ' headers reset to a blank first column, then Shear Rate and Shear
                            ' Stress, and its curve type set to polynomial. This early Return
                            ' skips the plain-string Return at the end of the case.
                            Dim Raw = ViscosityData.NSLData
                            Raw.HeaderColumnNames.Clear()
                            Raw.HeaderColumnNames.Add("")
                            Raw.HeaderColumnNames.Add("Shear Rate")
                            Raw.HeaderColumnNames.Add("Shear Stress")

                            Raw.CurveType = curvefittypeEnums.curvefittypePolynomial
                            Return Tuple.Create(s, Raw)
                        End If


                    Case ViscosityModelEnum.ViscosityModelBingham
                        s = "Bingham Plastic"
                        ' Same layout as the power-law case. Rc and Sy are each shown only when
                        ' their own units exist, and the table is returned in the tuple when NSL
                        ' data is used.
                        If ViscosityData.NSLDataUsed Then
                            s += vbCrLf + "Constants Source = Rheological Data - Table"
                        Else
                            s += vbCrLf + "Constants Source = User Entered"
                        End If

                        If UnitsExist(ViscosityData.ViscosityConstantUnits(1)) Then
                            s &= vbCrLf & "Rc = " & ViscosityData(1) & " " & ViscosityData.ViscosityConstantUnits(1)
                        End If

                        If UnitsExist(ViscosityData.ViscosityConstantUnits(2)) Then
                            s &= vbCrLf & "Sy = " & ViscosityData(2) & " " & ViscosityData.ViscosityConstantUnits(2)
                        End If


                        If ViscosityData.NSLDataUsed Then
                            Dim Raw = ViscosityData.NSLData
                            Raw.HeaderColumnNames.Clear()
                            Raw.HeaderColumnNames.Add("")
                            Raw.HeaderColumnNames.Add("Shear Rate")
                            Raw.HeaderColumnNames.Add("Shear Stress")

                            Raw.CurveType = curvefittypeEnums.curvefittypePolynomial
                            Return Tuple.Create(s, Raw)
                        End If


                    Case ViscosityModelEnum.ViscosityModelHomogeneousScaleup
                        s = "Homogeneous Scale-up"

                End Select

                Return s

            Case SystemPropertyParameterID.SysPropIDEnvironmentalProps

                s = ""
                ' A missing units string gives Undefined here rather than N/A.
                If UnitsExist(AmbientPressureUnits) Then
                    s &= "Atmospheric Pressure = " & AmbientPressure & " " & AmbientPressureUnits
                Else
                    s += "Atmospheric Pressure = Undefined"
                End If

                ' The same Gravity value is labelled by AccelerationSource. Source 0 shows g's,
                ' for example "Gravitational (1 g's)". Any other source reads it as rpm.
                If Me.AccelerationSource = 0 Then
                    s &= vbCrLf & "Acceleration = Gravitational (" & Gravity & " g's)"
                Else
                    s &= vbCrLf & "Acceleration = Relative (" & Gravity & " rpm)"
                End If

                If UnitsExist(STPTemperatureUnits) Then
                    s &= vbCrLf & "STP Temperature = " & STPTemperature & " " & STPTemperatureUnits
                Else
                    s += vbCrLf + "STP Temperature = Undefined"
                End If

                If UnitsExist(STPPressureUnits) Then
                    s &= vbCrLf & "STP Pressure = " & STPPressure & " " & STPPressureUnits
                Else
                    s += vbCrLf + "STP Pressure = Undefined"
                End If


                Return s


            Case SystemPropertyParameterID.sysPropIDReynoldThresholds

                ' A threshold of -1 or less is shown as Undefined. For example, ReTransLam 2300
                ' and ReTransTurb -1 give "Less Than 2300" on the first line and "Greater Than
                ' Undefined" on the second.
                Return "Laminar Flow for Reynolds Number Less Than " & If(Me.ReTransLam > -1, ReTransLam, "Undefined") & vbCrLf & "Turbulent Flow for Reynolds Number Greater Than " & If(Me.ReTransTurb > -1, ReTransTurb, "Undefined")


            Case SystemPropertyParameterID.sysPropIDCorrectionType

                s = ""
                ' For the adjusted turbulent K factor method, a suffix is chosen. Both the
                ' turbulent flag and the improved method give the combined text. Only one of them
                ' gives its own text. Neither adds no suffix.
                If Me.KCorrectForNonnewtonianMethod = kcorrectTypeEnum.kcorrectATKF Then
                    s += "Use Adjusted Turbulent K Factor Method"


                    If Me.UseATKFInTurbulent And Me.ATKFMethod = ATKFMethodEnum.atkfImproved Then
                        s += " (apply in turbulent region, improved method)"
                    ElseIf UseATKFInTurbulent Then
                        s += " (apply in turbulent region)"
                    ElseIf Me.ATKFMethod = ATKFMethodEnum.atkfImproved Then
                        s += " (improved method)"
                    End If

                ElseIf Me.KCorrectForNonnewtonianMethod = kcorrectTypeEnum.kcorrectPipeFriction Then
                    s += "Use Non-Newtonian to Newtonian Pipe Friction Ratio Multiplier"
                Else
                    s += "None"
                End If

                Return s

            Case SystemPropertyParameterID.sysPropIDCorrectionApplications

                s = ""
                ' When no correction method is set, the application flags are not listed at all.
                If Me.KCorrectForNonnewtonianMethod = kcorrectTypeEnum.kcorrectNone Then
                    Return "N/A"
                End If


                ' The flags in KCorrectForNonnewtonian are tested with GetBit at positions 1 to 4,
                ' one position per category shown.
                s += "Pipe Fittings and Losses = " + If(GetBit(1, Me.KCorrectForNonnewtonian), "Yes", "No")
                s += vbCrLf + "Junction K Factors = " + If(GetBit(2, Me.KCorrectForNonnewtonian), "Yes", "No")
                s += vbCrLf + "Junction Special Losses = " + If(GetBit(3, Me.KCorrectForNonnewtonian), "Yes", "No")
                s += vbCrLf + "Junction Polynomials = " + If(GetBit(4, Me.KCorrectForNonnewtonian), "Yes", "No")

                ' SortedSet orders the junction lines alphabetically by their full text and drops
                ' identical lines. The output therefore follows junction name order, not the
                ' numeric order of the loop.
                Dim st As New SortedSet(Of String)


                ' The loop covers junction type values from BRANCH through 29. Each value's flag
                ' is read with GetBit from KCorrectForNonnewtonianJctsUsed, at the position given
                ' by that value, and compared to 1.
                For jctType As JunctionTypeEnum = JunctionTypeEnum.BRANCH To 29
                    st.Add(JunctionTypeText(jctType) + " = " + If(GetBit(jctType, Me.KCorrectForNonnewtonianJctsUsed) = 1, "Yes", "No"))
                Next

                For Each ss In st
                    s += vbCrLf + ss
                Next

                Return s

        End Select

    End Function

End Structure  ' CDB System global data

Partial Public Structure SolutionInfo
    Public AbsPressureType As Integer
    Public AbsFlowType As Integer
    Public LengthSegmentUnits As String
    Public LengthSegments As Single
    Public MachSize As Single
    Public IsothermalTemperatureDegR As Single
    Public UsePipeIsothermalWhenAvailable As Boolean
    Public ConcentrationBalance As Boolean
    Public NumInternalSectionsForSimpliedMethods As Integer
    Public SolverNonProgressIterations As Long
    Public GSRelax As Single
    Public VsmMultiplier As Single
    Public NumPipeThermSections As Integer

    ''' <summary>
    ''' Copies solver controls field by field, with no nested objects to rebuild. Any field of
    ''' SolutionInfo not listed here keeps the target's existing value after the copy, so a new
    ''' field needs a line here.
    ''' </summary>
    Friend Sub CopyMeFrom(ByRef OtherSystemData As SolutionInfo)

        PressureType = OtherSystemData.PressureType
        AbsPressureType = OtherSystemData.AbsPressureType
        AbsPressure = OtherSystemData.AbsPressure
        PressureUnits = OtherSystemData.PressureUnits
        RelPressure = OtherSystemData.RelPressure
        UseExhaustivePressureTolerance = OtherSystemData.UseExhaustivePressureTolerance
        TemperatureEnthalpyType = OtherSystemData.TemperatureEnthalpyType
        AbsTemperatureEnthalpy = OtherSystemData.AbsTemperatureEnthalpy
        TemperatureEnthalpyUnits = OtherSystemData.TemperatureEnthalpyUnits
        RelTemperatureEnthalpy = OtherSystemData.RelTemperatureEnthalpy
        FlowType = OtherSystemData.FlowType
        AbsFlowType = OtherSystemData.AbsFlowType
        AbsFlow = OtherSystemData.AbsFlow
        FlowUnits = OtherSystemData.FlowUnits
        RelFlow = OtherSystemData.RelFlow
        ConcentrationType = OtherSystemData.ConcentrationType
        AbsConcentration = OtherSystemData.AbsConcentration
        ConcentrationUnits = OtherSystemData.ConcentrationUnits
        RelConcentration = OtherSystemData.RelConcentration
        SolutionMethod = OtherSystemData.SolutionMethod
        LengthSegmentUnits = OtherSystemData.LengthSegmentUnits
        LengthSegments = OtherSystemData.LengthSegments
        MachSize = OtherSystemData.MachSize
        IsothermalTemperature = OtherSystemData.IsothermalTemperature
        IsothermalTemperatureUnits = OtherSystemData.IsothermalTemperatureUnits
        IsothermalTemperatureDegR = OtherSystemData.IsothermalTemperatureDegR
        UsePipeIsothermalWhenAvailable = OtherSystemData.UsePipeIsothermalWhenAvailable
        UseLumpedMethodToInitialize = OtherSystemData.UseLumpedMethodToInitialize
        RelaxationType = OtherSystemData.RelaxationType
        FlowRelaxation = OtherSystemData.FlowRelaxation
        PressureRelaxation = OtherSystemData.PressureRelaxation
        ResistanceRelaxation = OtherSystemData.ResistanceRelaxation
        MaxTemperatureLimit = OtherSystemData.MaxTemperatureLimit
        MinTemperatureLimit = OtherSystemData.MinTemperatureLimit
        MaxMinTemperatureLimitUnits = OtherSystemData.MaxMinTemperatureLimitUnits
        MaxPressureLimit = OtherSystemData.MaxPressureLimit
        MinPressureLimit = OtherSystemData.MinPressureLimit
        MaxMinPressureLimitUnits = OtherSystemData.MaxMinPressureLimitUnits
        FlowBalance = OtherSystemData.FlowBalance
        EnergyBalance = OtherSystemData.EnergyBalance
        ConcentrationBalance = OtherSystemData.ConcentrationBalance
        MaxIterations = OtherSystemData.MaxIterations
        Max_Local_Iterations = OtherSystemData.Max_Local_Iterations
        MaxLocalIterationRetries = OtherSystemData.MaxLocalIterationRetries
        NumInternalSectionsForSimpliedMethods = OtherSystemData.NumInternalSectionsForSimpliedMethods
        ToleranceOnLocalIteration = OtherSystemData.ToleranceOnLocalIteration
        SolverNonProgressIterations = OtherSystemData.SolverNonProgressIterations
        KeepHistory = OtherSystemData.KeepHistory
        MatrixMethod = OtherSystemData.MatrixMethod
        GSRelax = OtherSystemData.GSRelax
        MaxIterBetweenFlowChangeLowering = OtherSystemData.MaxIterBetweenFlowChangeLowering
        UseAutoRelaxWhenFixed = OtherSystemData.UseAutoRelaxWhenFixed
        VsmMultiplier = OtherSystemData.VsmMultiplier
        NumPipeThermSections = OtherSystemData.NumPipeThermSections
        NumHEXThermSections = OtherSystemData.NumHEXThermSections
        CheckRelaxResistance = OtherSystemData.CheckRelaxResistance
        ResistanceTol = OtherSystemData.ResistanceTol
        DisableEnthalpyMatchLogic = OtherSystemData.DisableEnthalpyMatchLogic
        UseImprovedStagStaticMethod = OtherSystemData.UseImprovedStagStaticMethod
        PressureMinAllowed = OtherSystemData.PressureMinAllowed

    End Sub  ' CopyMeFrom

    ''' <summary>
    ''' Builds a new dictionary on each call, mapping keys 1 to 4 to fixed category names for
    ''' solution control parameters.
    ''' </summary>
    Friend Function GetSolutionControlParamDictionary() As Dictionary(Of Integer, String)
        Dim paramDictionary As New Dictionary(Of Integer, String)
        ' In EXE_Mode, once this statement runs, On Error Resume Next stays in force for the rest
        ' of the function. A failing Add, such as a duplicate key, is then skipped instead of
        ' raising an error.
        If EXE_Mode Then
            On Error Resume Next
        End If

        With paramDictionary
            .Add(1, "Solution Method")
            .Add(2, "Tolerance")
            .Add(3, "General")
            .Add(4, "Special Controls")
        End With

        Return paramDictionary
    End Function

End Structure

#End Region

End Module
