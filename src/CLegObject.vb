' Keeps one leg of a pipe network as an ordered run of pipes and the junctions between them, plus
' the pressure terms and flags read for that leg. Pipes are stored as (tag, signed index) pairs,
' and the sign records the pipe's direction within the leg. AddPipe appends pipes in call order,
' and AddJct places each junction just after its upstream pipe, so pipes should be added before
' the junctions that follow them. StartingJctMissing is cleared only when a junction lands at
' position 0, and it decides whether the first stored junction counts as the leg's start.
' FirstJctIndex and LastJctIndex feed the end-point helpers and SetCriticalPressureStatus.
Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Imports System.Math

Friend Class CLegObject

    ''' <summary>
    ''' Each entry is (pipe tag, pipe index); a negative index gives direction sign -1 in
    ''' GetPipeDirectionSign, and ReverseLeg flips every sign.
    ''' </summary>
    Private mvarPipes As New List(Of Tuple(Of Integer, Integer))
    Friend ReadOnly Property NumPipes As Integer
        Get
            Dim lNumPipes As Integer = mvarPipes.Count
            Return lNumPipes
        End Get
    End Property

    ''' <summary>
    ''' Pipe accessors are 1-based: position 1 reads list entry 0, and any position outside
    ''' 1..NumPipes yields 0 instead of raising an error.
    ''' </summary>
    Friend Default ReadOnly Property PipeTag(ByVal Index As Integer) As Integer
        Get
            Dim lReturnControl As Integer = Nothing
            If Index > 0 And Index <= NumPipes Then
                lReturnControl = mvarPipes.Item(Index - 1).Item1
            End If
            Return lReturnControl
        End Get
    End Property
    Friend ReadOnly Property PipeIndex(ByVal Index As Integer) As Integer
        Get
            Dim lReturnControl As Integer = Nothing
            If Index > 0 And Index <= NumPipes Then
                ' Drops the direction sign so the result can index PipeObj directly;
                ' PipeIndexSigned keeps it.
                lReturnControl = System.Math.Abs(mvarPipes.Item(Index - 1).Item2)
            End If
            Return lReturnControl
        End Get
    End Property

    Friend ReadOnly Property PipeIndexSigned(ByVal Index As Integer) As Integer
        Get        'BUG FIX 12,261
            Dim lReturnControl As Integer = Nothing
            If Index > 0 And Index <= NumPipes Then
                lReturnControl = mvarPipes.Item(Index - 1).Item2
            End If
            Return lReturnControl
        End Get
    End Property

    Friend ReadOnly Property NumJcts As Integer
        Get
            Dim lNumJcts As Integer = mvarJcts.Count  'BUG FIX 14,592
            Return lNumJcts
        End Get
    End Property
    ''' <summary>
    ''' Junction accessors are 0-based, unlike the pipe accessors; out-of-range positions return 0.
    ''' </summary>
    Friend ReadOnly Property JctIndex(ByVal Index As Integer) As Integer
        Get
            Dim lReturnControl As Integer = Nothing
            If Index >= 0 And Index <= NumJcts - 1 Then
                lReturnControl = mvarJcts.Item(Index).Item2
            End If
            Return lReturnControl
        End Get

    End Property
    Friend ReadOnly Property JctTag(ByVal Index As Integer) As Integer
        Get
            Dim lReturnControl As Integer = Nothing
            If Index >= 0 And Index <= NumJcts - 1 Then
                lReturnControl = mvarJcts.Item(Index).Item1
            End If
            Return lReturnControl
        End Get
    End Property
    Friend Function dPAddLeg() As Double
        ' Sums the pressure rises the leg adds on top of its junction pressures, leaving
        ' CompressorDPArray out; SetCriticalPressureStatus uses it to test the driving pressure.
        dPAddLeg = PumpDPArray + JetPumpDPArray + LegDP_Hydro + AddedTYPressureInLeg
    End Function

    ''' <summary>
    ''' Junctions as (tag, index) pairs in leg order: when the start is known, entry 0 is the start
    ''' and entry k follows pipe position k, so a full leg has NumPipes + 1 entries.
    ''' </summary>
    Private mvarJcts As New List(Of Tuple(Of Integer, Integer))

    Friend Sub AddJct(ByRef JctTag As Integer, ByRef JctIndex As Integer, ByRef UpstreamPipeIndex As Integer)
        'Input UpstreamPipeIndex>0 when the SECOND jct tag is requested (ie 2nd in the Leg.Jcts list 
        '       (0) when jct 1 is requested in the keyed in list (before leg re-wiring) 1st jct number 0 - case one point leg.
        Dim lPosToInsertJct As Integer
        ' A zero tag or index means no junction, so the call is ignored.
        If JctTag = 0 Or JctIndex = 0 Then Exit Sub
        lPosToInsertJct = -1
        ' With no pipes yet the junction can only be the leg's start, so it goes to position 0.
        If NumPipes = 0 Then    'THIS IS INITIAL ENTRY OF A JCT
            lPosToInsertJct = 0
        ElseIf UpstreamPipeIndex = 0 Then
            ' UpstreamPipeIndex 0 appends at the end of the junction list.
            lPosToInsertJct = NumJcts
        Else
            'this code path is used after the first jct entered in the KEYED in list
            lPosToInsertJct = mvarPipes.IndexOf(Tuple.Create(PipeObj(UpstreamPipeIndex).Number, UpstreamPipeIndex)) + 1

            ' The upstream pipe may be stored with a negative index, so the search is repeated for
            ' the negated pair; the +1 places the junction just after that pipe. Example: pipes
            ' [(7,3),(8,-5)] with PipeObj(5).Number = 8 and UpstreamPipeIndex 5 give position 2. A
            ' not-found result of -1 becomes 0 after the +1.
            If lPosToInsertJct = 0 Then lPosToInsertJct = mvarPipes.IndexOf(Tuple.Create(PipeObj(UpstreamPipeIndex).Number, -UpstreamPipeIndex)) + 1
            If lPosToInsertJct = 0 Then
                lPosToInsertJct = -1
            End If
        End If

        If lPosToInsertJct < 0 Then      'to increment jct_index, otherwise infinite loop
            lPosToInsertJct = NumJcts
        End If

        ' If the first junction received belongs after pipe position 1, a (0,0) placeholder fills
        ' slot 0 so it lands at index 1; StartingJctMissing stays True because the insert position
        ' is still 1.
        If lPosToInsertJct = 1 And mvarJcts.Count = 0 Then      'BUG FIX # 20,571 EPANET leg import
            mvarJcts.Insert(0, Tuple.Create(0, 0))
        ElseIf lPosToInsertJct > mvarJcts.Count Then
            lPosToInsertJct = mvarJcts.Count
        End If
        mvarJcts.Insert(lPosToInsertJct, Tuple.Create(JctTag, JctIndex))
        ' Only an insert at the front shows the leg's start junction is known.
        If lPosToInsertJct = 0 Then StartingJctMissing = False
    End Sub

    Friend Sub AddPipe(ByRef PipeTag As Integer, ByRef PipeIndex As Integer)
        'If mvarPipes is called in a For loop.  Be sure mvarPipes ints it starts at 1
        If PipeTag = 0 Or PipeIndex = 0 Then Exit Sub
        ' Pipes are appended with no duplicate check, so call order defines their position in the
        ' leg.
        mvarPipes.Add(Tuple.Create(PipeTag, PipeIndex))

    End Sub

    Friend Enum legtypeEnum
        legtypeVariable = 0
        legtypeDependent = 1
        legtypeDependentIndirect = 2
        legtypeDependentDirect = 3
        legtypeSummed = 4
        legtypeSet = 5
        legtypeSetExternal = 6
        legtypeSetInternal = 7
        legtypeClosed = 8
        'added for Jct Operator modeling
        legtypeTopping = 9
        VaporOutlet = 10
        legtypeAttachToFivePlus = 11
        legtypeCompressor = 12
        legtypeJunction = 13
        legtypeLastBranchType = 14
        legtypeMaxRegularBranch = 15
    End Enum

    Friend Enum leggroupEnum
        leggroupVariable = 0
        leggroupDependent = 1
        leggroupInflow = 2
        leggroupOutflow = 3
        leggroupClosed = 4
    End Enum

    ''' <summary>
    ''' True after ReinitializeLeg; while True, FirstJctIndex returns 0 and entry 0 is not taken as
    ''' the start junction.
    ''' </summary>
    Friend StartingJctMissing As Boolean
    Friend LegType As legtypeEnum
    Friend RLeg As Double
    Friend RLegChoke As Double
    Friend FlowLeg As Double
    Friend FlowLegUserUnits As Single
    Friend CriticalPressureStatus As Integer
    Friend PumpDPArray As Double
    Friend CompressorDPArray As Double
    Friend JetPumpDPArray As Double
    Friend LegDP_Hydro As Double
    Friend AddedTYPressureInLeg As Double
    Friend FlowGroup As leggroupEnum
    Friend IsAPumpInLeg As Boolean

    Friend ReadOnly Property FirstJctIndex As Integer
        Get
            ' With no junctions the Get ends without Return and yields 0.
            If NumJcts > 0 Then
                If Not StartingJctMissing Then                       'No "= 2" check here, as that shuts off the FirstJunction method when the 1st jct is used twice, i.e. in legs which are actually a single pipe.
                    Return mvarJcts.Item(0).Item2
                Else
                    Return 0
                End If
            End If
        End Get
    End Property

    Friend ReadOnly Property LastJctIndex As Integer
        Get
            If NumJcts > 0 Then
                ' The last entry is taken as the end junction when both ends are present (NumPipes
                ' + 1 junctions) or when there is one junction per pipe; other counts, e.g. 2
                ' pipes with 1 junction, return 0, as does an empty list.
                If Not StartingJctMissing And NumJcts = NumPipes + 1 Then
                    'Bug # 13,189
                    Return mvarJcts.Item(NumJcts - 1).Item2
                ElseIf NumJcts = NumPipes Then
                    Return mvarJcts.Item(NumJcts - 1).Item2
                Else
                    Return 0
                End If
            End If
        End Get
    End Property


    ''' <summary>
    ''' Looks up the pipe under both signs, using PipeObj's Number as the tag: +1 if stored
    ''' positive, -1 if stored negative, 0 if the pipe is not in this leg. The input's own sign is
    ''' ignored.
    ''' </summary>
    Friend ReadOnly Property GetPipeDirectionSign(ByVal InputPipeIndex As Integer) As Integer
        Get
            Dim lPipeTag As Integer
            Dim lPipeIndex As Integer
            Dim lPipeIndexSigned As Integer

            lPipeIndex = System.Math.Abs(InputPipeIndex)
            lPipeTag = PipeObj(lPipeIndex).Number

            lPipeIndexSigned = mvarPipes.IndexOf(Tuple.Create(lPipeTag, lPipeIndex))


            If lPipeIndexSigned >= 0 Then
                GetPipeDirectionSign = 1
                Exit Property
            Else

                lPipeIndexSigned = mvarPipes.IndexOf(Tuple.Create(lPipeTag, -lPipeIndex))
                If lPipeIndexSigned >= 0 Then
                    GetPipeDirectionSign = -1
                Else
                    GetPipeDirectionSign = 0
                End If
            End If
        End Get
    End Property


    Friend ReadOnly Property LastPipeIndex(Optional ByVal ReturnSignedIndex As Boolean = False) As Integer
        Get
            If NumPipes > 0 Then
                ' An empty leg returns 0 because the Get falls through without Return.
                Dim i As Integer = mvarPipes.Item(NumPipes - 1).Item2
                If ReturnSignedIndex = False Then
                    i = System.Math.Abs(i)
                End If
                Return i
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns the 1-based position of the pipe in the leg, trying the positive then the negative
    ''' stored index, or 0 if it is absent or outside 1..MaxPipeIndex.
    ''' </summary>
    Friend Function LocationInLeg(ByRef PipeIndex As Integer) As Integer
        Dim lReturnValue As Integer

        If PipeIndex > 0 And PipeIndex <= MaxPipeIndex Then
            lReturnValue = mvarPipes.IndexOf(Tuple.Create(PipeObj(PipeIndex).Number, PipeIndex)) + 1

            If lReturnValue = 0 Then
                'Look for neg index in pipeindex list----the above statement returns 0 if index is not found in the list
                lReturnValue = mvarPipes.IndexOf(Tuple.Create(PipeObj(PipeIndex).Number, (0 - PipeIndex))) + 1
            End If
            Return lReturnValue
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Returns a fraction from 0 to 1, not a percentage: the length of pipe positions
    ''' 1..PipePosition over the whole leg. Example: lengths 100 and 300 ft with PipePosition 1 give
    ''' 100/400 = 0.25; a zero total gives 0 rather than dividing by zero.
    ''' </summary>
    Friend Function PercentLengthAlongLeg(ByRef PipePosition As Integer) As Single
        Dim lTempSumLengthFeet As Single = 0
        Dim lSumTotalLengthFeet As Single = 0
        Dim i As Integer
        Dim lPipeIndex As Integer

        For i = 1 To NumPipes
            lPipeIndex = PipeIndex(i)
            If i <= PipePosition Then lTempSumLengthFeet += PipeObj(lPipeIndex).LengthTotalFeet
            lSumTotalLengthFeet += PipeObj(lPipeIndex).LengthTotalFeet
        Next

        If lSumTotalLengthFeet > 0.0 Then
            PercentLengthAlongLeg = lTempSumLengthFeet / lSumTotalLengthFeet
        Else
            PercentLengthAlongLeg = 0.0#
        End If

    End Function

    Friend Function GetOtherJctIndex(ByRef CurrentJctIndex As Integer) As Integer

        ' Any index other than the first junction, including one not in this leg, yields
        ' FirstJctIndex.
        If CurrentJctIndex = FirstJctIndex Then
            Return LastJctIndex
        Else
            Return FirstJctIndex
        End If

    End Function

    Friend Function JctIndexAtEndPoint(ByRef EndPoint As Integer) As Integer

        ' EndPoint 1 is the start; every other value selects the end.
        If EndPoint = 1 Then
            Return FirstJctIndex
        Else
            Return LastJctIndex
        End If

    End Function

    Friend Property ChokedPipesInLegLeg As Boolean
        Get
            Dim lPipeIndex As Integer
            Dim lPipeLoc As Integer
            Dim lChokedPipesFound As Boolean

            lChokedPipesFound = False
            ' Stops at the first pipe whose ChokeStatus is CHOKED_REGULAR; other choke states do
            ' not count.
            For lPipeLoc = 1 To NumPipes
                lPipeIndex = PipeIndex(lPipeLoc)
                If PipeObj(lPipeIndex).ChokeStatus = ChokeParams.CHOKED_REGULAR Then
                    lChokedPipesFound = True
                    Exit For
                End If
            Next

            Return lChokedPipesFound
        End Get
        Set(value As Boolean)
        End Set
    End Property

    Friend Sub dbgPrintObjsInLeg()

        If Not StartingJctMissing Then
        End If

        For ziLeg As Integer = 0 To NumPipes - 1


            If ziLeg <= NumJcts - 1 Then

            ElseIf StartingJctMissing And ziLeg <= NumJcts Then

            End If

        Next

    End Sub

    ''' <summary>
    ''' Empties both lists and zeroes the pressure terms, but leaves LegType, RLeg, RLegChoke,
    ''' FlowLeg, FlowGroup and ChokeStatus as they were.
    ''' </summary>
    Friend Sub ReinitializeLeg()
        mvarPipes.Clear()
        mvarJcts.Clear()
        ' Set True so FirstJctIndex returns 0 until AddJct inserts at position 0.
        StartingJctMissing = True
        PumpDPArray = 0
        CompressorDPArray = 0
        JetPumpDPArray = 0
        LegDP_Hydro = 0
        AddedTYPressureInLeg = 0
        CriticalPressureStatus = 0
        FluidIndex = 1
        FluidGroup = 0
        FluidPipeIndex = 0
    End Sub

    ''' <summary>
    ''' Flips the leg end for end: pipe order is reversed and every index sign negated, so
    ''' [(7,3),(8,-5),(9,4)] becomes [(9,-4),(8,5),(7,-3)]; the junction list is reversed the same
    ''' way.
    ''' </summary>
    Friend Sub ReverseLeg()
        Dim lTempList As New List(Of Tuple(Of Integer, Integer))
        Dim lPipeIndex As Integer
        Dim lSwapPipeVals As Tuple(Of Integer, Integer)

        'Modify Jcts array copy-----------  
        For lJctCount As Integer = 0 To NumJcts
            ' The temp list gets NumJcts + 1 slots, but only the first NumJcts are copied back.
            lTempList.Add(Tuple.Create(0, 0))
        Next

        'Swap the temp values of pipes 
        For lPipeIndex = 0 To NumPipes \ 2 - 1
            ' Swaps mirrored pairs up to the middle; with an odd count the centre pipe stays in
            ' place.
            lSwapPipeVals = mvarPipes(lPipeIndex)
            mvarPipes(lPipeIndex) = (Tuple.Create(mvarPipes.Item(NumPipes - lPipeIndex - 1).Item1, mvarPipes.Item(NumPipes - lPipeIndex - 1).Item2))
            mvarPipes(NumPipes - lPipeIndex - 1) = Tuple.Create(lSwapPipeVals.Item1, lSwapPipeVals.Item2)
        Next

        'Reverse pipes sign
        For lPipeIndex = 0 To NumPipes - 1
            mvarPipes(lPipeIndex) = Tuple.Create(mvarPipes(lPipeIndex).Item1, -mvarPipes(lPipeIndex).Item2)
        Next

        'BugFix 15,187
        If StartingJctMissing Then
            ' With one junction per pipe, exactly one end lacks a junction, and reversing moves
            ' that gap to the other end, so the flag toggles; with NumPipes + 1 junctions both
            ' ends are present and it is kept.
            If (NumJcts = NumPipes) Then StartingJctMissing = False
        ElseIf (NumJcts = NumPipes) Then
            StartingJctMissing = True
        End If


        'Swap jcts
        For lJctIndex As Integer = 0 To NumJcts - 1
            ' Junction k goes to the mirrored slot NumJcts - 1 - k of the temp list.
            lTempList.Item(NumJcts - lJctIndex - 1) = Tuple.Create(mvarJcts.Item(lJctIndex).Item1, mvarJcts.Item(lJctIndex).Item2)
        Next

        'Reset Jcts list
        For lJctIndex As Integer = 0 To NumJcts - 1
            ' Copies back in place so mvarJcts keeps its count.
            mvarJcts(lJctIndex) = Tuple.Create(lTempList(lJctIndex).Item1, lTempList(lJctIndex).Item2)
        Next

    End Sub

    Private Sub Class_Initialize_Renamed()
        ReinitializeLeg()

    End Sub
    ''' <summary>
    ''' Resets through ReinitializeLeg, so a new leg starts with empty lists, StartingJctMissing
    ''' True and FluidIndex 1.
    ''' </summary>
    Friend Sub New()
        MyBase.New()
        Class_Initialize_Renamed()

    End Sub
    'BugFix 15,130-2 show critical pressure ability.
    Friend ChokeStatus As ChokeParams
    Friend LegDoneStatus As Integer

    ''' <summary>
    ''' Builds "index(tag)" text for the pipes, then for the junctions, and writes each line only
    ''' when SendToGenDebugFile is True.
    ''' </summary>
    Friend Sub dbgPrintObjList(ByVal SendToGenDebugFile As Boolean)
        Dim s = "#Pipes =" & ToSTR(NumPipes) & ": "

        For iArrPos As Integer = 0 To (NumPipes - 1)
            'Composing a string into which the pipe indexes will be eventually inserted
            If iArrPos = 0 Then
                s = s & ToSTR(mvarPipes.Item(iArrPos).Item2) & "(" & ToSTR(mvarPipes.Item(iArrPos).Item1) & ")"
            Else
                s = s & ", " & ToSTR(mvarPipes.Item(iArrPos).Item2) & "(" & ToSTR(mvarPipes.Item(iArrPos).Item1) & ")"
            End If
        Next
        If SendToGenDebugFile Then
            WriteDebugLineToFile(s, 0, "", 1, 0, False)
        End If

        s = "#Jcts =" & ToSTR(NumJcts) & ": "


        For itArrPos As Integer = 0 To (NumJcts - 1)
            If itArrPos = 0 Then
                s = s & ToSTR(mvarJcts.Item(itArrPos).Item2) & "(" & ToSTR(mvarJcts.Item(itArrPos).Item1) & ")"
            Else
                s = s & ", " & ToSTR(mvarJcts.Item(itArrPos).Item2) & "(" & ToSTR(mvarJcts.Item(itArrPos).Item1) & ")"
            End If
        Next
        If SendToGenDebugFile Then
            WriteDebugLineToFile(s, 0, "", 1, 0, False)
        End If
    End Sub
    Friend FluidIndex As Integer
    Friend FluidGroup As Integer
    Friend FluidPipeIndex As Integer    ' Used to keep track of the pipe index that a thermosyphon flows into so we know what fluid to use.

    ''' <summary>
    ''' Sets 0 for not critical, 1 for critical, or 2 otherwise; choke states up to
    ''' BLOCKED_CHECK_VALVE always give 0.
    ''' </summary>
    Friend Sub SetCriticalPressureStatus()
        If (ChokeStatus <= GlobalMod.ChokeParams.BLOCKED_CHECK_VALVE) Then
            CriticalPressureStatus = 0     'Cannot be BOTH downstream and upstream critical, so test all cases.
            Return
        End If

        Dim lPDCrit As Double

        ' The flow sign picks the upstream junction: the first junction when FlowLeg >= 0, the
        ' last junction otherwise; the other branch mirrors this one.
        If FlowLeg >= 0.0# Then
            'Only need to test for starting jct critical (otherwise we're OK)

            If JctObj(FirstJctIndex).OutputPressureStag + dPAddLeg() - JctObj(LastJctIndex).OutputPressureStag >= 0.0# Then
                'OK, legical no flow here.

                If JctObj(LastJctIndex).JctEqnNumber = 0 Then
                    CriticalPressureStatus = 0            'Can't be critical if last jct is a pressure jct
                    Return
                End If

                With JctObj(FirstJctIndex)

                    ' Critical downstream pressure is P_up * (1 - P_up * RLeg / RLegChoke^2).
                    ' Example: P_up 100, RLeg 0.002, RLegChoke 1 give 100 * (1 - 0.2) = 80, so a
                    ' downstream pressure of 90 gives status 1 and 70 gives 2.
                    lPDCrit = .OutputPressureStag * (1.0# - .OutputPressureStag * RLeg / (RLegChoke ^ 2.0#))
                End With

                If JctObj(LastJctIndex).OutputPressureStag > lPDCrit Then
                    CriticalPressureStatus = 1
                Else
                    CriticalPressureStatus = 2               '2 is the trick case of critical but no flow (not possible)
                End If
            Else
                ' The driving pressure is negative here; status is 1 unless the upstream junction
                ' has JctEqnNumber 0.
                If JctObj(FirstJctIndex).JctEqnNumber = 0 Then
                    CriticalPressureStatus = 0
                    Return
                Else
                    CriticalPressureStatus = 1
                End If
            End If
        Else
            ' Same test with the ends swapped: the last junction is upstream and dPAddLeg is
            ' subtracted.
            If JctObj(LastJctIndex).OutputPressureStag - dPAddLeg() - JctObj(FirstJctIndex).OutputPressureStag >= 0.0# Then
                'OK, legical no flow here.

                If JctObj(FirstJctIndex).JctEqnNumber = 0 Then
                    CriticalPressureStatus = 0            'Can't be critical if starting jct is a pressure jct
                    Return
                End If

                With JctObj(LastJctIndex)
                    lPDCrit = .OutputPressureStag * (1.0# - .OutputPressureStag * RLeg / (RLegChoke ^ 2.0#))
                End With
                If JctObj(FirstJctIndex).OutputPressureStag > lPDCrit Then               'BugFix 15,130
                    CriticalPressureStatus = 1
                Else
                    CriticalPressureStatus = 2               '2 is the trick case of critical but no flow (not possible)
                End If
            Else
                If JctObj(LastJctIndex).JctEqnNumber = 0 Then
                    CriticalPressureStatus = 0
                    Return
                Else
                    CriticalPressureStatus = 1
                End If
            End If
        End If
    End Sub
End Class
