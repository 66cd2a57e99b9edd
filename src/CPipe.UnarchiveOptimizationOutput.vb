' Restores a pipe's optimization results from a delimited archive string by reading values in a
' fixed order through one shared cursor, and also pulls single output values from such a string.
' UnarchiveOptimizationOutput reads a three-value header. Then, only when automated sizing is in
' use, it follows one of three layouts chosen by mvarOptimizeFlag and writes the values into the
' pipe's fields, its cost type arrays and its constraint status grid. Every Get*Data call moves
' cnt past the value it reads, so the calls must come in the order the archive was written; one
' missing or extra read shifts every later value. GetArchiveOutputValue walks the same kind of
' string to a position picked by InputType and returns the number found there as text.
Option Strict Off
Option Explicit On

Partial Friend Class CPipe
#Region "Variables"



#End Region

#Region "Unarchive Output String"
    ''' <summary>
    ''' Loads the archived solver results back into this pipe. Each call below reads the next value
    ''' at cnt and moves cnt forward, so reordering any two reads corrupts everything after them.
    ''' </summary>
    Friend Sub UnarchiveOptimizationOutput(ByRef ArchiveString As String)
        ' In EXE mode a failing statement is skipped and reading goes on with the next one; the
        ' ErrFlag values filled by the reads are never tested in this method.
        If EXE_Mode Then On Error Resume Next

        Dim ErrFlag As Integer
        Dim cnt As Integer = 1 'start at beginning of archive string

        Dim sepIndex As Integer = 0 '0:no reformat comma delimit, 1:all sub-params space delimited

        Dim NumConstraints As Integer
        Dim CostTypesFlag As Integer

        ' Every branch below reads its own count into NumConstraints before comparing it, so this
        ' header count only moves the cursor past its position.
        GetIntegerData(ArchiveString, cnt, sepIndex, NumConstraints, ErrFlag)
        GetIntegerData(ArchiveString, cnt, sepIndex, CostTypesFlag, ErrFlag)

        Dim OptimizeFlag As Integer
        ' The Select below branches on the field mvarOptimizeFlag, not on this local value.
        GetIntegerData(ArchiveString, cnt, sepIndex, OptimizeFlag, ErrFlag)

        Dim CostAmount As Single
        Dim StatusValue As Integer
        Dim StringValue As String

        ' When no automated sizing is in use, only the three header values are consumed and no
        ' field changes; an mvarOptimizeFlag other than 0, 1, 2 or 5 behaves the same way.
        If IsAutomatedSizingUsedAny() Then
            Dim i As Integer
            Dim k As Integer

            Select Case mvarOptimizeFlag

                Case 0 'ss_themesize
                    'pipe-specific
                    GetIntegerData(ArchiveString, cnt, sepIndex, NumConstraints, ErrFlag)

                    'constraints
                    GetIntegerData(ArchiveString, cnt, sepIndex, mvarMaxNumConstParams, ErrFlag)
                    ' The status grid is filled only if the archived constraint count equals the
                    ' pipe's current mvarNumConstraints; with 2 constraints and 3 parameters, six
                    ' integers are read row by row: (1,1), (1,2), (1,3), (2,1), (2,2), (2,3).
                    If (mvarMaxNumConstParams > 0) And (NumConstraints = mvarNumConstraints) Then
                        Call ResetContinousConstraintStatus(mvarMaxNumConstParams)

                        For i = 1 To NumConstraints
                            For k = 1 To mvarMaxNumConstParams
                                GetIntegerData(ArchiveString, cnt, sepIndex, StatusValue, ErrFlag)
                                mvarContinousConstraintStatus(i, k) = StatusValue
                            Next k
                        Next i
                    Else
                        ' On a count mismatch, or when there are no parameters, the grid is reset
                        ' with size 0 and no status values are read here.
                        Call ResetContinousConstraintStatus((0))
                    End If

                    ' Both strings are read into StringValue and dropped, which only moves the
                    ' cursor past them.
                    GetStringData(ArchiveString, cnt, sepIndex, StringValue, ErrFlag, True)
                    GetStringData(ArchiveString, cnt, sepIndex, StringValue, ErrFlag, True)

                    GetSingleData(ArchiveString, cnt, sepIndex, OriginalTotalCost, ErrFlag)

                Case 2 'ss_pricesize
                    ' The cost type lists are present only when the header flag is 1; otherwise
                    ' reading goes straight to the constraint count.
                    If CostTypesFlag = 1 Then
                        'cost types
                        NumConstraints = 0
                        GetIntegerData(ArchiveString, cnt, sepIndex, NumConstraints, ErrFlag)
                        ' The archived count sizes the arrays through ResetCostTypeAmounts, but
                        ' the loop runs to mvarNumCostTypeAmounts; NumConstraints serves here only
                        ' as a temporary integer.
                        Call ResetCostTypeAmounts(NumConstraints, objtypesEnum.objtypePipe)
                        ' Each entry takes three values in order: an integer type, a single amount
                        ' and a string description, so two entries consume six values.
                        For i = 1 To mvarNumCostTypeAmounts
                            GetIntegerData(ArchiveString, cnt, sepIndex, NumConstraints, ErrFlag)
                            CostType(i) = NumConstraints
                            GetSingleData(ArchiveString, cnt, sepIndex, CostAmount, ErrFlag)
                            CostTypeAmount(i) = CostAmount
                            GetStringData(ArchiveString, cnt, sepIndex, StringValue, ErrFlag, True)
                            CostTypeDBDesc(i) = StringValue
                        Next i

                        'add loss cost types
                        NumConstraints = 0
                        GetIntegerData(ArchiveString, cnt, sepIndex, NumConstraints, ErrFlag)
                        ' The add-loss cost types follow the same count-then-triples layout,
                        ' stored in the AddLoss arrays.
                        Call ResetCostTypeAmounts(NumConstraints, objtypesEnum.objtypeAddLoss)
                        For i = 1 To mvarNumAddLossCostTypeAmounts
                            GetIntegerData(ArchiveString, cnt, sepIndex, NumConstraints, ErrFlag)
                            AddLossCostType(i) = NumConstraints
                            GetSingleData(ArchiveString, cnt, sepIndex, CostAmount, ErrFlag)
                            AddLossCostTypeAmount(i) = CostAmount
                            GetStringData(ArchiveString, cnt, sepIndex, StringValue, ErrFlag, True)
                            AddLossCostTypeDBDesc(i) = StringValue
                        Next i
                    End If

                    ' This count is the one compared with mvarNumConstraints in the constraint
                    ' block below.
                    GetIntegerData(ArchiveString, cnt, sepIndex, NumConstraints, ErrFlag)

                    'constraints
                    GetIntegerData(ArchiveString, cnt, sepIndex, mvarMaxNumConstParams, ErrFlag)
                    If (mvarMaxNumConstParams > 0) And (NumConstraints = mvarNumConstraints) Then
                        Call ResetContinousConstraintStatus(mvarMaxNumConstParams)

                        For i = 1 To NumConstraints
                            For k = 1 To mvarMaxNumConstParams
                                GetIntegerData(ArchiveString, cnt, sepIndex, StatusValue, ErrFlag)
                                mvarContinousConstraintStatus(i, k) = StatusValue
                            Next k
                        Next i
                    Else
                        Call ResetContinousConstraintStatus((0))
                    End If

                    GetStringData(ArchiveString, cnt, sepIndex, StringValue, ErrFlag, True)

                    GetStringData(ArchiveString, cnt, sepIndex, StringValue, ErrFlag, True)

                    GetSingleData(ArchiveString, cnt, sepIndex, OriginalTotalCost, ErrFlag)

                Case 1, 5 ' ss_totalcostdiffsize, ss_costpersizesolution
                    ' Solver results come first in this layout: inside diameter in feet and flow
                    ' area in square feet, then geometry, material, size and material type.
                    GetSingleData(ArchiveString, cnt, sepIndex, mvarSolverIDFeet, ErrFlag)
                    GetSingleData(ArchiveString, cnt, sepIndex, mvarSolverAreaSqFt, ErrFlag)

                    GetIntegerData(ArchiveString, cnt, sepIndex, Geometry, ErrFlag)
                    GetStringData(ArchiveString, cnt, sepIndex, Material, ErrFlag, True)

                    GetStringData(ArchiveString, cnt, sepIndex, SolverSize, ErrFlag, True)
                    GetStringData(ArchiveString, cnt, sepIndex, SolverMaterialType, ErrFlag, True)

                    ' For geometry 4 the duct width and height are not taken from the archive;
                    ' they are looked up from the material, size and material type that were just
                    ' read.
                    If Geometry = 4 Then
                        mvarSolverDuctWidthFeet = GetMaterialDuctWidth_Feet(Material, SolverSize, SolverMaterialType)
                        mvarSolverDuctHeightFeet = GetMaterialDuctHeight_Feet(Material, SolverSize, SolverMaterialType)
                    End If

                    ' Runs once all solver geometry values above are set, and before the
                    ' continuous sizes are read.
                    Call CalcPipeArea(diaChangeEnum.diaSolver, True)

                    ' Read and discarded so that the continuous sizes line up.
                    GetStringData(ArchiveString, cnt, sepIndex, StringValue, ErrFlag, True)

                    GetSingleData(ArchiveString, cnt, sepIndex, ContinuousDiaFt, ErrFlag)

                    GetSingleData(ArchiveString, cnt, sepIndex, ContinuousWidthFt, ErrFlag)
                    GetSingleData(ArchiveString, cnt, sepIndex, ContinuousHeightFt, ErrFlag)

                    ' Three integer counts follow, one each for diameter, width and height, in
                    ' that order.
                    GetIntegerData(ArchiveString, cnt, sepIndex, DiaNumDiscreteFromCont, ErrFlag)
                    GetIntegerData(ArchiveString, cnt, sepIndex, WidthNumDiscreteFromCont, ErrFlag)
                    GetIntegerData(ArchiveString, cnt, sepIndex, HeightNumDiscreteFromCont, ErrFlag)

                    ' From here on the layout matches the ss_pricesize branch: optional cost
                    ' types, constraint count and grid, two discarded strings, then
                    ' OriginalTotalCost.
                    If CostTypesFlag = 1 Then
                        'cost types
                        NumConstraints = 0
                        GetIntegerData(ArchiveString, cnt, sepIndex, NumConstraints, ErrFlag)
                        Call ResetCostTypeAmounts(NumConstraints, objtypesEnum.objtypePipe)
                        For i = 1 To mvarNumCostTypeAmounts
                            GetIntegerData(ArchiveString, cnt, sepIndex, NumConstraints, ErrFlag)
                            CostType(i) = NumConstraints
                            GetSingleData(ArchiveString, cnt, sepIndex, CostAmount, ErrFlag)
                            CostTypeAmount(i) = CostAmount
                            GetStringData(ArchiveString, cnt, sepIndex, StringValue, ErrFlag, True)
                            CostTypeDBDesc(i) = StringValue
                        Next i

                        'add loss cost types
                        NumConstraints = 0
                        GetIntegerData(ArchiveString, cnt, sepIndex, NumConstraints, ErrFlag)
                        Call ResetCostTypeAmounts(NumConstraints, objtypesEnum.objtypeAddLoss)
                        For i = 1 To mvarNumAddLossCostTypeAmounts
                            GetIntegerData(ArchiveString, cnt, sepIndex, NumConstraints, ErrFlag)
                            AddLossCostType(i) = NumConstraints
                            GetSingleData(ArchiveString, cnt, sepIndex, CostAmount, ErrFlag)
                            AddLossCostTypeAmount(i) = CostAmount
                            GetStringData(ArchiveString, cnt, sepIndex, StringValue, ErrFlag, True)
                            AddLossCostTypeDBDesc(i) = StringValue
                        Next i
                    End If

                    GetIntegerData(ArchiveString, cnt, sepIndex, NumConstraints, ErrFlag)

                    'constraints
                    GetIntegerData(ArchiveString, cnt, sepIndex, mvarMaxNumConstParams, ErrFlag)
                    If (mvarMaxNumConstParams > 0) And (NumConstraints = mvarNumConstraints) Then
                        Call ResetContinousConstraintStatus(mvarMaxNumConstParams)

                        For i = 1 To NumConstraints
                            For k = 1 To mvarMaxNumConstParams
                                GetIntegerData(ArchiveString, cnt, sepIndex, StatusValue, ErrFlag)
                                mvarContinousConstraintStatus(i, k) = StatusValue
                            Next k
                        Next i
                    Else
                        Call ResetContinousConstraintStatus((0))
                    End If

                    GetStringData(ArchiveString, cnt, sepIndex, StringValue, ErrFlag, True)

                    GetStringData(ArchiveString, cnt, sepIndex, StringValue, ErrFlag, True)

                    GetSingleData(ArchiveString, cnt, sepIndex, OriginalTotalCost, ErrFlag)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Returns, as text, one archived number chosen by InputType: -1 gives the 15th value and -2
    ''' the 16th; any other InputType gets the not-available text with ReturnErrFlag set to -1.
    ''' </summary>
    Friend Sub GetArchiveOutputValue(ByRef ArchiveString As String, ByRef InputType As Integer, ByRef ReturnStringValue As String, ByRef ReturnErrFlag As Integer)
        If EXE_Mode Then On Error Resume Next

        Dim ErrFlag As Integer
        Dim cnt As Integer = 1 'start at beginning of archive string
        Dim sepIndex As Integer = 0 '0:no reformat comma delimit, 1:all sub-params space delimited

        ' Stays 0 only for the two InputType cases that exit early.
        ReturnErrFlag = 0 'assume no error

        Dim dblOutputValue As Double
        Dim intOutputValue As Integer

        ' Only this first value is read as an integer; the fourteen reads after it are doubles,
        ' each overwriting dblOutputValue.
        GetIntegerData(ArchiveString, cnt, sepIndex, intOutputValue, ErrFlag) 'OptimizeFlag
        GetDoubleData(ArchiveString, cnt, sepIndex, dblOutputValue, ErrFlag) 'NumPipes
        GetDoubleData(ArchiveString, cnt, sepIndex, dblOutputValue, ErrFlag) 'ConstraintNum
        GetDoubleData(ArchiveString, cnt, sepIndex, dblOutputValue, ErrFlag) 'DiameterFt
        GetDoubleData(ArchiveString, cnt, sepIndex, dblOutputValue, ErrFlag) 'NominalDiameterIn
        GetDoubleData(ArchiveString, cnt, sepIndex, dblOutputValue, ErrFlag) 'FirstCost
        GetDoubleData(ArchiveString, cnt, sepIndex, dblOutputValue, ErrFlag) 'FirstCost
        GetDoubleData(ArchiveString, cnt, sepIndex, dblOutputValue, ErrFlag) 'FirstCost
        GetDoubleData(ArchiveString, cnt, sepIndex, dblOutputValue, ErrFlag) 'FirstCost
        GetDoubleData(ArchiveString, cnt, sepIndex, dblOutputValue, ErrFlag) 'FixedCost
        GetDoubleData(ArchiveString, cnt, sepIndex, dblOutputValue, ErrFlag) 'FixedCost
        GetDoubleData(ArchiveString, cnt, sepIndex, dblOutputValue, ErrFlag) 'FixedCost
        GetDoubleData(ArchiveString, cnt, sepIndex, dblOutputValue, ErrFlag) 'FixedCost
        GetDoubleData(ArchiveString, cnt, sepIndex, dblOutputValue, ErrFlag) 'OMCost
        GetDoubleData(ArchiveString, cnt, sepIndex, dblOutputValue, ErrFlag) 'OMCost

        ' At this point dblOutputValue holds the fourteenth double read after the leading integer.
        If InputType = -1 Then 'CostName 
            ReturnStringValue = dblOutputValue.ToString
            Exit Sub
        End If

        ' The fifteenth double, which is returned for InputType -2.
        GetDoubleData(ArchiveString, cnt, sepIndex, dblOutputValue, ErrFlag) 'CostName 

        If InputType = -2 Then 'CostName 
            ReturnStringValue = dblOutputValue.ToString
            Exit Sub
        End If

        ' For every other InputType, the remaining reads only walk the cursor through the rest of
        ' the record; no value from them is returned.
        GetDoubleData(ArchiveString, cnt, sepIndex, dblOutputValue, ErrFlag) 'NominalDiameterIn
        GetDoubleData(ArchiveString, cnt, sepIndex, dblOutputValue, ErrFlag) 'ConstraintNum() As Single
        GetIntegerData(ArchiveString, cnt, sepIndex, intOutputValue, ErrFlag) 'Num Constraints
        Dim j As Integer = 1
        Dim i As Integer
        ' Reads one double per archived constraint; with a count of 3 it reads three, and with a
        ' count of 0 or less the loop body never runs.
        For i = j To intOutputValue
            GetDoubleData(ArchiveString, cnt, sepIndex, dblOutputValue, ErrFlag) 'ConstraintNum() As Single
        Next i

        GetIntegerData(ArchiveString, cnt, sepIndex, intOutputValue, ErrFlag) 'NumAddLossSymbolsString
        GetIntegerData(ArchiveString, cnt, sepIndex, intOutputValue, ErrFlag) 'NumErrInfoMsgsString
        ' Reached by every InputType other than -1 and -2, so the caller gets the not-available
        ' text and the -1 flag.
        ReturnStringValue = GetSpecialOutputTextNA()
        ReturnErrFlag = -1
    End Sub

#End Region

End Class
