' Fills the goals grid from the goal list held by GlobalMod.GSCManager, one row per goal, and
' works out each row's type, class, object names, inlet or outlet locations, goal text,
' comparison, value, units, optional transient source and weighting. Goals whose group, pipe or
' junction no longer checks out are shown with a substitute object, and some are rewritten as pipe
' goals. BackupData and RestoreData save and restore the optimization data and every variable's
' and goal's Apply flag, so BackupData must run before RestoreData with the same counts. The
' remaining helpers read junction or pipe tags back out of grid text, fill default bound text for
' a variable row, test whether a goal row is differential, and show or hide unchecked grid rows
' when a display option changes.
Imports DevExpress.XtraCharts
Imports C1.Win.C1FlexGrid
Imports System.Math
Imports System.Windows.Forms
Imports DevExpress.XtraBars
Imports C1.Win.C1FlexGrid.Classic
Imports DevExpress.Utils

Partial Friend Class GSCForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds every row of GRD_Goals from the current goals, so any earlier grid contents in
    ''' these rows are overwritten column by column. Some cells are only written on certain
    ''' branches, though, so they can keep older text.
    ''' </summary>
    Friend Sub LoadGSCGoals()
        Dim GoalIndex As Integer
        Dim JctIndexInObj1 As Integer
        Dim PipeIndexInObj1 As Integer
        Dim Obj2Valid As Boolean
        Dim GRID_ROW As Integer
        Dim GrIndex As Integer
        Dim ValidGroup As Boolean
        Dim FixedGoalObjType As Boolean
        Dim GSCGoalType As String
        With GRD_Goals
            ' Row 0 is the header row, so goal N goes in row N. For example, 3 goals give Rows =
            ' 4, with the goals in rows 1 to 3.
            .Rows = GlobalMod.GSCManager.NumGoals + 1
            For GoalIndex = 1 To GlobalMod.GSCManager.NumGoals
                GRID_ROW = GoalIndex
                ' Reset for each goal. It becomes True only when an invalid group goal has no
                ' valid group to fall back on and its row has been rewritten as a pipe goal. Later
                ' steps that would overwrite that rewrite are then skipped.
                FixedGoalObjType = False
                ' The row keeps the goal's ID, not its index, so the link between a row and its
                ' goal does not rely on row position.
                .set_RowData(GRID_ROW, GlobalMod.GSCManager.GoalObj(GoalIndex).GoalID)

                ' The check box mirrors the goal's Apply flag.
                If (GlobalMod.GSCManager.GoalObj(GoalIndex).Apply) Then
                    .Cell(CellPropertySettings.flexcpChecked, GRID_ROW, frmGSCGoalsCols.CheckBoxCOL, GRID_ROW, frmGSCGoalsCols.CheckBoxCOL) = CellCheckedSettings.flexChecked
                Else
                    .Cell(CellPropertySettings.flexcpChecked, GRID_ROW, frmGSCGoalsCols.CheckBoxCOL, GRID_ROW, frmGSCGoalsCols.CheckBoxCOL) = CellCheckedSettings.flexUnchecked
                End If
                .Cell(CellPropertySettings.flexcpData, GRID_ROW, frmGSCGoalsCols.CheckBoxCOL, GRID_ROW, frmGSCGoalsCols.CheckBoxCOL) = "0"
                .Cell(CellPropertySettings.flexcpPictureAlignment, GRID_ROW, frmGSCGoalsCols.CheckBoxCOL, GRID_ROW, frmGSCGoalsCols.CheckBoxCOL) = PictureAlignmentSettings.flexPicAlignCenterCenter

                'GOAL TYPE COLUMN 2
                'Goal may be of differential type, class type, pipe Type, junction type, group type

                Select Case GlobalMod.GSCManager.GoalObj(GoalIndex).Differential
                    Case True
                        ' A differential goal is labelled differential whatever its ObjectType.
                        ' Otherwise an ObjectType of 0 or more makes it a point goal, and a
                        ' negative one makes it a group goal.
                        .set_TextMatrix(GRID_ROW, frmGSCGoalsCols.GoalTypeCOL, DifferentialConstant)
                    Case False
                        If GlobalMod.GSCManager.GoalObj(GoalIndex).ObjectType >= 0 Then
                            .set_TextMatrix(GRID_ROW, frmGSCGoalsCols.GoalTypeCOL, PointConstant)
                        Else
                            .set_TextMatrix(GRID_ROW, frmGSCGoalsCols.GoalTypeCOL, GroupConstant)
                        End If
                End Select

                ' Each cell written in this routine also gets a data value of "1" or "0", set
                ' right beside its text.
                .Cell(CellPropertySettings.flexcpData, GRID_ROW, frmGSCGoalsCols.GoalTypeCOL, GRID_ROW, frmGSCGoalsCols.GoalTypeCOL) = "1"
                'goal class COLUMN 3
                Select Case GlobalMod.GSCManager.GoalObj(GoalIndex).ObjectType
                    ' ObjectType is -2 for a max/min group, -1 for a sum group, 0 for a pipe, and
                    ' above 0 for a junction type that is passed to JunctionTypeText. For both
                    ' group kinds, ValidGroup is True only when GetGroupNameIndex finds the tag as
                    ' a general group, that is, when it returns a value other than 0.
                    Case -2
                        .set_TextMatrix(GRID_ROW, frmGSCGoalsCols.GoalClassCOL, GroupMaxMinConstant)
                        ValidGroup = IIf(WkspGroups.GetGroupNameIndex(GlobalMod.GSCManager.GoalObj(GoalIndex).Object1Tag, CGroup.grouptypeEnum.grouptypeGeneral) = 0, False, True)
                    Case -1
                        .set_TextMatrix(GRID_ROW, frmGSCGoalsCols.GoalClassCOL, GroupSumConstant)
                        ValidGroup = IIf(WkspGroups.GetGroupNameIndex(GlobalMod.GSCManager.GoalObj(GoalIndex).Object1Tag, CGroup.grouptypeEnum.grouptypeGeneral) = 0, False, True)
                    Case 0
                        .set_TextMatrix(GRID_ROW, frmGSCGoalsCols.GoalClassCOL, PipeConstant)
                        ' For pipes and junctions the register result is inverted: a tag that
                        ' IsTagOKToUse accepts makes ValidGroup False. Despite its name,
                        ' ValidGroup covers pipe and junction goals too.
                        ValidGroup = IIf(PipeTagRegister.IsTagOKToUse(GlobalMod.GSCManager.GoalObj(GoalIndex).Object1Tag), False, True)
                    Case Else
                        .set_TextMatrix(GRID_ROW, frmGSCGoalsCols.GoalClassCOL, JunctionTypeText(GlobalMod.GSCManager.GoalObj(GoalIndex).ObjectType))
                        ValidGroup = IIf(JctTagRegister.IsTagOKToUse(GlobalMod.GSCManager.GoalObj(GoalIndex).Object1Tag), False, True)
                End Select

                .Cell(CellPropertySettings.flexcpData, GRID_ROW, frmGSCGoalsCols.GoalClassCOL, GRID_ROW, frmGSCGoalsCols.GoalClassCOL) = "1"
                ' Valid goals show their own object: the group name as stored, or the pipe or
                ' junction number and name looked up from the tag.
                If ValidGroup Then
                    Select Case GlobalMod.GSCManager.GoalObj(GoalIndex).ObjectType
                        Case Is < 0
                            .set_TextMatrix(GRID_ROW, frmGSCGoalsCols.GroupNameCOL, GlobalMod.GSCManager.GoalObj(GoalIndex).Object1Tag)
                        Case 0
                            PipeIndexInObj1 = PipeIndexFromTag(GlobalMod.GSCManager.GoalObj(GoalIndex).Object1Tag)
                            If PipeIndexInObj1 > 0 Then
                                .set_TextMatrix(GRID_ROW, frmGSCGoalsCols.GroupNameCOL, PipeObj(PipeIndexInObj1).NumberAndName(True, 1, False))
                            Else
                                ' When the tag no longer maps to an index above 0, a marked label
                                ' is built from the tag instead. For example, tag 12 gives "P12"
                                ' followed by three spaces and "(*)".
                                .set_TextMatrix(GRID_ROW, frmGSCGoalsCols.GroupNameCOL, "P" & GlobalMod.GSCManager.GoalObj(GoalIndex).Object1Tag & "".PadLeft(3) & "(*)")
                            End If
                        Case Is > 0
                            JctIndexInObj1 = JctIndexFromTag(GlobalMod.GSCManager.GoalObj(GoalIndex).Object1Tag)
                            If JctIndexInObj1 > 0 Then
                                .set_TextMatrix(GRID_ROW, frmGSCGoalsCols.GroupNameCOL, JctObj(JctIndexInObj1).NumberAndName(True, 1, False))
                            Else
                                .set_TextMatrix(GRID_ROW, frmGSCGoalsCols.GroupNameCOL, "J" & GlobalMod.GSCManager.GoalObj(GoalIndex).Object1Tag & "".PadLeft(3) & "(*)")
                            End If
                    End Select
                    ' Location code 1 shows inlet and 2 shows outlet. Any other code shows "NA",
                    ' which also decides the cell's data flag further down.
                    Select Case GlobalMod.GSCManager.GoalObj(GoalIndex).Object1Location
                        Case 1
                            .set_TextMatrix(GRID_ROW, frmGSCGoalsCols.InletOutletCOL, InletConstant)
                        Case 2
                            .set_TextMatrix(GRID_ROW, frmGSCGoalsCols.InletOutletCOL, OutletConstant)
                        Case Else
                            .set_TextMatrix(GRID_ROW, frmGSCGoalsCols.InletOutletCOL, "NA")
                    End Select
                Else
                    ' An invalid group goal switches to the first entry of the sorted list of
                    ' valid groups of the same kind. If there are none, the row is rewritten as a
                    ' pipe goal, with text and units for parameter 0 and location "NA".
                    Select Case GlobalMod.GSCManager.GoalObj(GoalIndex).ObjectType
                        Case -2
                            If NumValidGroupMaxMinGoals > 0 Then
                                .set_TextMatrix(GRID_ROW, frmGSCGoalsCols.GroupNameCOL, GroupsSortedValidMaxMinGoals(1))
                            Else
                                .set_TextMatrix(GRID_ROW, frmGSCGoalsCols.GroupNameCOL, GetObjNameAndNumber(objtypesEnum.objtypePipe, 0, NumPipeIndices, PipeIndicesSorted))
                                .set_TextMatrix(GRID_ROW, frmGSCGoalsCols.GoalClassCOL, PipeConstant)
                                .set_TextMatrix(GRID_ROW, frmGSCGoalsCols.GoalTextCOL, GetGSCGoalText(0, 0))
                                .set_TextMatrix(GRID_ROW, frmGSCGoalsCols.UnitsCOL, ParameterData.PreferredUnits(GetGSCGoalUnitType(0, 0, False)))
                                .set_TextMatrix(GRID_ROW, frmGSCGoalsCols.InletOutletCOL, "NA")
                                FixedGoalObjType = True
                            End If
                        Case -1
                            If NumValidGroupSumGoals > 0 Then
                                .set_TextMatrix(GRID_ROW, frmGSCGoalsCols.GroupNameCOL, GroupsSortedValidSumGoals(1))
                            Else
                                .set_TextMatrix(GRID_ROW, frmGSCGoalsCols.GroupNameCOL, GetObjNameAndNumber(objtypesEnum.objtypePipe, 0, NumPipeIndices, PipeIndicesSorted))
                                .set_TextMatrix(GRID_ROW, frmGSCGoalsCols.GoalClassCOL, PipeConstant)
                                .set_TextMatrix(GRID_ROW, frmGSCGoalsCols.GoalTextCOL, GetGSCGoalText(0, 0))
                                .set_TextMatrix(GRID_ROW, frmGSCGoalsCols.UnitsCOL, ParameterData.PreferredUnits(GetGSCGoalUnitType(0, 0, False)))
                                .set_TextMatrix(GRID_ROW, frmGSCGoalsCols.InletOutletCOL, "NA")
                                FixedGoalObjType = True
                            End If
                        ' Invalid pipe and junction goals keep their class and show a substitute
                        ' name, which GetObjNameAndNumber picks from the sorted pipe or junction
                        ' index list.
                        Case 0
                            .set_TextMatrix(GRID_ROW, frmGSCGoalsCols.GroupNameCOL, GetObjNameAndNumber(objtypesEnum.objtypePipe, 0, NumPipeIndices, PipeIndicesSorted))
                        Case Else
                            .set_TextMatrix(GRID_ROW, frmGSCGoalsCols.GroupNameCOL, GetObjNameAndNumber(objtypesEnum.objtypeJct, 0, NumJctIndices, JctIndicesSorted))
                    End Select
                End If

                .Cell(CellPropertySettings.flexcpData, GRID_ROW, frmGSCGoalsCols.GroupNameCOL, GRID_ROW, frmGSCGoalsCols.GroupNameCOL) = "1"
                ' The location cell's data flag is "0" exactly when its text is "NA", and "1"
                ' otherwise.
                If .get_TextMatrix(GRID_ROW, frmGSCGoalsCols.InletOutletCOL) = "NA" Then
                    .Cell(CellPropertySettings.flexcpData, GRID_ROW, frmGSCGoalsCols.InletOutletCOL, GRID_ROW, frmGSCGoalsCols.InletOutletCOL) = "0"
                Else
                    .Cell(CellPropertySettings.flexcpData, GRID_ROW, frmGSCGoalsCols.InletOutletCOL, GRID_ROW, frmGSCGoalsCols.InletOutletCOL) = "1"
                End If

                ' The second-object columns start as "NA" with flag "0". Only differential goals
                ' write over them below, so point and group goals always show "NA" there.
                .set_TextMatrix(GRID_ROW, frmGSCGoalsCols.ObjExtCOL, "NA")
                .set_TextMatrix(GRID_ROW, frmGSCGoalsCols.InletOutletExtCOL, "NA")
                .Cell(CellPropertySettings.flexcpData, GRID_ROW, frmGSCGoalsCols.ObjExtCOL, GRID_ROW, frmGSCGoalsCols.ObjExtCOL) = "0"
                .Cell(CellPropertySettings.flexcpData, GRID_ROW, frmGSCGoalsCols.InletOutletExtCOL, GRID_ROW, frmGSCGoalsCols.InletOutletExtCOL) = "0"

                ' Obj2Valid starts True and is only cleared for differential pipe or junction
                ' goals. Group goals, including differential ones, never have their second tag
                ' checked.
                Obj2Valid = True
                If (GlobalMod.GSCManager.GoalObj(GoalIndex).Differential) Then
                    If (GlobalMod.GSCManager.GoalObj(GoalIndex).ObjectType = 0) Then
                        ' The same inverted register test as the first object: a second tag that
                        ' IsTagOKToUse accepts marks the second object invalid.
                        If (PipeTagRegister.IsTagOKToUse(GlobalMod.GSCManager.GoalObj(GoalIndex).Object2Tag)) Then
                            Obj2Valid = False
                        End If
                    ElseIf (GlobalMod.GSCManager.GoalObj(GoalIndex).ObjectType > 0) Then
                        If (JctTagRegister.IsTagOKToUse(GlobalMod.GSCManager.GoalObj(GoalIndex).Object2Tag)) Then
                            Obj2Valid = False
                        End If
                    End If

                    ' An invalid second object gets a substitute name but keeps the "NA" location
                    ' and the "0" flags set above.
                    If Not Obj2Valid And (GlobalMod.GSCManager.GoalObj(GoalIndex).ObjectType = 0) Then
                        .set_TextMatrix(GRID_ROW, frmGSCGoalsCols.ObjExtCOL, GetObjNameAndNumber(objtypesEnum.objtypePipe, 0, NumPipeIndices, PipeIndicesSorted))
                    ElseIf Not Obj2Valid And (GlobalMod.GSCManager.GoalObj(GoalIndex).ObjectType > 0) Then
                        .set_TextMatrix(GRID_ROW, frmGSCGoalsCols.ObjExtCOL, GetObjNameAndNumber(objtypesEnum.objtypeJct, 0, NumJctIndices, JctIndicesSorted))
                    Else
                        Select Case GlobalMod.GSCManager.GoalObj(GoalIndex).ObjectType
                            Case 0
                                ' PipeIndexInObj1 and JctIndexInObj1 are reused here to resolve
                                ' Object2Tag. The fallback label uses the same "P" or "J", tag,
                                ' three spaces, "(*)" format as the first object.
                                PipeIndexInObj1 = PipeIndexFromTag(GlobalMod.GSCManager.GoalObj(GoalIndex).Object2Tag)
                                If PipeIndexInObj1 > 0 Then
                                    .set_TextMatrix(GRID_ROW, frmGSCGoalsCols.ObjExtCOL, PipeObj(PipeIndexInObj1).NumberAndName(True, 1, False))
                                Else
                                    .set_TextMatrix(GRID_ROW, frmGSCGoalsCols.ObjExtCOL, "P" & GlobalMod.GSCManager.GoalObj(GoalIndex).Object2Tag & "".PadLeft(3) & "(*)")
                                End If
                            Case Is > 0
                                JctIndexInObj1 = JctIndexFromTag(GlobalMod.GSCManager.GoalObj(GoalIndex).Object2Tag)
                                If JctIndexInObj1 > 0 Then
                                    .set_TextMatrix(GRID_ROW, frmGSCGoalsCols.ObjExtCOL, JctObj(JctIndexInObj1).NumberAndName(True, 1, False))
                                Else
                                    .set_TextMatrix(GRID_ROW, frmGSCGoalsCols.ObjExtCOL, "J" & GlobalMod.GSCManager.GoalObj(GoalIndex).Object2Tag & "".PadLeft(3) & "(*)")
                                End If
                        End Select
                        .Cell(CellPropertySettings.flexcpData, GRID_ROW, frmGSCGoalsCols.ObjExtCOL, GRID_ROW, frmGSCGoalsCols.ObjExtCOL) = "1"
                        ' Object2Location uses the same codes as Object1Location: 1 is inlet, 2 is
                        ' outlet, anything else is "NA".
                        Select Case GlobalMod.GSCManager.GoalObj(GoalIndex).Object2Location
                            Case 1
                                .set_TextMatrix(GRID_ROW, frmGSCGoalsCols.InletOutletExtCOL, InletConstant)
                            Case 2
                                .set_TextMatrix(GRID_ROW, frmGSCGoalsCols.InletOutletExtCOL, OutletConstant)
                            Case Else
                                .set_TextMatrix(GRID_ROW, frmGSCGoalsCols.InletOutletExtCOL, "NA")
                        End Select

                        ' Same rule as the first location: "NA" gives data flag "0", any other
                        ' text gives "1".
                        If .get_TextMatrix(GRID_ROW, frmGSCGoalsCols.InletOutletExtCOL) = "NA" Then
                            .Cell(CellPropertySettings.flexcpData, GRID_ROW, frmGSCGoalsCols.InletOutletExtCOL, GRID_ROW, frmGSCGoalsCols.InletOutletExtCOL) = "0"
                        Else
                            .Cell(CellPropertySettings.flexcpData, GRID_ROW, frmGSCGoalsCols.InletOutletExtCOL, GRID_ROW, frmGSCGoalsCols.InletOutletExtCOL) = "1"
                        End If
                    End If

                End If

                ' Rows rewritten as pipe goals already have their text and units, so this block is
                ' skipped to keep them.
                If Not FixedGoalObjType Then
                    ' The goal text is chosen from the class text now shown, not from ObjectType,
                    ' so it matches any group that was swapped in above.
                    GSCGoalType = .get_TextMatrix(GRID_ROW, frmGSCGoalsCols.GoalClassCOL)

                    If GSCGoalType = GroupMaxMinConstant Then
                        ' For a max/min group, the index given to GetGSCGoalText comes from the
                        ' group name shown in the row, which may be the substitute group. A sum
                        ' group always passes -1, and a pipe passes 0.
                        GrIndex = GetGroupSortedObjTypeFromName(.get_TextMatrix(GRID_ROW, frmGSCGoalsCols.GroupNameCOL))
                        .set_TextMatrix(GRID_ROW, frmGSCGoalsCols.GoalTextCOL, GetGSCGoalText(GrIndex, GlobalMod.GSCManager.GoalObj(GoalIndex).ParameterType))
                    ElseIf GSCGoalType = GroupSumConstant Then
                        .set_TextMatrix(GRID_ROW, frmGSCGoalsCols.GoalTextCOL, GetGSCGoalText(-1, GlobalMod.GSCManager.GoalObj(GoalIndex).ParameterType))
                    ElseIf GSCGoalType = PipeConstant Then
                        .set_TextMatrix(GRID_ROW, frmGSCGoalsCols.GoalTextCOL, GetGSCGoalText(0, GlobalMod.GSCManager.GoalObj(GoalIndex).ParameterType))
                    Else
                        ' Junction goals pass their ObjectType, so the goal text depends on the
                        ' junction type.
                        .set_TextMatrix(GRID_ROW, frmGSCGoalsCols.GoalTextCOL, GetGSCGoalText(GlobalMod.GSCManager.GoalObj(GoalIndex).ObjectType, GlobalMod.GSCManager.GoalObj(GoalIndex).ParameterType))
                    End If

                    .Cell(CellPropertySettings.flexcpData, GRID_ROW, frmGSCGoalsCols.GoalTextCOL, GRID_ROW, frmGSCGoalsCols.GoalTextCOL) = "1"
                    ' Operator 1 shows greater and 3 shows lesser, each with flag "1". Every other
                    ' value, including 0 and 2, shows equal with flag "0".
                    Select Case GlobalMod.GSCManager.GoalObj(GoalIndex).GoalOperator
                        Case 1
                            .set_TextMatrix(GRID_ROW, frmGSCGoalsCols.ComparisonCOL, GreaterConstant)
                            .Cell(CellPropertySettings.flexcpData, GRID_ROW, frmGSCGoalsCols.ComparisonCOL, GRID_ROW, frmGSCGoalsCols.ComparisonCOL) = "1"
                        Case 3
                            .set_TextMatrix(GRID_ROW, frmGSCGoalsCols.ComparisonCOL, LesserConstant)
                            .Cell(CellPropertySettings.flexcpData, GRID_ROW, frmGSCGoalsCols.ComparisonCOL, GRID_ROW, frmGSCGoalsCols.ComparisonCOL) = "1"
                        Case Else
                            .set_TextMatrix(GRID_ROW, frmGSCGoalsCols.ComparisonCOL, EqualConstant)
                            .Cell(CellPropertySettings.flexcpData, GRID_ROW, frmGSCGoalsCols.ComparisonCOL, GRID_ROW, frmGSCGoalsCols.ComparisonCOL) = "0"
                    End Select

                    ' The stored goal value is only shown when both objects checked out. Otherwise
                    ' the value cell keeps whatever text it already held, while the stored units
                    ' are still written.
                    If ValidGroup And Obj2Valid Then
                        .set_TextMatrix(GRID_ROW, frmGSCGoalsCols.GoalValCOL, ToSTR(GlobalMod.GSCManager.GoalObj(GoalIndex).GoalValue))
                    End If
                    .set_TextMatrix(GRID_ROW, frmGSCGoalsCols.UnitsCOL, GlobalMod.GSCManager.GoalObj(GoalIndex).GoalValueUnits)
                End If
                ' These value and units flags are set on every row, including rows rewritten as
                ' pipe goals.
                .Cell(CellPropertySettings.flexcpData, GRID_ROW, frmGSCGoalsCols.GoalValCOL, GRID_ROW, frmGSCGoalsCols.GoalValCOL) = "0"
                .Cell(CellPropertySettings.flexcpData, GRID_ROW, frmGSCGoalsCols.UnitsCOL, GRID_ROW, frmGSCGoalsCols.UnitsCOL) = "1"
                ' The transient source column is only filled when XTSEnabled is set. An empty
                ' table name is shown as NullConstant.
                If XTSEnabled Then
                    If Not EmptyString(GlobalMod.GSCManager.GoalObj(GoalIndex).TransientTableName) Then
                        .set_TextMatrix(GRID_ROW, frmGSCGoalsCols.TransientSourceCOL, GlobalMod.GSCManager.GoalObj(GoalIndex).TransientTableName)
                    Else
                        .set_TextMatrix(GRID_ROW, frmGSCGoalsCols.TransientSourceCOL, NullConstant)
                    End If
                    .Cell(CellPropertySettings.flexcpData, GRID_ROW, frmGSCGoalsCols.TransientSourceCOL, GRID_ROW, frmGSCGoalsCols.TransientSourceCOL) = "1"
                End If
                ' The weighting is written on every row, whatever its validity, with data flag
                ' "0".
                .set_TextMatrix(GRID_ROW, frmGSCGoalsCols.WeightingCOL, ToSTR(GlobalMod.GSCManager.GoalObj(GoalIndex).GoalWeighting))
                .Cell(CellPropertySettings.flexcpData, GRID_ROW, frmGSCGoalsCols.WeightingCOL, GRID_ROW, frmGSCGoalsCols.WeightingCOL) = "0"
            Next GoalIndex
            ' These calls run once, after every row is filled, so they see the finished grid.
            ResetGridIndices(GRD_Goals)

            ShowHideDifferentialGoalColumns()
            ' Sizes the columns from GoalTypeCOL through WeightingCOL, with 20 as the third
            ' argument.
            .AutoSizeCols(frmGSCGoalsCols.GoalTypeCOL, frmGSCGoalsCols.WeightingCOL, 20)
            ' With row 0 as the header, Rows of 2 or more means at least one goal is listed, which
            ' is when the info label is shown.
            If .Rows >= 2 Then
                LBL_GoalInfo.Visible = True
            Else
                LBL_GoalInfo.Visible = False
            End If
        End With
    End Sub

    ''' <summary>
    ''' Takes a snapshot that RestoreData can put back: a copy of the optimization GSC data plus
    ''' each variable's and goal's Apply flag. The arrays are 1-based, so ReDim to N gives slots 0
    ''' to N and slot 0 is unused.
    ''' </summary>
    Private Sub BackupData()
        Dim Index As Integer

        GSCOptimizationBack.CopyMeFrom(Optimization.GSCData)
        ' When a count is 0, the matching array is not re-dimensioned and keeps its previous
        ' contents.
        If GlobalMod.GSCManager.NumVariables > 0 Then
            ReDim VarBack(GlobalMod.GSCManager.NumVariables)
            For Index = 1 To GlobalMod.GSCManager.NumVariables
                VarBack(Index) = GlobalMod.GSCManager.VariableObj(Index).Apply
            Next Index
        End If
        If GlobalMod.GSCManager.NumGoals > 0 Then
            ReDim GoalBack(GlobalMod.GSCManager.NumGoals)
            For Index = 1 To GlobalMod.GSCManager.NumGoals
                GoalBack(Index) = GlobalMod.GSCManager.GoalObj(Index).Apply
            Next Index
        End If
    End Sub

    ''' <summary>
    ''' Reverses BackupData by copying the saved optimization data back and restoring each Apply
    ''' flag.
    ''' </summary>
    Friend Sub RestoreData()
        Dim Index As Integer

        Optimization.GSCData.CopyMeFrom(GSCOptimizationBack)
        ' The loops read VarBack and GoalBack up to the current counts. Those counts must not have
        ' grown since the last BackupData, or the index runs past the saved arrays.
        If GlobalMod.GSCManager.NumVariables > 0 Then
            For Index = 1 To GlobalMod.GSCManager.NumVariables
                GlobalMod.GSCManager.VariableObj(Index).Apply = VarBack(Index)
            Next Index
        End If
        If GlobalMod.GSCManager.NumGoals > 0 Then
            For Index = 1 To GlobalMod.GSCManager.NumGoals
                GlobalMod.GSCManager.GoalObj(Index).Apply = GoalBack(Index)
            Next Index
        End If
    End Sub

    ''' <summary>
    ''' Returns -1 when Row is 0 or less. Otherwise it removes the trailing parenthetical text from
    ''' the cell, trims it, passes it through RightX and CInteger, and looks up the resulting value
    ''' with JctIndexFromTag.
    ''' </summary>
    Private Function GetJctIndexForRow(ByRef Grid1 As Classic.C1FlexGridClassic, ByRef Row As Integer, ByRef ColToCheck As Integer) As Integer
        Dim PeriodStr As String
        Dim Period As Integer
        GetJctIndexForRow = -1
        With Grid1
            If Row > 0 Then
                PeriodStr = RemoveEndParentheticalString(.get_TextMatrix(Row, ColToCheck))
                PeriodStr = RemoveEndParentheticalString(.get_TextMatrix(Row, ColToCheck)).Trim
                PeriodStr = RightX(PeriodStr, 1)
                Period = CInteger(PeriodStr, False)
                ' The result is whatever JctIndexFromTag returns for that value.
                ' AddDefaultVariableBounds treats 0 or less as no junction.
                GetJctIndexForRow = JctIndexFromTag(Period)
            End If
        End With
    End Function

    ''' <summary>
    ''' Same parsing as GetJctIndexForRow, but the value is resolved with PipeIndexFromTag. It
    ''' returns -1 when Row is 0 or less.
    ''' </summary>
    Private Function GetPipeIndexForRow(ByRef Grid1 As Classic.C1FlexGridClassic, ByRef Row As Integer, ByRef ColToCheck As Integer) As Integer
        Dim PeriodStr As String
        Dim Period As Integer
        GetPipeIndexForRow = -1
        With Grid1
            If Row > 0 Then
                PeriodStr = RemoveEndParentheticalString(.get_TextMatrix(Row, ColToCheck))
                PeriodStr = RemoveEndParentheticalString(.get_TextMatrix(Row, ColToCheck)).Trim
                PeriodStr = RightX(PeriodStr, 1)
                Period = CInteger(PeriodStr, False)
                GetPipeIndexForRow = PipeIndexFromTag(Period)
            End If
        End With
    End Function

    ''' <summary>
    ''' Resets the lower and upper bound text of one variable row, then fills defaults picked by
    ''' variable index. Pipe rows and junction rows are handled separately, and any other variable
    ''' type leaves the row unchanged.
    ''' </summary>
    Private Sub AddDefaultVariableBounds(ByRef Row As Integer)
        Dim VarIndex As Integer
        Dim JctIndexInDestN As Integer
        With GRD_Variables
            Select Case .get_TextMatrix(Row, frmGSCControllersCols.VariableTypeCOL)
                Case PipeConstant
                    ' For pipes, both bounds are cleared first. Index 0 then gets a lower bound of
                    ' 1, indices 1 and 3 get 0, index 2 gets 0 to 100, and any other index is left
                    ' blank.
                    VarIndex = GetGSCVarIndexFromText(0, .get_TextMatrix(Row, frmGSCControllersCols.VariableCOL))
                    .set_TextMatrix(Row, frmGSCControllersCols.SettingLowerCOL, "")
                    .set_TextMatrix(Row, frmGSCControllersCols.SettingUpperCOL, "")
                    Select Case VarIndex
                        Case 0
                            .set_TextMatrix(Row, frmGSCControllersCols.SettingLowerCOL, "1")
                        Case 1
                            .set_TextMatrix(Row, frmGSCControllersCols.SettingLowerCOL, "0")
                        Case 2
                            .set_TextMatrix(Row, frmGSCControllersCols.SettingLowerCOL, "0")
                            .set_TextMatrix(Row, frmGSCControllersCols.SettingUpperCOL, "100")
                        Case 3
                            .set_TextMatrix(Row, frmGSCControllersCols.SettingLowerCOL, "0")
                    End Select
                Case JunctionConstant
                    ' The junction is found from the text in column 4. If no junction index above
                    ' 0 comes back, the method exits with both bounds untouched rather than
                    ' cleared.
                    JctIndexInDestN = GetJctIndexForRow(GRD_Variables, Row, 4)
                    If JctIndexInDestN <= 0 Then
                        Exit Sub
                    End If
                    ' The variable index depends on the junction type, so the same variable text
                    ' can map to different indices on different junction types.
                    VarIndex = GetGSCVarIndexFromText(JctObj(JctIndexInDestN).JctType, .get_TextMatrix(Row, frmGSCControllersCols.VariableCOL))
                    .set_TextMatrix(Row, frmGSCControllersCols.SettingLowerCOL, "")
                    .set_TextMatrix(Row, frmGSCControllersCols.SettingUpperCOL, "")
                    ' Visual Basic Case blocks do not fall through, so the empty cases (types 1,
                    ' 9, 3, 4 and 2) and any type not listed leave both bounds blank.
                    Select Case JctObj(JctIndexInDestN).JctType
                        Case 1
                        Case 10
                            Select Case VarIndex
                                Case 0
                                    .set_TextMatrix(Row, frmGSCControllersCols.SettingLowerCOL, "0")
                                Case 1
                                    .set_TextMatrix(Row, frmGSCControllersCols.SettingLowerCOL, "0")
                            End Select
                        Case 9
                        Case 3
                        Case 20
                            Select Case VarIndex
                                Case 0
                                    .set_TextMatrix(Row, frmGSCControllersCols.SettingLowerCOL, "0")
                                Case 1
                                    .set_TextMatrix(Row, frmGSCControllersCols.SettingLowerCOL, "0")
                            End Select
                        Case 15
                            Select Case VarIndex
                                Case 0
                                    .set_TextMatrix(Row, frmGSCControllersCols.SettingLowerCOL, "0")
                                Case 5
                                    .set_TextMatrix(Row, frmGSCControllersCols.SettingLowerCOL, "0")
                                Case 6
                                    .set_TextMatrix(Row, frmGSCControllersCols.SettingLowerCOL, "0")
                                Case 7
                                    .set_TextMatrix(Row, frmGSCControllersCols.SettingLowerCOL, "0")
                            End Select
                        Case 12
                            Select Case VarIndex
                                Case 0
                                    .set_TextMatrix(Row, frmGSCControllersCols.SettingLowerCOL, "0")
                                Case 1
                                    .set_TextMatrix(Row, frmGSCControllersCols.SettingLowerCOL, "0")
                                Case 3
                                    .set_TextMatrix(Row, frmGSCControllersCols.SettingLowerCOL, "0")
                                Case 4
                                    .set_TextMatrix(Row, frmGSCControllersCols.SettingLowerCOL, "0")
                            End Select
                        Case 4
                        Case 17
                            Select Case VarIndex
                                Case 0
                                    .set_TextMatrix(Row, frmGSCControllersCols.SettingLowerCOL, "0")
                                Case 3
                                    .set_TextMatrix(Row, frmGSCControllersCols.SettingLowerCOL, "0")
                            End Select
                        Case 21
                            Select Case VarIndex
                                Case 0
                                    .set_TextMatrix(Row, frmGSCControllersCols.SettingLowerCOL, "0")
                                Case 1
                                    .set_TextMatrix(Row, frmGSCControllersCols.SettingLowerCOL, "0")
                            End Select
                        Case 2
                        Case 14
                            Select Case VarIndex
                                Case 0
                                    .set_TextMatrix(Row, frmGSCControllersCols.SettingLowerCOL, "0")
                                Case 1
                                    .set_TextMatrix(Row, frmGSCControllersCols.SettingLowerCOL, "0")
                                Case 2
                                    .set_TextMatrix(Row, frmGSCControllersCols.SettingLowerCOL, "0")
                            End Select
                        Case 16
                            Select Case VarIndex
                                Case 0
                                    .set_TextMatrix(Row, frmGSCControllersCols.SettingLowerCOL, "0")
                                Case 1
                                    .set_TextMatrix(Row, frmGSCControllersCols.SettingLowerCOL, "0")
                                Case 2, 3
                                    .set_TextMatrix(Row, frmGSCControllersCols.SettingLowerCOL, "0")
                                Case 5
                                    .set_TextMatrix(Row, frmGSCControllersCols.SettingLowerCOL, "0")
                            End Select
                        ' Type 27 index 0 and type 8 index 3 are the only junction cases that also
                        ' set an upper bound, giving 0 to 100. Type 8 index 1 is left blank.
                        Case 27
                            Select Case VarIndex
                                Case 0
                                    .set_TextMatrix(Row, frmGSCControllersCols.SettingLowerCOL, "0")
                                    .set_TextMatrix(Row, frmGSCControllersCols.SettingUpperCOL, "100")
                            End Select
                        Case 8
                            Select Case VarIndex
                                Case 0
                                    .set_TextMatrix(Row, frmGSCControllersCols.SettingLowerCOL, "0")
                                Case 1
                                Case 2
                                    .set_TextMatrix(Row, frmGSCControllersCols.SettingLowerCOL, "0")
                                Case 3
                                    .set_TextMatrix(Row, frmGSCControllersCols.SettingLowerCOL, "0")
                                    .set_TextMatrix(Row, frmGSCControllersCols.SettingUpperCOL, "100")
                            End Select
                        Case 13
                            Select Case VarIndex
                                Case 0
                                    .set_TextMatrix(Row, frmGSCControllersCols.SettingLowerCOL, "0")
                                Case 1
                                    .set_TextMatrix(Row, frmGSCControllersCols.SettingLowerCOL, "0")
                            End Select
                    End Select
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Reads the type text shown in the grid, not the goal object, so it reflects the row as
    ''' displayed, including any text written by LoadGSCGoals.
    ''' </summary>
    Private Function IsDifferentialGoal(ByRef Row As Integer) As Boolean
        If GRD_Goals.get_TextMatrix(Row, frmGSCGoalsCols.GoalTypeCOL) = DifferentialConstant Then
            IsDifferentialGoal = True
        Else
            IsDifferentialGoal = False
        End If
    End Function

    ''' <summary>
    ''' Changing this weighting option only refreshes the description. Nothing in the grids changes.
    ''' </summary>
    Private Sub OPT_GoalWeighting_DoNotNormalize_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_GoalWeighting_DoNotNormalize.CheckedChanged
        UpdateDescription(eventSender)
    End Sub

    ''' <summary>
    ''' While LoadFlag is set, option changes made during loading return early and no rows are
    ''' hidden. The All options pass False and the Selected options pass True to
    ''' HideGridUncheckedRows, each with 1 as the second argument.
    ''' </summary>
    Private Sub OPT_DisplayVariables_All_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_DisplayVariables_All.CheckedChanged
        If LoadFlag Then Exit Sub
        HideGridUncheckedRows(GRD_Variables, 1, False)
    End Sub

    Private Sub OPT_DisplayVariables_Selected_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_DisplayVariables_Selected.CheckedChanged
        If LoadFlag Then Exit Sub
        HideGridUncheckedRows(GRD_Variables, 1, True)
    End Sub

    ''' <summary>
    ''' Same pattern for the goals grid: All passes False, Selected passes True, and the handler is
    ''' skipped while LoadFlag is set.
    ''' </summary>
    Private Sub OPT_DisplayGoals_All_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_DisplayGoals_All.CheckedChanged
        If LoadFlag Then Exit Sub
        HideGridUncheckedRows(GRD_Goals, 1, False)
    End Sub

    Private Sub OPT_DisplayGoals_Selected_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_DisplayGoals_Selected.CheckedChanged
        If LoadFlag Then Exit Sub
        HideGridUncheckedRows(GRD_Goals, 1, True)
    End Sub
End Class
