' Shared numeric and text helpers used across the program: locale-aware parsing of text into
' numbers and booleans, in-place value changers driven by a change code, polynomial evaluation,
' curve fitting and root finding, interpolation, rounding and number formatting, and small array
' searches. The curve fitters build least-squares normal-equation matrices and pass them to the
' Gauss elimination routines at the end of the module, which leave the solution in the
' right-hand-side array. FindRoot and FindRootD call the polynomial value and derivative functions
' for curve orders of three and up, and FindAnotherRoot calls FindRoot repeatedly from shifting
' start points. Many data arrays here are read from index 1 up to a count passed in, while
' polynomial constants run from index 0 (constant term) up to the curve order. Several routines
' read shared state such as the EXE_Mode switch, which turns on Resume Next error handling, and
' the OutputData settings used when formatting.
Imports System.Math
Module CommonNumbers
''' <summary>
''' Builds a checksum of a string by mapping each character through AFTtoAsc into a byte array and
''' handing that array to clsCrc.CRC32. An empty string gives a zero-length array, and -1 is passed
''' as the index argument.
''' </summary>
Function GetCRCValue(ByRef InputString_Renamed As String) As Integer
    Dim IntArray() As Byte
    Dim TempCRC As New clsCrc
    Dim CRCValue As Integer
    Dim ArraySize As Integer, I As Integer
    ArraySize = InputString_Renamed.Length
    ' The array is sized to the exact character count, so its upper bound equals ArraySize - 1.
    ReDim IntArray(ArraySize - 1)
    For I = 0 To ArraySize - 1
        IntArray(I) = AFTtoAsc(InputString_Renamed.Substring(I, 1))
    Next
    ' The second argument is the last valid index of the byte array, not its length.
    CRCValue = TempCRC.CRC32(IntArray, ArraySize - 1, 0)
    TempCRC = Nothing
    Return CRCValue
End Function
''' <summary>
''' Applies one edit, selected by ChangeCode, to ExistingString in place. ErrorFlag is reset to none
''' before anything else so that callers can test it after every call; an unsupported code leaves
''' the string untouched and sets the invalid-type flag.
''' </summary>
Sub ChangeStringValue(ByRef ChangeCode As ChangeCodeEnum, ByRef NewStringParam As String, ByRef ExistingString As String, ByRef ErrorFlag As ChangeObjErrorEnum)
    ' When EXE_Mode is on, runtime errors are skipped and execution carries on at the next
    ' statement instead of propagating to the caller.
    If [EXE_Mode] Then On Error Resume Next
    ErrorFlag = ChangeObjErrorEnum.chngerrNone
    Select Case ChangeCode
        Case ChangeCodeEnum.chngSetStringTo
            ExistingString = NewStringParam
        Case ChangeCodeEnum.chngAddString
            ExistingString = ExistingString & NewStringParam
        Case ChangeCodeEnum.chngDeleteString
            ' Removes every occurrence with a case-sensitive match, so deleting "-" from "a-b-c"
            ' gives "abc". String.Replace throws when NewStringParam is empty.
            ExistingString = ExistingString.Replace(NewStringParam, "")
        Case Else
            ErrorFlag = ChangeObjErrorEnum.chngerrChangeTypeInvalid
    End Select
End Sub
''' <summary>
''' Returns the displayed text of one worksheet cell (the Range.Text property, which follows the
''' cell's number format) rather than its raw value. Any exception from the interop call, such as an
''' invalid row or column, yields an empty string.
''' </summary>
Function GetCellTextFromWorksheet(ByRef XLSheet As Microsoft.Office.Interop.Excel.Worksheet, ByRef iRow As Integer, ByRef iCol As Integer) As String
    Dim TempStr As String
    Try
        TempStr = DirectCast(XLSheet.Cells(iRow, iCol), Microsoft.Office.Interop.Excel.Range).Text.ToString
    Catch ex As Exception
        TempStr = ""
    End Try
    Return TempStr
End Function
''' <summary>
''' Linear search of LocalArray from index 1 through NumElements for the first element equal to
''' ValueToFind. Returns that index, or -1 when there is no match; index 0 is never examined.
''' </summary>
Function GetLocInIntegerArray(ByRef LocalArray() As optobjCostTypeEnum, ByRef NumElements As Integer, ByRef ValueToFind As Integer) As Integer
    If [EXE_Mode] Then On Error Resume Next
    Dim LocalInteger As Integer
    Dim Answer As Integer = -1
    For LocalInteger = 1 To NumElements
        If LocalArray(LocalInteger) = ValueToFind Then
            Answer = LocalInteger
            Exit For
        End If
    Next LocalInteger
    Return Answer
End Function
''' <summary>
''' Uses integer division, which truncates toward zero: 7 \ 2 = 3 and 3 * 2 = 6, which is not 7, so
''' the result is False. The same test also works for negatives, because -3 \ 2 = -1 and -2 is not
''' -3.
''' </summary>
Function IsEvenNumber(ByRef vdata As Integer) As Boolean
    Dim Temp As Integer
    Temp = vdata \ 2
    If Temp * 2 = vdata Then
        Return True
    Else : Return False
    End If
End Function
''' <summary>
''' Reports whether any element in the inclusive index range is nonzero and stops at the first one
''' found. StartingIndex defaults to 1; a negative EndingIndex (the default) means scan through
''' UBound. A range whose start is past its end returns False.
''' </summary>
Function NonZeroElementsExist(ByRef LocalArray() As Single, Optional ByRef StartingIndex As Integer = 1, Optional ByRef EndingIndex As Integer = -1) As Boolean
    Dim LocalInteger, LastIndex As Integer
    Dim Answer As Boolean = False
    Dim StartIndex As Integer = StartingIndex
    If EndingIndex < 0 Then
        LastIndex = UBound(LocalArray)
    Else : LastIndex = EndingIndex
    End If
    For LocalInteger = StartIndex To LastIndex
        If Not LocalArray(LocalInteger) = 0 Then
            Answer = True
            Exit For
        End If
    Next LocalInteger
    Return Answer
End Function
''' <summary>
''' Square root that returns 0 for zero or negative input instead of NaN, so -4 gives 0. The
''' parameter is untyped and late-bound. FindRoot and FindRootD reach this function through the
''' unqualified name Sqrt, because module members take precedence over the imported System.Math.
''' </summary>
Function Sqrt(ByRef Value1) As Double
    If Value1 > 0 Then
        Return Value1 ^ 0.5
    Else : Return 0
    End If
End Function
''' <summary>
''' Typed Double counterpart of Sqrt with the same rule of 0 for nonpositive input.
''' </summary>
Function SqrtDbl(ByRef Value1 As Double) As Double
    If Value1 > 0 Then
        Return Value1 ^ 0.5
    Else : Return 0
    End If
End Function
''' <summary>
''' Edits ExistingSingle in place by set, add, or percentage increase. As with the string version,
''' ErrorFlag is cleared first and unknown codes leave the value unchanged.
''' </summary>
Sub ChangeSingleValue(ByRef ChangeCode As ChangeCodeEnum, ByRef NewSingleParam As Single, ByRef ExistingSingle As Single, ByRef ErrorFlag As ChangeObjErrorEnum)
    If [EXE_Mode] Then On Error Resume Next
    ErrorFlag = ChangeObjErrorEnum.chngerrNone
    Select Case ChangeCode
        Case ChangeCodeEnum.chngSetEqualTo
            ExistingSingle = NewSingleParam
        Case ChangeCodeEnum.chngAddValue
            ExistingSingle = ExistingSingle + NewSingleParam
        Case ChangeCodeEnum.chngAddValuePct
            ' NewSingleParam is a percent: 200 with 10 becomes 200 * 1.1 = 220, and -50 halves the
            ' value.
            ExistingSingle = ExistingSingle * (1 + NewSingleParam / 100)
        Case Else
            ErrorFlag = ChangeObjErrorEnum.chngerrChangeTypeInvalid
    End Select
End Sub
''' <summary>
''' Integer counterpart that accepts only the set and add codes; any other code, including the
''' percentage code used for singles, sets the invalid-type flag.
''' </summary>
Sub ChangeIntegerValue(ByRef ChangeCode As ChangeCodeEnum, ByRef NewIntParam As Integer, ByRef ExistingInteger As Integer, ByRef ErrorFlag As ChangeObjErrorEnum)
    If [EXE_Mode] Then On Error Resume Next
    ErrorFlag = ChangeObjErrorEnum.chngerrNone
    Select Case ChangeCode
        Case ChangeCodeEnum.chngSetIntegerTo
            ExistingInteger = NewIntParam
        Case ChangeCodeEnum.chngAddIntegerValue
            ExistingInteger = ExistingInteger + NewIntParam
        Case Else
            ErrorFlag = ChangeObjErrorEnum.chngerrChangeTypeInvalid
    End Select
End Sub
''' <summary>
''' Evaluates, at X, the quadratic through three points. When X equals one of the nodes exactly,
''' that node's Y is returned without fitting. Otherwise the points go through PolyCurveFit in
''' Single precision, so results carry Single rounding. For example, the points (0,0), (1,1), (2,4)
''' give the constants 0, 0, 1, so X = 3 returns 9.
''' </summary>
Function Interpolate_Quadratic(ByVal X As Double, ByVal X1 As Double, ByVal X2 As Double, ByVal X3 As Double, ByVal Y1 As Double, ByVal Y2 As Double, ByVal Y3 As Double) As Double
    ' The data arrays are 1-based to match PolyCurveFit, so index 0 of XData and YData stays
    ' unused.
    Dim XData(3) As Single, YData(3) As Single, Constants(2) As Single
    If X = X1 Then
        Interpolate_Quadratic = Y1
    ElseIf X = X2 Then
        Interpolate_Quadratic = Y2
    ElseIf X = X3 Then
        Interpolate_Quadratic = Y3
    Else
        XData(1) = X1 : XData(2) = X2 : XData(3) = X3
        YData(1) = Y1 : YData(2) = Y2 : YData(3) = Y3
        ' With three points and order 2, the order clamp inside PolyCurveFit sets the order to 2
        ' again, so the fit passes exactly through all three points.
        PolyCurveFit(XData, YData, 3, 2, Constants)
        ' PolyCurveFit returns constants in ascending powers: constant term, then the linear term,
        ' then the quadratic term.
        Interpolate_Quadratic = Constants(0) + Constants(1) * X + Constants(2) * X ^ 2
    End If
End Function
Function Avg_D(ByRef Var1 As Double, ByRef Var2 As Double) As Double
    Avg_D = 0.5 * (Var1 + Var2)
End Function
''' <summary>
''' Angle in radians of the point whose ordinate is Var1 and abscissa is Var2. The base angle comes
''' from Math.Atan of the ratio, and then a fixed constant is added or subtracted when Var2 is
''' negative to move the result into the right quadrant. For example, (1, -1) gives Atan(-1) =
''' -0.785398 plus 3.1415927, that is 2.3561947, and (-1, -1) gives 0.785398 - 3.1415927 =
''' -2.3561947.
''' </summary>
Function ATAN2(ByRef Var1 As Double, ByRef Var2 As Double) As Double
    Dim LocalVar As Double
    ' Both inputs zero returns 0, and Var1 alone zero starts from a base of 0. If Var2 is negative
    ' in that case, the quadrant step below still adds the constant.
    If Var1 = 0 And Var2 = 0 Then
        LocalVar = 0
    ElseIf Var1 = 0 Then
        LocalVar = 0
    ElseIf Var2 = 0 Then
        ' A zero Var2 would divide by zero in the Atan branch, so the code picks the fixed
        ' constant with the sign of Var1 instead.
        If Var1 > 0 Then LocalVar = 1.57079635 Else LocalVar = -1.57079635
    Else : LocalVar = Math.Atan(Var1 / Var2)
    End If
    If (Var1 < 0 And Var2 < 0) Then
        ATAN2 = LocalVar - 3.1415927
    ElseIf Var1 >= 0 And Var2 < 0 Then
        ATAN2 = LocalVar + 3.1415927
    Else : ATAN2 = LocalVar
    End If
End Function
Function Avg_S(ByRef Var1 As Single, ByRef Var2 As Single) As Single
    Avg_S = 0.5 * (Var1 + Var2)
End Function
''' <summary>
''' Reads a flexible boolean from text. The input is trimmed, and a null input is treated as empty.
''' Numeric text is True unless it is zero ("-1" gives True, "0.0" gives False). Non-numeric text is
''' False only when its ToUpperAFT form contains "FALSE", so words such as "No" or "off" come out
''' True. Empty text is False.
''' </summary>
Function CBoolean(ByVal InString As String) As Boolean
    If [EXE_Mode] Then On Error Resume Next
    Err.Clear()
    InString = If(String.IsNullOrEmpty(InString), "", InString.Trim)
    If IsNumeric(InString) Then
        If Val(InString) = 0 Then Return False Else Return True
    ElseIf Not String.IsNullOrEmpty(InString) Then
        If ToUpperAFT(InString).IndexOf("FALSE") >= 0 Then Return False Else Return True
    Else : Return False
    End If
End Function
''' <summary>
''' Writes "-1" for True and "0" for False; CBoolean reads both strings back to the same values.
''' </summary>
Function CBooleanWrite(ByVal MyData As Boolean) As String
    Return If(MyData, "-1", "0")
End Function
Function CEnumWrite(ByVal MyData As Integer) As String
    Return MyData.ToString
End Function
''' <summary>
''' Replaces every "." with the shared DecimalSymbol, turning point-decimal text into that
''' convention; CDecimalWrite is its inverse. For example, "1.5" becomes "1,5" when DecimalSymbol is
''' a comma.
''' </summary>
Function CDecimalRead(ByVal MyData As String) As String
    Return MyData.Replace(".", DecimalSymbol)
End Function
''' <summary>
''' Reads the separator from the current culture on every call, so a culture change is picked up at
''' once.
''' </summary>
Function GetDecimalSymbol() As String
    Return Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator
End Function
Function GetThousandSepSymbol() As String
    Return Globalization.NumberFormatInfo.CurrentInfo.NumberGroupSeparator
End Function
Function CDecimalWrite(ByVal MyData As String) As String
    Return MyData.Replace(DecimalSymbol, ".")
End Function
''' <summary>
''' Parses text to Double through a fixed pipeline: trim, optionally swap the decimal point to
''' DecimalSymbol, optionally cut the text at the first comma with GetStringBeforeComma, strip
''' thousands separators, and then convert. Text that IsNumeric accepts is converted with the
''' current culture; other text falls back to Val, which reads only a leading numeric part (for
''' example, "12abc" gives 12). Empty text gives 0.
''' </summary>
Function CDouble(ByVal InString As String, Optional ByRef SwitchDecimal As Boolean = False, Optional ByRef IgnoreStringAfterComma As Boolean = False) As Double
    If [EXE_Mode] Then On Error Resume Next
    ' The error state is cleared at the start so that an error left over from earlier code cannot
    ' zero this result at the end.
    Err.Clear()
    InString = If(String.IsNullOrEmpty(InString), "", InString.Trim)
    If SwitchDecimal Then
        InString = CDecimalRead(InString)
    End If

    If IgnoreStringAfterComma Then
        InString = GetStringBeforeComma(InString)
    End If
    InString = StripThousandSep(InString)
    If Not String.IsNullOrEmpty(InString) Then
        If IsNumeric(InString) Then
            ' This is an implicit String-to-Double conversion, which is culture-aware, unlike Val.
            CDouble = InString
        Else : CDouble = Val(InString)
        End If
    Else : CDouble = 0
    End If
    ' This check only has an effect when EXE_Mode has enabled Resume Next; otherwise a conversion
    ' failure propagates as an exception before reaching here.
    If Err.Number > 0 Then CDouble = 0
End Function
''' <summary>
''' Integer version of CDouble without the decimal-swap option. Both the implicit conversion and the
''' Val result are rounded to Integer with banker's rounding, so "2.5" gives 2 and "3.5" gives 4. A
''' value out of the Integer range raises an overflow, which becomes 0 under Resume Next.
''' </summary>
Function CInteger(ByVal InString As String, Optional ByRef IgnoreStringAfterComma As Boolean = False) As Integer
    If [EXE_Mode] Then On Error Resume Next
    Err.Clear()
    InString = If(String.IsNullOrEmpty(InString), "", InString.Trim)

    If IgnoreStringAfterComma Then
        InString = GetStringBeforeComma(InString)
    End If
    InString = StripThousandSep(InString)
    If Not String.IsNullOrEmpty(InString) Then
        If IsNumeric(InString) Then
            CInteger = InString
        Else : CInteger = Val(InString)
        End If
    Else : CInteger = 0
    End If
    If Err.Number > 0 Then CInteger = 0
End Function
''' <summary>
''' Same pipeline as CInteger, but the result is a 64-bit Long, so much larger values convert
''' without overflow.
''' </summary>
Function CLong(ByVal InString As String, Optional ByRef IgnoreStringAfterComma As Boolean = False) As Long
    If [EXE_Mode] Then On Error Resume Next
    Err.Clear()
    InString = If(String.IsNullOrEmpty(InString), "", InString.Trim)

    If IgnoreStringAfterComma Then
        InString = GetStringBeforeComma(InString)
    End If
    InString = StripThousandSep(InString)
    If Not String.IsNullOrEmpty(InString) Then
        If IsNumeric(InString) Then
            CLong = InString
        Else : CLong = Val(InString)
        End If
    Else : CLong = 0
    End If
    If Err.Number > 0 Then CLong = 0
End Function
''' <summary>
''' Single counterpart of CDouble, including the optional decimal swap; values are rounded to Single
''' precision.
''' </summary>
Function CSingle(ByVal InString As String, Optional ByRef SwitchDecimal As Boolean = False, Optional ByRef IgnoreStringAfterComma As Boolean = False) As Single
    If [EXE_Mode] Then On Error Resume Next
    Err.Clear()
    InString = If(String.IsNullOrEmpty(InString), "", InString.Trim)
    If SwitchDecimal Then
        InString = CDecimalRead(InString)
    End If
    If IgnoreStringAfterComma Then
        InString = GetStringBeforeComma(InString)
    End If
    InString = StripThousandSep(InString)
    If Not String.IsNullOrEmpty(InString) Then
        If IsNumeric(InString) Then
            CSingle = InString
        Else : CSingle = Val(InString)
        End If
    Else : CSingle = 0
    End If
    If Err.Number > 0 Then CSingle = 0
End Function
''' <summary>
''' Multiplies down from BaseValue to 2, so 5 gives 5*4*3*2 = 120 and 1 gives 1. Zero and negative
''' inputs return 0 rather than 1. Results above 12! do not fit in Integer, so those inputs raise an
''' overflow.
''' </summary>
Function Factorial(ByRef BaseValue As Integer) As Integer
    Dim LocalInteger, Answer As Integer
    If BaseValue <= 0 Then
        Factorial = 0
    Else
        Answer = BaseValue
        For LocalInteger = BaseValue - 1 To 2 Step -1
            Answer = Answer * LocalInteger
        Next LocalInteger
        Factorial = Answer
    End If
End Function
''' <summary>
''' Finds one root of the polynomial whose constants run from index 0 (constant term) up to
''' CurveOrder. The root is written to Root and a rootEnum status is returned. Orders 1 and 2 use
''' closed forms, and order 3 and above use a damped Newton iteration from XStart. The
''' OnlyPositiveRoot and OnlyNegativeRoot filters can mark a found root as unsatisfactory, and
''' MultipleUseSmallestAbs chooses between two quadratic roots. When no root is assigned, Root keeps
''' the caller's previous value.
''' </summary>
Function FindRoot(ByRef LocalConstants() As Single, ByRef CurveOrder As Integer, ByRef Root As Single, Optional ByRef XStart As Single = 0, Optional ByRef OnlyPositiveRoot As Boolean = False, Optional ByRef OnlyNegativeRoot As Boolean = False, Optional ByRef MultipleUseSmallestAbs As Boolean = True, Optional ByRef Epsilon As Single = 1.0E-05) As rootEnum
    Dim StepSize As Single
    Dim MaxIterations As Integer
    Dim CB As Single, A As Single, C As Single, Delta As Single, Delta_X As Single, FOfX As Single
    Dim I As Integer, Err_Renamed As Single
    Dim Answer1 As Double, Answer2 As Double, Xnext As Single, XLast As Single
    ' Asking for a root that is both only positive and only negative cannot be satisfied, so this
    ' combination is reported as an error at once.
    If OnlyPositiveRoot And OnlyNegativeRoot Then
        FindRoot = rootEnum.RootError : Exit Function
    End If
    Select Case CurveOrder
        Case Is = 0
            FindRoot = rootEnum.rootNone : Exit Function
        Case Is = 1
            ' A linear curve with zero slope has no root. Otherwise the root is -c0/c1, so 2x - 4
            ' gives 2.
            If LocalConstants(1) = 0 Then FindRoot = rootEnum.rootNone : Exit Function
            Root = -LocalConstants(0) / LocalConstants(1)
            If OnlyPositiveRoot And Root < 0 Then
                FindRoot = rootEnum.RootMultipleUnsatisfactory : Exit Function
            ElseIf OnlyNegativeRoot And Root > 0 Then
                FindRoot = rootEnum.RootMultipleUnsatisfactory : Exit Function
            End If : FindRoot = rootEnum.RootUnique : Exit Function
        Case Is = 2
            A = LocalConstants(2) : CB = LocalConstants(1) : C = LocalConstants(0)
            ' The discriminant decides the case: a negative value means no real root, zero means
            ' one repeated root, and a positive value means two distinct roots.
            Delta = CB ^ 2 - 4 * A * C
            If Delta < 0 Then FindRoot = rootEnum.RootImaginary : Exit Function
            If Delta = 0 Then
                If A = 0 Then 'Flat - not curved
                    Root = C : FindRoot = rootEnum.RootUnique : Exit Function
                End If
                ' Repeated root at -b/2a; for x^2 - 4x + 4 this is 2.
                Root = -CB / (2 * A)
                If OnlyPositiveRoot And Root < 0 Then
                    FindRoot = rootEnum.RootMultipleUnsatisfactory : Exit Function
                ElseIf OnlyNegativeRoot And Root > 0 Then
                    FindRoot = rootEnum.RootMultipleUnsatisfactory : Exit Function
                End If : FindRoot = rootEnum.RootUnique : Exit Function
            End If
            If A = 0 Then 'Actually a straight line
                If LocalConstants(1) = 0 Then FindRoot = rootEnum.rootNone : Exit Function
                Root = -LocalConstants(0) / LocalConstants(1)
                If OnlyPositiveRoot And Root < 0 Then
                    FindRoot = rootEnum.RootMultipleUnsatisfactory : Exit Function
                ElseIf OnlyNegativeRoot And Root > 0 Then
                    FindRoot = rootEnum.RootMultipleUnsatisfactory : Exit Function
                End If : FindRoot = rootEnum.RootUnique : Exit Function
            End If
            ' Two distinct real roots. For x^2 - x - 6 (CB = -1, A = 1, C = -6), Answer1 = (1 +
            ' 5)/2 = 3 and Answer2 = (1 - 5)/2 = -2.
            Answer1 = (-CB + Sqrt(CB ^ 2 - 4 * A * C)) / (2 * A)
            Answer2 = (-CB - Sqrt(CB ^ 2 - 4 * A * C)) / (2 * A)
            ' The two filters are equal only when neither is set, because both set returned
            ' earlier. The root is then chosen by magnitude; in the example above, the smallest
            ' magnitude picks -2.
            If OnlyNegativeRoot = OnlyPositiveRoot Then
                FindRoot = rootEnum.RootMultiple
                If MultipleUseSmallestAbs Then
                    If Abs(Answer1) <= Abs(Answer2) Then Root = Answer1 Else Root = Answer2
                Else
                    If Abs(Answer1) >= Abs(Answer2) Then Root = Answer1 Else Root = Answer2
                End If
            ElseIf OnlyPositiveRoot And Answer1 < 0 And Answer2 < 0 Then
                ' Both roots are negative but a positive root is wanted. The status says
                ' unsatisfactory, yet Root still receives the larger root.
                FindRoot = rootEnum.RootMultipleUnsatisfactory
                Root = Maximum(Answer1, Answer2)
            ElseIf OnlyNegativeRoot And Answer1 > 0 And Answer2 > 0 Then
                FindRoot = rootEnum.RootMultipleUnsatisfactory
                Root = Maximum(Answer1, Answer2)
            ElseIf OnlyPositiveRoot And Answer1 >= 0 And Answer2 >= 0 Then
                FindRoot = rootEnum.RootMultiple
                ' Both roots pass the positive filter. Minimum and Maximum choose the root, and
                ' Minimum also passes over a value at or below the special output flag.
                If MultipleUseSmallestAbs Then Root = Minimum(Answer1, Answer2) Else Root = Maximum(Answer1, Answer2)
            ElseIf OnlyNegativeRoot And Answer1 <= 0 And Answer2 <= 0 Then
                FindRoot = rootEnum.RootMultiple
                ' For two nonpositive roots, the larger one is nearer zero, so the
                ' smallest-magnitude choice uses Maximum.
                If MultipleUseSmallestAbs Then Root = Maximum(Answer1, Answer2) Else Root = Minimum(Answer1, Answer2)
            ElseIf OnlyPositiveRoot And Answer1 >= 0 Then
                ' Exactly one root passes the sign filter from here on. With x^2 - x - 6 and
                ' OnlyPositiveRoot, this branch returns 3 as unique.
                FindRoot = rootEnum.RootUnique
                Root = Answer1
            ElseIf OnlyPositiveRoot And Answer2 >= 0 Then
                FindRoot = rootEnum.RootUnique
                Root = Answer2
            ElseIf OnlyNegativeRoot And Answer1 <= 0 Then
                FindRoot = rootEnum.RootUnique
                Root = Answer1
            ElseIf OnlyNegativeRoot And Answer2 <= 0 Then
                FindRoot = rootEnum.RootUnique
                Root = Answer2
            ElseIf Answer2 >= 0 Then
                FindRoot = rootEnum.RootUnique
                Root = Answer2
            Else : WriteLog() : FindRoot = rootEnum.RootError
            End If
        Case Is >= 3

            Err_Renamed = 0.00001
            MaxIterations = 10000
            StepSize = 0.05
            I = 0
            Delta_X = 1
            Xnext = XStart
            ' Each step moves only StepSize (5%) of the full Newton correction, so convergence is
            ' linear and stable rather than fast. The stop test uses the relative step, so
            ' stopping at 1E-5 means the full Newton correction was below about 2E-4 of x. The
            ' Epsilon parameter is not read here.
            Do Until Delta_X < Err_Renamed Or I > MaxIterations
                I = I + 1
                FOfX = GetPolyValue(Xnext, LocalConstants, CurveOrder)
                A = GetPolyFirstDerivative(Xnext, LocalConstants, CurveOrder)
                XLast = Xnext
                ' A zero derivative is replaced by a tiny value to avoid dividing by zero, which
                ' produces a very large jump in the next step.
                If A = 0 Then A = 1.0E-11
                Xnext = Xnext - StepSize * FOfX / A
                ' The change is measured relative to the new x, or as an absolute change when the
                ' new x is exactly zero.
                If Xnext <> 0 Then
                    Delta_X = Abs((Xnext - XLast) / Xnext)
                Else : Delta_X = Abs(Xnext - XLast)
                End If
            Loop
            ' Exceeding 10000 iterations returns an error and leaves Root unchanged.
            If I > MaxIterations Then FindRoot = rootEnum.RootError : Exit Function
            If OnlyPositiveRoot And Xnext < 0 Then
                Root = Xnext
                FindRoot = rootEnum.RootMultipleUnsatisfactory : Exit Function
            ElseIf OnlyNegativeRoot And Xnext > 0 Then
                Root = Xnext
                FindRoot = rootEnum.RootMultipleUnsatisfactory : Exit Function
            End If
            ' An iterative result is always reported as RootMultiple, since a higher-order
            ' polynomial may have other roots besides the one reached from XStart.
            Root = Xnext : FindRoot = rootEnum.RootMultiple : Exit Function
    End Select
End Function
''' <summary>
''' Second derivative of the ascending-power polynomial, summing i*(i-1)*c(i)*x^(i-2). The sum is
''' accumulated in Double and narrowed to Single. For constants (1, 2, 3) at x = 2 the result is
''' 2*1*3 = 6.
''' </summary>
Function GetPolySecondDerivative(ByRef XVal As Single, ByRef LocalConstant() As Single, ByRef CurveOrder As Integer) As Single
    Dim I As Integer
    Dim Answer As Double
    Answer = 0
    For I = 2 To CurveOrder
        Answer = Answer + I * (I - 1) * LocalConstant(I) * XVal ^ (I - 2)
    Next I
    GetPolySecondDerivative = Answer
End Function
''' <summary>
''' Double counterpart of GetPolySecondDerivative, with no narrowing to Single.
''' </summary>
Function GetPolySecondDerivativeD(ByRef XVal As Double, ByRef LocalConstant() As Double, ByRef CurveOrder As Integer) As Double
    Dim I As Integer
    Dim Answer As Double
    Answer = 0
    For I = 2 To CurveOrder
        Answer = Answer + I * (I - 1) * LocalConstant(I) * XVal ^ (I - 2)
    Next I
    GetPolySecondDerivativeD = Answer
End Function
''' <summary>
''' First derivative, summing i*c(i)*x^(i-1) in Double and returning Single. For constants (1, 2, 3)
''' at x = 2 the result is 2 + 2*3*2 = 14. FindRoot uses this for the Newton step.
''' </summary>
Function GetPolyFirstDerivative(ByRef XVal As Single, ByRef LocalConstant() As Single, ByRef CurveOrder As Integer) As Single
    Dim I As Integer
    Dim Answer As Double
    Answer = 0
    For I = 1 To CurveOrder
        Answer = Answer + I * LocalConstant(I) * XVal ^ (I - 1)
    Next I
    GetPolyFirstDerivative = Answer
End Function
''' <summary>
''' Double counterpart of GetPolyFirstDerivative, used by FindRootD.
''' </summary>
Function GetPolyFirstDerivativeD(ByRef XVal As Double, ByRef LocalConstant() As Double, ByRef CurveOrder As Integer) As Double
    Dim I As Integer
    Dim Answer As Double
    Answer = 0
    For I = 1 To CurveOrder
        Answer = Answer + I * LocalConstant(I) * XVal ^ (I - 1)
    Next I
    GetPolyFirstDerivativeD = Answer
End Function
''' <summary>
''' Returns the first positive x at which the polynomial in PmpConst is zero, counting terms from
''' LBound. An all-zero array, or a negative constant term, returns 50 at once. A three-constant
''' curve with a nonzero leading term is solved in closed form. Any other curve goes through Newton
''' iterations restarted from growing seeds, and the function returns -1 when no acceptable root is
''' found.
''' </summary>
Function FindPumpCurveZero(ByRef PmpConst() As Single, ByRef NumConstants As Integer) As Single
    Dim XLast As Double, Epsilon As Single, C As Double, Xnext As Double, Predecessor As Double, Scale As Single
    Dim I, Idx1, Idx2, N As Integer, ConstantsExist As Boolean, Iterations As Integer
    ' N starts at 51 so that the outer loop's exit test (N <= 50) is false on entry. Predecessor =
    ' 1 against Xnext = 0 makes the first inner test |0 - 1| / 1 = 1, which is not small enough,
    ' so the inner loop runs.
    Epsilon = 0.001 : N = 51 : Xnext = 0 : Predecessor = 1 : Iterations = 0
    Idx1 = LBound(PmpConst) : Idx2 = UBound(PmpConst)
    ConstantsExist = False
    For I = Idx1 To Idx2
        If PmpConst(I) <> 0 Then ConstantsExist = True : Exit For
    Next I
    If ConstantsExist = False Then FindPumpCurveZero = 50 : Exit Function
    If PmpConst(Idx1) < 0 Then FindPumpCurveZero = 50 : Exit Function
    ' Quadratic shortcut. For 6 - x - x^2, C = 1 + 24 = 25, the roots are (1 - 5)/(-2) = 2 and (1
    ' + 5)/(-2) = -3, and 2 is returned as the only positive root.
    If NumConstants = 3 AndAlso Abs(PmpConst(Idx1 + 2)) > 0 Then
        C = PmpConst(Idx1 + 1) * PmpConst(Idx1 + 1) - 4 * PmpConst(Idx1 + 2) * PmpConst(Idx1)
        If C > 0 Then
            Xnext = (-PmpConst(Idx1 + 1) - Math.Sqrt(C)) / (2 * PmpConst(Idx1 + 2))
            XLast = (-PmpConst(Idx1 + 1) + Math.Sqrt(C)) / (2 * PmpConst(Idx1 + 2))
            If Xnext > 0 And XLast > 0 Then
                If Xnext < XLast Then FindPumpCurveZero = Xnext Else FindPumpCurveZero = XLast
            ElseIf Xnext > 0 Then
                FindPumpCurveZero = Xnext
            ElseIf XLast > 0 Then
                FindPumpCurveZero = XLast
            Else
                ' Returns -1 when neither root is positive, and also when the discriminant is zero
                ' or negative.
                FindPumpCurveZero = -1
            End If
        Else : FindPumpCurveZero = -1
        End If
        Exit Function
    End If
    ' Outer restart loop. A Newton run that converges to an acceptable positive root leaves N at
    ' or below 50 and ends the loop; a failed run forces N back to 51 with a new seed.
    Do Until Iterations > 1000 Or N <= 50
        Iterations = Iterations + 1
        N = 0
        Scale = 1
        ' The step is tested absolutely (Scale = 1) unless SolutionData.FlowType is 1; in that
        ' case each test after the first is relative to the latest x.
        Do Until Abs(Xnext - Predecessor) / Scale < Epsilon Or N > 50
            N = N + 1
            C = 0
            XLast = 0
            For I = Idx1 To Idx2
                'Evaluate the 'P(x)' function.
                C = C + PmpConst(I) * Xnext ^ I
                If I > Idx1 Then
                    'Evaluate the 'P'(x)' function.
                    XLast = XLast + (I - Idx1) * PmpConst(I) * Xnext ^ (I - Idx1 - 1)
                End If
            Next I
            Predecessor = Xnext
            ' A zero derivative is replaced by a tiny value so that the division cannot fail.
            If XLast = 0 Then XLast = 1.0E-11
            Xnext = Xnext - C / XLast
            If SolutionData.FlowType = 1 AndAlso Xnext <> 0 Then Scale = Xnext
        Loop
        ' C holds the polynomial value at the point before the last update. The run is rejected if
        ' it used up 51 steps, ended at zero or a negative x, or left a residual above 10 times
        ' Epsilon.
        If N > 50 Or Xnext <= 0 Or Abs(C) > Epsilon * 10 Then
            ' Seeds the next run at the square of the restart count (1, 4, 9, ...). N = 51 keeps
            ' the outer loop going.
            Xnext = Iterations ^ 2 : N = 51
        End If
    Loop
    If Iterations > 1000 Then FindPumpCurveZero = -1 Else FindPumpCurveZero = Xnext
End Function
''' <summary>
''' Scans InArray from index 1 to ArraySize and returns the largest and the smallest nonzero
''' magnitude. Infinite and NaN entries are skipped, and so is any entry whose signed value is at or
''' below the flag from GetSpecialOutputFlags. MaxValue starts at 0 and MinValue at 1E+30, so when
''' nothing qualifies MinValue keeps 1E+30.
''' </summary>
Sub Find_MaxMin_AbsoluteValues_In_Array(ByRef InArray() As Double, ByRef ArraySize As Object, ByRef MaxValue As Object, ByRef MinValue As Object)
    If [EXE_Mode] Then On Error Resume Next
    Dim I As Integer
    Dim MinimumFlag As Double = GetSpecialOutputFlags(0, True)
    MaxValue = 0 : MinValue = 1.0E+30
    For I = 1 To ArraySize
        If Not (Double.IsInfinity(InArray(I)) Or Double.IsNaN(InArray(I))) Then
            If InArray(I) > MinimumFlag Then
                If Math.Abs(InArray(I)) > MaxValue Then MaxValue = Math.Abs(InArray(I))
                ' Zero magnitudes never become the minimum, which keeps MinValue usable as a
                ' positive scale.
                If Math.Abs(InArray(I)) < MinValue And Math.Abs(InArray(I)) > 0 Then MinValue = Math.Abs(InArray(I))
            End If
        End If
    Next I
End Sub
''' <summary>
''' Single counterpart of the Double overload, with the same skipping rules and starting values.
''' </summary>
Sub Find_MaxMin_AbsoluteValues_In_Array(ByRef InArray() As Single, ByRef ArraySize As Object, ByRef MaxValue As Object, ByRef MinValue As Object)
    If [EXE_Mode] Then On Error Resume Next
    Dim I As Integer
    Dim MinimumFlag As Single = GetSpecialOutputFlags(0, True)
    MaxValue = 0 : MinValue = 1.0E+30
    For I = 1 To ArraySize
        If Not (Single.IsInfinity(InArray(I)) Or Single.IsNaN(InArray(I))) Then

            If InArray(I) > MinimumFlag Then
                If Math.Abs(InArray(I)) > MaxValue Then MaxValue = Math.Abs(InArray(I))
                If Math.Abs(InArray(I)) < MinValue And Math.Abs(InArray(I)) > 0 Then MinValue = Math.Abs(InArray(I))
            End If
        End If
    Next I
End Sub
''' <summary>
''' Signed maximum and minimum over indices 1 to ArraySize, with the same skipping rules. The
''' starting values of -1E+30 and 1E+30 remain unchanged when no entry qualifies.
''' </summary>
Sub Find_MaxMin_Values_In_Array(ByRef InArray() As Double, ByRef ArraySize As Object, ByRef MaxValue As Object, ByRef MinValue As Object)
    If [EXE_Mode] Then On Error Resume Next
    Dim I As Integer
    Dim MinimumFlag As Double = GetSpecialOutputFlags(0, True)
    MaxValue = -1.0E+30 : MinValue = 1.0E+30
    For I = 1 To ArraySize
        If Not (Double.IsInfinity(InArray(I)) Or Double.IsNaN(InArray(I))) Then
            If InArray(I) > MinimumFlag Then
                If InArray(I) > MaxValue Then MaxValue = InArray(I)
                If InArray(I) < MinValue Then MinValue = InArray(I)
            End If
        End If
    Next I
End Sub
''' <summary>
''' Single counterpart of the signed Double overload.
''' </summary>
Sub Find_MaxMin_Values_In_Array(ByRef InArray() As Single, ByRef ArraySize As Object, ByRef MaxValue As Object, ByRef MinValue As Object)
    If [EXE_Mode] Then On Error Resume Next
    Dim I As Integer
    Dim MinimumFlag As Single = GetSpecialOutputFlags(0, True)
    MaxValue = -1.0E+30 : MinValue = 1.0E+30
    For I = 1 To ArraySize
        If Not (Single.IsInfinity(InArray(I)) Or Single.IsNaN(InArray(I))) Then
            If InArray(I) > MinimumFlag Then
                If InArray(I) > MaxValue Then MaxValue = InArray(I)
                If InArray(I) < MinValue Then MinValue = InArray(I)
            End If
        End If
    Next I
End Sub
''' <summary>
''' Looks for a root beyond XStart in SearchDirection (positive or negative). The first phase
''' multiplies the trial start by 1.05 each pass and calls FindRoot until it returns a root past
''' LowerBound, giving up once the trial exceeds 1E+10 in magnitude. The second phase sweeps 1000
''' evenly spaced starts between XNextStart and that root, looking for a root strictly between
''' LowerBound and the first one.
''' </summary>
Function FindAnotherRoot(ByRef LocalConstants() As Single, ByRef CurveOrder As Integer, ByRef Root As Single, ByRef XStart As Single, ByRef SearchDirection As Integer) As rootEnum
    Dim TrialRoot, XNextStart, LastValueSmallestAbsvalueOfRoot, MinAbsVal As Single
    Dim RootFound As Boolean
    Dim RootFlag As rootEnum, I, NumberIntervals As Integer
    Dim LowerBound, UpperBound, Increment As Single
    Dim Epsilon_Local As Single, MaxXValue As Single
    Epsilon_Local = 0.00001
    MaxXValue = 1.0E+10
    Increment = 1.05 'Increment the lower bound to avoid doubly finding an already known root.
    ' For XStart = 2 and direction +1, LowerBound = 2.00002 and the trials run 2.1, 2.205, and so
    ' on; multiplying keeps the sign of the start. A zero XStart would stay zero when multiplied,
    ' so the search starts from plus or minus 1E-5 instead.
    If XStart <> 0 Then
        LowerBound = SearchDirection * XStart * (1 + Epsilon_Local)
        XNextStart = XStart
    Else
        LowerBound = SearchDirection * Epsilon_Local
        XNextStart = LowerBound
    End If
    RootFound = False : TrialRoot = XNextStart
    Do Until RootFound Or Math.Abs(TrialRoot) > MaxXValue
        TrialRoot = TrialRoot * Increment
        RootFlag = FindRoot(LocalConstants, CurveOrder, Root, TrialRoot, False, False, True)
        If SearchDirection > 0 Then
            ' A result is accepted when its status's enum value is at least RootMultiple and the
            ' root lies on the search side of LowerBound.
            If RootFlag >= rootEnum.RootMultiple And Root > LowerBound Then
                RootFound = True
            End If
        Else

            If RootFlag >= rootEnum.RootMultiple And Root < LowerBound Then
                RootFound = True
            End If
        End If
    Loop
    If RootFound Then
        UpperBound = Root : NumberIntervals = 1000
        For I = 1 To NumberIntervals
            TrialRoot = XNextStart + (I / (NumberIntervals) * (UpperBound - XNextStart))
            RootFlag = FindRoot(LocalConstants, CurveOrder, Root, TrialRoot, False, False, True)
            If SearchDirection > 0 Then
                ' Dividing UpperBound by (1 + 1E-5) excludes the root already found, so only a
                ' nearer root stops the sweep.
                If RootFlag >= rootEnum.RootMultiple And Root > LowerBound And Root < UpperBound / (1 + Epsilon_Local) Then
                    RootFound = True
                    Exit For
                End If
            Else
                If RootFlag >= rootEnum.RootMultiple And Root < LowerBound And Root > UpperBound / (1 + Epsilon_Local) Then
                    RootFound = True
                    Exit For
                End If
            End If
        Next I
    Else
        FindAnotherRoot = rootEnum.rootNone : Exit Function
    End If
    ' Root holds the result of the last FindRoot call in the sweep: the nearer root when the sweep
    ' stopped early, otherwise the result from the final start point, which sits at the
    ' first-phase root.
    FindAnotherRoot = rootEnum.RootMultiple
End Function
Sub SwapLongs(ByRef Item1 As Integer, ByRef Item2 As Integer)
    Dim TempLong As Integer
    TempLong = Item1 : Item1 = Item2 : Item2 = TempLong
End Sub
''' <summary>
''' Evaluates the polynomial as the sum of c(i)*x^i for i from 0 to CurveOrder, accumulated in
''' Double and narrowed to Single. Since 0^0 is 1, the constant term is included at x = 0. For
''' constants (1, 2, 3) at x = 2 the result is 1 + 4 + 12 = 17.
''' </summary>
Function GetPolyValue(ByRef XVal As Single, ByRef LocalConstant() As Single, ByRef CurveOrder As Integer) As Single
    Dim I As Integer
    Dim Answer As Double
    Answer = 0
    For I = 0 To CurveOrder
        Answer = Answer + LocalConstant(I) * XVal ^ I
    Next I
    GetPolyValue = Answer
End Function
''' <summary>
''' Double counterpart of GetPolyValue, used by FindRootD.
''' </summary>
Function GetPolyValueD(ByRef XVal As Double, ByRef LocalConstant() As Double, ByRef CurveOrder As Integer) As Double
    Dim I As Integer
    Dim Answer As Double
    Answer = 0
    For I = 0 To CurveOrder
        Answer = Answer + LocalConstant(I) * XVal ^ I
    Next I
    GetPolyValueD = Answer
End Function
''' <summary>
''' Returns bit BitPos (1-based) of DecCode as 0 or 1 by subtracting two floored divisions. For 13
''' (binary 1101) at position 3, Int(13/4) - 2*Int(13/8) = 3 - 2 = 1; at position 2, 6 - 2*3 = 0.
''' </summary>
Function GetBit(ByRef BitPos As Integer, ByRef DecCode As Integer) As Integer
    GetBit = Int(DecCode / (2 ^ (BitPos - 1))) - 2 * Int(DecCode / (2 ^ BitPos))
End Function
''' <summary>
''' Straight-line interpolation through (X1,Y1) and (X2,Y2), which also extrapolates outside that
''' interval. Equal X values return Y1 rather than dividing by zero. For example, X = 3 between
''' (2,10) and (4,20) gives 15.
''' </summary>
Function Interpolate_Y(ByVal X As Single, ByVal X1 As Single, ByVal X2 As Single, ByVal Y1 As Single, ByVal Y2 As Single) As Single
    If X2 <> X1 Then
        Interpolate_Y = Y1 + ((X - X1) * (Y2 - Y1)) / (X2 - X1)
    Else : Interpolate_Y = Y1
    End If
End Function
''' <summary>
''' Bilinear interpolation: Y1 is the value at (X1,Z1), Y3 at (X2,Z1), Y2 at (X1,Z2) and Y4 at
''' (X2,Z2). The code interpolates along X at Z1 and at Z2, and then interpolates those two results
''' along Z.
''' </summary>
Function InterpolateY_2D(ByVal X As Single, ByVal Z As Single, ByVal X1 As Single, ByVal X2 As Single, ByVal Z1 As Single, ByVal Z2 As Single, ByVal Y1 As Single, ByVal Y2 As Single, ByVal Y3 As Single, ByVal Y4 As Single) As Single
    Dim X_Z1, X_Z2 As Single
    X_Z1 = Interpolate_Y(X, X1, X2, Y1, Y3)
    X_Z2 = Interpolate_Y(X, X1, X2, Y2, Y4)
    InterpolateY_2D = Interpolate_Y(Z, Z1, Z2, X_Z1, X_Z2)
End Function
''' <summary>
''' Divides the natural logarithm by a fixed constant. Math.Log gives -Infinity for zero and NaN for
''' negative input, and those pass through to the Single result.
''' </summary>
Function log10(ByRef X As Single) As Single
    log10 = (Math.Log(X) / 2.302585)
End Function
''' <summary>
''' Late-bound maximum; ties return Item1.
''' </summary>
Function Maximum(ByVal Item1, ByVal Item2)
    If Item2 > Item1 Then
        Maximum = Item2
    Else : Maximum = Item1
    End If
End Function
Function MaxDouble(ByVal Item1 As Double, ByVal Item2 As Double) As Double
    If Item2 > Item1 Then
        MaxDouble = Item2
    Else : MaxDouble = Item1
    End If
End Function
''' <summary>
''' Minimum that ignores any argument at or below the value from GetSpecialOutputFlags, returning
''' the other argument instead. When Item1 is flagged, Item2 is returned even if it is flagged too.
''' </summary>
Function Minimum(ByVal Item1, ByVal Item2)
    If Item1 <= (GetSpecialOutputFlags(0, False)) Then
        Minimum = Item2
    ElseIf Item2 <= (GetSpecialOutputFlags(0, False)) Then
        Minimum = Item1
    ElseIf Item2 < Item1 Then
        Minimum = Item2
    Else : Minimum = Item1
    End If
End Function
Function MinDouble(ByVal Item1 As Double, ByVal Item2 As Double) As Double
    If Item2 < Item1 Then
        MinDouble = Item2
    Else : MinDouble = Item1
    End If
End Function
''' <summary>
''' Sets bit BitPos of DecCode to Value by subtracting the old bit's weight and adding Value times
''' that weight; Value is meant to be 0 or 1. Clearing bit 3 of 13 gives 13 - 4 = 9.
''' </summary>
Sub PutBit(ByRef Value As Integer, ByRef BitPos As Integer, ByRef DecCode As Integer)
    Dim OldValue As Integer
    OldValue = GetBit(BitPos, DecCode)
    DecCode = DecCode - (OldValue * (2 ^ (BitPos - 1)))
    DecCode = DecCode + (Value * (2 ^ (BitPos - 1)))
End Sub
''' <summary>
''' Integer result taken straight from NearInteger with the same rounding flag.
''' </summary>
Function NearLong(ByVal Var1 As Object, Optional ByRef Round As Boolean = True) As Integer
    NearLong = NearInteger(Var1, Round)
End Function
''' <summary>
''' Late-bound version of Interpolate_Y; the result type follows the runtime types of the operands.
''' </summary>
Function Interpolate_Y_Variant(ByVal X, ByVal X1, ByVal X2, ByVal Y1, ByVal Y2)
    If X2 <> X1 Then
        Interpolate_Y_Variant = Y1 + ((X - X1) * (Y2 - Y1)) / (X2 - X1)
    Else : Interpolate_Y_Variant = Y1
    End If
End Function
''' <summary>
''' Returns the minimum or maximum of ItemsInSet over indices 1 to NumItemsInSet and writes that
''' item's index to MaxMinItem. Strict comparisons keep the earliest item on ties. A count of 0
''' returns 0 with MaxMinItem = 0, and an unrecognised flag returns the first item with index 1.
''' </summary>
Function MaxMinSet(ByRef NumItemsInSet As Object, ByRef ItemsInSet As Object, ByRef maxMinFlag As MaxMinEnum, Optional ByRef MaxMinItem As Object = Nothing)
    Dim I As Integer
    Dim Answer
    MaxMinItem = 0


    If NumItemsInSet = 0 Then MaxMinSet = 0 : Exit Function
    Answer = ItemsInSet(1) : MaxMinItem = 1
    Select Case maxMinFlag
        Case MaxMinEnum.MinFlag
            For I = 2 To NumItemsInSet
                If ItemsInSet(I) < Answer Then Answer = ItemsInSet(I) : MaxMinItem = I
            Next I
        Case MaxMinEnum.MaxFlag
            For I = 2 To NumItemsInSet
                If ItemsInSet(I) > Answer Then Answer = ItemsInSet(I) : MaxMinItem = I
            Next I
    End Select
    MaxMinSet = Answer
End Function
Sub FindMaxMinLimitInArrayD(ByRef ArrayVals() As Double, ByVal NumVals As Integer, ByVal StartIndex As Integer, ByVal MaxMinFlag As MaxMinEnum, ByRef ReturnVal As Double, ByRef ReturnIndex As Integer, ByVal TimeUse As Integer, ByRef ReturnTimeString As String, Optional ByRef CheckLimit As Boolean = False, Optional ByRef LimitValue As Double = 0)
    'ReturnVal... TimeUse flag is either 1 or 2 depending on desired return time
    'Finds max or min of array between index starting at StartIndex and Number of values in ArrayVals
    'CheckLimit determines if we're looking for a value that exceeds passed limit or max/min in given range
    If NumVals <= 0 Then Exit Sub
    Dim I As Integer
    ' ArrayVals(1) must exist even though, for the two known flags, the value read here is
    ' replaced at once by a sentinel.
    Dim CurrVal As Double = ArrayVals(1)
    ReturnIndex = -1
    Dim RangeFoundFlag As Boolean = False
    Select Case MaxMinFlag
        Case MaxMinEnum.MaxFlag
            ' The sentinels of minus or plus 9E+29 let any real value win the first comparison. If
            ' no element qualifies, ReturnVal gets the sentinel and ReturnIndex stays -1.
            CurrVal = -9.0E+29
        Case MaxMinEnum.MinFlag
            CurrVal = 9.0E+29
    End Select
    For I = StartIndex To NumVals
        If CheckLimit Then
            Select Case MaxMinFlag
                Case MaxMinEnum.MaxFlag
                    If ArrayVals(I) > LimitValue Then
                        CurrVal = ArrayVals(I)
                        ReturnIndex = I
                        RangeFoundFlag = True
                        Exit For 'Only want to look for first max or min before limit is reached
                    End If
                Case MaxMinEnum.MinFlag
                    If ArrayVals(I) < LimitValue Then
                        CurrVal = ArrayVals(I)
                        ReturnIndex = I
                        RangeFoundFlag = True
                        Exit For
                    End If
            End Select
        Else
            Select Case MaxMinFlag
                Case MaxMinEnum.MaxFlag
                    If ArrayVals(I) > CurrVal Then
                        CurrVal = ArrayVals(I)
                        ReturnIndex = I
                    End If
                Case MaxMinEnum.MinFlag
                    If ArrayVals(I) < CurrVal Then
                        CurrVal = ArrayVals(I)
                        ReturnIndex = I
                    End If
            End Select
        End If
    Next I
    ReturnVal = CurrVal
    ' The time text is looked up only when an element was found; otherwise ReturnTimeString is
    ' left as the caller passed it. Both TimeUse values currently make the same call.
    If ReturnIndex >= 0 Then
        Select Case TimeUse
            Case 1
                ReturnTimeString = FORMOutput.CurrentTimeText(ReturnIndex, False)
            Case 2
                ReturnTimeString = FORMOutput.CurrentTimeText(ReturnIndex, False)
        End Select
    End If
End Sub
''' <summary>
''' Remainder after removing whole multiples of Param2, using Int (which floors), so the result
''' takes the sign of Param2. For example, (7, 3) gives (2.333 - 2) * 3 = 1, and (-7, 3) gives
''' (-2.333 + 3) * 3 = 2.
''' </summary>
Function Remainder(ByRef Param1, ByRef Param2) As Double
    Dim NumIntervals As Integer
    Dim OldRemainder As Double
    Dim NewRemainder As Double
    OldRemainder = Param1 / Param2
    NumIntervals = Int(OldRemainder)

    NewRemainder = (OldRemainder - NumIntervals) * Param2
    Remainder = NewRemainder
End Function
''' <summary>
''' Least-squares fit of 1-based XData and YData to NumberOfConstants terms. The normal equations
''' are built from basis values DeltaX and solved by GaussElimStandard, and the solution is copied
''' to the 0-based Constants_Renamed array. Only curvetype 1 fills the basis (the powers x^0 to
''' x^(n-1)); for the other listed types the basis stays zero.
''' </summary>
Sub MultiCurveFit(ByRef XData() As Single, ByRef YData() As Single, ByRef ArraySize As Integer, ByRef curvetype As Integer, ByRef NumberOfConstants As Integer, ByRef Constants_Renamed() As Single)
    If [EXE_Mode] Then On Error Resume Next
    Dim IIndex, XIndex, DeltaXIndex, BIndex As Integer
    'Note - this subroutine fits 2 XY data to a line of format y= (0 or 1 to CurveOrder + 1) constants
    Dim DeltaX() As Double
    'This array holds the constants of the polynomial that is generally Constants() * the DeltaXs
    ReDim DeltaX(NumberOfConstants)
    'These are the values that are being multiplied by the constants.
    Dim PolynomialC() As Double
    ReDim PolynomialC(NumberOfConstants)
    'This is the constant for each DeltaX value
    Dim LocalMatrix As Double(,), Big_B() As Double
    'LocalMatrix is the matrix for 2 dimensional gauss elimination. Big_B is to hold the
    'calculated Resultants. These Resultants would be as below for a quadractic curve
    'fit: 1st Resultant = Val 1 + Val 2 + Val 3, 2nd Resultant = Sum(X * Y) over all the
    'points,3rd Resultant = Sum(X ^ 2 * Y) over all the points
    ReDim Big_B(NumberOfConstants)
    ReDim LocalMatrix(NumberOfConstants, NumberOfConstants)
    'These loops create the resultants and constants for the polynomial data
    For IIndex = 1 To ArraySize
        For DeltaXIndex = 1 To NumberOfConstants
            Select Case curvetype
                Case -2
                Case -1
                Case 0
                Case 1
                    ' For curvetype 1 and three constants, a point at x = 2 contributes the basis
                    ' 1, 2, 4.
                    DeltaX(DeltaXIndex) = XData(IIndex) ^ (DeltaXIndex - 1)
            End Select
        Next DeltaXIndex
        For XIndex = 1 To NumberOfConstants
            For BIndex = XIndex To NumberOfConstants
                ' Only the upper triangle (column at or after row) is summed, because the normal
                ' matrix is symmetric; the loop after this one mirrors it into the lower triangle.
                LocalMatrix(XIndex, BIndex) = LocalMatrix(XIndex, BIndex) + DeltaX(XIndex) * DeltaX(BIndex)
            Next BIndex
            Big_B(XIndex) = Big_B(XIndex) + DeltaX(XIndex) * YData(IIndex)
        Next XIndex
    Next IIndex
    For XIndex = 2 To NumberOfConstants
        For BIndex = 1 To XIndex - 1
            LocalMatrix(XIndex, BIndex) = LocalMatrix(BIndex, XIndex)
        Next BIndex
    Next XIndex
    ' GaussElimStandard overwrites LocalMatrix and leaves the coefficients in Big_B(1..N).
    GaussElimStandard(LocalMatrix, Big_B, NumberOfConstants)
    For XIndex = 1 To NumberOfConstants
        Constants_Renamed(XIndex - 1) = Big_B(XIndex)
    Next XIndex
End Sub
''' <summary>
''' Returns the signed number of days from today to the given date. The count is whole years times
''' 365, plus leap-day adjustments, plus the lengths of the months between the two months, plus the
''' difference in day of month. A year is treated as a leap year whenever it divides by 4. For March
''' 1 to April 1 of the same year, the month loop adds 31 and the day difference adds 0.
''' </summary>
Function NumDaysTo(ByRef CheckYear As Integer, ByRef CheckMonth As Integer, ByRef CheckDay As Integer) As Integer
    If [EXE_Mode] Then On Error Resume Next
    Dim CurrentYear As Integer, CurrentMonth As Integer, CurrentDay As Integer
    Dim IYear As Integer, IMonth As Integer, ILeapYear As Integer, Answer As Integer, LeapYearDays As Integer
    Dim LoopDirection As Integer, MonthCheckDirection As Integer
    CurrentYear = Now.Year
    CurrentMonth = Now.Month
    CurrentDay = Now.Day
    Answer = 0
    LeapYearDays = 0
    ILeapYear = 0
    ' The year and month directions are chosen independently, so a later year with an earlier
    ' month counts whole years forward and months backward.
    If CurrentYear <= CheckYear Then LoopDirection = 1 Else LoopDirection = -1
    If CurrentMonth <= CheckMonth Then MonthCheckDirection = 1 Else MonthCheckDirection = -1
    For IYear = CurrentYear To CheckYear Step LoopDirection
        If IYear <> CurrentYear Then ILeapYear = ILeapYear + 1
        If (IYear Mod 4) = 0 Then 'Checks Leap year
            If IYear = CurrentYear And IYear = CheckYear Then 'Start date year is same as end date year
                If CurrentMonth <= 2 And CheckMonth > 2 And MonthCheckDirection = 1 Then LeapYearDays = 1
                If CurrentMonth > 2 And CheckMonth <= 2 And MonthCheckDirection = -1 Then LeapYearDays = -1
            Else
                If IYear = CurrentYear And LoopDirection = 1 Then
                    If CurrentMonth = 1 Or CurrentMonth = 2 Then LeapYearDays = LeapYearDays + 1
                ElseIf IYear = CurrentYear And LoopDirection = -1 Then
                    If CurrentMonth <> 1 And CurrentMonth <> 2 Then LeapYearDays = LeapYearDays + 1
                End If
                If IYear = CheckYear And LoopDirection = 1 Then
                    If CheckMonth > 2 Then LeapYearDays = LeapYearDays + 1
                ElseIf IYear = CheckYear And LoopDirection = -1 Then
                    If CheckMonth <= 2 Then LeapYearDays = LeapYearDays + 1
                End If
            End If
            If IYear <> CurrentYear And IYear <> CheckYear Then LeapYearDays = LeapYearDays + 1
        End If
    Next IYear
    ' ILeapYear counts the years stepped past the current year, whether or not they are leap
    ' years; each is worth 365 days.
    Answer = (365 * ILeapYear + LeapYearDays) * LoopDirection
    For IMonth = CurrentMonth To CheckMonth Step MonthCheckDirection
        ' Counts each month from the start month up to but not including the end month going
        ' forward, or from after the current month down to the check month going backward.
        If (IMonth <> CheckMonth And MonthCheckDirection = 1) Or (IMonth <> CurrentMonth And MonthCheckDirection = -1) Then
            Select Case IMonth
                Case 1, 3, 5, 7, 8, 10, 12
                    Answer = Answer + 31 * MonthCheckDirection
                Case 4, 6, 9, 11
                    Answer = Answer + 30 * MonthCheckDirection
                Case 2
                    Answer = Answer + 28 * MonthCheckDirection
            End Select
        End If
    Next IMonth
    Answer = Answer + (CheckDay - CurrentDay)
    NumDaysTo = Answer
End Function
''' <summary>
''' Rounds to NumSigFigs significant figures. UpFlag 1 rounds the magnitude up, -1 truncates it, and
''' any other value rounds half up on the next digit. Zero, non-numeric, infinite and NaN inputs
''' return 0, and negatives are rounded by magnitude before the sign is restored. For 1234 with two
''' figures, PowerofTen = 1000 and AnswerLocal = 12.34; UpFlag 1 gives 13*1000/10 = 1300, while the
''' default gives 1200 because the digit 3 is below 5.
''' </summary>
Function RoundNumber(ByVal Number As Object, ByVal UpFlag As Integer, Optional ByRef NumSigFigs As Integer = 1)
    Dim PowerofTen As Double, AnswerLocal As Double, Temp As Double
    Dim SignFlag As Boolean
    If Not IsNumeric(Number) Then
        RoundNumber = 0
    ElseIf Number = 0 Then
        RoundNumber = 0
    ElseIf Double.IsInfinity(Number) Then
        RoundNumber = 0
    ElseIf Double.IsNaN(Number) Then
        RoundNumber = 0
    Else
        If Number <= 0 Then
            SignFlag = True
            Number = Abs(Number)
        End If
        ' This is the power of ten at or below the magnitude, found from the base-10 logarithm, so
        ' 1234 gives 1000.
        PowerofTen = 10 ^ Int(Math.Log(Number) / Math.Log(10))
        Temp = 10 ^ (NumSigFigs - 1)
        AnswerLocal = (Number / PowerofTen) * Temp
        If UpFlag = 1 Then
            If Fix(AnswerLocal) - AnswerLocal = 0 Then
                AnswerLocal = Fix(AnswerLocal) * PowerofTen
            Else : AnswerLocal = (Fix(AnswerLocal + 1)) * PowerofTen
            End If
        ElseIf UpFlag = -1 Then
            AnswerLocal = Fix(AnswerLocal) * PowerofTen
        ElseIf Fix(AnswerLocal * 10) - Fix(AnswerLocal) * 10 < 5 Then
            AnswerLocal = Fix(AnswerLocal) * PowerofTen
        Else : AnswerLocal = (Fix(AnswerLocal + 1)) * PowerofTen
        End If
        If SignFlag Then RoundNumber = -AnswerLocal / Temp Else RoundNumber = AnswerLocal / Temp
    End If
End Function
''' <summary>
''' Removes duplicate values in place over indices 1 to NumLongArray, keeping the first occurrence
''' of each value in the original order. The scan runs from the end, and each element equal to an
''' earlier one is removed by shifting the later elements down and shrinking the array. For (5, 3,
''' 5, 3) the result is (5, 3) with a count of 2.
''' </summary>
Sub RemDupsInLongArray(ByRef LongArray() As Integer, ByRef NumLongArray As Integer)
    Dim MainLong As Integer
    Dim IIndex As Integer, JIndex As Integer, KIndex As Integer
    For IIndex = NumLongArray To 1 Step -1
        MainLong = LongArray(IIndex)
        For JIndex = 1 To IIndex - 1
            If MainLong = LongArray(JIndex) Then
                For KIndex = IIndex + 1 To NumLongArray
                    LongArray(KIndex - 1) = LongArray(KIndex)
                Next KIndex
                NumLongArray = NumLongArray - 1
                ' ReDim Preserve resizes the array to an upper bound of NumLongArray, dropping the
                ' slot freed by the shift.
                ReDim Preserve LongArray(NumLongArray)
                Exit For
            End If
        Next JIndex
    Next IIndex
End Sub
Sub SwapBoolean(ByRef Item1 As Boolean, ByRef Item2 As Boolean)
    Dim TempSingle As Boolean
    TempSingle = Item1 : Item1 = Item2 : Item2 = TempSingle
End Sub
Sub SwapDouble(ByRef Item1 As Double, ByRef Item2 As Double)
    Dim TempSingle As Double
    TempSingle = Item1 : Item1 = Item2 : Item2 = TempSingle
End Sub
Sub SwapIntegers(ByRef Item1 As Integer, ByRef Item2 As Integer)
    Dim TempInteger As Integer
    TempInteger = Item1 : Item1 = Item2 : Item2 = TempInteger
End Sub
Sub SwapSingle(ByRef Item1 As Single, ByRef Item2 As Single)
    Dim TempSingle As Single
    TempSingle = Item1 : Item1 = Item2 : Item2 = TempSingle
End Sub
Sub SwapSingle(ByRef Item1 As System.Drawing.PointF, ByRef Item2 As System.Drawing.PointF)
    Dim TempSingle As System.Drawing.PointF
    TempSingle = Item1 : Item1 = Item2 : Item2 = TempSingle
End Sub
''' <summary>
''' Least-squares polynomial fit of 1-based XData and YData. Matrix entry (i, j) sums x^(i+j-2) and
''' B(i) sums y*x^(i-1). The system is solved by GaussElimStandard, and the constants come back in
''' ascending powers from index 0. For the points (1,1), (2,3), (3,5) at order 1 the constants are
''' -1 and 2.
''' </summary>
Sub PolyCurveFit(ByRef XData() As Single, ByRef YData() As Single, ByRef ArraySize As Integer, ByRef CurveOrder As Integer, ByRef Constants_Renamed() As Single)
    If [EXE_Mode] Then On Error Resume Next
    '         X^CurveOrder Col1,Col2, Col...ColCurveOrder
    '         X^(CurveOrder-1)
    '         .
    '         .
    '         .
    '         X^0
    ' This subroutine fits XY data with an upper limit of XData(1) & YData(1) to a curve of
    ' designated curveorder (no limit) based on X^CurveOrder=Col#1, X^(CurveOrder-1)= Col#2, etc.
    Dim IIndex, CurveOrderIndex1, CurveOrderIndex2, Col_XPwr As Integer
    Dim LocalMatrix As Double(,), Big_B() As Double
    'These are the Local arrays. Big_B is to hold the calculated resultants.
    'LocalMatrix is the matrix for the gauss elimination. These resultants would be as below
    'for a quadractic curve fit
    '  1st Resultant = Val 1 +Val 2 + Val 3, 2nd Resultant = Sum(X * Y) over all the
    'points,3d Resultant = Sum(X-1 * Y) over all the points
    If CurveOrder + 1 >= ArraySize Then CurveOrder = ArraySize - 1
    ReDim LocalMatrix(CurveOrder + 1, CurveOrder + 1)
    ReDim Big_B(CurveOrder + 1)
    For IIndex = 1 To ArraySize
        For CurveOrderIndex1 = 1 To CurveOrder + 1
            For CurveOrderIndex2 = 1 To CurveOrder + 1
                ' 0^0 evaluates to 1, so a data point at x = 0 still contributes to the
                ' constant-term row and column.
                LocalMatrix(CurveOrderIndex1, CurveOrderIndex2) = LocalMatrix(CurveOrderIndex1, CurveOrderIndex2) + (XData(IIndex) ^ (CurveOrderIndex1 + CurveOrderIndex2 - 2))
            Next CurveOrderIndex2
            Big_B(CurveOrderIndex1) = Big_B(CurveOrderIndex1) + (YData(IIndex) * XData(IIndex) ^ (CurveOrderIndex1 - 1))
        Next CurveOrderIndex1
    Next IIndex
    GaussElimStandard(LocalMatrix, Big_B, CurveOrder + 1)
    For Col_XPwr = 1 To CurveOrder + 1
        Constants_Renamed(Col_XPwr - 1) = Big_B(Col_XPwr)
    Next Col_XPwr
End Sub
''' <summary>
''' Returns the slope in A and the y-intercept in B, with B taken from Interpolate_Y at X = 0. For
''' (1,3) and (3,7), A = 2 and B = 1. A vertical pair (equal X values) returns False with both set
''' to 0.
''' </summary>
Function GetStraightLineEqn(ByRef X1 As Single, ByRef Y1 As Single, ByRef X2 As Single, ByRef Y2 As Single, ByRef A As Single, ByRef B As Single) As Boolean
    If X1 = X2 Then A = 0 : B = 0 : Return False
    A = (Y1 - Y2) / (X1 - X2)
    B = Interpolate_Y(0, X1, X2, Y1, Y2)
    Return True
End Function
Function IsPipeInRectangle_DEAD(ByRef MinRectX As Single, ByRef MaxRectX As Single, ByRef MinRectY As Single, ByRef MaxRectY As Single, ByRef PipeIndex As Integer, Optional ByRef IgnorePipesThatTerminateInRectangle As Boolean = False, Optional ByRef nSegment As Integer = 1, Optional ByRef VertexInsideRect As Integer = 0) As Boolean
End Function
Function IsLineInRectangle_DEAD(ByRef X1 As Single, ByRef X2 As Single, ByRef Y1 As Single, ByRef Y2 As Single, ByRef MinRectX As Single, ByRef MaxRectX As Single, ByRef MinRectY As Single, ByRef MaxRectY As Single, Optional ByRef IgnoreLinesThatTerminateInRectangle As Boolean = False) As Boolean
End Function
''' <summary>
''' Converts to Integer. With Round set, out-of-range values are clamped, and other values go
''' through CInteger and its text parsing, which rounds half to even. Without Round, 0.499999 is
''' first taken toward zero and the assignment then rounds, which in effect truncates: 2.7 becomes
''' 2.200001 and then 2, and -2.7 becomes -2. Any error under Resume Next yields 0.
''' </summary>
Function NearInteger(ByRef Var1 As Object, Optional ByRef Round As Boolean = True) As Integer
    If [EXE_Mode] Then On Error Resume Next
    Err.Clear() : NearInteger = 0
    If Round Then
        Select Case Var1
            Case Is = 0 : NearInteger = 0
            Case Is > Int32.MaxValue : NearInteger = Int32.MaxValue
            ' The low clamp is one above Int32.MinValue, so the smallest result is -2147483647.
            Case Is < Int32.MinValue : NearInteger = Int32.MinValue + 1
            Case Else : NearInteger = CInteger(Var1)
        End Select
    Else
        Dim DoubleVar As Double
        If Var1 = 0 Then
            DoubleVar = 0.0#
        ElseIf Var1 > 0 Then
            DoubleVar = Var1 - 0.499999
        Else : DoubleVar = Var1 + 0.499999
        End If
        Select Case DoubleVar
            Case Is = 0 : NearInteger = 0
            Case Is > 2147483647.0# : NearInteger = Int32.MaxValue
            Case Is < -2147483648.0# : NearInteger = Int32.MinValue + 1
            Case Else : NearInteger = DoubleVar
        End Select
    End If
    If Err.Number > 0 Then NearInteger = 0
End Function
''' <summary>
''' True when both values have the same sign and each lies within the ratio Criteria of the other.
''' Because Math.Sign is used, zero matches only zero. For example, 100 and 100.0005 pass, while 100
''' and 100.01 fail because 0.99999 * 100.01 is above 100. A value that cannot be converted to
''' Double makes the function return False.
''' </summary>
Function NearRealNumbers(ByRef Var1 As Object, ByRef Var2 As Object, Optional ByRef Criteria As Double = 0.99999) As Boolean
    Try
        Dim DoubleVar1, DoubleVar2 As Double
        DoubleVar1 = CDbl(Var1) : DoubleVar2 = CDbl(Var2)
        NearRealNumbers = False
        If Math.Sign(DoubleVar1) <> Math.Sign(DoubleVar2) Then Exit Function
        DoubleVar1 = Math.Abs(DoubleVar1) : DoubleVar2 = Math.Abs(DoubleVar2)
        If DoubleVar1 < Criteria * DoubleVar2 Then Exit Function
        If DoubleVar1 > (DoubleVar2 / Criteria) Then Exit Function
        NearRealNumbers = True
    Catch ex As Exception
    End Try
End Function
Sub Incr(ByRef Num1 As Integer)
    Num1 = Num1 + 1
End Sub
Sub Decr(ByRef Num1 As Integer)
    Num1 = Num1 - 1
End Sub
Function IsPointInRectangle_DEAD(ByRef X1 As Single, ByRef Y1 As Single, ByRef MinRectX As Single, ByRef MaxRectX As Single, ByRef MinRectY As Single, ByRef MaxRectY As Single, Optional ByRef IncludeEdges As Boolean = False) As Boolean
End Function
''' <summary>
''' Raises a value from 10 to 99 to the next step of a fixed ladder (12, 14, 15, 16, 18, 20, 25,
''' ..., 90, 100) that is strictly greater than it, so 10 gives 12 and 20 gives 25. The result is
''' then raised to MustBeGreaterThan if it is below that. Values outside 10 to 99 are returned
''' unchanged, without that floor.
''' </summary>
Function FindNearIntegerSpecial(ByRef TargetVal As Integer, Optional ByRef MustBeGreaterThan As Single = 0) As Integer
    If TargetVal < 10 Or TargetVal >= 100 Then FindNearIntegerSpecial = TargetVal : Exit Function

    Dim NewNumber As Single = TargetVal
    Dim IndexI As Integer = TargetVal
    Select Case IndexI
        Case Is < 12
            NewNumber = 12
        Case Is < 14
            NewNumber = 14
        Case Is < 15
            NewNumber = 15
        Case Is < 16
            NewNumber = 16
        Case Is < 18
            NewNumber = 18
        Case Is < 20
            NewNumber = 20
        Case Is < 25
            NewNumber = 25
        Case Is < 30
            NewNumber = 30
        Case Is < 35
            NewNumber = 35
        Case Is < 40
            NewNumber = 40
        Case Is < 50
            NewNumber = 50
        Case Is < 60
            NewNumber = 60
        Case Is < 70
            NewNumber = 70
        Case Is < 75
            NewNumber = 75
        Case Is < 80
            NewNumber = 80
        Case Is < 90
            NewNumber = 90
        Case Else
            NewNumber = 100
    End Select
    If NewNumber < MustBeGreaterThan Then NewNumber = MustBeGreaterThan
    FindNearIntegerSpecial = CInteger(NewNumber)
End Function
Function ChangedAlotDouble(ByRef Var1 As Double, ByRef Var2 As Double, ByVal eps As Double) As Boolean
    'Determines if the absolute difference in percent is greater than epsilon
    If Var1 <> 0 Then
        ' The change is measured relative to Var1: for 100 against 103 with eps 0.05, the ratio
        ' 0.03 is below eps, so the result is False.
        If Math.Abs((Var1 - Var2) / Var1) < eps Then Return False Else Return True
    ElseIf Var2 <> 0 Then
        Return True
    Else : Return False
    End If
End Function
''' <summary>
''' Newton iteration for x where the quartic in LocalConstants(0..4) equals YValue, starting from 0.
''' After each step the iterate is replaced by its absolute value, so it never goes negative. The
''' loop stops when the relative step falls below 1E-5 or after 501 iterations, and the last iterate
''' is returned either way.
''' </summary>
Function FindPolynomialRoot(ByRef LocalConstants() As Single, ByRef YValue As Object) As Double
    Dim Delta_X As Single, DeltaVal As Double, TempPmpDiam As Double, A As Double, Predecessor As Double, Xnext As Double, XLast As Double
    Dim Epsilon As Single, MaxIterations As Integer, N As Integer
    Dim I, Idx1, Idx2 As Integer, ConstantsExist As Boolean, Iterations As Integer, CD As Double
    Epsilon = 0.00001 : MaxIterations = 500 : N = 51 : Predecessor = 0 : TempPmpDiam = 1
    CD = 0 : Iterations = 0
    Delta_X = 1
    Do Until Delta_X < Epsilon Or Iterations > MaxIterations
        Iterations = Iterations + 1
        XLast = Predecessor
        ' Starting the sum at -YValue makes A equal P(x) - YValue, so the root sought is where the
        ' polynomial reaches YValue. At x = 0, the 0^0 term makes A = c0 - YValue.
        A = -YValue
        CD = 0
        For I = 0 To 4
            A = A + (LocalConstants(I) * Predecessor ^ I)
            If I > 0 Then
                CD = CD + (I * LocalConstants(I) * Predecessor ^ (I - 1))
            End If
        Next I
        If CD = 0 Then CD = 1.0E-11
        Predecessor = Predecessor - A / CD
        Predecessor = Math.Abs(Predecessor)
        If Predecessor <> 0 Then
            Delta_X = Math.Abs((Predecessor - XLast) / Predecessor)
        Else : Delta_X = Math.Abs(Predecessor - XLast)
        End If
    Loop
    ' A log entry is written on every return, whether or not the tolerance was reached.
    WriteLog() : Return Predecessor
End Function
Function FormatNum(ByVal Number As String, ByRef SigFigs As Integer, ByRef IExp As Integer) As String
    ' This function formats an input number into a number with SigFigs digits. It uses
    ' the exponential format if IExp=1, or if the number is at least 10 ^ SigFigs or
    ' less than 0.1. It returns the number formatted with the appropriate length and digits.

    Dim FormatString As String, Changed As Boolean
    Dim AbsInputNumber As Double, StringLength As Integer, DecPos As Integer
    Dim ExpGT1 As Boolean, NumExpLines As Integer, IIndex As Integer, PosLocE As Integer
    Dim NumZerosLeftofDecPt As Integer, NumZerosRightofDecPt As Integer
' The label is the re-entry point. Each GoTo LoopBack feeds the string just formatted back through
' the same steps.
LoopBack:
    AbsInputNumber = Val(Number.Trim)
    'This subroutine assumes that the string for the number passed does not have any
    'imbedded spaces.
    If AbsInputNumber < 0 Then
        Changed = True : AbsInputNumber = Math.Abs(AbsInputNumber)
    Else
        Changed = False
    End If
    NumExpLines = 0
    If IExp = 1 Then
        NumZerosLeftofDecPt = 1
        NumZerosRightofDecPt = SigFigs - 1
        ExpGT1 = True
    ElseIf AbsInputNumber >= 10 ^ SigFigs Then
        NumZerosLeftofDecPt = 1
        NumZerosRightofDecPt = SigFigs - 1
        ExpGT1 = True
    ElseIf AbsInputNumber < 0.1 Then
        NumZerosLeftofDecPt = 1
        NumZerosRightofDecPt = SigFigs - 1
        ExpGT1 = True
    Else
        ' Finds the number of integer digits. For "123.456" with four figures, the first power
        ' that fits is 100, so the pattern is "000.0" and the text is "123.5"; its length of 5 is
        ' within 4 + 1, so it is returned.
        For IIndex = 1 To SigFigs
            If AbsInputNumber >= CDouble(ToSTR(10 ^ (SigFigs - IIndex))) Then
                NumZerosLeftofDecPt = SigFigs - IIndex + 1
                NumZerosRightofDecPt = IIndex - 1
                Exit For
            End If
        Next
        ' A value from 0.1 up to 1 fits no power, so one leading zero and SigFigs decimals are
        ' used: 0.5 with three figures becomes "0.500".
        If IIndex > SigFigs Then
            NumZerosLeftofDecPt = 1
            NumZerosRightofDecPt = SigFigs
            NumExpLines = 1
        End If
        ExpGT1 = False
    End If
    ' Builds a pattern of zero placeholders, with "E+0" added for the exponential cases.
    FormatString = New String("0"c, NumZerosLeftofDecPt) & "." & New String("0"c, NumZerosRightofDecPt)
    If ExpGT1 = True Then
        FormatString = FormatString & "E+0"
    End If
    ' The number is formatted from its absolute value; Changed puts the minus sign back and widens
    ' the length budget by one for it.
    Number = Format(AbsInputNumber, FormatString)
    If Changed Then Number = "-" & Number
    If ExpGT1 = False Then
        StringLength = Number.Length
        DecPos = Number.IndexOf(".")
        If DecPos <= (SigFigs + (If(Changed, 1, 0)) + 1) Then
            NumExpLines = NumExpLines + 1
        End If
        If StringLength > (SigFigs + (If(Changed, 1, 0)) + NumExpLines) Then GoTo LoopBack
    Else
        PosLocE = Number.IndexOf("E")
        If DecPos <= (SigFigs + 1) Then
            NumExpLines = NumExpLines + 1
        End If
        StringLength = PosLocE - 1
        If StringLength > (SigFigs + (If(Changed, 1, 0)) + NumExpLines) Then
            GoTo LoopBack
        End If
    End If
    FormatNum = Number
End Function
''' <summary>
''' Double-precision counterpart of FindRoot with the same statuses and filters. In the quadratic
''' case it tests for a zero leading term before the repeated-root case, and then takes the linear
''' root -C/CB.
''' </summary>
Function FindRootD(ByRef LocalConstants() As Double, ByRef CurveOrder As Integer, ByRef Root As Double, Optional ByRef XStart As Double = 0, Optional ByRef OnlyPositiveRoot As Boolean = False, Optional ByRef OnlyNegativeRoot As Boolean = False, Optional ByRef MultipleUseSmallestAbs As Boolean = True) As rootEnum
    Dim StepSize As Single
    Dim MaxIterations As Integer
    Dim CB As Double, A As Double, C As Double, Delta As Double, Delta_X As Single, FOfX As Double
    Dim I As Integer, Err_Renamed As Single
    Dim Answer1 As Double, Answer2 As Double, Xnext As Double, XLast As Double
    If OnlyPositiveRoot And OnlyNegativeRoot Then
        FindRootD = rootEnum.RootError : Exit Function
    End If
    Select Case CurveOrder
        Case Is = 0
            FindRootD = rootEnum.rootNone : Exit Function
        Case Is = 1
            If LocalConstants(1) = 0 Then
                FindRootD = rootEnum.rootNone : Exit Function
            End If
            Root = -LocalConstants(0) / LocalConstants(1)
            If OnlyPositiveRoot And Root < 0 Then
                FindRootD = rootEnum.RootMultipleUnsatisfactory : Exit Function
            ElseIf OnlyNegativeRoot And Root > 0 Then
                FindRootD = rootEnum.RootMultipleUnsatisfactory : Exit Function
            End If : FindRootD = rootEnum.RootUnique : Exit Function
        Case Is = 2
            A = LocalConstants(2) : CB = LocalConstants(1) : C = LocalConstants(0)
            Delta = CB ^ 2 - 4 * A * C
            If Delta < 0 Then FindRootD = rootEnum.RootImaginary : Exit Function
            If A = 0 Then 'Actually a straight line
                If CB = 0 Then FindRootD = rootEnum.rootNone : Exit Function
                Root = -C / CB
                If OnlyPositiveRoot And Root < 0 Then
                    FindRootD = rootEnum.RootMultipleUnsatisfactory : Exit Function
                ElseIf OnlyNegativeRoot And Root > 0 Then
                    FindRootD = rootEnum.RootMultipleUnsatisfactory : Exit Function
                End If : FindRootD = rootEnum.RootUnique : Exit Function
            End If
            If Delta = 0 Then
                Root = -CB / (2 * A)
                If OnlyPositiveRoot And Root < 0 Then
                    FindRootD = rootEnum.RootMultipleUnsatisfactory : Exit Function
                ElseIf OnlyNegativeRoot And Root > 0 Then
                    FindRootD = rootEnum.RootMultipleUnsatisfactory : Exit Function
                End If : FindRootD = rootEnum.RootUnique : Exit Function
            End If
            Answer1 = (-CB + Sqrt(CB ^ 2 - 4 * A * C)) / (2 * A)
            Answer2 = (-CB - Sqrt(CB ^ 2 - 4 * A * C)) / (2 * A)
            If OnlyNegativeRoot = OnlyPositiveRoot Then
                FindRootD = rootEnum.RootMultiple
                If MultipleUseSmallestAbs Then
                    If Math.Abs(Answer1) <= Math.Abs(Answer2) Then Root = Answer1 Else Root = Answer2
                Else
                    If Math.Abs(Answer1) >= Math.Abs(Answer2) Then Root = Answer1 Else Root = Answer2
                End If
            ElseIf OnlyPositiveRoot And Answer1 < 0 And Answer2 < 0 Then
                FindRootD = rootEnum.RootMultipleUnsatisfactory
                Root = Maximum(Answer1, Answer2)
            ElseIf OnlyNegativeRoot And Answer1 > 0 And Answer2 > 0 Then
                FindRootD = rootEnum.RootMultipleUnsatisfactory
                Root = Maximum(Answer1, Answer2)
            ElseIf OnlyPositiveRoot And Answer1 >= 0 And Answer2 >= 0 Then
                FindRootD = rootEnum.RootMultiple
                If MultipleUseSmallestAbs Then Root = Minimum(Answer1, Answer2) Else Root = Maximum(Answer1, Answer2)
            ElseIf OnlyNegativeRoot And Answer1 <= 0 And Answer2 <= 0 Then
                FindRootD = rootEnum.RootMultiple
                If MultipleUseSmallestAbs Then Root = Maximum(Answer1, Answer2) Else Root = Minimum(Answer1, Answer2)
            ElseIf OnlyPositiveRoot And Answer1 >= 0 Then
                FindRootD = rootEnum.RootUnique
                Root = Answer1
            ElseIf OnlyPositiveRoot And Answer2 >= 0 Then
                FindRootD = rootEnum.RootUnique
                Root = Answer2
            ElseIf OnlyNegativeRoot And Answer1 <= 0 Then
                FindRootD = rootEnum.RootUnique
                Root = Answer1
            ElseIf OnlyNegativeRoot And Answer2 <= 0 Then
                FindRootD = rootEnum.RootUnique
                Root = Answer2
            ElseIf Answer2 >= 0 Then
                FindRootD = rootEnum.RootUnique
                Root = Answer2
            Else : WriteLog() : FindRootD = rootEnum.RootError : Exit Function
            End If
        ' Damped Newton exactly as in FindRoot, but the polynomial value and derivative come from
        ' the Double helpers.
        Case Is >= 3

            Err_Renamed = 0.00001
            MaxIterations = 10000
            StepSize = 0.05
            I = 0
            Delta_X = 1
            Xnext = XStart
            Do Until Delta_X < Err_Renamed Or I > MaxIterations
                I = I + 1
                FOfX = GetPolyValueD(Xnext, LocalConstants, CurveOrder)
                A = GetPolyFirstDerivativeD(Xnext, LocalConstants, CurveOrder)
                XLast = Xnext
                If A = 0 Then A = 1.0E-11
                Xnext = Xnext - StepSize * FOfX / A
                If Xnext <> 0 Then
                    Delta_X = Math.Abs((Xnext - XLast) / Xnext)
                Else : Delta_X = Math.Abs(Xnext - XLast)
                End If
            Loop
            If I > MaxIterations Then FindRootD = rootEnum.RootError : Exit Function
            If OnlyPositiveRoot And Xnext < 0 Then
                Root = Xnext
                FindRootD = rootEnum.RootMultipleUnsatisfactory : Exit Function
            ElseIf OnlyNegativeRoot And Xnext > 0 Then
                Root = Xnext
                FindRootD = rootEnum.RootMultipleUnsatisfactory : Exit Function
            End If
            Root = Xnext : FindRootD = rootEnum.RootMultiple : Exit Function
    End Select
End Function
''' <summary>
''' Builds a Format pattern for Number from the OutputData settings Digits, Exponential, DecAlign
''' and Limit, and returns the formatted text. When DecAlign is 1, only Number sets the digit count.
''' Other values widen the decimals by the spread in magnitude between MaxNumber and MinNumber. If
''' DecAlign is 2 or more and that spread exceeds Limit, the code falls back to per-number sizing
''' for 2 or to exponential form otherwise. On any exception it writes a log entry and returns
''' Nothing.
''' </summary>
Function FormattedNumber(ByVal Number As Double, ByVal MaxNumber As Double, ByVal MinNumber As Double, Optional ByVal MinDigits As Integer = -1) As String
    Try
        If MinDigits < 0 Then MinDigits = OutputData.Digits
        Dim ExpWarnVal As Integer
        If OutputData.Exponential = 1 Then
            ExpWarnVal = -1
        Else
            ExpWarnVal = 0
        End If

        Dim NumDigitsTotal, NumDigitsMax, NumDigitsMin, ExpFlag, TotalDigitsUsed As Integer
        If OutputData.DecAlign = 1 Then
            NumDigitsTotal = MinDigits
            If Number <> 0 Then
                NumDigitsMax = Int(Log(Math.Abs(Number) * 1.00001) / 2.302585)
            Else
                NumDigitsMax = 0
            End If
        Else
            If MaxNumber <> 0 Then
                NumDigitsMax = Int(Log(Math.Abs(MaxNumber) * 1.00001) / 2.302585)
            Else
                NumDigitsMax = 1
            End If
            If MinNumber <> 0 Then
                NumDigitsMin = Int(Log(Math.Abs(MinNumber) * 1.00001) / 2.302585)
            Else
                NumDigitsMin = NumDigitsMax
            End If
            ' When both bounds are zero, NumDigitsMin is set one below NumDigitsMax, so the spread
            ' counts as one digit.
            If MaxNumber = 0 And MinNumber = 0 Then NumDigitsMin = NumDigitsMax - 1
            NumDigitsTotal = MinDigits + NumDigitsMax - NumDigitsMin
            If OutputData.DecAlign >= 2 AndAlso NumDigitsMax - NumDigitsMin > OutputData.Limit Then
                If OutputData.DecAlign = 2 Then
                    NumDigitsTotal = MinDigits
                    If Number <> 0 Then
                        NumDigitsMax = Int(Log(Math.Abs(Number) * 1.00001) / 2.302585)
                    Else
                        NumDigitsMax = 0
                    End If
                Else
                    NumDigitsTotal = MinDigits
                    ExpWarnVal = -1
                End If
            End If
        End If
        Dim MainString As String
        ' ExpWarnVal is an integer used as a condition, so -1 forces exponential form and 0 does
        ' not.
        If NumDigitsMax <= -3 Or ExpWarnVal Then
            MainString = "0."
            For ExpFlag = 1 To (MinDigits - 1)
                MainString = MainString & "0"
            Next
            MainString = MainString & "E+00"
        ElseIf NumDigitsMax - NumDigitsMin >= 8 Then
            MainString = "0."
            For ExpFlag = 1 To (MinDigits - 1)
                MainString = MainString & "0"
            Next
            MainString = MainString & "E+00"
        ElseIf NumDigitsMax < 0 Then
            MainString = "0."
            For ExpFlag = 1 To (NumDigitsTotal - NumDigitsMax - 1)
                MainString = MainString & "0"
            Next
        ElseIf NumDigitsMax >= 9 Then
            MainString = "0."
            For ExpFlag = 1 To (MinDigits - 1)
                MainString = MainString & "0"
            Next
            MainString = MainString & "E+00"
        Else
            MainString = ""
            ' Adds one "#" per integer digit and a group separator before each remaining group of
            ' three. With NumDigitsMax 4 and NumDigitsTotal 6 the pattern becomes "##,##0.0". In a
            ' Format pattern, "," and "." stand for the current culture's group and decimal
            ' separators.
            For ExpFlag = 1 To NumDigitsMax
                MainString = MainString & "#"
                If ((NumDigitsMax - ExpFlag + 1) Mod 3) = 0 And ExpFlag <> NumDigitsMax Then MainString = MainString & ","
            Next
            MainString = MainString & "0"
            If NumDigitsTotal > NumDigitsMax Then
                MainString = MainString & "."
                For ExpFlag = 1 To (NumDigitsTotal - NumDigitsMax - 1)
                    MainString = MainString & "0"
                Next
            End If
        End If
        ' Removes a trailing decimal point left when no decimal zeros were added, for example
        ' "##0." becomes "##0".
        If MainString.Substring(MainString.Length - 1) = "." Then
            MainString = MainString.Substring(0, MainString.Length - 1)
        End If
        FormattedNumber = Format(Number, MainString)
    Catch ex As Exception
        WriteLog()
    End Try
End Function
''' <summary>
''' Double-precision linear interpolation. Equal X values return Y1 and also write a log entry.
''' </summary>
Function Interpolate_Y_Double(ByVal X As Double, ByVal X1 As Double, ByVal X2 As Double, ByVal Y1 As Double, ByVal Y2 As Double) As Double
    If X2 - X1 <> 0 Then
        Interpolate_Y_Double = Y1 + ((X - X1) * (Y2 - Y1)) / (X2 - X1)
    Else
        Interpolate_Y_Double = Y1
        WriteLog()

    End If
End Function
''' <summary>
''' Double counterpart of PolyCurveFit, with the same normal equations, the same order cap that
''' rewrites the caller's CurveOrder, and the same ascending constants.
''' </summary>
Sub PolynomialCurveFitD(ByRef XData() As Double, ByRef YData() As Double, ByRef ArraySize As Integer, ByRef CurveOrder As Integer, ByRef Constants_Renamed() As Double)
    If [EXE_Mode] Then On Error Resume Next
    '         X^CurveOrder Col1,Col2, Col...ColCurveOrder
    '         X^(CurveOrder-1)
    '         .
    '         .
    '         .
    '         X^0
    ' This subroutine fits XY data with an upper limit of XData(1) & YData(1) to a curve of
    ' designated curveorder (no limit) based on X^CurveOrder=Col#1, X^(CurveOrder-1)= Col#2, etc.
    Dim IIndex, CurveOrderIndex1, CurveOrderIndex2, Col_XPwr As Integer
    Dim LocalMatrix As Double(,), Big_B() As Double
    'These are the Local arrays. Big_B is to hold the calculated resultants.
    'LocalMatrix is the matrix for the gauss elimination. These resultants would be as below
    'for a quadractic curve fit
    '  1st Resultant = Val 1 +Val 2 + Val 3, 2nd Resultant = Sum(X * Y) over all the
    'points,3d Resultant = Sum(X-1 * Y) over all the points
    If CurveOrder + 1 >= ArraySize Then CurveOrder = ArraySize - 1
    ReDim LocalMatrix(CurveOrder + 1, CurveOrder + 1)
    ReDim Big_B(CurveOrder + 1)
    For IIndex = 1 To ArraySize
        For CurveOrderIndex1 = 1 To CurveOrder + 1
            For CurveOrderIndex2 = 1 To CurveOrder + 1
                LocalMatrix(CurveOrderIndex1, CurveOrderIndex2) = LocalMatrix(CurveOrderIndex1, CurveOrderIndex2) + (XData(IIndex) ^ (CurveOrderIndex1 + CurveOrderIndex2 - 2))
            Next CurveOrderIndex2
            Big_B(CurveOrderIndex1) = Big_B(CurveOrderIndex1) + (YData(IIndex) * XData(IIndex) ^ (CurveOrderIndex1 - 1))
        Next CurveOrderIndex1
    Next IIndex
    GaussElimStandard(LocalMatrix, Big_B, CurveOrder + 1)
    For Col_XPwr = 1 To CurveOrder + 1
        Constants_Renamed(Col_XPwr - 1) = Big_B(Col_XPwr)
    Next Col_XPwr
End Sub
Function Sign(ByRef DataValue As Object, Optional ByRef TreatZeroAsPositive As Boolean = True) As Integer
    'Returns -1 if value LT 0 or 1 if value EQ or GT 0, with default treating zero as
    'positive. If the last argument is false, then treat zero as a 0, not 1 or -1.
    Select Case DataValue
        Case Is > 0 : Sign = 1
        Case Is = 0
            If TreatZeroAsPositive Then Sign = 1 Else Sign = 0
        Case Else : Sign = -1
    End Select
End Function
''' <summary>
''' Digits sets the number of significant digits in the mantissa and is clamped to the range 0 to
''' 10. For example, Digits 3 builds "0.00e+00", and 12345 formats as "1.23e+04". Digits 0 instead
''' shows one to eight decimals, dropping trailing zeros.
''' </summary>
Public Function ScientificNotation(ByVal NumString As Object, ByVal Digits As Integer) As String
    'Returns scientific notation to specified number of digits. Possible problem: throws exception if number too big, i.e., 1.E+310
    If Digits < 0 Then Digits = 0
    If Digits > 10 Then Digits = 10
    Dim FormatString As String
    If Digits = 0 Then
        ScientificNotation = Format(NumString, "0.0#######e+00")
    Else
        FormatString = "0."
        For I As Integer = 1 To Digits - 1
            FormatString = FormatString & "0"
        Next I
        FormatString = FormatString & "e+00"
        ScientificNotation = Format(NumString, FormatString)
    End If

End Function
''' <summary>
''' Intersects the line through (X1,Y1) and (x2,y2) with the line through (x3,y3) and (x4,y4) by
''' equating the two point-slope forms, then reads Y from the first line. For example, (0,0)-(1,1)
''' and (0,2)-(1,1) give slopes 1 and -1, so x = 2/2 = 1 and Y = 1. The slopes are held as Single.
''' </summary>
Sub InterpolateTwoLineIntersection(ByVal X1, ByVal x2, ByVal x3, ByVal x4, ByVal Y1, ByVal y2, ByVal y3, ByVal y4, ByRef x, ByRef Y)
    Dim TempA1 As Single = (y2 - Y1) / (x2 - X1)
    Dim TempB1 As Single = (y4 - y3) / (x4 - x3)
    x = (y3 - Y1 + X1 * TempA1 - x3 * TempB1) / (TempA1 - TempB1)
    Y = Interpolate_Y(x, X1, x2, Y1, y2)

End Sub
''' <summary>
''' Returns the first 1-based index whose value is at least ValueToFind, or at most it when the
''' array is descending. When no element qualifies, the result is NumItems, the last index. For (1,
''' 3, 5), the value 4 gives 3, the value 3 gives 2, and the value 6 also gives 3.
''' </summary>
Function FindIndexJustAfterSingle(ByVal ValueToFind As Single, ByVal ArrayToLookIn() As Single, ByVal NumItems As Integer, Optional ByVal ArrayIsDecending As Boolean = False) As Integer
    Dim IIndex As Integer
    Dim ReturnIndex As Integer = NumItems
    If ArrayIsDecending = False Then
        For IIndex = 1 To NumItems
            If ValueToFind <= ArrayToLookIn(IIndex) Then
                ReturnIndex = IIndex
                Exit For
            End If
        Next
    Else
        For IIndex = 1 To NumItems
            If ValueToFind >= ArrayToLookIn(IIndex) Then
                ReturnIndex = IIndex
                Exit For
            End If
        Next
    End If
    FindIndexJustAfterSingle = ReturnIndex
End Function
''' <summary>
''' Same search over an Integer array; the target stays Single, so values in between whole numbers
''' are compared exactly.
''' </summary>
Function FindIndexJustAfterInteger(ByVal ValueToFind As Single, ByVal ArrayToLookIn() As Integer, ByVal NumItems As Integer, Optional ByVal ArrayIsDecending As Boolean = False) As Integer
    Dim IIndex As Integer
    Dim ReturnIndex As Integer = NumItems
    If ArrayIsDecending = False Then
        For IIndex = 1 To NumItems
            If ValueToFind <= ArrayToLookIn(IIndex) Then
                ReturnIndex = IIndex
                Exit For
            End If
        Next
    Else
        For IIndex = 1 To NumItems
            If ValueToFind >= ArrayToLookIn(IIndex) Then
                ReturnIndex = IIndex
                Exit For
            End If
        Next
    End If
    FindIndexJustAfterInteger = ReturnIndex
End Function
''' <summary>
''' Finds, in a 0-based ascending array, either the index matching ValueToFind (AtIndex, matched
''' with NearRealNumbers' relative tolerance) or the pair of indices around it. Each output stays -1
''' when it does not apply. For (10, 20, 30), the value 25 gives lower 1 and upper 2.
''' </summary>
Sub FindBoundingIndicies(ByVal ValueToFind As Single, ByVal ArrayToLookIn() As Single, ByVal LowerBoundExtrapolationFlag As Boolean, ByVal UpperBoundExtrapolationFlag As Boolean, ByRef AtIndex As Integer, ByRef LowerBoundIndex As Integer, ByRef UpperBoundIndex As Integer)

    'ArrayToLookIn Must be Increasing Order

    AtIndex = -1 : LowerBoundIndex = -1 : UpperBoundIndex = -1
    Dim LenVals As Integer = ArrayToLookIn.Length - 1
    Dim IIndex As Integer
    For IIndex = 0 To LenVals
        If NearRealNumbers(ValueToFind, ArrayToLookIn(IIndex)) Then
            AtIndex = IIndex : Exit For
        ElseIf ValueToFind > ArrayToLookIn(IIndex) Then
            LowerBoundIndex = IIndex
        ElseIf ValueToFind < ArrayToLookIn(IIndex) Then
            UpperBoundIndex = IIndex
            Exit For
        End If
    Next IIndex
    ' The value lies above the last element. With LowerBoundExtrapolationFlag set, the last two
    ' indices are returned for extrapolation, so 35 gives 1 and 2; otherwise AtIndex snaps to the
    ' last index and UpperBoundIndex stays -1.
    If LowerBoundIndex = LenVals Then
        If LowerBoundExtrapolationFlag Then
            LowerBoundIndex = LenVals - 1 : UpperBoundIndex = LenVals
        Else
            AtIndex = LowerBoundIndex
        End If
    ElseIf UpperBoundIndex = 0 Then
        If UpperBoundExtrapolationFlag Then
            LowerBoundIndex = 0 : UpperBoundIndex = 1
        Else
            AtIndex = UpperBoundIndex
        End If
    End If

End Sub
''' <summary>
''' Lists the differences between two key sets in the 1-based ChangeArray, with ItemCount as the
''' count and index 0 unused. Keys found only in ScenarioList are stored as positive values, and
''' keys found only in ParentList are stored negated. SortedList keys come out in ascending order,
''' so additions come first in ascending order, followed by deletions. For a parent of {1, 2, 3} and
''' a scenario of {2, 3, 4} the result is 4, -1.
''' </summary>
Sub CompareLists(ByRef ParentList As SortedList(Of Integer, Integer), ByRef ScenarioList As SortedList(Of Integer, Integer), ByRef ItemCount As Integer, ByRef ChangeArray() As Integer)
    Dim IDs, ID As Integer
    ItemCount = 0
    ReDim ChangeArray(ItemCount) 'All scenario nodes are new unless they are found in parent node

    For Each IDs In ScenarioList.Keys
        If ParentList.ContainsKey(IDs) Then
        Else 'This node is not present in the parent list
            ItemCount += 1 : ReDim Preserve ChangeArray(ItemCount)
            ChangeArray(ItemCount) = IDs
        End If
    Next


    For Each ID In ParentList.Keys
        If ScenarioList.ContainsKey(ID) Then
        Else 'This element has been DELETED and is not in the new scenario list
            ItemCount += 1 : ReDim Preserve ChangeArray(ItemCount)
            ChangeArray(ItemCount) = -ID
        End If
    Next
End Sub
''' <summary>
''' Late-bound comparison of two arrays. Rank and total length must match, and then elements are
''' compared one by one for ranks 1 and 2. Arrays of higher rank are compared only by rank and total
''' length.
''' </summary>
Function CompareArrays(ByVal Array1, ByVal Array2) As Boolean
    If Array1.Rank <> Array2.Rank Then Return False
    If Array1.Length <> Array2.Length Then Return False
    Dim SIndex, JIndex As Integer
    If Array1.rank = 1 Then
        For SIndex = 0 To Array1.length - 1
            If Array1(SIndex) <> Array2(SIndex) Then Return False
        Next SIndex
    ElseIf Array1.rank = 2 Then
        For SIndex = 0 To Array1.getlength(0) - 1
            For JIndex = 0 To Array1.getlength(1) - 1
                If Array1(SIndex, JIndex) <> Array2(SIndex, JIndex) Then Return False
            Next JIndex
        Next SIndex
    End If
    Return True
End Function
''' <summary>
''' True only for finite values, rejecting NaN and both infinities.
''' </summary>
Function IsValidDouble(ByRef TestDouble As Double) As Boolean
    If Double.IsNaN(TestDouble) Then Return False
    If Double.IsInfinity(TestDouble) Then Return False
    Return True
End Function
Function IsValidSingle(ByRef TestSingle As Single) As Boolean
    If Single.IsNaN(TestSingle) Then Return False
    If Single.IsInfinity(TestSingle) Then Return False
    Return True
End Function
Function dbgGetGraphMaxPointForGivenOpPoint(ByVal P As Single, ByVal x1 As Single, ByVal n As Integer, ByVal m As Integer) As Single
    ' Computes x1 + (P - x1)(n - 1)/m, with the division done in floating point. For P = 10, x1 =
    ' 2, n = 3 and m = 4 the result is 2 + 8*2/4 = 6.
    Dim x2 As Single = P * (n - 1) / m - x1 * (n - 1) / m + x1
    Return x2
End Function


' The linear solvers: A(1..N, 1..N) x = B(1..N); the solution is left in B. A is overwritten.
Friend Sub GaussElimStandard(ByRef A(,) As Double, ByRef B() As Double, ByVal N As Integer)
    ' Forward elimination without row exchanges, so every pivot A(k,k) must be nonzero when it is
    ' reached; a zero pivot gives Infinity or NaN in Double arithmetic. For A = ((2,1),(4,3)) and
    ' B = (3,7), the factor is 2, row 2 becomes (0,1) with B(2) = 1, and back substitution gives x
    ' = (1,1).
    Dim i, j, k As Integer
    Dim Factor As Double
    For k = 1 To N - 1
        For i = k + 1 To N
            Factor = A(i, k) / A(k, k)
            ' Starting at column k clears the entries below the pivot, leaving A upper triangular
            ' for BackSubstitute.
            For j = k To N
                A(i, j) = A(i, j) - Factor * A(k, j)
            Next j
            B(i) = B(i) - Factor * B(k)
        Next i
    Next k
    BackSubstitute(A, B, N)
End Sub

' As GaussElimStandard, with the row of the largest pivot swapped up at each step.
Friend Sub GaussElimWithPivoting(ByRef A(,) As Double, ByRef B() As Double, ByVal N As Integer)
    ' Before eliminating column k, the row with the largest magnitude in that column at or below
    ' row k is swapped into the pivot position, in both A and B. This avoids a zero pivot and
    ' limits round-off when the system can be solved at all.
    Dim i, j, k, p As Integer
    Dim Factor, Temp As Double
    For k = 1 To N - 1
        p = k
        For i = k + 1 To N
            If Math.Abs(A(i, k)) > Math.Abs(A(p, k)) Then p = i
        Next i
        If p <> k Then
            For j = 1 To N
                Temp = A(k, j) : A(k, j) = A(p, j) : A(p, j) = Temp
            Next j
            Temp = B(k) : B(k) = B(p) : B(p) = Temp
        End If
        For i = k + 1 To N
            Factor = A(i, k) / A(k, k)
            For j = k To N
                A(i, j) = A(i, j) - Factor * A(k, j)
            Next j
            B(i) = B(i) - Factor * B(k)
        Next i
    Next k
    BackSubstitute(A, B, N)
End Sub

' Solves through an LU decomposition of A (Doolittle, with partial pivoting); A holds L and U afterwards.
Friend Sub LUD(ByRef A(,) As Double, ByRef B() As Double, ByVal N As Integer)
    ' Stores each elimination multiplier in the lower triangle in place of the zero it creates, so
    ' A ends up holding a unit-diagonal L below the diagonal and U on and above it. B is swapped
    ' along with each row exchange so that it matches the permuted rows.
    Dim i, j, k, p As Integer
    Dim Temp, Sum As Double
    For k = 1 To N
        p = k
        For i = k + 1 To N
            If Math.Abs(A(i, k)) > Math.Abs(A(p, k)) Then p = i
        Next i
        If p <> k Then
            For j = 1 To N
                Temp = A(k, j) : A(k, j) = A(p, j) : A(p, j) = Temp
            Next j
            Temp = B(k) : B(k) = B(p) : B(p) = Temp
        End If
        For i = k + 1 To N
            A(i, k) = A(i, k) / A(k, k)
            For j = k + 1 To N
                A(i, j) = A(i, j) - A(i, k) * A(k, j)
            Next j
        Next i
    Next k
    ' L y = B (unit diagonal), then U x = y
    For i = 2 To N
        ' Forward substitution with L; row 1 needs no work because L has a unit diagonal, so y(1)
        ' = B(1).
        Sum = B(i)
        For j = 1 To i - 1
            Sum = Sum - A(i, j) * B(j)
        Next j
        B(i) = Sum
    Next i
    ' BackSubstitute reads only the diagonal and the entries above it, so the stored L multipliers
    ' do not interfere.
    BackSubstitute(A, B, N)
End Sub

''' <summary>
''' Solves the upper-triangular system from the last row up, leaving x in B. Only entries on or
''' above the diagonal are read, and each diagonal entry must be nonzero.
''' </summary>
Private Sub BackSubstitute(ByRef A(,) As Double, ByRef B() As Double, ByVal N As Integer)
    Dim i, j As Integer
    Dim Sum As Double
    For i = N To 1 Step -1
        Sum = B(i)
        For j = i + 1 To N
            Sum = Sum - A(i, j) * B(j)
        Next j
        B(i) = Sum / A(i, i)
    Next i
End Sub

End Module
