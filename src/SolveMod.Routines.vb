Option Compare Text

Partial Module SolveMod

    ''' <summary>
    ''' Shows the results held in memory in the output window. A TimeStep below 0 builds the window
    ''' anew (after a run, a change of the output setup, an archive read): the general page with
    ''' the solution information, pressures, energy and warnings, the GSC pages when GSC is in use,
    ''' and the pipe tables (DispPipeResults, which adds its transient, heat transfer and sizing
    ''' tables). A TimeStep of 0 or more refreshes the tables for that step of a transient run.
    ''' ShowAllResults: a new run; the warning indicators start again from the run's own warnings.
    ''' ShowOnlyEnergyResults: the general page keeps to the solution information, energy and
    ''' warnings. ShowAllPipes: every pipe is listed (DispPipeResults lists every pipe).
    ''' </summary>
    Friend Sub ViewResults(ByVal ShowAllResults As Boolean, ByVal ShowOnlyEnergyResults As Boolean, ByVal ShowAllPipes As Boolean, ByVal TimeStep As Integer)
        Dim SetupOutput As Boolean
        Dim Page As RENVEVIATabPage

        If EXE_Mode Then On Error Resume Next

        SetupOutput = (TimeStep < 0)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        FORMMDI.displayStatus("Preparing Output")
        Application.DoEvents()

        If SetupOutput Then
            ' The tables list the current scenario's pipes and junctions in the order of their numbers.
            SortOutputByTag()
            MSOutputNumScenarios = 1
            ReDim MSOutputScenarioIndex(1), MSOutputScenarioColor(1), MSOutputTransFileIndex(1)
            MSOutputScenarioIndex(1) = ScenarioMgr.CurrentNumber
            MSPipeOutput = New CMSOutput
            MSPipeOutput.GridType = COMPDATA.objtypesEnum.objtypePipe
            ResetOutputGridInformation(MSPipeOutput)
            MSJctOutput = New CMSOutput
            MSJctOutput.GridType = COMPDATA.objtypesEnum.objtypeJct
            ResetOutputGridInformation(MSJctOutput)

            FORMOutput.ClearFormOutputCtrls(0)
            If ShowAllResults Then FORMOutput.ClearWarningLevel()
            FORMOutput.TAB_GeneralOutput.TabPages.Clear()

            Page = New RENVEVIATabPage
            With Page
                .Name = "General_Output"
                .Text = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "General")
                .Tag = "General"
                .Controls.Add(FORMOutput.LST_GeneralOutput)
                .BackColor = System.Drawing.SystemColors.Control
            End With
            FORMOutput.LST_GeneralOutput.Dock = DockStyle.Fill
            FORMOutput.TAB_GeneralOutput.TabPages.Add(Page)

            With FORMOutput.TAB_Warnings
                If String.IsNullOrEmpty(.Text) Then .Text = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Warnings")
                If Not .Controls.Contains(FORMOutput.LST_GeneralWarnings) Then .Controls.Add(FORMOutput.LST_GeneralWarnings)
            End With
            FORMOutput.LST_GeneralWarnings.Dock = DockStyle.Fill
            FORMOutput.TAB_GeneralOutput.TabPages.Add(FORMOutput.TAB_Warnings)

            FORMMDI.displayStatus("Preparing Output -- General Results")
            DispGenSolution()
            If Not ShowOnlyEnergyResults Then DispGenPress()
            DispGenEnergy()
            DispGenEnergyBal()
            DispStoredWarnings()
        End If

        If FORMMDI.gscAccess = gscAccessEnum.gscAccessUse Then
            DispGenGSCVariables(SetupOutput, TimeStep)
            DispGenGSCGoals(SetupOutput, TimeStep)
        End If

        DispPipeResults(SetupOutput, TimeStep)
        If SetupOutput Then DispJctResults()

        With FORMOutput
            If .TAB_JunctionOutput.TabPages.Count > 0 Then
                .P3.Visible = True
                .TAB_JunctionOutput.Visible = True
            End If
            .P1.Visible = True
            .TAB_GeneralOutput.Visible = True
            .LST_GeneralOutput.Visible = True
            .LST_GeneralWarnings.Visible = True
            If .TAB_PipeOutput.TabPages.Count > 0 Then
                .P2.Visible = True
                .TAB_PipeOutput.Visible = True
                .GRD_PipeOutput.Visible = True
            End If
            .s1.Visible = True
            .s2.Visible = .TAB_PipeOutput.TabPages.Count > 0
            .pnlTabs.Visible = True
            .LBL_Directions.Visible = False
        End With

        FORMMDI.displayStatus("")
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' The junction table of the output window, as DispPipeResults makes the pipe table: one row per
    ''' junction shown in output (MSJctOutput, in the order of the junction numbers), one column per
    ''' junction parameter chosen (OutputData.DisplayOrderJct), in the all-junctions grid the window
    ''' set up (GRDLST_JunctionOutput(0)) on the first junction page (tag 0, which SetJctGridToTab
    ''' shows and the design alerts colour).
    ''' </summary>
    Private Sub DispJctResults()
        Dim Grid As OutputForm.JunctionOutputGrid
        Dim Page As RENVEVIATabPage
        Dim NumRows As Integer = MSJctOutput.NumItems
        Dim Col As Integer
        Dim Row As Integer
        Dim ParamID As Integer
        Dim Units As String
        Dim Values() As Double
        Dim Texts() As String
        Dim RowLine() As String
        Dim MaxAbsValue As Double
        Dim MinAbsValue As Double

        ' The junction grids exist once the output window has loaded (as ClearFormOutputCtrls checks).
        If OutputData.NumJctParamsUsed = 0 Or NumRows = 0 Or FORMOutput.GRDLST_JunctionOutput.Count = 0 Then Exit Sub
        FORMMDI.displayStatus("Preparing Output -- Junction Results")

        ReDim RowLine(NumRows)
        For Col = 1 To OutputData.NumJctParamsUsed
            ParamID = OutputData.DisplayOrderJct(Col).ParamID
            Units = OutputData.DisplayOrderJct(Col).OutputDisplayUnits
            OutputData.DisplayOrderJct(Col).GridColumn = Col
            If JctOutputParams(ParamID).TextOnlyOutput Then
                ReDim Texts(NumRows)
                GetJctInputVars(Texts, ParamID, -1)
                For Row = 1 To NumRows
                    RowLine(Row) &= vbTab & Texts(Row)
                Next
            Else
                ReDim Values(NumRows)
                GetJctOutputVars(Values, ParamID, Units, -1)
                CommonNumbers.Find_MaxMin_AbsoluteValues_In_Array(Values, NumRows, MaxAbsValue, MinAbsValue)
                For Row = 1 To NumRows
                    ' Values at or below the special flag threshold are status codes, shown as text.
                    If Values(Row) > COMMON.GetSpecialOutputFlags(0, True) Then
                        RowLine(Row) &= vbTab & CommonNumbers.FormattedNumber(Values(Row), MaxAbsValue, MinAbsValue, OutputData.Digits)
                    Else
                        RowLine(Row) &= vbTab & COMMON.GetSpecialOutputText(Values(Row))
                    End If
                Next
            End If
        Next

        ' The output window made one grid per junction type when it was set up; slot 0 lists all.
        Grid = FORMOutput.GRDLST_JunctionOutput(0)
        With Grid
            .Visible = True
            .Tag = FORMOutput.GridTagJct
            .Dock = DockStyle.Fill
            .InitRENVEVIAGrid(FORMOutput.Name, True)
            .Rows = 1
            .Cols = OutputData.NumJctParamsUsed + 1
            For Row = 1 To NumRows
                .AddItem(GetRowTextWithSpclCondSymbol(COMPDATA.objtypesEnum.objtypeJct, Row, False, -1) & RowLine(Row))
                .RowData(Row) = MSJctOutput.CurrentScenarioObjIndex(Row)
            Next
            .InitCellDataStructForGrid()
            .TextMatrix(0, 0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Jct", "", "", "", "")
            For Col = 1 To OutputData.NumJctParamsUsed
                With OutputData.DisplayOrderJct(Col)
                    Grid.TextMatrix(0, Col) = JctOutputParams(.ParamID).HeaderText(.OutputDisplayUnits)
                End With
            Next
            .AutoSizeCols()
        End With

        Page = New RENVEVIATabPage
        With Page
            .Name = "Junction_Output_Table"
            .Text = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "All Junctions", "", "", "", "")
            .Tag = ToSTR(0)
            .Controls.Add(Grid)
            .BackColor = System.Drawing.SystemColors.Control
        End With
        FORMOutput.TAB_JunctionOutput.TabPages.Add(Page)
    End Sub

End Module
