' Prepares optimization inputs before a sizing run. One function scans common size groups, pipes
' and junctions for cost databases that are no longer available, lists what it finds in an
' InfoForm, and strips them only on a Yes answer, using the same per-item routine that flagged
' them. Other routines derive a pipe's wall thickness from material data, reset a cost settings
' structure, and split multi-parameter constraint sets into single-parameter sets for four
' constraint managers. The remaining routines copy energy cost values from cost database files
' into CostSettings and map undefined-sizing panel values to display phrases.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports C1.Win.C1FlexGrid
Partial Module Optimization

    ''' <summary>
    ''' Checks both Pipe and Junction components having costs assigned as well as common size groups using custom cost databases for disconnected pipes and junctions with DB settings 
    ''' that meant to be in the optimization calculations.
    ''' </summary>
    Friend Function ChkPipeAndJctCostDBs() As Integer
        ' Returns 0 when the check is skipped or finishes. Returns -30 when the size group or pipe
        ' dialog leaves ResponseYesorNo at DialogResult.None, and -31 when the junction dialog
        ' does. A normal run never assigns the result, so it keeps the Integer default of 0. Each
        ' of the three sections works the same way: a call with True collects indexes, a dialog
        ' lists them, and only a Yes answer repeats the call with False on the collected indexes.
        Dim i As Integer, j As Integer
        Dim NumCandidateRanges As Integer
        Dim ErrInfo As String()
        Dim Ndx As Integer, NumErrors As Integer
        ' RangesToRemove is 1-based and shared by all three sections, holding size group indexes,
        ' then pipe indexes, then junction indexes. Each section resets the count to zero and
        ' overwrites from element 1, and its loops stop at the new count, so older entries beyond
        ' it are never read.
        Dim RangesToRemove() As Integer
        Dim ErrForm As InfoForm

        ' Errors are suppressed only when both EXE_Mode and SolveMod.ErrorTrap hold; otherwise a
        ' failing call raises normally.
        If EXE_Mode And SolveMod.ErrorTrap Then On Error Resume Next

        ' Automated sizing with a purely engineering objective needs no cost data, so none of the
        ' three sections run.
        If IsAutomatedSizingUsedAny() = True And OptimizationData.ObjectiveCategory = optobjCategoryEnum.optobjCatEngineering Then
            ' Not needed for automated sizing with only engineering objective
            ChkPipeAndJctCostDBs = 0
            Exit Function
        End If

        ' An engineering cost data type also ends the check before any database is consulted,
        ' whatever the sizing mode.
        If CostSettings.CostDataType = optobjCategoryEnum.optobjCatEngineering Then
            ChkPipeAndJctCostDBs = 0
            Exit Function
        End If

        ' Size group checks apply only under automated sizing; the pipe and junction checks below
        ' run either way.
        If IsAutomatedSizingUsedAny() Then

            NumCandidateRanges = 0

            '**** BEGIN CHECKING ALL SIZE GROUPS THAT CONTAIN USER-DEFINED CATALOGS FOR DISCONNECTED DBs
            For i = 1 To NumberOfProjectPipeSizeRanges
                ' Only groups reported in use by IsRangeSetBeingUsed are checked.
                If IsRangeSetBeingUsed(i) Then
                    ' The result of the True call decides whether the group is listed; after a
                    ' Yes, the same routine is called again for the group with False.
                    If RemoveRangeSetDisconnectedDBs(i, True) Then
                        'Need to remove this range from the optimization calculations
                        NumCandidateRanges = NumCandidateRanges + 1
                        ' ReDim Preserve grows the array one slot at a time and keeps earlier
                        ' entries; element 0 stays unused. Example: if groups 3 and 7 are flagged,
                        ' RangesToRemove(1) = 3 and RangesToRemove(2) = 7.
                        ReDim Preserve RangesToRemove(NumCandidateRanges)
                        RangesToRemove(NumCandidateRanges) = i
                    End If
                End If
            Next 'check next candidate range

            If NumCandidateRanges > 0 Then
                'Let the user know what is going to happen and verify that it is OK
                NumErrors = 4
                ' Entries 1 to 4 hold the message and a blank spacer, and names follow from entry
                ' 5. With two flagged groups the array is sized to 6, and ShowYesNoCancelWithArray
                ' is told there are 6 lines.
                ReDim ErrInfo(NumErrors + NumCandidateRanges)

                ' Filling in descending order still puts each name at index j + 4, so the listed
                ' order matches the scan order.
                For j = NumCandidateRanges To 1 Step -1
                    ErrInfo(j + NumErrors) = PipeSizeRange(RangesToRemove(j)).Name
                Next
                ErrInfo(1) = "These common size groups have one or more specific cost databases "
                ErrInfo(2) = "specified that are no longer connected or have the Pipe Cost field"
                ErrInfo(3) = "unselected. Do you want to remove them from the pipes before proceeding?"
                ErrInfo(4) = " "

                ErrForm = New InfoForm
                With ErrForm
                    .Text = "Common Size Group Cost Data Not Available"
                    ' Help topic 3007 is applied only if the form has none set.
                    If .HelpTopic = 0 Then .HelpTopic = 3007
                    .LBL_Header.Text = "The following common size groups have unavailable cost databases:"
                    .LBL_Question.Text = "Do you want to remove the unavailable databases for these items?"
                    .ShowYesNoCancelWithArray(ErrInfo, NumErrors + NumCandidateRanges, True)
                    ' The answer is read from ResponseYesorNo after this modal ShowDialog returns.
                    ErrForm.ShowDialog()
                    ' The form is disposed here because Exit Function bypasses the Dispose call
                    ' below; the pipe and junction sections are then skipped entirely.
                    If .ResponseYesorNo = DialogResult.None Then
                        ChkPipeAndJctCostDBs = -30
                        ErrForm.Dispose()
                        Exit Function
                    End If
                    ' A No answer leaves every group as it is and falls through to the pipe
                    ' checks.
                    If .ResponseYesorNo = DialogResult.Yes Then
                        'Now loop back through the pipes and remove anything necessary
                        For Ndx = 1 To NumCandidateRanges
                            ' The Boolean result of this second call is ignored.
                            RemoveRangeSetDisconnectedDBs(RangesToRemove(Ndx), False)
                        Next 'NdX
                    End If
                End With
                ErrForm.Dispose()
            End If
        End If
        '**** END CHECKING ALL SIZE GROUPS THAT CONTAIN USER-DEFINED CATALOGS FOR DISCONNECTED DBs

        '**** BEGIN CHECKING ALL PIPES THAT CONTAIN USER-DEFINED CATALOGS FOR DISCONNECTED DBs
        NumCandidateRanges = 0

        ' Pipe checks depend on ShowFullCostInfo; when it is False, no pipe is flagged and no pipe
        ' dialog appears.
        If ShowFullCostInfo() Then
            For i = 1 To MaxPipeIndex
                ' Pipes with an OptimizeFlag of zero or below are skipped.
                If CType(PipeObj(i).OptimizeFlag, PipeOptimizationLevels) > 0 Then
                    If IsAutomatedSizingUsedAny() = True Then
                        ' Under automated sizing, pipes with a user-specified size or a flag at or
                        ' above RangeOfCandidateSizes are not checked here, while every other
                        ' optimized pipe is. Without automated sizing, every optimized pipe is
                        ' checked.
                        If (CType(PipeObj(i).OptimizeFlag, PipeOptimizationLevels) = PipeOptimizationLevels.UserSpecifiedSize) Or (CType(PipeObj(i).OptimizeFlag, PipeOptimizationLevels) >= PipeOptimizationLevels.RangeOfCandidateSizes) Then
                            'Not checked for automated sizing
                        Else
                            If PipeObj(i).RemoveDisconnectedDBs(True) Then
                                'Need to remove this pipe from the optimization calculations
                                NumCandidateRanges = NumCandidateRanges + 1
                                ReDim Preserve RangesToRemove(NumCandidateRanges)
                                RangesToRemove(NumCandidateRanges) = i
                            End If
                        End If
                    Else
                        If PipeObj(i).RemoveDisconnectedDBs(True) Then
                            'Need to remove this pipe from the optimization calculations
                            NumCandidateRanges = NumCandidateRanges + 1
                            ReDim Preserve RangesToRemove(NumCandidateRanges)
                            RangesToRemove(NumCandidateRanges) = i
                        End If
                    End If
                End If
            Next 'check next pipe
        End If

        ' Same dialog pattern as for size groups; the listed lines are the pipe numbers and names
        ' from NumberAndName.
        If NumCandidateRanges > 0 Then
            'Let the user know what is going to happen and verify that it is OK
            NumErrors = 4
            ReDim ErrInfo(NumErrors + NumCandidateRanges)

            For j = NumCandidateRanges To 1 Step -1
                ErrInfo(j + NumErrors) = PipeObj(RangesToRemove(j)).NumberAndName(True, 1, False)
            Next
            ErrInfo(1) = "These pipes have one or more specific cost databases specified that"
            ErrInfo(2) = "are no longer connected or have the Pipe Cost field unselected. Do"
            ErrInfo(3) = "you want to remove them from the pipes before proceeding?"
            ErrInfo(4) = " "

            ErrForm = New InfoForm
            With ErrForm
                .Text = "Pipe Cost Data Not Available"
                If .HelpTopic = 0 Then .HelpTopic = 3007
                .LBL_Header.Text = "The following pipes have unavailable cost databases:"
                .LBL_Question.Text = "Do you want to remove the unavailable databases for these items?"
                .ShowYesNoCancelWithArray(ErrInfo, NumErrors + NumCandidateRanges, True)
                ErrForm.ShowDialog()
                ' Dismissing the pipe dialog returns -30, the same code as the size group dialog,
                ' so the result alone does not tell the two apart.
                If .ResponseYesorNo = DialogResult.None Then
                    ChkPipeAndJctCostDBs = -30
                    ErrForm.Dispose()
                    Exit Function
                End If
                If .ResponseYesorNo = DialogResult.Yes Then
                    'Now loop back through the pipes and remove anything necessary
                    For Ndx = 1 To NumCandidateRanges
                        PipeObj(RangesToRemove(Ndx)).RemoveDisconnectedDBs(False)
                    Next 'NdX
                End If
            End With
            ErrForm.Dispose()
        End If
        '**** END CHECKING ALL PIPES THAT CONTAIN USER-DEFINED CATALOGS FOR DISCONNECTED DBs


        '**** BEGIN CHECKING ALL JUNCTIONS THAT CONTAIN USER-DEFINED CATALOGS FOR DISCONNECTED DBs
        NumCandidateRanges = 0
        ' Junctions are checked regardless of ShowFullCostInfo or sizing mode; the only
        ' requirement is a JctOptimizationLevel above zero.
        For i = 1 To MaxJctIndex
            If JctObj(i).JctOptimizationLevel > 0 Then
                If JctObj(i).RemoveDisconnectedDBs(True) Then
                    'Need to remove this junction from the optimization calculations
                    NumCandidateRanges = NumCandidateRanges + 1
                    ReDim Preserve RangesToRemove(NumCandidateRanges)
                    RangesToRemove(NumCandidateRanges) = i
                End If
            End If
        Next 'check next junction

        If NumCandidateRanges > 0 Then
            'Let the user know what is going to happen and verify that it is OK
            NumErrors = 4
            ReDim ErrInfo(NumErrors + NumCandidateRanges)

            For j = NumCandidateRanges To 1 Step -1
                ErrInfo(j + NumErrors) = JctObj(RangesToRemove(j)).NumberAndName(True, 1, False)
            Next
            ErrInfo(1) = "These junctions have one or more specific cost databases specified that"
            ErrInfo(2) = "are no longer connected or have the Junction Cost field unselected. Do"
            ErrInfo(3) = "you want to remove them from the junctions before proceeding?"
            ErrInfo(4) = " "

            ErrForm = New InfoForm
            With ErrForm
                .Text = "Junction Cost Data Not Available"
                If .HelpTopic = 0 Then .HelpTopic = 3007
                .LBL_Header.Text = "The following junctions have unavailable cost databases:"
                .LBL_Question.Text = "Do you want to remove the unavailable databases for these items?"
                .ShowYesNoCancelWithArray(ErrInfo, NumErrors + NumCandidateRanges, True)
                ErrForm.ShowDialog()
                If .ResponseYesorNo = DialogResult.None Then
                    ' The junction dialog has its own code, -31.
                    ChkPipeAndJctCostDBs = -31
                    ErrForm.Dispose()
                    Exit Function
                End If
                If .ResponseYesorNo = DialogResult.Yes Then
                    'Now loop back through the junctions and remove anything necessary
                    For Ndx = 1 To NumCandidateRanges
                        ' Only the junctions collected above are passed again, and only after a
                        ' Yes.
                        JctObj(RangesToRemove(Ndx)).RemoveDisconnectedDBs(False)
                    Next 'NdX
                End If
            End With
            ErrForm.Dispose()
        End If
        '**** END CHECKING ALL JUNCTIONS THAT CONTAIN USER-DEFINED CATALOGS FOR DISCONNECTED DBs

    End Function
    ''' <summary>
    ''' Returns a wall thickness in inches for a cylindrical pipe. It returns 0 for any other
    ''' geometry, and 0 when a blended thickness cannot be formed from the two discrete sizes.
    ''' </summary>
    Friend Function GetWallThicknessInch(ByRef PipeIndex As Integer) As Single
        Dim MatlWtThk As Single, ThkSum As Single
        Dim WtThk(4) As Single, UniqueLabel(4) As Integer
        Dim PctIdx As Integer

        ' Error suppression here depends on EXE_Mode alone.
        If EXE_Mode = True Then On Error Resume Next

        If PipeObj(PipeIndex).Geometry <> PipeGeometry.Cylindrical Then
            GetWallThicknessInch = 0
            Exit Function
        End If

        ' For pipes at or above RangeOfCandidateSizes, the thickness is built from the discrete
        ' pipes returned by GetClosestDiscretePipe rather than from the pipe's own SolverSize.
        If PipeObj(PipeIndex).OptimizeFlag >= PipeOptimizationLevels.RangeOfCandidateSizes Then
            ' WtThk(1) and UniqueLabel(1) describe the first discrete pipe, and WtThk(2) and
            ' UniqueLabel(2) describe the second; these four values are what the blend below
            ' reads.
            Call GetClosestDiscretePipe(PipeIndex, WtThk(1), WtThk(2), UniqueLabel(1), UniqueLabel(2), WtThk(3), WtThk(4), UniqueLabel(3), UniqueLabel(4))

            With UniquePipeSet(UniqueLabel(1))
                MatlWtThk = CUSTOM.GetMaterialWallThickness_Inch(.MaterialName, .MaterialSize, .MaterialType)
            End With
            ' A second multiplier of zero or less means only the first discrete pipe counts, and
            ' its thickness is used unscaled.
            If WtThk(2) > 0 Then
                With UniquePipeSet(UniqueLabel(2))
                    ThkSum = CUSTOM.GetMaterialWallThickness_Inch(.MaterialName, .MaterialSize, .MaterialType)
                End With
                ' Both thicknesses must be positive to blend; if either lookup gives zero or less,
                ' the result is 0. Example: 0.25 in and 0.30 in with multipliers 0.6 and 0.4 give
                ' 0.25*0.6 + 0.30*0.4 = 0.27 in.
                If MatlWtThk > 0 And ThkSum > 0 Then
                    ThkSum = (MatlWtThk * WtThk(1) + ThkSum * WtThk(2))
                Else
                    'Unknown wall thickness
                    ThkSum = 0
                End If
            Else
                ' Here the first thickness is returned as looked up, including 0 if none was
                ' found.
                ThkSum = MatlWtThk
            End If

        Else
            ' Pipes not sized from a range use their own Material, SolverSize and
            ' SolverMaterialType.
            ThkSum = CUSTOM.GetMaterialWallThickness_Inch(PipeObj(PipeIndex).Material, PipeObj(PipeIndex).SolverSize, PipeObj(PipeIndex).SolverMaterialType)
        End If

        GetWallThicknessInch = ThkSum

    End Function
    ''' <summary>
    ''' Fills the caller's structure in place through ByRef; any field not assigned here keeps its
    ''' previous value.
    ''' </summary>
    Friend Sub LoadCostSettingsDefaults(ByRef LocalUDT As CostInfoType)

        ' The defaults are a Quick cost level, a monetary data type, no cost types, zero rates and
        ' energy cost, and "None" for every unit string.
        LocalUDT.CostLevel = GeneralLevels.Quick
        LocalUDT.CostDataType = optobjCategoryEnum.optobjCatMonetary
        LocalUDT.NumCostTypes = 0
        LocalUDT.SystemLifeUnits = "None"
        LocalUDT.InflationRate = 0
        LocalUDT.InterestRate = 0
        LocalUDT.RatePerPeriod = "years"
        LocalUDT.MaxInitialCost = -1
        LocalUDT.MaxInitialCostUnits = "None"
        LocalUDT.EnergyCostSource = EnergyCostSrcType.NonCurrent
        LocalUDT.EnergyCostValue = 0
        LocalUDT.EnergyCostUnits = "None"
        LocalUDT.EnergyCostPerUnits = "None"
        LocalUDT.WarnForNoPipeSubCosts = -1
        LocalUDT.UserCostUnits = "None"
    End Sub
    ''' <summary>
    ''' Splits every constraint set holding more than one parameter into single-parameter sets, for
    ''' pipe, pump, control valve and junction constraints in turn. Example: a set named Limits with
    ''' three parameters becomes Limits_1, Limits_2 and Limits_3, each holding one copied parameter.
    ''' Every item that referenced Limits gets all three new names, and only then is Limits removed
    ''' from those items and from the manager.
    ''' </summary>
    Friend Sub ConvertMultiParamConstraints()

        Dim ConstraintName As String
        Dim ConstraintType As Integer
        Dim ConstraintTypeName As String
        Dim ConstraintValue As Single
        Dim ConstraintUnits As String
        Dim HoldSetName() As String
        Dim NumMultiParamSets As Integer
        Dim i As Integer, Ndx As Integer, j As Integer, IndexNum As Integer, n As Integer
        Dim NewConSet As Integer, ConstraintIndex As Integer, Cnt2 As Integer
        Dim PipeIdx As Integer, NumPipeConstraints As Integer, ConNdx As Integer
        Dim Temp As Boolean
        Dim CntIdx As Integer
        Dim JctComp As Integer, NumJctConstraints As Integer, JctIdx As Integer
        Dim StrainerComp As Integer, OtherComp As Integer, ValveComp As Integer

        With PipeConstraints

            ' The count is captured once, and a VB For loop evaluates its upper bound only on
            ' entry. The loop therefore runs exactly that many times, however many sets are
            ' created inside it.
            NumMultiParamSets = .NumConstraintSets
            Ndx = 0
            For i = 1 To NumMultiParamSets
                n = .ConstraintSet(i).NumConstraintParams
                ConstraintName = .ConstraintSet(i).SetName

                ' Sets with zero or one parameter are left untouched.
                If n > 1 Then
                    Ndx = Ndx + 1
                    ' HoldSetName keeps the old names so deletion can wait until every item has
                    ' received the new names. The array is reused for each manager, with Ndx reset
                    ' to 0, so only its first Ndx entries matter.
                    ReDim Preserve HoldSetName(Ndx)
                    HoldSetName(Ndx) = ConstraintName ' Save names to delete after we fix the pipe indexes 
                    For j = 1 To n
                        ' Each new name is the old name plus an underscore and the 1-based
                        ' parameter position.
                        ConstraintName = HoldSetName(Ndx) & "_" & j.ToString
                        NewConSet = .CreateConstraintSet(ConstraintName)
                        ' The type and type name come from the manager's lookups on the old set's
                        ' j-th entry, while the value and units are read straight from the old
                        ' set. The new set therefore carries the same parameter.
                        ConstraintType = .ConstraintType(.ConstraintSet(i)(j))
                        ConstraintTypeName = .ConstraintTypeName(.ConstraintSet(i)(j))
                        ConstraintValue = .ConstraintSet(i).ConstraintValue(j)
                        ConstraintUnits = .ConstraintSet(i).ConstraintUnits(j)
                        .ConstraintSet(NewConSet).SetName = ConstraintName
                        Call .ConstraintSet(NewConSet).AddConstraintParam(ConstraintType, ConstraintTypeName, ConstraintValue, ConstraintUnits)

                        'Now need to add to any pipe using the old combined set
                        For PipeIdx = 1 To MaxPipeIndex
                            ' Every pipe is scanned for each new set, so a pipe referencing the
                            ' old set gets one AddConstraint per parameter. The old name stays
                            ' alongside the new ones until the deletion pass.
                            NumPipeConstraints = PipeObj(PipeIdx).NumConstraints
                            If NumPipeConstraints > 0 Then
                                For ConNdx = 1 To NumPipeConstraints
                                    ' The old set's name is not changed during this pass, so it
                                    ' still matches the references the pipes hold.
                                    If PipeObj(PipeIdx).ConstraintName(ConNdx) = .ConstraintSet(i).SetName Then
                                        'Pipe has old combined set name so add the new name.
                                        Call PipeObj(PipeIdx).AddConstraint(ConstraintName)
                                    End If
                                Next ConNdx
                            End If
                        Next PipeIdx

                    Next j
                End If
            Next i

            'Now need to delete all old combined sets
            For j = 1 To Ndx
                ' The count is read again for each name because DeleteConstraintSet removes a set
                ' on each earlier round.
                NumMultiParamSets = .NumConstraintSets
                For i = 1 To NumMultiParamSets
                    ConstraintName = .ConstraintSet(i).SetName
                    ' Sets are found by name here, not by the indexes seen in the first pass.
                    If ConstraintName = HoldSetName(j) Then
                        'Now delete this combinded set for each pipe needed
                        For PipeIdx = 1 To MaxPipeIndex
                            'Get the index of the constraint set name
                            IndexNum = PipeObj(PipeIdx).GetConstraintIndexForPipe(ConstraintName)
                            ' Only a positive index leads to removal from the pipe.
                            If IndexNum > 0 Then
                                Call PipeObj(PipeIdx).RemoveConstraint(ConstraintName, IndexNum)
                                Temp = PipeObj(PipeIdx).IsPipeDefined(True)
                            End If
                        Next PipeIdx
                        'Now delete this combined set for the pipe manager
                        Call .DeleteConstraintSet(i)
                        ' Exit For ends the scan after the first set with this name is deleted, so
                        ' a second set with the same name would stay in the manager.
                        Exit For
                    End If
                Next i

            Next j

        End With

        'Do this same process for Pump Constraints
        With PumpConstraints

            ' Pumps follow the same two passes, with references held on each JctPump entry's JPump
            ' up to NumberOfComponentTypes(17).
            NumMultiParamSets = .NumConstraintSets
            Ndx = 0
            For i = 1 To NumMultiParamSets
                n = .ConstraintSet(i).NumConstraintParams
                ConstraintName = .ConstraintSet(i).SetName

                If n > 1 Then
                    Ndx = Ndx + 1
                    ReDim Preserve HoldSetName(Ndx)
                    HoldSetName(Ndx) = ConstraintName ' Save names to delete after we fix the pipe indexes 
                    For j = 1 To n
                        ConstraintName = HoldSetName(Ndx) & "_" & j.ToString
                        NewConSet = .CreateConstraintSet(ConstraintName)
                        ConstraintType = .ConstraintType(.ConstraintSet(i)(j))
                        ConstraintTypeName = .ConstraintTypeName(.ConstraintSet(i)(j))
                        ConstraintValue = .ConstraintSet(i).ConstraintValue(j)
                        ConstraintUnits = .ConstraintSet(i).ConstraintUnits(j)
                        .ConstraintSet(NewConSet).SetName = ConstraintName
                        Call .ConstraintSet(NewConSet).AddConstraintParam(ConstraintType, ConstraintTypeName, ConstraintValue, ConstraintUnits)

                        'Now need to add to any pump using the old combined set
                        For JctComp = 1 To NumberOfComponentTypes(17)
                            NumJctConstraints = JctPump(JctComp).JPump.NumConstraints
                            If NumJctConstraints > 0 Then
                                For JctIdx = 1 To NumJctConstraints
                                    If JctPump(JctComp).JPump.ConstraintName(JctIdx) = .ConstraintSet(i).SetName Then
                                        'Pump has old combined set name so add the new name.
                                        Call JctPump(JctComp).JPump.AddConstraint(ConstraintName)
                                    End If
                                Next JctIdx
                            End If
                        Next JctComp

                    Next j
                End If
            Next i

            'Now need to delete all old combined sets
            For j = 1 To Ndx
                NumMultiParamSets = .NumConstraintSets
                For i = 1 To NumMultiParamSets
                    ConstraintName = .ConstraintSet(i).SetName
                    If ConstraintName = HoldSetName(j) Then
                        'Now delete this combinded set for each pump needed
                        For JctComp = 1 To NumberOfComponentTypes(17)
                            'Get the index of the constraint set name
                            ConstraintIndex = JctPump(JctComp).JPump.GetConstraintIndexForJunction(ConstraintName)
                            ' Only pumps whose lookup gives a positive index are changed; unlike
                            ' the pipe pass, IsPipeDefined has no counterpart called here.
                            If ConstraintIndex > 0 Then
                                Call JctPump(JctComp).JPump.RemoveConstraint(ConstraintName, ConstraintIndex)
                            End If
                        Next JctComp
                        'Now delete this combined set for the pump manager
                        Call .DeleteConstraintSet(i)
                        Exit For
                    End If
                Next i

            Next j

        End With

        'Do this same process for Control Valve Constraints
        With CVConstraints

            ' Control valves repeat the pattern over JctControlValve entries up to
            ' NumberOfComponentTypes(9), reading references through JControlValve.
            NumMultiParamSets = .NumConstraintSets
            Ndx = 0
            For i = 1 To NumMultiParamSets
                n = .ConstraintSet(i).NumConstraintParams
                ConstraintName = .ConstraintSet(i).SetName

                If n > 1 Then
                    Ndx = Ndx + 1
                    ReDim Preserve HoldSetName(Ndx)
                    HoldSetName(Ndx) = ConstraintName ' Save names to delete after we fix the pipe indexes 
                    For j = 1 To n
                        ConstraintName = HoldSetName(Ndx) & "_" & j.ToString
                        NewConSet = .CreateConstraintSet(ConstraintName)
                        ConstraintType = .ConstraintType(.ConstraintSet(i)(j))
                        ConstraintTypeName = .ConstraintTypeName(.ConstraintSet(i)(j))
                        ConstraintValue = .ConstraintSet(i).ConstraintValue(j)
                        ConstraintUnits = .ConstraintSet(i).ConstraintUnits(j)
                        .ConstraintSet(NewConSet).SetName = ConstraintName
                        Call .ConstraintSet(NewConSet).AddConstraintParam(ConstraintType, ConstraintTypeName, ConstraintValue, ConstraintUnits)

                        'Now need to add to any valve using the old combined set
                        For ValveComp = 1 To NumberOfComponentTypes(9)
                            NumJctConstraints = JctControlValve(ValveComp).JControlValve.NumConstraints
                            If NumJctConstraints > 0 Then
                                For JctIdx = 1 To NumJctConstraints
                                    If JctControlValve(ValveComp).JControlValve.ConstraintName(JctIdx) = .ConstraintSet(i).SetName Then
                                        'Valve has old combined set name so add the new name.
                                        Call JctControlValve(ValveComp).JControlValve.AddConstraint(ConstraintName)
                                    End If
                                Next JctIdx
                            End If
                        Next ValveComp

                    Next j
                End If
            Next i

            'Now need to delete all old combined sets
            For j = 1 To Ndx
                NumMultiParamSets = .NumConstraintSets
                For i = 1 To NumMultiParamSets
                    ConstraintName = .ConstraintSet(i).SetName
                    If ConstraintName = HoldSetName(j) Then
                        'Now delete this combinded set for each valve needed
                        For ValveComp = 1 To NumberOfComponentTypes(9)
                            'Get the index of the constraint set name
                            ConstraintIndex = JctControlValve(ValveComp).JControlValve.GetConstraintIndexForJunction(ConstraintName)
                            If ConstraintIndex > 0 Then
                                Call JctControlValve(ValveComp).JControlValve.RemoveConstraint(ConstraintName, ConstraintIndex)
                            End If
                        Next ValveComp
                        'Now delete this combined set for the valve manager
                        Call .DeleteConstraintSet(i)
                        Exit For
                    End If
                Next i

            Next j

        End With

        'Do this same process for Junction Constraints
       With JctConstraints

            ' Junction sets repeat the pattern over every junction up to MaxJctIndex.
            NumMultiParamSets = .NumConstraintSets
            Ndx = 0
            For i = 1 To NumMultiParamSets
                n = .ConstraintSet(i).NumConstraintParams
                ConstraintName = .ConstraintSet(i).SetName

                If n > 1 Then
                    Ndx = Ndx + 1
                    ReDim Preserve HoldSetName(Ndx)
                    HoldSetName(Ndx) = ConstraintName ' Save names to delete after we fix the pipe indexes 
                    For j = 1 To n
                        ConstraintName = HoldSetName(Ndx) & "_" & j.ToString
                        NewConSet = .CreateConstraintSet(ConstraintName)
                        ConstraintType = .ConstraintType(.ConstraintSet(i)(j))
                        ConstraintTypeName = .ConstraintTypeName(.ConstraintSet(i)(j))
                        ConstraintValue = .ConstraintSet(i).ConstraintValue(j)
                        ConstraintUnits = .ConstraintSet(i).ConstraintUnits(j)
                        .ConstraintSet(NewConSet).SetName = ConstraintName
                        Call .ConstraintSet(NewConSet).AddConstraintParam(ConstraintType, ConstraintTypeName, ConstraintValue, ConstraintUnits)

                        'Now need to add to any Junction using the old combined set
                        For JctComp = 1 To MaxJctIndex
                            ' Only junctions with JctUsesGeneralConstraints are looked at through
                            ' SpecificJunctionType; the others neither receive the new names nor
                            ' lose the old one.
                            If JctObj(JctComp).JctUsesGeneralConstraints Then
                                NumJctConstraints = JctObj(JctComp).SpecificJunctionType.NumConstraints
                                If NumJctConstraints > 0 Then
                                    For JctIdx = 1 To NumJctConstraints
                                        If JctObj(JctComp).SpecificJunctionType.ConstraintName(JctIdx) = .ConstraintSet(i).SetName Then
                                            'Junction has old combined set name so add the new name.
                                            Call JctObj(JctComp).SpecificJunctionType.AddConstraint(ConstraintName)
                                        End If
                                    Next JctIdx
                                End If
                            End If
                        Next JctComp

                    Next j
                End If
            Next i

            'Now need to delete all old combined sets
            For j = 1 To Ndx
                NumMultiParamSets = .NumConstraintSets
                For i = 1 To NumMultiParamSets
                    ConstraintName = .ConstraintSet(i).SetName
                    If ConstraintName = HoldSetName(j) Then
                        'Now delete this combinded set for each Junction needed
                        For JctComp = 1 To MaxJctIndex
                            'Get the index of the constraint set name
                            If JctObj(JctComp).JctUsesGeneralConstraints Then
                                ConstraintIndex = JctObj(JctComp).SpecificJunctionType.GetConstraintIndexForJunction(ConstraintName)
                                If ConstraintIndex > 0 Then
                                    Call JctObj(JctComp).SpecificJunctionType.RemoveConstraint(ConstraintName, ConstraintIndex)
                                End If
                            End If
                        Next JctComp
                        'Now delete this combined set for the Junction manager
                        Call .DeleteConstraintSet(i)
                        Exit For
                    End If
                Next i

            Next j

        End With

    End Sub
    ''' <summary>
    ''' Copies an energy cost value, its units and its per-units text from cost databases listed
    ''' after the static ones. This happens only for databases flagged as holding energy costs, and
    ''' only while CostSettings takes energy cost from a cost database.
    ''' </summary>
    Friend Sub ResetEnergyCostInfo()

        Dim F As Integer, Ndx As Integer, NumLines As Integer, ErrNum As Integer, dbFile As Integer
        Dim dbSectionHeader As String, ErrString As String, ValueLine As String
        Dim EnergyValue As Single, EnergyPerUnit As String, EnergyUnits As String

        If EXE_Mode = True Then On Error Resume Next

        ' Indexes up to NumStaticDatabases are skipped; only the databases after them are
        ' examined.
        For Ndx = NumStaticDatabases + 1 To NumDatabases
            If COMPDATA.DatabaseObj(Ndx).DBCategory = DBCategoryEnum.Cost Then
                If COMPDATA.DatabaseObj(Ndx)(CostDB.EnergyCostInfo) = CostDB_EnergyCsts.HasEnergyCosts Then

                    ' After one successful read, EnergyCostSource becomes NonCurrent, so later
                    ' databases skip the file read and only have their flag reset. Example: if
                    ' databases 5 and 6 both hold energy costs and 5 reads cleanly, the values in
                    ' 6 are never used; if 5 fails, 6 is tried.
                    If CostSettings.EnergyCostSource = EnergyCostSrcType.FromCostDB Then
                        ' FreeFile supplies an unused file number for the FileOpen and FileClose
                        ' pair.
                        dbFile = FreeFile()
                        ' Clearing Err first means the check after FileOpen sees only the error
                        ' from the open; that check is reached after a failed open only while On
                        ' Error Resume Next is active, which here happens only in EXE_Mode.
                        Err.Clear()
                        FileOpen(dbFile, COMPDATA.DatabaseObj(Ndx).FileName, OpenMode.Input, , OpenShare.Shared)
                        If (Err.Number = 0) Then
                            ErrNum = 0
                            ' dbSectionHeader goes in holding the section header, and each
                            ' GetInputLine call hands back the found text in the same variable,
                            ' which is then parsed or copied.
                            dbSectionHeader = COMPDATA.DatabaseObj(Ndx).GetDBSectionHeader(CInt(CostDB.EnergyCostInfo), False)
                            ' A NumLines of zero or less marks the whole read as failed.
                            Call LoadHeadingData(dbFile, dbSectionHeader, NumLines, False, False)
                            If NumLines > 0 Then
                                ' F above zero marks a key as found. A missing value or per-units
                                ' entry fails the read, while missing units fall back to the
                                ' preferred units entry.
                                Call GetInputLine("EnergyCostValue", F, dbSectionHeader, ErrString)
                                If F > 0 Then
                                    ' The text passes through CDecimalRead and then CSingle to
                                    ' give the numeric value.
                                    ValueLine = CommonNumbers.CDecimalRead(dbSectionHeader)
                                    EnergyValue = CommonNumbers.CSingle(ValueLine, False, False)
                                Else
                                    ErrNum = -1
                                End If

                                Call GetInputLine("EnergyCostUnits", F, dbSectionHeader, ErrString)
                                If F > 0 Then
                                    EnergyUnits = dbSectionHeader
                                Else
                                    EnergyUnits = COMPDATA.ParameterData.PreferredUnits(20)
                                End If

                                Call GetInputLine("EnergyCostPerUnits", F, dbSectionHeader, ErrString)
                                If F > 0 Then
                                    EnergyPerUnit = dbSectionHeader
                                Else
                                    ErrNum = -1
                                End If
                            Else
                                ErrNum = -1
                            End If
                        Else
                            ErrNum = -1
                        End If
                        ' The file is closed on every path through the read, whether it succeeded
                        ' or failed.
                        FileClose(dbFile)

                        ' ErrNum is either 0 or -1. Since Not 0 is -1 (True) and Not -1 is 0
                        ' (False), the settings change only when no step failed.
                        If Not ErrNum Then 'Successful retrieval of energy cost data
                            CostSettings.EnergyCostSource = EnergyCostSrcType.NonCurrent
                            CostSettings.EnergyCostValue = EnergyValue
                            CostSettings.EnergyCostUnits = EnergyUnits
                            CostSettings.EnergyCostPerUnits = EnergyPerUnit
                        End If
                    End If
                    ' The database's energy cost flag is overwritten with -1 whether or not its
                    ' file was read.
                    COMPDATA.DatabaseObj(Ndx)(CostDB.EnergyCostInfo) = -1
                End If
            End If
        Next Ndx

    End Sub
    ''' <summary>
    ''' Maps an undefined-sizing panel value to the phrase used in messages. A value with no
    ''' matching Case returns Nothing, because ItemText is then never assigned.
    ''' </summary>
    Private Function GetUndefinedSizingPanelText(ByVal Panel As undefinedSizingItemsEnum) As String
        Dim ItemText As String

        Select Case Panel
            Case undefinedSizingItemsEnum.undefinedItemsObjective
                ItemText = "sizing objective"
            Case undefinedSizingItemsEnum.undefinedItemsCostAssignments
                ' The cost assignment panel is named by objective: "sizing assignment" for an
                ' engineering objective, "cost assignment" for any other.
                If OptimizationData.ObjectiveCategory = optobjCategoryEnum.optobjCatEngineering Then
                    ItemText = "sizing" & " " & "assignment"
                Else
                    ItemText = "cost" & " " & "assignment"
                End If
            Case undefinedSizingItemsEnum.undefinedItemsCandidateSets
                ItemText = "candidate set"
            Case undefinedSizingItemsEnum.undefinedItemsDesignReq
                ItemText = "design requirement"
            Case undefinedSizingItemsEnum.undefinedItemsCostDBs
                ItemText = "cost database"
            Case undefinedSizingItemsEnum.undefinedItemsMethod
                ItemText = "sizing method"
            Case undefinedSizingItemsEnum.undefinedItemsDDCS
                ItemText = "dependent design case"
        End Select
        GetUndefinedSizingPanelText = ItemText
    End Function

End Module
