' Builds post-solve result displays on the output form. The junction-delta routine adds a tab with
' a five-column grid holding one row per user-defined delta, each showing the upstream junction
' value minus the downstream one. The pressure routine scans every pipe's end pressures, and for
' multi-segment pipes their intermediate-elevation pressures, to report the overall maximum and
' minimum static pressure in steady runs. The pulsation routine adds a summary tab and fills it
' either from API674DataLines or from OUTPUT.GeneralPFAInfo. All of them read and write the shared
' COMPDATA, FORMOutput, PipeObj and JctObj state.
Option Compare Text

Imports System.Math
Imports System.Data.OleDb
Imports C1.Win.C1FlexGrid
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraCharts

Partial Module SolveMod


    ''' <summary>
    ''' Fills the Junction Deltas grid with one row per entry of COMPDATA.JctDeltas, indexed from 1.
    ''' Each row is built as a tab-separated string and pasted across the row's five cells.
    ''' </summary>
    Private Sub DispGenJctDeltas()

        'This subroutine displays the output from all user-defined delta pressures

        If COMPDATA.NumJctDeltas = 0 Then Exit Sub
        Dim i, N As Integer
        Dim s1 As String
        Dim s2 As String
        Dim NDigits As Integer
        Dim jIndex As Integer
        Dim Pup As Single
        Dim Pdn As Single
        Dim NA As String
        ' The user's digit setting is saved here and restored at the end, so the cap below only
        ' affects this table.
        NDigits = COMPDATA.OutputData.Digits

        ' Values are shown with at most 5 significant digits, so a setting of 7 prints as 5 here
        ' but stays 7 elsewhere.
        If COMPDATA.OutputData.Digits > 5 Then COMPDATA.OutputData.Digits = 5

        NA = COMMON.GetSpecialOutputTextNA()
        Dim Page As RENVEVIATabPage
        With FORMOutput.TAB_GeneralOutput
            Page = New RENVEVIATabPage
            With Page
                .Name = "Junction_Deltas"
                .Text = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_STATUS, "Junction Deltas")
                .Tag = FORMOutput.GridTagSummary(9)
                .Controls.Add(FORMOutput.GRDLST_Summary(9))
                .BackColor = System.Drawing.SystemColors.Control
            End With
            FORMOutput.GRDLST_Summary(9).Dock = DockStyle.Fill
            .TabPages.Add(Page)
        End With
        With FORMOutput.GRDLST_Summary(9)
            .Clear()
            .Tag = "Junction Deltas"
            .Cols = 5
            ' Row 0 is the header, so delta i lands in row i.
            .Rows = COMPDATA.NumJctDeltas + 1

            .InitRENVEVIAGrid(FORMOutput.Name, True)
            .Row = 0
            .Col = 0
            .Text = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Parameter") & vbNewLine & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Type")   'Parameter - Type
            ' After each header is written, the alignment for that column is set: the value column
            ' is right-aligned, the units column left-aligned and the rest centred.
            CommonControls.SetGridColAlignment(FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridJctDelta), TextAlignEnum.CenterBottom, .Col, 1, TextAlignEnum.CenterTop)
            .Col = 1
            .Text = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "From") & vbNewLine & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Jct")  'From - Jct
            CommonControls.SetGridColAlignment(FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridJctDelta), TextAlignEnum.CenterBottom, .Col, 1, TextAlignEnum.CenterTop)
            .Col = 2
            .Text = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "To") & vbNewLine & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Jct")  'To - Jct
            CommonControls.SetGridColAlignment(FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridJctDelta), TextAlignEnum.CenterBottom, .Col, 1, TextAlignEnum.CenterTop)
            .Col = 3
            .Text = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Parameter") & vbNewLine & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Value")   'Parameter - Value
            CommonControls.SetGridColAlignment(FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridJctDelta), TextAlignEnum.RightBottom, .Col, 1, TextAlignEnum.CenterTop)
            .Col = 4
            .Text = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Parameter") & vbNewLine & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Units")  'Parameter - Units
            CommonControls.SetGridColAlignment(FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridJctDelta), TextAlignEnum.LeftBottom, .Col, 1, TextAlignEnum.CenterTop)
        End With

        N = 0
        For i = 1 To COMPDATA.NumJctDeltas
            ' The sign of UpJct and DownJct selects inlet (positive) or outlet (negative), and Abs
            ' of the same field gives the junction tag for lookup.
            Pup = GetJctDeltaValue(i, COMPDATA.JctDeltas(i).UpJct)
            Pdn = GetJctDeltaValue(i, COMPDATA.JctDeltas(i).DownJct)
            ' A numeric difference is shown only when both readings exceed the special-output flag
            ' value; otherwise the row shows the NA text in the value column. For example, Pup 120
            ' and Pdn 95 give 25.
            If Pup > COMMON.GetSpecialOutputFlags(0) And Pdn > COMMON.GetSpecialOutputFlags(0) Then
                Pup -= Pdn
                s1 = GetDeltaSymbol(COMPDATA.JctDeltas(i).DeltaType)
                jIndex = JctIndexFromTag((Abs(COMPDATA.JctDeltas(i).UpJct)))
                If COMPDATA.JctDeltas(i).UpJct > 0 Then
                    s2 = "  (" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "inlet") & ")"      'inlet
                Else
                    s2 = "  (" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "outlet") & ")"      'outlet
                End If
                ' Columns are separated by vbTab so the Clip assignment below spreads the string
                ' over the five cells: type symbol, from junction, to junction, value, units.
                s1 = s1 & vbTab & JctObj(jIndex).NumberAndName(False, 1, False) & s2
                jIndex = JctIndexFromTag((Abs(COMPDATA.JctDeltas(i).DownJct)))
                If COMPDATA.JctDeltas(i).DownJct > 0 Then
                    s2 = "  (" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "inlet") & ")"      'inlet
                Else
                    s2 = "  (" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "outlet") & ")"     'outlet
                End If
                s1 = s1 & vbTab & JctObj(jIndex).NumberAndName(False, 1, False) & s2
                s1 = s1 & vbTab & FormattedNumber(Pup, Pup, Pup, COMPDATA.OutputData.Digits)
                s1 = s1 & vbTab & COMPDATA.JctDeltas(i).JctDeltaUnits
            Else
                s1 = GetDeltaSymbol(COMPDATA.JctDeltas(i).DeltaType)
                jIndex = JctIndexFromTag((Abs(COMPDATA.JctDeltas(i).UpJct)))
                If COMPDATA.JctDeltas(i).UpJct > 0 Then
                    s2 = "  (" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "inlet") & ")"     'inlet
                Else
                    s2 = "  (" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "outlet") & ")"      'outlet
                End If
                s1 = s1 & vbTab & JctObj(jIndex).NumberAndName(False, 1, False) & s2
                jIndex = JctIndexFromTag((Abs(COMPDATA.JctDeltas(i).DownJct)))
                If COMPDATA.JctDeltas(i).DownJct > 0 Then
                    s2 = "  (" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "inlet") & ")"   'inlet
                Else
                    s2 = "  (" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "outlet") & ")"    'outlet
                End If
                s1 = s1 & vbTab & JctObj(jIndex).NumberAndName(False, 1, False) & s2
                s1 = s1 & vbTab & NA
                s1 = s1 & vbTab & COMPDATA.JctDeltas(i).JctDeltaUnits
            End If
            With FORMOutput.GRDLST_Summary(9)
                N += 1
                ' Selecting row N from column 0 to the last column before setting Clip makes the
                ' tab-separated fields fill that row's cells in order.
                .RowSel = N
                .Row = N
                .Col = 0
                .ColSel = .Cols - 1
                .Clip = s1
            End With
        Next i

        With FORMOutput.GRDLST_Summary(9)
            .AutoSizeCols()
            ' Moving the cursor to -1 clears the selection left by the row fills, and
            ' TopRow/LeftCol scroll the grid back to its start.
            .Row = -1
            .Col = -1
            .TopRow = 1
            .LeftCol = 1
        End With

        COMPDATA.OutputData.Digits = NDigits
    End Sub

    Private Sub DispGenJetPump()

    End Sub

    ''' <summary>
    ''' Tracks the running maximum in MaxPipeInletPress, with its pipe number in N and a position
    ''' code in i (1 inlet, 2 outlet, 3 intermediate). The minimum is tracked in MinPipeInletPress,
    ''' MinPipe and MinEnd. A code left at 0 means no valid reading was found, and that message is
    ''' skipped.
    ''' </summary>
    Private Sub DispGenPress()

        Dim N As Integer
        Dim i As Integer
        Dim MaxPipeInletPress As Double
        Dim MinPipe As Integer
        Dim MinEnd As Integer
        Dim MinPipeInletPress As Double
        Dim OutP As Single
        Dim InP As Single = 0
        Dim h2 As Single = 0
        Dim CurPress As Single
        Dim InterElevFlag As Boolean
        Dim Pipe As Integer
        ' Index 0 is not used, so the position codes 1 to 3 index the labels directly.
        Dim Ends(3) As String
        Dim s1 As String

        GlobalMod.FORMOutput.LST_GeneralOutput.Items.Add("")

        Ends(1) = " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Inlet")  'Inlet
        Ends(2) = " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Outlet")   'Outlet
        Ends(3) = " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Intermediate Elevation")     'Intermediate Elevation

        ' The ±1e30 starting values ensure the first valid reading replaces both extremes.
        MinPipeInletPress = 1.0E+30
        MaxPipeInletPress = -MinPipeInletPress

        For Pipe = 1 To MaxPipeIndex

            ' Only pipes with more than one length segment have intermediate elevations. Their
            ' pressures (codes 6 and 5) become candidates for the minimum and maximum, and
            ' InterElevFlag stops stale values from a previous pipe being used.
            If PipeObj(Pipe).NumLengthSegments > 1 Then
                InterElevFlag = True
                h2 = MaxMinPipePress(Pipe, 6, False, False)
                InP = MaxMinPipePress(Pipe, 5, False, False)
            Else
                InterElevFlag = False
            End If

            OutP = MaxMinPipePress(Pipe, 1, False, False)
            ' Readings at or below the special-output flag value mean no result and are never
            ' compared.
            If OutP > GetSpecialOutputFlags(0) Then
                If OutP > MaxPipeInletPress Then
                    MaxPipeInletPress = OutP
                    N = PipeObj(Pipe).Number
                    i = 1
                End If
                If OutP < MinPipeInletPress Then
                    MinPipeInletPress = OutP
                    MinPipe = PipeObj(Pipe).Number
                    MinEnd = 1
                End If
            End If

            CurPress = MaxMinPipePress(Pipe, 2, False, False)
            If CurPress > GetSpecialOutputFlags(0) Then
                If CurPress > MaxPipeInletPress Then
                    MaxPipeInletPress = CurPress
                    N = PipeObj(Pipe).Number
                    i = 2
                End If
                If CurPress < MinPipeInletPress Then
                    MinPipeInletPress = CurPress
                    MinPipe = PipeObj(Pipe).Number
                    MinEnd = 2
                End If
            End If

            'GET THE MAX/MIN for INTERMEDIATEs
            If InterElevFlag = True Then
                ' An intermediate value is compared only when NearRealNumbers says it is not near
                ' the current extreme. When it is near, the inlet or outlet already recorded keeps
                ' the label.
                If Not NearRealNumbers(MaxPipeInletPress, InP, 0.99999) Then
                    If InP > MaxPipeInletPress Then
                        MaxPipeInletPress = InP
                        N = PipeObj(Pipe).Number
                        i = 3
                    End If
                End If
                If Not NearRealNumbers(MinPipeInletPress, h2, 0.99999) Then
                    ' Unlike the maximum candidate, the intermediate minimum must also exceed the
                    ' flag value to count.
                    If h2 < MinPipeInletPress AndAlso h2 > GetSpecialOutputFlags(0) Then
                        MinPipeInletPress = h2
                        MinPipe = PipeObj(Pipe).Number
                        MinEnd = 3
                    End If
                End If
            End If
        Next Pipe

        'Convert to preferred pressure units
        MaxPipeInletPress = ConvertPressure(MaxPipeInletPress, "", COMPDATA.ParameterData.PreferredUnits(6))
        MinPipeInletPress = ConvertPressure(MinPipeInletPress, "", COMPDATA.ParameterData.PreferredUnits(6))

        If i > 0 Then
            If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then
                ' The xxxx and yyyy placeholders are filled with the formatted value plus unit and
                ' with the pipe number plus end label. For example, pipe 12 at code 2 gives "12
                ' Outlet".
                s1 = LanguageObj.GetLangString(LangGroupEnum.langgroupOVERALL_VALUES, "Maximum Static Pressure is xxxx at Pipe yyyy", FormattedNumber(MaxPipeInletPress, Abs(MaxPipeInletPress), Abs(MaxPipeInletPress), COMPDATA.OutputData.Digits) & " " & COMPDATA.ParameterData.PreferredUnits(6).Trim, ToSTR(N) & Ends(i))
                FORMOutput.LST_GeneralOutput.Items.Add((s1))
            End If
        End If

        If MinEnd > 0 Then
            ' As with the maximum, the minimum is reported only for steady analyses.
            If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then
                s1 = LanguageObj.GetLangString(LangGroupEnum.langgroupOVERALL_VALUES, "Minimum Static Pressure is xxxx at Pipe yyyy", FormattedNumber(MinPipeInletPress, Abs(MinPipeInletPress), Abs(MinPipeInletPress), COMPDATA.OutputData.Digits) & " " & COMPDATA.ParameterData.PreferredUnits(6).Trim, ToSTR(MinPipe) & Ends(MinEnd))
                FORMOutput.LST_GeneralOutput.Items.Add((s1))
            End If
        End If

    End Sub

    Private Sub SetPipeOrientation()
        Dim Pipe As Integer
        For Pipe = 1 To MaxPipeIndex
            ' Each pipe computes its own orientation; pipes are indexed from 1 to MaxPipeIndex.
            PipeObj(Pipe).SetPipeOrientation()
        Next Pipe
    End Sub

    ''' <summary>
    ''' When SetupOutput is False, no new tab is created and only the list contents are refreshed.
    ''' </summary>
    Private Sub DispGenPFAData(Optional ByRef SetupOutput As Boolean = True, Optional ByRef TimeStep As Integer = -1)

        Dim st As String
        Dim Page As RENVEVIATabPage

        FORMMDI.displayStatus("Preparing Output -- PFA Results")
        ' DoEvents lets the status text repaint before the output is built.
        Application.DoEvents()

        If SetupOutput Then
            With FORMOutput.TAB_GeneralOutput
                Page = New RENVEVIATabPage
                With Page
                    .Name = "Pulsation_Summary"
                    .Text = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pulsation Summary")
                    .Tag = "Pulsation Summary"
                    .Controls.Add(FORMOutput.LST_PFA)
                    .BackColor = System.Drawing.SystemColors.Control
                End With
                FORMOutput.LST_PFA.Dock = DockStyle.Fill

                FORMOutput.TAB_GeneralOutput.TabPages.Add(Page)
            End With
        End If

        ' When API674DataLines has entries, they replace the list contents before GeneralPFAInfo
        ' is called with False. With no entries, it is called with True.
        If API674DataLines.Count > 0 Then
            FORMOutput.LST_PFA.Items.Clear()
            For Each st In API674DataLines
                FORMOutput.LST_PFA.Items.Add(st)
            Next
            OUTPUT.GeneralPFAInfo(FORMOutput.LST_PFA, False)
        Else
            OUTPUT.GeneralPFAInfo(FORMOutput.LST_PFA, True)
        End If


    End Sub

End Module
