' Groups the optimization helpers. They write pump-list and pump-constraint data to an open text
' file, convert objective cost types, categories and cost-per units between enum values, display
' names and packed numeric IDs, step the continuous optimizer one call at a time, and load default
' optimizer settings. The FromName lookups scan an enum range through the matching Name function,
' and the FromID functions cut digit pairs out of the text form of an ID. OptimizeContinuous
' shares state with its caller through ByRef Info and GetGradient, the design-variable and
' constraint arrays, and the IPRM/RPRM parameter arrays. It is driven by repeated calls, and each
' call resumes from the state those values hold.
Partial Module Optimization

    'DOTC versions
    Friend Sub SavePumpOptParameters(ByRef FileNum As Integer)
        'Save the optimization parameters
        'WHEN CALLING ANY NEW OPTIMIZE COMMON FUNCTIONS THAT ACCESS FILES,
        'WRITE A FILE INFO VARIABLE TO FILE, WITH JUST THAT VARIABLE

        If EXE_Mode Then On Error Resume Next

        Dim strWrite As String
        Dim k, j, i As Integer


        ' Writes a [PUMP LISTS] section: a count line, then for each list a header "Pump List i=
        ' name,count" followed by one line per pump, indented three spaces, holding list number,
        ' pump name, source and power. With EXE_Mode set, a failed write is skipped and the
        ' following writes still run.
        PrintLine(FileNum, " ")
        PrintLine(FileNum, "[PUMP LISTS]") 'Pump List Data
        PrintLine(FileNum, "Number Pump Lists =" + CommonStrings.ToSTR(NumberOfProjectPumpLists))
        For i = 1 To NumberOfProjectPumpLists
            With PumpLists(i)
                strWrite = "Pump List " + CommonStrings.ToSTR(i) + "= " + CommonStrings.RemoveFluidComma(.ListName, "", True)
                strWrite = strWrite + "," + CommonStrings.ToSTR(.NumPumpsInList)
                PrintLine((FileNum), strWrite)
                For j = 1 To .NumPumpsInList
                    ' The list number i repeats at the start of every pump line, so each pump line
                    ' can be tied back to its list without relying on its position after the
                    ' header.
                    strWrite = "".PadLeft(3) + CommonStrings.ToSTR(i)
                    strWrite = strWrite + "," + CommonStrings.RemoveFluidComma(.PumpName(j), "", True)
                    strWrite = strWrite + ", " + CommonStrings.ToSTR(.PumpSource(j))
                    strWrite = strWrite + ", " + .PumpPower(j)
                    PrintLine(FileNum, strWrite)
                Next j
            End With
        Next i
        PrintLine(FileNum, " ")
        PrintLine(FileNum, "[PUMP CONSTRAINT SETS]")
        With PumpConstraints
            ' Str puts a leading space before a non-negative number, so this line reads "Number
            ' Constraint Sets = 3" with a space after the equals sign, unlike the pump count line
            ' written through ToSTR.
            PrintLine(FileNum, "Number Constraint Sets =" & Str(.NumConstraintSets))
            ' Each set k is written by the constraint object itself; with zero sets only the
            ' section header and count line appear.
            For k = 1 To .NumConstraintSets
                .WriteConstraintSet(k, FileNum, k)
            Next
        End With

    End Sub

    ''' <summary>
    ''' Tries each cost type from Material up to 14 and returns the first whose display name, built
    ''' with the same AddRecurringText flag, equals ObjName exactly, case and suffix included; with
    ''' no match it returns 0. "Maintenance (R)" matches only when AddRecurringText is True, while
    ''' "Pipe Weight" matches either way because those types never get a suffix.
    ''' </summary>
    Friend Function GetObjectiveCostTypeFromName(ByRef ObjName As String, Optional ByRef AddRecurringText As Boolean = False) As optobjCostTypeEnum
        If EXE_Mode Then On Error Resume Next

        Dim CostType As optobjCostTypeEnum
        For CostType = optobjCostTypeEnum.optobjCostTypeMaterial To 14
            If GetObjectiveCostTypeName(CostType, AddRecurringText) = ObjName Then
                GetObjectiveCostTypeFromName = CostType
                Exit Function
            End If
        Next
        GetObjectiveCostTypeFromName = 0
    End Function

    ''' <summary>
    ''' With AddRecurringText, the monetary types gain a suffix: " (NR)" for Material and
    ''' Installation, " (R)" for Maintenance, Downtime and Operation, the same split
    ''' RecurringCostItem uses. The volume, area and weight types never get one, and values outside
    ''' the listed cases give an empty string.
    ''' </summary>
    Friend Function GetObjectiveCostTypeName(ByRef CostTypeIndex As optobjCostTypeEnum, Optional ByRef AddRecurringText As Boolean = False) As String
        If EXE_Mode Then On Error Resume Next

        Select Case CostTypeIndex
            Case optobjCostTypeEnum.optobjCostTypeMaterial
                GetObjectiveCostTypeName = "Material"
                If AddRecurringText Then GetObjectiveCostTypeName = GetObjectiveCostTypeName & " (NR)"
            Case optobjCostTypeEnum.optobjCostTypeInstallation
                GetObjectiveCostTypeName = "Installation"
                If AddRecurringText Then GetObjectiveCostTypeName = GetObjectiveCostTypeName & " (NR)"
            Case optobjCostTypeEnum.optobjCostTypeMaintenance
                GetObjectiveCostTypeName = "Maintenance"
                If AddRecurringText Then GetObjectiveCostTypeName = GetObjectiveCostTypeName & " (R)"
            Case optobjCostTypeEnum.optobjCostTypeDowntime
                GetObjectiveCostTypeName = "Downtime Revenue Loss"
                If AddRecurringText Then GetObjectiveCostTypeName = GetObjectiveCostTypeName & " (R)"
            Case optobjCostTypeEnum.optobjCostTypeOperation
                GetObjectiveCostTypeName = "Operation/Energy"
                If AddRecurringText Then GetObjectiveCostTypeName = GetObjectiveCostTypeName & " (R)"
            Case optobjCostTypeEnum.optobjCostTypeFlowVolume
                GetObjectiveCostTypeName = "Flow Volume"
            Case optobjCostTypeEnum.optobjCostTypeInnerSurface
                GetObjectiveCostTypeName = "Pipe Inner Surface Area"
            Case optobjCostTypeEnum.optobjCostTypePipeWeight
                GetObjectiveCostTypeName = "Pipe Weight"
            Case optobjCostTypeEnum.optobjCostTypePipeFluidWeight
                GetObjectiveCostTypeName = "Pipe and Fluid Weight"
            Case Else
                GetObjectiveCostTypeName = ""
        End Select
    End Function

    ''' <summary>
    ''' "NA" is treated as costperItem; otherwise the first value from costperItem to 12 whose
    ''' GetCostPerText equals InString wins. The -1 start value is what comes back when nothing
    ''' matches.
    ''' </summary>
    Friend Function GetCostPerFromText(ByRef InString As String) As costperEnum
        Dim CostPer As costperEnum = -1
        If InString = "NA" Then
            CostPer = costperEnum.costperItem
        Else
            Dim CostPerIndex As costperEnum
            For CostPerIndex = costperEnum.costperItem To 12
                If GetCostPerText(CostPerIndex) = InString Then
                    CostPer = CostPerIndex
                    Exit For
                End If
            Next
        End If
        Return CostPer
    End Function

    Friend Function RecurringCostItem(ByRef InString As String) As Boolean
        Dim IsRecurring As Boolean
        ' The name is matched with the suffix attached, so InString must carry " (NR)" or " (R)".
        ' Any other type writes a log entry and returns False.
        Select Case GetObjectiveCostTypeFromName(InString, True)
            ' Downtime counts as recurring below, in line with the " (R)" suffix it gets in
            ' GetObjectiveCostTypeName.
            Case optobjCostTypeEnum.optobjCostTypeMaterial, optobjCostTypeEnum.optobjCostTypeInstallation
                IsRecurring = False
            Case optobjCostTypeEnum.optobjCostTypeMaintenance, optobjCostTypeEnum.optobjCostTypeOperation, optobjCostTypeEnum.optobjCostTypeDowntime
                IsRecurring = True
            Case Else
                CommonFiles.WriteLog()
        End Select
        Return IsRecurring
    End Function

    ''' <summary>
    ''' Decodes the type digits from the packed ID and returns their display text, so digits that
    ''' name no listed type give an empty string.
    ''' </summary>
    Friend Function GetObjectiveCostTypeNameFromID(ByRef LocalCostID As Integer, Optional ByRef AddRecurringText As Boolean = False) As String
        If EXE_Mode Then On Error Resume Next

        GetObjectiveCostTypeNameFromID = GetObjectiveCostTypeName(GetObjectiveCostTypeFromID(LocalCostID), AddRecurringText)
    End Function

    ''' <summary>
    ''' The cost type sits in the first two of the last six digits: 10010301 gives "010301", then
    ''' "01", type 1. Digits before the last six are ignored, and the text form must have at least
    ''' six characters for the Substring calls to succeed.
    ''' </summary>
    Friend Function GetObjectiveCostTypeFromID(ByRef LocalCostID As Integer) As optobjCostTypeEnum
        If EXE_Mode Then On Error Resume Next

        Dim IDText As String = CommonStrings.ToSTR(LocalCostID)
        IDText = IDText.Substring(IDText.Length - 6).Substring(0, 2)
        GetObjectiveCostTypeFromID = CommonNumbers.CInteger(IDText, False)
    End Function

    Friend Function GetCostPerFromID(ByRef LocalCostID As Integer) As costperEnum
        If EXE_Mode Then On Error Resume Next

        Dim IDText As String = CommonStrings.ToSTR(LocalCostID)
        ' The middle two of the last six digits: 10010301 gives "010301", then "03", cost per length.
        IDText = IDText.Substring(IDText.Length - 6).Substring(2, 2)
        GetCostPerFromID = CommonNumbers.CInteger(IDText, False)
    End Function

    ''' <summary>
    ''' Chains GetCostPerFromID and GetCostPerText; unlike the other ID helpers it does not switch
    ''' on error suppression for EXE_Mode.
    ''' </summary>
    Friend Function GetCostPerTextFromID(ByRef LocalCostID As Integer) As String
        Return GetCostPerText(GetCostPerFromID(LocalCostID))
    End Function

    ''' <summary>
    ''' Same scan as GetObjectiveCostTypeFromName, over categories from optobjCatMonetary to 11,
    ''' comparing exact display names and returning 0 when none match. The result is declared
    ''' Integer, so callers get the raw category number.
    ''' </summary>
    Friend Function GetObjectiveCategoryFromName(ByRef ObjCatName As String) As Integer
        If EXE_Mode Then On Error Resume Next

        Dim CategoryIndex As optobjCategoryEnum
        For CategoryIndex = optobjCategoryEnum.optobjCatMonetary To 11
            If GetObjectiveCategoryName(CategoryIndex) = ObjCatName Then
                GetObjectiveCategoryFromName = CategoryIndex
                Exit Function
            End If
        Next
        GetObjectiveCategoryFromName = 0
    End Function

    ''' <summary>
    ''' Only the three named categories have text; every other value yields an empty string.
    ''' </summary>
    Friend Function GetObjectiveCategoryName(ByRef ObjType As optobjCategoryEnum) As String
        If EXE_Mode Then On Error Resume Next

        Select Case ObjType
            Case optobjCategoryEnum.optobjCatMonetary
                GetObjectiveCategoryName = "Monetary Cost"
            Case optobjCategoryEnum.optobjCatEngineering
                GetObjectiveCategoryName = "Engineering Parameter"
            Case optobjCategoryEnum.optobjCatNonMonetary
                GetObjectiveCategoryName = "Non-Monetary Parameter"
            Case Else
                GetObjectiveCategoryName = ""
        End Select
    End Function

    ''' <summary>
    ''' Advances the optimizer by one call. An Info of 0 on entry marks a first call, after which
    ''' the control parameters are saved. For method 4, GetGradient is kept by the caller across
    ''' calls and stays True while a gradient is being built over several calls.
    ''' </summary>
    Friend Sub OptimizeContinuous(ByRef Info As Integer, Optional ByRef GetGradient As Boolean = False)
        'Note that Info variable may be overwritten when the DOTC is called, so save if value required later
        Dim NumGradients As Long
        Dim OldInfo As Integer
        Dim GradientCounter As Integer, OldDV() As Double, OldIWK() As Long, OldWK() As Double

        ' OldDV is sized to NumDesignVariables so its indexes line up with the 1-based
        ' DesignVariableValue.
        ReDim OldIWK(1), OldDV(NumDesignVariables)
        ReDim OldWK(1)
        OldInfo = Info
        Dim firstOptimizeRun As Boolean = False
        ' Runs the optimizer only for the Optimize use with at least one design variable and a
        ' level of optlevelContinuous or higher. If the use is Optimize but either other test
        ' fails, nothing runs and Info comes back unchanged, because the ElseIf below handles only
        ' the GSC use.
        If NumDesignVariables > 0 And OptimizationData.OptimizeLevel >= optlevelContinuous And OptimizationUse = OptimizationUseEnum.OptimizationUseOptimize Then
            If DiameterRelaxationIncreasing > 0 Or DiameterRelaxationDecreasing > 0 Then
                ' Keeps the design variables as they were before this step, elements 0 through
                ' NumDesignVariables, so ApplyDiameterRelaxation receives them after the optimizer
                ' has written new values.
                Array.Copy(DesignVariableValue, OldDV, NumDesignVariables + 1)
            End If

            Select Case OptimizationData.Method
                ' Methods 3 and below, 6 and 9 take the plain optimizer call and method 4 takes
                ' the gradient path below. Any other method makes no optimizer call here but still
                ' has the IPRM flags read afterwards.
                Case Is <= 3, 6, 9
                    ' Info is tested before the call because the call overwrites it.
                    If Info = 0 Then firstOptimizeRun = True

                    If UseOldVRDMethods Then
                        OPTIM(Info, intParam(1), DesignVariableValue(1), DesignVariableLowerBound(1), _
                        DesignVariableUpperBound(1), ConstraintValue(1), RPRM(1), IPRM(1), WK(1), IWK(1), objective)
                    Else
                        ' The True shifts fill the base-0 copies, whose element 0 is handed to DOT
                        ' as the array start, and the False shifts after the call carry DOT's
                        ' updated values back. Both lists must name the same arrays, or results
                        ' stay only in the base-0 copy.
                        ShiftArrayBase(DesignVariableValue, DesignVariableValue_Base0, True, NumDesignVariables)
                        ShiftArrayBase(DesignVariableLowerBound, DesignVariableLowerBound_Base0, True, NumDesignVariables)
                        ShiftArrayBase(DesignVariableUpperBound, DesignVariableUpperBound_Base0, True, NumDesignVariables)
                        ShiftArrayBase(ConstraintValue, ConstraintValue_Base0, True, 0)
                        ShiftArrayBase(WK, WK_Base0, True, NRWK)
                        ShiftArrayBase(IWK, IWK_Base0, True, NRIWK)
                        DOT(Info, Method, IPRINT, NumDesignVariables, NumConstraints, DesignVariableValue_Base0(0), _
                            DesignVariableLowerBound_Base0(0), DesignVariableUpperBound_Base0(0), objective, 0, ConstraintValue_Base0(0), RPRM(1), _
                            IPRM(1), WK_Base0(0), NRWK, IWK_Base0(0), NRIWK)
                        ShiftArrayBase(DesignVariableValue, DesignVariableValue_Base0, False, NumDesignVariables)
                        ShiftArrayBase(DesignVariableLowerBound, DesignVariableLowerBound_Base0, False, NumDesignVariables)
                        ShiftArrayBase(DesignVariableUpperBound, DesignVariableUpperBound_Base0, False, NumDesignVariables)
                        ShiftArrayBase(ConstraintValue, ConstraintValue_Base0, False, 0)
                        ShiftArrayBase(WK, WK_Base0, False, NRWK)
                        ShiftArrayBase(IWK, IWK_Base0, False, NRIWK)
                    End If

                    If firstOptimizeRun Then
                        ' Array.Copy with length 20 copies elements 0 to 19 of IPRM and RPRM. This
                        ' happens only after a first call, so the saved values are those present
                        ' once the optimizer has started.
                        Array.Copy(IPRM, IPRMSaveContinuous, 20)
                        Array.Copy(RPRM, RPRMSaveContinuous, 20)
                    End If

                Case 4
                    'Note that gradient computation was made with Automatic Gradients
                    If GetGradient = False Then 'first time
                        If UseOldVRDMethods Then
                            Call ALLDOTC(Info, Method, IPRINT, NumDesignVariables, NumConstraints, _
                            DesignVariableValue(1), DesignVariableLowerBound(1), DesignVariableUpperBound(1), _
                            objective, MinMax, ConstraintValue(1), RPRM(1), IPRM(1), WK(1), NRWK, _
                            IWK(1), NRIWK, OldWK(1), OldIWK(1))
                        Else
                            ShiftArrayBase(DesignVariableValue, DesignVariableValue_Base0, True, NumDesignVariables)
                            ShiftArrayBase(DesignVariableLowerBound, DesignVariableLowerBound_Base0, True, NumDesignVariables)
                            ShiftArrayBase(DesignVariableUpperBound, DesignVariableUpperBound_Base0, True, NumDesignVariables)
                            ShiftArrayBase(ConstraintValue, ConstraintValue_Base0, True, 0)
                            ShiftArrayBase(WK, WK_Base0, True, NRWK)
                            ShiftArrayBase(IWK, IWK_Base0, True, NRIWK)
                            Call ALLDOT(Info, Method, IPRINT, NumDesignVariables, NumConstraints, _
                                DesignVariableValue_Base0(0), DesignVariableLowerBound_Base0(0), DesignVariableUpperBound_Base0(0), _
                                objective, MinMax, ConstraintValue_Base0(0), RPRM(1), IPRM(1), WK_Base0(0), NRWK, _
                                IWK_Base0(0), NRIWK, OldWK(1), OldIWK(1))
                            ShiftArrayBase(DesignVariableValue, DesignVariableValue_Base0, False, NumDesignVariables)
                            ShiftArrayBase(DesignVariableLowerBound, DesignVariableLowerBound_Base0, False, NumDesignVariables)
                            ShiftArrayBase(DesignVariableUpperBound, DesignVariableUpperBound_Base0, False, NumDesignVariables)
                            ShiftArrayBase(ConstraintValue, ConstraintValue_Base0, False, 0)
                            ShiftArrayBase(WK, WK_Base0, False, NRWK)
                            ShiftArrayBase(IWK, IWK_Base0, False, NRIWK)
                        End If
                        If Info = 2 Then 'once for each optimization step
                            GetGradient = True
                            ' NumGradients begins at 0 for the first DOT003 call of a gradient.
                            ' The constraint values at this point are kept in GSAV, which DOT003
                            ' receives alongside the current ConstraintValue.
                            NumGradients = 0

                            For GradientCounter = 1 To NumConstraints
                                GSAV(GradientCounter) = ConstraintValue(GradientCounter)
                            Next
                        End If
                    Else 'not first call
                        'will get here on each iteration that requires gradient calc
                        NumGradients = 1
                    End If

                    'if the gradient is required calculate it
                    If GetGradient = True Then
                        ' NumGradients is local, so it is 0 on the call that starts a gradient and
                        ' 1 on every later call, while XSAV, NXFD, OBJS and DX1 are not local and
                        ' carry DOT003's progress between calls. WK is passed as two slices,
                        ' starting at elements 1 and NumDesignVariables + 1.
                        If UseOldVRDMethods Then
                            Call DOT003_OLD(NumGradients, objective, NumDesignVariables, DesignVariableValue(1), _
                                DesignVariableLowerBound(1), DesignVariableUpperBound(1), IPRM(20), IWK(1), _
                                ConstraintValue(1), GSAV(1), RPRM(9), RPRM(10), WK(1), WK(NumDesignVariables + 1), _
                                XSAV, NXFD, OBJS, DX1, IPRM(1), RPRM(1))

                        Else
                            ShiftArrayBase(DesignVariableValue, DesignVariableValue_Base0, True, NumDesignVariables)
                            ShiftArrayBase(DesignVariableLowerBound, DesignVariableLowerBound_Base0, True, NumDesignVariables)
                            ShiftArrayBase(DesignVariableUpperBound, DesignVariableUpperBound_Base0, True, NumDesignVariables)
                            ShiftArrayBase(ConstraintValue, ConstraintValue_Base0, True, 0)
                            ShiftArrayBase(GSAV, GSAV_Base0, True, 0)

                            Call DOT003(NumGradients, NumDesignVariables, objective, DesignVariableValue_Base0(0), _
                                        DesignVariableLowerBound_Base0(0), DesignVariableUpperBound_Base0(0), IPRM(20), _
                                        IWK_Base0(0), ConstraintValue_Base0(0), GSAV_Base0(0), RPRM(9), RPRM(10), _
                                        IPRM(1), WK(1), WK(NumDesignVariables + 1), XSAV, NXFD, OBJS, DX1)

                            ShiftArrayBase(DesignVariableValue, DesignVariableValue_Base0, False, NumDesignVariables)
                            ShiftArrayBase(DesignVariableLowerBound, DesignVariableLowerBound_Base0, False, NumDesignVariables)
                            ShiftArrayBase(DesignVariableUpperBound, DesignVariableUpperBound_Base0, False, NumDesignVariables)
                            ShiftArrayBase(ConstraintValue, ConstraintValue_Base0, False, 0)
                            ShiftArrayBase(GSAV, GSAV_Base0, False, 0)


                        End If
                        ' The value tested is the one left after DOT003; once it is 0 the gradient
                        ' is done, GetGradient returns to False and the next call goes back to
                        ' ALLDOT.
                        If NumGradients = 0 Then
                            GetGradient = False
                        End If
                    End If
            End Select

            If IPRM(19) >= 0 Then 'a function was evaluated
                FunctionCalls = FunctionCalls + 1
                OptimizationData.OptIterIsFunctionCall = True
            Else
                OptimizationData.OptIterIsFunctionCall = False
            End If
            ' IPRM(18) codes 1 to 4 become SolverError values -101 to -104; a code of 3, for
            ' example, gives -103. A code of 0, or of 5 or more, leaves SolverError as it was.
            If IPRM(18) > 0 And IPRM(18) < 5 Then 'abornall termination
                SolverError = -100 - IPRM(18)
            End If

            ' Relaxation runs after the optimizer has written its new design variables, with OldDV
            ' holding the values from before this call.
            If DiameterRelaxationIncreasing > 0 Or DiameterRelaxationDecreasing > 0 Then
                ApplyDiameterRelaxation(OldDV)
            End If
        ElseIf OptimizationUse = OptimizationUseEnum.OptimizationUseGSC Then
            firstOptimizeRun = False 'we need to recall the ALLDOT routine to load parameters into module level variable
            ' The GSC use ignores Method, OptimizeLevel and diameter relaxation and always takes
            ' the plain optimizer call, with the same base-0 shifting, first-call parameter save
            ' and IPRM checks as above.
            If NumDesignVariables > 0 Then
                If Info = 0 Then firstOptimizeRun = True

                If UseOldVRDMethods Then
                    OPTIM(Info, intParam(1), DesignVariableValue(1), DesignVariableLowerBound(1), _
                    DesignVariableUpperBound(1), ConstraintValue(1), RPRM(1), IPRM(1), WK(1), IWK(1), objective)
                Else
                    ShiftArrayBase(DesignVariableValue, DesignVariableValue_Base0, True, NumDesignVariables)
                    ShiftArrayBase(DesignVariableLowerBound, DesignVariableLowerBound_Base0, True, NumDesignVariables)
                    ShiftArrayBase(DesignVariableUpperBound, DesignVariableUpperBound_Base0, True, NumDesignVariables)
                    ShiftArrayBase(ConstraintValue, ConstraintValue_Base0, True, 0)
                    ShiftArrayBase(WK, WK_Base0, True, NRWK)
                    ShiftArrayBase(IWK, IWK_Base0, True, NRIWK)
                    DOT(Info, Method, IPRINT, NumDesignVariables, NumConstraints, DesignVariableValue_Base0(0), _
                        DesignVariableLowerBound_Base0(0), DesignVariableUpperBound_Base0(0), objective, 0, ConstraintValue_Base0(0), RPRM(1), _
                        IPRM(1), WK_Base0(0), NRWK, IWK_Base0(0), NRIWK)
                    ShiftArrayBase(DesignVariableValue, DesignVariableValue_Base0, False, NumDesignVariables)
                    ShiftArrayBase(DesignVariableLowerBound, DesignVariableLowerBound_Base0, False, NumDesignVariables)
                    ShiftArrayBase(DesignVariableUpperBound, DesignVariableUpperBound_Base0, False, NumDesignVariables)
                    ShiftArrayBase(ConstraintValue, ConstraintValue_Base0, False, 0)
                    ShiftArrayBase(WK, WK_Base0, False, NRWK)
                    ShiftArrayBase(IWK, IWK_Base0, False, NRIWK)
                End If
                If firstOptimizeRun Then
                    Array.Copy(IPRM, IPRMSaveContinuous, 20)
                    Array.Copy(RPRM, RPRMSaveContinuous, 20)
                End If
                If IPRM(19) >= 0 Then 'a function was evaluated
                    FunctionCalls = FunctionCalls + 1
                    OptimizationData.OptIterIsFunctionCall = True
                Else
                    OptimizationData.OptIterIsFunctionCall = False
                End If
                If IPRM(18) > 0 And IPRM(18) < 5 Then 'abornall termination
                    SolverError = -100 - IPRM(18)
                End If
            Else
                ' With no design variables Info is returned as 0. If that value is passed back in,
                ' the next call counts as a first run.
                Info = 0
            End If
        End If
    End Sub
    ''' <summary>
    ''' Fills an OptimizationInfo in three layers. The user choices are set only with
    ''' resetUserConfig. ResetDefaults then always runs with the GSC or the normal button set, and
    ''' the DOT control overrides follow when DOTDefaults is set. MethodDataOnly limits the first
    ''' layer to GeneralStrategy and Method.
    ''' </summary>
    Friend Sub LoadOptControlDefaults(ByRef LocalUDT As OptimizationInfo, Optional ByRef MethodDataOnly As Boolean = False, Optional ByRef DOTDefaults As Boolean = False, Optional ByRef IsGSC As Boolean = False, Optional resetUserConfig As Boolean = True)
        If EXE_Mode Then On Error Resume Next

        With LocalUDT

            If resetUserConfig Then
                .GeneralStrategy = 0 'When changed to 1, program stops. No Strategy I added.
                If GlobalMod.IsAutomatedSizingUsedAny() Then
                    LocalUDT.Method = 1
                Else
                    LocalUDT.Method = 1
                End If
                If Not MethodDataOnly Then
                    .OptimizeLevel = optlevelEnum.optlevelOptimize
                    .MinMaxFlag = 0 'minimize

                    'GSC form already has a button to open up obj function edit form
                    If Not IsGSC Then
                        .ObjectiveCategory = optobjCategoryEnum.optobjCatEngineering
                        .NumObjectiveCostTypes = 1
                        ' ObjectiveCostType is indexed by the count, so the single default type
                        ' lands at index 1; the GSC branch leaves the list empty with a count of
                        ' 0.
                        .ObjectiveCostType(.NumObjectiveCostTypes) = optobjCostTypeEnum.optobjCostTypePipeWeight
                    Else
                        .ObjectiveCategory = optobjCategoryEnum.optobjCatMonetary
                        .NumObjectiveCostTypes = 0
                    End If

                    ' Cleared in both branches, so no info-only cost types survive a reset of the
                    ' user choices.
                    .InfoOnlyCostTypes.Clear()

                    .MaterialOptLevel = optlevelEnum.optlevelNone 'no material included
                    .InstallOptLevel = optlevelEnum.optlevelNone  'installation to include
                    .EnergyOptLevel = optlevelEnum.optlevelNone 'no operation
                    .MaintOptLevel = optlevelEnum.optlevelNone 'no maintenance
                    .DependentDesignCase = 0 ' independent design cases
                    .CostSettingType = costsettingtypeEnum.costsettingtypeInitialCost
                    .CommonSizeGroupType = comsizegroupEnum.comsizegroupAllSame
                End If

            End If

            If IsGSC Then
                ResetDefaults(LocalUDT, SizingParametersDefaultButtonEnum.GSC)
            Else
                ResetDefaults(LocalUDT, SizingParametersDefaultButtonEnum.None)
            End If

            ' These writes come after ResetDefaults, so entries 4, 7 and 11 keep these values
            ' whatever ResetDefaults put there.
            If DOTDefaults Then 'for the gsc optimization
                .DOTCtrlData(4).ParamVal = 2 'maxiteration
                .DOTCtrlData(7).ParamVal = 0.0001 'set the convergence criterion 2
                .DOTCtrlData(11).ParamVal = 1 'scaling
            End If
        End With

    End Sub

End Module
