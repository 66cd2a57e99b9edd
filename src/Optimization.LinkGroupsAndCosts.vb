' Reads sizing preferences from a settings file, totals pipe and junction costs, shows the sizing
' parameters in a dialog, handles pipe link groups, evens out grouped pump and control valve
' costs, checks unique pipes for missing cost data, and supplies unit factors and method names.
' Most routines walk the shared PipeObj and JctObj collections from 1 to MaxPipeIndex or
' MaxJctIndex and read OptimizationData, CostSettings or WkspGroups. CalcInitalCostOnly is a thin
' wrapper over CalcAllCosts. SetLinkBasisPipes fills the shared PipeTagArray together with the
' caller's index array, and rebuilds them only when handed a negative count.
' SelectPipesInLinkGroup changes each pipe's Selected flag before it calls SetSelectedArrays.
Option Strict Off
Option Explicit On

Partial Module Optimization

#Region "Variable Declarations"

#End Region

#Region "Optimization Starting Input Sub Definitions"

    ''' <summary>
    ''' Scans forward to the "[Sizing Preferences]" heading and reads the single comma-separated
    ''' line after it: three settings, a DOT count, a GA count, then that many DOT values followed
    ''' by that many GA values. For example "2,1,3,2,1,0.5,0.1,50" gives OptimizeLevel 2,
    ''' GeneralStrategy 1, Method 3, DOT values 0.5 and 0.1, and GA value 50. Both counts must fit
    ''' within the bounds of DOTCtrlData and GACtrlData.
    ''' </summary>
    Friend Sub ReadOptimizationControlFromFile(ByRef LocalUDT As OptimizationInfo, ByRef FileNum As Integer)

        Dim TempLine As String = ""
        Dim Position As Integer
        Dim TempString As String
        Dim Dummy As Integer
        Dim LocalCount As Integer

        ' The raw line is compared before any trimming, so the heading must match exactly. If it
        ' is never found, LocalUDT is left unchanged.
        Do Until TempLine = "[Sizing Preferences]" Or EOF(FileNum)
            TempLine = LineInput(FileNum)
        Loop

        'Return if there is only a single heading line
        If EOF(FileNum) Then Exit Sub

        TempLine = LineInput(FileNum)
        TempLine = TempLine.Trim()
        ' Position starts at the first character, and each GetStringData call below reads the next
        ' comma field from it, so the order of the reads is the file's field order.
        Position = 1

        'Get First 3 Preference Settings
        GetStringData(TempLine, Position, sepTypeEnum.SepTypeComma, TempString, Dummy, True)
        LocalUDT.OptimizeLevel = CInteger(CDecimalRead(TempString), False)
        GetStringData(TempLine, Position, sepTypeEnum.SepTypeComma, TempString, Dummy, True)
        LocalUDT.GeneralStrategy = CInteger(CDecimalRead(TempString), False)
        GetStringData(TempLine, Position, sepTypeEnum.SepTypeComma, TempString, Dummy, True)
        LocalUDT.Method = CInteger(CDecimalRead(TempString), False)

        Dim NumDotVariables As Integer
        Dim NumGAVariables As Integer
        GetStringData(TempLine, Position, sepTypeEnum.SepTypeComma, TempString, Dummy, True)
        NumDotVariables = CInteger(CDecimalRead(TempString), False)
        GetStringData(TempLine, Position, sepTypeEnum.SepTypeComma, TempString, Dummy, True)
        NumGAVariables = CInteger(CDecimalRead(TempString), False)

        ' A count of zero or less skips its loop, and any values after the last expected field are
        ' ignored.
        For LocalCount = 1 To NumDotVariables
            GetStringData(TempLine, Position, sepTypeEnum.SepTypeComma, TempString, Dummy, True)
            LocalUDT.DOTCtrlData(LocalCount).ParamVal = CDecimalRead(TempString)
        Next

        For LocalCount = 1 To NumGAVariables
            GetStringData(TempLine, Position, sepTypeEnum.SepTypeComma, TempString, Dummy, True)
            LocalUDT.GACtrlData(LocalCount).ParamVal = CDecimalRead(TempString)
        Next

    End Sub

    ''' <summary>
    ''' Returns material plus installation cost summed over all costed objects. Index 0 of CostTypes
    ''' is left unused because CalcAllCosts reads entries 1 to NumCostTypes.
    ''' </summary>
    Friend Function CalcInitalCostOnly() As Double

        ' Errors are skipped only in EXE mode; in other modes they propagate to the caller.
        If EXE_Mode Then On Error Resume Next

        Dim CostTypes(2) As optobjCostTypeEnum
        CostTypes(1) = optobjCostTypeEnum.optobjCostTypeMaterial
        CostTypes(2) = optobjCostTypeEnum.optobjCostTypeInstallation
        Dim Result As Double
        CalcAllCosts(2, CostTypes, Result, True, False)
        Return Result

    End Function

    ''' <summary>
    ''' Fills an InfoForm list with general, cost and detailed sizing info and shows it modally.
    ''' When UseCurrentValues is set, it also lists IPRM(1..20) and RPRM(1..20) in the form
    ''' "IPRM(3)=value". Nothing is shown during constraint generation or when no automated sizing
    ''' is in use.
    ''' </summary>
    Friend Sub DisplayOptInfo(Optional ByRef UseCurrentValues As Boolean = False)

        If OptimizationUse = OptimizationUseEnum.OptimizationUseGSC Then
            'Do not display sizing control info if doing constraint generation
            Exit Sub
        ElseIf Not IsAutomatedSizingUsedAny() Then
            ' Jumps to the label at the end, which has the same effect as Exit Sub.
            GoTo EXIT_SUB
        End If

        Dim Count As Integer
        Dim Dlg As New InfoForm

        With Dlg

            DispGenOptInfo(.LST_Info)
            DispGenCostInfo(.LST_Info)
            DispDetailedOptInfo(.LST_Info)

            If UseCurrentValues Then
                With .LST_Info
                    .Items.Add("")
                    .Items.Add("Current Parameters")
                    .Items.Add("")
                    For Count = 1 To 20
                        .Items.Add("IPRM(" & ToSTR(Count) & ")" & "=" & ToSTR(IPRM(Count)))
                    Next
                    For Count = 1 To 20
                        .Items.Add("RPRM(" & ToSTR(Count) & ")" & "=" & ToSTR(RPRM(Count)))
                    Next
                End With
            End If

            Cursor.Current = Cursors.Default

            .Text = "Sizing Control Parameters"
            .LBL_Header.Text = "These are the parameters being used in this sizing run:"
            .HelpTopic = 2512

            ' The text, header and help topic are set first, and ShowData runs before ShowDialog,
            ' so the form is fully populated when it opens.
            .ShowData(0, 0, False)

        End With

        Dlg.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
        ' explicitly.
        Dlg.Dispose()

EXIT_SUB:

    End Sub
    ''' <summary>
    ''' Counts the other pipes whose ultimate link pipe (looked up with False) is the given pipe;
    ''' the pipe itself is never counted. Example: if pipes 3, 5 and 7 link to pipe 2 and pipe 5 has
    ''' OptimizeFlag 1, the result is 3, or 2 when IgnoreDependentDesignLinks is set.
    ''' </summary>
    Friend Function NumLinkedPipes(ByRef PipeNumber As Integer, Optional ByRef IgnoreDependentDesignLinks As Boolean = False) As Integer

        Dim SelectedPipeIndex, PipeIndex As Integer

        NumLinkedPipes = 0
        SelectedPipeIndex = PipeIndexFromTag(PipeNumber)

        For PipeIndex = 1 To MaxPipeIndex
            If PipeIndex <> SelectedPipeIndex Then
                With PipeObj(PipeIndex)
                    If .GetUltimateLinkPipeIndex(False) = SelectedPipeIndex Then
                        ' When IgnoreDependentDesignLinks is False, every linked pipe counts. When
                        ' it is True, only pipes whose OptimizeFlag is not 1 count.
                        If Not IgnoreDependentDesignLinks Or .OptimizeFlag <> 1 Then
                            NumLinkedPipes = NumLinkedPipes + 1
                        End If
                    End If
                End With
            End If
        Next PipeIndex

    End Function
    ''' <summary>
    ''' Widens the current pipe selection to whole link groups. The selected pipes are first
    ''' deselected; then every pipe sharing an originally selected pipe's ultimate link index
    ''' (looked up with True) is marked selected. A selected pipe whose link index is zero or less
    ''' ends up deselected.
    ''' </summary>
    Friend Sub SelectPipesInLinkGroup()

        If EXE_Mode Then On Error Resume Next

        Dim SelectedPipe As Integer
        Dim LinkSetSelected As Integer
        Dim PipeIndex As Integer
        Dim I As Integer
        Dim LinksFound() As Boolean = New Boolean(MaxPipeIndex) {}

        ' With nothing selected, there is nothing to expand and no flags change.
        If SelectedObjs.NumSelectedPipes = 0 Then Exit Sub

        For I = 1 To SelectedObjs.NumSelectedPipes
            PipeObj(SelectedObjs.GetSelectedPipe(I)).Selected = False
        Next

        For PipeIndex = 1 To SelectedObjs.NumSelectedPipes
            ' SelectedObjs still holds the original selection at this point, because only the
            ' PipeObj flags have changed so far; SetSelectedArrays runs only after every group is
            ' marked.
            SelectedPipe = SelectedObjs.GetSelectedPipe(PipeIndex)
            If SelectedPipe <= 0 Then Continue For

            LinkSetSelected = PipeObj(SelectedPipe).GetUltimateLinkPipeIndex(True)
            If LinkSetSelected <= 0 Then Continue For

            For I = 1 To MaxPipeIndex
                If PipeObj(I).GetUltimateLinkPipeIndex(True) = LinkSetSelected Then
                    PipeObj(I).Selected = True
                End If
            Next

        Next

        SetSelectedArrays()

    End Sub
    ''' <summary>
    ''' Collects every pipe with negative LinkData as a basis pipe. It stores pipe indexes in
    ''' BasisPipeIndexes and pipe numbers in PipeTagArray at the same 1-based positions, then sorts
    ''' PipeTagArray while carrying the paired indexes along. Example: basis pipes at index 4
    ''' (number 30) and index 9 (number 12) stay paired as 30/4 and 12/9 after sorting.
    ''' </summary>
    Friend Sub SetLinkBasisPipes(ByRef NumBasisPipeFound As Integer, ByRef BasisPipeIndexes() As Integer)

        Dim I As Integer

        ' PipeTagArray is reallocated before the early-exit test, so even a call that exits early
        ' leaves it zeroed at length MaxPipeIndex + 1.
        PipeTagArray = New Integer(MaxPipeIndex) {}

        If EXE_Mode Then On Error Resume Next

        ' A negative count means the arrays must be rebuilt; zero or more means the caller already
        ' holds a result, and it is kept.
        If NumBasisPipeFound >= 0 Then Exit Sub

        NumBasisPipeFound = 0
        BasisPipeIndexes = New Integer(MaxPipeIndex) {}

        For I = 1 To MaxPipeIndex
            If PipeObj(I).LinkData < 0 Then
                NumBasisPipeFound = NumBasisPipeFound + 1
                BasisPipeIndexes(NumBasisPipeFound) = I
                PipeTagArray(NumBasisPipeFound) = PipeObj(I).Number
            End If
        Next I

        'Resize the arrays to minimum required size
        If NumBasisPipeFound > 0 Then
            ' The arrays are trimmed only when at least one basis pipe is found. With none, they
            ' keep their full length and the count stays 0.
            ReDim Preserve BasisPipeIndexes(NumBasisPipeFound)
            ReDim Preserve PipeTagArray(NumBasisPipeFound)
            Call Sort_Integer_Array_With_IntegerData(PipeTagArray, BasisPipeIndexes, NumBasisPipeFound, False)
        End If

    End Sub

#End Region

#Region "Optimization Pressure Drop Balance Functions"

    Private Sub AdjustGroupCosts(ByRef NumCostTypes As Integer, ByRef CostTypes() As optobjCostTypeEnum, ByRef TotalCostValue As Double, ByRef IncludeNonOptimized As Boolean)
        'This function goes through the entire network and adjusts pump and control valve
        '  costs for components with an associated cost group.
        '  The individual group costs are based on the largest component in each group, so all
        ' others in each group are adjusted to this cost.

        Dim Grp, JctIndex As Integer
        ' LargestJct and GroupLargestCost are indexed by group and by cost type position, and
        ' start at zero. A member therefore registers only if its per-unit cost is above 0.
        Dim LargestJct(,) As Integer
        Dim GroupLargestCost(,) As Double
        Dim CostTypeNum As Integer
        Dim Pass As Integer
        Dim JctCost As Double
        Dim NewCost As Double
        Dim CostMult As Single
        Dim GroupChangedFlag() As Boolean
        Dim tJct As CJctCommon

        If EXE_Mode Then On Error Resume Next

        ReDim GroupLargestCost(WkspGroups.NumGroups, NumCostTypes)
        ReDim LargestJct(WkspGroups.NumGroups, NumCostTypes)
        ReDim GroupChangedFlag(WkspGroups.NumGroups)

        'THIS LOOP FINDS WHICH SIZE CONTROL VALVE OR PUMP IN EACH COST GROUP HAS THE
        '  LARGEST COST.  THIS COMPONENT TYPE IS THEN SET TO HAVE ITS COST AT THE
        '  MAXIMUM COST, AND THE OTHER COMPONENT TYPES ARE SCALED FROM THAT COST.

        For Pass = 1 To 2
            ' Pass 1 finds each group's largest per-unit cost for each type. Pass 2 sets each
            ' member to CostMult times that cost. Example: a group maximum of 1000 per pump, a
            ' multiplier of 1.2 and 3 pumps give 3600; if the old cost was 3000, SolverCost and
            ' TotalCostValue each rise by 600.
            For JctIndex = 1 To MaxJctIndex
                tJct = JctObj(JctIndex)
                If tJct.JctType <> ComponentTypeEnum.TypePump And tJct.JctType <> ComponentTypeEnum.TypeControlValve Then Continue For

                ' Junctions below throttled level are skipped, unless IncludeNonOptimized is set
                ' and the junction is at cost-report-only level.
                If tJct.JctOptimizationLevel < ObjOptimizeEnum.optlevelThrottled And Not (IncludeNonOptimized And tJct.JctOptimizationLevel = optlevelEnum.optlevelCostReportOnly) Then Continue For

                For CostTypeNum = 1 To NumCostTypes

                    Grp = 0
                    ' The group index is looked up only for a junction with a non-empty max cost
                    ' group for this type. Otherwise Grp stays 0 and the junction is ignored in
                    ' both passes.
                    If Not EmptyString(tJct.GetMaxCostGroup(CostTypes(CostTypeNum))) Then
                        Select Case tJct.JctType
                            Case ComponentTypeEnum.TypePump
                                Grp = tJct.JPump.GetMaxCostGroupIndex(CostTypes(CostTypeNum))

                            Case ComponentTypeEnum.TypeControlValve
                                Grp = tJct.JControlValve.GetMaxCostGroupIndex(CostTypes(CostTypeNum))

                            Case Else

                                Grp = 0
                        End Select
                        ' CostMult is needed only in pass 2. It is the junction's per-type
                        ' multiplier scaled by the decimal factor of its multiplier units.
                        If Pass = 2 Then CostMult = tJct.GetCostMult(CostTypes(CostTypeNum)) * Convert_To_Decimal((tJct.CostMultUnits))
                    End If

                    If Grp > 0 And Pass = 1 Then
                        JctCost = tJct.CostTypeAmount(CostTypeNum)

                        If tJct.JctType = ComponentTypeEnum.TypePump Then
                            If tJct.JPump.NumPumps <> 0 Then
                                ' A pump's cost is divided by the absolute pump count, so the
                                ' comparison is per pump; a count of zero leaves the cost
                                ' undivided.
                                JctCost = tJct.CostTypeAmount(CostTypeNum) / Math.Abs(tJct.JPump.NumPumps)
                            End If
                        End If
                        ' The strict comparison keeps the first junction found when two costs tie.
                        If GroupLargestCost(Grp, CostTypeNum) < JctCost Then
                            GroupLargestCost(Grp, CostTypeNum) = JctCost
                            LargestJct(Grp, CostTypeNum) = JctIndex
                            GroupChangedFlag(Grp) = True
                        End If
                    ElseIf Grp > 0 And Pass = 2 And tJct.CostTypeAmount(CostTypeNum) > GetSpecialOutputFlags(0, False) Then
                        JctCost = tJct.CostTypeAmount(CostTypeNum)
                        NewCost = CostMult * GroupLargestCost(Grp, CostTypeNum)

                        If tJct.JctType = ComponentTypeEnum.TypePump Then
                            If tJct.JPump.NumPumps <> 0 Then
                                NewCost = NewCost * Math.Abs(tJct.JPump.NumPumps)
                            End If
                        End If

                        tJct.CostTypeAmount(CostTypeNum) = NewCost
                        ' SolverCost and the running total are corrected by the difference between
                        ' the new and old cost rather than recomputed.
                        tJct.SolverCost = tJct.SolverCost - JctCost + NewCost
                        TotalCostValue = TotalCostValue - JctCost + NewCost
                    End If
                Next CostTypeNum

            Next JctIndex
        Next Pass

        'Reset the cost type group member definitions for the group
        For Grp = 1 To WkspGroups.NumGroups
            ' Groups that received a largest junction get their cost-type junction indexes rebuilt
            ' for NumCostTypes types; every other group is reset with 0.
            If GroupChangedFlag(Grp) Then
                With WkspGroups(Grp)
                    .ResetCostTypeJctIndex(NumCostTypes)
                    'Set group members for each cost type
                    For CostTypeNum = 1 To NumCostTypes
                        If LargestJct(Grp, CostTypeNum) > 0 Then .CostTypeJctIndex(CostTypeNum) = LargestJct(Grp, CostTypeNum)
                    Next CostTypeNum
                End With
            Else
                WkspGroups(Grp).ResetCostTypeJctIndex(0)
            End If
        Next Grp

    End Sub

    ''' <summary>
    ''' Counts, for one unique pipe entry, the cost types that have no matching cost item, and
    ''' builds a comma list of their names, such as "Material, Installation". For cost option
    ''' choice, InfoOnlyCostTypes is read from index 0 to Count - 1; for other automated sizing, the
    ''' objective types are read from 1; without automated sizing, CostSettings types are read from
    ''' 1.
    ''' </summary>
    Private Sub CheckUniquePipeCost(ByRef UniqPipeIndex As Integer, ByRef NumMSTCostsNotFound As Integer, ByRef ItemNotFoundString As String, Optional ByRef RefersToType As objtypesEnum = objtypesEnum.objtypePipe, Optional ByRef RefersToName As String = "", Optional ByRef CheckSizeFeet As Single = 0.0!, Optional ByRef FoundAnyCosts As Boolean = False)

        If EXE_Mode And ErrorTrap Then On Error Resume Next

        Dim CheckAtSize As Single
        Dim CostIndex, SizeIndex, NumCostTypesToCheck As Integer
        Dim CostFound As Boolean
        Dim J As Integer
        Dim CostType As optobjCostTypeEnum

        With UniquePipeSet(UniqPipeIndex)

            ItemNotFoundString = ""
            NumMSTCostsNotFound = 0

            'Initialize stuff and set counter limits
            If IsAutomatedSizingUsedAny() Then
                If OptimizationData.OptimizeLevel = OptLevelEnum.optlevelCostOptionChoice Then
                    NumCostTypesToCheck = OptimizationData.InfoOnlyCostTypes.Count - 1
                Else
                    NumCostTypesToCheck = OptimizationData.NumObjectiveCostTypes
                End If
            Else
                NumCostTypesToCheck = CostSettings.NumCostTypes
            End If

            For CostIndex = If(OptimizationData.OptimizeLevel = OptLevelEnum.optlevelCostOptionChoice, 0, 1) To NumCostTypesToCheck
                If IsAutomatedSizingUsedAny() Then
                    'If we are doing GA or fixed then use optimization objective and constraint cost types
                    If OptimizationData.OptimizeLevel = OptLevelEnum.optlevelCostOptionChoice Then
                        CostType = OptimizationData.InfoOnlyCostTypes(CostIndex)
                    Else
                        CostType = OptimizationData.ObjectiveCostType(CostIndex)
                    End If
                    'Otherwise do the standard cost check
                Else
                    CostType = CostSettings.CostType(CostIndex)
                End If

                ' Operation cost is counted as found without looking at cost items. A
                ' UniqPipeIndex of 0 reports every other type as missing.
                If CostType = optobjCostTypeEnum.optobjCostTypeOperation Then
                    CostFound = True
                ElseIf UniqPipeIndex = 0 Then
                    CostFound = False
                Else

                    CostFound = False
                    For J = 1 To .NumCostItems
                        ' An item must match both the cost type and RefersToType. For pipes, any
                        ' such item is enough; for additional loss elements, the name must also
                        ' match.
                        If .CostItem(J).CostType = CostType And .CostItem(J).RefersToType = RefersToType Then
                            Select Case RefersToType
                                Case objtypesEnum.objtypePipe
                                    CostFound = True

                                Case objtypesEnum.objtypeAddLoss
                                    'The check size must be greater than 0.0, and if the additional head loss element has a size-scaled table and part of that table can be compared to the check size, then account for it (scaling tables also have quantity-based dimensioning that should not be checked)
                                    If RefersToName = .CostItem(J).RefersToName Then
                                        If CheckSizeFeet = 0.0 Then
                                            CostFound = True
                                        ElseIf .CostItem(J).SizeScaleTable = "None" Then
                                            CostFound = True
                                        Else
                                            SizeIndex = CostScaleDatabase.GetScaleTableIndex(.CostItem(J).CostFileName, .CostItem(J).SizeScaleTable)
                                            If SizeIndex > 0 Then
                                                ' The size in feet is converted into the scale
                                                ' table's X units before the range test. Example: if
                                                ' the factor for the table's units is 12, a check
                                                ' size of 0.5 ft becomes 6, which is found when the
                                                ' table's X range runs from 2 to 24.
                                                CheckAtSize = Convert_From_Feet(CostScaleDatabase.ScaleTableData(SizeIndex).XUnits) * CheckSizeFeet
                                                If CheckAtSize >= CostScaleDatabase.ScaleTableData(SizeIndex).GetMinXValue() And CheckAtSize <= CostScaleDatabase.ScaleTableData(SizeIndex).GetMaxXValue() Then
                                                    CostFound = True
                                                End If
                                            End If
                                        End If
                                    End If
                            End Select
                            If CostFound Then
                                ' FoundAnyCosts is only ever set to True here, never cleared, so
                                ' the caller must initialize it.
                                FoundAnyCosts = True
                                Exit For
                            End If
                        End If
                    Next J
                End If

                If Not CostFound Then
                    ' A separator is added before every name except the first.
                    If NumMSTCostsNotFound > 0 Then ItemNotFoundString = ItemNotFoundString & ", "
                    ItemNotFoundString = ItemNotFoundString & GetObjectiveCostTypeName(CostType, False)
                    NumMSTCostsNotFound = NumMSTCostsNotFound + 1
                End If
            Next CostIndex
        End With

    End Sub

    ''' <summary>
    ''' Multiplies CostValue by the conversion factor from native units into CostUnits. Cost types
    ''' other than flow volume, inner surface and the two weight types return 0.
    ''' </summary>
    Friend Function ConvertEngCostValue(ByRef CostType As optobjCostTypeEnum, ByRef CostValue As Single, ByRef CostUnits As String) As Single
        'This function takes the native units and converts to the
        '  current user defined units for the smallest quantity
        '  in the engineering equivalent computation

        If EXE_Mode Then On Error Resume Next

        Select Case CostType
            Case optobjCostTypeEnum.optobjCostTypeFlowVolume
                ConvertEngCostValue = Convert_From_Feet_Cubed(CostUnits) * CostValue

            Case optobjCostTypeEnum.optobjCostTypeInnerSurface
                ConvertEngCostValue = Convert_From_Feet_Squared(CostUnits) * CostValue

            Case optobjCostTypeEnum.optobjCostTypePipeWeight, optobjCostTypeEnum.optobjCostTypePipeFluidWeight
                ConvertEngCostValue = Convert_From_lbm(CostUnits) * CostValue
        End Select

    End Function
    ''' <summary>
    ''' Returns the factor from native units to Units for the cost type's quantity. If Units does
    ''' not belong to the expected family, the preferred units replace it, and through ByRef the
    ''' caller's string changes too. Unlisted cost types return 0.
    ''' </summary>
    Friend Function GetEngUnitConversionFactor(ByRef CostType As optobjCostTypeEnum, ByRef Units As String) As Single
        'This function takes the native units and converts to the
        '  current user defined units for the smallest quantity
        '  in the engineering equivalent computation

        If EXE_Mode Then On Error Resume Next

        Dim FamilyIndex As Integer

        Select Case CostType
            Case optobjCostTypeEnum.optobjCostTypeFlowVolume
                FamilyIndex = UnitFamilyEnum.UnitFamilyFlowVolume
                If Not IsUnitsInFamily(FamilyIndex, Units) Then
                    Units = ParameterData.PreferredUnits(UnitFamilyEnum.UnitFamilyFlowVolume)
                End If
                GetEngUnitConversionFactor = Convert_From_Feet_Cubed(Units)

            Case optobjCostTypeEnum.optobjCostTypeInnerSurface
                FamilyIndex = UnitFamilyEnum.UnitFamilySmallLength
                If Not IsUnitsInFamily(FamilyIndex, Units) Then
                    ' Inner surface checks the units against the small length family but converts
                    ' with the squared-feet factor.
                    Units = ParameterData.PreferredUnits(UnitFamilyEnum.UnitFamilySmallLength)
                End If
                GetEngUnitConversionFactor = Convert_From_Feet_Squared(Units)

            Case optobjCostTypeEnum.optobjCostTypePipeWeight, optobjCostTypeEnum.optobjCostTypePipeFluidWeight
                FamilyIndex = UnitFamilyEnum.UnitFamilyMass
                If Not IsUnitsInFamily(FamilyIndex, Units) Then
                    Units = ParameterData.PreferredUnits(UnitFamilyEnum.UnitFamilyMass)
                End If
                GetEngUnitConversionFactor = Convert_From_lbm(Units)
        End Select

    End Function

#End Region

    ''' <summary>
    ''' Maps a method index to its display name; only the MMFD name can carry the " (Default)"
    ''' suffix. An unknown index writes to the log and returns Nothing.
    ''' </summary>
    Friend Function GetOptimizationMethodText(ByRef Index As Integer, Optional ByRef Default_Renamed As Boolean = False) As String

        Select Case Index
            Case OptMethodEnum.OptimizationMethodMMFD
                GetOptimizationMethodText = "Modified Method of Feasible Directions"
                If Default_Renamed Then GetOptimizationMethodText = GetOptimizationMethodText & " (Default)"
            Case OptMethodEnum.OptimizationMethodPSO
                GetOptimizationMethodText = "Particle Swarm"
            Case OptMethodEnum.OptimizationMethodSLP
                GetOptimizationMethodText = "Sequential Linear Programming"
            Case OptMethodEnum.OptimizationMethodSQP
                GetOptimizationMethodText = "Sequential Quadratic Programming"
            Case OptMethodEnum.OptimizationMethodSU
                GetOptimizationMethodText = "Sequential Unconstrained"
            Case OptMethodEnum.OptimizationMethodGA
                GetOptimizationMethodText = "Genetic Algorithm"
            Case OptMethodEnum.OptimizationMethodGAMMFD
                GetOptimizationMethodText = "Genetic Algorithm - Start Continuous MMFD"
            Case OptMethodEnum.OptimizationMethodGASQP
                GetOptimizationMethodText = "Genetic Algorithm - Start Continuous SQP"
            Case OptMethodEnum.OptimizationMethodGASLP
                GetOptimizationMethodText = "Genetic Algorithm - Start Continuous SLP"
            Case OptMethodEnum.OptimizationMethodGASU
                GetOptimizationMethodText = "Genetic Algorithm - Start Continuous SU"
            Case Else
                WriteLog()
        End Select

    End Function

    ''' <summary>
    ''' Sums, for every pipe and junction whose cost is calculated (flag at flgCalcObjective or
    ''' above), the cost amounts the object holds for the NumCostTypes types in CostTypes(1 To
    ''' NumCostTypes), into TotalCost. Amounts at or below the special-output flag (not available) are
    ''' left out.
    ''' </summary>
    Friend Sub CalcAllCosts(ByVal NumCostTypes As Integer, ByRef CostTypes() As optobjCostTypeEnum, ByRef TotalCost As Double, ByVal ShowTextOnly As Boolean, ByVal ShowDetail As Boolean)
        Dim PipeIndex As Integer
        Dim JctIndex As Integer
        Dim CostIndex As Integer
        Dim ObjCost As Double
        Dim Amount As Double

        If EXE_Mode Then On Error Resume Next

        ' The total is reset at each call, so repeated calls do not accumulate.
        TotalCost = 0
        For PipeIndex = 1 To MaxPipeIndex
            If PipeObj(PipeIndex).OptimizeFlag >= OptimizeFlags.flgCalcObjective Then
                ObjCost = 0
                For CostIndex = 1 To NumCostTypes
                    Amount = PipeObj(PipeIndex).CostTypeAmount(CostTypes(CostIndex))
                    ' Example: type amounts of 500, a flagged value and 200 for one pipe add 700
                    ' to the total.
                    If Amount > GetSpecialOutputFlags(0, True) Then ObjCost = ObjCost + Amount
                Next CostIndex
                TotalCost = TotalCost + ObjCost
            End If
        Next PipeIndex
        For JctIndex = 1 To MaxJctIndex
            ' Junctions are filtered by JctOptimizationLevel against the same threshold that pipes
            ' use with OptimizeFlag.
            If JctObj(JctIndex).JctOptimizationLevel >= OptimizeFlags.flgCalcObjective Then
                ObjCost = 0
                For CostIndex = 1 To NumCostTypes
                    Amount = JctObj(JctIndex).CostTypeAmount(CostTypes(CostIndex))
                    If Amount > GetSpecialOutputFlags(0, True) Then ObjCost = ObjCost + Amount
                Next CostIndex
                TotalCost = TotalCost + ObjCost
            End If
        Next JctIndex
    End Sub

End Module
