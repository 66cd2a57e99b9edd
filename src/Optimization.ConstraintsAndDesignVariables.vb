Option Strict Off
Option Explicit On

Partial Module Optimization

    ''' <summary>
    ''' The limit a constraint is held to, as the optimizer stores it in ConstraintInputValues. The
    ''' current value of a constraint is computed in the units the user entered
    ''' (CalcConstraintValue_Arrow gets ConstraintInputUserUnits beside it), so the limit is kept
    ''' in those same units, as entered.
    ''' </summary>
    Friend Function GetConstraintInputValue(ByVal LocalConstraintType As Integer, ByVal InputValue As Double,
                                            ByVal ConstraintUnits As String) As Double

        If EXE_Mode Then On Error Resume Next

        GetConstraintInputValue = InputValue

    End Function

    ''' <summary>
    ''' Reads the constraint values of the current design as UpdateConstraintValues last left them
    ''' (positive means a limit is crossed). MaxViolation returns the largest of them. The result is
    ''' True when any exceeds the constraint tolerance CTMIN(AddPad).
    ''' </summary>
    Friend Function ConstraintViolated(ByRef MaxViolation As Single, Optional ByRef AddPad As Boolean = True) As Boolean

        Dim i As Integer
        Dim Violated As Boolean
        Dim Tolerance As Single

        If EXE_Mode Then On Error Resume Next

        Violated = False
        MaxViolation = 0
        Tolerance = CTMIN(AddPad)

        For i = 1 To NumConstraints
            If i = 1 Or ConstraintValue(i) > MaxViolation Then MaxViolation = CSng(ConstraintValue(i))
            If ConstraintValue(i) > Tolerance Then Violated = True
        Next i

        ConstraintViolated = Violated

    End Function

    ''' <summary>
    ''' After a solver run: brings the constraint values up to date with the latest results, then the
    ''' objective function (and with SetObjectiveScale its scale factor), which rates the design
    ''' against those constraint values.
    ''' </summary>
    Friend Sub UpdateOptimizationParameters(ByVal SetObjectiveScale As Boolean)

        UpdateConstraintValues()
        UpdateObjectiveFunction(SetObjectiveScale)

    End Sub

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

    ''' <summary>
    ''' Rebuilds UniquePipeSet, one entry per material/size/type, from every pipe in the model and
    ''' every discrete size of every pipe size range, so that SetPipeCosts finds the cost data per
    ''' unique pipe. Each pipe keeps the index of its entry in UniquePipeIndex and each discrete size
    ''' in its own UniquePipeIndex. A size range enters with the negative of its index as the pipe
    ''' number, which is how CUniquePipeManager.AddPipe takes its cost databases from the range.
    ''' </summary>
    Friend Sub SetUniquePipes()

        Dim PipeIndex As Integer
        Dim RangeIndex As Integer
        Dim SizeIndex As Integer

        If EXE_Mode Then On Error Resume Next

        If UniquePipeSet Is Nothing Then
            UniquePipeSet = New CUniquePipeManager
        Else
            UniquePipeSet.Clear()
        End If

        For PipeIndex = 1 To MaxPipeIndex
            If PipeObj(PipeIndex) IsNot Nothing Then
                With PipeObj(PipeIndex)
                    .UniquePipeIndex = UniquePipeSet.AddPipe(.Material, .Size, .MaterialType, .Number, PipeIndex)
                End With
            End If
        Next PipeIndex

        If PipeSizeRange IsNot Nothing Then
            For RangeIndex = 1 To PipeSizeRange.Length - 1
                For SizeIndex = 1 To PipeSizeRange(RangeIndex).NumDiscreteSizes
                    PipeSizeRange(RangeIndex).DiscreteSizeList(SizeIndex).UniquePipeIndex =
                        UniquePipeSet.AddPipe(PipeSizeRange(RangeIndex).Material,
                                              PipeSizeRange(RangeIndex).DiscreteSizeList(SizeIndex).MSize,
                                              PipeSizeRange(RangeIndex).DiscreteSizeList(SizeIndex).MType,
                                              -RangeIndex, 0)
                Next SizeIndex
            Next RangeIndex
        End If

    End Sub

    ''' <summary>
    ''' For each pipe listed (the keys of PipesInError are pipe indexes) whose material, size or type
    ''' lies outside its candidate set, takes the set's material and the discrete size whose true
    ''' diameter lies closest to the pipe's inner diameter, then the inner diameter of that catalog
    ''' entry, in the pipe's own diameter units.
    ''' </summary>
    Friend Sub SetPipeMSTsToClosestEquivalentCandSetMST(ByVal PipesInError As Collections.Generic.SortedList(Of Integer, Integer))

        Dim PipeIndex As Integer
        Dim PSRIndex As Integer
        Dim j As Integer
        Dim Closest As Integer
        Dim PipeID As Double
        Dim Distance As Double
        Dim BestDistance As Double
        Dim PipeMaterialBox As Integer
        Dim PipeSizeBox As Integer
        Dim PipeTypeBox As Integer
        Dim ou As String

        If EXE_Mode Then On Error Resume Next

        For Each PipeKVP As Collections.Generic.KeyValuePair(Of Integer, Integer) In PipesInError
            PipeIndex = PipeKVP.Key
            PSRIndex = GetPipeSizeRangeNumber(PipeObj(PipeIndex).PipeSizeRangeName)
            If PSRIndex > 0 Then
                If PipeSizeRange(PSRIndex).NumDiscreteSizes > 0 Then
                    PipeID = PipeObj(PipeIndex).IDFeet(GlobalMod.diaChangeEnum.diaInput)
                    Closest = 1
                    BestDistance = Math.Abs(PipeSizeRange(PSRIndex).DiscreteSizeList(1).TrueDiameter - PipeID)
                    For j = 2 To PipeSizeRange(PSRIndex).NumDiscreteSizes
                        Distance = Math.Abs(PipeSizeRange(PSRIndex).DiscreteSizeList(j).TrueDiameter - PipeID)
                        If Distance < BestDistance Then
                            BestDistance = Distance
                            Closest = j
                        End If
                    Next j

                    With PipeObj(PipeIndex)
                        .Material = PipeSizeRange(PSRIndex).Material
                        .Size = PipeSizeRange(PSRIndex).DiscreteSizeList(Closest).MSize
                        .MaterialType = PipeSizeRange(PSRIndex).DiscreteSizeList(Closest).MType

                        GetPipeMST(.Material, .Size, .MaterialType, PipeMaterialBox, PipeSizeBox, PipeTypeBox)
                        If PipeTypeBox > 0 Then
                            ou = .IDUnits
                            With COMPDATA.PipeMaterialList(PipeMaterialBox).PipeSize(PipeSizeBox).PipeType(PipeTypeBox)
                                PipeObj(PipeIndex).ID = CSng(.ID * UNITS.Convert_To_Feet(.IDUnits) * UNITS.Convert_From_Feet(ou))
                            End With
                        End If
                    End With
                End If
            End If
        Next

    End Sub

End Module
