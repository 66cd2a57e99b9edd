' Records a loop as an ordered list of legs, each with the endpoint it is entered from, plus the
' loop's type and a pressure junction. AddLeg grows two parallel arrays in step, using 1-based
' positions with slot 0 left unused. The accessors and searches read only positions 1..NumLegs.
' ClearAllLegs empties the loop so it can be filled again.
Option Explicit On
Option Strict On

Imports System.Math
Friend Class CLoopObj

    Private mvarNumLegs As Integer
    Private mvarLegIndex() As Integer
    Private mvarLegStartEndpoint() As Integer
    Friend PressureJctIndex As Integer               'BUG # 15,130. Jct check

    Friend Sub AddLeg(ByRef LegIndex As Integer, ByRef StartingPoint As Integer)
        ' When EXE_Mode is set, errors inside the sub are skipped rather than raised.
        If EXE_Mode Then On Error Resume Next
        mvarNumLegs = mvarNumLegs + 1
        ' Both arrays are resized together so position N of each describes the same leg.
        ReDim Preserve mvarLegIndex(mvarNumLegs)
        ReDim Preserve mvarLegStartEndpoint(mvarNumLegs)
        mvarLegIndex(mvarNumLegs) = LegIndex
        mvarLegStartEndpoint(mvarNumLegs) = StartingPoint

    End Sub

    ''' <summary>
    ''' Returns True only when every one of CheckLegs(1..NumCheckLegs) is already in this loop; the
    ''' scan stops at the first missing leg, and NumCheckLegs 0 returns False.
    ''' </summary>
    Friend Function CheckLoop(ByRef NumCheckLegs As Integer, ByRef CheckLegs() As Integer) As Boolean
        'Checks if any of the legs in the Check array already exist in the loop.  Reset CheckLegs in calling function.
        If EXE_Mode Then On Error Resume Next
        Dim lTemp As Boolean
        Dim ziCheck As Integer
        Dim ziCurrent As Integer

        lTemp = False
        For ziCheck = 1 To NumCheckLegs
            lTemp = False
            For ziCurrent = 1 To mvarNumLegs
                If mvarLegIndex(ziCurrent) = CheckLegs(ziCheck) Then
                    lTemp = True
                    Exit For
                End If
            Next
            'BUG # 15,130
            If Not lTemp Then Exit For
        Next
        'The result is evaluated only when all the first loop conditions are cleared.
        CheckLoop = lTemp
        Exit Function

    End Function

    Friend Sub ClearAllLegs()
        mvarNumLegs = 0
        ' The arrays shrink to the unused slot 0 alone, keeping the 1-based layout.
        ReDim mvarLegIndex(mvarNumLegs)
        ReDim mvarLegStartEndpoint(mvarNumLegs)
    End Sub

    Friend Enum looptypeEnum
        looptypeNotIsolated = 0
        looptypeSetPressure = 1
        looptypeCalcPressure = 2
        looptypeNoPressure = 3
    End Enum
    Friend LoopType As looptypeEnum
    Friend Sub dbgPrintLoopInfo(Optional ByRef IncludeFullLegInfo As Boolean = False)

        If LoopType = looptypeEnum.looptypeNotIsolated Then Exit Sub
        Select Case LoopType
            Case looptypeEnum.looptypeNotIsolated
            Case looptypeEnum.looptypeSetPressure
            Case looptypeEnum.looptypeCalcPressure
            Case looptypeEnum.looptypeNoPressure
        End Select
    End Sub

    ''' <summary>
    ''' Gives the 1-based position of the first matching leg, or 0 when the leg is not in the loop.
    ''' </summary>
    Friend Function LegPositionInLoop(ByRef CheckLegIndex As Integer) As Integer
        Dim ziLeg As Integer
        LegPositionInLoop = 0
        For ziLeg = 1 To mvarNumLegs
            If CheckLegIndex = mvarLegIndex(ziLeg) Then
                LegPositionInLoop = ziLeg
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Positions outside 1..NumLegs return 0 rather than raising.
    ''' </summary>
    Friend Default ReadOnly Property LegIndex(ByVal ArrayIndex As Integer) As Integer
        Get
            Dim lReturnControl As Integer = Nothing
            If ArrayIndex > 0 And ArrayIndex <= mvarNumLegs Then
                lReturnControl = mvarLegIndex(ArrayIndex)
            End If
            Return lReturnControl
        End Get
    End Property
    Friend ReadOnly Property StartingEndpoint(ByVal ArrayIndex As Integer) As Integer
        Get
            Dim lReturnControl As Integer = Nothing
            If ArrayIndex > 0 And ArrayIndex <= mvarNumLegs Then
                lReturnControl = mvarLegStartEndpoint(ArrayIndex)
            End If
            Return lReturnControl
        End Get
    End Property
    Friend ReadOnly Property NumLegs() As Integer
        Get
            Dim lReturnControl As Integer
            lReturnControl = mvarNumLegs
            Return lReturnControl
        End Get
    End Property


End Class
