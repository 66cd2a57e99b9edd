' Fills the output form's GSC variables grid with one row per applied variable. Each row is built
' as a tab-separated string of variable index, object type, object, parameter, value and units,
' then clipped across the row's cells. In transient runs the value is read from the current
' scenario's transient output file at the given time step; otherwise it comes from the variable's
' own user-unit value. A call with SetupOutput true also builds the tab page that holds the grid
' and writes the column headers. Later refresh calls turn redraw off until all rows are rewritten.
Option Compare Text

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic

Partial Module SolveMod

#Region "Variables"

#End Region


#Region "Display GSC Variables in a GRID"
    '********************************************************************************************
    '*  DispGenGSCVariables() display the GSC variables.  Following transient                          *
    '********************************************************************************************
    Friend Sub DispGenGSCVariables(
        Optional ByRef SetupOutput As Boolean = True,
        Optional ByRef TimeStep As Integer = -1)
        ' Nothing is displayed unless GSC access is in use mode.
        If FORMMDI.gscAccess <> gscAccessEnum.gscAccessUse Then
            Exit Sub

        End If

        Dim TransFileIndex As Integer
        Dim Transient As Boolean
        ' A non-negative TimeStep marks a transient display. The transient file index comes from
        ' the output scenario whose index matches the current scenario; if none matches,
        ' TransFileIndex stays 0.
        If TimeStep >= 0 Then
            Transient = True
            For ScenarioCounter As Integer = 1 To MSOutputNumScenarios

                If MSOutputScenarioIndex(ScenarioCounter) = ScenarioMgr.CurrentNumber Then
                    TransFileIndex = MSOutputTransFileIndex(ScenarioCounter)
                    Exit For

                End If

            Next ScenarioCounter
        Else
            Transient = False

        End If

        'If not transient, set the time step to -1 in case it is not already
        If FORMMDI.AnalysisType = GlobalMod.analysisTypeEnum.analysisTypeSteady Then
            ' Steady analyses force TimeStep to -1, which later makes the corner header show only
            ' "Variable" with no time text.
            TimeStep = -1
        Else
            If (TimeStep = -1 And Transient) Then
                TimeStep = FORMOutput.CurrentStep
            End If
        End If


        ' One header row plus one row per applied variable; for example, 3 applied variables give
        ' 4 rows, with data in rows 1 to 3.
        Dim NumRows As Integer = GSCManager.NumAppliedVariables(False) + 1
        Dim NumCols As Integer = 6

        ' Used 1-based, so index 0 is unused. It is allocated only when at least one variable is
        ' applied.
        Dim GSCVariableLabels() As String

        With FORMOutput.GRD_GSCVariables

            '*** set up grid do this once. ****
            If SetupOutput Then
                ' On setup the grid is hidden while it is built. On refresh, redraw is turned off
                ' to avoid repainting during the rewrite and is turned back on at the end.
                .Redraw = 1
                .Visible = False
            Else
                .Redraw = 0
            End If


            .Rows = NumRows
            ' With no applied variables only the header row remains, so the grid is shrunk and
            ' disabled. The method exits before the labels array, which was never allocated, is
            ' read. Redraw is restored here because the final restore is skipped.
            If NumRows = 1 Then
                '*** just expand the dimensions to that only the column header is displayed. ***
                .Height = 15

                .Enabled = False
                If Not SetupOutput Then .Redraw = 1
                Exit Sub
            Else

                If GSCManager.NumAppliedVariables(False) > 0 Then
                    ReDim GSCVariableLabels(GSCManager.NumAppliedVariables(False))
                End If
                .Cols = NumCols

                .Dock = DockStyle.Fill

                .InitRENVEVIAGrid(FORMOutput.Name, True)

                .Enabled = True

            End If
        End With

        If SetupOutput Then


            ' On setup the general output tab control is hidden, and the grid is moved onto a new
            ' tab page added to it.
            Dim GeneralTab As RENVEVIATabControl = FORMOutput.TAB_GeneralOutput


            GeneralTab.Visible = False

            'Create GSC Tab 

            Dim GSCTab As New RENVEVIATabPage

            With GSCTab
                .Name = "GSC_Variables"

                .Text = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "GSC Variables", "", "", "", "")
                .Tag = "GSC Variables"


                .Controls.Add(FORMOutput.GRD_GSCVariables)

                .BackColor = System.Drawing.SystemColors.Control

            End With

            GeneralTab.TabPages.Add(GSCTab)
        End If

        Dim VariableCount As Integer

        If GSCManager.NumAppliedVariables(False) > 0 Then

            VariableCount = 0
            ' All variables are scanned, but VariableCount advances only for applied ones, so rows
            ' stay dense. For example, if only variables 1 and 3 apply, rows 1 and 2 hold
            ' variables 1 and 3.
            For GSCVariableCounter As Integer = 1 To GSCManager.NumVariables
                Dim HGCVar As CgscVariable = GSCManager.VariableObj(GSCVariableCounter)


                With HGCVar
                    If .Apply Then
                        VariableCount = VariableCount + 1
                        ' The first field is the variable's own index, not the row number.
                        GSCVariableLabels(VariableCount) = CommonStrings.ToSTR(GSCVariableCounter)

                        ' Object types above the pipe value are labelled as junctions through
                        ' JctObj; all others are labelled as pipes through PipeObj.
                        If .ObjectType > TransObjTypeEnum.TransObjTypePIPE Then
                            'This is a junction object
                            GSCVariableLabels(VariableCount) = GSCVariableLabels(VariableCount) _
                                & vbTab & LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE, COMPDATA.JunctionTypeText(.ObjectType), "", "", "", "") _
                                & vbTab & JctObj(.ObjectIndex).NumberAndName(True, DisplayUnitFlags.DisplaySI + DisplayUnitFlags.DisplayEnglish, True)
                        Else
                            'This is pipe object
                            GSCVariableLabels(VariableCount) = GSCVariableLabels(VariableCount) _
                                & vbTab & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe", "", "", "", "") _
                                & vbTab & PipeObj(.ObjectIndex).NumberAndName(True, DisplayUnitFlags.DisplaySI + DisplayUnitFlags.DisplayEnglish, True)
                        End If


                        Dim GSCVariableData As Double

                        GSCVariableLabels(VariableCount) = GSCVariableLabels(VariableCount) & vbTab & LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, Optimization.GetGSCVarText(.ObjectType, .ParameterType), "", "", "", "")


                        ' Transient values are read for this variable at TimeStep in the
                        ' variable's user units.
                        If Transient Then

                            'THE FOLLOWING LINE PROBABLY IS SLOWING DOWN GENERAL OUTPUT WHEN GSC VARIABLES ARE DISPLAYED
                            GSCVariableData = MSOutputTransFile(TransFileIndex).GetSingleValue(TransObjTypeEnum.TransObjTypeVariable, GSCVariableCounter, 1, 0.0!, TimeStep, CStr(.VariableUserUnits), False, 0L)
                        Else
                            GSCVariableData = .VariableValueUser
                        End If


                        GSCVariableLabels(VariableCount) = GSCVariableLabels(VariableCount) & vbTab & FormattedNumber(GSCVariableData, GSCVariableData, GSCVariableData, -1)

                        Dim sUnits As String = CStr(.VariableUserUnits)

                        GSCVariableLabels(VariableCount) = GSCVariableLabels(VariableCount) & vbTab
                        ' If the units string is not recognised, a special output text is written
                        ' in place of units.
                        If UnitsExist(sUnits) Then
                            GSCVariableLabels(VariableCount) = GSCVariableLabels(VariableCount) & sUnits
                        Else
                            GSCVariableLabels(VariableCount) = GSCVariableLabels(VariableCount) & GetSpecialOutputText(GetSpecialOutputFlags(DisplayUnitTypeEnum.DisplaySI, False))
                        End If

                        ' RowData maps each row back to its variable index, because row numbers
                        ' skip variables that are not applied.
                        FORMOutput.GRD_GSCVariables.RowData(VariableCount) = GSCVariableCounter
                    End If  'DISPLAY THIS VARIABLE

                End With

            Next GSCVariableCounter


        End If  'NumAppliedVariables

        Err.Clear()
        With FORMOutput.GRD_GSCVariables


            ' Setting Row/RowSel and Col/ColSel to span columns 0 through 5 lets Clip split the
            ' tab-separated label across the row's six cells.
            For RowCounter As Integer = 1 To NumRows - 1
                .InitCellDataStructForRow(RowCounter)

                .Row = RowCounter
                .RowSel = RowCounter

                .Col = 0 'Column ("Labels
                .ColSel = NumCols - 1
                .Clip = GSCVariableLabels(RowCounter)
            Next RowCounter


            '*********************************************************************************************************
            '*   Add column headers
            '*********************************************************************************************************
            If SetupOutput Then

                ' Headers are written only on setup. The column 0 header is set later on every
                ' call, because it depends on the time step.
                Dim LCol As Integer   'The grid column index
                Dim LRow As Integer  'The grid row index
                LCol = 0
                LRow = 0


                'LW09-0178.  Properly center the headers for GSC variables.
                SetGridColAlignment(FORMOutput.GRD_GSCVariables, TextAlignEnum.CenterBottom, LCol, 1, TextAlignEnum.CenterCenter)
                LCol = 1
                .TextMatrix(LRow, LCol) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Object", "", "", "", "") & vbCrLf & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Type", "", "", "", "")
                SetGridColAlignment(FORMOutput.GRD_GSCVariables, TextAlignEnum.LeftBottom, LCol, 1, TextAlignEnum.CenterTop)
                LCol = 2
                .TextMatrix(LRow, LCol) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Object", "", "", "", "")
                SetGridColAlignment(FORMOutput.GRD_GSCVariables, TextAlignEnum.LeftBottom, LCol, 1, TextAlignEnum.CenterTop)
                LCol = 3
                .TextMatrix(LRow, LCol) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Parameter", "", "", "", "")

                SetGridColAlignment(FORMOutput.GRD_GSCVariables, TextAlignEnum.LeftBottom, LCol, 1, TextAlignEnum.CenterTop)

                LCol = 4
                .TextMatrix(LRow, LCol) = "Value"

                SetGridColAlignment(FORMOutput.GRD_GSCVariables, TextAlignEnum.RightBottom, LCol, 1, TextAlignEnum.CenterTop)
                LCol = 5
                .TextMatrix(LRow, LCol) = "Units"

                SetGridColAlignment(FORMOutput.GRD_GSCVariables, TextAlignEnum.LeftBottom, LCol, 1, TextAlignEnum.CenterTop)

                'LW09-0262. Autosize the columns


            End If

            ' Columns are autosized after the cell text is in place, so widths fit the current
            ' values.
            For LCol As Integer = 1 To .Cols - 1
                .AutoSizeCols()


            Next LCol
            .Row = 0
            .Col = 0


            ' The corner cell shows "Variable". For a time step it shows the time text above it,
            ' so its content changes between calls.
            If TimeStep < 0 Then
                .Text = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Variable", "", "", "", "")

            Else
                Dim s As String

                s = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Time", "", "", "", "") & ":"

                s = s & vbNewLine & FORMOutput.CurrentTimeText(TimeStep, False) & vbNewLine & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Variable", "", "", "", "")
                .Text = s
            End If

            For LRow As Integer = 1 To NumRows - 1
                .Row = LRow
            Next LRow

            ' Column 0 is sized after the corner text is written, since a multi-line time header
            ' can change its width.
            .AutoSizeCol(0)
            ' Setting Row and Col to -1 clears the current cell. TopRow and LeftCol scroll the
            ' grid back to its first data row and column.
            .Row = -1
            .Col = -1
            .TopRow = 1
            .LeftCol = 1

        End With

        ' Only refresh calls turned redraw off. Setup calls left redraw on, with the grid hidden
        ' instead.
        If Not SetupOutput Then FORMOutput.GRD_GSCVariables.Redraw = 1

    End Sub

#End Region

End Module
