' Prepares the optimizer's parameter tables before a run and builds the default cost-report
' layout. ResetDefaults writes fixed values into the DOT, GA and PS control tables of an
' OptimizationInfo, choosing the groups by the button flag; one GA value depends on the pipe count
' from GetNumberOfDesignVariables. InitializeDOT works for an optimize run at level 4 or above, or
' for a goal-seek run. It clears RPRM and IPRM, sets up design variables and constraints, and asks
' DOT510 or DOTSTR for work-array sizes. It then copies the control tables into IPRM, RPRM and
' intParam, opens the output file and snapshots IPRM and RPRM. SetCostReportDefault fills an
' OutputStyle's cost-report columns for one cost category.
Option Strict Off
Option Explicit On

Imports System.Reflection
Imports System.Runtime.InteropServices

Partial Module Optimization

    '// Pipe Size Range Data 

    '// Golden Section Objective  - Defaults --(Pipes may go over to improve obj and to improve constraints.
    '// In this loop the first pipe simply increases the height if constraints cannot be satisified. Additional pipes
    '// Follow this up by enlarging their sections evenly, or slightly more)

    '// Subroutine for DOT Setup with Pipe Sizing
    '// Main Optimization Requirements

    Friend Sub ResetDefaults(ByRef OptDataVariable As OptimizationInfo, ByVal DefaultButtonFlag As SizingParametersDefaultButtonEnum)
        '// Default Value Reset Script --FORMMODOPT
        If DefaultButtonFlag = SizingParametersDefaultButtonEnum.SizingParameters Or DefaultButtonFlag = SizingParametersDefaultButtonEnum.None Or DefaultButtonFlag = SizingParametersDefaultButtonEnum.GSC Then
            ' This first group runs for SizingParameters, None and GSC. None resets all groups and
            ' GSC also gets its own overrides below. The same 3 and 100 go to GA indexes 1 and 2
            ' as to the PS population multiplier and point count.
            OptDataVariable.DOTCtrlData(20).ParamVal = 0
            OptDataVariable.DOTCtrlData(9).ParamVal = 0.001
            OptDataVariable.DOTCtrlData(10).ParamVal = 0.0001
            OptDataVariable.GACtrlData(12).ParamVal = 0
            OptDataVariable.DOTCtrlData(19).ParamVal = 0
            OptDataVariable.GACtrlData(6).ParamVal = 2
            OptDataVariable.GACtrlData(1).ParamVal = 3
            OptDataVariable.GACtrlData(2).ParamVal = 100
            OptDataVariable.PSCtrlData(PSCtrlEnum.PSCtrlNumDiscrete).ParamVal = 1
            OptDataVariable.PSCtrlData(PSCtrlEnum.PSCtrlUserSpecPopMult).ParamVal = 3
            OptDataVariable.PSCtrlData(PSCtrlEnum.PSCtrlnPointsInPop).ParamVal = 100
        End If
        ' This second group runs for AdvancedParameters, None and GSC. DOT indexes 7 and 8 set
        ' here are overwritten again for GSC at the end of the method, so this block must stay
        ' before that one.
        If DefaultButtonFlag = SizingParametersDefaultButtonEnum.AdvancedParameters Or DefaultButtonFlag = SizingParametersDefaultButtonEnum.None Or DefaultButtonFlag = SizingParametersDefaultButtonEnum.GSC Then
            OptDataVariable.DOTCtrlData(1).ParamVal = 100
            OptDataVariable.DOTCtrlData(2).ParamVal = 3
            OptDataVariable.DOTCtrlData(8).ParamVal = 0.001
            OptDataVariable.DOTCtrlData(7).ParamVal = 0.0001
            OptDataVariable.DOTCtrlData(3).ParamVal = 50
            OptDataVariable.DOTCtrlData(4).ParamVal = 3
            OptDataVariable.DOTCtrlData(13).ParamVal = 10
            OptDataVariable.DOTCtrlData(14).ParamVal = 1
            OptDataVariable.DOTCtrlData(11).ParamVal = 1
            OptDataVariable.DOTCtrlData(12).ParamVal = 1.33
            OptDataVariable.DOTCtrlData(28).ParamVal = 0.001
            OptDataVariable.DOTCtrlData(29).ParamVal = 1.25
            ' The same violated-constraint tolerance of 0.003 is written to DOT index 6, GA index
            ' 8 and the PS table, so the three methods start from one value.
            OptDataVariable.DOTCtrlData(6).ParamVal = 0.003
            OptDataVariable.GACtrlData(8).ParamVal = 0.003
            OptDataVariable.PSCtrlData(PSCtrlEnum.PSCtrlViolatedConstraintTol).ParamVal = 0.003
            OptDataVariable.DOTCtrlData(5).ParamVal = -0.03
            OptDataVariable.DOTCtrlData(17).ParamVal = 1000
            OptDataVariable.DOTCtrlData(15).ParamVal = 1
            OptDataVariable.DOTCtrlData(16).ParamVal = 1
            OptDataVariable.GACtrlData(15).ParamVal = 0
            OptDataVariable.GACtrlData(16).ParamVal = 0
            OptDataVariable.GACtrlData(17).ParamVal = 0
            OptDataVariable.DOTCtrlData(18).ParamVal = 0
            OptDataVariable.GACtrlData(4).ParamVal = 123
            OptDataVariable.PSCtrlData(PSCtrlEnum.PSCtrlSeedValue).ParamVal = 1.23456789E+9
            OptDataVariable.GACtrlData(7).ParamVal = 1
            OptDataVariable.GACtrlData(13).ParamVal = 10

            ' GA index 9 is the reciprocal of the current design-variable count, e.g. 4 variables
            ' give 0.25. A count of zero falls back to 0.1 instead of dividing by zero. The count
            ' is taken from the pipe data each time, not from NumDesignVariables.
            If GetNumberOfDesignVariables() = 0 Then
                OptDataVariable.GACtrlData(9).ParamVal = 0.1
            Else
                OptDataVariable.GACtrlData(9).ParamVal = 1 / GetNumberOfDesignVariables()
            End If

            OptDataVariable.GACtrlData(14).ParamVal = 15
            OptDataVariable.GACtrlData(5).ParamVal = 10
            OptDataVariable.GACtrlData(3).ParamVal = 100
            OptDataVariable.GACtrlData(10).ParamVal = 1000000
            OptDataVariable.GACtrlData(11).ParamVal = 0.001
            OptDataVariable.PSCtrlData(PSCtrlEnum.PSCtrlInertia).ParamVal = 1.4
            OptDataVariable.PSCtrlData(PSCtrlEnum.PSCtrlTrustInSelfC1).ParamVal = 1.5
            OptDataVariable.PSCtrlData(PSCtrlEnum.PSCtrlTrustInSwarmC2).ParamVal = 2.5
            OptDataVariable.PSCtrlData(PSCtrlEnum.PSCtrlnMaxIters).ParamVal = 1000
            OptDataVariable.PSCtrlData(PSCtrlEnum.PSCtrlMinIters).ParamVal = 10
            OptDataVariable.PSCtrlData(PSCtrlEnum.PSCtrlNumConsecutiveItersForConvergence).ParamVal = 2
            OptDataVariable.PSCtrlData(PSCtrlEnum.PSCtrlConvAbsTol).ParamVal = 0.000001
            OptDataVariable.PSCtrlData(PSCtrlEnum.PSCtrlConvRelTol).ParamVal = 0.001
        End If

        ' Index 21 becomes 1 only for GSC and None. For GSC, index 20 set to -1 replaces the 0
        ' written above, which makes InitializeDOT quarter RPRM(9) and halve RPRM(10) after the
        ' control values are copied.
        If DefaultButtonFlag = SizingParametersDefaultButtonEnum.GSC Or DefaultButtonFlag = SizingParametersDefaultButtonEnum.None Then
            OptDataVariable.DOTCtrlData(21).ParamVal = 1
            If DefaultButtonFlag = SizingParametersDefaultButtonEnum.GSC Then
                OptDataVariable.DOTCtrlData(7).ParamVal = 0.000001
                OptDataVariable.DOTCtrlData(8).ParamVal = 0.00001
                OptDataVariable.DOTCtrlData(20).ParamVal = -1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only pipes flagged discrete-or-dependent with LinkData of zero or less are counted, so
    ''' linked pipes add nothing. A pipe whose Geometry is not 4 adds one. A Geometry 4 pipe adds
    ''' one for each of width and height that has more than one discrete size, e.g. 5 widths and 1
    ''' height add 1. If its range name is not found (index 0 or less), it adds none.
    ''' </summary>
    Friend Function GetNumberOfDesignVariables() As Integer
        Dim NumDV As Integer
        Dim PipeIndex As Integer
        Dim PipeSizeRangeIndex As Integer

        '    ' First Step - Loop through pipes and Detemine how many DV's

        NumDV = 0
        For PipeIndex = 1 To MaxPipeIndex
            If PipeObj(PipeIndex).IsPipeDiscreteOrDependent Then
                If PipeObj(PipeIndex).LinkData <= 0 Then
                    If PipeObj(PipeIndex).Geometry <> 4 Then
                        NumDV = NumDV + 1
                    Else
                        '** Start with Diameter
                        PipeSizeRangeIndex = GetPipeSizeRangeNumber(PipeObj(PipeIndex).PipeSizeRangeName)
                        If PipeSizeRangeIndex > 0 Then
                            If PipeSizeRange(PipeSizeRangeIndex).NumDiscreteWidths > 1 Then
                                NumDV = NumDV + 1
                            End If
                            If PipeSizeRange(PipeSizeRangeIndex).NumDiscreteHeights > 1 Then
                                NumDV = NumDV + 1
                            End If
                        End If
                    End If
                End If
            End If
        Next PipeIndex
        GetNumberOfDesignVariables = NumDV
    End Function


    ''' <summary>
    ''' Sums the workspace group counts of the three max-cost group types (install, maintenance,
    ''' material), for pumps when Pump is True and for the CV types otherwise.
    ''' </summary>
    Friend Function GetNumberOfMaxCostGroups(ByVal Pump As Boolean) As Integer
        If Pump Then
            GetNumberOfMaxCostGroups = WkspGroups.NumGroups(CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall) + WkspGroups.NumGroups(CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint) + WkspGroups.NumGroups(CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial)
        Else
            GetNumberOfMaxCostGroups = WkspGroups.NumGroups(CGroup.grouptypeEnum.grouptypeMaxCostCVInstall) + WkspGroups.NumGroups(CGroup.grouptypeEnum.grouptypeMaxCostCVMaint) + WkspGroups.NumGroups(CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial)
        End If
        Exit Function
    End Function

    ''' <summary>
    ''' Returns the FunctionCalls counter, which InitializeDOT resets to zero at the start of each
    ''' run.
    ''' </summary>
    Friend Function GetFunctionCalls() As Integer
        GetFunctionCalls = FunctionCalls
    End Function

    ''' <summary>
    ''' CurrentTimeStep is read only in the goal-seek branch, where an existing output file is
    ''' deleted only at time step 0.
    ''' </summary>
    Friend Sub InitializeDOT(Optional ByVal CurrentTimeStep As Integer = 0)

        Dim IPRMindex As Integer ' count subscript of integer array

        '//From DOT  (Rosen-Suzuki Gradient-Type with Exterior Point Penalty Function and Cauchy or Two-Point Approximation Step Size)
        If OptimizationUse = OptimizationUseEnum.OptimizationUseOptimize Then

            ' The control value is a percent, e.g. 5 gives 0.05. Zero or a negative value stores
            ' -1 instead.
            If OptimizationData.DOTCtrlData(22).ParamVal > 0 Then
                DiameterRelaxationIncreasing = OptimizationData.DOTCtrlData(22).ParamVal / 100.0 '// stored as a percent
            Else
                DiameterRelaxationIncreasing = -1.0F
            End If

            If OptimizationData.DOTCtrlData(23).ParamVal > 0 Then
                DiameterRelaxationDecreasing = OptimizationData.DOTCtrlData(23).ParamVal / 100.0 '// stored as a percent
            Else
                DiameterRelaxationDecreasing = -1.0F
            End If
            '//Resets all values to zero so new data can be stored in arrays


            If OptimizationData.OptimizeLevel < 4 Then
                ' Below level 4 the counts are only cleared, and the rest of the setup (arrays,
                ' work sizes, output file) runs only at level 4 and above.
                NumDesignVariables = 0
                NumDiscreteDesignVariables = 0
                NumConstraints = 0
            Else
                '//----<Modification 1-1>------------------------------------------
                For IPRMindex = 1 To 20
                    ' Slots 1 through 20 are cleared so no value from an earlier run survives.
                    ' Slot 0 is not touched.
                    RPRM(IPRMindex) = 0
                    IPRM(IPRMindex) = 0
                Next IPRMindex
                '//----<Modification 1-2>------------------------------------------


                ContinuousObjective = 0

                ClearBestObjective()

                OptDebugControl.CostDebugOpened = False

                OptimizationData.ObjScaleFactor = 1.0#

                If UseOldVRDMethods Then
                    NRWK = 100000
                    NRIWK = 3000
                End If '// if new VRD methods, NRWK and NRIWK were already set in LoadOptimizationInfo

                ' Both setups must run before the sizing call, because DOT510 and DOTSTR read
                ' NumDesignVariables, NumConstraints and the bound arrays. With no design
                ' variables the method returns here, leaving IPRM and RPRM zeroed, WK and IWK
                ' unsized and no output file open.
                Call SetupDesignVariables()
                Call SetupConstraints()

                If NumDesignVariables = 0 Then
                    Exit Sub
                End If

                ' TempOptMethod holds the chosen method before the level rules may change
                ' OptimizationData.Method in place. At level 5, more design variables than DOT
                ' index 13 (default 10) switch methods 1 to 3 to method 4, e.g. 12 variables with
                ' method 2. At level 4, methods 5 and above fall back to 1. The label is refreshed
                ' to match.
                TempOptMethod = OptimizationData.Method
                If OptimizationData.OptimizeLevel = 5 Then
                    If NumDesignVariables > OptimizationData.DOTCtrlData(13).ParamVal And OptimizationData.Method <= 3 Then
                        OptimizationData.Method = 4
                        FORMIterate.LBL_OptMethod.Text = GetOptimizationMethodText(OptimizationData.Method, False)
                    End If
                ElseIf OptimizationData.OptimizeLevel = 4 Then
                    If OptimizationData.Method >= 5 Then
                        OptimizationData.Method = 1
                        FORMIterate.LBL_OptMethod.Text = GetOptimizationMethodText(OptimizationData.Method, False)
                    End If
                End If

                Method = OptimizationData.Method

                ' Methods 6 to 9 map to 1, 3, 2 and 4 for the library call.
                ' OptimizationData.Method keeps the unmapped number, so later checks differ:
                ' method 9 passes 4 to the library but skips the method 4 block below.
                Select Case Method
                    Case 6
                        Method = 1
                    Case 7
                        Method = 3
                    Case 8
                        Method = 2
                    Case 9
                        Method = 4
                End Select


                If UseOldVRDMethods Then


                    Dim NSTORE As Integer
                    Dim ERRCOD As Integer
                    Dim MAXINT As Integer
                    Dim NGMAX As Integer
                    Dim NRWMX As Integer
                    Dim NRWKD As Integer
                    Dim NRWKMN As Integer

                    ' When DOT510 succeeds, NRWK is the larger of NRWKD and NRWMX. Both sizes are
                    ' then doubled, e.g. 5000 and 8000 give NRWK 16000. On any error code the
                    ' fixed 100000 and 3000 are used. IPRM(15) and IPRM(6) set here are
                    ' overwritten if a control row below maps to the same slot.
                    MAXINT = 2000000000
                    DOT510(NumDesignVariables, NumConstraints, Method, NRWK, NRWKMN, NRWKD, NRWMX, NRIWK, NSTORE, NGMAX, DesignVariableLowerBound(1), DesignVariableUpperBound(1), MAXINT, ERRCOD)

                    If ERRCOD = 0 Then
                        NRWK = CInt(Maximum(NRWKD, NRWMX))
                        IPRM(15) = NSTORE
                        IPRM(6) = NGMAX
                        NRWK = NRWK * 2
                        NRIWK = NRIWK * 2
                    Else
                        NRWK = 100000
                        NRIWK = 3000
                    End If

                Else
                    Dim NSTORE As Integer
                    Dim ERRCOD As Integer
                    Dim MAXINT As Integer
                    Dim NGMAX As Integer
                    Dim NRWMX As Integer
                    Dim NRWKD As Integer
                    Dim NRWKMN As Integer


                    ' DOTSTR reads the bounds from zero-based arrays, so they are shifted into the
                    ' _Base0 copies for the call and shifted back afterward.
                    ShiftArrayBase(DesignVariableLowerBound, DesignVariableLowerBound_Base0, True, NumDesignVariables) ' array doesn't need to be reset as we are going to destroy it
                    ShiftArrayBase(DesignVariableUpperBound, DesignVariableUpperBound_Base0, True, NumDesignVariables) ' array doesn't need to be reset as we are going to destroy it

                    DOTSTR(NumDesignVariables, NumConstraints, Method, NRWK, NRWKMN, NRWKD, NRWMX, NRIWK, NSTORE, NGMAX, DesignVariableLowerBound_Base0(0), DesignVariableUpperBound_Base0(0), MAXINT, ERRCOD, 0)
                    ShiftArrayBase(DesignVariableLowerBound, DesignVariableLowerBound_Base0, False, NumDesignVariables)
                    ShiftArrayBase(DesignVariableUpperBound, DesignVariableUpperBound_Base0, False, NumDesignVariables)

                    If ERRCOD = 0 Then
                        ' NRWK is the larger of NRWKD and NRWMX here, without the doubling of the
                        ' DOT510 branch.
                        NRWK = CInt(Maximum(NRWKD, NRWMX))
                        IPRM(6) = NGMAX
                    Else
                        NRWK = 100000
                        NRIWK = 3000
                    End If

                End If ' If UseOldVRDMethods Then


                ' Each ReDim drops earlier contents and gives indexes 0 to the size, so the work
                ' arrays are rebuilt for every run.
                ReDim WK(NRWK)
                ReDim IWK(NRIWK)

                ' Each control row's ParamIndex, not its row number, picks the slot. Integer rows
                ' are rounded into IPRM and real rows go to RPRM, and rows of any other type are
                ' skipped.
                For IPRMindex = 1 To OptimizationData.NumDOTCtrlData
                    With OptimizationData.DOTCtrlData(IPRMindex)
                        If .ParamType = ParamTypeEnum.ParamIsInteger Then
                            IPRM(.ParamIndex) = NearLong(.ParamVal, True)
                        ElseIf .ParamType = ParamTypeEnum.ParamIsReal Then
                            RPRM(.ParamIndex) = .ParamVal
                        End If
                    End With
                Next IPRMindex

                ' This must follow the copy loop so that it scales the values just copied, e.g. an
                ' RPRM(9) of 0.004 becomes 0.001.
                If NearLong(OptimizationData.DOTCtrlData(20).ParamVal, True) = -1 Then
                    RPRM(9) = RPRM(9) / 4
                    RPRM(10) = RPRM(10) / 2
                End If
                ' A control index 21 of zero or less forces IPRM(2) to -1, overriding whatever the
                ' copy loop put there.
                If NearLong(OptimizationData.DOTCtrlData(21).ParamVal, True) <= 0 Then
                    IPRM(2) = -1
                End If

                IPRINT = OptimizationData.DOTCtrlData(18).ParamVal
                MinMax = OptimizationData.MinMaxFlag
                FunctionCalls = 0

                ' intParam packs the counts, method, sense, work sizes and print level passed to
                ' the library calls, such as OPTIM below.
                intParam(1) = NumDesignVariables
                intParam(2) = NumConstraints
                intParam(3) = Method
                intParam(4) = MinMax
                intParam(5) = NRWK
                intParam(6) = NRIWK
                intParam(7) = IPRINT

                ' Method 5 runs without an output file. Any other method deletes an old file
                ' first, then redirects output to it, and OptOutFileOpen records which case
                ' applies.
                If OptimizationData.Method <> 5 Then
                    OptOutFileName = BuildFilePath(OptVRDFileName, 7, 0)

                    If FileExists(OptOutFileName) Then
                        Kill(OptOutFileName)
                    End If
                    Call RedirectDOTOut(OptOutFileName)
                    OptOutFileOpen = True
                Else
                    OptOutFileOpen = False
                End If

                CurrentDiscreteDV = 0
                GAFailed = False

                '// Setup Penalty Phase to Off
                PenaltyPhase = 0

                If OptimizationData.Method = 4 Then

                    ' With the old methods, OPTIM is called once with print level 0 and then
                    ' IPRINT is restored. Post-discrete iterations come from DOT index 14, except
                    ' at level 4.
                    intParam(7) = 0
                    If UseOldVRDMethods Then
                        Call OPTIM(0, intParam(1), DesignVariableValue(1), DesignVariableLowerBound(1), DesignVariableUpperBound(1), ConstraintValue(1), RPRM(1), IPRM(1), WK(1), IWK(1), objective)
                    End If

                    intParam(7) = IPRINT
                    If OptimizationData.OptimizeLevel = 4 Then
                        IPRM(16) = 0  '// Disable Post Discrete Iteraterations
                    Else
                        IPRM(16) = NearLong(OptimizationData.DOTCtrlData(14).ParamVal, True)
                    End If

                    ' These arrays are sized only when there are constraints. GSAV follows the
                    ' constraint count, DF and A run from 0 to the design-variable count minus
                    ' one, and IC runs from 0 to IPRM(20) minus one, at least index 0, e.g.
                    ' IPRM(20) of 0 gives IC(0).
                    If NumConstraints > 0 Then
                        ReDim GSAV(NumConstraints)
                        Dim NCLSTR As Integer = IPRM(20)
                        ReDim DF(0 To (NumDesignVariables - 1))
                        ReDim A(0 To (NumDesignVariables - 1))
                        ReDim IC(0 To (Math.Max((NCLSTR - 1), 0)))
                    End If
                Else
                    ' Every method other than 4 gets RPRM(14), RPRM(15) and IPRM(16) cleared.
                    RPRM(14) = 0
                    RPRM(15) = 0
                    IPRM(16) = 0 '// GRG Only

                End If

                '//----<Modification 35-1>------------------------------------------
                RPRM(12) = RPRM(3) '/* Store in custom variable original value of intermediate convergence criteria (RPRM(3)) so it can be restored when convergence criteria relaxation parameter is changed (end of optimization run)*/
                RPRM(13) = RPRM(4) '/* Store in custom variable original value of final convergence criteria (RPRM(4)) so it can be restored when convergence criteria relaxation parameter is changed (end of optimization run)*/

                '/* Save the current values for IPRM and RPRM (the previous values may have been already for the minimum system cost optimization)*/
                System.Array.Copy(IPRM, IPRMSaveContinuous, 20)
                ' Array.Copy with a length of 20 copies elements 0 through 19 of each array into
                ' the save arrays.
                System.Array.Copy(RPRM, RPRMSaveContinuous, 20)
            End If
            '//END OF DOT
        ElseIf OptimizationUse = OptimizationUseEnum.OptimizationUseGSC Then

            ' Unlike the optimize branch, goal seek always clears the counts and sets up in full,
            ' whatever OptimizeLevel is.
            GoalSeekMethod = NearLong(GSCData.DOTCtrlData(26).ParamVal, True)
            NumDesignVariables = 0
            NumDiscreteDesignVariables = 0
            NumConstraints = 0

            '//----<Modification 1-1>------------------------------------------
            For IPRMindex = 1 To 20
                RPRM(IPRMindex) = 0
                IPRM(IPRMindex) = 0
            Next IPRMindex
            '//----<Modification 1-2>------------------------------------------


            ContinuousObjective = 0

            ClearBestObjective()

            If UseOldVRDMethods Then
                NRWK = 100000
                NRIWK = 3000
            End If '// if new VRD methods, NRWK and NRIWK were already set in LoadOptimizationInfo

            ' Constraints are set before design variables, and SetupConstraints is not called
            ' here. Method 0 uses one constraint fixed at -1. Method 1 uses two per applied goal,
            ' e.g. 3 goals give 6, filled by UpdateGSCBetaMethodConstraints. Any other method
            ' returns before design variables are set up.
            Select Case GoalSeekMethod
                Case 0
                    NumConstraints = 1
                    ReDim ConstraintValue(1)
                    ConstraintValue(1) = -1

                Case 1
                    NumConstraints = 2 * GSCManager.NumAppliedGoals(False)
                    ReDim ConstraintValue(NumConstraints)
                    UpdateGSCBetaMethodConstraints(True)
                Case Else
                    Exit Sub
            End Select

            Call SetupDesignVariables()

            If NumDesignVariables = 0 Then
                Exit Sub
            End If

            ' The library method comes straight from GSC control index 25, rounded, with no 6 to 9
            ' remapping.
            Method = NearLong(GSCData.DOTCtrlData(25).ParamVal, True)

            If UseOldVRDMethods Then
                Dim NSTORE As Integer
                Dim ERRCOD As Integer
                Dim MAXINT As Integer
                Dim NGMAX As Integer
                Dim NRWMX As Integer
                Dim NRWKD As Integer
                Dim NRWKMN As Integer

                MAXINT = 2000000000
                DOT510(NumDesignVariables, NumConstraints, Method, NRWK, NRWKMN, NRWKD, NRWMX, NRIWK, NSTORE, NGMAX, DesignVariableLowerBound(1), DesignVariableUpperBound(1), MAXINT, ERRCOD)

                ' On success the work sizes are taken and doubled as in the optimize branch. On an
                ' error code the fixed 100000 and 3000 are used.
                If ERRCOD = 0 Then
                    NRWK = CInt(Maximum(NRWKD, NRWMX))
                    IPRM(15) = NSTORE
                    IPRM(6) = NGMAX
                    NRWK = NRWK * 2
                    NRIWK = NRIWK * 2
                Else
                    NRWK = 100000
                    NRIWK = 3000
                End If

            Else

                Dim NSTORE As Integer
                Dim ERRCOD As Integer
                Dim MAXINT As Integer
                Dim NGMAX As Integer
                Dim NRWMX As Integer
                Dim NRWKD As Integer
                Dim NRWKMN As Integer

                DOTSTR(NumDesignVariables, NumConstraints, Method, NRWK, NRWKMN, NRWKD, NRWMX, NRIWK, NSTORE, NGMAX, DesignVariableLowerBound(1), DesignVariableUpperBound(1), MAXINT, ERRCOD, 0)
                If ERRCOD = 0 Then
                    NRWK = CInt(Maximum(NRWKD, NRWMX))
                    IPRM(6) = NGMAX
                Else
                    NRWK = 100000
                    NRIWK = 3000
                End If

            End If

            ReDim WK(NRWK)
            ReDim IWK(NRIWK)

            ' The goal-seek control table fills IPRM and RPRM the same way the optimize table
            ' does, by each row's ParamIndex.
            For IPRMindex = 1 To GSCData.NumDOTCtrlData
                With GSCData.DOTCtrlData(IPRMindex)
                    If .ParamType = ParamTypeEnum.ParamIsInteger Then
                        IPRM(.ParamIndex) = NearLong(.ParamVal, True)
                    ElseIf .ParamType = ParamTypeEnum.ParamIsReal Then
                        RPRM(.ParamIndex) = .ParamVal
                    End If
                End With
            Next IPRMindex

            If NearLong(GSCData.DOTCtrlData(20).ParamVal, True) = -1 Then
                RPRM(9) = RPRM(9) / 4
                RPRM(10) = RPRM(10) / 2
            End If
            If NearLong(GSCData.DOTCtrlData(21).ParamVal, True) <= 0 Then
                IPRM(2) = -1
            End If

            IPRINT = GSCData.DOTCtrlData(18).ParamVal
            ' Goal seek always runs with MinMax 0, not the user's objective sense.
            MinMax = 0
            FunctionCalls = 0

            intParam(1) = NumDesignVariables
            intParam(2) = NumConstraints
            intParam(3) = Method
            intParam(4) = MinMax
            intParam(5) = NRWK
            intParam(6) = NRIWK
            intParam(7) = IPRINT


            OptOutFileName = BuildFilePath(OptVRDFileName, 7, 0)

            ' If the old file cannot be deleted, SolverError records a setup error and the method
            ' returns. WK and IWK are already sized by then, but output is not redirected.
            If FileExists(OptOutFileName) And CurrentTimeStep = 0 Then
                Try
                    Kill(OptOutFileName)
                Catch ex As Exception
                    SolverError = SolverErrorEnum.OPTIMIZATION_SETUP_ERROR
                    Exit Sub
                End Try
            End If
            Call RedirectDOTOut(OptOutFileName)
            OptOutFileOpen = True

            ' Goal seek always takes the non-method-4 settings, so IPRM(16) is always 0.
            RPRM(14) = 0
            RPRM(15) = 0
            IPRM(16) = 0 '// GRG Only

            '//----<Modification 35-1>------------------------------------------
            RPRM(12) = RPRM(3) '/* Store in custom variable original value of intermediate convergence criteria (RPRM(3)) so it can be restored when convergence criteria relaxation parameter is changed (end of optimization run)*/
            RPRM(13) = RPRM(4) '/* Store in custom variable original value of final convergence criteria (RPRM(4)) so it can be restored when convergence criteria relaxation parameter is changed (end of optimization run)*/

            '/* Save the current values for IPRM and RPRM (the previous values may have been already for the minimum system cost optimization)*/
            System.Array.Copy(IPRM, IPRMSaveContinuous, 20)
            System.Array.Copy(RPRM, RPRMSaveContinuous, 20)

            ' Method 0 starts from index 17 of OptimizationData, not GSCData, which ResetDefaults
            ' sets to 1000. Method 1 starts from GSCBeta.
            Select Case GoalSeekMethod
                Case 0
                    objective = OptimizationData.DOTCtrlData(17).ParamVal
                Case 1
                    objective = GSCBeta
                Case Else
                    Exit Sub
            End Select

        End If
    End Sub


    ''' <summary>
    ''' A category of -1 takes the optimization objective's category and cost type when automated
    ''' sizing is used, and the cost settings' values otherwise. Either source falls back to
    ''' category 10 and cost type 0 when its category is not positive. In EXE_Mode, errors are
    ''' passed over so the method always runs to the end.
    ''' </summary>
    Friend Sub SetCostReportDefault(ByRef LocalUDT As OutputStyle, ByRef OptimizationCategory As Integer, Optional ByRef OptimizationCostType As Integer = 0)
        Dim theCategory As Integer
        Dim theCostType As optobjCostTypeEnum

        If EXE_Mode Then On Error Resume Next

        If OptimizationCategory = -1 Then
            '// -1 means use default from preferences
            If IsAutomatedSizingUsedAny() Then
                If OptimizationData.ObjectiveCategory > 0 Then
                    theCategory = OptimizationData.ObjectiveCategory
                    theCostType = OptimizationData.ObjectiveCostType(1)
                Else
                    theCategory = 10
                    theCostType = 0
                End If
            Else
                If CostSettings.CostDataType > 0 Then
                    theCategory = CostSettings.CostDataType
                    theCostType = CostSettings.CostType(1)
                Else
                    theCategory = 10
                    theCostType = 0
                End If
            End If
        Else
            theCategory = OptimizationCategory
            theCostType = OptimizationCostType
        End If

        ' With automated sizing the extended cost mode is forced, so availability does not follow
        ' the form's current mode.
        If IsAutomatedSizingUsedAny() Then
            '// Because automatic sizing turns on other costs for optimization
            '// do not tailor cost report.  Show all costs

            SetCostReportParamAvailibility(costcalcModeEnum.CostCalcModeExtended, theCategory, theCostType)

        Else
            SetCostReportParamAvailibility(CInt(FORMMDI.costcalcMode), theCategory, theCostType)
        End If
        ' paramIts and paramUnits are indexed by AppDefault (1 to 23), which sets the column
        ' order. nParams here only sizes the result. If two rows share an AppDefault, the later
        ' row keeps the slot, and the second loop recounts.
        Dim nParams As Integer = 0
        Dim paramIts(23) As Integer
        Dim paramUnits(23) As String
        Dim i As Integer
        For i = 1 To NumCostReportParams
            With CostReportOutputParams(i)
                If .AppDefault > 0 And .DisplayStatus >= 0 Then
                    If .OutputGroup = theCategory Or .OutputGroup = 0 Then

                        nParams = nParams + 1
                        paramIts(.AppDefault) = i

                        If .UsesUnits Then
                            paramUnits(.AppDefault) = GetDefaultUnits(.UnitType, ParameterData.UnitSystem, False)
                        Else
                            paramUnits(.AppDefault) = "None"
                        End If
                    End If
                End If
            End With
        Next i

        ReDim LocalUDT.DisplayOrderCostReport(nParams)
        nParams = 0
        ' Filled slots are packed into rows 1 to nParams in AppDefault order, e.g. AppDefaults 2
        ' and 5 become rows 1 and 2.
        For i = 1 To 23
            If paramIts(i) > 0 Then
                nParams = nParams + 1
                With LocalUDT.DisplayOrderCostReport(nParams)
                    .ParamID = paramIts(i)
                    .OutputDisplayUnits = paramUnits(i)
                    .GridColumn = 0
                End With
            End If
        Next i

        LocalUDT.NumCostReportParamsUsed = nParams

        SetOutputParamDisplayStatus(CostReportOutputParams,
        NumCostReportParams - 1,
        LocalUDT.DisplayOrderCostReport,
        LocalUDT.NumCostReportParamsUsed)


        ' Only runs with automated sizing set HighlightOpt to -1. Both cases show all items, not
        ' only optimized ones.
        If IsAutomatedSizingUsedAny() Then
            LocalUDT.ShowOptOnly = 0
            LocalUDT.HighlightOpt = -1
        Else
            LocalUDT.ShowOptOnly = 0
            LocalUDT.HighlightOpt = 0
        End If

        ' These formatting fields are fixed and do not depend on the category or the sizing mode.
        LocalUDT.DontShowZeroCost = -1
        LocalUDT.GroupPipeCosts = 0
        LocalUDT.ShowSubTotalsOnly = 0
        LocalUDT.UnitStyle = 0
        LocalUDT.SubtotalNumDecimal = 0
        LocalUDT.ItemsNumDecimal = 0
    End Sub

End Module
