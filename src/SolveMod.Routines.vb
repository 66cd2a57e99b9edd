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
        Dim Page As WeltaRenPage

        If EXE_Mode Then On Error Resume Next

        SetupOutput = (TimeStep < 0)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        FORMMDI.displayStatus("Preparing Output")
        Application.DoEvents()

        If SetupOutput Then
            FORMOutput.ClearFormOutputCtrls(0)
            If ShowAllResults Then FORMOutput.ClearWarningLevel()
            FORMOutput.TAB_GeneralOutput.TabPages.Clear()

            Page = New WeltaRenPage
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

        With FORMOutput
            .P1.Visible = True
            .TAB_GeneralOutput.Visible = True
            .LST_GeneralOutput.Visible = True
            .LST_GeneralWarnings.Visible = True
            If .TAB_PipeOutput.TabPages.Count > 0 Then
                .P2.Visible = True
                .TAB_PipeOutput.Visible = True
            End If
            .s1.Visible = .P1.Visible
            .s2.Visible = .P2.Visible
            .pnlTabs.Visible = True
        End With

        FORMMDI.displayStatus("")
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

End Module
