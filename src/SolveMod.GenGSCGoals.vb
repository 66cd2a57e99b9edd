' Fills the output form's GSC goals grid with one row per applied goal. Each row holds the goal
' number, goal type, object type, the one or two objects and their locations, parameter, user goal
' value, actual value, units and, for group max/min goals, the object that supplied the value.
' Each row is built as a 12-field tab-delimited string and pasted into the grid through Clip.
' Columns that no goal needs are then dropped, and header text is written to match the columns
' that remain. Actual values come from the current scenario's transient output file at a time
' step, or else from each goal's stored actual value. On first setup the grid is moved onto a new
' tab page; later calls refresh it in place with redraw suspended until the end.
Option Compare Text
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraEditors.Repository 'Necessary to pick up repository items in main form
Imports C1.Win.C1FlexGrid
Partial Module SolveMod

	''' <summary>
	''' SetupOutput True is the first-time path: the grid is hidden while it is built and is moved
	''' onto a new "GSC_Goals" tab page. SetupOutput False refreshes the existing grid with redraw
	''' turned off, then turns redraw back on at the end. TimeStep -1 shows final values with a
	''' plain title, while TimeStep 0 or more reads actual values for that step from the transient
	''' file and puts the step's time in the title cell.
	''' </summary>
	Private Sub DispGenGSCGoals(Optional ByRef SetupOutput As Boolean = True, Optional ByRef TimeStep As Integer = -1)

		Dim GeneralTab As CodeBase.RENVEVIATabControl
		Dim GSCTab As CodeBase.RENVEVIATabPage
		Dim i, k As Integer
		Dim UseAut, IsDiff As Boolean
		Dim GoalsArray() As String
		Dim TitleStr As String
		Dim Col, ColCount, RowCount As Integer
        Dim Row As Integer
        Dim objGoal As CgscGoal
        Dim value As Double
        Dim ind As Integer
        ' Nothing is built unless GSC access is at the Use level.
        If FORMMDI.gscAccess <> gscAccessEnum.gscAccessUse Then Exit Sub
        '' Check to see if transient results are available
        Dim TransFound As Boolean
        Dim TransIdx As Integer
        ' A non-negative step means transient values are wanted, so the output entry whose
        ' scenario index matches the current scenario gives the transient file index used for
        ' every goal below.
        If TimeStep >= 0 Then
            TransFound = True
            Dim ii As Integer
            For ii = 1 To MSOutputNumScenarios
                If MSOutputScenarioIndex(ii) = ScenarioMgr.CurrentNumber Then
                    TransIdx = MSOutputTransFileIndex(ii)
                    Exit For
                End If
            Next ii
        Else
            TransFound = False
        End If
        ' Steady analyses never show a time step, so TimeStep is forced to -1, which later selects
        ' the plain "Goal" title.
        If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then
            TimeStep = -1
        ElseIf TimeStep = -1 And TransFound Then
            TimeStep = FORMOutput.CurrentStep
        End If

        IsDiff = False
        UseAut = False
        ' Row 0 is the header, so 3 applied goals give 4 rows. The 12 columns are 0 goal number, 1
        ' goal type, 2 object type, 3 object 1 ID, 4 object 1 location, 5 object 2 ID, 6 object 2
        ' location, 7 parameter, 8 user goal value, 9 actual value, 10 units and 11 object used
        ' for a group goal.
        RowCount = GSCManager.NumAppliedGoals + 1
        ColCount = 12
        Dim gscGrid As RENVEVIAGrid
        gscGrid = FORMOutput.GRD_GSCGoals
        ' Redraw is left direct during setup because the grid is hidden anyway. On a refresh,
        ' redraw is turned off so the visible grid does not repaint for every cell, and it is
        ' turned back on at the end.
        If SetupOutput Then
            gscGrid.Redraw = C1.Win.C1FlexGrid.Classic.RedrawSettings.flexRDDirect
            gscGrid.Visible = False
        Else
            gscGrid.Redraw = C1.Win.C1FlexGrid.Classic.RedrawSettings.flexRDNone
        End If

        gscGrid.Rows = RowCount
        ' With no applied goals only the header row remains, so the grid is collapsed and
        ' disabled. Redraw has to be restored here, because the restore at the end of the method
        ' sits inside the Else branch.
        If RowCount = 1 Then
            gscGrid.Height = 15
            gscGrid.Enabled = False
            If Not SetupOutput Then
                gscGrid.Redraw = C1.Win.C1FlexGrid.Classic.RedrawSettings.flexRDDirect
            End If
        Else
            ' Elements 1 to NumAppliedGoals line up with grid rows 1 onward, and element 0 is
            ' unused.
            If GSCManager.NumAppliedGoals > 0 Then
                ReDim GoalsArray(GSCManager.NumAppliedGoals)
            End If
            gscGrid.Cols = ColCount
            gscGrid.Dock = DockStyle.Fill
            gscGrid.InitRENVEVIAGrid(FORMOutput.Name)
            gscGrid.Enabled = True
            ' Only the local reference is released; all later access goes through
            ' FORMOutput.GRD_GSCGoals or grdGoals.
            gscGrid = Nothing
            ' Setup hides the general output tab control while a new tab page is created, the
            ' goals grid is moved onto it, and the page is added to the control.
            If SetupOutput Then
                GeneralTab = FORMOutput.TAB_GeneralOutput
                GeneralTab.Visible = False
                GSCTab = New CodeBase.RENVEVIATabPage
                With GSCTab
                    .Name = "GSC_Goals"
                    .Text = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "GSC Goals")
                    .Tag = "GSC Goals"
                    .Controls.Add(FORMOutput.GRD_GSCGoals)
                    .BackColor = SystemColors.Control
                End With
                GeneralTab.TabPages.Add(GSCTab)
                GeneralTab = Nothing

            End If

            ' All goals are scanned, but k only advances for applied ones, so grid rows are packed
            ' with no gaps for goals that are not applied.
            If GSCManager.NumAppliedGoals > 0 Then
                k = 0    ''# of goals applied
                For i = 1 To GSCManager.NumGoals    ''Loop through goals
                    objGoal = GSCManager.GoalObj(i)
                    If objGoal.Apply Then   ''# Only list applied goals
                        k = k + 1   'row count
                        GoalsArray(k) = ToSTR(i)    ''#
                        ' Column 1 is the goal type, and Differential takes precedence. Otherwise
                        ' a non-negative ObjectType is a point goal on a single object, and a
                        ' negative one is a group goal.
                        If objGoal.Differential Then
                            IsDiff = True
                            GoalsArray(k) = GoalsArray(k) + vbTab + LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "Differential")
                        Else
                            If objGoal.ObjectType >= 0 Then  ''node
                                GoalsArray(k) = GoalsArray(k) + vbTab + LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "Point")
                            Else  ''group - max/min or sum
                                GoalsArray(k) = GoalsArray(k) + vbTab + LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "Group")
                            End If
                        End If
                        ' Columns 2 to 6 depend on the object type. For both group kinds, column 3
                        ' holds Object1Tag and columns 4 to 6 get the placeholder text, because
                        ' there is no single location or second object. Only max/min groups set
                        ' UseAut, which keeps the "object used" column.
                        Select Case objGoal.ObjectType
                            Case JunctionType.GSCGoalGroupMaxMin         ''-2
                                UseAut = True
                                GoalsArray(k) = GoalsArray(k) + vbTab + LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "Group Max/Min")
                                GoalsArray(k) = GoalsArray(k) + vbTab + objGoal.Object1Tag   ''max/min location
                                GoalsArray(k) = GoalsArray(k) + vbTab + GetSpecialOutputText(GetSpecialOutputFlags(3))
                                GoalsArray(k) = GoalsArray(k) + vbTab + GetSpecialOutputText(GetSpecialOutputFlags(3))
                                GoalsArray(k) = GoalsArray(k) + vbTab + GetSpecialOutputText(GetSpecialOutputFlags(3))
                            Case JunctionType.GSCGoalGroupSum             '-1
                                GoalsArray(k) = GoalsArray(k) + vbTab + LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "Group Sum")
                                GoalsArray(k) = GoalsArray(k) + vbTab + objGoal.Object1Tag   'group
                                GoalsArray(k) = GoalsArray(k) + vbTab + GetSpecialOutputText(GetSpecialOutputFlags(3))
                                GoalsArray(k) = GoalsArray(k) + vbTab + GetSpecialOutputText(GetSpecialOutputFlags(3))
                                GoalsArray(k) = GoalsArray(k) + vbTab + GetSpecialOutputText(GetSpecialOutputFlags(3))
                            ' If the tag matches no pipe (index 0 or less), the ID cell is left
                            ' blank, but the tab is still written so the later fields keep their
                            ' columns.
                            Case JunctionType.JctTypePipe                 ''pipe
                                GoalsArray(k) = GoalsArray(k) + vbTab + LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe")
                                GoalsArray(k) = GoalsArray(k) + vbTab   'location
                                ind = PipeIndexFromTag(CInt(objGoal.Object1Tag))
                                If ind > 0 Then
                                    GoalsArray(k) = GoalsArray(k) + PipeObj(ind).NumberAndName()
                                End If
                                Select Case objGoal.Object1Location
                                    Case LocEnum.LocationMed
                                        GoalsArray(k) = GoalsArray(k) + vbTab + GetSpecialOutputText(GetSpecialOutputFlags(3))
                                    Case LocEnum.LocationInlet
                                        GoalsArray(k) = GoalsArray(k) + vbTab + LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Inlet")
                                    Case LocEnum.LocationOutlet
                                        GoalsArray(k) = GoalsArray(k) + vbTab + LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Outlet")
                                End Select
                                ' Columns 5 and 6 are placeholders unless the goal is
                                ' differential. In that case they hold the second pipe and its
                                ' location, resolved the same way as the first.
                                If objGoal.Differential = False Then
                                    GoalsArray(k) = GoalsArray(k) + vbTab + GetSpecialOutputText(GetSpecialOutputFlags(3))
                                    GoalsArray(k) = GoalsArray(k) + vbTab + GetSpecialOutputText(GetSpecialOutputFlags(3))
                                Else    'differnetial so 2nd objgoal is valid
                                    GoalsArray(k) = GoalsArray(k) + vbTab
                                    ind = PipeIndexFromTag(CInt(objGoal.Object2Tag))
                                    If ind > 0 Then
                                        GoalsArray(k) = GoalsArray(k) + PipeObj(ind).NumberAndName()
                                    End If
                                    Select Case objGoal.Object2Location
                                        Case LocEnum.LocationMed
                                            GoalsArray(k) = GoalsArray(k) + vbTab + GetSpecialOutputText(GetSpecialOutputFlags(3))
                                        Case LocEnum.LocationInlet
                                            GoalsArray(k) = GoalsArray(k) + vbTab + LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Inlet")
                                        Case LocEnum.LocationOutlet
                                            GoalsArray(k) = GoalsArray(k) + vbTab + LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Outlet")
                                    End Select
                                End If
                            ' Select Case takes the first case that matches, so a pipe goal is
                            ' always handled by the pipe branch above. Any other positive
                            ' ObjectType is a junction, and its type name is translated for column
                            ' 2.
                            Case Is > 0
                                GoalsArray(k) = GoalsArray(k) + vbTab + LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE, JunctionTypeText(objGoal.ObjectType))
                                GoalsArray(k) = GoalsArray(k) + vbTab   'location
                                ' Junction IDs come from Object1Tag through the junction tag
                                ' lookup. As with pipes, a failed lookup leaves the cell blank but
                                ' keeps the tab.
                                ind = JctIndexFromTag(CInt(objGoal.Object1Tag))
                                If ind > 0 Then
                                    GoalsArray(k) = GoalsArray(k) + JctObj(ind).NumberAndName()
                                End If
                                Select Case objGoal.Object1Location
                                    Case LocEnum.LocationMed
                                        GoalsArray(k) = GoalsArray(k) + vbTab + GetSpecialOutputText(GetSpecialOutputFlags(3))
                                    Case LocEnum.LocationInlet
                                        GoalsArray(k) = GoalsArray(k) + vbTab + LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Inlet")
                                    Case LocEnum.LocationOutlet
                                        GoalsArray(k) = GoalsArray(k) + vbTab + LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Outlet")
                                End Select
                                ' For a differential junction goal, columns 5 and 6 hold the
                                ' second junction and its location; otherwise they are
                                ' placeholders.
                                If objGoal.Differential = False Then
                                    GoalsArray(k) = GoalsArray(k) + vbTab + GetSpecialOutputText(GetSpecialOutputFlags(3))
                                    GoalsArray(k) = GoalsArray(k) + vbTab + GetSpecialOutputText(GetSpecialOutputFlags(3))
                                Else    'differnetial so 2nd objgoal is valid
                                    GoalsArray(k) = GoalsArray(k) + vbTab
                                    ind = JctIndexFromTag(CInt(objGoal.Object2Tag))
                                    If ind > 0 Then
                                        GoalsArray(k) = GoalsArray(k) + JctObj(ind).NumberAndName()
                                    End If
                                    Select Case objGoal.Object2Location
                                        Case LocEnum.LocationMed
                                            GoalsArray(k) = GoalsArray(k) + vbTab + GetSpecialOutputText(GetSpecialOutputFlags(3))
                                        Case LocEnum.LocationInlet
                                            GoalsArray(k) = GoalsArray(k) + vbTab + LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Inlet")
                                        Case LocEnum.LocationOutlet
                                            GoalsArray(k) = GoalsArray(k) + vbTab + LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Outlet")
                                    End Select

                                End If

                        End Select
                        ' Column 7 is the parameter text. A group max/min goal's own ObjectType is
                        ' negative, so the junction type of its members (GroupMaxMinJctType) is
                        ' used to look up the parameter name.
                        If objGoal.ObjectType = JunctionType.GSCGoalGroupMaxMin Then ''AUT name
                            GoalsArray(k) = GoalsArray(k) + vbTab + LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, GetGSCGoalText(objGoal.GroupMaxMinJctType, objGoal.ParameterType))
                        Else
                            GoalsArray(k) = GoalsArray(k) + vbTab + LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, GetGSCGoalText(objGoal.ObjectType, objGoal.ParameterType))
                        End If  ' object type/parameter type for everythis but group maxmin goals
                        ' Column 8 is the target, and column 9 is the actual value.
                        GoalsArray(k) = GoalsArray(k) + vbTab + ToSTR(objGoal.GoalValue)
                        ' The transient value is read for goal i at TimeStep, in the goal's own
                        ' units, so it is comparable with the user goal value. Without transient
                        ' data the stored GoalActualUser is shown.
                        If TransFound Then
                            value = MSOutputTransFile(TransIdx).GetSingleValue(TransObjTypeEnum.TransObjTypeGoal, i, 1, 0, TimeStep, objGoal.GoalValueUnits, False)
                        Else
                            value = objGoal.GoalActualUser
                        End If
                        GoalsArray(k) = GoalsArray(k) + vbTab + FormattedNumber(value, value, value)
                        GoalsArray(k) = GoalsArray(k) + vbTab + objGoal.GoalValueUnits
                        ' Column 11 names the pipe or junction at MaxMinObjIndex, meaning the
                        ' object a group max/min goal used. Every other goal gets the placeholder,
                        ' because the column is only kept when such goals exist.
                        If objGoal.ObjectType = JunctionType.GSCGoalGroupMaxMin Then
                            If objGoal.GroupMaxMinJctType = JunctionType.JctTypePipe Then
                                GoalsArray(k) = GoalsArray(k) + vbTab + PipeObj(objGoal.MaxMinObjIndex).NumberAndName()
                            Else
                                GoalsArray(k) = GoalsArray(k) + vbTab + JctObj(objGoal.MaxMinObjIndex).NumberAndName()
                            End If
                        Else
                            GoalsArray(k) = GoalsArray(k) + vbTab + GetSpecialOutputText(GetSpecialOutputFlags(3))  ''none #
                        End If

                        ' Rows skip goals that are not applied, so RowData maps each row back to
                        ' its goal number. For example, if only goals 1 and 3 are applied, rows 1
                        ' and 2 carry 1 and 3.
                        FORMOutput.GRD_GSCGoals.RowData(k) = i   'keep for future changes
                    End If
                    objGoal = Nothing
                Next i
            End If
            Err.Clear()
            Dim grdGoals As RENVEVIAGrid
            grdGoals = FORMOutput.GRD_GSCGoals
            ' Selecting columns 0 to 11 of the row and assigning Clip splits the tab-delimited
            ' string across consecutive cells, one field per column.
            For Row = 1 To RowCount - 1
                grdGoals.Row = Row
                grdGoals.RowSel = Row
                grdGoals.Col = 0
                grdGoals.ColSel = ColCount - 1
                grdGoals.Clip = GoalsArray(Row)
            Next
            ' When both differential and group max/min goals exist, all 12 columns stay. Otherwise
            ' every column is marked 1, unneeded ones are marked 0, and RemoveUnusedColumns is
            ' given the grid. With neither kind of goal, 12 - 2 - 1 leaves 9 columns.
            If Not (UseAut And IsDiff) Then
                With FORMOutput.GRD_GSCGoals
                    For Col = 0 To ColCount - 1
                        .ColData(Col) = 1
                    Next
                End With
                If Not IsDiff Then
                    ''Remove Object #2 ID and Location
                    grdGoals.ColData(5) = 0
                    grdGoals.ColData(6) = 0
                    ColCount = ColCount - 2
                End If
                If Not UseAut Then
                    ''Remove Object Used
                    grdGoals.ColData(11) = 0
                    ColCount = ColCount - 1
                End If
                With FORMOutput
                    CommonControls.RemoveUnusedColumns(.GRD_GSCGoals)
                End With
            End If
            ' Header text is written after the column removal, so Col follows the remaining
            ' layout. Without differential goals the parameter header lands in column 5; with them
            ' it lands in column 7.
            Col = 0 ''GSC ID/Title
            Row = 0 ''Just for title row
            With FORMOutput
                ' Column 0 holds the goal number; its header text is written near the end, once
                ' the title is known.
                CommonControls.SetGridColAlignment(.GRD_GSCGoals, TextAlignEnum.CenterBottom, Col, 1, TextAlignEnum.CenterCenter)
            End With
            Col = 1
            grdGoals.TextMatrix(Row, Col) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Goal") & vbCrLf & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Type")
            ''Goal index and type
            With FORMOutput
                CommonControls.SetGridColAlignment(.GRD_GSCGoals, TextAlignEnum.LeftBottom, Col, 1, TextAlignEnum.CenterTop)
            End With
            Col = 2
            grdGoals.TextMatrix(Row, Col) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Object") & vbCrLf & LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "Type")
            With FORMOutput
                CommonControls.SetGridColAlignment(.GRD_GSCGoals, TextAlignEnum.LeftBottom, Col, 1, TextAlignEnum.CenterTop)
            End With
            ' A non-differential layout has a single object, so columns 3 and 4 get plain ID and
            ' location headers. A differential layout labels columns 3 to 6 as objects #1 and #2.
            If Not IsDiff Then
                Col = 3
                grdGoals.TextMatrix(Row, Col) = LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "Object ID")
                With FORMOutput
                    CommonControls.SetGridColAlignment(.GRD_GSCGoals, TextAlignEnum.LeftBottom, Col, 1, TextAlignEnum.CenterTop)
                End With
                Col = 4
                grdGoals.TextMatrix(Row, Col) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Object") & vbCrLf & LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "Location")
                With FORMOutput
                    CommonControls.SetGridColAlignment(.GRD_GSCGoals, TextAlignEnum.LeftBottom, Col, 1, TextAlignEnum.CenterTop)
                End With
            Else
                Col = 3
                grdGoals.TextMatrix(Row, Col) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Object") & vbCrLf & LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "#1 ID")
                With FORMOutput
                    CommonControls.SetGridColAlignment(.GRD_GSCGoals, TextAlignEnum.LeftBottom, Col, 1, TextAlignEnum.CenterTop)
                End With
                Col = 4
                grdGoals.TextMatrix(Row, Col) = LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "Object #1") & vbCrLf & LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "Location")
                With FORMOutput
                    CommonControls.SetGridColAlignment(.GRD_GSCGoals, TextAlignEnum.LeftBottom, Col, 1, TextAlignEnum.CenterTop)
                End With
                Col = 5
                grdGoals.TextMatrix(Row, Col) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Object") & vbCrLf & LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "#2 ID")
                With FORMOutput
                    CommonControls.SetGridColAlignment(.GRD_GSCGoals, TextAlignEnum.LeftBottom, Col, 1, TextAlignEnum.CenterTop)
                End With
                Col = 6
                grdGoals.TextMatrix(Row, Col) = LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "Object #2") & vbCrLf & LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "Location")
                With FORMOutput
                    CommonControls.SetGridColAlignment(.GRD_GSCGoals, TextAlignEnum.LeftBottom, Col, 1, TextAlignEnum.CenterTop)
                End With
            End If
            ' Col now points at the last object column, 4 or 6, so each increment moves to the
            ' next surviving column in the order parameter, user goal, actual goal, units.
            Col = Col + 1
            grdGoals.TextMatrix(Row, Col) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Parameter") ''Object's parameter
            With FORMOutput
                CommonControls.SetGridColAlignment(.GRD_GSCGoals, TextAlignEnum.LeftBottom, Col, 1, TextAlignEnum.CenterTop)
            End With
            Col = Col + 1
            grdGoals.TextMatrix(Row, Col) = LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "User Goal") & vbCrLf & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Value")
            With FORMOutput
                CommonControls.SetGridColAlignment(.GRD_GSCGoals, TextAlignEnum.RightBottom, Col, 1, TextAlignEnum.CenterTop)
            End With
            Col = Col + 1
            grdGoals.TextMatrix(Row, Col) = LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "Actual Goal") & vbCrLf & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Value")
            With FORMOutput
                CommonControls.SetGridColAlignment(.GRD_GSCGoals, TextAlignEnum.RightBottom, Col, 1, TextAlignEnum.CenterTop)
            End With
            Col = Col + 1
            grdGoals.TextMatrix(Row, Col) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Units")
            With FORMOutput
                CommonControls.SetGridColAlignment(.GRD_GSCGoals, TextAlignEnum.LeftBottom, Col, 1, TextAlignEnum.CenterTop)
            End With
            ' The "object used" header is added only when the column survived removal, which
            ' happens exactly when UseAut is set.
            If UseAut Then
                Col = Col + 1
                grdGoals.TextMatrix(Row, Col) = LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "Object Used") & vbCrLf & LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "for Group Goal")
                With FORMOutput
                    CommonControls.SetGridColAlignment(.GRD_GSCGoals, TextAlignEnum.LeftBottom, Col, 1, TextAlignEnum.CenterTop)
                End With
            End If    ''Only show object used if there are Group MaxMin goals
            ' AutoSizeCols sizes the grid's columns to their content now that every header and
            ' cell is filled.
            For Col = 1 To grdGoals.Cols - 1
                grdGoals.AutoSizeCols()
            Next
            grdGoals.Row = 0
            grdGoals.Col = 0
            ' The title cell at row 0, column 0 is "Goal" for final values. For a transient step
            ' it is a line break, the step's time text, another line break and "Goal".
            If TimeStep < 0 Then
                grdGoals.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Goal")
            Else
                TitleStr = TitleStr & vbCrLf & FORMOutput.CurrentTimeText(TimeStep)
                TitleStr = TitleStr & vbCrLf & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Goal")
                grdGoals.Text = TitleStr
            End If

            For Row = 1 To RowCount - 1
                grdGoals.Row = Row
            Next
            ' Column 0 is sized again after the title is written, because the multi-line title can
            ' be wider than the goal numbers.
            grdGoals.AutoSizeCol(0)  'fit title (gsc #, name and type)
            ' Setting the current row and column to -1 leaves no cell selected, and the grid is
            ' scrolled to its first data row and column.
            grdGoals.Row = -1
            grdGoals.Col = -1
            grdGoals.TopRow = 1 'turn off color of header
            grdGoals.LeftCol = 1
            grdGoals = Nothing
            ' This ends the refresh path by restoring the redraw that was turned off at the start,
            ' so the grid repaints once with all changes.
            If Not SetupOutput Then
                FORMOutput.GRD_GSCGoals.Redraw = C1.Win.C1FlexGrid.Classic.RedrawSettings.flexRDDirect
            End If
        End If
    End Sub

End Module
