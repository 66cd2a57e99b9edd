' Rebuilds the rows of one output grid from scratch, choosing what to list by the grid's object
' type: pipes, junctions, pumps, valves, heat exchangers, tanks, sized pipes or slurry pipes. In
' single-scenario display each shown object gets one row for the current scenario. In
' multi-scenario display it gets one row for each output scenario whose transfer file knows the
' object, labelled with that scenario's short name or full path. Pump, valve, exchanger, tank and
' sized-pipe rows also carry a type-specific transfer-file index. The pipe and junction branches
' write each object's grid row number back onto the object, so later code can find the row for the
' current scenario.
Option Compare Text
Option Strict Off
Option Explicit On

Imports ArrowCOM4
Partial Module SolveMod


    Private Sub ResetOutputGridInformation(ByRef LocalOutGridObj As CMSOutput)

        ' The grid type is read before the grid is cleared, and the Select below branches only on
        ' this captured value.
        Dim LocalGridType As COMPDATA.objtypesEnum = LocalOutGridObj.GridType

        ' Every branch below only appends rows through AddGridItem, so the grid must be emptied
        ' first or a second call would list each object twice.
        LocalOutGridObj.ClearAll()

        Dim j As Integer
        Dim PI As Integer
        Dim ValIndex, ValIndex2 As Integer
        Dim NumIndex As Integer

        Dim JIndex() As Integer
        Dim VIndex() As Integer
        Dim HIndex() As Integer
        Dim LIndex() As Integer
        Dim OIndex() As Integer
        Dim rIndex() As Integer
        Dim UseVar As Boolean
        Dim ParaRefComp As Boolean
        Dim Va, Ha, La, Oa As Integer
        Dim JctIndex As Integer
        Dim ScenIndex As Integer
        Dim LabelStr As String
        Dim SNIndex As Integer
        Dim TransIndex As Integer
        Dim TransObjType As TransObjTypeEnum
        Dim TNum As Integer

        Select Case LocalGridType

            Case COMPDATA.objtypesEnum.objtypePipe

                ' Walking display rows and mapping each to an object index makes grid order follow
                ' the model's row order rather than raw array order.
                For j = 1 To MaxPipeIndex
                    PI = PipeIndexFromRow(j)
                    ' Reset before the visibility test so a hidden pipe, or one absent from every
                    ' output scenario, is left with row 0 and not a stale row from an earlier
                    ' build.
                    PipeObj(PI).OutputGridRow = 0
                    If PipeObj(PI).ShowInOutput = False Then GoTo NextPipe
                    If OutputData.MultiScenDisplay = False Then
                        ' The "###0" pattern prints the pipe number with no thousands separator,
                        ' so pipe 1234 is labelled "1234".
                        LabelStr = Format(PipeObj(PI).Number, "###0")
                        ' In single-scenario mode the row key and the object index are both PI,
                        ' the scenario is the current one and its position is 1.
                        LocalOutGridObj.AddGridItem(PI, PI, (PipeObj(PI).Number), ScenarioMgr.CurrentNumber, 1, LabelStr)
                        ' NumItems just after the add is this pipe's row, so the third shown pipe
                        ' records row 3.
                        If LocalGridType = COMPDATA.objtypesEnum.objtypePipe Then PipeObj(PI).OutputGridRow = LocalOutGridObj.NumItems
                    Else
                        ' One candidate row per output scenario; the scenario position ScenIndex
                        ' is passed along so rows can be tied back to their column of scenario
                        ' data.
                        For ScenIndex = 1 To MSOutputNumScenarios
                            SNIndex = 0
                            ' A zero file index or an empty file slot leaves SNIndex at 0, which
                            ' suppresses the row for that scenario instead of failing.
                            If MSOutputTransFileIndex(ScenIndex) > 0 AndAlso MSOutputTransFile(MSOutputTransFileIndex(ScenIndex)) IsNot Nothing Then
                                With MSOutputTransFile(MSOutputTransFileIndex(ScenIndex))
                                    TransObjType = TransObjTypeEnum.TransObjTypePipe
                                    ' The lookup uses type, number and object index; a positive
                                    ' result is the pipe's position in that scenario's file and
                                    ' becomes the row key.
                                    SNIndex = .GetObjIndexFromTag(TransObjType, PipeObj(PI).Number, PI)
                                End With
                            End If
                            If SNIndex > 0 Then
                                ' For example pipe 12 in a scenario named "Base" gets "12 - Base"
                                ' in short format, or "12 - " followed by the scenario's full path
                                ' otherwise.
                                LabelStr = Format(PipeObj(PI).Number, "###0") & " - "
                                If ScenarioMgr.MSOutputNameFormat = CScenarioManager.outscenNameEnum.outscenNameShort Then
                                    LabelStr &= ScenarioMgr.Scenario(MSOutputScenarioIndex(ScenIndex)).Name
                                Else
                                    LabelStr &= ScenarioMgr.Scenario(MSOutputScenarioIndex(ScenIndex)).FullPath
                                End If
                                ' Unlike single-scenario mode, the row key is the transfer-file
                                ' index SNIndex, while PI still identifies the model object.
                                LocalOutGridObj.AddGridItem(SNIndex, PI, (PipeObj(PI).Number), MSOutputScenarioIndex(ScenIndex), ScenIndex, LabelStr)
                            End If
                            ' The pipe records only the row belonging to the current scenario; if
                            ' the current scenario is not among the output scenarios,
                            ' OutputGridRow stays 0.
                            If SNIndex > 0 AndAlso MSOutputScenarioIndex(ScenIndex) = ScenarioMgr.CurrentNumber Then
                                If LocalGridType = COMPDATA.objtypesEnum.objtypePipe Then PipeObj(PI).OutputGridRow = LocalOutGridObj.NumItems
                            End If
                        Next ScenIndex
                    End If

NextPipe:
                Next j


            Case COMPDATA.objtypesEnum.objtypeJct

                ' Same build as the pipe branch, applied to junctions through their own row map
                ' and transfer-file type.
                For j = 1 To MaxJctIndex
                    JctIndex = JctIndexFromRow(j)
                    ' Cleared before the visibility check, as for pipes, so hidden junctions never
                    ' keep an old row number.
                    JctObj(JctIndex).OutputGridRow = 0
                    If JctObj(JctIndex).ShowInOutput = False Then GoTo NextJct
                    If OutputData.MultiScenDisplay = False Then
                        LabelStr = Format(JctObj(JctIndex).Number, "###0")
                        LocalOutGridObj.AddGridItem(JctIndex, JctIndex, (JctObj(JctIndex).Number), ScenarioMgr.CurrentNumber, 1, LabelStr)
                        If LocalGridType = COMPDATA.objtypesEnum.objtypeJct Then JctObj(JctIndex).OutputGridRow = LocalOutGridObj.NumItems
                    Else
                        For ScenIndex = 1 To MSOutputNumScenarios
                            SNIndex = 0
                            If MSOutputTransFileIndex(ScenIndex) > 0 AndAlso MSOutputTransFile(MSOutputTransFileIndex(ScenIndex)) IsNot Nothing Then
                                With MSOutputTransFile(MSOutputTransFileIndex(ScenIndex))
                                    ' A positive result means this scenario's file holds the
                                    ' junction, and it becomes the row key.
                                    SNIndex = .GetObjIndexFromTag(TransObjTypeEnum.TransObjTypeJct, JctObj(JctIndex).Number, JctIndex)
                                End With
                            End If
                            If SNIndex > 0 Then
                                LabelStr = Format(JctObj(JctIndex).Number, "###0") & " - "
                                If ScenarioMgr.MSOutputNameFormat = CScenarioManager.outscenNameEnum.outscenNameShort Then
                                    LabelStr &= ScenarioMgr.Scenario(MSOutputScenarioIndex(ScenIndex)).Name
                                Else
                                    LabelStr &= ScenarioMgr.Scenario(MSOutputScenarioIndex(ScenIndex)).FullPath
                                End If
                                LocalOutGridObj.AddGridItem(SNIndex, JctIndex, (JctObj(JctIndex).Number), MSOutputScenarioIndex(ScenIndex), ScenIndex, LabelStr)
                            End If
                            ' After the add, NumItems is this junction's row for the current
                            ' scenario only; rows for other scenarios are not recorded on the
                            ' object.
                            If SNIndex > 0 AndAlso MSOutputScenarioIndex(ScenIndex) = ScenarioMgr.CurrentNumber Then
                                If LocalGridType = COMPDATA.objtypesEnum.objtypeJct Then JctObj(JctIndex).OutputGridRow = LocalOutGridObj.NumItems
                            End If
                        Next ScenIndex
                    End If
NextJct:
                Next j


            Case COMPDATA.objtypesEnum.objtypePumpSummary

                ' No pumps in the model means no rows, and the loop over every junction is
                ' skipped.
                If NumberOfComponentTypes(COMPDATA.CompTypeEnum.junctionPump) = 0 Then Exit Select

                For j = 1 To MaxJctIndex
                    JctIndex = JctIndexFromRow(j)
                    ' Only pump junctions marked for output qualify; `And` evaluates both tests,
                    ' which is harmless here because both are plain property reads.
                    If JctObj(JctIndex).JctType = COMPDATA.CompTypeEnum.junctionPump _
                                    And JctObj(JctIndex).ShowInOutput Then

                        If OutputData.MultiScenDisplay = False Then
                            LabelStr = Format(JctObj(JctIndex).Number, "###0")
                            TransIndex = 0
                            ' Single-scenario mode always reads the first transfer-file slot,
                            ' whatever MSOutputTransFileIndex holds.
                            If MSOutputTransFile(1) IsNot Nothing Then
                                With MSOutputTransFile(1)
                                    ' The pump lookup passes only type and number; a pump missing
                                    ' from the file yields 0, which is still passed to the grid.
                                    TransIndex = .GetObjIndexFromTag(TransObjTypeEnum.TransObjTypePump, (JctObj(JctIndex).Number))
                                End With
                            End If
                            ' The trailing TransIndex gives the row its pump-specific record in
                            ' the transfer file, separate from the junction index used as the row
                            ' key.
                            LocalOutGridObj.AddGridItem(JctIndex, JctIndex, (JctObj(JctIndex).Number), ScenarioMgr.CurrentNumber, 1, LabelStr, TransIndex)


                        Else
                            For ScenIndex = 1 To MSOutputNumScenarios
                                SNIndex = 0
                                If MSOutputTransFileIndex(ScenIndex) > 0 AndAlso MSOutputTransFile(MSOutputTransFileIndex(ScenIndex)) IsNot Nothing Then
                                    With MSOutputTransFile(MSOutputTransFileIndex(ScenIndex))
                                        ' Whether a scenario row exists is decided by the junction
                                        ' record, not the pump record.
                                        SNIndex = .GetObjIndexFromTag(TransObjTypeEnum.TransObjTypeJct, JctObj(JctIndex).Number, JctIndex)
                                    End With
                                End If
                                If SNIndex > 0 Then
                                    LabelStr = Format(JctObj(JctIndex).Number, "###0") & " - "
                                    If ScenarioMgr.MSOutputNameFormat = CScenarioManager.outscenNameEnum.outscenNameShort Then
                                        LabelStr &= ScenarioMgr.Scenario(MSOutputScenarioIndex(ScenIndex)).Name
                                    Else
                                        LabelStr &= ScenarioMgr.Scenario(MSOutputScenarioIndex(ScenIndex)).FullPath
                                    End If
                                    TransIndex = 0
                                    If MSOutputTransFileIndex(ScenIndex) > 0 AndAlso MSOutputTransFile(MSOutputTransFileIndex(ScenIndex)) IsNot Nothing Then
                                        With MSOutputTransFile(MSOutputTransFileIndex(ScenIndex))
                                            ' The pump index is looked up separately after the
                                            ' junction test passes, so a row can be added with
                                            ' TransIndex 0 if the file has the junction but no
                                            ' pump record.
                                            TransIndex = .GetObjIndexFromTag(TransObjTypeEnum.TransObjTypePump, (JctObj(JctIndex).Number))
                                        End With
                                    End If
                                    ' Rows are keyed by the junction's file index and also carry
                                    ' the pump record index for that same scenario.
                                    LocalOutGridObj.AddGridItem(SNIndex, JctIndex, (JctObj(JctIndex).Number), MSOutputScenarioIndex(ScenIndex), ScenIndex, LabelStr, TransIndex)
                                End If
                            Next ScenIndex
                        End If
                    End If
                Next j


            Case COMPDATA.objtypesEnum.objtypeValveSummary

                ' Total count of the five valve kinds, used both as an early exit and as the upper
                ' bound for every bucket array below.
                ValIndex = NumberOfComponentTypes(COMPDATA.CompTypeEnum.junctionCV) _
                        + NumberOfComponentTypes(COMPDATA.CompTypeEnum.junctionExcessFlowValve) _
                        + NumberOfComponentTypes(COMPDATA.CompTypeEnum.junctionPRV) _
                        + NumberOfComponentTypes(COMPDATA.CompTypeEnum.junctionPSV) _
                        + NumberOfComponentTypes(COMPDATA.CompTypeEnum.junctionFCV)

                ' No valves of any kind means an empty grid and no arrays are allocated.
                If ValIndex = 0 Then Exit Select

                ParaRefComp = False
                ' Each bucket is sized to the full valve total and used from index 1, so no bucket
                ' can overrun even if every valve falls into one kind.
                ReDim VIndex(ValIndex)
                ReDim JIndex(ValIndex)
                ReDim OIndex(ValIndex)
                ReDim HIndex(ValIndex)
                ReDim LIndex(ValIndex)
                ValIndex2 = 0
                Va = 0
                Ha = 0
                Oa = 0
                La = 0

                ' The first pass only sorts shown valve junctions into per-kind buckets in row
                ' order; nothing is added to the grid yet.
                For j = 1 To MaxJctIndex
                    JctIndex = JctIndexFromRow(j)
                    With JctObj(JctIndex)
                        If Not .ShowInOutput Then
                            'Do nothing
                        ElseIf ParaRefComp Then
                            UseVar = True
                            If UseVar Then
                                ValIndex2 = ValIndex2 + 1
                                JIndex(ValIndex2) = JctIndex
                            End If
                        Else
                            ' PRVs go into JIndex, whose counter ValIndex2 is separate from the
                            ' total ValIndex used for sizing.
                            If .JctType = COMPDATA.CompTypeEnum.junctionPRV Then
                                ValIndex2 = ValIndex2 + 1
                                JIndex(ValIndex2) = JctIndex
                            ElseIf .JctType = COMPDATA.CompTypeEnum.junctionExcessFlowValve Then
                                Ha = Ha + 1
                                HIndex(Ha) = JctIndex
                            ElseIf .JctType = COMPDATA.CompTypeEnum.junctionPSV Then
                                Oa = Oa + 1
                                OIndex(Oa) = JctIndex
                            ElseIf .JctType = COMPDATA.CompTypeEnum.junctionFCV Then
                                La = La + 1
                                LIndex(La) = JctIndex
                            ' Any junction type not among the five kinds matches no branch and is
                            ' dropped.
                            ElseIf .JctType = COMPDATA.CompTypeEnum.junctionCV Then
                                Va = Va + 1
                                VIndex(Va) = JctIndex
                            End If
                        End If
                    End With
                Next j

                'Place indices into RIndex()
                '1) PRVs (including PRVs used as parameter components)
                NumIndex = 0
                ' Buckets are concatenated in a fixed order: PRVs, excess flow valves, PSVs, FCVs,
                ' then CVs. With 2 PRVs, 1 PSV and 1 CV, rIndex holds PRV, PRV, PSV, CV and
                ' NumIndex ends at 4, never above ValIndex.
                ReDim rIndex(ValIndex)
                For j = 1 To ValIndex2
                    NumIndex = NumIndex + 1
                    rIndex(NumIndex) = JIndex(j)
                Next j
                For j = 1 To Ha
                    NumIndex = NumIndex + 1
                    rIndex(NumIndex) = HIndex(j)
                Next j
                For j = 1 To Oa
                    NumIndex = NumIndex + 1
                    rIndex(NumIndex) = OIndex(j)
                Next j
                For j = 1 To La
                    NumIndex = NumIndex + 1
                    rIndex(NumIndex) = LIndex(j)
                Next j
                For j = 1 To Va
                    NumIndex = NumIndex + 1
                    rIndex(NumIndex) = VIndex(j)
                Next j

                'Output all components in RIndex

                For j = 1 To NumIndex
                    ' Rows are emitted in rIndex order, so valves group by kind and keep row order
                    ' within each kind.
                    JctIndex = rIndex(j)
                    With JctObj(JctIndex)
                        If OutputData.MultiScenDisplay = False Then
                            If .JctType = COMPDATA.CompTypeEnum.junctionCV Then
                                ' A CV's first label adds its second connected pipe number taken
                                ' as a magnitude; CV 5 with PipeNumber(2) of -7 shows "5 "
                                ' followed by AddBrackets applied to "P7".
                                LabelStr = Format(.Number, "###0") & " " & CommonStrings.AddBrackets("P" & CommonStrings.ToSTR(System.Math.Abs(.PipeNumber(2))), False)
                            Else
                                LabelStr = Format(.Number, "###0")
                            End If
                            TransIndex = 0
                            If MSOutputTransFile(1) IsNot Nothing Then
                                ' Single-scenario valve data comes from the first transfer-file
                                ' slot, looked up by valve type and number; 0 means not found.
                                TransIndex = MSOutputTransFile(1).GetObjIndexFromTag(TransObjTypeEnum.TransObjTypeValve, .Number)
                            End If
                            LocalOutGridObj.AddGridItem(JctIndex, JctIndex, .Number, ScenarioMgr.CurrentNumber, 1, LabelStr, TransIndex)
                            ' A CV gets a second row labelled with its third pipe entry, so each
                            ' CV takes two grid rows.
                            If .JctType = COMPDATA.CompTypeEnum.junctionCV Then
                                LabelStr = Format(.Number, "###0") & " " & CommonStrings.AddBrackets("P" & CommonStrings.ToSTR(System.Math.Abs(.PipeNumber(3))), False)
                                ' The second CV row uses the next valve record, so TransIndex 8
                                ' becomes 9; a missing record stays 0 rather than becoming 1.
                                If TransIndex > 0 Then TransIndex = TransIndex + 1
                                ' Negating key and number tells the second CV row apart from the
                                ' first while JctIndex still points at the same junction; junction
                                ' 4 numbered 12 gives key -4 and number -12.
                                LocalOutGridObj.AddGridItem(-JctIndex, JctIndex, -.Number, ScenarioMgr.CurrentNumber, 1, LabelStr, TransIndex)
                            End If
                        Else
                            For ScenIndex = 1 To MSOutputNumScenarios
                                SNIndex = 0
                                If MSOutputTransFileIndex(ScenIndex) > 0 AndAlso MSOutputTransFile(MSOutputTransFileIndex(ScenIndex)) IsNot Nothing Then
                                    ' In multi-scenario mode row presence is decided by the
                                    ' junction record, as for pumps, before any valve record is
                                    ' looked up.
                                    SNIndex = MSOutputTransFile(MSOutputTransFileIndex(ScenIndex)).GetObjIndexFromTag(TransObjTypeEnum.TransObjTypeJct, .Number, JctIndex)
                                End If
                                If SNIndex > 0 Then
                                    If .JctType = COMPDATA.CompTypeEnum.junctionCV Then
                                        ' The CV pipe tag sits before the scenario separator,
                                        ' giving "number (pipe) - scenario".
                                        LabelStr = Format(.Number, "###0") & " " & CommonStrings.AddBrackets("P" & CommonStrings.ToSTR(System.Math.Abs(.PipeNumber(2))), False) & " - "
                                    Else
                                        LabelStr = Format(.Number, "###0") & " - "
                                    End If
                                    If ScenarioMgr.MSOutputNameFormat = CScenarioManager.outscenNameEnum.outscenNameShort Then
                                        LabelStr &= ScenarioMgr.Scenario(MSOutputScenarioIndex(ScenIndex)).Name
                                    Else
                                        LabelStr &= ScenarioMgr.Scenario(MSOutputScenarioIndex(ScenIndex)).FullPath
                                    End If
                                    TransIndex = 0
                                    If MSOutputTransFileIndex(ScenIndex) > 0 AndAlso MSOutputTransFile(MSOutputTransFileIndex(ScenIndex)) IsNot Nothing Then
                                        TransIndex = MSOutputTransFile(MSOutputTransFileIndex(ScenIndex)).GetObjIndexFromTag(TransObjTypeEnum.TransObjTypeValve, .Number)
                                    End If
                                    ' Every valve kind, CVs included, gets this first row keyed by
                                    ' the junction's file index for the scenario.
                                    LocalOutGridObj.AddGridItem(SNIndex, JctIndex, .Number, MSOutputScenarioIndex(ScenIndex), ScenIndex, LabelStr, TransIndex)
                                    If .JctType = COMPDATA.CompTypeEnum.junctionCV Then
                                        ' The second CV row repeats the scenario suffix so both
                                        ' rows of a CV name the same scenario.
                                        LabelStr = Format(.Number, "###0") & " " & CommonStrings.AddBrackets("P" & CommonStrings.ToSTR(System.Math.Abs(.PipeNumber(3))), False) & " - "
                                        If ScenarioMgr.MSOutputNameFormat = CScenarioManager.outscenNameEnum.outscenNameShort Then
                                            LabelStr &= ScenarioMgr.Scenario(MSOutputScenarioIndex(ScenIndex)).Name
                                        Else
                                            LabelStr &= ScenarioMgr.Scenario(MSOutputScenarioIndex(ScenIndex)).FullPath
                                        End If
                                        If TransIndex > 0 Then TransIndex = TransIndex + 1
                                        ' As in single-scenario mode, the second CV row negates
                                        ' the key and number and steps TransIndex only when it was
                                        ' found.
                                        LocalOutGridObj.AddGridItem(-SNIndex, JctIndex, -.Number, MSOutputScenarioIndex(ScenIndex), ScenIndex, LabelStr, TransIndex)
                                    End If

                                End If
                            Next ScenIndex
                        End If
                    End With
                Next j


            Case COMPDATA.objtypesEnum.objtypeHexSummary

                ' Skipped entirely when the model has no heat exchangers.
                If NumberOfComponentTypes(COMPDATA.CompTypeEnum.junctionHXer) = 0 Then Exit Select

                For j = 1 To MaxJctIndex
                    JctIndex = JctIndexFromRow(j)
                    ' Only shown heat exchanger junctions qualify.
                    If JctObj(JctIndex).JctType = COMPDATA.CompTypeEnum.junctionHXer _
                                    And JctObj(JctIndex).ShowInOutput Then
                        If OutputData.MultiScenDisplay = False Then
                            LabelStr = Format(JctObj(JctIndex).Number, "###0")
                            TransIndex = 0
                            If MSOutputTransFile(1) IsNot Nothing Then
                                With MSOutputTransFile(1)
                                    ' The exchanger-specific record index from the first file slot
                                    ' rides along with the row; 0 if absent.
                                    TransIndex = .GetObjIndexFromTag(TransObjTypeEnum.TransObjTypeHex, (JctObj(JctIndex).Number))
                                End With
                            End If
                            LocalOutGridObj.AddGridItem(JctIndex, JctIndex, (JctObj(JctIndex).Number), ScenarioMgr.CurrentNumber, 1, LabelStr, TransIndex)


                        Else
                            For ScenIndex = 1 To MSOutputNumScenarios
                                SNIndex = 0
                                If MSOutputTransFileIndex(ScenIndex) > 0 AndAlso MSOutputTransFile(MSOutputTransFileIndex(ScenIndex)) IsNot Nothing Then
                                    With MSOutputTransFile(MSOutputTransFileIndex(ScenIndex))
                                        ' Row presence per scenario depends on the junction
                                        ' record; the exchanger record is fetched only once that
                                        ' passes.
                                        SNIndex = .GetObjIndexFromTag(TransObjTypeEnum.TransObjTypeJct, JctObj(JctIndex).Number, JctIndex)
                                    End With
                                End If
                                If SNIndex > 0 Then
                                    LabelStr = Format(JctObj(JctIndex).Number, "###0") & " - "
                                    If ScenarioMgr.MSOutputNameFormat = CScenarioManager.outscenNameEnum.outscenNameShort Then
                                        LabelStr &= ScenarioMgr.Scenario(MSOutputScenarioIndex(ScenIndex)).Name
                                    Else
                                        LabelStr &= ScenarioMgr.Scenario(MSOutputScenarioIndex(ScenIndex)).FullPath
                                    End If
                                    TransIndex = 0
                                    If MSOutputTransFileIndex(ScenIndex) > 0 AndAlso MSOutputTransFile(MSOutputTransFileIndex(ScenIndex)) IsNot Nothing Then
                                        With MSOutputTransFile(MSOutputTransFileIndex(ScenIndex))
                                            ' A missing exchanger record still lets the row be
                                            ' added, with TransIndex 0.
                                            TransIndex = .GetObjIndexFromTag(TransObjTypeEnum.TransObjTypeHex, (JctObj(JctIndex).Number))
                                        End With
                                    End If
                                    LocalOutGridObj.AddGridItem(SNIndex, JctIndex, (JctObj(JctIndex).Number), MSOutputScenarioIndex(ScenIndex), ScenIndex, LabelStr, TransIndex)
                                End If
                            Next ScenIndex
                        End If
                    End If
                Next j


            Case COMPDATA.objtypesEnum.objtypeTankSummary

                ' Skipped entirely when the model has no tanks.
                If NumberOfComponentTypes(COMPDATA.CompTypeEnum.junctionTank) = 0 Then Exit Select
                For j = 1 To MaxJctIndex
                    JctIndex = JctIndexFromRow(j)
                    If JctObj(JctIndex).JctType = COMPDATA.CompTypeEnum.junctionTank _
                                    And JctObj(JctIndex).ShowInOutput Then
                        If OutputData.MultiScenDisplay = False Then
                            LabelStr = Format(JctObj(JctIndex).Number, "###0")
                            TransIndex = 0
                            If MSOutputTransFile(1) IsNot Nothing Then
                                With MSOutputTransFile(1)
                                    ' Tank record index from the first file slot, by type and
                                    ' number, carried on the row; 0 if absent.
                                    TransIndex = .GetObjIndexFromTag(TransObjTypeEnum.TransObjTypeTank, (JctObj(JctIndex).Number))
                                End With
                            End If
                            LocalOutGridObj.AddGridItem(JctIndex, JctIndex, (JctObj(JctIndex).Number), ScenarioMgr.CurrentNumber, 1, LabelStr, TransIndex)

                        Else
                            For ScenIndex = 1 To MSOutputNumScenarios
                                SNIndex = 0
                                If MSOutputTransFileIndex(ScenIndex) > 0 AndAlso MSOutputTransFile(MSOutputTransFileIndex(ScenIndex)) IsNot Nothing Then
                                    With MSOutputTransFile(MSOutputTransFileIndex(ScenIndex))
                                        ' As for the other junction summaries, the junction record
                                        ' gates whether a scenario row is added.
                                        SNIndex = .GetObjIndexFromTag(TransObjTypeEnum.TransObjTypeJct, JctObj(JctIndex).Number, JctIndex)
                                    End With
                                End If
                                If SNIndex > 0 Then
                                    LabelStr = Format(JctObj(JctIndex).Number, "###0") & " - "
                                    If ScenarioMgr.MSOutputNameFormat = CScenarioManager.outscenNameEnum.outscenNameShort Then
                                        LabelStr &= ScenarioMgr.Scenario(MSOutputScenarioIndex(ScenIndex)).Name
                                    Else
                                        LabelStr &= ScenarioMgr.Scenario(MSOutputScenarioIndex(ScenIndex)).FullPath
                                    End If
                                    TransIndex = 0
                                    If MSOutputTransFileIndex(ScenIndex) > 0 AndAlso MSOutputTransFile(MSOutputTransFileIndex(ScenIndex)) IsNot Nothing Then
                                        With MSOutputTransFile(MSOutputTransFileIndex(ScenIndex))
                                            ' Tank record index for this scenario's file, looked
                                            ' up after the junction test passes.
                                            TransIndex = .GetObjIndexFromTag(TransObjTypeEnum.TransObjTypeTank, (JctObj(JctIndex).Number))
                                        End With
                                    End If
                                    LocalOutGridObj.AddGridItem(SNIndex, JctIndex, (JctObj(JctIndex).Number), MSOutputScenarioIndex(ScenIndex), ScenIndex, LabelStr, TransIndex)
                                End If
                            Next ScenIndex
                        End If
                    End If
                Next j

            Case COMPDATA.objtypesEnum.objtypePipeOptOutput

                ' Sized-pipe rows are built only when some automated sizing is in use; otherwise
                ' this grid stays empty after the clear.
                If IsAutomatedSizingUsedAny() Then

                    For j = 1 To MaxPipeIndex
                        PI = PipeIndexFromRow(j)
                        ' This branch does not reset OutputGridRow, so pipe row numbers recorded
                        ' by the pipe grid are left alone.
                        If PipeObj(PI).ShowInOutput = False Then GoTo NextOptPipe
                        If OutputData.MultiScenDisplay = False Then
                            LabelStr = Format(PipeObj(PI).Number, "###0")
                            TransIndex = 0
                            If MSOutputTransFile(1) IsNot Nothing Then
                                With MSOutputTransFile(1)
                                    ' Single-scenario lookup uses the sized-pipe type with number
                                    ' and pipe index, from the first file slot.
                                    TransIndex = .GetObjIndexFromTag(TransObjTypeEnum.TransObjTypeOptPipe, PipeObj(PI).Number, PI)
                                End With
                            End If
                            LocalOutGridObj.AddGridItem(PI, PI, PipeObj(PI).Number, ScenarioMgr.CurrentNumber, 1, LabelStr, TransIndex)


                        Else
                            For ScenIndex = 1 To MSOutputNumScenarios
                                SNIndex = 0
                                If MSOutputTransFileIndex(ScenIndex) > 0 AndAlso MSOutputTransFile(MSOutputTransFileIndex(ScenIndex)) IsNot Nothing Then
                                    With MSOutputTransFile(MSOutputTransFileIndex(ScenIndex))
                                        ' Scenario row presence is tested with the ordinary pipe
                                        ' record, not the sized-pipe record.
                                        SNIndex = .GetObjIndexFromTag(TransObjTypeEnum.TransObjTypePipe, PipeObj(PI).Number, PI)
                                    End With
                                End If
                                If SNIndex > 0 Then
                                    LabelStr = Format(PipeObj(PI).Number, "###0") & " - "
                                    If ScenarioMgr.MSOutputNameFormat = CScenarioManager.outscenNameEnum.outscenNameShort Then
                                        LabelStr &= ScenarioMgr.Scenario(MSOutputScenarioIndex(ScenIndex)).Name
                                    Else
                                        LabelStr &= ScenarioMgr.Scenario(MSOutputScenarioIndex(ScenIndex)).FullPath
                                    End If
                                    TransIndex = 0
                                    If MSOutputTransFileIndex(ScenIndex) > 0 AndAlso MSOutputTransFile(MSOutputTransFileIndex(ScenIndex)) IsNot Nothing Then
                                        With MSOutputTransFile(MSOutputTransFileIndex(ScenIndex))
                                            ' The sized-pipe record is looked up by number only
                                            ' here, unlike the three-argument lookup in
                                            ' single-scenario mode.
                                            TransIndex = .GetObjIndexFromTag(TransObjTypeEnum.TransObjTypeOptPipe, PipeObj(PI).Number)
                                        End With
                                    End If
                                    LocalOutGridObj.AddGridItem(SNIndex, PI, PipeObj(PI).Number, MSOutputScenarioIndex(ScenIndex), ScenIndex, LabelStr, TransIndex)
                                End If


                                If MSOutputScenarioIndex(ScenIndex) = ScenarioMgr.CurrentNumber Then
                                    'User is merely changing whether or not output
                                    'is displayed in the grid, so the auto-sizing
                                    'grid window itself doesn't really need to redraw
                                End If
                            Next ScenIndex
                        End If
NextOptPipe:
                    Next j
                End If
            Case COMPDATA.objtypesEnum.objtypeSlurryOutput
                ' Every shown pipe is checked, but only those whose viscosity model is one of the
                ' two solids models get rows.
                For j = 1 To MaxPipeIndex
                    PI = PipeIndexFromRow(j)
                    If PipeObj(PI).ShowInOutput = False Then GoTo NextSlurryPipe
                    ' Reset for each pipe so one pipe's model cannot carry over to the next.
                    UseVar = False

                    ' With fixed properties the single system viscosity model decides for every
                    ' pipe; with variable properties each pipe's own model decides.
                    If SystemData.VariableProperties = False Then

                        Select Case SystemData.ViscosityData.ViscosityModel
                            Case ViscosityModelEnum.VariableViscWashingtonEPRIGrainySolids,
                         ViscosityModelEnum.VariableVisc2EPRIFiberySolids
                                UseVar = True
                        End Select
                    Else

                        Select Case PipeObj(PI).ViscosityData.ViscosityModel
                            Case ViscosityModelEnum.VariableViscWashingtonEPRIGrainySolids,
                         ViscosityModelEnum.VariableVisc2EPRIFiberySolids
                                UseVar = True
                        End Select
                    End If


                    ' A single-scenario row for a qualifying pipe uses the plain number label and
                    ' no TransIndex.
                    If (OutputData.MultiScenDisplay = False) And UseVar Then
                        LabelStr = Format(PipeObj(PI).Number, "###0")
                        LocalOutGridObj.AddGridItem(PI, PI, (PipeObj(PI).Number), ScenarioMgr.CurrentNumber, 1, LabelStr)
                    Else
                        ' When UseVar is False neither branch adds anything, so non-slurry pipes
                        ' are left out in both display modes.
                        If UseVar Then
                            For ScenIndex = 1 To MSOutputNumScenarios
                                TNum = 0
                                If MSOutputTransFileIndex(ScenIndex) > 0 AndAlso MSOutputTransFile(MSOutputTransFileIndex(ScenIndex)) IsNot Nothing Then
                                    With MSOutputTransFile(MSOutputTransFileIndex(ScenIndex))
                                        ' The slurry lookup passes only type and number; a
                                        ' positive result both gates the row and becomes its key.
                                        TNum = .GetObjIndexFromTag(TransObjTypeEnum.TransObjTypePipe, (PipeObj(PI).Number))
                                    End With
                                End If
                                If TNum > 0 Then
                                    LabelStr = Format(PipeObj(PI).Number, "###0") & " - "
                                    If ScenarioMgr.MSOutputNameFormat = CScenarioManager.outscenNameEnum.outscenNameShort Then
                                        LabelStr &= ScenarioMgr.Scenario(MSOutputScenarioIndex(ScenIndex)).Name
                                    Else
                                        LabelStr &= ScenarioMgr.Scenario(MSOutputScenarioIndex(ScenIndex)).FullPath
                                    End If
                                    ' The scenario row is keyed by TNum with PI as the model
                                    ' object; slurry rows carry no TransIndex.
                                    LocalOutGridObj.AddGridItem(TNum, PI, (PipeObj(PI).Number), MSOutputScenarioIndex(ScenIndex), ScenIndex, LabelStr)
                                End If
                            Next ScenIndex
                        End If
                    End If
NextSlurryPipe:
                Next j

        End Select

    End Sub


End Module
