' Maps each object type and a numeric goal or variable index to a display label, a unit category,
' a highest index and a true/false flag. GetGSCGoalText and GetGSCGoalMaxIndex together define
' each type's goal list. GetGSCGoalIndexFromText walks indices from zero up to that maximum and
' compares labels to turn display text back into an index. GetGSCVarIndexFromText does the same
' for variables, using GetGSCVarMaxIndex, IsValidVariableForApp and GetGSCVarText. Several
' equipment types share one goal list, and a few types use bare integer indices instead of enum
' members, so those numbers must stay aligned across the text, maximum, flag and unit tables. An
' unknown index inside a known type calls WriteLog and falls back to a default result.
Partial Module Optimization

    '******************************************************************************************
    '*  GetGSCGoalText                                                                        *
    '******************************************************************************************
    Friend Function GetGSCGoalText(ByRef ObjType As Integer, ByRef GoalIndex As Integer) As String

        ' Starts as the empty string. The outer Select has no Case Else, so an ObjType with no
        ' matching branch returns the empty string without logging. Only an unknown GoalIndex
        ' inside a known type reaches WriteLog. Both parameters are ByRef but are only read here.
        GetGSCGoalText = ""
        ' ObjType chooses which goal list interprets GoalIndex, so the same integer names
        ' different goals for different types. For example, 5 gives "Hydraulic Gradeline" for
        ' HeaderObj but "Temperature" for WellObj. Callers must always pass the type together with
        ' the index.
        Select Case ObjType

            Case JunctionTypeEnum.GSC


                ' The GSC list ends at gscReqHeatRateIn, which GetGSCGoalMaxIndex returns as this
                ' type's upper bound. Index-from-text lookups therefore test every member up to
                ' it.
                Select Case GoalIndex
                    Case GSCGoalEnum.gscReqFlow
                        GetGSCGoalText = "Volumetric Flow Rate"


                    Case GSCGoalEnum.gscReqMassFlow
                        GetGSCGoalText = "Mass Flow Rate"


                    Case GSCGoalEnum.gscReqPressureDropFriction
                        GetGSCGoalText = "Pressure Drop Friction"


                    Case GSCGoalEnum.gscReqHeadLoss
                        GetGSCGoalText = "Head Loss"


                    Case GSCGoalEnum.gscReqHeatRateIn
                        GetGSCGoalText = "Heat Rate In"

                    Case Else
                        ' The result stays the empty string from the top of the function after
                        ' WriteLog runs. This is also what happens when GetGSCGoalIndexFromText
                        ' probes an index that is in range but not listed here.
                        WriteLog()
                End Select


            ' The pipe list is the longest, and its upper bound in GetGSCGoalMaxIndex is
            ' PipeReqTSkin. Labels such as "Volumetric Flow Rate" repeat across types. Text
            ' lookups are always made within one type, so a repeated label never matches a goal
            ' belonging to another type.
            Case JunctionTypeEnum.PipeObj

                Select Case GoalIndex
                    Case PipeGoalEnum.pipeReqFlow
                        GetGSCGoalText = "Volumetric Flow Rate"


                    Case PipeGoalEnum.pipeReqMassFlow
                        GetGSCGoalText = "Mass Flow Rate"


                    Case PipeGoalEnum.pipeReqVelocity
                        GetGSCGoalText = "Velocity"


                    ' Stagnation and static variants get distinct labels here. The equipment,
                    ' header and tee lists below use the same two pressure labels, so text
                    ' round-trips stay consistent across those types.
                    Case PipeGoalEnum.pipeReqStagPres
                        GetGSCGoalText = "Pressure Stagnation"


                    Case PipeGoalEnum.pipeReqStatPres
                        GetGSCGoalText = "Pressure Static"


                    Case PipeGoalEnum.pipeReqStatPresMaximum
                        GetGSCGoalText = "Pressure Static Maximum"


                    Case PipeGoalEnum.pipeReqStatPresMinimum
                        GetGSCGoalText = "Pressure Static Minimum"


                    Case PipeGoalEnum.pipeReqEnergyGradeline
                        GetGSCGoalText = "Energy Gradeline"


                    Case PipeGoalEnum.pipeReqHydraulicGradeLine
                        GetGSCGoalText = "Hydraulic Gradeline"


                    Case PipeGoalEnum.pipeReqPressureDropFriction
                        GetGSCGoalText = "Pressure Drop Friction"


                    Case PipeGoalEnum.pipeReqPressureGradient
                        GetGSCGoalText = "Pressure Gradient"


                    Case PipeGoalEnum.pipeReqHeadLoss
                        GetGSCGoalText = "Head Loss"


                    Case PipeGoalEnum.pipeReqHeadGradient
                        GetGSCGoalText = "Head Gradient"


                    ' There are paired stagnation/static labels for temperature, temperature loss
                    ' and enthalpy. GetGSCGoalUnitType sends the two losses to TempDiffunit and
                    ' the two enthalpies to Specificenergyunit.
                    Case PipeGoalEnum.pipeReqStagTemp
                        GetGSCGoalText = "Temperature Stagnation"

                    Case PipeGoalEnum.pipeReqTemperatureLossStag
                        GetGSCGoalText = "Temperature Loss Stagnation"

                    Case PipeGoalEnum.pipeReqStatTemp
                        GetGSCGoalText = "Temperature Static"

                    Case PipeGoalEnum.pipeReqTemperatureLossStatic
                        GetGSCGoalText = "Temperature Loss Static"


                    Case PipeGoalEnum.pipeReqTemperatureWall
                        GetGSCGoalText = "Wall Temperature"

                    Case PipeGoalEnum.pipeReqHeatRateIn
                        GetGSCGoalText = "Heat Rate Into Pipe"

                    Case PipeGoalEnum.pipeReqReynoldsNumber
                        GetGSCGoalText = "Reynolds Number"

                    Case PipeGoalEnum.pipeReqEnthalpyStag
                        GetGSCGoalText = "Enthalpy Stagnation"

                    Case PipeGoalEnum.pipeReqEnthalpyStat
                        GetGSCGoalText = "Enthalpy Static"

                    Case PipeGoalEnum.pipeReqMachNumber
                        GetGSCGoalText = "Mach Number"

                    ' These are three insulation surface temperatures plus the outer surface
                    ' temperature at PipeReqTSkin. GetGSCGoalUnitType handles all four in one Case
                    ' that switches to TempDiffunit when IsDifferential is set.
                    Case PipeGoalEnum.pipeReqT1
                        GetGSCGoalText = "Temperature Insulation #1 Surface"

                    Case PipeGoalEnum.pipeReqT2
                        GetGSCGoalText = "Temperature Insulation #2 Surface"

                    Case PipeGoalEnum.pipeReqT3
                        GetGSCGoalText = "Temperature Insulation #3 Surface"

                    Case PipeGoalEnum.pipeReqTSuperheat
                        GetGSCGoalText = "Temperature Superheat"

                    Case PipeGoalEnum.PipeReqTSkin
                        GetGSCGoalText = "Temperature Outer Surface"

                    Case Else
                        WriteLog()
                End Select


            ' Eleven object types share the EquipGoalEnum list. The same eleven types are grouped
            ' together in GetGSCGoalMaxIndex, GetGSCGoalInOutType and GetGSCGoalUnitType. A type
            ' added here but not there would get -1 as its maximum, or 0 as its unit.
            Case JunctionTypeEnum.ValveObj, JunctionTypeEnum.PumpObj, JunctionTypeEnum.FurnaceObj, JunctionTypeEnum.CoolerObj, JunctionTypeEnum.TransferObj, JunctionTypeEnum.ComputeFlowObj, _
                 JunctionTypeEnum.ComputeCoolerObj, JunctionTypeEnum.ComputePumpObj, JunctionTypeEnum.ComputeHeaderObj, JunctionTypeEnum.ComputeFurnaceObj, JunctionTypeEnum.ComputeTransferObj

                Select Case GoalIndex
                    Case EquipGoalEnum.equipReqFlow
                        GetGSCGoalText = "Volumetric Flow Rate"


                    Case EquipGoalEnum.equipReqMassFlow
                        GetGSCGoalText = "Mass Flow Rate"


                    Case EquipGoalEnum.equipReqStagPres
                        GetGSCGoalText = "Pressure Stagnation"


                    Case EquipGoalEnum.equipReqStatPres
                        GetGSCGoalText = "Pressure Static"


                    Case EquipGoalEnum.equipReqEnergyGradeline
                        GetGSCGoalText = "Energy Gradeline"


                    Case EquipGoalEnum.equipReqHydraulicGradeLine
                        GetGSCGoalText = "Hydraulic Gradeline"


                    ' The stagnation temperature member is labelled plain "Temperature" for this
                    ' group. A label lookup must use the text of the type being searched, not the
                    ' pipe's "Temperature Stagnation".
                    Case EquipGoalEnum.equipReqStagTemp
                        GetGSCGoalText = "Temperature"


                    Case Else
                        WriteLog()
                End Select

            ' HeaderObj uses literal indices 0 to 6 instead of an enum: flow, mass flow, two
            ' pressures, two gradelines, then temperature. GetGSCGoalMaxIndex hard-codes 6, and
            ' GetGSCGoalUnitType and GetGSCGoalInOutType repeat the same numbers. Renumbering one
            ' table means renumbering all of them.
            Case JunctionTypeEnum.HeaderObj

                Select Case GoalIndex
                    Case 0
                        GetGSCGoalText = "Volumetric Flow Rate"

                    Case 1
                        GetGSCGoalText = "Mass Flow Rate"

                    Case 2
                        GetGSCGoalText = "Pressure Stagnation"

                    Case 3
                        GetGSCGoalText = "Pressure Static"

                    Case 4
                        GetGSCGoalText = "Energy Gradeline"

                    Case 5
                        GetGSCGoalText = "Hydraulic Gradeline"

                    Case 6
                        GetGSCGoalText = "Temperature"

                    Case Else
                        WriteLog()
                End Select

            ' The label follows the enum member used, not its name. For example, teeReqPresTemp
            ' yields "Pressure Loss", and GetGSCGoalUnitType gives it PressDiffUnit.
            ' TeeGoalEnum.pipeReqStatTemp is a TeeGoalEnum member and is labelled "Temperature".
            Case JunctionTypeEnum.TeeObj

                Select Case GoalIndex
                    Case TeeGoalEnum.teeReqFlow
                        GetGSCGoalText = "Volumetric Flow Rate"


                    Case TeeGoalEnum.teeReqMassFlow
                        GetGSCGoalText = "Mass Flow Rate"


                    Case TeeGoalEnum.teeReqStagPres
                        GetGSCGoalText = "Pressure Stagnation"


                    Case TeeGoalEnum.teeReqStatPres
                        GetGSCGoalText = "Pressure Static"

                    Case TeeGoalEnum.teeReqEnergyGradeline
                        GetGSCGoalText = "Energy Gradeline"


                    Case TeeGoalEnum.teeReqHydraulicGradeLine
                        GetGSCGoalText = "Hydraulic Gradeline"

                    Case TeeGoalEnum.teeReqPresTemp
                        GetGSCGoalText = "Pressure Loss"

                    Case TeeGoalEnum.teeReqHeadLoss
                        GetGSCGoalText = "Head Loss"

                    Case TeeGoalEnum.teeReqCv
                        GetGSCGoalText = "Cv"

                    Case TeeGoalEnum.TeeReqKvValve
                        GetGSCGoalText = "Kv"

                    Case TeeGoalEnum.teeReqOpenPer
                        GetGSCGoalText = "Open Percentage"

                    Case TeeGoalEnum.pipeReqStatTemp
                        GetGSCGoalText = "Temperature"

                    Case Else
                        WriteLog()
                End Select

            ' VTeeObj reads VarGoalEnum and offers only a pressure and a gradeline.
            ' GetGSCGoalMaxIndex bounds it at VarReqGradeline.
            Case JunctionTypeEnum.VTeeObj

                Select Case GoalIndex
                    Case VarGoalEnum.VarReqPres
                        GetGSCGoalText = "Pressure"

                    Case VarGoalEnum.VarReqGradeline
                        GetGSCGoalText = "Hydraulic Gradeline"

                    Case Else
                        WriteLog()
                End Select

            ' PumpWYECEObj uses literal indices 0 to 3: two pressures, then two gradelines.
            ' GetGSCGoalUnitType groups them the same way, 0 and 1 as pressure and 2 and 3 as
            ' head. Its maximum is the literal 3.
            Case JunctionTypeEnum.PumpWYECEObj

                Select Case GoalIndex

                    Case 0
                        GetGSCGoalText = "Pressure Stagnation"

                    Case 1
                        GetGSCGoalText = "Pressure Static"

                    Case 2
                        GetGSCGoalText = "Energy Gradeline"

                    Case 3
                        GetGSCGoalText = "Hydraulic Gradeline"

                    Case Else
                        WriteLog()
                End Select


            ' WellObj literal layout: 0 heat rate, 1 volumetric flow, 2 mass flow, 3 and 4
            ' pressures, 5 temperature, 6 and 7 gradelines. Case 5 is written after 7, but Select
            ' matches by value, so source order has no effect. For example, GoalIndex 5 gives
            ' "Temperature", and GetGSCGoalMaxIndex returns 7.
            Case JunctionTypeEnum.WellObj

                Select Case GoalIndex
                    Case 0
                        GetGSCGoalText = "Heat Rate In"

                    Case 1
                        GetGSCGoalText = "Volumetric Flow Rate"

                    Case 2
                        GetGSCGoalText = "Mass Flow Rate"

                    Case 3
                        GetGSCGoalText = "Pressure Stagnation"

                    Case 4
                        GetGSCGoalText = "Pressure Static"

                    Case 6
                        GetGSCGoalText = "Energy Gradeline"

                    Case 7
                        GetGSCGoalText = "Hydraulic Gradeline"

                    Case 5
                        GetGSCGoalText = "Temperature"

                    Case Else
                        WriteLog()
                End Select


            ' JctObj reads the two Jct members of EquipGoalEnum and labels them as net flow into
            ' the junction. SplitObj below reads the same members and produces identical labels.
            Case JunctionTypeEnum.JctObj

                Select Case GoalIndex
                    Case EquipGoalEnum.JctReqFlow
                        GetGSCGoalText = "Vol. Flow Rate Net Into Jct"

                    Case EquipGoalEnum.JctReqMassFlow
                        GetGSCGoalText = "Mass Flow Rate Net Into Jct"

                    Case Else
                        WriteLog()
                End Select


            ' PumpWCompObj uses PumpGoalEnum. Its first four members share names with
            ' EquipGoalEnum members but belong to PumpGoalEnum, so their values come from that
            ' enum. The list ends at PumpReqCompRatioStag, which is the bound in
            ' GetGSCGoalMaxIndex.
            Case JunctionTypeEnum.PumpWCompObj

                Select Case GoalIndex
                    Case PumpGoalEnum.equipReqFlow
                        GetGSCGoalText = "Volumetric Flow Rate"

                    Case PumpGoalEnum.equipReqMassFlow
                        GetGSCGoalText = "Mass Flow Rate"

                    Case PumpGoalEnum.equipReqStagPres
                        GetGSCGoalText = "Pressure Stagnation"

                    Case PumpGoalEnum.equipReqStatPres
                        GetGSCGoalText = "Pressure Static"

                    Case PumpGoalEnum.PumpReqEnergyGradeline
                        GetGSCGoalText = "Energy Gradeline"

                    Case PumpGoalEnum.PumpReqHydraulicGradeLine
                        GetGSCGoalText = "Hydraulic Gradeline"

                    Case PumpGoalEnum.PumpReqPressureRise
                        GetGSCGoalText = "Pressure Rise"

                    Case PumpGoalEnum.PumpReqHeadRise
                        GetGSCGoalText = "Head Rise"

                    Case PumpGoalEnum.PumpReqPowerOverall
                        GetGSCGoalText = "Power Overall"

                    Case PumpGoalEnum.PumpReqStagTemp
                        GetGSCGoalText = "Temperature"
                    Case PumpGoalEnum.PumpReqNPSHMARGINABS
                        GetGSCGoalText = "NPSH Margin Absolute"
                    Case PumpGoalEnum.PumpReqNPSHMARGINRatio
                        GetGSCGoalText = "NPSH Margin Ratio"
                    Case PumpGoalEnum.PumpReqPctOfBEP
                        GetGSCGoalText = "% of BEP"
                    Case PumpGoalEnum.PumpReqCompRatioStag
                        GetGSCGoalText = "Compression Ratio Stagnation"

                    Case Else
                        WriteLog()
                End Select


            Case JunctionTypeEnum.SplitObj

                Select Case GoalIndex
                    Case EquipGoalEnum.JctReqFlow
                        GetGSCGoalText = "Vol. Flow Rate Net Into Jct"

                    Case EquipGoalEnum.JctReqMassFlow
                        GetGSCGoalText = "Mass Flow Rate Net Into Jct"

                    Case Else
                        WriteLog()
                End Select

            ' ComputeWellObj exposes only outgoing flow and mass flow, from WellGoalEnum. Its
            ' bound is WellReqMassFlow.
            Case JunctionTypeEnum.ComputeWellObj

                Select Case GoalIndex
                    Case WellGoalEnum.WellReqFlow
                        GetGSCGoalText = "Volumetric Flow Rate Out"

                    Case WellGoalEnum.WellReqMassFlow
                        GetGSCGoalText = "Mass Flow Rate Out"

                    Case Else
                        WriteLog()
                End Select

            ' SysDefObj offers five InputGoalEnum goals: two pressures, two gradelines and
            ' temperature. GetGSCGoalMaxIndex bounds it at inputReqStagTemp.
            Case JunctionTypeEnum.SysDefObj

                Select Case GoalIndex
                    Case InputGoalEnum.inputReqStagPres
                        GetGSCGoalText = "Pressure Stagnation"

                    Case InputGoalEnum.inputReqStatPres
                        GetGSCGoalText = "Pressure Static"

                    Case InputGoalEnum.inputReqEnergyGradeline
                        GetGSCGoalText = "Energy Gradeline"

                    Case InputGoalEnum.inputReqHydraulicGradeLine
                        GetGSCGoalText = "Hydraulic Gradeline"

                    Case InputGoalEnum.inputReqStagTemp
                        GetGSCGoalText = "Temperature"

                    Case Else
                        WriteLog()
                End Select

            ' ReservoirObj uses literal indices 0 to 4 with the same five-goal layout as
            ' SysDefObj. GetGSCGoalMaxIndex and GetGSCGoalUnitType use the same literals.
            Case JunctionTypeEnum.ReservoirObj
                Select Case GoalIndex
                    Case 0
                        GetGSCGoalText = "Pressure Stagnation"
                    Case 1
                        GetGSCGoalText = "Pressure Static"
                    Case 2
                        GetGSCGoalText = "Energy Gradeline"
                    Case 3
                        GetGSCGoalText = "Hydraulic Gradeline"
                    Case 4
                        GetGSCGoalText = "Temperature"
                    Case Else
                        WriteLog()
                End Select

        End Select
    End Function

    '******************************************************************************************
    '*  GetGSCGoalMaxIndex                                                                    *
    '******************************************************************************************
    Friend Function GetGSCGoalMaxIndex(ByRef ObjType As Integer) As Integer

        ' An unlisted type returns -1. That makes the For loop in GetGSCGoalIndexFromText run zero
        ' times, so the lookup reports -1 (no match) without calling GetGSCGoalText.
        GetGSCGoalMaxIndex = -1

        ' Each value is the last goal index for the type. Callers loop from 0 to it inclusive, so
        ' any goal whose index is above the returned value can never be found from its text. For
        ' example, PumpWYECEObj returns 3, so four indices, 0 through 3, are tested.
        Select Case ObjType

            Case JunctionTypeEnum.GSC
                GetGSCGoalMaxIndex = GSCGoalEnum.gscReqHeatRateIn

            Case JunctionTypeEnum.PipeObj
                GetGSCGoalMaxIndex = PipeGoalEnum.PipeReqTSkin

            Case JunctionTypeEnum.ValveObj, JunctionTypeEnum.PumpObj, JunctionTypeEnum.FurnaceObj, JunctionTypeEnum.CoolerObj, JunctionTypeEnum.TransferObj, JunctionTypeEnum.ComputeFurnaceObj, _
                 JunctionTypeEnum.ComputeFlowObj, JunctionTypeEnum.ComputeCoolerObj, JunctionTypeEnum.ComputePumpObj, JunctionTypeEnum.ComputeHeaderObj, JunctionTypeEnum.ComputeTransferObj
                GetGSCGoalMaxIndex = EquipGoalEnum.equipReqHydraulicGradeLine

            Case JunctionTypeEnum.HeaderObj
                ' The literals 6 here, 3 for PumpWYECEObj, 7 for WellObj and 4 for ReservoirObj
                ' must equal the highest literal Case in GetGSCGoalText for those types.
                GetGSCGoalMaxIndex = 6

            Case JunctionTypeEnum.TeeObj
                GetGSCGoalMaxIndex = TeeGoalEnum.TeeReqKvValve

            Case JunctionTypeEnum.VTeeObj
                GetGSCGoalMaxIndex = VarGoalEnum.VarReqGradeline

            Case JunctionTypeEnum.PumpWYECEObj
                GetGSCGoalMaxIndex = 3

            Case JunctionTypeEnum.WellObj
                GetGSCGoalMaxIndex = 7

            Case JunctionTypeEnum.JctObj
                GetGSCGoalMaxIndex = EquipGoalEnum.JctReqMassFlow

            Case JunctionTypeEnum.PumpWCompObj
                GetGSCGoalMaxIndex = PumpGoalEnum.PumpReqCompRatioStag

            Case JunctionTypeEnum.SplitObj
                GetGSCGoalMaxIndex = SplitGoalEnum.SplitReqMassFlow

            Case JunctionTypeEnum.ComputeWellObj
                GetGSCGoalMaxIndex = WellGoalEnum.WellReqMassFlow

            Case JunctionTypeEnum.SysDefObj
                GetGSCGoalMaxIndex = InputGoalEnum.inputReqStagTemp

            Case JunctionTypeEnum.ReservoirObj
                GetGSCGoalMaxIndex = 4

        End Select

    End Function

    '******************************************************************************************
    '*  GetGSCVarIndexFromText                                                                *
    '******************************************************************************************
    Friend Function GetGSCVarIndexFromText(ByRef JunctionType As Integer, ByRef VarText As String) As Integer

        ' Returns -1 when no index matches. It also returns -1 when GetGSCVarMaxIndex gives -1,
        ' because the loop then has no iterations.
        GetGSCVarIndexFromText = -1

        ' Scans indices 0 through GetGSCVarMaxIndex and skips any index IsValidVariableForApp
        ' rejects. It returns the first index whose GetGSCVarText equals VarText, and Exit For
        ' keeps the lowest index if two share a label. For example, TeeObj has a maximum of 0, so
        ' only index 0 is ever tested.
        For VarIndex As Integer = 0 To GetGSCVarMaxIndex(JunctionType)
            If IsValidVariableForApp(JunctionType, VarIndex) Then
                If GetGSCVarText(JunctionType, VarIndex) = VarText Then
                    GetGSCVarIndexFromText = VarIndex
                    Exit For
                End If
            End If
        Next

    End Function

    '******************************************************************************************
    '*  GetGSCGoalIndexFromText                                                               *
    '******************************************************************************************
    Friend Function GetGSCGoalIndexFromText(ByRef JunctionType As Integer, ByRef GoalText As String) As Integer

        ' Returns -1 when the text matches no goal of this type, including when the type is
        ' unknown to GetGSCGoalMaxIndex.
        GetGSCGoalIndexFromText = -1

        ' Walks goal indices upward and compares each label with GoalText. For example, for
        ' ReservoirObj (maximum 4) and "Energy Gradeline", index 0 gives "Pressure Stagnation", 1
        ' gives "Pressure Static", and 2 matches, so the function returns 2. Indices in range but
        ' not listed in GetGSCGoalText call WriteLog during the scan.
        For GoalIndex As Integer = 0 To GetGSCGoalMaxIndex(JunctionType)
            If GetGSCGoalText(JunctionType, GoalIndex) = GoalText Then
                GetGSCGoalIndexFromText = GoalIndex
                Exit For
            End If
        Next

    End Function

    '******************************************************************************************
    '*  GetGSCVarMaxIndex                                                                *
    '******************************************************************************************
    Friend Function GetGSCVarMaxIndex(ByRef JunctionType As Integer) As Integer
        ' Any junction type not listed below, such as GSC, ValveObj, PumpObj, VTeeObj or
        ' SysDefObj, keeps -1, meaning it has no selectable variables.
        GetGSCVarMaxIndex = -1

        Select Case JunctionType
            Case JunctionTypeEnum.PipeObj
                GetGSCVarMaxIndex = 3

            Case JunctionTypeEnum.HeaderObj
                ' HeaderObj offers its single variable only below complexity level 100. For
                ' example, ComplexityLevel 50 gives 0, so index 0 is tested. ComplexityLevel 100
                ' or more gives -1, so GetGSCVarIndexFromText finds nothing for headers.
                If GlobalMod.ComplexityLevel < 100 Then
                    GetGSCVarMaxIndex = 0
                Else
                    GetGSCVarMaxIndex = -1
                End If

            Case JunctionTypeEnum.CoolerObj
                GetGSCVarMaxIndex = 1

            Case JunctionTypeEnum.TeeObj
                GetGSCVarMaxIndex = 0

            Case JunctionTypeEnum.PumpWYECEObj
                GetGSCVarMaxIndex = 2

            Case JunctionTypeEnum.ComputeFurnaceObj
                GetGSCVarMaxIndex = 1

            Case JunctionTypeEnum.WellObj
                ' WellObj has the widest variable range, indices 0 through 8, which is nine
                ' candidates before IsValidVariableForApp filters them.
                GetGSCVarMaxIndex = 8

            Case JunctionTypeEnum.TransferObj
                GetGSCVarMaxIndex = 4

            Case JunctionTypeEnum.JctObj
                GetGSCVarMaxIndex = 2

            Case JunctionTypeEnum.PumpWCompObj
                GetGSCVarMaxIndex = 5

            Case JunctionTypeEnum.ComputeTransferObj
                GetGSCVarMaxIndex = 1

            Case JunctionTypeEnum.SplitObj
                GetGSCVarMaxIndex = 2

            Case JunctionTypeEnum.ComputeCoolerObj
                GetGSCVarMaxIndex = 2

            Case JunctionTypeEnum.ComputeWellObj
                GetGSCVarMaxIndex = 5

            Case JunctionTypeEnum.ReservoirObj
                GetGSCVarMaxIndex = 0

            Case JunctionTypeEnum.FurnaceObj
                GetGSCVarMaxIndex = 3

            Case JunctionTypeEnum.ComputeFlowObj
                GetGSCVarMaxIndex = 1
        End Select

    End Function

    '******************************************************************************************
    '*  GetGSCGoalInOutType                                                                   *
    '******************************************************************************************
    Friend Function GetGSCGoalInOutType(ByRef ObjType As Integer, ByRef GoalIndex As Integer) As Boolean

        ' This False default is the answer for every type handled without an inner Select. Those
        ' types are GSC, VTeeObj, PumpWYECEObj, JctObj, SplitObj, ComputeWellObj, SysDefObj and
        ' ReservoirObj, and each returns False for any index.
        GetGSCGoalInOutType = False
        ' Only PipeObj, the equipment group, HeaderObj, TeeObj, WellObj and PumpWCompObj decide
        ' per index. Unlike the other lookups here, this Select has an outer Case Else, so an
        ' unknown ObjType also reaches WriteLog.
        Select Case ObjType

            Case JunctionTypeEnum.GSC
                GetGSCGoalInOutType = False

            Case JunctionTypeEnum.PipeObj
                Select Case GoalIndex
                    ' For pipes, the False set is mass flow, the static pressure maximum and
                    ' minimum, friction pressure drop, pressure gradient, stagnation temperature
                    ' loss and heat rate. The True set below covers volumetric flow, velocity,
                    ' both pressures, the temperatures, Reynolds and Mach numbers, both enthalpies
                    ' and the surface temperatures.
                    Case PipeGoalEnum.pipeReqMassFlow, PipeGoalEnum.pipeReqStatPresMaximum, PipeGoalEnum.pipeReqStatPresMinimum, _
                              PipeGoalEnum.pipeReqPressureDropFriction, PipeGoalEnum.pipeReqPressureGradient, _
                              PipeGoalEnum.pipeReqTemperatureLossStag, PipeGoalEnum.pipeReqHeatRateIn
                        GetGSCGoalInOutType = False
                    Case PipeGoalEnum.pipeReqFlow, PipeGoalEnum.pipeReqVelocity, PipeGoalEnum.pipeReqStagPres, _
                               PipeGoalEnum.pipeReqStatPres, PipeGoalEnum.pipeReqStagTemp, PipeGoalEnum.pipeReqTemperatureWall, _
                               PipeGoalEnum.pipeReqStatTemp, PipeGoalEnum.pipeReqTemperatureLossStatic, PipeGoalEnum.pipeReqReynoldsNumber, _
                               PipeGoalEnum.pipeReqEnthalpyStag, PipeGoalEnum.pipeReqEnthalpyStat, PipeGoalEnum.pipeReqMachNumber, _
                               PipeGoalEnum.pipeReqT1, PipeGoalEnum.pipeReqT2, PipeGoalEnum.pipeReqT3, PipeGoalEnum.pipeReqTSuperheat, PipeGoalEnum.PipeReqTSkin
                        GetGSCGoalInOutType = True

                    ' Any other pipe index calls WriteLog and leaves the result False.
                    Case Else
                        WriteLog()
                End Select


            Case JunctionTypeEnum.ValveObj, JunctionTypeEnum.PumpObj, JunctionTypeEnum.FurnaceObj, JunctionTypeEnum.CoolerObj, JunctionTypeEnum.TransferObj, _
                  JunctionTypeEnum.ComputeFlowObj, JunctionTypeEnum.ComputeCoolerObj, JunctionTypeEnum.ComputeTransferObj, _
                  JunctionTypeEnum.ComputePumpObj, JunctionTypeEnum.ComputeFurnaceObj, JunctionTypeEnum.ComputeHeaderObj

                Select Case GoalIndex
                    Case EquipGoalEnum.equipReqMassFlow
                        GetGSCGoalInOutType = False
                    ' In the shared equipment list, only mass flow is explicitly False. Volumetric
                    ' flow, both pressures and stagnation temperature are True. Other indices log
                    ' and return False.
                    Case EquipGoalEnum.equipReqFlow, EquipGoalEnum.equipReqStagPres, EquipGoalEnum.equipReqStatPres, EquipGoalEnum.equipReqStagTemp
                        GetGSCGoalInOutType = True

                    Case Else
                        WriteLog()
                End Select

            Case JunctionTypeEnum.HeaderObj

                Select Case GoalIndex
                    ' HeaderObj literal indices follow the layout in GetGSCGoalText: 1 (mass flow)
                    ' is False, and 0, 2, 3 and 6 (flow, pressures, temperature) are True. Other
                    ' values log and return False.
                    Case 1
                        GetGSCGoalInOutType = False
                    Case 0, 2, 3, 6
                        GetGSCGoalInOutType = True
                    Case Else
                        WriteLog()
                End Select

            Case JunctionTypeEnum.TeeObj

                Select Case GoalIndex
                    ' For tees, the False set is mass flow, pressure loss (teeReqPresTemp), Cv and
                    ' open percentage. The True set is volumetric flow, both pressures and
                    ' TeeGoalEnum.pipeReqStatTemp.
                    Case TeeGoalEnum.teeReqMassFlow, TeeGoalEnum.teeReqPresTemp, TeeGoalEnum.teeReqCv, TeeGoalEnum.teeReqOpenPer
                        GetGSCGoalInOutType = False
                    Case TeeGoalEnum.teeReqFlow, TeeGoalEnum.teeReqStagPres, TeeGoalEnum.teeReqStatPres, TeeGoalEnum.pipeReqStatTemp
                        GetGSCGoalInOutType = True
                    Case Else
                        WriteLog()
                End Select

            Case JunctionTypeEnum.VTeeObj
                GetGSCGoalInOutType = False

            Case JunctionTypeEnum.PumpWYECEObj
                GetGSCGoalInOutType = False

            Case JunctionTypeEnum.WellObj

                Select Case GoalIndex
                    ' WellObj literals: 0 (heat rate) and 2 (mass flow) are False, while 1
                    ' (volumetric flow), 3 and 4 (pressures) and 5 (temperature) are True. Other
                    ' values log and return False.
                    Case 0, 2
                        GetGSCGoalInOutType = False

                    Case 1, 3, 4, 5
                        GetGSCGoalInOutType = True

                    Case Else
                        WriteLog()
                End Select

            Case JunctionTypeEnum.JctObj
                GetGSCGoalInOutType = False

            Case JunctionTypeEnum.PumpWCompObj

                Select Case GoalIndex
                    ' For PumpWCompObj, both flow goals, the pressure and head rises, power, both
                    ' NPSH margins, percent of BEP and compression ratio are False. This differs
                    ' from the pipe and equipment lists, where volumetric flow is True.
                    Case PumpGoalEnum.equipReqFlow, PumpGoalEnum.equipReqMassFlow, _
                              PumpGoalEnum.PumpReqPressureRise, PumpGoalEnum.PumpReqHeadRise, PumpGoalEnum.PumpReqPowerOverall, _
                              PumpGoalEnum.PumpReqNPSHMARGINABS, PumpGoalEnum.PumpReqNPSHMARGINRatio, PumpGoalEnum.PumpReqPctOfBEP, PumpGoalEnum.PumpReqCompRatioStag
                        GetGSCGoalInOutType = False

                    Case PumpGoalEnum.equipReqStagPres, PumpGoalEnum.equipReqStatPres, PumpGoalEnum.PumpReqEnergyGradeline, _
                              PumpGoalEnum.PumpReqHydraulicGradeLine, PumpGoalEnum.PumpReqStagTemp
                        GetGSCGoalInOutType = True

                    Case Else
                        WriteLog()
                End Select

            Case JunctionTypeEnum.SplitObj
                GetGSCGoalInOutType = False

            Case JunctionTypeEnum.ComputeWellObj
                GetGSCGoalInOutType = False

            Case JunctionTypeEnum.SysDefObj
                GetGSCGoalInOutType = False

            Case JunctionTypeEnum.ReservoirObj
                GetGSCGoalInOutType = False

            ' An ObjType matching no branch calls WriteLog and returns the False default.
            Case Else
                WriteLog()

        End Select
    End Function

    '********************************************************************************************
    '*  GetGSCGoalUnitType                                                                      *
    '********************************************************************************************
    Friend Function GetGSCGoalUnitType(ByRef ObjType As Integer,
                                       ByRef GoalIndex As Integer,
                                       Optional ByRef IsDifferential As Boolean = False) As Integer

        ' The result is never initialised, so an unmatched ObjType or GoalIndex returns 0, the
        ' Integer default, after any WriteLog call. IsDifferential changes only absolute pressure
        ' and temperature goals to their difference units. Goals that are already differences,
        ' head values, flows and dimensionless numbers ignore it.
        Select Case ObjType

            Case JunctionTypeEnum.GSC
                Select Case GoalIndex
                    ' Every volumetric flow goal in this method, for all types, returns
                    ' UnitSystem.viscosUnit. Changing that mapping means changing each flow Case
                    ' below as well.
                    Case GSCGoalEnum.gscReqFlow              ' volumetric flow rate
                        GetGSCGoalUnitType = UnitSystem.viscosUnit

                    Case GSCGoalEnum.gscReqMassFlow          ' mass flow rate
                        GetGSCGoalUnitType = UnitSystem.massFlowUnit

                    Case GSCGoalEnum.gscReqPressureDropFriction      ' pres drop friction
                        GetGSCGoalUnitType = UnitSystem.PressDiffUnit

                    Case GSCGoalEnum.gscReqHeadLoss              ' head loss
                        GetGSCGoalUnitType = UnitSystem.HeadUnit

                    Case GSCGoalEnum.gscReqHeatRateIn              ' heat rate
                        GetGSCGoalUnitType = UnitSystem.RateUnit

                    Case Else
                        WriteLog()
                End Select


            Case JunctionTypeEnum.PipeObj
                Select Case GoalIndex
                    Case PipeGoalEnum.pipeReqFlow
                        ' volumetric flow rate
                        GetGSCGoalUnitType = UnitSystem.viscosUnit

                    Case PipeGoalEnum.pipeReqMassFlow          ' mass flow rate
                        GetGSCGoalUnitType = UnitSystem.massFlowUnit

                    Case PipeGoalEnum.pipeReqStagPres, PipeGoalEnum.pipeReqStatPres, _
                         PipeGoalEnum.pipeReqStatPresMaximum, PipeGoalEnum.pipeReqStatPresMinimum          ' pressures
                        ' For example, pipeReqStatPres with IsDifferential False gives PressUnit,
                        ' and with True gives PressDiffUnit. The override line must stay after the
                        ' base assignment, because it replaces the value just set.
                        GetGSCGoalUnitType = UnitSystem.PressUnit
                        If (IsDifferential = True) Then GetGSCGoalUnitType = UnitSystem.PressDiffUnit

                    ' Head gradient is reported as Dimensionless, while pressure gradient uses its
                    ' own PressGradientUnit.
                    Case PipeGoalEnum.pipeReqHeadGradient          ' Headgradient
                        GetGSCGoalUnitType = UnitSystem.Dimensionless

                    Case PipeGoalEnum.pipeReqVelocity          ' velocity
                        GetGSCGoalUnitType = UnitSystem.VelUnit

                    Case PipeGoalEnum.pipeReqEnergyGradeline, PipeGoalEnum.pipeReqHydraulicGradeLine, PipeGoalEnum.pipeReqHeadLoss
                        GetGSCGoalUnitType = UnitSystem.HeadUnit

                    Case PipeGoalEnum.pipeReqPressureDropFriction
                        GetGSCGoalUnitType = UnitSystem.PressDiffUnit

                    Case PipeGoalEnum.pipeReqPressureGradient          ' pressure gradient
                        GetGSCGoalUnitType = UnitSystem.PressGradientUnit

                    Case PipeGoalEnum.pipeReqStagTemp          ' stagnation temperature
                        GetGSCGoalUnitType = UnitSystem.Tempunit
                        If (IsDifferential = True) Then GetGSCGoalUnitType = UnitSystem.TempDiffunit

                    ' Temperature losses are always differences, so they return TempDiffunit
                    ' whatever IsDifferential says. The stagnation and static temperatures only
                    ' switch when the flag is set.
                    Case PipeGoalEnum.pipeReqTemperatureLossStag          ' stagnation temperature loss
                        GetGSCGoalUnitType = UnitSystem.TempDiffunit

                    Case PipeGoalEnum.pipeReqStatTemp          ' static temperature
                        GetGSCGoalUnitType = UnitSystem.Tempunit
                        If (IsDifferential = True) Then GetGSCGoalUnitType = UnitSystem.TempDiffunit

                    Case PipeGoalEnum.pipeReqTemperatureLossStatic
                        GetGSCGoalUnitType = UnitSystem.TempDiffunit

                    Case PipeGoalEnum.pipeReqTemperatureWall
                        GetGSCGoalUnitType = UnitSystem.Tempunit
                        If (IsDifferential = True) Then GetGSCGoalUnitType = UnitSystem.TempDiffunit

                    Case PipeGoalEnum.pipeReqHeatRateIn
                        GetGSCGoalUnitType = UnitSystem.RateUnit

                    Case PipeGoalEnum.pipeReqReynoldsNumber
                        GetGSCGoalUnitType = UnitSystem.Dimensionless

                    Case PipeGoalEnum.pipeReqEnthalpyStag
                        GetGSCGoalUnitType = UnitSystem.Specificenergyunit

                    Case PipeGoalEnum.pipeReqEnthalpyStat
                        GetGSCGoalUnitType = UnitSystem.Specificenergyunit

                    Case PipeGoalEnum.pipeReqMachNumber
                        GetGSCGoalUnitType = UnitSystem.Dimensionless

                    Case PipeGoalEnum.pipeReqT1, PipeGoalEnum.pipeReqT2, PipeGoalEnum.pipeReqT3, PipeGoalEnum.PipeReqTSkin
                        GetGSCGoalUnitType = UnitSystem.Tempunit
                        If (IsDifferential = True) Then GetGSCGoalUnitType = UnitSystem.TempDiffunit

                    ' Superheat is always a temperature difference, so it returns TempDiffunit
                    ' regardless of IsDifferential, unlike the four surface temperatures just
                    ' above.
                    Case PipeGoalEnum.pipeReqTSuperheat
                        GetGSCGoalUnitType = UnitSystem.TempDiffunit

                    Case Else
                        WriteLog()
                End Select


            Case JunctionTypeEnum.ValveObj, JunctionTypeEnum.PumpObj, JunctionTypeEnum.FurnaceObj, JunctionTypeEnum.CoolerObj, JunctionTypeEnum.TransferObj, _
                 JunctionTypeEnum.ComputeFlowObj, JunctionTypeEnum.ComputeCoolerObj, JunctionTypeEnum.ComputePumpObj, JunctionTypeEnum.ComputeFurnaceObj, JunctionTypeEnum.ComputeHeaderObj, _
                 JunctionTypeEnum.ComputeTransferObj

                Select Case GoalIndex
                    Case EquipGoalEnum.equipReqFlow
                        ' volumetric flow rate
                        GetGSCGoalUnitType = UnitSystem.viscosUnit

                    Case EquipGoalEnum.equipReqMassFlow
                        ' mass flow rate
                        GetGSCGoalUnitType = UnitSystem.massFlowUnit

                    Case EquipGoalEnum.equipReqStagPres, EquipGoalEnum.equipReqStatPres
                        ' pressures
                        GetGSCGoalUnitType = UnitSystem.PressUnit
                        If (IsDifferential = True) Then GetGSCGoalUnitType = UnitSystem.PressDiffUnit

                    Case EquipGoalEnum.equipReqEnergyGradeline, EquipGoalEnum.equipReqHydraulicGradeLine
                        ' gradelines
                        GetGSCGoalUnitType = UnitSystem.HeadUnit

                    ' For the equipment group, stagnation temperature with IsDifferential True
                    ' returns TempDiffunit. Gradelines above return HeadUnit whatever the flag.
                    Case EquipGoalEnum.equipReqStagTemp
                        ' stagnation temperature
                        GetGSCGoalUnitType = UnitSystem.Tempunit
                        If (IsDifferential = True) Then GetGSCGoalUnitType = UnitSystem.TempDiffunit

                    Case Else
                        WriteLog()
                End Select

            ' These literal indices must match the HeaderObj layout in GetGSCGoalText: 2 and 3 are
            ' pressures, 4 and 5 are gradelines, and 6 is temperature.
            Case JunctionTypeEnum.HeaderObj
                Select Case GoalIndex
                    Case 0
                        ' volumetric flow rate
                        GetGSCGoalUnitType = UnitSystem.viscosUnit

                    Case 1
                        ' mass flow rate
                        GetGSCGoalUnitType = UnitSystem.massFlowUnit

                    Case 2, 3
                        ' pressures
                        GetGSCGoalUnitType = UnitSystem.PressUnit
                        If (IsDifferential = True) Then GetGSCGoalUnitType = UnitSystem.PressDiffUnit

                    Case 4, 5
                        ' gradelines
                        GetGSCGoalUnitType = UnitSystem.HeadUnit

                    Case 6
                        ' temperature
                        GetGSCGoalUnitType = UnitSystem.Tempunit
                        If (IsDifferential = True) Then GetGSCGoalUnitType = UnitSystem.TempDiffunit

                    Case Else
                        WriteLog()
                End Select

            Case JunctionTypeEnum.TeeObj
                Select Case GoalIndex
                    Case TeeGoalEnum.teeReqFlow
                        ' volumetric flow rate
                        GetGSCGoalUnitType = UnitSystem.viscosUnit

                    Case TeeGoalEnum.teeReqMassFlow
                        ' mass flow rate
                        GetGSCGoalUnitType = UnitSystem.massFlowUnit

                    Case TeeGoalEnum.teeReqStagPres, TeeGoalEnum.teeReqStatPres
                        GetGSCGoalUnitType = UnitSystem.PressUnit
                        If (IsDifferential = True) Then GetGSCGoalUnitType = UnitSystem.PressDiffUnit

                    Case TeeGoalEnum.teeReqEnergyGradeline, TeeGoalEnum.teeReqHydraulicGradeLine, TeeGoalEnum.teeReqHeadLoss
                        GetGSCGoalUnitType = UnitSystem.HeadUnit

                    ' Tee pressure loss is a drop, so it uses PressDiffUnit directly. Cv and Kv
                    ' are grouped as Dimensionless, and open percentage as Percentage.
                    Case TeeGoalEnum.teeReqPresTemp
                        GetGSCGoalUnitType = UnitSystem.PressDiffUnit

                    Case TeeGoalEnum.teeReqCv, TeeGoalEnum.TeeReqKvValve
                        GetGSCGoalUnitType = UnitSystem.Dimensionless

                    Case TeeGoalEnum.teeReqOpenPer
                        GetGSCGoalUnitType = UnitSystem.Percentage

                    Case TeeGoalEnum.pipeReqStatTemp
                        GetGSCGoalUnitType = UnitSystem.Tempunit
                        If (IsDifferential = True) Then GetGSCGoalUnitType = UnitSystem.TempDiffunit

                    Case Else
                        WriteLog()
                End Select

            Case JunctionTypeEnum.VTeeObj
                Select Case GoalIndex
                    Case VarGoalEnum.VarReqPres
                        GetGSCGoalUnitType = UnitSystem.PressUnit
                        If (IsDifferential = True) Then GetGSCGoalUnitType = UnitSystem.PressDiffUnit

                    Case VarGoalEnum.VarReqGradeline
                        GetGSCGoalUnitType = UnitSystem.HeadUnit

                    Case Else
                        WriteLog()
                End Select

            ' PumpWYECEObj has only pressures and gradelines. Indices 0 and 1 honour
            ' IsDifferential, while 2 and 3 always return HeadUnit.
            Case JunctionTypeEnum.PumpWYECEObj

                Select Case GoalIndex

                    Case 0, 1
                        GetGSCGoalUnitType = UnitSystem.PressUnit
                        If (IsDifferential = True) Then GetGSCGoalUnitType = UnitSystem.PressDiffUnit
                    Case 2, 3
                        GetGSCGoalUnitType = UnitSystem.HeadUnit
                    Case Else
                        WriteLog()
                End Select


            ' WellObj literals follow the label layout, with 5 as temperature and 6 and 7 as
            ' gradelines. For example, index 5 with IsDifferential True gives TempDiffunit, and
            ' index 7 gives HeadUnit.
            Case JunctionTypeEnum.WellObj
                Select Case GoalIndex
                    Case 0
                        ' heat rate
                        GetGSCGoalUnitType = UnitSystem.RateUnit

                    Case 1
                        ' volumetric flow rate
                        GetGSCGoalUnitType = UnitSystem.viscosUnit

                    Case 2
                        ' mass flow rate
                        GetGSCGoalUnitType = UnitSystem.massFlowUnit

                    Case 3, 4
                        ' pressures
                        GetGSCGoalUnitType = UnitSystem.PressUnit
                        If (IsDifferential = True) Then GetGSCGoalUnitType = UnitSystem.PressDiffUnit

                    Case 6, 7
                        ' gradelines
                        GetGSCGoalUnitType = UnitSystem.HeadUnit

                    Case 5
                        ' temperature
                        GetGSCGoalUnitType = UnitSystem.Tempunit
                        If (IsDifferential = True) Then GetGSCGoalUnitType = UnitSystem.TempDiffunit

                    Case Else
                        WriteLog()
                End Select


            Case JunctionTypeEnum.JctObj
                Select Case GoalIndex
                    Case EquipGoalEnum.JctReqFlow
                        ' volumetric flow rate
                        GetGSCGoalUnitType = UnitSystem.viscosUnit

                    Case EquipGoalEnum.JctReqMassFlow
                        ' mass flow rate
                        GetGSCGoalUnitType = UnitSystem.massFlowUnit

                    Case Else
                        WriteLog()
                End Select


            Case JunctionTypeEnum.PumpWCompObj
                Select Case GoalIndex
                    Case PumpGoalEnum.equipReqFlow
                        ' volumetric flow rate
                        GetGSCGoalUnitType = UnitSystem.viscosUnit

                    Case PumpGoalEnum.equipReqMassFlow
                        ' mass flow rate
                        GetGSCGoalUnitType = UnitSystem.massFlowUnit

                    Case PumpGoalEnum.equipReqStagPres, PumpGoalEnum.equipReqStatPres
                        GetGSCGoalUnitType = UnitSystem.PressUnit
                        If (IsDifferential = True) Then GetGSCGoalUnitType = UnitSystem.PressDiffUnit

                    ' The absolute NPSH margin shares HeadUnit with the gradelines and head rise.
                    ' The NPSH margin ratio further down is Dimensionless.
                    Case PumpGoalEnum.PumpReqEnergyGradeline, PumpGoalEnum.PumpReqHydraulicGradeLine, _
                              PumpGoalEnum.PumpReqHeadRise, PumpGoalEnum.PumpReqNPSHMARGINABS
                        GetGSCGoalUnitType = UnitSystem.HeadUnit

                    Case PumpGoalEnum.PumpReqPressureRise
                        ' pressure rise
                        GetGSCGoalUnitType = UnitSystem.PressDiffUnit

                    Case PumpGoalEnum.PumpReqPowerOverall
                        GetGSCGoalUnitType = UnitSystem.PowerUnit

                    Case PumpGoalEnum.PumpReqStagTemp
                        ' stagnation temperature
                        GetGSCGoalUnitType = UnitSystem.Tempunit
                        If (IsDifferential = True) Then GetGSCGoalUnitType = UnitSystem.TempDiffunit

                    Case PumpGoalEnum.PumpReqNPSHMARGINRatio
                        GetGSCGoalUnitType = UnitSystem.Dimensionless
                    ' Both percent of BEP and the stagnation compression ratio return
                    ' UnitSystem.Percentage.
                    Case PumpGoalEnum.PumpReqPctOfBEP
                        GetGSCGoalUnitType = UnitSystem.Percentage
                    Case PumpGoalEnum.PumpReqCompRatioStag
                        GetGSCGoalUnitType = UnitSystem.Percentage
                    Case Else
                        WriteLog()
                End Select


            ' SplitObj is matched here through SplitGoalEnum members, which is the same enum
            ' GetGSCGoalMaxIndex uses for its bound.
            Case JunctionTypeEnum.SplitObj
                Select Case GoalIndex
                    Case SplitGoalEnum.SplitReqFlow
                        ' volumetric flow rate
                        GetGSCGoalUnitType = UnitSystem.viscosUnit

                    Case SplitGoalEnum.SplitReqMassFlow
                        ' mass flow rate
                        GetGSCGoalUnitType = UnitSystem.massFlowUnit

                    Case Else
                        WriteLog()
                End Select


            Case JunctionTypeEnum.ComputeWellObj
                Select Case GoalIndex
                    Case WellGoalEnum.WellReqFlow
                        ' volumetric flow rate
                        GetGSCGoalUnitType = UnitSystem.viscosUnit

                    Case WellGoalEnum.WellReqMassFlow
                        ' mass flow rate
                        GetGSCGoalUnitType = UnitSystem.massFlowUnit

                    Case Else
                        WriteLog()
                End Select

            Case JunctionTypeEnum.SysDefObj
                Select Case GoalIndex
                    Case InputGoalEnum.inputReqStagPres, InputGoalEnum.inputReqStatPres
                        ' pressures
                        GetGSCGoalUnitType = UnitSystem.PressUnit ' pressure
                        If (IsDifferential = True) Then GetGSCGoalUnitType = UnitSystem.PressDiffUnit

                    Case InputGoalEnum.inputReqEnergyGradeline, InputGoalEnum.inputReqHydraulicGradeLine
                        ' gradelines
                        GetGSCGoalUnitType = UnitSystem.HeadUnit

                    Case InputGoalEnum.inputReqStagTemp
                        ' stagnation temperature
                        GetGSCGoalUnitType = UnitSystem.Tempunit
                        If (IsDifferential = True) Then GetGSCGoalUnitType = UnitSystem.TempDiffunit

                    Case Else
                        WriteLog()
                End Select

            ' ReservoirObj literals: 0 and 1 are pressures, 2 and 3 are gradelines, and 4 is
            ' temperature. This matches GetGSCGoalText and the maximum of 4.
            Case JunctionTypeEnum.ReservoirObj
                Select Case GoalIndex
                    Case 0, 1
                        GetGSCGoalUnitType = UnitSystem.PressUnit
                        If (IsDifferential = True) Then GetGSCGoalUnitType = UnitSystem.PressDiffUnit
                    Case 2, 3
                        GetGSCGoalUnitType = UnitSystem.HeadUnit
                    Case 4
                        GetGSCGoalUnitType = UnitSystem.Tempunit
                        If (IsDifferential = True) Then GetGSCGoalUnitType = UnitSystem.TempDiffunit
                    Case Else
                        WriteLog()
                End Select

        End Select
    End Function

End Module
