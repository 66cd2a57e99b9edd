' Builds a tree of option pages, shows one page at a time in a panel, and on OK copies page values
' into the preference globals and writes them to the INI store. ShowPage creates pages only when
' first needed and caches them in Pages under their tree-node name. ApplyPages reads only the
' pages found there, so settings on a page never opened are left as they were. Cancelled starts
' True and only OK clears it, so closing the window any other way reads as a cancel.
Option Strict Off
Option Explicit On

''' <summary>
''' The user options dialog. The tree on the left lists the option pages (the Options* user
''' controls); the page picked is shown on the right. Each page loads its own values when it is
''' first shown. OK hands back the values of the general, pipe and junction, workspace colour,
''' workspace grid, workspace symbol and sizing pages that were shown and stores them; the unit pages change the unit
''' preferences as the user picks, and OK stores those.
''' </summary>
Partial Friend Class UserOptionsForm
    Inherits System.Windows.Forms.Form

    ''' <summary>The pages, keyed by the name of their tree node; created when first shown.</summary>
    Private ReadOnly Pages As New Dictionary(Of String, UserControl)

    Friend Cancelled As Boolean = True

    Private Sub UserOptionsForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetFonts(Me)

        ' Leaf node names match the keys ShowPage accepts. The category nodes General, Units,
        ' Parameters and Workspace are not pages; selecting one redirects to its first child.
        Dim General As TreeNode = TVW_Options.Nodes.Add("General", "General")
        General.Nodes.Add("OptionsGenShow", "Show and Confirm")
        General.Nodes.Add("OptionsGenOther", "Other")
        Dim Units As TreeNode = TVW_Options.Nodes.Add("Units", "Units")
        Units.Nodes.Add("OptionsUnitSystem", "Unit System")
        Units.Nodes.Add("OptionsUnitItems", "Unit Items")
        Dim Params As TreeNode = TVW_Options.Nodes.Add("Parameters", "Parameters")
        Params.Nodes.Add("OptionsParamTypes", "Parameter Types")
        Params.Nodes.Add("OptionsParamPipeJct", "Pipes and Junctions")
        Dim Wksp As TreeNode = TVW_Options.Nodes.Add("Workspace", "Workspace")
        Wksp.Nodes.Add("OptionsWkspColors", "Colors and Fonts")
        Wksp.Nodes.Add("OptionsWkspGrid", "Grid")
        Wksp.Nodes.Add("OptionsWkspOther", "Other")
        ' Visual Report and Sizing sit at the top level with no children, so selecting them shows
        ' their page directly.
        TVW_Options.Nodes.Add("OptionsDispVisual", "Visual Report")
        TVW_Options.Nodes.Add("OptionsSizingPrefs", "Sizing")

        TVW_Options.ExpandAll()
        ' Setting SelectedNode raises AfterSelect, which creates and shows the first general page
        ' as the dialog opens.
        TVW_Options.SelectedNode = General.Nodes(0)
    End Sub

    Private Sub TVW_Options_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TVW_Options.AfterSelect
        ' A category node shows its first page.
        Dim node As TreeNode = e.Node
        ' One level of redirection is enough because each category node holds only leaves.
        If node.Nodes.Count > 0 Then node = node.Nodes(0)
        ShowPage(node.Name)
    End Sub

    ''' <summary>
    ''' Shows one page, creating it the first time. The page's own Load fills it from the
    ''' preferences.
    ''' </summary>
    Private Sub ShowPage(ByVal PageName As String)
        Dim Page As UserControl = Nothing

        ' A cached page is reused as it is, so its controls keep the user's edits while the user
        ' moves between pages.
        If Not Pages.TryGetValue(PageName, Page) Then
            Select Case PageName
                Case "OptionsGenShow" : Page = New OptionsGenShow
                Case "OptionsGenOther" : Page = New OptionsGenOther
                Case "OptionsUnitSystem" : Page = New OptionsUnitSystem
                Case "OptionsUnitItems" : Page = New OptionsUnitItems
                Case "OptionsParamTypes" : Page = New OptionsParamTypes
                Case "OptionsParamPipeJct" : Page = New OptionsParamPipeJct
                Case "OptionsWkspColors" : Page = New OptionsWkspColors
                Case "OptionsWkspGrid" : Page = New OptionsWkspGrid
                Case "OptionsWkspOther" : Page = New OptionsWkspOther
                Case "OptionsDispVisual" : Page = New OptionsDispVisual
                Case "OptionsSizingPrefs" : Page = New OptionsSizingPrefs
                ' An unknown name exits without caching anything and without hiding the page
                ' currently shown.
                Case Else : Exit Sub
            End Select
            Page.Dock = DockStyle.Fill
            ' The new page stays hidden while it is docked and added, so the loop below leaves it
            ' as the only visible page.
            Page.Visible = False
            PNL_Page.Controls.Add(Page)
            Pages.Add(PageName, Page)
            ' Runs only for a newly created page, and only after it has been docked and added to
            ' the panel.
            If TypeOf Page Is OptionsUnitSystem Then CType(Page, OptionsUnitSystem).AdjustControlLocationAfterDock()
        End If

        For Each OtherPage As UserControl In Pages.Values
            If OtherPage IsNot Page Then OtherPage.Visible = False
        Next
        Page.Visible = True
        Page.BringToFront()
    End Sub

    Private Sub BTN_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_OK.Click
        ' Values are applied before Cancelled and DialogResult are set, so if ApplyPages throws,
        ' the lines that mark the dialog as OK are not reached.
        ApplyPages()
        Cancelled = False
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub BTN_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Cancel.Click
        Cancelled = True
        Me.Close()
    End Sub

    Private Sub BTN_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Help.Click
        Call Dialog.Get_Help(0)
    End Sub

    ''' <summary>
    ''' Hands the values of the pages that were shown back to the preferences and stores them.
    ''' </summary>
    Private Sub ApplyPages()
        Dim Page As UserControl = Nothing

        If Pages.TryGetValue("OptionsGenShow", Page) Then
            With CType(Page, OptionsGenShow)
                ' Some flags are stored as 1 or 0, while others take the checkbox state directly
                ' as a Boolean.
                GeneralPref.ConfirmClearOutput = If(.CHK_Confirm.Checked, 1, 0)
                GeneralPref.HighlightRequired = .CHK_Highlight.Checked
                GeneralPref.HighlightColor = .TXT_HighlightColor.BackColor
                GeneralPref.SaveLastScenario = If(.CHK_SaveLastScenario.Checked, 1, 0)
                GeneralPref.PromptWhenOpening = If(.CHK_ShowOpenPrompt.Checked, 1, 0)
                GeneralPref.ShowStartUpWindow = .CHK_ShowStartup.Checked
                GeneralPref.ShowTipAtStartup = If(.CHK_ShowTips.Checked, 1, 0)
                GeneralPref.ShowOrthoTips = .CHK_OrthogonalDrawingTips.Checked
            End With
            ' The highlight state follows the choice at once, as the toolbar button does.
            If ParameterData.Highlight <> GeneralPref.HighlightRequired Then FORMMDI.MNU_OptionsHighlight(False)
            ' The highlight setting is written whenever this page was opened, whether or not it
            ' changed.
            Write_INI_Highlight()
        End If

        If Pages.TryGetValue("OptionsGenOther", Page) Then
            With CType(Page, OptionsGenOther)
                ' The value is accepted only when it is numeric and at least 50. "30" or "abc"
                ' keeps the old maximum, and "120.6" is stored as 121 after Val and CInt.
                If IsNumeric(.TXT_MaxTablePoints.Text) AndAlso CInt(Val(.TXT_MaxTablePoints.Text)) >= 50 Then GeneralPref.MaxDataPointsInTables = CInt(Val(.TXT_MaxTablePoints.Text))
                ' NumFlashes becomes 0 when the flash frame's RENVEVIAChecked is off or the text
                ' is not numeric.
                If .FRM_Flash.RENVEVIAChecked AndAlso IsNumeric(.TXT_Flash.Text) Then
                    GeneralPref.NumFlashes = CInt(Val(.TXT_Flash.Text))
                Else
                    GeneralPref.NumFlashes = 0
                End If
                ' Any numeric entry is taken for the graph maximum.
                If IsNumeric(.TXT_MaxGraphPoints.Text) Then GraphMaxTotalPoints = CInt(Val(.TXT_MaxGraphPoints.Text))
            End With
        End If

        ' If either general page was opened, the whole general section is written once.
        If Pages.ContainsKey("OptionsGenShow") Or Pages.ContainsKey("OptionsGenOther") Then Write_INI_GeneralPref()

        If Pages.TryGetValue("OptionsWkspGrid", Page) Then
            With CType(Page, OptionsWkspGrid)
                ' Fine maps to 1, Coarse to 3, and any other state, including neither option set,
                ' to 2.
                If .OPT_Grid_Fine.Checked Then
                    WorkspacePref.GridSizeIndex = 1
                ElseIf .OPT_Grid_Coarse.Checked Then
                    WorkspacePref.GridSizeIndex = 3
                Else
                    WorkspacePref.GridSizeIndex = 2
                End If
                If .CMB_GridStyle.SelectedIndex >= 0 Then WorkspacePref.GridLineStyle = CInt(.CMB_GridStyle.AFTListSelectedValue)
                WorkspacePref.SnapToGrid = .CHK_SnapToGrid.Checked
                SetShowGrid(.CHK_ShowGrid.Checked, True)

                ' A new drawing mode goes through the Arrange menu's change, which asks first.
                Dim NewMode As PipeDrawModeEnum = WorkspacePref.PipeDrawMode
                If .OPT_DrawMode2DFree.Checked Then
                    NewMode = PipeDrawModeEnum.Line
                ElseIf .OPT_DrawMode2DOrtho.Checked Then
                    NewMode = PipeDrawModeEnum.Orthogonal
                ElseIf .OPT_DrawModeIsometric.Checked Then
                    NewMode = PipeDrawModeEnum.Isometric
                End If
                ' NewMode starts at the current mode, so nothing changes when no draw-mode option
                ' is checked. A mode that differs is passed to ChangePipeDrawMode rather than
                ' assigned here.
                If NewMode <> WorkspacePref.PipeDrawMode Then FORMMDI.ChangePipeDrawMode(NewMode)
            End With
        End If

        If Pages.TryGetValue("OptionsWkspColors", Page) Then
            ' The page copies its own colour and font choices into WorkspacePref.
            CType(Page, OptionsWkspColors).TransferColorAndFontData(WorkspacePref)
        End If

        If Pages.TryGetValue("OptionsParamPipeJct", Page) Then
            With CType(Page, OptionsParamPipeJct)
                ' Stored as -1 for on and 0 for off.
                ParameterData.UseLastPipeAsDefault = If(.CHK_UseLastPipeData.Checked, -1, 0)
                If .CMB_DefaultMaterial.SelectedIndex >= 0 Then ParameterData.DefaultMaterial = .CMB_DefaultMaterial.Text
                If .CMB_RoughnessType.SelectedIndex >= 0 Then ParameterData.LossType = .CMB_RoughnessType.AFTListSelectedValue
                ' The codes are 0 for unspecified, 2 for use most recent and 1 for a fixed
                ' default. Only the fixed case reads the elevation text and units, so the other
                ' two keep the stored default elevation.
                If .OPT_ElevationSpecified_Unspecified.Checked Then
                    ParameterData.ElevationSpecified = 0
                ElseIf .OPT_ElevationSpecified_UseMostRecent.Checked Then
                    ParameterData.ElevationSpecified = 2
                Else
                    ParameterData.ElevationSpecified = 1
                    If IsNumeric(.TXT_DefaultElevation.Text) Then ParameterData.DefaultElevation = CommonNumbers.CSingle(.TXT_DefaultElevation.Text)
                    ParameterData.DefaultElevationUnits = .CMB_DefaultElevationUnits.Text
                End If
                ' Stored as 0 when tank depth is chosen and 1 otherwise.
                ParameterData.TankDefaultUseElevation = If(.OPT_TankDepth.Checked, 0, 1)
                ParameterData.ControlValveDefaultAlwaysControl = .CHK_CVAlwaysContol.Checked
                ' Each design factor keeps its previous value when its text is not numeric.
                If IsNumeric(.TXT_DesignFactorPipe.Text) Then ParameterData.DesignFactorPipe = CommonNumbers.CSingle(.TXT_DesignFactorPipe.Text)
                If IsNumeric(.TXT_DesignFactorPipeLosses.Text) Then ParameterData.DesignFactorPipeLosses = CommonNumbers.CSingle(.TXT_DesignFactorPipeLosses.Text)
                If IsNumeric(.TXT_DesignFactorJct.Text) Then ParameterData.DesignFactorJct = CommonNumbers.CSingle(.TXT_DesignFactorJct.Text)
                If IsNumeric(.TXT_DesignFactorPump.Text) Then ParameterData.DesignFactorPump = CommonNumbers.CSingle(.TXT_DesignFactorPump.Text)
                If IsNumeric(.TXT_DesignFactorHeatTransfer.Text) Then ParameterData.DesignFactorHeatTransfer = CommonNumbers.CSingle(.TXT_DesignFactorHeatTransfer.Text)
            End With
            ' These three writes run whenever the page was opened.
            Write_INI_ParamPref()
            Write_INI_TankDefaultUseElevation()
            Write_INI_ControlValveDefaultAlwaysControl()
        End If

        If Pages.TryGetValue("OptionsSizingPrefs", Page) Then
            With CType(Page, OptionsSizingPrefs)
                ' The colour rows of the page are, in order, sized, cost report only, not sized,
                ' in a common size group and not in a group.
                COMPDATA.SizingPrefs.SizingColors(sizingColorsEnum.sizingColorSized) = .SelectedColors(0)
                COMPDATA.SizingPrefs.SizingColors(sizingColorsEnum.sizingColorCostOnly) = .SelectedColors(1)
                COMPDATA.SizingPrefs.SizingColors(sizingColorsEnum.sizingColorNotSized) = .SelectedColors(2)
                COMPDATA.SizingPrefs.SizingColors(sizingColorsEnum.sizingColorCSG) = .SelectedColors(3)
                COMPDATA.SizingPrefs.SizingColors(sizingColorsEnum.sizingColorNotInGroup) = .SelectedColors(4)
                COMPDATA.SizingPrefs.ShowCandSetContDiscCol = .CHK_CandSetContinuityCol.Checked
                ' The orientation is left unchanged when the combo has no selection.
                If .CMB_SNaP_Pos.SelectedIndex >= 0 Then COMPDATA.SizingPrefs.SNPOrientation = CInt(.CMB_SNaP_Pos.AFTListSelectedValue)
            End With
        End If

        ' The unit pages change the unit preferences as the user picks; OK stores them.
        If Pages.ContainsKey("OptionsUnitSystem") Or Pages.ContainsKey("OptionsUnitItems") Then Write_INI_UnitPref()

        If Pages.TryGetValue("OptionsWkspOther", Page) Then
            With CType(Page, OptionsWkspOther)
                ' A symbol row that is not ticked stores a blank symbol.
                COMPDATA.WorkspacePref.ClosedJctSymbol = SymbolOfRow(.GRD_Symbols, OptionsWkspOther.SymbolRowEnum.SymbolRowJctSpecCon)
                COMPDATA.WorkspacePref.ClosedPipeSymbol = SymbolOfRow(.GRD_Symbols, OptionsWkspOther.SymbolRowEnum.SymbolRowPipeSpecCon)
                COMPDATA.WorkspacePref.PipeFittingSymbol = SymbolOfRow(.GRD_Symbols, OptionsWkspOther.SymbolRowEnum.SymbolRowPipeFittings)
                COMPDATA.WorkspacePref.TransientExistsSymbol = SymbolOfRow(.GRD_Symbols, OptionsWkspOther.SymbolRowEnum.SymbolRowTransData)
                COMPDATA.WorkspacePref.TransientSpecialConditionSymbol = SymbolOfRow(.GRD_Symbols, OptionsWkspOther.SymbolRowEnum.SymbolRowSpecConIgnore)
                COMPDATA.WorkspacePref.GSCVariable = SymbolOfRow(.GRD_Symbols, OptionsWkspOther.SymbolRowEnum.SymbolRowGSCVar)
                COMPDATA.WorkspacePref.GSCGoal = SymbolOfRow(.GRD_Symbols, OptionsWkspOther.SymbolRowEnum.SymbolRowGSCGoal)
                COMPDATA.WorkspacePref.InflowSymbol = SymbolOfRow(.GRD_Symbols, OptionsWkspOther.SymbolRowEnum.SymbolRowInflow)
                COMPDATA.WorkspacePref.OutflowSymbol = SymbolOfRow(.GRD_Symbols, OptionsWkspOther.SymbolRowEnum.SymbolRowOutflow)
                ' Scaling is taken only when it is numeric and above zero, so "0" or "-2" keeps
                ' the previous factor.
                If IsNumeric(.TXT_BackgroundScaling.Text) AndAlso Val(.TXT_BackgroundScaling.Text) > 0 Then COMPDATA.WorkspacePref.BackgroundPictureScaling = CommonNumbers.CSingle(.TXT_BackgroundScaling.Text)
            End With
        End If

        ' If any of the three workspace pages was opened, the workspace section is written and the
        ' diagram is redrawn, so new colours, grid and symbols are drawn at once.
        If Pages.ContainsKey("OptionsWkspColors") Or Pages.ContainsKey("OptionsWkspGrid") Or Pages.ContainsKey("OptionsWkspOther") Then
            Write_INI_WorkspacePref()
            FORMWorkspace.DiagramWS.Refresh()
        End If
    End Sub

    ''' <summary>The symbol of a row of the workspace symbol grid, or a blank when its Use box is clear.</summary>
    Private Shared Function SymbolOfRow(ByVal Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal Row As Integer) As String
        ' Column 0 holds the Use check box and column 2 holds the symbol text.
        If Grid.Cell(CellPropertySettings.flexcpChecked, Row, 0, Row, 0) <> CellCheckedSettings.flexChecked Then Return " "
        Dim Symbol As String = Grid.TextMatrix(Row, 2)
        If String.IsNullOrEmpty(Symbol) Then Return " "
        ' Only the first character is kept, so "ab" yields "a".
        Return Symbol.Substring(0, 1)
    End Function

End Class
