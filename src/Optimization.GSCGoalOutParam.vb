' Translates optimizer goal settings into integer output flag codes, formats optimization method
' names and objective values for display, builds the Beta method goal constraints, and creates
' common size and maximum cost groups from link and pump settings. GetObjectiveString relies on
' GetObjectiveValue, which reads the module-level objective, ContinuousObjective and scaling data,
' and returns zero for the 1.0E+30 sentinel or for non-positive values.
' UpdateGSCBetaMethodConstraints writes two entries of ConstraintValue for each applied goal. When
' it initializes without a preset limit, it first calls itself once to measure those entries and
' then chooses GSCBeta. The group builders read pipe LinkData and pump cost group names and turn
' them into group membership through MakeCSGorMCG and JustAddObjToCSG.
Option Strict Off
Option Explicit On

Partial Module Optimization

#Region "GSC Goal/Search Stuff"

    ''' <summary>
    ''' Looks up an integer code from ObjType, then GoalIndex, and for paired goals from Direction:
    ''' Direction = 1 picks the first code of the pair, and any other value, including the default
    ''' 0, picks the second. A GoalIndex not listed for a handled ObjType is logged through
    ''' CommonFiles.WriteLog and returns 0, while an ObjType matching no case returns 0 without
    ''' logging. Cases are tested top to bottom, so the two enum cases win over any later numeric
    ''' case with the same value. Example: gscPipe, GoalIndex 2, Direction 1 gives 5, and Direction
    ''' 0 gives 6.
    ''' </summary>
    Friend Function GetGSCGoalOutParam(ByRef ObjType As Integer, ByRef GoalIndex As Integer, Optional ByRef Direction As Integer = 0) As Integer
        ' Stays 0 whenever no case assigns a code.
        Dim SpecialFlag As Integer = 0

        Select Case ObjType
            Case GlobalMod.gscObjectEnum.gscDiameter
                ' Select Case True takes the first case whose comparison is true; each compares
                ' GoalIndex with a different constant, so at most one matches. None of the
                ' diameter codes depend on Direction.
                Select Case True
                    Case GoalIndex = 0 'Minimum last year's diameter
                        SpecialFlag = 3

                    Case GoalIndex = 1 'Minimum current year's diameter
                        SpecialFlag = 4
                    Case GoalIndex = 2 'Minimum Hazen-Williams roughness
                        SpecialFlag = 18

                    Case GoalIndex = 3 'Minimum number of pipes in each loop
                        SpecialFlag = 31

                    Case GoalIndex = 4 'Minimum exit age
                        SpecialFlag = 69
                    Case Else
                        CommonFiles.WriteLog()
                End Select

            ' Pipe goals 0 to 27 are all listed. Source order does not matter because each value
            ' appears once, so 17 and 18 sitting among lower indices is harmless. Example:
            ' GoalIndex 17 with Direction 1 gives 32.
            Case GlobalMod.gscObjectEnum.gscPipe
                Select Case GoalIndex
                    Case 0 '(PipeFlowMaxFlag     "Maximum Flow Rate (Absolute Value)
                        If Direction = 1 Then
                            SpecialFlag = 1
                        Else
                            SpecialFlag = 2
                        End If

                    Case 1 '(FullPipeFlowMinFlag    "Full Pipe Minimum Flow"
                        SpecialFlag = 4

                    Case 2 '(PipeFlowMaxVol      "Maximum Flow Velocity (Absolute Value)
                        If Direction = 1 Then
                            SpecialFlag = 5
                        Else
                            SpecialFlag = 6
                        End If


                    Case 3 '(PipeFlowMaxHDF     "Maximum Head-Flow Gradient (Absolute Value)
                        If Direction = 1 Then
                            SpecialFlag = 11
                        Else
                            SpecialFlag = 12
                        End If


                    Case 4 '(PipePresBurstP      "Minimum Internal Pressure Bursting
                        If Direction = 1 Then
                            SpecialFlag = 8
                        Else
                            SpecialFlag = 9
                        End If

                    Case 5 '(PipePresBurstN      "Minimum External Pressure Bursting
                        SpecialFlag = 14

                    Case 6 '(PipeFlowBuckP      "Minimum Positive Local Pressure Buckling
                        SpecialFlag = 15

                    Case 7 '(PipeFlowBuckN      "Minimum Negative Local Pressure Buckling
                        If Direction = 1 Then
                            SpecialFlag = 29
                        Else
                            SpecialFlag = 30
                        End If

                    Case 8 '(pipeFlowMaxPresP      "Minimum Positive Flow Pressure"
                        If Direction = 1 Then
                            SpecialFlag = 27
                        Else
                            SpecialFlag = 28
                        End If

                    Case 9 '(PipeFlowMinPresP      "Minimum Positive Flow Pressure
                        SpecialFlag = 142

                    Case 10 '(PipeDiameter     "Maximum Diameter Lim: 120
                        SpecialFlag = 24

                    Case 11 '(PipeDiameterHazen "Hazen Williams Roughness Coefficient"
                        SpecialFlag = 31

                    Case 12 '(PipeDiameterLast     "Nominal Diameter Last Year"
                        SpecialFlag = 26


                    Case 13 '(Pipe Slope    "Maximum Pipeline Slope (in the flow direction)
                        If Direction = 1 Then
                            SpecialFlag = 35
                        Else
                            SpecialFlag = 36
                        End If
                    Case 17 '(Pipe Depth
                        If Direction = 1 Then
                            SpecialFlag = 32
                        Else
                            SpecialFlag = 33
                        End If
                    Case 14 '(PipeMaxSlopeUp    "Maximum Pipeline Slope in the Upward Direction
                        SpecialFlag = 38

                    Case 18 '(Pipe Flow Max Area
                        SpecialFlag = 152

                    Case 15 '(PipeMaxSlopeDown    "Maximum Pipeline Slope in the Downward Direction
                        If Direction = 1 Then
                            SpecialFlag = 71
                        Else
                            SpecialFlag = 72
                        End If

                    Case 16 '(LinkDiam constraint)
                        SpecialFlag = 69


                    Case 19 '(LinkPresP constraint)
                        If Direction = 1 Then
                            SpecialFlag = 87
                        Else
                            SpecialFlag = 88
                        End If

                    Case 20 '(PipeLenUpperSpecialFlag constraint)
                        If Direction = 1 Then
                            SpecialFlag = 42
                        Else
                            SpecialFlag = 43
                        End If

                    Case 21 '(PipeLenLowerFlag constraint)
                        If Direction = 1 Then
                            SpecialFlag = 39
                        Else
                            SpecialFlag = 40
                        End If

                    Case 22 '(NumPipesSpecialFlag constraint)
                        If Direction = 1 Then
                            SpecialFlag = 83
                        Else
                            SpecialFlag = 84
                        End If

                    ' Indices 23 to 25 produce negative codes but are still paired by Direction;
                    ' for example, 23 gives -5 for Direction 1 and -11 otherwise.
                    Case 23
                        If Direction = 1 Then
                            SpecialFlag = -5
                        Else
                            SpecialFlag = -11
                        End If
                    Case 24
                        If Direction = 1 Then
                            SpecialFlag = -6
                        Else
                            SpecialFlag = -12
                        End If

                    Case 25
                        If Direction = 1 Then
                            SpecialFlag = -7
                        Else
                            SpecialFlag = -13
                        End If


                    Case 26
                        If Direction = 1 Then
                            SpecialFlag = 125
                        Else
                            SpecialFlag = 126
                        End If

                    Case 27
                        If Direction = 1 Then
                            SpecialFlag = 165
                        Else
                            SpecialFlag = 166
                        End If

                    Case Else
                        CommonFiles.WriteLog()
                End Select

            ' These eleven object types share one table. It starts at GoalIndex 1, so GoalIndex 0
            ' is logged and yields 0. Compared with ObjType 1, the codes for indices 4, 5 and 6
            ' are rotated: here 4 gives 14/15, 5 gives 9/10 and 6 gives 7/8.
            Case 5, 6, 8, 10, 12, 13, 14, 18, 19, 20, 21
                Select Case GoalIndex
                    Case 1
                        SpecialFlag = 29
                    Case 2
                        If Direction = 1 Then
                            SpecialFlag = 3
                        Else
                            SpecialFlag = 4
                        End If
                    Case 3
                        If Direction = 1 Then
                            SpecialFlag = 1
                        Else
                            SpecialFlag = 2
                        End If
                    Case 5
                        If Direction = 1 Then
                            SpecialFlag = 9
                        Else
                            SpecialFlag = 10
                        End If
                    Case 6
                        If Direction = 1 Then
                            SpecialFlag = 7
                        Else
                            SpecialFlag = 8
                        End If
                    Case 4
                        If Direction = 1 Then
                            SpecialFlag = 14
                        Else
                            SpecialFlag = 15
                        End If
                    Case Else
                        CommonFiles.WriteLog()
                End Select

            ' Uses the same codes as the shared table for indices 1 to 3, but index 4 gives 9/10,
            ' 5 gives 7/8 and 6 gives 14/15. Example: GoalIndex 4 with Direction 1 returns 9 here
            ' and 14 for ObjType 5.
            Case 1
                Select Case GoalIndex
                    Case 1
                        SpecialFlag = 29
                    Case 2
                        If Direction = 1 Then
                            SpecialFlag = 3
                        Else
                            SpecialFlag = 4
                        End If
                    Case 3
                        If Direction = 1 Then
                            SpecialFlag = 1
                        Else
                            SpecialFlag = 2
                        End If
                    Case 4
                        If Direction = 1 Then
                            SpecialFlag = 9
                        Else
                            SpecialFlag = 10
                        End If
                    Case 5
                        If Direction = 1 Then
                            SpecialFlag = 7
                        Else
                            SpecialFlag = 8
                        End If
                    Case 6
                        If Direction = 1 Then
                            SpecialFlag = 14
                        Else
                            SpecialFlag = 15
                        End If
                    Case Else
                        CommonFiles.WriteLog()
                End Select

            ' Indices 1 to 5 match ObjType 1, and index 10 takes the 14/15 pair. Indices 6 to 9
            ' and 11 give single codes that ignore Direction, several of them negative.
            Case 9
                Select Case GoalIndex
                    Case 1
                        SpecialFlag = 29
                    Case 2
                        If Direction = 1 Then
                            SpecialFlag = 3
                        Else
                            SpecialFlag = 4
                        End If
                    Case 3
                        If Direction = 1 Then
                            SpecialFlag = 1
                        Else
                            SpecialFlag = 2
                        End If
                    Case 4
                        If Direction = 1 Then
                            SpecialFlag = 9
                        Else
                            SpecialFlag = 10
                        End If
                    Case 5
                        If Direction = 1 Then
                            SpecialFlag = 7
                        Else
                            SpecialFlag = 8
                        End If
                    Case 6
                        SpecialFlag = 52
                    Case 7
                        SpecialFlag = 11
                    Case 8
                        SpecialFlag = -7
                    Case 11
                        SpecialFlag = -23
                    Case 9
                        SpecialFlag = -9
                    Case 10
                        If Direction = 1 Then
                            SpecialFlag = 14
                        Else
                            SpecialFlag = 15
                        End If
                    Case Else
                        CommonFiles.WriteLog()
                End Select

            ' Has only two goals, both paired by Direction and counted from GoalIndex 0.
            Case 11
                Select Case GoalIndex
                    Case 0
                        If Direction = 1 Then
                            SpecialFlag = 3
                        Else
                            SpecialFlag = 4
                        End If
                    Case 1
                        If Direction = 1 Then
                            SpecialFlag = 9
                        Else
                            SpecialFlag = 10
                        End If
                    Case Else
                        CommonFiles.WriteLog()
                End Select

            ' This table is zero-based: indices 0 to 3 carry the pairs 3/4, 1/2, 9/10 and 7/8, the
            ' same sequence that ObjType 1 uses for indices 2 to 5.
            Case 3
                Select Case GoalIndex
                    Case 0
                        If Direction = 1 Then
                            SpecialFlag = 3
                        Else
                            SpecialFlag = 4
                        End If
                    Case 1
                        If Direction = 1 Then
                            SpecialFlag = 1
                        Else
                            SpecialFlag = 2
                        End If
                    Case 2
                        If Direction = 1 Then
                            SpecialFlag = 9
                        Else
                            SpecialFlag = 10
                        End If
                    Case 3
                        If Direction = 1 Then
                            SpecialFlag = 7
                        Else
                            SpecialFlag = 8
                        End If
                    Case Else
                        CommonFiles.WriteLog()
                End Select

            ' Indices 0 to 2 give fixed codes, and 3 to 7 are Direction pairs, with 5 taking 14/15
            ' and 6 and 7 taking 9/10 and 7/8.
            Case 15
                Select Case GoalIndex
                    Case 0
                        SpecialFlag = -7
                    Case 1
                        SpecialFlag = 30
                    Case 2
                        SpecialFlag = 29
                    Case 3
                        If Direction = 1 Then
                            SpecialFlag = 3
                        Else
                            SpecialFlag = 4
                        End If
                    Case 4
                        If Direction = 1 Then
                            SpecialFlag = 1
                        Else
                            SpecialFlag = 2
                        End If
                    Case 6
                        If Direction = 1 Then
                            SpecialFlag = 9
                        Else
                            SpecialFlag = 10
                        End If
                    Case 7
                        If Direction = 1 Then
                            SpecialFlag = 7
                        Else
                            SpecialFlag = 8
                        End If
                    Case 5
                        If Direction = 1 Then
                            SpecialFlag = 14
                        Else
                            SpecialFlag = 15
                        End If
                    Case Else
                        CommonFiles.WriteLog()
                End Select

            ' Types 4, 2 and 16 use the same two-entry table: GoalIndex 0 gives 28 and 1 gives 27,
            ' and neither depends on Direction.
            Case 4
                Select Case GoalIndex
                    Case 0
                        SpecialFlag = 28
                    Case 1
                        SpecialFlag = 27
                    Case Else
                        CommonFiles.WriteLog()
                End Select

            ' Mixes Direction pairs at indices 2 to 5 and 9 with fixed codes elsewhere; indices 6
            ' to 8 and 10 to 13 return negative codes.
            Case 17
                Select Case GoalIndex
                    Case 0
                        SpecialFlag = 30
                    Case 1
                        SpecialFlag = 29
                    Case 2
                        If Direction = 1 Then
                            SpecialFlag = 3
                        Else
                            SpecialFlag = 4
                        End If
                    Case 3
                        If Direction = 1 Then
                            SpecialFlag = 1
                        Else
                            SpecialFlag = 2
                        End If
                    Case 4
                        If Direction = 1 Then
                            SpecialFlag = 9
                        Else
                            SpecialFlag = 10
                        End If
                    Case 5
                        If Direction = 1 Then
                            SpecialFlag = 7
                        Else
                            SpecialFlag = 8
                        End If
                    Case 6
                        SpecialFlag = -3
                    Case 7
                        SpecialFlag = -4
                    Case 8
                        SpecialFlag = -7
                    Case 9
                        If Direction = 1 Then
                            SpecialFlag = 14
                        Else
                            SpecialFlag = 15
                        End If
                    Case 10
                        SpecialFlag = -28
                    Case 11
                        SpecialFlag = -37
                    Case 12
                        SpecialFlag = -9
                    Case 13
                        SpecialFlag = -33
                    Case Else
                        CommonFiles.WriteLog()
                End Select

            Case 2
                Select Case GoalIndex
                    Case 0
                        SpecialFlag = 28
                    Case 1
                        SpecialFlag = 27
                    Case Else
                        CommonFiles.WriteLog()
                End Select

            Case 16
                Select Case GoalIndex
                    Case 0
                        SpecialFlag = 28
                    Case 1
                        SpecialFlag = 27
                    Case Else
                        CommonFiles.WriteLog()
                End Select

            ' Types 7 and 27 share the same zero-based table of five Direction pairs.
            Case 7
                Select Case GoalIndex
                    Case 0
                        If Direction = 1 Then
                            SpecialFlag = 3
                        Else
                            SpecialFlag = 4
                        End If
                    Case 1
                        If Direction = 1 Then
                            SpecialFlag = 1
                        Else
                            SpecialFlag = 2
                        End If
                    Case 2
                        If Direction = 1 Then
                            SpecialFlag = 9
                        Else
                            SpecialFlag = 10
                        End If
                    Case 3
                        If Direction = 1 Then
                            SpecialFlag = 7
                        Else
                            SpecialFlag = 8
                        End If
                    Case 4
                        If Direction = 1 Then
                            SpecialFlag = 14
                        Else
                            SpecialFlag = 15
                        End If
                    Case Else
                        CommonFiles.WriteLog()
                End Select

            Case 27
                Select Case GoalIndex
                    Case 0
                        If Direction = 1 Then
                            SpecialFlag = 3
                        Else
                            SpecialFlag = 4
                        End If
                    Case 1
                        If Direction = 1 Then
                            SpecialFlag = 1
                        Else
                            SpecialFlag = 2
                        End If
                    Case 2
                        If Direction = 1 Then
                            SpecialFlag = 9
                        Else
                            SpecialFlag = 10
                        End If
                    Case 3
                        If Direction = 1 Then
                            SpecialFlag = 7
                        Else
                            SpecialFlag = 8
                        End If
                    Case 4
                        If Direction = 1 Then
                            SpecialFlag = 14
                        Else
                            SpecialFlag = 15
                        End If
                    Case Else
                        CommonFiles.WriteLog()
                End Select

        End Select

        Return SpecialFlag

    End Function

    ''' <summary>
    ''' Returns DesignVariableValue(Index) without any range check or conversion of its own.
    ''' </summary>
    Friend Function GetDesignVariableValue(ByRef Index As Integer) As Double
        Dim RetVal As Double

        RetVal = DesignVariableValue(Index)

        Return RetVal
    End Function

    ''' <summary>
    ''' Names the three gradient search methods for Index 1 to 3 and returns an empty string for any
    ''' other Index. LocalFormat picks the layout: 0 is the long name; 1, the default, is the short
    ''' name, two spaces and AddParen applied to the long name; 2 is the short name only; 3 is the
    ''' long name followed by AddParen of the short name. Any other LocalFormat leaves sTmp
    ''' unassigned, so Nothing is returned. Example: Index 2 with LocalFormat 2 gives SLP.
    ''' </summary>
    Friend Function GetGSCSearchMethodText(ByRef Index As Integer, Optional ByRef LocalFormat As Integer = 1) As String
        Dim sTmp As String
        Dim sTmpLong As String
        Dim sTmpShort As String

        Select Case Index
            Case 1
                sTmpLong = "Modified Method of Feasible Directions"
                sTmpShort = "MMFD"
            Case 2
                sTmpLong = "Sequential Linear Programming"
                sTmpShort = "SLP"
            Case 3
                sTmpLong = "Sequential Quadratic Programming"
                sTmpShort = "SQP"
            Case Else
                Return ""
        End Select

        Select Case LocalFormat
            Case 0
                sTmp = sTmpLong
            Case 1 'Default
                sTmp = sTmpShort
                sTmp &= "  " & AddParen(sTmpLong, False)
            Case 2
                sTmp = sTmpShort
            Case 3
                sTmp = sTmpLong
                sTmp &= "  " & AddParen(sTmpShort, False)

        End Select
        ' Assigning to the function name sets its return value, the same as Return does here.
        GetGSCSearchMethodText = sTmp

    End Function

    ''' <summary>
    ''' Uses the same layouts as GetGSCSearchMethodText, but the short and long names are equal, so
    ''' formats 1 and 3 repeat the name, once inside AddParen. Index must be 0 or 1. The default
    ''' LocalFormat here is 0, not 1.
    ''' </summary>
    Friend Function GetGSCGoalSeekMethodText(ByVal Index As Integer, Optional ByVal LocalFormat As Integer = 0) As String
        'Returns a string identifying the optimization goal method.
        'Supports both the long (Full name) and short text format.
        Dim sTmp As String
        Dim sTmpLong As String
        Dim sTmpShort As String

        Select Case Index
            Case 0
                sTmpLong = "Least Squares"
                sTmpShort = sTmpLong
            Case 1
                sTmpLong = "Beta Method"
                sTmpShort = sTmpLong
            Case Else
                Return ""
        End Select

        Select Case LocalFormat
            Case 0
                sTmp = sTmpLong
            Case 1 'Default
                sTmp = sTmpShort
                sTmp &= "  " & AddParen(sTmpLong, False)
            Case 2
                sTmp = sTmpShort
            Case 3
                sTmp = sTmpLong
                sTmp &= "  " & AddParen(sTmpShort, False)
        End Select

        Return sTmp
    End Function
    ''' <summary>
    ''' Indices 1 to 9 each map to a fixed name, and ShowDefaultText only changes index 1, appending
    ''' (Default). Any other Index matches no case and returns Nothing rather than an empty string.
    ''' </summary>
    Friend Function GetGoalSeekMethodText(ByVal Index As Integer, Optional ByVal ShowDefaultText As Boolean = False) As String
        'Returns a string identifying the optimization goal method.
        Dim sTmp As String

        Select Case Index
            Case 1
                sTmp = "Modified Method of Feasible Directions"
                If ShowDefaultText = True Then
                    sTmp &= " (Default)"
                End If
            Case 2
                sTmp = "Sequential Linear Programming"
            Case 3
                sTmp = "Sequential Quadratic Programming"
            Case 4
                sTmp = "Modern Penalty Method"
            Case 5
                sTmp = "Genetic Algorithm"
            Case 6
                sTmp = "Genetic Algorithm - Start Continuous MMFD"
            Case 7
                sTmp = "Genetic Algorithm - Start Continuous SQP"
            Case 8
                sTmp = "Genetic Algorithm - Start Continuous SLP"
            Case 9
                sTmp = "Genetic Algorithm - Start Continuous MPM"

        End Select

        GetGoalSeekMethodText = sTmp


    End Function

    ''' <summary>
    ''' Resets the best objective values from GetSpecialOutputFlags(3, False). In gscAccessUse mode
    ''' only the continuous best is set, to the negated result, and the discrete best keeps its
    ''' value. Otherwise both bests get the same value without negation.
    ''' </summary>
    Friend Sub ClearBestObjective()
        Dim iTmp As Integer
        Dim bTmp As Boolean

        If FORMMDI.gscAccess = gscAccessEnum.gscAccessUse Then
            iTmp = 3
            bTmp = False

            BestFeasibleContinuousObjective = -GetSpecialOutputFlags(iTmp, bTmp)
        Else
            iTmp = 3
            bTmp = False
            BestFeasibleContinuousObjective = GetSpecialOutputFlags(iTmp, bTmp)
            ' iTmp and bTmp are set again before each call, so every call receives 3 and False.
            iTmp = 3
            bTmp = False
            BestFeasibleDiscreteObjective = GetSpecialOutputFlags(iTmp, bTmp)
        End If


    End Sub

    Friend Sub XferOptCostInfo()
    End Sub
    ''' <summary>
    ''' Builds a display string for GetObjectiveValue(ObjType), picking a format from an estimate of
    ''' the number of digits before the decimal point.
    ''' </summary>
    Friend Function GetObjectiveString(Optional ByVal ObjType As Integer = 2) As String
        Dim tmpObjective As Double
        Dim FormatDigit As Integer
        Dim retval As String
        Dim DecimalDigitLen As Integer

        tmpObjective = GetObjectiveValue(ObjType)

        ' Values at or above 1.0E+30 show as blank. GetObjectiveValue already turns an objective
        ' at that level into 0, so this test only catches a result that reaches the level after
        ' scaling or conversion.
        If tmpObjective >= 1.0E+30 Then
            Return ""
        End If
        If tmpObjective > 0.0# Then
            ' Dividing the natural log by about 2.302585, which is ln 10, gives log10, and adding
            ' 1 estimates the digit count. CInt then rounds to the nearest integer, with halves
            ' going to even. Example: 1234 gives 3.09 + 1, which rounds to 4, so N0 prints 1,234,
            ' with separators following the current culture.
            DecimalDigitLen = CInt(System.Math.Log(tmpObjective) / 2.302585 + 1)
            ' Both branches above 1 print whole numbers with group separators, so any value with
            ' an estimate of 2 or more shows no decimals.
            If DecimalDigitLen > 3 Then
                retval = tmpObjective.ToString("N0")
            ElseIf DecimalDigitLen > 1 Then
                retval = tmpObjective.ToString("N0")
            ElseIf DecimalDigitLen < -2 Then
                retval = Format(tmpObjective, "Standard")

            Else
                ' Small values get DecimalDigitLen + 3 decimals. Example: 0.05 gives log10 -1.30 +
                ' 1 = -0.30, which rounds to 0, so the pattern is 0.000 and the text is 0.050. By
                ' contrast, 5 gives 1.70, which rounds to 2, so it prints as 5 through N0.
                FormatDigit = DecimalDigitLen + 3
                retval = Format(tmpObjective, "0." & StrDup(FormatDigit, "0"))

            End If
        Else
            ' Zero and negative values print in Standard format; GetObjectiveValue returns 0 for
            ' any non-positive working value.
            retval = Format(tmpObjective, "Standard")
        End If

        Return retval

    End Function
    ''' <summary>
    ''' Returns the objective in user cost units. In gscAccessUse mode the raw objective is used
    ''' with a factor of 1. Otherwise ObjType 1 reads ContinuousObjective, 2 reads objective times
    ''' ObjScaleFactor, and any other ObjType reads objective with no conversion. A 1.0E+30 sentinel
    ''' in objective, or a non-positive working value, returns 0.
    ''' </summary>
    Friend Function GetObjectiveValue(Optional ByVal ObjType As Integer = 2, Optional ByVal ConvertToUserUnits As Boolean = True) As Double
        Dim ConversionFactor As Single
        Dim TmpObj As Double
        Dim retval As Double

        If FORMMDI.gscAccess = gscAccessEnum.gscAccessUse Then
            TmpObj = objective
            ConversionFactor = 1
        Else ' gscAccessNormal

            ' A conversion factor is only looked up for ObjType 1 and 2. If the category is
            ' neither monetary nor engineering, the Single keeps its default of 0, so the
            ' converted result is 0 unless ConvertToUserUnits is False.
            If ObjType <= 2 Then
                Select Case OptimizationData.ObjectiveCategory
                    Case optobjCategoryEnum.optobjCatMonetary
                        ConversionFactor = Convert_From_USDollars(CostSettings.UserCostUnits)

                    Case optobjCategoryEnum.optobjCatEngineering
                        ' Engineering objectives are converted through ConvertEngCostValue using
                        ' the cost type held in ObjectiveCostType(1).
                        ConversionFactor = ConvertEngCostValue(OptimizationData.ObjectiveCostType(1), _
                                                               1, _
                                                               CostSettings.UserCostUnits)
                End Select

            End If
            If ObjType = 1 Then
                TmpObj = ContinuousObjective

            ElseIf ObjType = 2 Then
                TmpObj = objective * OptimizationData.ObjScaleFactor

            Else
                TmpObj = objective
                ConversionFactor = 1
            End If
        End If

        ' Passing False keeps the value in the units computed above, with scaling but without cost
        ' unit conversion.
        If Not ConvertToUserUnits Then
            ConversionFactor = 1
        End If

        ' The sentinel test reads objective for every ObjType, so a ContinuousObjective result is
        ' also zeroed while objective holds 1.0E+30.
        If objective >= 1.0E+30 Then
            retval = 0.0#
        ElseIf TmpObj > 0.0# Then
            retval = TmpObj * ConversionFactor
        End If

        Return retval

    End Function

    ''' <summary>
    ''' Builds the Beta method constraints. For the k-th applied goal, entries 2k-1 and 2k of
    ''' ConstraintValue hold d*G - GSCBeta and -d*G - GSCBeta, where d is the goal's deviation
    ''' measure, so both are non-positive exactly when |d*G| is at most GSCBeta. Goals with Apply
    ''' set to false take no slots, so the filled slots stay packed from index 1.
    ''' </summary>
    Private Sub UpdateGSCBetaMethodConstraints(Optional ByVal InitializeConstraints As Boolean = False)
        Dim PipeLenFlag As Single
        Dim G As Single
        Dim GoalObjective As Single
        Dim GoalIndex As Integer
        Dim LastIndex As Integer
        If InitializeConstraints Then
            ' A non-negative premAbsLimit is used directly as the bound.
            If GSCData.DOTCtrlData(Optimization.gscDotIndex.premAbsLimit).ParamVal >= 0 Then
                GSCBeta = GSCData.DOTCtrlData(Optimization.gscDotIndex.premAbsLimit).ParamVal
            Else
                ' With no preset limit, a recursive call without initialization first fills the
                ' constraints using a zero bound, so each entry holds plus or minus the weighted
                ' deviation. GSCBeta then becomes 0.9 times the metuni result that
                ' Find_MaxMin_AbsoluteValues_In_Array gives for those NumConstraints entries.
                GSCBeta = 0
                UpdateGSCBetaMethodConstraints()
                Dim metuni As Object = Nothing, foundLoc As Object = Nothing
                Find_MaxMin_AbsoluteValues_In_Array(ConstraintValue, NumConstraints, metuni, foundLoc)
                GSCBeta = 0.9 * metuni
            End If
        End If

        LastIndex = 0
        For GoalIndex = 1 To GSCManager.NumGoals
            With GSCManager.GoalObj(GoalIndex)
                If .Apply Then
                    LastIndex = LastIndex + 1
                    ' PipeLenFlag starts as the goal's target value. Branches that subtract the
                    ' target themselves set it to zero, which skips the later division.
                    PipeLenFlag = .GoalValueSolver
                    G = 1
                    ' premNormalizeFlag, rounded through NearInteger, selects the deviation
                    ' measure: 0 is the raw value, 1 is the value minus the target, 2 is the raw
                    ' value weighted by GoalWeighting, and 3 is the weighted difference. Only
                    ' values 0 to 3 are handled.
                    Select Case NearInteger(GSCData.DOTCtrlData(Optimization.gscDotIndex.premNormalizeFlag).ParamVal, True)
                        Case 0
                            GoalObjective = .GetCurrentSolverValue
                        Case 1
                            GoalObjective = .GetCurrentSolverValue - PipeLenFlag
                            PipeLenFlag = 0.0#
                        Case 2
                            GoalObjective = .GetCurrentSolverValue
                            G = .GoalWeighting
                        Case 3
                            GoalObjective = .GetCurrentSolverValue - PipeLenFlag
                            PipeLenFlag = 0.0#
                            G = .GoalWeighting
                    End Select
                    ' A target near zero, or one already subtracted, uses the deviation as is;
                    ' otherwise the deviation is taken relative to the target. Example: with flag
                    ' 0, target 50, current 55, G of 1 and GSCBeta of 0.1, the deviation is
                    ' (55-50)/50 = 0.1, so the pair is 0.0 and -0.2. With flag 1 the same goal
                    ' gives 5 - 0.1 and -5 - 0.1.
                    If Math.Abs(PipeLenFlag) < 0.0001 Then
                        ConstraintValue(2 * LastIndex - 1) = GoalObjective * G - GSCBeta
                        ConstraintValue((2 * LastIndex)) = -GoalObjective * G - GSCBeta
                    ElseIf Math.Abs(PipeLenFlag) > 0.0# Then
                        ConstraintValue(2 * LastIndex - 1) = (GoalObjective - PipeLenFlag) / Math.Abs(PipeLenFlag) * G - GSCBeta
                        ConstraintValue((2 * LastIndex)) = -(GoalObjective - PipeLenFlag) / Math.Abs(PipeLenFlag) * G - GSCBeta
                    End If
                End If
            End With
        Next
    End Sub

    Friend Sub FillCommonSizeGroups_DEAD(ByRef LocalTreeView As TreeView, _
                                       ByRef PipeTags As Integer(), _
                                       ByRef PipeIndexes As Integer(), _
                                       ByRef OnlyShowCustomGroups As Boolean, _
                                       ByRef NumBasisLinks As Integer, _
                                       ByRef NumLinks As Integer, _
                                       ByRef NumUnsizedPipes As Integer)
    End Sub

    ''' <summary>
    ''' Makes sure every workspace group with pipes has a basis pipe marked by a negative LinkData.
    ''' A group with none gets its first pipe as the basis: the group's SizeGroupPipeLinkTag takes
    ''' that pipe's Number, and the pipe's LinkData becomes -1. Groups with no pipes get a tag of 0.
    ''' </summary>
    Friend Sub ResetAllLinkBasisPipes_DEAD()
        Dim GroupIndex As Integer
        Dim pipecount As Integer
        Dim CurrPipeIndex As Integer
        Dim HasLinkedPipes As Boolean


        For GroupIndex = 1 To WkspGroups.NumGroups
            HasLinkedPipes = False
            With WkspGroups.Group(GroupIndex)

                If .NumPipes > 0 Then
                    For pipecount = 1 To .NumPipes
                        CurrPipeIndex = .PipeIndex(pipecount)
                        ' Any negative LinkData counts as an existing basis, so such a group is
                        ' left unchanged.
                        If PipeObj(CurrPipeIndex).LinkData < 0 Then
                            HasLinkedPipes = True
                            Exit For
                        End If
                    Next pipecount
                    If Not HasLinkedPipes Then
                        .SizeGroupPipeLinkTag = PipeObj(.PipeIndex(1)).Number
                        PipeObj(.PipeIndex(1)).LinkData = -1
                    End If
                Else
                    'clear
                    .SizeGroupPipeLinkTag = 0
                End If
            End With
        Next GroupIndex
    End Sub

    ''' <summary>
    ''' Turns each pump's per-cost-type maximum cost group names into group membership. For
    ''' material, installation and maintenance in turn, a name other than None is looked up among
    ''' groups of the matching type and created by MakeCSGorMCG if missing, and the pump's junction
    ''' is added to it. The pump's stored name is then set to None, so a later pass skips that cost
    ''' type, while a failed creation leaves the stored name in place.
    ''' </summary>
    Friend Sub CreateMaximumCostGroupsFromMercury()
        'Adds all cost groups that are defined explicitly by mercury lines
        Dim JctPumpIndex As Integer
        Dim Result As Boolean
        Dim JctIndex As Integer

        Dim MercuryMCGroupMaterial As String
        Dim MercuryMCGroupInstall As String
        Dim MercuryMCGroupMaint As String
        Dim MCGIndex As Integer
        ' Pumps are counted through NumberOfComponentTypes(17) and indexed from 1.
        For JctPumpIndex = 1 To NumberOfComponentTypes(17)

            ' Group membership is by junction index, found from the pump's Number tag.
            JctIndex = JctIndexFromTag(JctPump(JctPumpIndex).Number)

            MercuryMCGroupMaterial = JctPump(JctPumpIndex).GetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaterial)
            MercuryMCGroupInstall = JctPump(JctPumpIndex).GetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeInstallation)
            MercuryMCGroupMaint = JctPump(JctPumpIndex).GetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaintenance)

            ' Result is reset before each cost type, so a success for one type does not let the
            ' next one through.
            Result = False
            If MercuryMCGroupMaterial <> "None" Then
                MCGIndex = WkspGroups.GetGroupNameIndex(MercuryMCGroupMaterial, CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial)
                If MCGIndex = 0 Then
                    Result = MakeCSGorMCG(MercuryMCGroupMaterial, CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial)
                End If
                ' An existing group, shown by MCGIndex > 0, or a successful creation both lead to
                ' membership.
                If Result Or (MCGIndex > 0) Then
                    JctPump(JctPumpIndex).SetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaterial, "None")
                    JustAddObjToCSG(JctIndex, MercuryMCGroupMaterial, CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial)
                End If
            End If

            Result = False
            If MercuryMCGroupInstall <> "None" Then
                MCGIndex = WkspGroups.GetGroupNameIndex(MercuryMCGroupInstall, CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall)
                If MCGIndex = 0 Then
                    Result = MakeCSGorMCG(MercuryMCGroupInstall, CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall)
                End If
                If Result Or (MCGIndex > 0) Then
                    JctPump(JctPumpIndex).SetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeInstallation, "None")
                    JustAddObjToCSG(JctIndex, MercuryMCGroupInstall, CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall)
                End If
            End If

            Result = False
            If MercuryMCGroupMaint <> "None" Then
                MCGIndex = WkspGroups.GetGroupNameIndex(MercuryMCGroupMaint, CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint)
                If MCGIndex = 0 Then
                    Result = MakeCSGorMCG(MercuryMCGroupMaint, CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint)
                End If
                If Result Or (MCGIndex > 0) Then
                    JctPump(JctPumpIndex).SetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaintenance, "None")
                    JustAddObjToCSG(JctIndex, MercuryMCGroupMaint, CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint)
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' When any automated sizing is in use, places every pipe that has no common size group into
    ''' one based on its LinkData. A value of -1 gets a new group of its own. A positive value names
    ''' a partner pipe by tag, whose group is joined, or, if the partner has none, a new group is
    ''' created for both. A LinkData of 0 or any other negative value leaves the pipe alone.
    ''' </summary>
    Friend Sub CreateCommonSizeGroupsFromMercuryLinks()

        Dim PipeIndex As Integer
        Dim PartnerPipeIndex As Integer
        Dim LinkPipePartnerNumber As Integer
        Dim CreationStr As String 'pipe classes that dont exist and will be needed
        Dim CreationFlag As Boolean
        Dim CreationCnt As Integer
        Dim CSGIndex As Integer
        If IsAutomatedSizingUsedAny() Then
            For PipeIndex = 1 To GlobalMod.MaxPipeIndex
                If GetPipeCommonSizeGroupIndex(PipeIndex) = 0 Then
                    If GlobalMod.PipeObj(PipeIndex).LinkData = -1 Then
                        ' Finds the first CSG_n name not yet registered. CreationCnt starts at 0
                        ' on each call and keeps rising across pipes, so names already tried are
                        ' not tried again. Example: with CSG_1 and CSG_2 taken, the first new
                        ' group is CSG_3, and the next search starts at CSG_4.
                        Do
                            CreationCnt = CreationCnt + 1
                            CreationStr = "CSG_" & CreationCnt.ToString
                        Loop Until COMPDATA.GroupMasterRegistry.GetGroupNameIndex(CreationStr, CGroup.grouptypeEnum.grouptypeCommonSize) < 1
                        ' The pipe is only added if MakeCSGorMCG reports success.
                        CreationFlag = MakeCSGorMCG(CreationStr, CGroup.grouptypeEnum.grouptypeCommonSize)
                        If CreationFlag Then
                            JustAddObjToCSG(PipeIndex, CreationStr, CGroup.grouptypeEnum.grouptypeCommonSize)
                        End If
                    ElseIf GlobalMod.PipeObj(PipeIndex).LinkData > 0 Then
                        LinkPipePartnerNumber = GlobalMod.PipeObj(PipeIndex).LinkData
                        ' LinkData holds the partner's tag number, which is converted here to its
                        ' index.
                        PartnerPipeIndex = PipeIndexFromTag(LinkPipePartnerNumber)
                        CSGIndex = GetPipeCommonSizeGroupIndex(PartnerPipeIndex)
                        If CSGIndex = 0 Then
                            Do
                                CreationCnt = CreationCnt + 1
                                CreationStr = "CSG_" & CreationCnt.ToString
                            Loop Until COMPDATA.GroupMasterRegistry.GetGroupNameIndex(CreationStr, CGroup.grouptypeEnum.grouptypeCommonSize) < 1
                            CreationFlag = MakeCSGorMCG(CreationStr, CGroup.grouptypeEnum.grouptypeCommonSize)
                            If CreationFlag Then
                                ' The partner is added before this pipe, so both land in the newly
                                ' created group.
                                JustAddObjToCSG(PartnerPipeIndex, CreationStr, CGroup.grouptypeEnum.grouptypeCommonSize)
                                JustAddObjToCSG(PipeIndex, CreationStr, CGroup.grouptypeEnum.grouptypeCommonSize)
                            End If
                        ElseIf CSGIndex > 0 Then
                            ' The partner's group is joined by name, because JustAddObjToCSG takes
                            ' a group name rather than an index.
                            CreationStr = GetPipeCommonSizeGroupName(PartnerPipeIndex)
                            JustAddObjToCSG(PipeIndex, CreationStr, CGroup.grouptypeEnum.grouptypeCommonSize)
                        End If
                    End If
                End If
            Next PipeIndex
        End If
    End Sub

#End Region ' GSC Goal/Search Stuff

End Module
