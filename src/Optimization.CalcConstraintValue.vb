' Evaluates design constraints on pipe and junction results and lists the pipe ones in a grid.
' CalcConstraintValue_Arrow maps a constraint type number to one pipe, junction or cost value for
' a single object, read in the units the limit was entered in. It then resets values at or below a
' special-output threshold, turns the value and the limit into a signed margin, and grades that
' margin against the CTMIN and CT_ACTIVE thresholds. DispPipeConstraintOutput walks the pipes in
' display order and resolves each pipe's named constraint sets through PipeConstraints. It calls
' CalcConstraintValue_Arrow once per set parameter, with normalization and padding off, and writes
' one grid row per result. Both read shared module state such as EXE_Mode, MaxPipeIndex, PipeObj
' and the result getters.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.ControlChars
Partial Module Optimization

    'OPTIMIZATION CONTROLS STATIC VARIABLES

    ''' <summary>
    ''' Computes the current value of one constraint and rates it against ConstraintInputValue. CT =
    ''' 1 marks an upper limit (the value must stay at or below the input). CT = -1 marks a lower
    ''' limit. ReturnStatus is 2, 1 or 0 from the margin tests at the end. ReturnValue is the value
    ''' in ConstraintInputUserUnits, or the margin when NormalizeValue is True.
    ''' </summary>
    Friend Sub CalcConstraintValue_Arrow(ByVal ConstraintType As Integer, ByVal ConstraintObjIndex As Integer,
                                         ByVal ConstraintInputValue As Double,
                                         ByVal ConstraintInputUserUnits As String,
                                         ByVal NormalizeValue As Boolean, ByVal UnitType As Integer,
                                         ByVal NewUnits As String, ByRef ReturnValue As Double,
                                         ByRef ReturnStatus As Integer, Optional ByVal AddPad As Boolean = True)

        'PURPOSE: Compute the current value of the input constraint and normalize if requested
        'PREVIOUSLY CALLED: sFunctionMOD/CheckForViolatedConstraints
        Dim Units As String
        ' Direction of the limit as set by the Select below. If no Case matches, it stays 0: the
        ' special-value step then leaves the value alone, and the margin falls to the Else
        ' branches. Those use the lower-limit formulas when the limit is near zero or positive,
        ' and the upper-limit formula when the limit is negative.
        Dim CT As Integer
        Dim ArrayIndex(1) As Integer
        Dim JSERI As Integer
        ' Holds the margin between value and limit. Both the status grading and the normalized
        ' return read this one value, so they always agree on its sign.
        Dim TempValue As Double
        ' Sized to the larger of the pipe and junction ranges so the same array can be indexed by
        ' ConstraintObjIndex for either kind. Only the entry at that index is read.
        Dim TempVars(Math.Max(MaxPipeIndex, MaxJctIndex)) As Double


        ' When EXE_Mode is set, an error in a getter does not stop the method. ReturnValue and
        ' TempValue keep whatever they held, and the status and normalization steps still run.
        ' Outside EXE_Mode, errors reach the caller.
        If EXE_Mode Then On Error Resume Next

        ' The getters are given this copy of the limit's units, so the value comes back on the
        ' same scale as ConstraintInputValue. The ratio margins below depend on that.
        Units = ConstraintInputUserUnits

        'Convert constraint value to current user units and populate TempVars array
        Select Case ConstraintType
            ' Each output is listed twice, once with CT = 1 and once with CT = -1. Types below 100
            ' read pipe results and 101 to 313 read junction results, so ConstraintObjIndex must
            ' be a valid index of that kind. A type with no Case leaves CT at 0 and ReturnValue as
            ' passed in. A new type therefore needs its own Case that sets both.
            Case 1
                ' The Special getter is passed the constraint type number itself, here 1. The
                ' plain GetPipeOutputVars calls further down pass an output number instead, so a
                ' type number and an output number are not interchangeable between the two
                ' getters.
                GetPipeOutputVarsSpecial(TempVars, 1, Units, ConstraintObjIndex)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = 1

            ' Same special value as type 1, but read as a lower limit because CT is -1.
            Case 2
                GetPipeOutputVarsSpecial(TempVars, 2, Units, ConstraintObjIndex)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = -1

            Case 70
                ' Every plain pipe getter call passes the same trailing arguments, False, True,
                ' -1, False, 3. Within a pair such as 70 and 71, only the CT sign differs.
                GetPipeOutputVars(TempVars, 5, Units, ConstraintObjIndex, False, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = 1

            Case 71
                GetPipeOutputVars(TempVars, 5, Units, ConstraintObjIndex, False, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = -1

            Case 72
                GetPipeOutputVars(TempVars, 6, Units, ConstraintObjIndex, False, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = 1

            Case 73
                GetPipeOutputVars(TempVars, 6, Units, ConstraintObjIndex, False, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = -1

            ' Unlike most pairs, types 3 and 4 read different outputs: 14 for the upper limit and
            ' 15 for the lower.
            Case 3
                GetPipeOutputVars(TempVars, 14, Units, ConstraintObjIndex, False, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = 1

            Case 4
                GetPipeOutputVars(TempVars, 15, Units, ConstraintObjIndex, False, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = -1

            Case 5
                GetPipeOutputVars(TempVars, 23, Units, ConstraintObjIndex, False, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = 1

            Case 6
                GetPipeOutputVars(TempVars, 23, Units, ConstraintObjIndex, False, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = -1

            Case 7
                GetPipeOutputVarsSpecial(TempVars, 7, Units, ConstraintObjIndex)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = 1

            Case 8
                GetPipeOutputVarsSpecial(TempVars, 8, Units, ConstraintObjIndex)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = -1

            ' Cases are matched by value, so their order in this list has no effect. Types 74 to
            ' 77 can sit here next to 9 and 10 without changing any result.
            Case 74
                GetPipeOutputVars(TempVars, 1, Units, ConstraintObjIndex, False, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = 1

            Case 75
                GetPipeOutputVars(TempVars, 1, Units, ConstraintObjIndex, False, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = -1

            Case 76
                GetPipeOutputVars(TempVars, 2, Units, ConstraintObjIndex, False, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = 1

            Case 77
                GetPipeOutputVars(TempVars, 2, Units, ConstraintObjIndex, False, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = -1

            Case 9
                GetPipeOutputVars(TempVars, 4, Units, ConstraintObjIndex, False, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = 1

            Case 10
                GetPipeOutputVars(TempVars, 4, Units, ConstraintObjIndex, False, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = -1

            Case 14
                GetPipeOutputVars(TempVars, 11, Units, ConstraintObjIndex, False, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                GetPipeOutputVars(TempVars, 12, Units, ConstraintObjIndex, False, True, -1, False, 3)
                ' For the upper limit the larger of outputs 11 and 12 is kept, so the limit is
                ' crossed if either one crosses it.
                If TempVars(ConstraintObjIndex) > ReturnValue Then _
                        ReturnValue = TempVars(ConstraintObjIndex)
                CT = 1

            Case 19
                GetPipeOutputVars(TempVars, 11, Units, ConstraintObjIndex, False, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                GetPipeOutputVars(TempVars, 12, Units, ConstraintObjIndex, False, True, -1, False, 3)
                ' For the lower limit the smaller of outputs 11 and 12 is kept, so the limit is
                ' crossed if either one falls below it.
                If TempVars(ConstraintObjIndex) < ReturnValue Then _
                        ReturnValue = TempVars(ConstraintObjIndex)
                CT = -1

            ' Types 15 to 18 are upper limits on outputs 11, 8, 12 and 9. Types 20 to 23 are the
            ' lower limits on the same outputs in the same order, so partners here differ by 5,
            ' not 1.
            Case 15
                GetPipeOutputVars(TempVars, 11, Units, ConstraintObjIndex, False, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = 1

            Case 16
                GetPipeOutputVars(TempVars, 8, Units, ConstraintObjIndex, False, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = 1

            Case 17
                GetPipeOutputVars(TempVars, 12, Units, ConstraintObjIndex, False, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = 1

            Case 18
                GetPipeOutputVars(TempVars, 9, Units, ConstraintObjIndex, False, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = 1

            Case 20
                GetPipeOutputVars(TempVars, 11, Units, ConstraintObjIndex, False, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = -1

            Case 21
                GetPipeOutputVars(TempVars, 8, Units, ConstraintObjIndex, False, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = -1

            Case 22
                GetPipeOutputVars(TempVars, 12, Units, ConstraintObjIndex, False, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = -1

            Case 23
                GetPipeOutputVars(TempVars, 9, Units, ConstraintObjIndex, False, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = -1

            Case 38
                GetPipeOutputVarsSpecial(TempVars, 38, Units, ConstraintObjIndex)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = 1

            Case 39
                GetPipeOutputVarsSpecial(TempVars, 39, Units, ConstraintObjIndex)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = -1

            Case 40
                GetPipeOutputVars(TempVars, 87, Units, ConstraintObjIndex, False, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = 1

            Case 41
                GetPipeOutputVars(TempVars, 87, Units, ConstraintObjIndex, False, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = -1

            Case 42
                GetPipeOutputVars(TempVars, 88, Units, ConstraintObjIndex, False, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = 1

            Case 43
                GetPipeOutputVars(TempVars, 88, Units, ConstraintObjIndex, False, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = -1

            Case 44
                GetPipeOutputVarsSpecial(TempVars, 44, Units, ConstraintObjIndex)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = 1

            Case 45
                GetPipeOutputVarsSpecial(TempVars, 45, Units, ConstraintObjIndex)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = -1

            Case 46
                GetPipeOutputVars(TempVars, 83, Units, ConstraintObjIndex, False, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = 1

            Case 47
                GetPipeOutputVars(TempVars, 83, Units, ConstraintObjIndex, False, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = -1

            Case 48
                GetPipeOutputVars(TempVars, 84, Units, ConstraintObjIndex, False, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = 1

            Case 49
                GetPipeOutputVars(TempVars, 84, Units, ConstraintObjIndex, False, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = -1

            Case 50
                GetPipeOutputVars(TempVars, 22, Units, ConstraintObjIndex, False, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = 1

            Case 51
                GetPipeOutputVars(TempVars, 22, Units, ConstraintObjIndex, False, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = -1

            Case 52
                GetPipeOutputVars(TempVars, 17, Units, ConstraintObjIndex, False, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = 1

            Case 53
                GetPipeOutputVars(TempVars, 17, Units, ConstraintObjIndex, False, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = -1

            ' Types 54 to 57 are upper limits on outputs 35, 32, 36 and 33. Types 58 to 61 are the
            ' lower limits on those outputs in the same order, so partners differ by 4.
            Case 54
                GetPipeOutputVars(TempVars, 35, Units, ConstraintObjIndex, False, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = 1

            Case 55
                GetPipeOutputVars(TempVars, 32, Units, ConstraintObjIndex, False, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = 1

            Case 56
                GetPipeOutputVars(TempVars, 36, Units, ConstraintObjIndex, False, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = 1

            Case 57
                GetPipeOutputVars(TempVars, 33, Units, ConstraintObjIndex, False, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = 1

            Case 58
                GetPipeOutputVars(TempVars, 35, Units, ConstraintObjIndex, False, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = -1

            Case 59
                GetPipeOutputVars(TempVars, 32, Units, ConstraintObjIndex, False, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = -1

            Case 60
                GetPipeOutputVars(TempVars, 36, Units, ConstraintObjIndex, False, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = -1

            Case 61
                GetPipeOutputVars(TempVars, 33, Units, ConstraintObjIndex, False, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = -1

            ' Types 62 to 65 are upper limits on outputs 42, 39, 43 and 40. Types 66 to 69 are the
            ' lower limits on the same outputs, again an offset of 4.
            Case 62
                GetPipeOutputVars(TempVars, 42, Units, ConstraintObjIndex, False, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = 1

            Case 63
                GetPipeOutputVars(TempVars, 39, Units, ConstraintObjIndex, False, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = 1

            Case 64
                GetPipeOutputVars(TempVars, 43, Units, ConstraintObjIndex, False, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = 1

            Case 65
                GetPipeOutputVars(TempVars, 40, Units, ConstraintObjIndex, False, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = 1

            Case 66
                GetPipeOutputVars(TempVars, 42, Units, ConstraintObjIndex, False, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = -1

            Case 67
                GetPipeOutputVars(TempVars, 39, Units, ConstraintObjIndex, False, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = -1

            Case 68
                GetPipeOutputVars(TempVars, 43, Units, ConstraintObjIndex, False, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = -1

            Case 69
                GetPipeOutputVars(TempVars, 40, Units, ConstraintObjIndex, False, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = -1

            ' Junction getter calls take one argument fewer than the pipe calls, with True, -1,
            ' False, 3 after the object index. Types from 101 on therefore need a junction index
            ' in ConstraintObjIndex.
            Case 101
                GetJctOutputVars(TempVars, 6, Units, ConstraintObjIndex, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = 1

            Case 102
                GetJctOutputVars(TempVars, 6, Units, ConstraintObjIndex, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = -1

            Case 103
                GetJctOutputVarsSpecial(TempVars, 103, Units, ConstraintObjIndex)
                ReturnValue = TempVars(ConstraintObjIndex)
                ' Types 103 and 104 replace a value below the GetSpecialOutputFlags(0, True)
                ' threshold with 1 / Convert_To_Decimal(Units) before the general threshold step
                ' runs. That later step then only applies if the replacement is still at or below
                ' the threshold.
                If ReturnValue < COMMON.GetSpecialOutputFlags(0, True) Then _
                        ReturnValue = 1 / CodeBase.UNITS.Convert_To_Decimal(Units)
                CT = 1

            Case 104
                GetJctOutputVarsSpecial(TempVars, 104, Units, ConstraintObjIndex)
                ReturnValue = TempVars(ConstraintObjIndex)
                If ReturnValue < COMMON.GetSpecialOutputFlags(0, True) Then _
                        ReturnValue = 1 / CodeBase.UNITS.Convert_To_Decimal(Units)
                CT = -1

            Case 108
                GetJctOutputVarsSpecial(TempVars, 108, Units, ConstraintObjIndex)
                ReturnValue = TempVars(ConstraintObjIndex)
                ' Replacing with 1.0E+30 makes the margin huge. For an upper limit of 10 it is
                ' 1.0E+30 / 10 - 1, about 1.0E+29 and positive. For the lower limit in type 109 it
                ' is about -1.0E+29.
                If ReturnValue < COMMON.GetSpecialOutputFlags(0, True) Then _
                        ReturnValue = 1.0E+30
                CT = 1

            Case 109
                GetJctOutputVarsSpecial(TempVars, 109, Units, ConstraintObjIndex)
                ReturnValue = TempVars(ConstraintObjIndex)
                If ReturnValue < COMMON.GetSpecialOutputFlags(0, True) Then _
                        ReturnValue = 1.0E+30
                CT = -1

            Case 110
                GetJctOutputVars(TempVars, 5, Units, ConstraintObjIndex, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = 1

            Case 111
                GetJctOutputVars(TempVars, 5, Units, ConstraintObjIndex, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = -1

            Case 205
                GetJctOutputVars(TempVars, 6, Units, ConstraintObjIndex, True, -1, False, 3)
                ' Output 6 is negated here. Types 308/309 check the same output unnegated, and
                ' this pair applies the same upper/lower tests to its opposite sign.
                ReturnValue = -TempVars(ConstraintObjIndex) 'negative drop, negative rise
                CT = 1

            Case 206
                GetJctOutputVars(TempVars, 6, Units, ConstraintObjIndex, True, -1, False, 3)
                ReturnValue = -TempVars(ConstraintObjIndex) 'negative drop, negative rise
                CT = -1

            ' This pair reads two different outputs: 2 for the upper limit and 1 for the lower.
            Case 210
                GetJctOutputVars(TempVars, 2, Units, ConstraintObjIndex, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = 1

            Case 211
                GetJctOutputVars(TempVars, 1, Units, ConstraintObjIndex, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = -1

            Case 212
                GetJctOutputVarsSpecial(TempVars, 212, Units, ConstraintObjIndex)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = 1

            Case 213
                ' Type 213 passes 212 to the special getter, so it tests the same value as type
                ' 212, only as a lower limit.
                GetJctOutputVarsSpecial(TempVars, 212, Units, ConstraintObjIndex)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = -1

            Case 218
                GetJctOutputVarsSpecial(TempVars, 218, Units, ConstraintObjIndex)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = 1

            Case 219
                GetJctOutputVarsSpecial(TempVars, 219, Units, ConstraintObjIndex)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = -1

            Case 220
                GetJctOutputVarsSpecial(TempVars, 220, Units, ConstraintObjIndex)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = 1

            Case 221
                GetJctOutputVarsSpecial(TempVars, 221, Units, ConstraintObjIndex)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = -1

            Case 222
                GetJctOutputVarsSpecial(TempVars, 222, Units, ConstraintObjIndex)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = 1

            Case 223
                GetJctOutputVarsSpecial(TempVars, 223, Units, ConstraintObjIndex)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = -1

            Case 224
                GetJctOutputVars(TempVars, 5, Units, ConstraintObjIndex, True, -1, False, 3)
                ' Output 5 is negated here. Types 312/313 check the same output unnegated.
                ReturnValue = -TempVars(ConstraintObjIndex) 'negative drop implies negative rise constraint
                CT = 1

            Case 225
                GetJctOutputVars(TempVars, 5, Units, ConstraintObjIndex, True, -1, False, 3)
                ReturnValue = -TempVars(ConstraintObjIndex) 'negative drop implies negative rise constraint
                CT = -1

            ' Type 302 has no lower-limit partner in this list. The next pair is 306 and 307.
            Case 302
                GetJctOutputVarsSpecial(TempVars, 302, Units, ConstraintObjIndex)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = 1

            Case 306
                GetJctOutputVarsSpecial(TempVars, 306, Units, ConstraintObjIndex)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = 1

            Case 307
                GetJctOutputVarsSpecial(TempVars, 307, Units, ConstraintObjIndex)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = -1

            Case 308
                GetJctOutputVars(TempVars, 6, Units, ConstraintObjIndex, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = 1

            Case 309
                GetJctOutputVars(TempVars, 6, Units, ConstraintObjIndex, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = -1

            Case 312
                GetJctOutputVars(TempVars, 5, Units, ConstraintObjIndex, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = 1

            Case 313
                GetJctOutputVars(TempVars, 5, Units, ConstraintObjIndex, True, -1, False, 3)
                ReturnValue = TempVars(ConstraintObjIndex)
                CT = -1

            Case 401
                ' Initial cost is converted from US dollars into the user's currency units. It
                ' exists only as an upper limit.
                ReturnValue = CalcInitalCostOnly() * CodeBase.UNITS.Convert_From_USDollars(Units)
                CT = 1

        End Select

        ' A value at or below the threshold is swapped for a multiple of the limit. For a limit of
        ' 20, an upper limit becomes 2, margin 2/20 - 1 = -0.9. A lower limit becomes 22, margin 1
        ' - 22/20 = -0.1. With CT 0 the value is left as read.
        If ReturnValue <= COMMON.GetSpecialOutputFlags(0, True) Then
            If CT = 1 Then
                ReturnValue = 0.1 * ConstraintInputValue
            ElseIf CT = -1 Then
                ReturnValue = 1.1 * ConstraintInputValue
            End If
        End If

        ' A limit near zero would make the ratio blow up, so the plain difference is used. Upper
        ' limit 0 with a value of 0.3 gives a margin of 0.3.
        If Math.Abs(ConstraintInputValue) < MinSettingForNormalization Then
            If CT = 1 Then
                TempValue = ReturnValue - ConstraintInputValue
            Else
                ' For a near-zero lower limit the difference is reversed, so positive still means
                ' the value is past the limit. A lower limit of 0 with a value of -0.2 gives 0.2.
                ' This margin is in the limit's units, not a ratio, yet it is graded by the same
                ' thresholds.
                TempValue = ConstraintInputValue - ReturnValue
            End If
        ElseIf ConstraintInputValue > 0 Then
            ' The margin is relative, and positive means the limit is crossed. Upper limit 10 with
            ' a value of 12: 12/10 - 1 = 0.2. Lower limit 10 with a value of 12: 1 - 12/10 = -0.2.
            If CT = 1 Then
                TempValue = ReturnValue / ConstraintInputValue - 1.0#
            Else
                TempValue = 1.0# - ReturnValue / ConstraintInputValue
            End If
        Else
            ' Dividing by a negative limit flips the sign of the ratio, so the two formulas trade
            ' places here. Upper limit -10 with a value of -5: 1 - (-5)/(-10) = 0.5, which is
            ' positive and shows the limit exceeded, as it does for positive limits.
            If CT = -1 Then
                TempValue = ReturnValue / ConstraintInputValue - 1.0#
            Else
                TempValue = 1.0# - ReturnValue / ConstraintInputValue
            End If
        End If

        ' The CTMIN(AddPad) test runs first, so status 2 takes precedence. Status 1 is given only
        ' when the margin passes CT_ACTIVE() but not CTMIN(AddPad). Otherwise the status is 0.
        If TempValue > CTMIN(AddPad) Then
            ReturnStatus = 2
        ElseIf TempValue > CT_ACTIVE() Then
            ReturnStatus = 1
        Else
            ReturnStatus = 0
        End If

        ' When normalizing, the margin is scaled by DOTCtrlData(15).ParamVal if that is positive.
        ' A margin of 0.2 with a ParamVal of 5 returns 1.0. A ParamVal of zero or less returns the
        ' margin unscaled.
        If NormalizeValue Then
            If OptimizationData.DOTCtrlData(15).ParamVal > 0 Then
                ReturnValue = TempValue * OptimizationData.DOTCtrlData(15).ParamVal
            Else
                ReturnValue = TempValue
            End If
        End If

    End Sub

    ''' <summary>
    ''' Fills the pipe design requirements grid: one row per pipe (in display order) and requirement
    ''' parameter, with the limit, the value from the results and whether the limit is met.
    ''' </summary>
    Friend Sub DispPipeConstraintOutput(ByRef PipeIndexFromRow() As Integer)
        ' Grid position in display order. PipeIndexFromRow maps it to the pipe's index in PipeObj,
        ' so PipeIndexFromRow needs an entry for each row from 1 to MaxPipeIndex.
        Dim Row As Integer
        Dim PipeIndex As Integer
        Dim i As Integer
        Dim ParamIndex As Integer
        Dim SetIndex As Integer
        ' Count of data rows written so far. Row 0 is the header, so after each increment NumRows
        ' is also the grid row to fill.
        Dim NumRows As Integer
        Dim ConType As Integer
        Dim ResultValue As Double
        Dim ResultStatus As Integer
        Dim StatusText As String

        ' In EXE_Mode a failing statement is passed over and filling goes on with the next
        ' statement.
        If EXE_Mode Then On Error Resume Next

        With FORMOutput.GRD_PipeConstraints
            .InitRENVEVIAGrid((FORMOutput.Name), True)
            ' Setting Rows to 1 leaves only the header row, and data rows are added one at a time
            ' below it.
            .Rows = 1
            .Cols = 6
            .TextMatrix(0, 0) = "Pipe"
            .TextMatrix(0, 1) = "Design Requirement"
            .TextMatrix(0, 2) = "Requirement"
            .TextMatrix(0, 3) = "Limit"
            .TextMatrix(0, 4) = "Value"
            .TextMatrix(0, 5) = "Status"

            NumRows = 0
            ' Walking rows, not pipe indices, makes the grid follow the display order rather than
            ' the order in PipeObj.
            For Row = 1 To MaxPipeIndex
                PipeIndex = PipeIndexFromRow(Row)
                ' A pipe with NumConstraints of 0 adds no rows.
                For i = 1 To PipeObj(PipeIndex).NumConstraints
                    ' Each constraint name on the pipe is looked up as a set. A SetIndex of 0 or
                    ' less is skipped and adds no row.
                    SetIndex = PipeConstraints.GetConstraintSetIndex(PipeObj(PipeIndex).ConstraintName(i))
                    If SetIndex > 0 Then
                        With PipeConstraints.ConstraintSet(SetIndex)
                            For ParamIndex = 1 To .NumConstraintParams
                                ' ConstraintIndex points the set's parameter at an entry in
                                ' PipeConstraints, whose ConstraintType gives the number that
                                ' CalcConstraintValue_Arrow switches on.
                                ConType = PipeConstraints.ConstraintType(.ConstraintIndex(ParamIndex))
                                ' The pipe index is passed as the object index, so only pipe types
                                ' below 100 read this pipe. NormalizeValue False makes ResultValue
                                ' the value itself rather than the margin, and AddPad False is
                                ' handed to CTMIN for the Violated test.
                                CalcConstraintValue_Arrow(ConType, PipeIndex, .ConstraintValue(ParamIndex), .ConstraintUnits(ParamIndex), False, .ConstraintIndex(ParamIndex), .ConstraintUnits(ParamIndex), ResultValue, ResultStatus, False)
                                ' Status 2 shows as Violated and 1 as Active. Status 0, or any
                                ' other number, shows as Met.
                                Select Case ResultStatus
                                    Case 2 : StatusText = "Violated"
                                    Case 1 : StatusText = "Active"
                                    Case Else : StatusText = "Met"
                                End Select
                                NumRows = NumRows + 1
                                ' Rows grows before the cells are written, so each
                                ' TextMatrix(NumRows, …) exists when it is set. The form is named
                                ' in full because the inner With now refers to the constraint set,
                                ' not the grid.
                                FORMOutput.GRD_PipeConstraints.Rows = NumRows + 1
                                FORMOutput.GRD_PipeConstraints.TextMatrix(NumRows, 0) = PipeObj(PipeIndex).NumberAndName(True, 1, False)
                                FORMOutput.GRD_PipeConstraints.TextMatrix(NumRows, 1) = .SetName
                                FORMOutput.GRD_PipeConstraints.TextMatrix(NumRows, 2) = PipeConstraints.ConstraintTypeName(.ConstraintIndex(ParamIndex))
                                ' Limit and value carry the same unit text, which matches because
                                ' the value was read in those units.
                                FORMOutput.GRD_PipeConstraints.TextMatrix(NumRows, 3) = ToSTR(.ConstraintValue(ParamIndex)) & " " & .ConstraintUnits(ParamIndex)
                                FORMOutput.GRD_PipeConstraints.TextMatrix(NumRows, 4) = FormattedNumber(ResultValue, ResultValue, ResultValue, COMPDATA.OutputData.Digits) & " " & .ConstraintUnits(ParamIndex)
                                FORMOutput.GRD_PipeConstraints.TextMatrix(NumRows, 5) = StatusText
                            Next ParamIndex
                        End With
                    End If
                Next i
            Next Row
            ' Columns are sized only after every row is in, so each width fits the longest text in
            ' that column, header included.
            For i = 0 To .Cols - 1
                .AutoSizeCol(i)
            Next i
        End With
    End Sub

End Module
