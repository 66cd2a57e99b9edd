Option Strict Off
Option Explicit On

Partial Module Optimization

    ''' <summary>
    ''' The limit a constraint is held to, as the optimizer stores it in ConstraintInputValues. The
    ''' current value of a constraint is computed in the units the user entered
    ''' (CalcConstraintValue_Arrow gets ConstraintInputUserUnits beside it), so the limit is kept
    ''' in those same units, as entered.
    ''' </summary>
    Friend Function GetConstraintInputValue(ByVal LocalConstraintType As Integer, ByVal ConstraintValue As Double,
                                            ByVal ConstraintUnits As String) As Double

        If EXE_Mode Then On Error Resume Next

        GetConstraintInputValue = ConstraintValue

    End Function

    ''' <summary>
    ''' Rates every active constraint of the current design. MaxViolation returns the largest
    ''' normalized margin (positive means a limit is crossed). The result is True when any
    ''' constraint is violated, that is when CalcConstraintValue_Arrow gives it status 2 (margin
    ''' above CTMIN(AddPad)).
    ''' </summary>
    Friend Function ConstraintViolated(ByRef MaxViolation As Single, Optional ByRef AddPad As Boolean = True) As Boolean

        Dim i As Integer
        Dim Margin As Double
        Dim Status As Integer
        Dim Violated As Boolean

        If EXE_Mode Then On Error Resume Next

        Violated = False
        MaxViolation = 0

        For i = 1 To NumConstraints
            Margin = 0
            Status = 0
            CalcConstraintValue_Arrow(ConstraintType(i), ConstraintPointer(i), ConstraintInputValues(i), ConstraintInputUserUnits(i),
                                      True, -1, "None", Margin, Status, AddPad)
            If i = 1 Or Margin > MaxViolation Then MaxViolation = CSng(Margin)
            If Status = 2 Then Violated = True
        Next i

        ConstraintViolated = Violated

    End Function

    ''' <summary>
    ''' Checks Value of design variable DV against the discrete sizes of its pipe's size range, with
    ''' the same tolerance as DesignVariableIsDiscrete. IsDiscrete tells whether Value is one of
    ''' them; NearUpper and NearLower return the closest discrete size at or above and at or below
    ''' Value (the largest or smallest size when none lies on that side). A range with a diameter
    ''' variation has no fixed sizes: Value counts as discrete and is returned on both sides.
    ''' </summary>
    Friend Sub DesignVariableValueDiscreteCheck(ByVal DV As Integer, ByVal Value As Double, ByRef IsDiscrete As Boolean,
                                                ByRef NearUpper As Double, ByRef NearLower As Double)

        Dim LeftTic, RightTic As Single
        Dim TrueDia As Double
        Dim PSRIndex, IPIPE, j, NumSizes As Integer
        Dim FoundUpper, FoundLower As Boolean
        Dim MinSize, MaxSize As Double

        If EXE_Mode Then On Error Resume Next

        LeftTic = 1.0001
        RightTic = 0.9999

        IsDiscrete = False
        NearUpper = Value
        NearLower = Value
        FoundUpper = False
        FoundLower = False

        IPIPE = Math.Abs(DesignVariablePointer(DV))
        PSRIndex = GetPipeSizeRangeNumber(PipeObj(IPIPE).PipeSizeRangeName)

        With PipeSizeRange(PSRIndex)
            If .DiameterVariation <> 0 Then
                IsDiscrete = True
                Exit Sub
            End If

            If .Geometry <> 4 Then
                NumSizes = .NumDiscreteSizes
            ElseIf DesignVariablePointer(DV) > 0 Then
                NumSizes = .NumDiscreteWidths
            Else
                NumSizes = .NumDiscreteHeights
            End If

            For j = 1 To NumSizes
                If .Geometry <> 4 Then
                    TrueDia = .DiscreteSizeList(j).TrueDiameter
                ElseIf DesignVariablePointer(DV) > 0 Then
                    TrueDia = .DiscreteWidthList(j).TrueDuctWidth
                Else
                    TrueDia = .DiscreteHeightList(j).TrueDuctHeight
                End If

                If j = 1 Then
                    MinSize = TrueDia
                    MaxSize = TrueDia
                Else
                    If TrueDia < MinSize Then MinSize = TrueDia
                    If TrueDia > MaxSize Then MaxSize = TrueDia
                End If

                If Value <= LeftTic * TrueDia And Value >= RightTic * TrueDia Then IsDiscrete = True

                If TrueDia >= Value And (Not FoundUpper Or TrueDia < NearUpper) Then
                    NearUpper = TrueDia
                    FoundUpper = True
                End If
                If TrueDia <= Value And (Not FoundLower Or TrueDia > NearLower) Then
                    NearLower = TrueDia
                    FoundLower = True
                End If
            Next j
        End With

        If NumSizes > 0 Then
            If Not FoundUpper Then NearUpper = MaxSize
            If Not FoundLower Then NearLower = MinSize
        End If

    End Sub

End Module
