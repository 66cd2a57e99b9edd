' Computes the loss factors and known flows the solver needs at junctions, working on the shared
' SolverLegObj, PipeObj and JctObj arrays. FrictionlessVariableFlowLegsExist scans the solver legs
' and warns about variable-flow legs with no resistance. FinalKFactor works out the K factor
' reported for a junction by type, using KJct, FindKFactor and special output flags. FindKFactor
' turns a junction's loss data into a K factor, calling FindFlowVariable to convert mass flow into
' the quantity the data is expressed in and FindPipeEndpoint to pick the pipe end whose density
' applies. FindKnownFlowInLeg inspects both end junctions of a leg and returns a fixed flow, or
' marks the leg as variable.
Option Compare Text
Option Strict Off
Option Explicit On

Partial Module SolveMod

    ''' <summary>
    ''' Returns True when any variable-flow leg has RLeg of zero or less, because such a leg's flow
    ''' cannot be solved. Before returning it shows one warning listing the first and last user pipe
    ''' numbers of each such leg.
    ''' </summary>
    Private Function FrictionlessVariableFlowLegsExist() As Boolean
        Dim i As Integer
        Dim msgString() As String
        Dim nLines As Integer
        Dim FirstMessage As Boolean
        Dim PipeIndex1 As Integer
        Dim PipeIndex2 As Integer
        ' Slot 0 holds the header text and slots 1..nLines hold one line per offending leg, so the
        ' array is grown by one with ReDim Preserve for each leg found.
        ReDim msgString(1)
        nLines = 0
        FrictionlessVariableFlowLegsExist = False
        FirstMessage = True
        For i = 1 To NumSolverLegObjs
            With SolverLegObj(i)
                If .LegType = CLegObject.legtypeEnum.legtypeVariable And .RLeg <= 0 Then
                    nLines = nLines + 1
                    ReDim Preserve msgString(nLines)
                    ' Pipe Number, not the array index, is shown to the user, taken from the leg's
                    ' first and last pipe.
                    PipeIndex1 = PipeObj(.PipeIndex(1)).Number
                    PipeIndex2 = PipeObj(.LastPipeIndex()).Number
                    ' The header is built only once, when the first offending leg is met, so a
                    ' clean model never builds it.
                    If FirstMessage = True Then
                        FirstMessage = False
                        msgString(0) = "The following pipe sequences have zero friction. The flow rate cannot be calculated."
                        msgString(0) = msgString(0) + " At least one element in this sequence of pipes and junctions must have friction or some pressure loss data."
                        ' In settling slurry mode a low initial velocity or flow guess can also
                        ' cause this result, so a hint is added to the header.
                        If WORKMOD.SlurryMode() = GlobalMod.slurrymodeEnum.slurrymodeSettling Then
                            msgString(0) = msgString(0) + vbNewLine + vbNewLine   '040108
                            msgString(0) = msgString(0) + "This message can also display with settling slurry calculations when the initial guess for velocity and/or flow rate is too low."
                            msgString(0) = msgString(0) + " Try adding (or increasing) an initial guess for velocity and/or flow rate on the Pipe Properties window Optional tab"
                            msgString(0) = msgString(0) + " for the pipe sequences listed below." '040108
                        End If
                        ' The header ends in a line break, and the joining loop adds vbCrLf, so a
                        ' blank line separates the header from the list.
                        msgString(0) = msgString(0) + vbNewLine
                    End If
                    ' A leg whose first and last pipe are the same pipe is reported as a single
                    ' pipe.
                    If PipeIndex1 <> PipeIndex2 Then
                        msgString(nLines) = "Starting pipe " + Str(PipeIndex1) + " - ending pipe " + Str(PipeIndex2) + "."
                    Else
                        msgString(nLines) = "Pipe " + Str(PipeIndex1) + "."
                    End If
                End If
            End With
        Next i

        If nLines > 0 Then
            FrictionlessVariableFlowLegsExist = True
            Dim OutString As String = ""
            ' Index 0 is the header, so the bound taken from Minimum(nLines, 10) prints the header
            ' plus at most ten legs; with 14 legs found, legs 11 to 14 are left out of the
            ' message.
            For i = 0 To CInt(Minimum(nLines, 10))
                ' Only the first piece is added without a leading line break; each later piece
                ' starts on a new line.
                If String.IsNullOrEmpty(OutString) Then
                    OutString = OutString + msgString(i)
                Else
                    OutString = OutString + vbCrLf + msgString(i)
                End If
            Next   '101412
            ' The warning is modal with an OK button and exclamation icon; the function still
            ' returns True so the caller can stop.
            ShowMessage(OutString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
        End If
    End Function

    
    ''' <summary>
    ''' Returns the K factor reported for junction JctIndex. Pipes are split by the sign of their
    ''' signed index, a preliminary value is built, and then the junction type decides which value
    ''' or special output flag is returned.
    ''' </summary>
    Private Function FinalKFactor(ByRef JctIndex As Integer, Optional ByVal ForceNewtonian As Boolean = False) As Single
        Dim FlowVariable As Single
        Dim PipeIndex As Integer
        Dim Pipe2Index As Integer
        Dim EndPointIndex As Integer
        Dim K1 As Single
        Dim K2 As Single
        PipeIndex = 0
        Pipe2Index = 0
        With JctObj(JctIndex)  '040304
            ' A positive signed index puts the pipe in PipeIndex and a negative one in Pipe2Index.
            ' Slot 2 is checked after slot 1, so if both slots have the same sign, slot 2 wins and
            ' the other local stays 0.
            If .PipeIndexSigned(1) > 0 Then   '020404 added signed
                PipeIndex = .PipeIndex(1)
            ElseIf .PipeIndexSigned(1) < 0 Then
                Pipe2Index = .PipeIndex(1)
            End If
            If .PipeIndexSigned(2) > 0 Then   '020404 added signed
                PipeIndex = .PipeIndex(2)
            ElseIf .PipeIndexSigned(2) < 0 Then
                Pipe2Index = .PipeIndex(2)
            End If
        End With
        ' Each preliminary case is rescaled by the square of the solver area over the reduced
        ' solver area. For example, an area ratio of 2 multiplies the value by 4.
        If PipeIndex > 0 And Pipe2Index = 0 And JctObj(JctIndex).NumberOfPipes = 1 Then  '050108
            FlowVariable = KJct(JctIndex, PipeIndex, PipeObj(PipeIndex).OutputFlowPipe, 0.0#, -1L, FlowVariable)  '050108 040304 removed rho1, rho2
            FlowVariable = CSng(FlowVariable * ((PipeObj(PipeIndex).Area(GlobalMod.diaChangeEnum.diaSolver) / PipeObj(PipeIndex).Area(GlobalMod.diaChangeEnum.diaSolverReduced)) ^ 2))
        ElseIf PipeIndex = 0 And Pipe2Index > 0 And JctObj(JctIndex).NumberOfPipes = 1 Then
            FlowVariable = KJct(JctIndex, Pipe2Index, PipeObj(Pipe2Index).OutputFlowPipe, 0.0#, -1L, FlowVariable)
            FlowVariable = CSng(FlowVariable * ((PipeObj(Pipe2Index).Area(GlobalMod.diaChangeEnum.diaSolver) / PipeObj(Pipe2Index).Area(GlobalMod.diaChangeEnum.diaSolverReduced)) ^ 2))
        ElseIf PipeIndex > 0 And Pipe2Index > 0 And JctObj(JctIndex).NumberOfPipes = 2 Then
            K1 = KJct(JctIndex, PipeIndex, PipeObj(PipeIndex).OutputFlowPipe, 0.0#, -1L, FlowVariable)
            K1 = KJct(JctIndex, Pipe2Index, PipeObj(Pipe2Index).OutputFlowPipe, 0.0#, -1L, K2)
            FlowVariable = FlowVariable + K2
            FlowVariable = CSng(FlowVariable * ((PipeObj(PipeIndex).Area(GlobalMod.diaChangeEnum.diaSolver) / PipeObj(PipeIndex).Area(GlobalMod.diaChangeEnum.diaSolverReduced)) ^ 2))
        Else
            ' -1 marks a pipe layout that matches none of the three cases; branch-like types below
            ' turn it into special output flag 2.
            FlowVariable = -1.0!
        End If

        ' Every case assigns FinalKFactor. For the Case Else types the preliminary area-scaled
        ' value, or -1, is returned as is.
        Select Case JctObj(JctIndex).JctType
            Case GlobalMod.jcttypeEnum.jcttypeBranch, GlobalMod.jcttypeEnum.jcttypeTank, _
                 GlobalMod.jcttypeEnum.jcttypeDOLEndUp, GlobalMod.jcttypeEnum.jcttypeDeadEnd, _
                 GlobalMod.jcttypeEnum.jcttypeSpray, GlobalMod.jcttypeEnum.jcttypeVapInDown

                ' When all K factors are zero the result is 0, except for a spray with a nonzero
                ' equation number, whose K comes from its RSpray value, the pipe density and the
                ' squared reduced area, with the constants as written.
                If AllZeroK(JctIndex) Then       ' if all K factors are zero, no K factor matters
                    FlowVariable = 0.0!
                    If JctObj(JctIndex).JctType = GlobalMod.jcttypeEnum.jcttypeSpray And JctObj(JctIndex).JctEqnNumber <> 0 Then '090808
                        '090808
                        If PipeIndex > 0 Then
                            FlowVariable = JctObj(JctIndex).JSpray.RSpray * 2.0# * 32.174 * PipeObj(PipeIndex).rho * _
                                       (PipeObj(PipeIndex).Area(GlobalMod.diaChangeEnum.diaSolverReduced) ^ 2) / 0.0069444438888889
                        ElseIf Pipe2Index > 0 Then
                            FlowVariable = JctObj(JctIndex).JSpray.RSpray * 2.0# * 32.174 * PipeObj(Pipe2Index).rho * _
                                       (PipeObj(Pipe2Index).Area(GlobalMod.diaChangeEnum.diaSolverReduced) ^ 2) / 0.0069444438888889
                        End If
                    End If
                    FinalKFactor = FlowVariable
                ElseIf FlowVariable = -1 Or _
                       (JctObj(JctIndex).NumberOfPipes >= 2 And System.Math.Abs(JctObj(JctIndex).FlowJct) > 0.00000001) Then
                    FinalKFactor = GetSpecialOutputFlags(2, False)
                ElseIf JctObj(JctIndex).JctType = GlobalMod.jcttypeEnum.jcttypeSpray And JctObj(JctIndex).NumberOfPipes = 1 Then
                    If PipeIndex <> 0 Then
                        EndPointIndex = PipeIndex
                    Else
                        EndPointIndex = Pipe2Index
                    End If
                    ' Zero pipe flow would divide by zero, so K is reported as 0 in that case.
                    If System.Math.Abs(PipeObj(EndPointIndex).OutputFlowPipe) > 0.0# Then
                        Dim K As Integer
                        ' K selects the pipe end (1 or 2) touching this junction, so pressure and
                        ' density are read at that end.
                        K = FindPipeEndpoint(EndPointIndex, JctIndex)
                        FlowVariable = 9266.124261289926 * (PipeObj(EndPointIndex).OutputPressureStag(K) - _
                                       JctObj(JctIndex).OutputPressureStag) * SOLVMOD2.DensityStaticInPipe(EndPointIndex, K, -1.0E+20) _
                                       * PipeObj(EndPointIndex).Area(GlobalMod.diaChangeEnum.diaSolver) ^ 2 / PipeObj(EndPointIndex).OutputFlowPipe ^ 2
                    Else
                        FlowVariable = 0.0!
                    End If
                    FinalKFactor = System.Math.Abs(FlowVariable)
                Else
                    ' Otherwise K is the sum of KJct over both pipes, or over the single pipe
                    ' present; unlike the preliminary value, it is not rescaled by the area ratio.
                    If JctObj(JctIndex).NumberOfPipes = 2 Then
                        FlowVariable = KJct(JctIndex, PipeIndex, PipeObj(PipeIndex).OutputFlowPipe, 0.0#, -1L, 0.0!) + _
                                       KJct(JctIndex, Pipe2Index, PipeObj(Pipe2Index).OutputFlowPipe, 0.0#, -1L, 0.0!)    '040304 removed Rho1, rho2
                    ElseIf PipeIndex > 0 Then
                        FlowVariable = KJct(JctIndex, PipeIndex, PipeObj(PipeIndex).OutputFlowPipe, 0.0#, -1L, 0.0!)  '040304 removed rho1,rho2
                    ElseIf Pipe2Index > 0 Then
                        FlowVariable = KJct(JctIndex, Pipe2Index, PipeObj(Pipe2Index).OutputFlowPipe, 0.0#, -1L, 0.0!)  '040304 removed rho1,rho2
                    End If
                    FinalKFactor = FlowVariable
                End If
            Case GlobalMod.jcttypeEnum.jcttypeCtrlVlv
                ' Control valves delegate completely, passing the ForceNewtonian flag through.
                FlowVariable = GetCtrlVlvKValue(JctIndex, ForceNewtonian)
                FinalKFactor = FlowVariable
            Case GlobalMod.jcttypeEnum.jcttypeReliefVlv
                Dim DP As Double
                DP = GetReliefValveDP(JctIndex, 0, False)
                ' An into-pipe valve uses only the positive-sign pipe, an into-tank valve adds
                ' both pipes, and an atmosphere valve computes K only while open.
                Select Case ReliefValveType(JctIndex)
                    Case ValveTypeEnum.TypeIntoPipe
                        FlowVariable = KJct(JctIndex, PipeIndex, PipeObj(PipeIndex).OutputFlowPipe, 0.0#, -1L, 0.0!)  '070605
                    Case ValveTypeEnum.TypeIntoTank
                        FlowVariable = KJct(JctIndex, PipeIndex, PipeObj(PipeIndex).OutputFlowPipe, 0.0#, -1L, 0.0!) _
                                       + KJct(JctIndex, Pipe2Index, PipeObj(Pipe2Index).OutputFlowPipe, 0.0#, -1L, 0.0!)
                    Case ValveTypeEnum.TypeOpenToAtmosphere '082511
                        If ReliefValveJctIsOpen(JctIndex) Then
                            With JctObj(JctIndex)
                                ' For an open atmosphere valve the pipe in slot 2 is used when its
                                ' signed index is positive, otherwise the pipe in slot 1.
                                If .PipeIndexSigned(2) > 0 Then '020404 uses signed pipe indexes
                                    EndPointIndex = .PipeIndex(2)
                                Else
                                    EndPointIndex = .PipeIndex(1)
                                End If
                                ' Only loss types up to the pressure-loss-curve value go through
                                ' FindKFactor with the valve's MDotSpray flow and loss area; other
                                ' loss types keep the preliminary value from above.
                                If .JReliefValve.LossType <= GlobalMod.relvalvelossEnum.relvalvelossPressureLossCurve Then
                                    FlowVariable = FindKFactor(JctIndex, .JReliefValve.LossType, .JReliefValve.FlowType, .JReliefValve.MDotSpray, EndPointIndex, .PipeAreaForLossSqFt, False)    '072505
                                End If
                            End With
                        Else
                            ' A closed atmosphere valve reports special output flag 3.
                            FlowVariable = GetSpecialOutputFlags(3, False)
                        End If
                End Select
                FinalKFactor = FlowVariable
            Case jcttypeEnum.jcttypeTEE  '102309

                ' A tee gives a numeric K only when every K is zero and its loss type is a K type;
                ' any other tee reports flag 2.
                If AllZeroK(JctIndex) And JctObj(JctIndex).JTeeWye.LossType = CJctTeeWye.LossTypeEnum.lossTypeK Then
                    FinalKFactor = 0.0!
                Else
                    FinalKFactor = GetSpecialOutputFlags(2, False)
                End If
            Case GlobalMod.jcttypeEnum.jcttypeVlv3Way
                ' Three-way valves always report special output flag 2.
                FinalKFactor = GetSpecialOutputFlags(2, False)
            Case Else
                FinalKFactor = FlowVariable
        End Select
    End Function

    ''' <summary>
    ''' Turns a mass flow at one end of a pipe into the flow variable the junction loss data uses.
    ''' FlowType 0 divides by density, 1 passes the magnitude through, 2 divides by density times
    ''' PipeAreaForK, and 3 goes through Re_Arrow. Any other FlowType returns 0. For example, mdot
    ''' 10, density 2 and area 0.5 give 5 for type 0 and 10 for type 2.
    ''' </summary>
    Friend Function FindFlowVariable(ByRef JctIndex As Integer, ByRef PipeIndex As Integer, ByVal FlowType As Integer, _
    ByVal mdot As Double, ByRef PipeAreaForK As Single, Optional ByRef Rho1 As Single = -1.0!) As Single  '040304 renamed lookatpipeflow to jctindex, and added jctindex NOTE!!! It IS Optional, just not set up to mess with Optionals in the Vb.net converter

        ' mdot is ByVal, so taking its magnitude here does not change the caller's value, and all
        ' later divisions work on a positive flow.
        mdot = System.Math.Abs(mdot)
        ' Zero flow returns 0 at once, without any density lookup or Re_Arrow call.
        If mdot = 0.0 Then    '040201
            FindFlowVariable = 0.0!
        Else
            Dim EndPoint As Integer
            ' The end of the pipe touching this junction decides where density, temperature and
            ' pressure are read.
            EndPoint = FindPipeEndpoint(PipeIndex, JctIndex)           '040304
            Select Case FlowType
                Case 0 'mass flow rate
                    ' A positive Rho1 from the caller replaces the density lookup; the -1 default,
                    ' or any value of zero or less, falls back to the pipe-end density.
                    If Rho1 <= 0.0! Then      '082504 
                        FindFlowVariable = CSng(System.Math.Abs(mdot) / (SOLVMOD2.DensityStaticInPipe(PipeIndex, EndPoint, mdot))) '061807 swapped to call Density load '040304
                    Else
                        FindFlowVariable = CSng(System.Math.Abs(mdot) / Rho1)
                    End If
                Case 1 'volume flow rate
                    FindFlowVariable = CSng(System.Math.Abs(mdot))
                Case 2 'mass flux
                    If Rho1 <= 0.0! Then
                        FindFlowVariable = CSng(System.Math.Abs(mdot) / (SOLVMOD2.DensityStaticInPipe(PipeIndex, EndPoint, mdot) * PipeAreaForK))
                    Else
                        FindFlowVariable = CSng(System.Math.Abs(mdot) / (Rho1 * PipeAreaForK))
                    End If
                Case 3 'velocity
                    With PipeObj(PipeIndex)
                        FindFlowVariable = Re_Arrow(PipeIndex, mdot, .OutputTemperatureStatic(EndPoint), .OutputPressureStatic(EndPoint), False, False, 0.0#, 0.0#, 0.0#, 0.0#) '061807 swapped to call Re_arrow()  '040304
                    End With
            End Select
        End If
    End Function

    ''' <summary>
    ''' All three arguments are ignored and 0 is always returned.
    ''' </summary>
    Friend Function FindJct3KFactor(ByRef JctIndex As Integer, ByRef PipeIndex As Integer, ByRef mdot As Double) As Double
        '091510 This should never be called for a dehaj class junction. The amount of computation needed would be too large.
        '091510 Just return zero if called anyway.
        Return 0.0
    End Function
    ''' <summary>
    ''' Converts an equivalent length into a K factor, K = f * L / D, for valves and elbows only. L
    ''' is LossValue2 and D is the reduced solver inner diameter in feet. For example, f 0.02, L 30
    ''' ft and D 0.5 ft give K 1.2. Other junction types, or other loss methods, leave KFactor at
    ''' its default of 0.
    ''' </summary>
    Friend Function FindJctEquivLengthFactor(ByRef JctIndex As Integer, ByRef PipeIndex As Integer, ByRef mdot As Double) As Double '112904,101206
        Dim KFactor As Double
        If JctObj(JctIndex).JctType = GlobalMod.jcttypeEnum.jcttypeVlv Then
            Select Case SystemData.AltLossFactorMethod
                Case GlobalMod.alternateLossMethodEnum.alternateLossMethodEquivLength_English
                    KFactor = f_factor(PipeIndex, mdot, -1.0#, False, -1.0!, True, -1.0!) * JctObj(JctIndex).JValve.LossValue2(GlobalMod.diaChangeEnum.diaInput) / PipeObj(PipeIndex).IDFeet(GlobalMod.diaChangeEnum.diaSolverReduced)    '101206
                Case GlobalMod.alternateLossMethodEnum.alternateLossMethodEquivLength_Metric
                    ' Metric input lengths are in meters, so they are multiplied by the
                    ' meters-to-feet factor before dividing by a diameter in feet.
                    KFactor = f_factor(PipeIndex, mdot, -1.0#, False, -1.0!, True, -1.0!) * (Convert_To_Feet("meters") * JctObj(JctIndex).JValve.LossValue2(GlobalMod.diaChangeEnum.diaInput)) / PipeObj(PipeIndex).IDFeet(GlobalMod.diaChangeEnum.diaSolverReduced)  '101206
            End Select
        ElseIf JctObj(JctIndex).JctType = GlobalMod.jcttypeEnum.jcttypeElbow Then
            Select Case SystemData.AltLossFactorMethod
                Case GlobalMod.alternateLossMethodEnum.alternateLossMethodEquivLength_English
                    KFactor = f_factor(PipeIndex, mdot, -1.0#, False, -1.0!, True, -1.0!) * JctObj(JctIndex).JElbow.LossValue2(GlobalMod.diaChangeEnum.diaInput) / PipeObj(PipeIndex).IDFeet(GlobalMod.diaChangeEnum.diaSolverReduced) '101206
                Case GlobalMod.alternateLossMethodEnum.alternateLossMethodEquivLength_Metric
                    KFactor = f_factor(PipeIndex, mdot, -1.0#, False, -1.0!, True, -1.0!) * (Convert_To_Feet("meters") * JctObj(JctIndex).JElbow.LossValue2(GlobalMod.diaChangeEnum.diaInput)) / PipeObj(PipeIndex).IDFeet(GlobalMod.diaChangeEnum.diaSolverReduced) '101206
            End Select
        End If
        FindJctEquivLengthFactor = KFactor
        FindJctEquivLengthFactor = FindJctEquivLengthFactor
    End Function
    ''' <summary>
    ''' Converts a junction's loss data of type LossType into a K factor for flow mdot in pipe
    ''' PipeIndex. Constant-type losses read JctConstant, sum-type losses read VarKSum, and table,
    ''' pipes and relief-valve losses turn a pressure drop into K. Any loss type not listed returns
    ''' 0.
    ''' </summary>
    Friend Function FindKFactor(ByRef JctIndex As Integer, ByVal LossType As Integer, ByVal FlowType As Integer, _
    ByVal mdot As Double, ByRef PipeIndex As Integer, Optional ByVal PipeAreaForLoss As Single = -1.0!, _
    Optional ByVal ForceNewtonian As Boolean = False) As Double
        '032109 - Changed K-factors in englut4.dll for reliefvalve NOTE!!! ForceNewtonian is truly optional, but in the Vb.net converter, have to declare in all calls.
        '032109 - For reliefvalve, direction (pipeflow vs discharge to vapor sitting 
        'above the pipe - no pipe - or out of the system) can be gotten
        'from call to RelValveJctIsOpen()
        Dim PipeFlowVariable As Single '040304
        ' The multiplier is fixed at 1 and scales every branch.
        Dim multiplier As Single = 1.0! '102908
        Dim KSaved As Single
        Dim XYInterp As Single
        Dim RawDataIndex As Integer
        Dim EndPoint As Integer
        ' A negative PipeAreaForLoss, the default, means the pipe's reduced solver area is used.
        If PipeAreaForLoss < 0.0# Then PipeAreaForLoss = PipeObj(PipeIndex).Area(GlobalMod.diaChangeEnum.diaSolverReduced)

        Select Case LossType
            ' Nothing, Loss3, quadratic and linear loss types all use the same stored constant,
            ' with no flow dependence.
            Case GlobalMod.lossktypeEnum.lossktypeNothing, GlobalMod.lossktypeEnum.lossktypeLoss3 '120809
                KSaved = multiplier * JctConstant(JctIndex, 0)
            Case GlobalMod.lossktypeEnum.lossktypeQuadratic
                KSaved = multiplier * JctConstant(JctIndex, 0)
            Case GlobalMod.lossktypeEnum.lossktypeLinear
                KSaved = multiplier * JctConstant(JctIndex, 0)
            ' A sum-type K is evaluated at the converted flow variable and divided by
            ' BaseAreaRatio squared; for example, a ratio of 0.5 makes K four times larger.
            Case lossktypeEnum.lossktypeSum
                PipeFlowVariable = FindFlowVariable(JctIndex, PipeIndex, FlowType, mdot, PipeAreaForLoss, -1.0!)
                KSaved = multiplier * VarKSum(JctIndex, PipeFlowVariable) _
                         / JctObj(JctIndex).BaseAreaRatio ^ 2   '032706 reordered to put all scalars after object reference (Word complained.)
            Case GlobalMod.lossktypeEnum.lossktypeTable, GlobalMod.lossktypeEnum.lossktypepipes, _
                 lossktypeEnum.lossktypeReliefValve
                'NOTE!!! This was swiped from VarDPSum(), where it is used to calculate the fixed losses from a DP table/curve.
                'When the table/curve type loss is found with a variable K-factor (used for last-pipe-loss reactions,) something
                'like "needs a piping loss to balance==>" shows up on the output sheets, in other places where the junctions are transmitted.
                'Since, for a "table/curve" K-factor to work, you have to include a raw data table somewhere in the system. So for the cases
                'when lossk is "table/curve" and lossdp "interpolation" everything still works with the swipe for ktype=lossktypetable.
                If JctObj(JctIndex).SpecificJunctionType.CurveFitType = GlobalMod.curvefittypeEnums.curvefittypeXYInterpolation Then
                    PipeFlowVariable = FindFlowVariable(JctIndex, PipeIndex, FlowType, mdot, PipeAreaForLoss, -1.0!)      '092410 solvmod2--> solvmod 2 changes
                    ' For pipes-type losses keyed on volume flow, the flow is divided by the
                    ' reference density ratio before lookup. The looked-up drop is later
                    ' multiplied by the same ratio.
                    If LossType = GlobalMod.lossktypeEnum.lossktypepipes And FlowType = GlobalMod.pflowtypeEnum.pflowtypeVolume Then
                        EndPoint = FindPipeEndpoint(PipeIndex, JctIndex)
                        PipeFlowVariable = PipeFlowVariable / JctObj(JctIndex).RefDensityRatio(SOLVMOD2.DensityStaticInPipe(PipeIndex, EndPoint, mdot))
                    End If
                    RawDataIndex = RawDataManager.GetDataSetIndex(JctObj(JctIndex).RawDataFileName)
                    If RawDataIndex > 0 Then
                        With RawDataManager(RawDataIndex)
                            XYInterp = .GetInterpolatedValueSolverUnits(PipeFlowVariable, 1, True, 0, False, False, False) '100806
                        End With
                        XYInterp = multiplier * XYInterp
                        If LossType = GlobalMod.lossktypeEnum.lossktypepipes Then
                            '080807
                            EndPoint = FindPipeEndpoint(PipeIndex, JctIndex)
                            XYInterp = XYInterp * JctObj(JctIndex).RefDensityRatio(SOLVMOD2.DensityStaticInPipe(PipeIndex, EndPoint, mdot))
                        End If
                        ' FindPipeEndpoint is called again because EndPoint is set above only for
                        ' pipes-type losses.
                        EndPoint = FindPipeEndpoint(PipeIndex, JctIndex)
                        If mdot <> 0.0# Then
                            ' The drop is converted with K = 2 * (DP / pCon) * rho * A^2 / mdot^2.
                            ' For example, DP/pCon 5, rho 2, A 0.5 and mdot 1 give K 5.
                            KSaved = CSng(2.0! * XYInterp / pCon * SOLVMOD2.DensityStaticInPipe(PipeIndex, EndPoint, mdot) * (PipeAreaForLoss ^ 2) / (mdot ^ 2))  '092410 246 line fix
                        Else
                            ' With zero flow the conversion would divide by zero, so G stands in
                            ' for DP / pCon / mdot^2.
                            KSaved = CSng(2.0! * G * SOLVMOD2.DensityStaticInPipe(PipeIndex, EndPoint, mdot) * (PipeAreaForLoss ^ 2))
                        End If
                        ' LossMultiplierValue is applied only on this interpolation path.
                        KSaved = KSaved * JctObj(JctIndex).SpecificJunctionType.LossMultiplierValue
                    Else
                        KSaved = 0.0#
                    End If
                Else
                    ' Other curve fits get the drop from VarDPSum instead, with the same
                    ' density-ratio handling and the same conversion to K.
                    PipeFlowVariable = FindFlowVariable(JctIndex, PipeIndex, FlowType, mdot, PipeAreaForLoss, -1.0!) '092410 solvmod2--> solvmod 2 changes 
                    EndPoint = FindPipeEndpoint(PipeIndex, JctIndex)       '080807 added endpoint call when going from volumetric flow rate back to something useful
                    If LossType = GlobalMod.lossktypeEnum.lossktypepipes And FlowType = GlobalMod.pflowtypeEnum.pflowtypeVolume Then
                        PipeFlowVariable = PipeFlowVariable / JctObj(JctIndex).RefDensityRatio(SOLVMOD2.DensityStaticInPipe(PipeIndex, EndPoint, mdot))
                    End If
                    KSaved = multiplier * VarDPSum(JctIndex, PipeFlowVariable)   '092410 solvmod2--> solvmod 2 changes
                    If LossType = GlobalMod.lossktypeEnum.lossktypepipes Then
                        '080807
                        KSaved = KSaved * JctObj(JctIndex).RefDensityRatio(SOLVMOD2.DensityStaticInPipe(PipeIndex, EndPoint, mdot))
                    End If
                    If mdot <> 0.0# Then
                        KSaved = CSng(2.0! * KSaved / pCon * SOLVMOD2.DensityStaticInPipe(PipeIndex, EndPoint, mdot) * (PipeAreaForLoss ^ 2) / (mdot ^ 2))  '092410 246 line fix
                    Else
                        KSaved = CSng(2.0! * G * SOLVMOD2.DensityStaticInPipe(PipeIndex, EndPoint, mdot) * (PipeAreaForLoss ^ 2))
                    End If
                End If
                ' Both table-style paths end divided by BaseAreaRatio squared, in the same way as
                ' the sum type.
                KSaved = KSaved / JctObj(JctIndex).BaseAreaRatio ^ 2  '032706 reordered to put all scalars after object reference (Word complained.)
        End Select
        FindKFactor = KSaved  '040304
    End Function

    '092106 added FindKnownFlowInLeg()==> 
    Friend Function FindKnownFlowInLeg(ByRef Leg As Integer) As Single
        ' Looks at the junctions at both ends of a leg and returns a flow fixed by one of them.
        ' The sign is positive along the leg from end 1 to end 2. If neither end fixes the flow, 0
        ' is returned and the leg is marked variable-flow.
        Dim J As Integer
        Dim p As Single, PipeFlow As Single
        Dim Found As Boolean
        Dim JI As Integer
        PipeFlow = 0.0#             '082109
        p = 0.0!
        Found = False
        ' J = 1 is the leg's first end and J = 2 its last. The loop does not exit early, so a
        ' value found at end 2 replaces one found at end 1.
        For J = 1 To 2       'usually you just have to look at the upstream junction
            JI = SolverLegObj(Leg).JctIndexAtEndPoint(J)
            Select Case JctObj(JI).JctType
                ' A closed check valve blocks the leg, so its flow is known to be zero.
                Case jcttypeEnum.jcttypeCheckVlv
                    If JctObj(JI).GetJctState = jctstatusEnum.jctstatusClosed Then
                        p = 0.0#
                        Found = True
                    End If
                Case GlobalMod.jcttypeEnum.jcttypeBndry
                    ' Boundary flow is read as entering at end 1 and is negated at end 2. For
                    ' example, FlowJct 5 at the last end gives -5.
                    If J = 1 Then
                        p = CSng(JctObj(JI).FlowJct)        '040304 removed FlowJct(JI) to get rid of potential recursion loops
                    Else
                        p = CSng(-JctObj(JI).FlowJct)
                    End If
                    Found = True
                Case GlobalMod.jcttypeEnum.jcttypeDeadEnd
                    p = 0.0#
                    Found = True
                Case GlobalMod.jcttypeEnum.jcttypePump
                    '091505 changed deadend drain check also to startup case and check for PumpSubmerged 
                    If JctObj(JI).GetJctState = jctstatusEnum.jctstatusClosed And JctObj(JI).JPump.IntegralCheckValve Then
                        p = 0.0#
                        Found = True
                    Else
                        With JctObj(JI).JPump
                            ' Constant-speed pumps, and variable-speed pumps in control state 4,
                            ' fix the flow at FlowJct. The sign depends on whether the pump's
                            ' first pipe is the leg's first or last pipe; a submerged pump at end
                            ' 1 keeps the positive sign.
                            If .PumpType = GlobalMod.pumptypeEnum.pumptypeConstSpeed Or _
                               (.ControlType = GlobalMod.pumpctrltypeEnum.pumpctrltypeVariableSpeed And PumpCtrlState(JI) = 4) Then
                                '050204
                                If J = 1 Then
                                    If (JctObj(JI).PipeIndex(1) = SolverLegObj(Leg).PipeIndex(1) And Not (.SubmergedPump)) Then
                                        p = CSng(-JctObj(JI).FlowJct)
                                    Else
                                        p = CSng(JctObj(JI).FlowJct)
                                    End If
                                Else
                                    If JctObj(JI).PipeIndex(1) = SolverLegObj(Leg).LastPipeIndex() Then
                                        p = CSng(JctObj(JI).FlowJct)
                                    Else
                                        p = CSng(-JctObj(JI).FlowJct)
                                    End If
                                End If
                                Found = True
                            ElseIf .PumpType = GlobalMod.pumptypeEnum.pumptypeCompressor Or _
                  (.ControlType = GlobalMod.pumpctrltypeEnum.pumpctrltypeVolFlow And PumpCtrlState(JI) = 4) Then
                                ' Compressors, and volume-flow-controlled pumps in control state
                                ' 4, convert their known volume flow to mass flow.
                                PipeFlow = CalcCompressorMassFlowForKnownVolFlow(JI)   '101304
                                ' If the computed flow is zero, 7 percent of the design or control
                                ' volume flow is used instead; for example, a design flow of 100
                                ' gives 7.
                                If PipeFlow = 0.0# Then
                                    If .PumpType = GlobalMod.pumptypeEnum.pumptypeCompressor Then
                                        p = 0.07 * .CompressorDesignFlowVol(GlobalMod.diaChangeEnum.diaSolver)
                                    Else
                                        p = 0.07 * .CompressorControlFlowVol
                                    End If
                                Else
                                    p = PipeFlow
                                End If
                                ' The sign is flipped when the junction's first pipe is the leg's
                                ' first pipe at end 1, or is not the leg's last pipe at end 2.
                                If J = 1 Then
                                    If JctObj(JI).PipeIndex(1) = SolverLegObj(Leg).PipeIndex(1) Then
                                        p = -p   '022905 removed 1*
                                    End If
                                Else
                                    If JctObj(JI).PipeIndex(1) <> SolverLegObj(Leg).LastPipeIndex() Then
                                        p = -p
                                    End If
                                End If
                                Found = True
                            End If
                        End With
                    End If
                Case GlobalMod.jcttypeEnum.jcttypeCtrlVlv
                    ' Only flow-control valves fix the flow. K-multiplier control uses the
                    ' computed mass flow, with 7 percent of the valve's solver value when that
                    ' flow is zero. Other control types use FlowJct.
                    If JctIsFCV(JI) Then
                        '020504 Changed CtrlType to JControlValve.ControlType
                        If JctObj(JI).JControlValve.ControlType = controlvalvectrltypeEnum.controlvalvectrltypeKMult Then
                            '090408
                            PipeFlow = CalcControlValveMassFlowForKnownVolFlow(JI)  '052406                
                            If PipeFlow = CSng(0.0#) Then
                                p = CSng(0.07 * JctObj(JI).JControlValve(GlobalMod.diaChangeEnum.diaSolver))       '092405
                            Else
                                p = PipeFlow
                            End If                   '052406
                            If J = 1 Then
                                If JctObj(JI).PipeIndex(1) = SolverLegObj(Leg).PipeIndex(1) Then
                                    p = -p
                                End If
                            Else
                                If JctObj(JI).PipeIndex(1) <> SolverLegObj(Leg).LastPipeIndex() Then
                                    p = -p
                                End If
                            End If
                            Found = True
                        Else    '022409
                            If J = 1 Then
                                If JctObj(JI).PipeIndex(1) = SolverLegObj(Leg).PipeIndex(1) Then
                                    p = CSng(-JctObj(JI).FlowJct)
                                Else
                                    p = CSng(JctObj(JI).FlowJct)
                                End If
                            Else
                                If JctObj(JI).PipeIndex(1) = SolverLegObj(Leg).LastPipeIndex() Then
                                    p = CSng(JctObj(JI).FlowJct)
                                Else
                                    p = CSng(-JctObj(JI).FlowJct)
                                End If
                            End If
                            Found = True
                        End If
                    End If
                Case GlobalMod.jcttypeEnum.jcttypeSpray
                    '121004 Open spray heads with no K provided should NOT be used as endpoints
                    If Not (SprayJctIsOpen(JI)) And JctObj(JI).JctEqnNumber = 0 Then
                        p = 0.0!
                        Found = True
                    End If
                Case jcttypeEnum.jcttypeReliefVlv '032109
                    Select Case JctObj(JI).JReliefValve.ValveType
                        ' Only closed into-pipe and into-tank relief valves fix zero flow;
                        ' atmosphere relief valves never fix the flow here.
                        Case ValveTypeEnum.TypeIntoPipe, ValveTypeEnum.TypeIntoTank
                            If JctObj(JI).GetJctState = jctstatusEnum.jctstatusClosed Then
                                p = 0.0!
                                Found = True
                            End If
                    End Select
                Case Else
                    ' Any other junction type fixes zero flow only when IsDeadEndType reports it
                    ' as a dead end.
                    If IsDeadEndType(JI) Then
                        p = 0.0!
                        Found = True
                    End If
            End Select
        Next J
        ' This changes the leg's type as a side effect, so calling this function can reclassify a
        ' leg that was marked as known-flow.
        If Not (Found) Then SolverLegObj(Leg).LegType = CLegObject.legtypeEnum.legtypeVariable '121312 Change to flow known path with certainty
        FindKnownFlowInLeg = p
    End Function

    ''' <summary>
    ''' True for a branch with three or more pipes or with boundary flow, and for a tank with three
    ''' or more pipes that is not a reference-pressure tank; every other type gives False.
    ''' </summary>
    Private Function IsBranchType(ByRef JctIndex As Integer) As Boolean '101509 arguments must be byref
        IsBranchType = False
        With JctObj(JctIndex)
            Select Case .JctType
                Case GlobalMod.jcttypeEnum.jcttypeBranch
                    If .NumberOfPipes >= 3 Then
                        IsBranchType = True
                    ElseIf .JBranch.IsThereBoundaryFlow Then
                        IsBranchType = True
                    End If
                Case GlobalMod.jcttypeEnum.jcttypeTank
                    If .NumberOfPipes >= 3 And Not (.JTank.IsReferencePressure) Then
                        IsBranchType = True
                    End If
            End Select
        End With
    End Function
    ''' <summary>
    ''' Returns 1 when the junction is the pipe's upstream end, 2 when it is the downstream end, and
    ''' 0 when it is neither. Pipe index 0 gives 1. Callers use the result to index per-end pipe
    ''' output and density, so 0 only comes back for a junction not attached to the pipe.
    ''' </summary>
    Public Function FindPipeEndpoint(ByRef PipeIndex As Integer, ByRef JctIndex As Integer) As Integer
        '092410 solvmod2--> solvmod
        If PipeIndex = 0 Then
            FindPipeEndpoint = 1
        Else
            With PipeObj(PipeIndex)
                If .UpstreamJctIndex = JctIndex Then
                    FindPipeEndpoint = 1
                ElseIf .DownstreamJctIndex = JctIndex Then
                    FindPipeEndpoint = 2
                Else
                    FindPipeEndpoint = 0
                End If
            End With
        End If
    End Function

End Module
