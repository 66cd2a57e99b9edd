' Computes dynamic values (stagnation minus static) of pressure, temperature and enthalpy at a
' junction, using the Mach numbers, flows and gas properties that solved pipes report at the pipe
' end touching it. The same module also holds solver helpers: a Chempak fluid-definition check, a
' pipe hydrostatic pressure change and heat rate, a junction gas constant, a mixture-uniformity
' check and sonic speed. The junction functions share one pattern. Tanks and choked regulators
' with inflow return zero, one pipe or a chosen inlet or outlet pipe is read directly, and other
' junctions fall back to a flow-weighted Mach average over all their pipes. Static states come
' from GetPandTStatic, TStatic or PStatic applied to the junction's stagnation outputs, and the
' enthalpy functions also need a_sonic to turn Mach into velocity. Everything reads PipeObj,
' JctObj and InternalPipeResults outputs, so it is meaningful only after a network solution has
' filled them.
Option Strict Off
Option Explicit On

Partial Module SOLVMOD2

    ''' <summary>
    ''' With Direction "Inlet" the first pipe with a positive signed index is used, and with
    ''' "Outlet" the first negative one. The strings are compared exactly, so any other value, or no
    ''' matching pipe, leaves the flow at zero and the result at 0. Junctions with more than two
    ''' pipes go to the averaged version only when they are neither tanks nor regulators, because
    ''' the ElseIf chain stops at the first type that matches.
    ''' </summary>
    Private Function JctDynEnthalpy(ByRef JctIndex As Integer, ByRef Direction As String) As Single

        ' Returns dynamic enthalpy in Btu/lbm

        If JctObj(JctIndex).JctType = JunctionType.SPECIFIED_TANK Then 'information is not needed
            JctDynEnthalpy = 0.0#
            Exit Function
        ElseIf JctObj(JctIndex).JctType = JunctionType.REGULATOR Then
            ' Regulators are judged by their first pipe alone. If that pipe is not choked, or its
            ' flow is not into the junction, the regulator continues down the normal single-pipe
            ' or direction path, even with more than two pipes.
            Dim PipeIndex As Integer = JctObj(JctIndex).PipeIndex(1)
            If PipeObj(PipeIndex).ChokeStatus = ChokeParams.CHOKED_REGULAR And IsFlowIntoJct(JctIndex, PipeIndex) Then
                JctDynEnthalpy = 0.0#
                Exit Function
            End If
        ElseIf JctObj(JctIndex).NumberOfPipes > 2 Then
            JctDynEnthalpy = AverageJunctionDynamicEnthalpy(JctIndex)
            Exit Function
        End If

        Dim PipeNumber As Integer = 0
        Dim k As Integer = 0
        Dim gamma As Double = 0.0#
        Dim V1 As Single = 0.0#
        Dim Lambda As Single = 0.0#
        Dim Flow As Single = 0.0#
        Dim TotalMassflow As Single = 0.0#
        Dim EndPoint As Integer = 0
        Dim Z1 As Double = 0.0#
        Dim RG As Double = 0.0#
        Dim Sonic As Double = 0.0#
        Dim p1 As Double = 0.0#
        Dim t1 As Double = 0.0#

        Flow = 0.0#
        Lambda = 0.0#
        TotalMassflow = 0.0#

        ' A one-pipe junction ignores Direction and reads the end of its pipe that
        ' FindPipeEndpoint reports for this junction.
        If JctObj(JctIndex).NumberOfPipes = 1 Then
            PipeNumber = JctObj(JctIndex).PipeIndex(1)
            EndPoint = FindPipeEndpoint(PipeNumber, JctIndex)
            With PipeObj(PipeNumber)
                V1 = .OutputMachNumber(EndPoint)
                gamma = .OutputGamma(EndPoint)
                TotalMassflow = Math.Abs(.OutputFlowPipe)
                Z1 = .OutputZ(EndPoint)
            End With
        Else
            For k = 1 To JctObj(JctIndex).NumberOfPipes
                PipeNumber = JctObj(JctIndex).PipeIndexSigned(k)
                If Direction = "Inlet" And PipeNumber > 0 Then
                    EndPoint = FindPipeEndpoint(PipeNumber, JctIndex)
                    With PipeObj(PipeNumber)
                        V1 = .OutputMachNumber(EndPoint)
                        gamma = .OutputGamma(EndPoint)
                        TotalMassflow = Math.Abs(.OutputFlowPipe)
                        Z1 = .OutputZ(EndPoint)
                    End With
                    Exit For
                ElseIf Direction = "Outlet" And PipeNumber < 0 Then
                    ' Outlet pipes appear negated in PipeIndexSigned, so the sign is dropped
                    ' before indexing PipeObj and FindPipeEndpoint.
                    PipeNumber = Math.Abs(PipeNumber)
                    EndPoint = FindPipeEndpoint(PipeNumber, JctIndex)
                    With PipeObj(PipeNumber)
                        V1 = .OutputMachNumber(EndPoint)
                        gamma = .OutputGamma(EndPoint)
                        TotalMassflow = Math.Abs(.OutputFlowPipe)
                        Z1 = .OutputZ(EndPoint)
                    End With
                    Exit For
                End If
            Next k
        End If

        ' Zero flow means zero velocity, so the property routines are skipped and the result is 0.
        If TotalMassflow <> 0.0# Then
            ' Converts the junction's stagnation pressure and temperature into static p1 and t1 at
            ' Mach V1. RG is still zero at this call and is loaded from the junction only
            ' afterwards, for the sonic-speed call.
            Call GetPandTStatic(PipeNumber, JctObj(JctIndex).OutputPressureStag, JctObj(JctIndex).OutputTemperatureStag, _
                                V1, gamma, RG, p1, t1, -1)
            RG = JctObj(JctIndex).OutputRg
            ' Sonic speed is taken at the static state. The pipe argument is always the junction's
            ' first pipe, which a_sonic uses only in its REFPROP and Chempak branches.
            Sonic = a_sonic(JctObj(JctIndex).PipeIndex(1), t1, p1, Z1, gamma, RG)
            ' On a steam-property error the function leaves with its default value of 0.
            If SolverError = SolverErrorEnum.STMCALC_ERROR Then Exit Function
            ' Mach times sonic speed gives velocity, and half its square is divided by the fixed
            ' constant. Example: Mach 0.5 and sonic speed 1000 give a velocity of 500, then 125000
            ' / 25036.85 ≈ 4.99.
            JctDynEnthalpy = 0.5 * (V1 * Sonic) ^ 2 / 25036.849038259825
        Else
            JctDynEnthalpy = 0.0#
        End If

    End Function

    ''' <summary>
    ''' The velocity used is a Mach number weighted by each pipe's absolute flow, while gamma is a
    ''' plain mean over pipes. A positive JctPressure replaces the junction's stagnation pressure;
    ''' the default of -1, or any value of 0 or less, selects OutputPressureStag. There is no
    ''' Direction argument, and junctions with more than two pipes are averaged inline.
    ''' </summary>
    Friend Function AverageJunctionDynamicPressure(ByRef JctIndex As Integer, _
                Optional ByRef JctPressure As Single = -1) As Single
        ' returns dynamic pressure in Psi
        ' uses arithmetic average of velocities and bulk pressure
        Dim PipeNumber As Integer = 0
        Dim i As Integer = 0
        Dim FlowSum As Single = 0.0#
        Dim V As Single = 0.0#
        Dim p As Single = 0.0#
        Dim gamma As Single = 0.0#
        Dim TotalMassflow As Single = 0.0#
        Dim FirstPipeNumber As Integer
        Dim NotUsed As Double

        If JctObj(JctIndex).JctType = JunctionType.SPECIFIED_TANK Then 'information is not needed
            AverageJunctionDynamicPressure = 0.0#
            Exit Function
        ElseIf JctObj(JctIndex).JctType = JunctionType.REGULATOR Then
            FirstPipeNumber = JctObj(JctIndex).PipeIndex(1)
            If PipeObj(FirstPipeNumber).ChokeStatus = ChokeParams.CHOKED_REGULAR And _
                   IsFlowIntoJct(JctIndex, FirstPipeNumber) Then
                AverageJunctionDynamicPressure = 0.0#
                Exit Function
            End If
        End If

        If JctPressure <= 0.0# Then
            p = JctObj(JctIndex).OutputPressureStag 'jct presures are stagnation values
        Else
            p = JctPressure
        End If

        FlowSum = 0.0#
        gamma = 0.0#
        TotalMassflow = 0.0#

        If JctObj(JctIndex).NumberOfPipes = 1 Then
            ' Under Option Strict Off the index is tested as a Boolean, so any nonzero value is
            ' taken. Slot 2 is tried only when slot 1 holds zero.
            If JctObj(JctIndex).PipeIndex(1) Then
                FirstPipeNumber = JctObj(JctIndex).PipeIndex(1)
            ElseIf JctObj(JctIndex).PipeIndex(2) Then
                FirstPipeNumber = JctObj(JctIndex).PipeIndex(2)
            End If
            i = FindPipeEndpoint(FirstPipeNumber, JctIndex)
            With PipeObj(FirstPipeNumber)
                FlowSum = Math.Abs(.OutputMachNumber(i) * .OutputFlowPipe)
                gamma = .OutputGamma(i)
                TotalMassflow = Math.Abs(.OutputFlowPipe)
            End With
        ElseIf JctObj(JctIndex).NumberOfPipes = 2 Then
            ' Only a positive first and negative second signed index are read directly, and then
            ' PipeIndex(1) is always chosen, because the outer test already requires
            ' PipeIndexSigned(1) > 0. Any other two-pipe arrangement leaves TotalMassflow at zero
            ' and falls through to the averaging loop.
            If (JctObj(JctIndex).PipeIndexSigned(1) > 0) And (JctObj(JctIndex).PipeIndexSigned(2) < 0) Then
                If JctObj(JctIndex).PipeIndexSigned(1) > 0 Then
                    FirstPipeNumber = JctObj(JctIndex).PipeIndex(1)
                ElseIf JctObj(JctIndex).PipeIndexSigned(2) > 0 Then
                    FirstPipeNumber = JctObj(JctIndex).PipeIndex(2)
                End If
                i = FindPipeEndpoint(FirstPipeNumber, JctIndex)
                With PipeObj(FirstPipeNumber)
                    FlowSum = Math.Abs(.OutputMachNumber(i) * .OutputFlowPipe)
                    gamma = .OutputGamma(i)
                    TotalMassflow = Math.Abs(.OutputFlowPipe)
                End With
            End If
        End If

        ' Averaging runs for more than two pipes, and also as a fallback whenever the direct read
        ' found no flow. FlowSum is not reset here, but a direct read with zero flow has already
        ' left it at zero.
        If JctObj(JctIndex).NumberOfPipes > 2 Or TotalMassflow = 0.0# Then
            gamma = 0.0#
            For k As Integer = 1 To JctObj(JctIndex).NumberOfPipes
                PipeNumber = JctObj(JctIndex).PipeIndex(k)
                i = FindPipeEndpoint(PipeNumber, JctIndex)
                With PipeObj(PipeNumber)
                    ' Example: Mach 0.2 at flow 10 and Mach 0.4 at flow -30 give FlowSum 2 + 12 =
                    ' 14 and TotalMassflow 40, so V = 0.35.
                    FlowSum += Math.Abs(.OutputMachNumber(i) * .OutputFlowPipe)
                    gamma = gamma + .OutputGamma(i)
                    TotalMassflow += Math.Abs(.OutputFlowPipe)
                End With
            Next k

            ' Gamma is divided by the pipe count, so each pipe weighs the same whatever its flow.
            gamma /= JctObj(JctIndex).NumberOfPipes
        End If

        If TotalMassflow <> 0.0# Then
            V = FlowSum / TotalMassflow
            ' PStatic turns p into a static pressure at the averaged Mach V, and the difference is
            ' the dynamic pressure. It is called with a pipe argument of -1, and its three extra
            ' outputs all go into one discarded variable.
            AverageJunctionDynamicPressure = p - PStatic(-1, p, V, gamma, NotUsed, NotUsed, NotUsed, -1)
        Else
            AverageJunctionDynamicPressure = 0.0#
        End If

    End Function

    ''' <summary>
    ''' Uses the same pipe selection and flow-weighted Mach averaging as
    ''' AverageJunctionDynamicPressure, and also takes the gas constant RG from the pipe end. The
    ''' result is the junction stagnation temperature minus the static temperature.
    ''' </summary>
    Private Function AverageJunctionDynamicTemperature(ByRef JctIndex As Integer) As Single
        ' returns dynamic temperature in  deg F
        ' uses arithmetic average of velocities and bulk temperature
        Dim i As Integer = 0
        Dim PipeNumber As Integer = 0

        If JctObj(JctIndex).JctType = JunctionType.SPECIFIED_TANK Then 'information is not needed
            AverageJunctionDynamicTemperature = 0.0#
            Exit Function
        ElseIf JctObj(JctIndex).JctType = JunctionType.REGULATOR Then
            PipeNumber = JctObj(JctIndex).PipeIndex(1)
            If PipeObj(PipeNumber).ChokeStatus = ChokeParams.CHOKED_REGULAR And _
                   IsFlowIntoJct(JctIndex, PipeNumber) Then
                AverageJunctionDynamicTemperature = 0.0#
                Exit Function
            End If
        End If

        Dim sum As Single = 0.0#
        Dim V As Single = 0.0#
        Dim gamma As Single = 0.0#
        Dim TotalMassFlow As Single = 0.0#
        Dim RG As Double

        sum = 0.0#
        gamma = 0.0#
        TotalMassFlow = 0.0#

        If JctObj(JctIndex).NumberOfPipes = 1 Then
            If JctObj(JctIndex).PipeIndex(1) Then
                PipeNumber = JctObj(JctIndex).PipeIndex(1)
            ElseIf JctObj(JctIndex).PipeIndex(2) Then
                PipeNumber = JctObj(JctIndex).PipeIndex(2)
            End If
            i = FindPipeEndpoint(PipeNumber, JctIndex)
            With PipeObj(PipeNumber)
                sum = Math.Abs(.OutputMachNumber(i) * .OutputFlowPipe)
                gamma = .OutputGamma(i)
                RG = .OutputRg(i)
                TotalMassFlow = Math.Abs(.OutputFlowPipe)
            End With
        ElseIf JctObj(JctIndex).NumberOfPipes = 2 Then
            If (JctObj(JctIndex).PipeIndexSigned(1) > 0) And (JctObj(JctIndex).PipeIndexSigned(2) < 0) Then
                If JctObj(JctIndex).PipeIndexSigned(1) > 0 Then
                    PipeNumber = JctObj(JctIndex).PipeIndex(1)
                ElseIf JctObj(JctIndex).PipeIndexSigned(2) > 0 Then
                    PipeNumber = JctObj(JctIndex).PipeIndex(2)
                End If
                i = FindPipeEndpoint(PipeNumber, JctIndex)
                With PipeObj(PipeNumber)
                    sum = Math.Abs(.OutputMachNumber(i) * .OutputFlowPipe)
                    gamma = .OutputGamma(i)
                    RG = .OutputRg(i)
                    TotalMassFlow = Math.Abs(.OutputFlowPipe)
                End With
            End If
        End If

        If JctObj(JctIndex).NumberOfPipes > 2 Or TotalMassFlow = 0.0# Then
            gamma = 0.0#
            For k As Integer = 1 To JctObj(JctIndex).NumberOfPipes
                PipeNumber = JctObj(JctIndex).PipeIndex(k)
                i = FindPipeEndpoint(PipeNumber, JctIndex)
                With PipeObj(PipeNumber)
                    sum = sum + Math.Abs(.OutputMachNumber(i) * .OutputFlowPipe)
                    gamma = gamma + .OutputGamma(i)
                    ' RG is overwritten on each pass, so the last pipe's value is the one used.
                    ' PipeNumber also ends as the last pipe, and that is the pipe handed to
                    ' TStatic.
                    RG = .OutputRg(i)
                    TotalMassFlow += Math.Abs(.OutputFlowPipe)
                End With
            Next k

            gamma /= JctObj(JctIndex).NumberOfPipes
        End If

        If TotalMassFlow <> 0.0# Then
            V = sum / TotalMassFlow
            ' TStatic is fed the junction's stagnation temperature and pressure together with the
            ' averaged Mach and the mean gamma.
            AverageJunctionDynamicTemperature = JctObj(JctIndex).OutputTemperatureStag - _
                                                TStatic(PipeNumber, JctObj(JctIndex).OutputTemperatureStag, _
                                                        JctObj(JctIndex).OutputPressureStag, V, gamma, RG, -1)
        Else
            AverageJunctionDynamicTemperature = 0.0#
        End If

    End Function

    ''' <summary>
    ''' JctDynEnthalpy calls this for junctions with more than two pipes that are neither tanks nor
    ''' regulators. It still applies its own tank and regulator checks, so it gives the same zero
    ''' results when called directly.
    ''' </summary>
    Private Function AverageJunctionDynamicEnthalpy(ByRef JctIndex As Integer) As Single
        ' returns dynamic enthalpy
        ' uses arithmetic average values
        ' returns dynamic enthalpy in Btu/lbm
        Dim i As Integer = 0
        Dim PipeNumber As Integer = 0
        Dim p As Double = 0.0#
        Dim t As Double = 0.0#

        If JctObj(JctIndex).JctType = JunctionType.SPECIFIED_TANK Then 'information is not needed
            AverageJunctionDynamicEnthalpy = 0.0#
            Exit Function
        ElseIf JctObj(JctIndex).JctType = JunctionType.REGULATOR Then
            PipeNumber = JctObj(JctIndex).PipeIndex(1)
            If PipeObj(PipeNumber).ChokeStatus = ChokeParams.CHOKED_REGULAR And IsFlowIntoJct(JctIndex, PipeNumber) Then
                AverageJunctionDynamicEnthalpy = 0.0#
                Exit Function
            End If
        End If

        Dim sum As Single = 0.0#
        Dim V As Single = 0.0#
        Dim gamma As Double = 0.0#
        Dim TotalMassFlow As Single = 0.0#
        Dim Sonic As Double = 0.0#
        Dim RG As Double = 0.0#
        Dim Z1 As Double = 0.0#

        sum = 0.0#
        gamma = 0.0#
        TotalMassFlow = 0.0#

        If JctObj(JctIndex).NumberOfPipes = 1 Then
            If JctObj(JctIndex).PipeIndex(1) Then
                PipeNumber = JctObj(JctIndex).PipeIndex(1)
            ElseIf JctObj(JctIndex).PipeIndex(2) Then
                PipeNumber = JctObj(JctIndex).PipeIndex(2)
            End If
            i = FindPipeEndpoint(PipeNumber, JctIndex)
            With PipeObj(PipeNumber)
                sum = Math.Abs(.OutputMachNumber(i) * .OutputFlowPipe)
                gamma = .OutputGamma(i)
                Z1 = .OutputZ(i)
                TotalMassFlow = Math.Abs(.OutputFlowPipe)
            End With
        ElseIf JctObj(JctIndex).NumberOfPipes = 2 Then
            If (JctObj(JctIndex).PipeIndexSigned(1) > 0) And (JctObj(JctIndex).PipeIndexSigned(2) < 0) Then
                If JctObj(JctIndex).PipeIndexSigned(1) > 0 Then
                    PipeNumber = JctObj(JctIndex).PipeIndex(1)
                ElseIf JctObj(JctIndex).PipeIndexSigned(2) > 0 Then
                    PipeNumber = JctObj(JctIndex).PipeIndex(2)
                End If
                i = FindPipeEndpoint(PipeNumber, JctIndex)
                With PipeObj(PipeNumber)
                    sum = Math.Abs(.OutputMachNumber(i) * .OutputFlowPipe)
                    gamma = .OutputGamma(i)
                    Z1 = .OutputZ(i)
                    TotalMassFlow = Math.Abs(.OutputFlowPipe)
                End With
            End If
        End If

        If JctObj(JctIndex).NumberOfPipes > 2 Or TotalMassFlow = 0.0# Then
            gamma = 0.0#
            ' Z1 is reset and averaged over the pipes alongside gamma. The direct-read cases
            ' instead keep the single pipe's Z.
            Z1 = 0.0#
            For k As Integer = 1 To JctObj(JctIndex).NumberOfPipes
                PipeNumber = JctObj(JctIndex).PipeIndex(k)
                i = FindPipeEndpoint(PipeNumber, JctIndex)
                With PipeObj(PipeNumber)
                    sum += Math.Abs(.OutputMachNumber(i) * .OutputFlowPipe)
                    gamma += .OutputGamma(i)
                    Z1 += .OutputZ(i)
                    TotalMassFlow += Math.Abs(.OutputFlowPipe)
                End With
            Next k

            gamma /= JctObj(JctIndex).NumberOfPipes
            Z1 /= JctObj(JctIndex).NumberOfPipes
        End If

        If TotalMassFlow <> 0.0# Then
            V = sum / TotalMassFlow
            ' Static p and t come from the junction stagnation state at the averaged Mach. As in
            ' JctDynEnthalpy, RG is zero at this call and is set from the junction just after it,
            ' for a_sonic.
            Call GetPandTStatic(PipeNumber, JctObj(JctIndex).OutputPressureStag, JctObj(JctIndex).OutputTemperatureStag, _
                                V, gamma, RG, p, t, -1)
            RG = JctObj(JctIndex).OutputRg
            Sonic = a_sonic(JctObj(JctIndex).PipeIndex(1), t, p, Z1, gamma, RG)
            If SolverError = SolverErrorEnum.STMCALC_ERROR Then Exit Function
            ' Uses the same conversion as JctDynEnthalpy: the averaged Mach times sonic speed
            ' gives velocity, and half its square is scaled by the fixed constant.
            AverageJunctionDynamicEnthalpy = 0.5 * (V * Sonic) ^ 2 / 25036.849038259825
        Else
            AverageJunctionDynamicEnthalpy = 0.0#
        End If

    End Function

    ''' <summary>
    ''' Mirrors JctDynEnthalpy but needs no sonic speed, because the chosen pipe's Mach, gamma and
    ''' gas constant go straight into TStatic. The result is also 0 when the flow is zero or no pipe
    ''' matches Direction, and a regulator with more than two pipes is not averaged.
    ''' </summary>
    Friend Function JctDynTemperature(ByRef JctIndex As Integer, ByRef Direction As String) As Single

        ' Returns dynamic temperature in deg F

        If JctObj(JctIndex).JctType = JunctionType.SPECIFIED_TANK Then 'information is not needed
            JctDynTemperature = 0.0#
            Exit Function
        ElseIf JctObj(JctIndex).JctType = JunctionType.REGULATOR Then
            Dim PipeIndex As Integer = JctObj(JctIndex).PipeIndex(1)
            If PipeObj(PipeIndex).ChokeStatus = ChokeParams.CHOKED_REGULAR And IsFlowIntoJct(JctIndex, PipeIndex) Then
                JctDynTemperature = 0.0#
                Exit Function
            End If
        ElseIf JctObj(JctIndex).NumberOfPipes > 2 Then
            JctDynTemperature = AverageJunctionDynamicTemperature(JctIndex)
            Exit Function
        End If

        Dim PipeNumber As Integer = 0
        Dim k As Integer = 0
        Dim gamma As Single = 0.0#
        Dim V1 As Single = 0.0#
        Dim Lambda As Single = 0.0#
        Dim Flow As Single = 0.0#
        Dim TotalMassflow As Single = 0.0#
        Dim EndPoint As Integer = 0
        Dim RG As Double = 0.0#

        Flow = 0.0#
        Lambda = 0.0#
        TotalMassflow = 0.0#

        If JctObj(JctIndex).NumberOfPipes = 1 Then
            PipeNumber = JctObj(JctIndex).PipeIndex(1)
            EndPoint = FindPipeEndpoint(PipeNumber, JctIndex)
            With PipeObj(PipeNumber)
                V1 = .OutputMachNumber(EndPoint)
                gamma = .OutputGamma(EndPoint)
                RG = .OutputRg(EndPoint)
                TotalMassflow = Math.Abs(.OutputFlowPipe)
            End With
        Else
            For k = 1 To JctObj(JctIndex).NumberOfPipes
                PipeNumber = JctObj(JctIndex).PipeIndexSigned(k)
                If Direction = "Inlet" And PipeNumber > 0 Then
                    EndPoint = FindPipeEndpoint(PipeNumber, JctIndex)
                    With PipeObj(PipeNumber)
                        V1 = .OutputMachNumber(EndPoint)
                        gamma = .OutputGamma(EndPoint)
                        RG = .OutputRg(EndPoint)
                        TotalMassflow = Math.Abs(.OutputFlowPipe)
                    End With
                    Exit For
                ElseIf Direction = "Outlet" And PipeNumber < 0 Then
                    PipeNumber = Math.Abs(PipeNumber)
                    EndPoint = FindPipeEndpoint(PipeNumber, JctIndex)
                    With PipeObj(PipeNumber)
                        V1 = .OutputMachNumber(EndPoint)
                        gamma = .OutputGamma(EndPoint)
                        RG = .OutputRg(EndPoint)
                        TotalMassflow = Math.Abs(.OutputFlowPipe)
                    End With
                    Exit For
                End If
            Next k
        End If

        If TotalMassflow <> 0.0# Then
            ' The dynamic temperature is the junction stagnation temperature minus the static
            ' temperature that TStatic finds at Mach V1.
            JctDynTemperature = JctObj(JctIndex).OutputTemperatureStag - TStatic(PipeNumber, JctObj(JctIndex).OutputTemperatureStag, JctObj(JctIndex).OutputPressureStag, V1, gamma, RG, -1)
        Else
            JctDynTemperature = 0.0#
        End If

    End Function

    Friend Sub CheckAllCPFluidsExist()
        'This is called before the solution checks to see if there is a problem with Chempak fluids
        'being used but not defined in the System Properties form.  The problem arose with users
        'making new projects and importing junctions that used fluids that weren't defined in the
        'new project.  It can happen other ways too.
        Dim FluidName As String
        Dim ErrorList As String = ""
        Dim CheckListForHeader As Boolean = False
        Dim FluidFound As Boolean
        Dim Info As InfoForm

        ' The check runs only when properties come from Chempak. Any other source returns at once
        ' without touching SolverError.
        If SystemData.DatabaseSource <> DatabaseSourceEnum.FromCHEMPAK Then Exit Sub

        For JunctionIndex As Integer = 1 To MaxJctIndex
            Select Case JctObj(JunctionIndex).JctType
                ' Only tank, specified-flow and regulator junctions are checked; every other
                ' junction type is passed over.
                Case JunctionType.SPECIFIED_TANK, JunctionType.SPECIFIED_FLOW, _
                     JunctionType.REGULATOR
                    ' A trailing parenthetical part of the junction's fluid name is removed first,
                    ' and both names pass through ToUpperAFT before they are compared.
                    FluidName = RemoveEndParentheticalString(JctObj(JunctionIndex).SpecificJunctionType.Fluidname)
                    FluidFound = False
                    For i As Integer = 1 To SystemData.NumberOfProjectFluids
                        If ToUpperAFT(SystemData.ProjectFluid(i).FluidName) = _
                           ToUpperAFT(FluidName) Then
                            FluidFound = True
                            Exit For
                        End If
                    Next
                    If FluidFound = False Then
                        ' The header text is written once, on the first missing fluid, and later
                        ' entries are separated by a line break. Each missing fluid sets
                        ' SolverError to GENERAL_ERROR, and this routine never clears it, so one
                        ' bad junction flags the run.
                        If CheckListForHeader Then
                            ErrorList &= vbCrLf
                        Else
                            ErrorList = _
                                   "The following junctions do not have a defined fluid." & vbCrLf & _
                                   "Please check System Properties for the fluids listed." & vbCrLf & vbCrLf
                        End If
                        CheckListForHeader = True
                        SolverError = SolverErrorEnum.GENERAL_ERROR
                        ErrorList &= "   J" & JctObj(JunctionIndex).Number & " - fluid: " & FluidName
                    End If
            End Select
        Next
        ' The dialog is shown only if at least one junction was listed.
        If CheckListForHeader Then
            Info = New InfoForm
            With Info
                .Text = "Chempak Fluid Problems"
                .LBL_Header.Text = "Junction and Undefined Fluid Names"
                CommonControls.AddStringArrayToListBox(.LST_Info, ErrorList, True)
                .ShowData(0, 0, True)
            End With
        End If

    End Sub

    ''' <summary>
    ''' Returns density times the pipe's sine, its total length, an acceleration and a fixed factor,
    ''' negated, so a positive sine with a positive acceleration gives a negative value.
    ''' AccelerationSource 0 uses SystemData.Gravity directly, and 1 derives the acceleration from a
    ''' mid-pipe altitude. Any other value leaves the acceleration at zero, so the result is 0, as
    ''' it is for a level pipe.
    ''' </summary>
    Friend Function CalcPipeDP_Hydro(ByRef PipeIndex As Integer)
        Dim Altitude As Single
        Dim InitialAltitude As Single
        Dim Acceleration As Single

        If SystemData.AccelerationSource = 0 Then
            Acceleration = SystemData.Gravity
        End If
        If SystemData.AccelerationSource = 1 Then
            With PipeObj(PipeIndex)
                ' The altitude starts at the elevation of the junction the flow leaves and moves
                ' half the pipe length along the incline in the flow direction. Example: a start
                ' of 10, length 20 and sine 0.5 give 10 + 10*0.5 = 15 for forward flow. Reverse
                ' flow starts at the end-2 junction and subtracts instead.
                If .OutputFlowPipe >= 0.0# Then
                    InitialAltitude = JctObj(.JctIndexAtPipeEnd(1)).JctElevation(1)
                Else
                    InitialAltitude = JctObj(.JctIndexAtPipeEnd(2)).JctElevation(1)
                End If
                Altitude = InitialAltitude + .LengthTotalFeet / 2 * .SinePipe * If(.OutputFlowPipe >= 0.0#, 1, -1)
                Acceleration = CSng(RotationalAcceleration(Altitude))
            End With
        End If

        With PipeObj(PipeIndex)
            If .SinePipe = 0.0# Or Acceleration = 0.0# Then
                CalcPipeDP_Hydro = 0
            Else
                CalcPipeDP_Hydro = -DensityFromPT(PipeIndex, 0) * 0.0069444438888889 * .SinePipe * .LengthTotalFeet * Acceleration
            End If
        End With
    End Function

    ''' <summary>
    ''' The result is linear in X and in the square of SystemData.Gravity's magnitude, so doubling
    ''' Gravity quadruples it. With AccelerationSource 1, Gravity is used only through this squared
    ''' term.
    ''' </summary>
    Private Function RotationalAcceleration(ByVal X As Double) As Double
        Return X / 32.17404 * (6.2831854 * Math.Abs(SystemData.Gravity) / 60.0#) ^ 2
    End Function

    ''' <summary>
    ''' For an adiabatic pipe the heat rate is zero. For a level pipe, or zero gravity, it is flow
    ''' times the rise in stagnation enthalpy. Otherwise it is a sum over result segments, each
    ''' adding a potential-energy term to its enthalpy step.
    ''' </summary>
    Friend Function CalcPipeHeatRate(ByRef PipeIndex As Integer) As Single
        Dim Altitude As Double
        Dim energy As Single
        Dim DZ As Single
        Dim TotalDZDelta As Single
        Dim JctIndex As Integer
        Dim InitialAltitude As Single
        Dim AccelGc As Single

        With PipeObj(PipeIndex)
            If .HeatTransferModel = HeatTransferEnum.HEATMODEL_ADIABATIC Then
                CalcPipeHeatRate = 0.0#
            ElseIf (PipeObj(PipeIndex).SinePipe = 0.0# Or SystemData.Gravity = 0.0#) Then
                CalcPipeHeatRate = .OutputFlowPipe * _
                        (.OutputEnthalpyStag(2) - .OutputEnthalpyStag(1))
            Else
                JctIndex = .JctIndexAtPipeEnd(1)
                InitialAltitude = JctObj(JctIndex).JctElevation(1)
                ' With AccelerationSource 0 the acceleration is the same for every segment, and
                ' with 1 it is recomputed per segment. Any other value leaves AccelGc at zero,
                ' which drops the elevation term entirely.
                If SystemData.AccelerationSource = 0 Then
                    AccelGc = SystemData.Gravity
                End If
                TotalDZDelta = 0.0#
                ' Each segment runs from result point j to j+1, so InternalPipeResults must hold
                ' one more point than ActualPipeResultsSegments.
                For j As Integer = 0 To ActualPipeResultsSegments(PipeIndex) - 1

                    If SystemData.AccelerationSource = 1 Then
                        ' Altitude is measured from the end-1 junction's elevation to the segment
                        ' midpoint, whatever the flow direction. The rotational value is negated
                        ' here, unlike in CalcPipeDP_Hydro.
                        Altitude = InitialAltitude + Avg_S(InternalPipeResults(PipeIndex, j).X, _
                                        InternalPipeResults(PipeIndex, j + 1).X) * .SinePipe
                        AccelGc = -CSng(RotationalAcceleration(Altitude))
                    End If

                    'NEW CALCULATION DONE 6/2010 - CALCULATES HEAT BETWEEN EACH SEGMENT, INCLUDING POTENTIAL ENERGY
                    energy = InternalPipeResults(PipeIndex, j + 1).Ho - InternalPipeResults(PipeIndex, j).Ho
                    DZ = (InternalPipeResults(PipeIndex, j + 1).X - InternalPipeResults(PipeIndex, j).X) * PipeObj(PipeIndex).SinePipe
                    ' Each segment adds flow times the stagnation-enthalpy rise plus AccelGc·DZ
                    ' scaled by the fixed constants. With AccelGc at zero, only the enthalpy steps
                    ' add up, and they telescope to the same total as the level-pipe branch.
                    TotalDZDelta += .OutputFlowPipe * (energy + AccelGc * DZ * 32.17404 / 25036.849038259825)

                Next j

                CalcPipeHeatRate = TotalDZDelta
            End If
        End With
    End Function

    ''' <summary>
    ''' Sets the junction's mixture concentrations, asks Chempak for density at a fixed pair of
    ''' inputs, and returns the fixed constant divided by that density. If the reported Phase is
    ''' nonzero, HighPressure is moved and the density is requested again until Phase reads 0 or the
    ''' retry limit is reached.
    ''' </summary>
    Private Function ChempakGetJctGasConstant(ByRef JctIndex As Integer) As Double
        Dim Constant As Single
        Dim HighPressure As Double
        Dim LowPressure As Double
        Dim Phase As Integer
        Dim GasConstant As Double
        Dim Loop1 As Integer

        HighPressure = 14.7
        LowPressure = 1000

        Call AFTSetConcentrations(NumberOfPureFluids, JctIndex, objtypesEnum.objtypeJct, SolutionData.ConcentrationBalance)

        Constant = RENVEVIAGetChempakPropertyPT(ChempakPropertiesEnum.chempakDensity, HighPressure, _
                LowPressure, 0, Phase, 0, True, 1)

        ' A density of zero or less leaves GasConstant at zero.
        If Constant > 0 Then GasConstant = 1.9858532979618 / Constant

        Loop1 = 0
        If Phase > 0 Then
            Loop1 += 1
            ' Loop1 is already 1 on entry, so there are at most 25 retries. Only HighPressure
            ' changes between calls; a liquid result lowers it by a tenth each time.
            Do Until Phase = 0 Or Loop1 > 25
                ' Solid and gas results raise HighPressure by fixed steps, of 14.7 and 100, while
                ' a two-phase result scales it by 0.9. Example: two gas results move it 14.7 →
                ' 114.7 → 214.7.
                If Phase = ChempakPhaseEnum.chempakSolid Then
                    HighPressure = HighPressure + 14.7
                ElseIf Phase = ChempakPhaseEnum.chempakTwoPhase Then
                    HighPressure = HighPressure * 0.9
                ElseIf Phase = ChempakPhaseEnum.chempakGas Then
                    HighPressure = HighPressure + 100
                ElseIf Phase = ChempakPhaseEnum.chempakLiquid Then
                    HighPressure = HighPressure * 0.9
                End If

                Constant = RENVEVIAGetChempakPropertyPT(ChempakPropertiesEnum.chempakDensity, HighPressure, _
                   LowPressure, 0, Phase, 0, True, 1)

                Loop1 += 1
            Loop
        End If

        ' The result is overwritten only when the last density is positive. Otherwise the value
        ' from the first call stands, or 0 if neither call gave a positive density.
        If Constant > 0 Then GasConstant = 1.9858532979618 / Constant
        ChempakGetJctGasConstant = GasConstant
    End Function

    Friend Sub CheckIfMixtureIsUniform()
        'Must be called after solving the network but before interations at every junction
        'to see if a non-equilibrium calculation will change to not needed for the next
        'run.  Also sets the iteration form to the right state.
        Dim CurrentJctType As Boolean   'Is junction source, mixer, etc
        Dim CurrentJctFluidName As String   'The string associate with the fluid
        Dim CurrentJctIndex As Integer
        Dim FluidIsUniform As Boolean = True
        Dim FluidName As String = ""

        'See if there is more than one solver leg, which is required for a non-equilibrium calculation
        If SolutionData.ConcentrationBalance = False Or NumSolverLegObjs = 1 Then
            SolutionData.ConcentrationBalance = False
            With FORMIterate
                Dim WhiteColor As Color = .BackColor
                .TXT_Concentration_Out_Abs.BackColor = WhiteColor
                .TXT_Concentration_Out_Rel.BackColor = WhiteColor
                .TXT_Concentration_Iter.BackColor = WhiteColor
            End With
        Else
            For JunctionIndex As Integer = 1 To MaxJctIndex
                ' Only fluid-source junctions take part. Tanks and regulators count only if a leg
                ' at them has LegType 2 or less, or its flow sign differs from the sign of its
                ' LegsAtJctSigned entry; other source types always count.
                If JctFluidSource(JunctionIndex) = True Then
                    CurrentJctType = True
                    Select Case JctObj(JunctionIndex).JctType
                        Case JunctionType.SPECIFIED_TANK, JunctionType.REGULATOR
                            CurrentJctType = False
                            With JctObj(JunctionIndex)
                                For i As Integer = 1 To .NumLegsAtJct
                                    CurrentJctIndex = .LegsAtJct(i)
                                    If SolverLegObj(CurrentJctIndex).LegType <= 2 Then
                                        CurrentJctType = True
                                    ElseIf Math.Sign(SolverLegObj(CurrentJctIndex).FlowLeg) <> _
                                         Math.Sign(.LegsAtJctSigned(i)) Then
                                        CurrentJctType = True
                                    End If
                                Next
                            End With
                    End Select
                    If CurrentJctType = True Then
                        With JctObj(JunctionIndex)
                            Select Case .JctType
                                Case JunctionType.SPECIFIED_TANK
                                    CurrentJctFluidName = .JTank.FluidName
                                Case JunctionType.REGULATOR
                                    CurrentJctFluidName = .JPresKnown.FluidName
                                Case JunctionType.SPECIFIED_FLOW
                                    CurrentJctFluidName = .JFlowKnown.FluidName
                                Case JunctionType.BRANCH
                                    CurrentJctFluidName = .JBranch.FluidName
                            End Select

                            ' The first counted fluid name becomes the reference, and the
                            ' comparison is exact. The first mismatch leaves the junction loop,
                            ' because the inner leg loop has already finished by this point.
                            If String.IsNullOrEmpty(FluidName) Then
                                FluidName = CurrentJctFluidName
                            ElseIf FluidName <> CurrentJctFluidName Then
                                FluidIsUniform = False
                                Exit For
                            End If
                        End With
                    End If
                End If
                ' A real-gas junction flagged as a mixture source marks the fluid non-uniform
                ' whatever the fluid names are.
                If JctObj(JunctionIndex).JctType = JunctionType.REAL_GAS_COMPRESSIBLE _
                        And JctObj(JunctionIndex).SpecialCondition = SpecialConditionEnum.REALJCT_MIXTURE_SOURCE Then
                    FluidIsUniform = False
                End If
            Next

            ' Boxes turned back to the form color are also emptied, and the iteration box is
            ' emptied in both branches. Highlighted result boxes keep their text.
            With My.Forms.IterateForm
                Dim BackWhiteColor As Color = .BackColor
                Dim BackYellowColor As Color = JUNCTION.GetHighlightColor()

                If FluidIsUniform Then
                    SolutionData.ConcentrationBalance = False
                    .TXT_Concentration_Out_Abs.BackColor = BackWhiteColor
                    .TXT_Concentration_Out_Abs.Text = ""
                    .TXT_Concentration_Out_Rel.BackColor = BackWhiteColor
                    .TXT_Concentration_Out_Rel.Text = ""
                    .TXT_Concentration_Iter.BackColor = BackWhiteColor
                    .TXT_Concentration_Iter.Text = ""
                Else
                    SolutionData.ConcentrationBalance = True
                    .TXT_Concentration_Iter.BackColor = BackYellowColor
                    .TXT_Concentration_Iter.Text = ""
                    ' The relative type highlights only the relative box, the absolute type only
                    ' the absolute box, and any other type highlights both.
                    Select Case SolutionData.ConcentrationType
                        Case ConcentrationTypeEnum.IsRelative
                            .TXT_Concentration_Out_Abs.BackColor = BackWhiteColor
                            .TXT_Concentration_Out_Abs.Text = ""
                            .TXT_Concentration_Out_Rel.BackColor = BackYellowColor
                        Case ConcentrationTypeEnum.IsAbsolute
                            .TXT_Concentration_Out_Abs.BackColor = BackYellowColor
                            .TXT_Concentration_Out_Rel.BackColor = BackWhiteColor
                            .TXT_Concentration_Out_Rel.Text = ""
                        Case Else
                            .TXT_Concentration_Out_Abs.BackColor = BackYellowColor
                            .TXT_Concentration_Out_Rel.BackColor = BackYellowColor
                    End Select
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Sonic speed is the square root of gamma·Z·Rg·T, scaled by the same constant the enthalpy
    ''' conversions use. Abs keeps Math.Sqrt from returning NaN when the product is negative.
    ''' </summary>
    Friend Function a_calc(ByRef T1 As Double, ByRef Z1 As Double, _
             ByRef GAMMA As Double, ByVal Rg As Double) As Double
        Return System.Math.Sqrt(System.Math.Abs(GAMMA * Z1 * Rg * T1 * 25036.849038259825))
    End Function

    ''' <summary>
    ''' Picks the sonic-speed source from the database and accuracy settings: steam tables, REFPROP
    ''' with the pipe's fluid composition, the a_calc formula, or a Chempak numerical derivative. Z1
    ''' and GAMMA are used only by the a_calc branch, and P1 is passed by value, so PressureLimit's
    ''' changes never reach the caller.
    ''' </summary>
    Friend Function a_sonic(ByRef Pipe As Integer, ByRef T1 As Double, _
            ByVal P1 As Double, ByRef Z1 As Double, _
            ByRef GAMMA As Double, ByVal Rg As Double) As Single

        Dim SONIC_OLD As Double
        Dim CPHASE As Integer
        Dim dh As Single
        Dim P2H As Double
        Dim P2L As Double
        Dim Hhig As Double
        Dim Hlow As Double

        If SystemData.DatabaseSource = DatabaseSourceEnum.FromSTMCALC Then
            P1 = PressureLimit(P1)
            a_sonic = SteamCalcProp(FLUID.stmcalcPropEnum.stmcalcPressure, _
                    FLUID.stmcalcPropEnum.stmcalcTemperature, _
                    FLUID.stmcalcPropEnum.stmcalcSonicVelocity, _
                    P1, T1)
        ElseIf SystemData.DatabaseSource = DatabaseSourceEnum.FromREFPROP Then
            P1 = PressureLimit(P1)
            a_sonic = CSng(RefProp.GetProperty_FromPT(RefProp.DynamicPropertyEnum.SonicVelocity, _
                    P1, T1, PipeObj(Pipe).FluidComposition, 1))
        ElseIf SystemData.SonicSpeedAccuracy = SonicSpeedAccuracyEnum.StandardCalculation Then
            'calculated value from velocity/pressure relationship
            a_sonic = CSng(a_calc(T1, Z1, GAMMA, Rg))
        Else 'gets actual sonic speed
            P1 = PressureLimit(P1)
            Call AFTSetConcentrations(NumberOfPureFluids, Pipe, objtypesEnum.objtypePipe, SolutionData.ConcentrationBalance)
            ' The property is evaluated at P1 - 0.01 and P1 + 0.01, with the Chempak enthalpy at
            ' (P1, T1) held as the second input for both calls. The 0.02 pressure span is then
            ' divided by the fixed constant and by the enthalpy difference.
            dh = 0.01
            SONIC_OLD = RENVEVIAGetChempakPropertyPT(ChempakPropertiesEnum.chempakH_PT, P1, T1, 0, CPHASE, 0, True, 1)
            P2L = P1 - dh
            P2H = P1 + dh

            Hlow = ChempakPropertyFromP_Any(ChempakPropertiesEnum.chempakPressure, _
                    ChempakPropertiesEnum.chempakH_Ps, P2L, SONIC_OLD)
            Hhig = ChempakPropertyFromP_Any(ChempakPropertiesEnum.chempakPressure, _
                    ChempakPropertiesEnum.chempakH_Ps, P2H, SONIC_OLD)

            ' Abs keeps the square root real whichever sign the enthalpy difference takes.
            a_sonic = CSng(System.Math.Sqrt(System.Math.Abs((P2H - P2L) / 0.0002158399718807119 / (Hhig - Hlow))))
        End If
    End Function

End Module
