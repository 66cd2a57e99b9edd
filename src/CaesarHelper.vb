' Translates integer codes into short text labels, one function per kind of code. Each function is
' a standalone Select Case lookup with no shared state, so they can be called in any order. Any
' code outside a function's listed cases, including negatives, yields "???" rather than raising an
' error, so a caller that needs to detect an unknown code must compare against that string.
Option Explicit On

Imports System

Module CaesarHelper

    ''' <summary>
    ''' Returns "no" for 0 and "yes" for 1. Other values, such as 2 or -1, give "???", so nonzero is
    ''' not read as true.
    ''' </summary>
    Friend Function GetSeamWeldString( _
    ByVal weld As Integer) _
    As String

        Select Case weld
            Case 0
                Return "no"
            Case 1
                Return "yes"
            Case Else
                Return "???"
        End Select

    End Function

    ''' <summary>
    ''' Bend codes run from 0 to 2. For example, 1 gives "single flange" and 3 gives "???".
    ''' </summary>
    Friend Function GetBendTypeString( _
            ByVal type As Integer) _
            As String
        Select Case type
            Case 0
                Return "welded"
            Case 1
                Return "single flange"
            Case 2
                Return "double flange"
            Case Else
                Return "???"
        End Select
    End Function

    ''' <summary>
    ''' Restraint codes start at 1, not 0, so 0 returns "???" just like any value above 62.
    ''' </summary>
    Friend Function GetRestraintTypeString( _
            ByVal type As Integer) _
            As String
        Select Case type
            Case 1
                Return "ANC"
            Case 2
                Return "X"
            Case 3
                Return "Y"
            Case 4
                Return "Z"
            Case 5
                Return "RX"
            Case 6
                Return "RY"
            Case 7
                Return "RZ"
            Case 8
                Return "GUI"
            Case 9
                Return "LIM"
            Case 10
                Return "XSNB"
            Case 11
                Return "YSNB"
            Case 12
                Return "ZSNB"
            ' Codes 13 to 24 carry signed forms of the labels for 2 to 7, plus first and then
            ' minus. For example, 13 gives "+X" and 16 gives "-X".
            Case 13
                Return "+X"
            Case 14
                Return "+Y"
            Case 15
                Return "+Z"
            Case 16
                Return "-X"
            Case 17
                Return "-Y"
            Case 18
                Return "-Z"
            Case 19
                Return "+RX"
            Case 20
                Return "+RY"
            Case 21
                Return "+RZ"
            Case 22
                Return "-RX"
            Case 23
                Return "-RY"
            Case 24
                Return "-RZ"
            Case 25
                Return "+LIM"
            Case 26
                Return "-LIM"
            Case 27
                Return "XROD"
            Case 28
                Return "YROD"
            Case 29
                Return "ZROD"
            Case 30
                Return "+XROD"
            Case 31
                Return "+YROD"
            Case 32
                Return "+ZROD"
            Case 33
                Return "-XROD"
            Case 34
                Return "-YROD"
            Case 35
                Return "-ZROD"
            ' Codes 36 to 53 repeat the pattern of 2 to 7 and 13 to 24 with a "2" suffix in the
            ' same order. For example, 36 gives "X2", 42 gives "+X2" and 45 gives "-X2".
            Case 36
                Return "X2"
            Case 37
                Return "Y2"
            Case 38
                Return "Z2"
            Case 39
                Return "RX2"
            Case 40
                Return "RY2"
            Case 41
                Return "RZ2"
            Case 42
                Return "+X2"
            Case 43
                Return "+Y2"
            Case 44
                Return "+Z2"
            Case 45
                Return "-X2"
            Case 46
                Return "-Y2"
            Case 47
                Return "-Z2"
            Case 48
                Return "+RX2"
            Case 49
                Return "+RY2"
            Case 50
                Return "+RZ2"
            Case 51
                Return "-RX2"
            Case 52
                Return "-RY2"
            Case 53
                Return "-RZ2"
            ' Signed "SNB" labels (57 to 62) come after the "SPR" entries, so they are not
            ' adjacent to the unsigned ones at 10 to 12.
            Case 54
                Return "XSPR"
            Case 55
                Return "YSPR"
            Case 56
                Return "ZSPR"
            Case 57
                Return "+XSNB"
            Case 58
                Return "+YSNB"
            Case 59
                Return "+ZSNB"
            Case 60
                Return "-XSNB"
            Case 61
                Return "-YSNB"
            Case 62
                Return "-ZSNB"
                'add new restraints here
            Case Else
                ' A new restraint needs its own Case above this line; without one, its code is
                ' shown as "???".
                Return "???"
        End Select
    End Function

    ''' <summary>
    ''' "off" is an ordinary label for 2 here, so only values outside 0 to 2 give "???".
    ''' </summary>
    Friend Function GetWindLoadEntryTypeString( _
    ByVal type As Integer) As String

        Select Case type
            Case 0
                Return "wind"
            Case 1
                Return "wave"
            Case 2
                Return "off"
            Case Else
                Return "???"
        End Select


    End Function

    Friend Function GetFlangeFromToString(ByVal mode As Integer) As String
        Select Case mode
            Case 0
                Return "from"
            Case 1
                Return "to"
            Case 2
                Return "both"
            Case Else
                Return "???"
        End Select
    End Function

    ''' <summary>
    ''' Only 0 and 1 are mapped; every other integer returns "???".
    ''' </summary>
    Friend Function GetFlangeMethodString(ByVal method As Integer) As String
        Select Case method
            Case 0
                Return "PEQ"
            Case 1
                Return "ASME NC"
            Case Else
                Return "???"
        End Select
    End Function

    ''' <summary>
    ''' Method codes run from 0 to 2. For example, 2 gives "unity check", while 3 or a negative
    ''' value gives "???".
    ''' </summary>
    Friend Function GetEquipmentLimitMethodString(ByVal method As Integer) As String
        Select Case method
            Case 0
                Return "absolute"
            Case 1
                Return "SRSS"
            Case 2
                Return "unity check"
            Case Else
                Return "???"
        End Select
    End Function

End Module
