' Checks that the pipes and fitting losses in a discrete pipe sizing run have cost data, and
' drives the discrete optimizer one step per call. CheckForPipeCosts collects warning lines into
' one 1-based array in three blocks: common size groups, then single pipes, then fitting losses.
' It puts a header paragraph in front of the blocks and either shows the lines in a dialog the
' user can cancel or adds them to the shared info form's list. OptimizeDiscrete is called
' repeatedly with the IGOTO flag and passes the module-level design variable, bound, constraint
' and work arrays to the chosen solver routine, or to the gradient routine when the solver asks
' for one. DesignVariableIsDiscrete tests whether design variable values sit on discrete sizes,
' and CloseOptFile closes the optimizer output and restores the saved method.
Option Strict Off
Option Explicit On

Imports PipeMod.Pipe
Imports SolveMod
Imports MOVModule

Partial Module Optimization

    '-------------------------------------------------------------------
    ' This method is used to determine if the new pipe cost design variable does not have any breaks that occur outside the 
    ' user-defined optimization window (IsInOptWindow) or within the 0% and 200% of design capacity checks (IsOkayCapCheck).
    '-------------------------------------------------------------------


    '-------------------------------------------------------------------
    Public Function CheckForPipeCosts(ByRef PipeIndexFromRow() As Integer, ByRef ShowInfoForm As Boolean) As Integer
        ' When EXE_Mode and ErrorTrap are both set, a runtime error moves on to the next
        ' statement, so the counts and message lines keep whatever values they had before the
        ' failing statement.
        If EXE_Mode And ErrorTrap Then On Error Resume Next
        Dim NumPipesNoCost As Integer
        Dim idx, IPIPE, i, IAL, IOBJ As Integer
        Dim CostMsgStr As String
        ' Each CheckUniquePipeCost call is given this variable, and its text is then added to the
        ' end of the warning line for that pipe or fitting.
        Dim NoPipeCostMsg As String = Nothing
        Dim UPIndex As Integer
        ' Message lines are stored from index 1 and index 0 is not used, so the count variables
        ' double as the index of the last line written; ReDim Preserve grows the array as lines
        ' are added.
        Dim InfoMsgs() As String
        Dim InfoForm As InfoForm
        Dim InfoCount As Integer
        Dim j As Integer
        Dim NumPipesNoInstallCost As Integer
        Dim COSTFT, CTP As Single
        Dim PSRIndex As Integer
        Dim BREAK As Boolean
        Dim idx2 As Integer
        Dim PS As Integer
        Dim ObjName As String
        Dim PipeID As String
        Dim NumSizesCheck As Integer
        Dim SizeRangeCount As Integer
        Dim BypassDisplayAdditionalLosses As Boolean = False
        Dim NumAddLossesNoCost As Integer
        Dim IUPIPEADTL As Integer
        Dim IAddLoss As Integer
        Dim UNUMS1 As String
        Dim NAL As Integer
        Dim TempStr As String
        ' This flag is passed to every fitting-loss cost check, and later selects both the wording
        ' of the fitting header and how many lines are shown.
        Dim NumPipesNoCostFl As Boolean
        Dim NumAddLossesNoCostFl As Integer
        Dim IUPIPEADTLFl As Integer
        Dim BypassDisplayAdditionalLossesFl As Boolean = False

        ' Zero means the caller may continue; the only other value this function returns is -30,
        ' when the user cancels or a batch run finds missing costs.
        CheckForPipeCosts = 0

        ' When automated sizing is used, the optimizer's objective category decides; otherwise the
        ' cost settings' data type decides. An engineering objective needs no costs, so the
        ' function returns 0 with no messages.
        If IsAutomatedSizingUsedAny() Then
            If OptimizationData.ObjectiveCategory = optobjCategoryEnum.optobjCatEngineering Then Exit Function
        Else
            If CostSettings.CostDataType = optobjCategoryEnum.optobjCatEngineering Then Exit Function
        End If

        ' Five spaces, used to indent detail lines under the heading they belong to.
        CostMsgStr = "".PadLeft(5)

        Dim CurrentPipeSpacing As String = ""
        Dim UPipeADTL As CUniquePipe

        'We will first check the specific size ranges that have common sizes needed.  We want to warn the user if it turned
        ' out that NONE of the pipes in a common size group have costs.  The other cases of having costs will be handled below.

        If OptimizationData.OptimizeLevel >= 4 Then
            ' Only at optimize level 4 or higher are common size groups checked: each discrete
            ' size in each range in use is looked up through its unique pipe entry.
            For PSRIndex = 1 To NumberOfProjectPipeSizeRanges
                SizeRangeCount = 0
                If IsRangeSetBeingUsed(PSRIndex) Then
                    BREAK = False
                    If BREAK = False Then
                        'we have to check each pipe in the range to see if it has NO cost data
                        For PS = 1 To PipeSizeRange(PSRIndex).NumDiscreteSizes
                            'check the unique pipe data for the need for any costs
                            IAL = PipeSizeRange(PSRIndex).DiscreteSizeList(PS).UniquePipeIndex
                            ' A positive NumSizesCheck after this call is treated as missing cost
                            ' data and produces a message line.
                            CheckUniquePipeCost(IAL, NumSizesCheck, NoPipeCostMsg)
                            If NumSizesCheck > 0 Then
                                NumPipesNoCost = NumPipesNoCost + 1
                                SizeRangeCount = SizeRangeCount + 1
                                ReDim Preserve InfoMsgs(NumPipesNoCost)
                                ' The group heading is written only before the first size in the
                                ' group that lacks cost, and the count is advanced again so the
                                ' size line goes in the next slot. For example, two sizes missing
                                ' in one group give three lines: the heading, then one line for
                                ' each size.
                                If SizeRangeCount = 1 Then
                                    InfoMsgs(NumPipesNoCost) = "Common Size Group: " & PipeSizeRange(PSRIndex).Name
                                    NumPipesNoCost = NumPipesNoCost + 1
                                    ReDim Preserve InfoMsgs(NumPipesNoCost)
                                End If
                                With UniquePipeSet(IAL)
                                    InfoMsgs(NumPipesNoCost) = CostMsgStr &
                                                                   .MaterialName & ", " & .MaterialSize & ", " & .MaterialType &
                                                                   " - " & NoPipeCostMsg
                                End With
                            End If
                        Next
                    End If
                End If
            Next
        End If

        'check the project pipe data
        For idx = 1 To MaxPipeIndex
            'assign the actual pipe index value to IPIPE
            IPIPE = PipeIndexFromRow(idx)
            ' Pipes with OptimizeFlag 3 or 2 are checked, and at optimize level 2 every pipe is
            ' checked, whatever its flag.
            If PipeObj(IPIPE).OptimizeFlag = 3 Or PipeObj(IPIPE).OptimizeFlag = 2 Or _
               OptimizationData.OptimizeLevel = 2 Then
                'only need to check for costs for the OTR pipes
                'check the unique pipe data for the need for any costs
                IAL = PipeObj(IPIPE).UniquePipeIndex
                CheckUniquePipeCost(IAL, NumSizesCheck, NoPipeCostMsg)
                If NumSizesCheck > 0 Then
                    NumPipesNoCost = NumPipesNoCost + 1
                    ReDim Preserve InfoMsgs(NumPipesNoCost)
                    ' Each pipe line gives the pipe's number and name, the message, and then its
                    ' material, size and material type in parentheses.
                    InfoMsgs(NumPipesNoCost) = CostMsgStr _
                        & PipeObj(IPIPE).NumberAndName() & " - " & NoPipeCostMsg & " (" _
                        & PipeObj(IPIPE).Material & ", " & PipeObj(IPIPE).Size & ", " & PipeObj(IPIPE).MaterialType & ")"
                End If
            End If

        Next

        ' A five-line header is placed in front by shifting every line up by five. The loop runs
        ' downward so that no line is overwritten before it is copied. For example, three lines at
        ' 1..3 move to 6..8, and slots 1..5 get the header text.
        If NumPipesNoCost > 0 Then
            InfoCount = 5
            ReDim Preserve InfoMsgs(NumPipesNoCost + InfoCount)
            For i = NumPipesNoCost To 1 Step -1
                InfoMsgs(i + InfoCount) = InfoMsgs(i)
            Next
            NumPipesNoCost = NumPipesNoCost + InfoCount
            j = NumPipesNoCost
            InfoMsgs(1) = "These pipes do not have a cost defined for one or more of the parts"
            InfoMsgs(2) = "of the objective (e.g. Material, Installation, etc.). Costs are"
            InfoMsgs(3) = "defined in one or more Cost Databases, which are then connected to"
            InfoMsgs(4) = "the model by using the Database Manager."
            InfoMsgs(5) = " "
        End If

        'check the project pipe data for fitting losses
        NumPipesNoCostFl = False
        NumAddLossesNoCost = 0
        ' Records how many lines come before the fitting-loss block, header included, so the
        ' fitting header can be inserted at the right place below.
        IUPIPEADTL = NumPipesNoCost 'set the starting index value
        ' A WarnForNoPipeSubCosts value of zero skips the whole fitting-loss check, so only the
        ' pipe and group blocks can appear.
        If CostSettings.WarnForNoPipeSubCosts = 0 Then
            'Don't warn for this case
        Else
            'always check for costs for all pipes when checking for add'l losses
            For idx = 1 To MaxPipeIndex
                IPIPE = PipeIndexFromRow(idx)
                ' Pipes qualify if they have additional losses, have an OptimizeFlag of zero or
                ' more, and are not K-base pipes. Because of this, pipes that the earlier pipe
                ' loop skipped can still be checked here.
                If AddnlLossExist(IPIPE) And PipeObj(IPIPE).OptimizeFlag >= 0 And Not PipeObj(IPIPE).IsKBasePipe Then
                    ' Discrete or dependent pipes, outside level 2, are checked at every size in
                    ' their common size group, because the optimizer may choose any of them. Each
                    ' size's true diameter is passed so the fitting cost is looked up at that
                    ' size.
                    If PipeObj(IPIPE).IsPipeDiscreteOrDependent And OptimizationData.OptimizeLevel <> 2 Then
                        PipeID = PipeObj(IPIPE).PipeSizeRangeName
                        PSRIndex = GetPipeSizeRangeNumber(PipeID)
                        'check if we have a cost for the fitting for all the discrete sizes for this dependent/discrete pipe
                        ' the user needs to define a cost for each possible size of the fitting in the cost database
                        SizeRangeCount = 0
                        For PS = 1 To PipeSizeRange(PSRIndex).NumDiscreteSizes
                            IAL = PipeSizeRange(PSRIndex).DiscreteSizeList(PS).UniquePipeIndex
                            ' Reset for each size, so the size description line is written only
                            ' once, before the first fitting at that size that lacks cost.
                            NumAddLossesNoCostFl = 0
                            For IAddLoss = 1 To PipeObj(IPIPE).AddLossObj.NumAddLosses
                                ' Loss entries that read as zero are skipped and never looked up.
                                If PipeObj(IPIPE).AddLossObj(IAddLoss) <> 0 Then
                                    UNUMS1 = CommonStrings.ToSTR(PipeObj(IPIPE).AddLossObj.LossID(IAddLoss))
                                    CheckUniquePipeCost(IAL, NumSizesCheck, NoPipeCostMsg,
                                                        objtypesEnum.objtypeAddLoss, UNUMS1,
                                                        PipeSizeRange(PSRIndex).DiscreteSizeList(PS).TrueDiameter,
                                                        NumPipesNoCostFl)
                                    If NumSizesCheck > 0 Then
                                        NumPipesNoCost = NumPipesNoCost + 1
                                        NumAddLossesNoCost = NumAddLossesNoCost + 1
                                        SizeRangeCount = SizeRangeCount + 1
                                        NumAddLossesNoCostFl = NumAddLossesNoCostFl + 1
                                        ReDim Preserve InfoMsgs(NumPipesNoCost)
                                        If SizeRangeCount = 1 Then
                                            ' The lines are nested in this order: the pipe heading
                                            ' with the group name, then the size line indented
                                            ' once, then each fitting line indented twice.
                                            InfoMsgs(NumPipesNoCost) = PipeObj(IPIPE).NumberAndName(True) & " - Common Size Group: " & PipeSizeRange(PSRIndex).Name
                                            NumPipesNoCost = NumPipesNoCost + 1
                                            ReDim Preserve InfoMsgs(NumPipesNoCost)
                                        End If
                                        If NumAddLossesNoCostFl = 1 Then
                                            UPipeADTL = UniquePipeSet(IAL)
                                            InfoMsgs(NumPipesNoCost) = CostMsgStr _
                                                           & UPipeADTL.MaterialName & ", " _
                                                           & UPipeADTL.MaterialSize & ", " _
                                                           & UPipeADTL.MaterialType
                                            UPipeADTL = Nothing
                                            NumPipesNoCost = NumPipesNoCost + 1
                                            ReDim Preserve InfoMsgs(NumPipesNoCost)
                                        End If

                                        'show all addl losses
                                        IOBJ = PipeObj(IPIPE).AddLossObj.LossIndex(IAddLoss)
                                        ' When the loss index is not positive, the fitting's
                                        ' display name is left out and only the message follows
                                        ' the label.
                                        InfoMsgs(NumPipesNoCost) = _
                                            CostMsgStr & CostMsgStr & "Fitting Loss: " & If(IOBJ > 0, AddLossMgr.AddLossItem(IOBJ).GetDisplayName(2) & " - ", "") & NoPipeCostMsg
                                    End If
                                End If
                            Next
                        Next
                    Else
                        ' Pipes that are not discrete or dependent, or any pipe at level 2, use
                        ' the same OptimizeFlag filter as the pipe loop and are checked at their
                        ' own IDFeet diameter.
                        If PipeObj(IPIPE).OptimizeFlag = 3 Or PipeObj(IPIPE).OptimizeFlag = 2 Or _
                            OptimizationData.OptimizeLevel = 2 Then
                            'only need to check for costs for the OTR pipes
                            'check the unique pipe data for the need for any additional losses
                            IAL = PipeObj(IPIPE).UniquePipeIndex
                            NumAddLossesNoCostFl = 0
                            For IAddLoss = 1 To PipeObj(IPIPE).AddLossObj.NumAddLosses
                                If PipeObj(IPIPE).AddLossObj(IAddLoss) <> 0 Then
                                    UNUMS1 = CommonStrings.ToSTR(PipeObj(IPIPE).AddLossObj.LossID(IAddLoss))
                                    CheckUniquePipeCost(IAL, NumSizesCheck, NoPipeCostMsg,
                                                            objtypesEnum.objtypeAddLoss, UNUMS1,
                                                            PipeObj(IPIPE).IDFeet, NumPipesNoCostFl)
                                    If NumSizesCheck > 0 Then
                                        NumPipesNoCost = NumPipesNoCost + 1
                                        NumAddLossesNoCost = NumAddLossesNoCost + 1
                                        NumAddLossesNoCostFl = NumAddLossesNoCostFl + 1
                                        ReDim Preserve InfoMsgs(NumPipesNoCost)
                                        If NumAddLossesNoCostFl = 1 Then
                                            ' The pipe heading is written only before the pipe's
                                            ' first fitting that lacks cost; later fittings add
                                            ' indented lines only.
                                            InfoMsgs(NumPipesNoCost) = PipeObj(IPIPE).NumberAndName(True)
                                            NumPipesNoCost = NumPipesNoCost + 1
                                            ReDim Preserve InfoMsgs(NumPipesNoCost)
                                        End If
                                        'show all addl losses
                                        IOBJ = PipeObj(IPIPE).AddLossObj.LossIndex(IAddLoss)
                                        If IOBJ > 0 Then
                                            InfoMsgs(NumPipesNoCost) = CostMsgStr & " Fitting Loss: " & AddLossMgr.AddLossItem(IOBJ).GetDisplayName(2) & " - " & NoPipeCostMsg
                                        Else
                                            InfoMsgs(NumPipesNoCost) = CostMsgStr & " Fitting Loss: " & NoPipeCostMsg
                                        End If
                                    End If
                                End If

                            Next
                        End If
                    End If
                End If
            Next
        End If
        ' The fitting header is inserted at IUPIPEADTL by shifting the fitting lines up. When a
        ' pipe block comes before it, two blank lines are also added, making InfoCount 7 instead
        ' of 5. For example, with IUPIPEADTL = 8 and fitting lines at 9..12, those lines move to
        ' 16..19, slots 9 and 10 are blank, and 11..15 hold the header.
        If NumAddLossesNoCost > 0 Then
            InfoCount = 5
            NumPipesNoInstallCost = 0
            If IUPIPEADTL > 0 Then NumPipesNoInstallCost = 2
            InfoCount = InfoCount + NumPipesNoInstallCost
            ReDim Preserve InfoMsgs(NumPipesNoCost + InfoCount)
            For i = NumPipesNoCost To IUPIPEADTL + 1 Step -1
                InfoMsgs(i + InfoCount) = InfoMsgs(i)
            Next
            NumPipesNoCost = NumPipesNoCost + InfoCount
            NumAddLossesNoCost = NumAddLossesNoCost + InfoCount
            For j = 1 To NumPipesNoInstallCost
                InfoMsgs(IUPIPEADTL + j) = ""
            Next
            ' The flag set by the fitting checks chooses the wording: if it is true, some fittings
            ' lack costs; if it is false, the header says no fitting has any cost at all.
            If NumPipesNoCostFl Then
                InfoMsgs(IUPIPEADTL + 1 + NumPipesNoInstallCost) = "These pipes do not have a cost defined for one or more of the fittings/losses."
                InfoMsgs(IUPIPEADTL + 2 + NumPipesNoInstallCost) = "Costs are defined in one or more Cost Databases, which are then connected"
                InfoMsgs(IUPIPEADTL + 3 + NumPipesNoInstallCost) = "to the model by using the Database Manager. This warning may also appear due to pipe candidates"
                InfoMsgs(IUPIPEADTL + 4 + NumPipesNoInstallCost) = "having sizes beyond the size scale table used for the fitting/loss."
                InfoMsgs(IUPIPEADTL + 5 + NumPipesNoInstallCost) = " "
            Else
                InfoMsgs(IUPIPEADTL + 1 + NumPipesNoInstallCost) = "There are no costs defined for ANY of the included pipe fittings/losses."
                InfoMsgs(IUPIPEADTL + 2 + NumPipesNoInstallCost) = "Costs are defined in one or more Cost Databases, which are then connected"
                InfoMsgs(IUPIPEADTL + 3 + NumPipesNoInstallCost) = "to the model by using the Database Manager. This warning may also appear due to the pipe candidates"
                InfoMsgs(IUPIPEADTL + 4 + NumPipesNoInstallCost) = "having sizes beyond the size scale table used for the fitting/loss."
                InfoMsgs(IUPIPEADTL + 5 + NumPipesNoInstallCost) = " "
            End If


        End If


        ' Without the dialog the lines go to the shared info form, where the sizing assistant lists them.
        If ShowInfoForm Then InfoForm = New InfoForm Else InfoForm = My.Forms.InfoForm
        If NumPipesNoCost > 0 And ShowInfoForm Then
            With InfoForm
                .Text = "Insufficient Pipe Cost Data"
                If .HelpTopic = 0 Then .HelpTopic = frmHelp_HelpTopix.frmHelp_CostRelatedMessages
                .LBL_Header.Text = "The following pipes/common size groups do not have the required cost data:"
                .LBL_Question.Text = "Do you want to continue without costs for these items?"
                ' When the flag is false, the array is cut off after the fitting header, so the
                ' individual fitting lines are dropped. Only the pipe block, the blank lines and
                ' the header are shown. For example, IUPIPEADTL = 8 keeps 8 + 5 + 2 = 15 lines.
                If Not NumPipesNoCostFl Then ReDim Preserve InfoMsgs(IUPIPEADTL + 5 + NumPipesNoInstallCost)
                .ShowOKCancelWithArray(InfoMsgs, If(NumPipesNoCostFl, NumPipesNoCost, IUPIPEADTL + 5 + NumPipesNoInstallCost))
                ' In batch mode no dialog is shown: missing costs set BatchFileError and return
                ' -30, the same value as a cancel.
                If BatchMode = False Then
                    InfoForm.ShowDialog()
                    If .Cancelled Then
                        ' The form was created in this call, so it is disposed before the early
                        ' return.
                        CheckForPipeCosts = -30
                        InfoForm.Dispose()
                        Exit Function
                    End If
                Else
                    BatchFileError = True
                    CheckForPipeCosts = -30
                    InfoForm.Dispose()
                    Exit Function
                End If
            End With
        ElseIf NumPipesNoCost > 0 Then ' just adding information to the sizing assistant's list
            With InfoForm
                ' Uses the same line count as the dialog case, so the list gets the same truncated
                ' or full set of lines.
                For j = 1 To If(NumPipesNoCostFl, NumPipesNoCost, IUPIPEADTL + 5 + NumPipesNoInstallCost)
                    .LST_Info.AFTListAdd(InfoMsgs(j))
                Next
            End With
        End If
        ' Only a form created in this call is disposed; the shared My.Forms instance stays alive
        ' with the lines added to its list.
        If ShowInfoForm Then InfoForm.Dispose()
        CheckForPipeCosts = 0
    End Function
    ''' <summary>
    ''' Maps each cost-per kind to its display word; any value not listed has no Case, so the
    ''' function returns Nothing.
    ''' </summary>
    Public Function GetCostPerText(ByRef costPerType As costperEnum) As String
        ' sets the enumeration to a string
        Select Case costPerType
            Case costperEnum.costperItem : GetCostPerText = "Item"
            Case costperEnum.costperLength : GetCostPerText = "Length"
            Case costperEnum.costperDiameter : GetCostPerText = "Diameter"
            Case costperEnum.costperWeight : GetCostPerText = "Mass"
            Case costperEnum.costperPower : GetCostPerText = "Power"
            Case costperEnum.costperTime : GetCostPerText = "Time"
            Case costperEnum.costperEnergy : GetCostPerText = "Energy"
            Case costperEnum.costperTimeperItem : GetCostPerText = "Time per Item"
            Case costperEnum.costperTimeperLength : GetCostPerText = "Time per Length"
            Case costperEnum.costperTimeperMass : GetCostPerText = "Time per Mass"
        End Select
    End Function

    '--------------------------------------------------------------------------------------------------
    ' PARAMETERS
    ' IGOTO - the communication flag between the solver and the minimization algorithm
    ' GetGradient- tells the solver to get the nonlinear constraint gradients on GOTO = 8, defaults to false
    '
    ' This subroutine is called when discrete pipe sizes are used in the optimization.
    Friend Sub OptimizeDiscrete(ByRef IGOTO As Integer, Optional ByRef GetGradient As Boolean = False)

        ' FD1 is sized to the number of design variables and passed to ApplyDiameterRelaxation.
        ' IFD is the flag passed to, and read back from, the gradient routine.
        Dim FD1() As Double, IFD As Long
        Dim I As Integer
        Dim IGOTOStart As Integer = IGOTO

        ReDim FD1(NumDesignVariables)

        'get the design variable values and update the pipe sizes based on the current pipe
        'check the correctness of the method, number of constraints and design variables
        'No discrete design variables means just its an evaluation
        If NumDiscreteDesignVariables > 0 And OptimizationData.OptimizeLevel = 5 Then

            ' The solver runs only when there are discrete design variables and the optimize level
            ' is 5. Otherwise IGOTO is set to 0 and none of the solver arrays are changed.
            Select Case Method

                Case Is <= 3 'Use old methods
                    ' IPRM(18) is cleared before DOC runs, so a value left from an earlier call
                    ' cannot reach the SolverError test further down.
                    IPRM(18) = 0
                    ' Each array is passed by its first element, so DOC works on the module arrays
                    ' in place starting at index 1.
                    DOC(IGOTO, IPRINT, DesignVariableValue(1), ContinuousDesignVariableValue(1), DesignVariableLowerBound(1), _
                        DesignVariableUpperBound(1), NumDesignVariables, NumConstraints, ContinuousObjective, _
                        ContinuousConstraintValue(1), IDISCR(1), DISCRT(1), XBND(1), NRXBND, NCXBND, BX(1), IBX(1), _
                        BXL(1), BXU(1), XBST(1), WK(1), NRWK, IWK(1), NRIWK, ConstraintValue(1), RPRM(1), IPRM(1), objective, _
                        NumDesignVariables, IFIL, IPRDOC, II, JJ, j1, K1, FBST, CTSAV, ICYC, NSEP, NOPT, FBST1, IFATHM, icount1, _
                            NODES1, NODEST, NODE1, NODE2, N1)

                Case 4

                    ' If no gradient is pending, the solver takes one step; it can set IGOTO to 2
                    ' to ask for gradients on the next passes.
                    If Not GetGradient Then
                        If UseOldVRDMethods Then
                            Call ALLDOTC(IGOTO, Method, IPRINT, NumDesignVariables, NumConstraints, DesignVariableValue(1),
                                     DesignVariableLowerBound(1), DesignVariableUpperBound(1), objective, _
                                     MinMax, ConstraintValue(1), RPRM(1), IPRM(1), WK(1), NRWK, IWK(1), NRIWK, DISCRT(1), IDISCR(1))
                        Else
                            ' ALLDOT works on zero-based arrays, so each one-based array is copied
                            ' into its _Base0 copy before the call and copied back after it. If
                            ' the copy back were left out, the next iteration would read stale
                            ' values from the one-based arrays.
                            Call ShiftArrayBase(DesignVariableValue, DesignVariableValue_Base0, True, NumDesignVariables)
                            Call ShiftArrayBase(DesignVariableLowerBound, DesignVariableLowerBound_Base0, True, NumDesignVariables)
                            Call ShiftArrayBase(DesignVariableUpperBound, DesignVariableUpperBound_Base0, True, NumDesignVariables)
                            Call ShiftArrayBase(ConstraintValue, ConstraintValue_Base0, True)
                            Call ShiftArrayBase(WK, WK_Base0, True, NRWK)
                            Call ShiftArrayBase(IWK, IWK_Base0, True, NRIWK)
                            Call ShiftArrayBase(DISCRT, DISCRT_Base0, True)
                            Call ShiftArrayBase(IDISCR, IDISCR_Base0, True)
                            Call ALLDOT(IGOTO, Method, IPRINT, NumDesignVariables, NumConstraints, DesignVariableValue_Base0(0),
                                     DesignVariableLowerBound_Base0(0), DesignVariableUpperBound_Base0(0), objective, _
                                     MinMax, ConstraintValue_Base0(0), RPRM(1), IPRM(1), WK_Base0(0), NRWK, IWK_Base0(0), NRIWK, DISCRT_Base0(0), IDISCR_Base0(0))
                            Call ShiftArrayBase(DesignVariableValue, DesignVariableValue_Base0, False, NumDesignVariables)
                            Call ShiftArrayBase(DesignVariableLowerBound, DesignVariableLowerBound_Base0, False, NumDesignVariables)
                            Call ShiftArrayBase(DesignVariableUpperBound, DesignVariableUpperBound_Base0, False, NumDesignVariables)
                            Call ShiftArrayBase(ConstraintValue, ConstraintValue_Base0, False)
                            Call ShiftArrayBase(WK, WK_Base0, False, NRWK)
                            Call ShiftArrayBase(IWK, IWK_Base0, False, NRIWK)
                            Call ShiftArrayBase(DISCRT, DISCRT_Base0, False)
                            Call ShiftArrayBase(IDISCR, IDISCR_Base0, False)
                        End If
                        ' The first time IPRM(19) is -2 while PenaltyPhase is 0, the code switches
                        ' to penalty phase 1 and saves the current objective as
                        ' ContinuousObjective. A nonzero ContinuousObjective then changes the
                        ' result of DesignVariableIsDiscrete for methods 3 and below.
                        If PenaltyPhase = 0 AndAlso IPRM(19) = -2 Then 'change to bring back dashed line before -2 pulled in
                            PenaltyPhase = 1
                            ContinuousObjective = objective
                        End If
                        ' IGOTO 2 starts gradient mode: GetGradient is set, IFD is set to 0, and
                        ' the current constraint values are saved in GSAV as the base values
                        ' passed to the gradient routine.
                        If IGOTO = 2 Then
                            GetGradient = True
                            IFD = 0
                            For I = 1 To NumConstraints
                                GSAV(I) = ConstraintValue(I)
                            Next
                        End If
                    Else
                        'If the VRD call fails, back to the original
                        IFD = 1
                    End If

                    ' GetGradient is passed ByRef, so the caller keeps it between calls. The
                    ' gradient routine therefore runs on this call and on every later call until
                    ' it returns IFD as 0.
                    If GetGradient Then
                        If UseOldVRDMethods Then
                            DOT003_OLD(IFD, objective, NumDesignVariables, DesignVariableValue(1), DesignVariableLowerBound(1), DesignVariableUpperBound(1), IPRM(20), IWK(1),
                             ConstraintValue(1), GSAV(1), RPRM(9), RPRM(10), WK(1), WK(NumDesignVariables + 1), XSAV, NXFD, OBJS, DX1, IPRM(1), RPRM(1))
                        Else
                            ' As with ALLDOT, DOT003 gets zero-based copies, and the results are
                            ' copied back so the one-based arrays stay current for the next step.
                            Call ShiftArrayBase(DesignVariableValue, DesignVariableValue_Base0, True, NumDesignVariables)
                            Call ShiftArrayBase(DesignVariableLowerBound, DesignVariableLowerBound_Base0, True, NumDesignVariables)
                            Call ShiftArrayBase(DesignVariableUpperBound, DesignVariableUpperBound_Base0, True, NumDesignVariables)
                            Call ShiftArrayBase(ConstraintValue, ConstraintValue_Base0, True, 0)
                            Call ShiftArrayBase(GSAV, GSAV_Base0, True, 0)
                            Call DOT003(IFD, NumDesignVariables, objective, DesignVariableValue_Base0(0),
                                DesignVariableLowerBound_Base0(0), DesignVariableUpperBound_Base0(0), IPRM(20), IWK_Base0(0),
                              ConstraintValue_Base0(0), GSAV_Base0(0), RPRM(9), RPRM(10), IPRM(1), WK(1), WK(NumDesignVariables + 1), XSAV, NXFD, OBJS, DX1)
                            Call ShiftArrayBase(DesignVariableValue, DesignVariableValue_Base0, False, NumDesignVariables)
                            Call ShiftArrayBase(DesignVariableLowerBound, DesignVariableLowerBound_Base0, False, NumDesignVariables)
                            Call ShiftArrayBase(DesignVariableUpperBound, DesignVariableUpperBound_Base0, False, NumDesignVariables)
                            Call ShiftArrayBase(ConstraintValue, ConstraintValue_Base0, False, 0)
                            Call ShiftArrayBase(GSAV, GSAV_Base0, False, 0)
                        End If

                        ' When DOT003 reports IFD 0, gradient mode ends and the next call goes
                        ' back to a solver step.
                        If IFD = 0 Then GetGradient = False
                    End If

            End Select

            ' A non-negative IPRM(19) counts this pass as a function evaluation in FunctionCalls
            ' and in the iteration data; a negative value does not.
            If IPRM(19) >= 0 Then
                FunctionCalls = FunctionCalls + 1
                OptimizationData.OptIterIsFunctionCall = True
            Else
                OptimizationData.OptIterIsFunctionCall = False
            End If

            ' Values of IPRM(18) above 5 become a solver error code offset from -200; for example,
            ' IPRM(18) = 7 gives SolverError = -207.
            If IPRM(18) > 0 And IPRM(18) > 5 Then
                SolverError = -200 - IPRM(18)
            End If
            ' Diameter relaxation is applied only before the penalty phase, and only if either the
            ' increasing or the decreasing relaxation is positive.
            If PenaltyPhase = 0 And (DiameterRelaxationIncreasing > 0 Or DiameterRelaxationDecreasing > 0) Then
                ApplyDiameterRelaxation(FD1)
            End If
        Else
            IGOTO = 0
        End If


        ' On the first call CurrentDiscreteDV is 0, so it is set to 1 and NewDiscreteDV is raised
        ' to mark that a design variable has just been selected.
        If CurrentDiscreteDV = 0 Then
            NewDiscreteDV = True
            CurrentDiscreteDV = 1
        End If

    End Sub
    '------------------------------------------------------------------------------------------------------------
    Friend Function DesignVariableIsDiscrete(Optional ByRef CheckDV As Integer = 0) As Boolean
        ' This function checks if all variables are discrete
        If EXE_Mode Then On Error Resume Next

        Dim LeftTic, RightTic, TrueDia As Single
        Dim PSRIndex As Integer
        Dim IPIPE, j As Integer
        Dim PipeCostMatch As Boolean
        Dim DV As Integer
        Dim BeginCheck, EndCheck As Integer

        'all relaxed variables are the same as discrete ones

        If ContinuousObjective = 0 And (Method <= 3 Or IsGAContinuousTypeMethod()) Then
            ' Until a continuous objective has been saved, methods 3 and below and continuous GA
            ' methods always report that the variables are not discrete.
            DesignVariableIsDiscrete = False
            Exit Function
        End If

        ' Any other GA method always counts as discrete, without checking any values.
        If IsGATypeMethod() Then
            DesignVariableIsDiscrete = True
            Exit Function
        End If

        ' A CheckDV number above the discrete variable count is treated as discrete without a
        ' check.
        If CheckDV > NumDiscreteDesignVariables Then
            DesignVariableIsDiscrete = True
            Exit Function
        End If

        ' A CheckDV of 0 checks every discrete variable; any other value checks only that one
        ' variable.
        If CheckDV = 0 Then
            BeginCheck = 1
            EndCheck = NumDiscreteDesignVariables
        Else
            BeginCheck = CheckDV
            EndCheck = CheckDV
        End If


        ' A value matches a size if it lies within 0.01% of it: for a size of 10.0, any value from
        ' 9.999 to 10.001 matches.
        LeftTic = 1.0001
        RightTic = 0.9999

        For DV = BeginCheck To EndCheck
            ' The absolute value of the pointer gives the pipe index. For geometry 4, a positive
            ' pointer marks a width variable and a negative pointer marks a height variable.
            IPIPE = Math.Abs(DesignVariablePointer(DV))
            PSRIndex = GetPipeSizeRangeNumber(PipeObj(IPIPE).PipeSizeRangeName)
            PipeCostMatch = False

            Dim LOC_PipeObjSizeRangeData As PipeSizeRangeData

            LOC_PipeObjSizeRangeData = PipeSizeRange(PSRIndex)

            With LOC_PipeObjSizeRangeData
                ' Ranges with a nonzero DiameterVariation are not tested at all, so their
                ' variables never make the result False.
                If .DiameterVariation = 0 Then

                    If .Geometry <> 4 Then

                        For j = 1 To PipeSizeRange(PSRIndex).NumDiscreteSizes

                            ' The first size that matches within the tolerance ends the search for
                            ' this variable.
                            TrueDia = PipeSizeRange(PSRIndex).DiscreteSizeList(j).TrueDiameter

                            If DesignVariableValue(DV) <= LeftTic * TrueDia And DesignVariableValue(DV) >= RightTic * TrueDia Then
                                PipeCostMatch = True
                                Exit For
                            End If
                        Next
                    Else
                        'need to check discrete height and width independently, assuming BOTH must match discrete values
                        ' at same time
                        ' also assuming that DVP is 0 if this element isn't in the dvp vector

                        'note that the DVP sitll has area due to height or width optimization
                        ' check height and width against bounds
                        If DesignVariablePointer(DV) > 0 Then
                            'checking the width DVs here
                            For j = 1 To PipeSizeRange(PSRIndex).NumDiscreteWidths

                                TrueDia = PipeSizeRange(PSRIndex).DiscreteWidthList(j).TrueDuctWidth

                                If DesignVariableValue(DV) <= LeftTic * TrueDia And DesignVariableValue(DV) >= RightTic * TrueDia Then
                                    PipeCostMatch = True
                                    Exit For
                                End If
                            Next
                        ElseIf DesignVariablePointer(DV) < 0 Then
                            'checking the height DVs here
                            For j = 1 To PipeSizeRange(PSRIndex).NumDiscreteHeights

                                TrueDia = PipeSizeRange(PSRIndex).DiscreteHeightList(j).TrueDuctHeight

                                If DesignVariableValue(DV) <= LeftTic * TrueDia And DesignVariableValue(DV) >= RightTic * TrueDia Then
                                    PipeCostMatch = True
                                    Exit For
                                End If
                            Next
                        End If

                    End If

                    'if not on a cost point then not discrete
                    If Not PipeCostMatch Then
                        ' One variable that is not on any discrete size is enough to make the
                        ' whole result False.
                        DesignVariableIsDiscrete = False
                        Exit Function
                    End If
                End If
            End With

        Next

        ' Reached only when every checked variable matched a size or was skipped.
        DesignVariableIsDiscrete = True

    End Function

    ''' <summary>
    ''' Gives the number of the pipe behind the current discrete design variable, or 0 when no
    ''' variable has been selected yet.
    ''' </summary>
    Private Function GetPipeNumOfCurrentDesignVar() As Integer

        If CurrentDiscreteDV > 0 Then
            GetPipeNumOfCurrentDesignVar = PipeObj(Math.Abs(DesignVariablePointer(CurrentDiscreteDV))).Number
        Else
            GetPipeNumOfCurrentDesignVar = 0
        End If

    End Function

    Friend Function GetCurrentDesignVar() As Integer

        GetCurrentDesignVar = CurrentDiscreteDV

    End Function

    ''' <summary>
    ''' Builds a comma-separated text list of the discrete values, starting from index 1 of DISCRT.
    ''' </summary>
    Friend Function GetDiscreteSizeArray() As String

        Dim i As Integer
        Dim str As String = ""

        str = CommonStrings.ToSTR(DISCRT(1))
        For i = 2 To UBound(IDISCR)
            str = str & "," & DISCRT(i)
        Next

        GetDiscreteSizeArray = str

    End Function

    ''' <summary>
    ''' Closes the optimizer output if it is open and clears the open flag, so a second call does
    ''' not close it again.
    ''' </summary>
    Friend Sub CloseOptFile()

        If EXE_Mode Then On Error Resume Next

        If OptOutFileOpen Then
            CloseDOTOut()
            OptOutFileOpen = False
        End If

        ' When IPRINT is 0, the output file is deleted once it is closed, so no optimizer output
        ' is left on disk.
        If IPRINT = 0 Then
            If FileExists(OptOutFileName) Then Kill(OptOutFileName)
        End If

        ' A positive TempOptMethod replaces Method, and TempOptMethod is then cleared so a later
        ' call does not restore it again.
        If TempOptMethod > 0 Then Method = TempOptMethod
        TempOptMethod = 0

    End Sub
End Module
