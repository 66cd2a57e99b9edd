Imports System.Resources

Partial Friend Class MDI_Form
    Inherits System.Windows.Forms.Form

    Friend Sub ReadMDIStyle(ByRef AllRequired As Integer, ByRef ErrLocation As String)
        Dim StringValue As String
        Dim ival As Integer

        'Does not return an Error, RETURN and give Default unless specifically spelled out in this Sub
        ErrLocation = "" ' Set To emply by default; If fails, it has to explictly set to a location.
        With FORMMenus

            'Named VisualTheme for backwards compatibility 2021
            GetInputLine("VisualTheme", ival, StringValue, ErrLocation) ' Changed name from Skin to VisualTheme in 2021
            ' When AllRequired is nonzero, a zero ival stops reading here, so this and every later
            ' setting keep their current values. When it is zero, reading goes on and the theme
            ' below is still applied.
            If (AllRequired And (ival = 0)) Then Exit Sub

            'define which theme has been selected in the Options Form
            'and apply the theme to the main Arrow window
            If (String.IsNullOrEmpty(StringValue) = False And AFTtoDevExprThemeNames.ContainsKey(StringValue) = True) Then
                DevExpress.LookAndFeel.UserLookAndFeel.Default.SetSkinStyle(AFTtoDevExprThemeNames(StringValue)) ' apply the theme
                currentTheme = StringValue
            Else 'apply the default theme
                DevExpress.LookAndFeel.UserLookAndFeel.Default.SetSkinStyle(AFTtoDevExprThemeNames("Default"))
                currentTheme = "Default"
            End If

            GetInputLine("ShowWindowTitles", ival, StringValue, ErrLocation)
            If (AllRequired And (ival = 0)) Then Exit Sub

            ' A setting whose ival is not positive leaves the existing value unchanged.
            If ival > 0 Then .MDIShowTitles = CBoolean(StringValue)

            GetInputLine("MenuBackColor", ival, StringValue, ErrLocation)
            If (AllRequired And (ival = 0)) Then Exit Sub

            ' The colour is stored as an OLE colour integer; FromOle turns it back into a Color.
            If ival > 0 Then .MDIBackColor = ColorTranslator.FromOle(CInteger(StringValue, False))

            If MDIBackColor = SystemColors.Control Then
                MDIBackColor = Color.FromArgb(227, 230, 232)
            End If

            GetInputLine("ScenarioPanelDock", ival, StringValue, ErrLocation)
            If (AllRequired And (ival = 0)) Then Exit Sub

            ' The stored integer is taken as a DockStyle value.
            If ival > 0 Then .ScenarioPanelDock = CInt(StringValue)

        End With
        GetInputLine("ToolboxStyle", ival, StringValue, ErrLocation)
        If (AllRequired And (ival = 0)) Then Exit Sub

        If ival > 0 Then FORMMenus.WorkspaceToolBarStyle = CInteger(StringValue, False)

        'Ensure not trying to read beyond the WV block
        'Set ErrLocation = "" indicate good read if got this far
        If Not AllRequired Then ErrLocation = ""
    End Sub

    Friend Sub SaveRestoreMDIStyle(ByRef RestoreFlag As Boolean)

        ' Call with False to take a snapshot before changes, then with True to roll them back.
        ' Restoring before any snapshot puts back the fields' initial values. Both branches must
        ' list the same settings.
        If RestoreFlag = False Then
            previousTheme = currentTheme
            SaveMDIBackColor = MDIBackColor
            SaveMDIShowTitles = MDIShowTitles
            SaveWorkspaceToolBarStyle = WorkspaceToolBarStyle
            SaveGridStyle = GridStyle
            SaveScenarioPanelDock = ScenarioPanelDock
            SaveOutputHeaderColor = OutputData.HeaderColor
            SaveOutputFixedColor = OutputData.FixedColColor
            SaveMDHeaderColor = MDPref.HeaderColor
            SaveMDFixedColor = MDPref.FixedColColor
        Else
            currentTheme = previousTheme
            ' previousTheme is used directly as a key here, with no fallback to Default as in
            ' ReadMDIStyle, so it must hold a name from AFTtoDevExprThemeNames.
            DevExpress.LookAndFeel.UserLookAndFeel.Default.SetSkinStyle(AFTtoDevExprThemeNames(currentTheme))
            MDIBackColor = SaveMDIBackColor
            MDIShowTitles = SaveMDIShowTitles
            WorkspaceToolBarStyle = SaveWorkspaceToolBarStyle
            GridStyle = SaveGridStyle
            ScenarioPanelDock = SaveScenarioPanelDock
            OutputData.HeaderColor = SaveOutputHeaderColor
            OutputData.FixedColColor = SaveOutputFixedColor
            MDPref.HeaderColor = SaveMDHeaderColor
            MDPref.FixedColColor = SaveMDFixedColor
        End If

    End Sub

    'selects the Default theme when launching Arrow
    Friend Sub SetMDIStyleDefaults()

        ' The outgoing theme is kept in previousTheme, so a later restore through
        ' SaveRestoreMDIStyle returns to it.
        previousTheme = currentTheme
        currentTheme = "Default"
        DevExpress.LookAndFeel.UserLookAndFeel.Default.SetSkinStyle(AFTtoDevExprThemeNames(currentTheme))

        ' Same grey that ReadMDIStyle uses in place of SystemColors.Control.
        MDIBackColor = Color.FromArgb(227, 230, 232)
        MDIShowTitles = True
        WorkspaceToolBarStyle = AFTToolstripVisualStyle.Office2010Silver
        GridStyle = C1.Win.C1FlexGrid.VisualStyle.Office2010Silver

    End Sub

    Private Sub tsbgotfocus(ByVal sender As Object, ByVal e As System.EventArgs)
        'Unused but valid procedure
    End Sub

    'Needed to add form.load handler
    Private Sub MDIMenusTools_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        SetFonts(Me)

        'add Click event handlers to all toolbar buttons
        For Each button As DevExpress.XtraBars.BarItem In BarManager1.Items
            ' Only RENVEVIABarButtonItem entries are routed to Command_Click. This runs once per Load;
            ' running it again would attach a second handler and fire Command_Click twice per
            ' click.
            If TypeOf button Is RENVEVIABarButtonItem Then AddHandler CType(button, RENVEVIABarButtonItem).ItemClick, AddressOf Command_Click
        Next

        'prevent end-user from using Customize dialog
        BarManager1.AllowCustomization = False

        'set unique ID for each junction type
        TB_EDIT_GLOBALJUNCTIONEDIT_CURRENT.UserData = -1
        ' These two buttons get -1 and 0 rather than a JunctionTypeEnum value, so Command_Click
        ' can tell them apart from a specific junction type.
        TB_EDIT_GLOBALJCTCOMMON.UserData = 0
        TB_EDIT_GLOBALJCTAREA_CHANGE.UserData = JunctionTypeEnum.AREA_CHANGE
        TB_EDIT_GLOBALJCTBRANCH.UserData = JunctionTypeEnum.BRANCH
        TB_EDIT_GLOBALJCTCHECK_VALVE.UserData = JunctionTypeEnum.CHECK_VALVE
        TB_EDIT_GLOBALJCTCONTROL_VALVE.UserData = JunctionTypeEnum.CONTROL_VALVE
        TB_EDIT_GLOBALJCTDEAD_END.UserData = JunctionTypeEnum.DEAD_END
        TB_EDIT_GLOBALJCTELBOW.UserData = JunctionTypeEnum.ELBOW
        TB_EDIT_GLOBALJCTFLOW_KNOWN.UserData = JunctionTypeEnum.FLOW_KNOWN
        TB_EDIT_GLOBALJCTGENCOMP.UserData = JunctionTypeEnum.GENCOMP
        TB_EDIT_GLOBALJCTHEAT_EXCH.UserData = JunctionTypeEnum.HEAT_EXCH
        TB_EDIT_GLOBALJCTJET_PUMP.UserData = JunctionTypeEnum.JET_PUMP
        TB_EDIT_GLOBALJCTORIFICE.UserData = JunctionTypeEnum.ORIFICE
        TB_EDIT_GLOBALJCTPRESSURE_KNOWN.UserData = JunctionTypeEnum.PRESSURE_KNOWN
        TB_EDIT_GLOBALJCTPUMP.UserData = JunctionTypeEnum.PUMP
        TB_EDIT_GLOBALJCTRELIEF_VALVE.UserData = JunctionTypeEnum.RELIEF_VALVE
        TB_EDIT_GLOBALJCTRESERVOIR.UserData = JunctionTypeEnum.TANK
        TB_EDIT_GLOBALJCTSCREEN_LOSS.UserData = JunctionTypeEnum.SCREEN_LOSS
        TB_EDIT_GLOBALJCTSPRAY.UserData = JunctionTypeEnum.SPRAY
        TB_EDIT_GLOBALJCTTEE_AND_WYE.UserData = JunctionTypeEnum.TEE_AND_WYE
        TB_EDIT_GLOBALJCTTHREEWAY_VALVE.UserData = JunctionTypeEnum.THREE_WAY_VALVE
        TB_EDIT_GLOBALJCTTURBINE.UserData = JunctionTypeEnum.TURBINE
        TB_EDIT_GLOBALJCTVALVE.UserData = JunctionTypeEnum.VALVE
        TB_EDIT_GLOBALJCTVENTURI.UserData = JunctionTypeEnum.VENTURI
        TB_EDIT_GLOBALJCTVOLUME_BALANCE.UserData = JunctionTypeEnum.VOLUME_BALANCE
        TB_EDIT_GLOBALJCTGAS_ACCUMULATOR.UserData = JunctionTypeEnum.GAS_ACCUMULATOR
        TB_EDIT_GLOBALJCTLIQUID_ACCUMULATOR.UserData = JunctionTypeEnum.LIQUID_ACCUMULATOR
        TB_EDIT_GLOBALJCTSEPARATOR.UserData = JunctionTypeEnum.SEPARATOR_JCT
        TB_EDIT_GLOBALJCTSURGE_TANK.UserData = JunctionTypeEnum.SURGE_TANK
        TB_EDIT_GLOBALJCTVACUUM_VALVE.UserData = JunctionTypeEnum.VACUUM_VALVE
        TB_EDIT_GLOBALJCTWEIR.UserData = JunctionTypeEnum.WEIR

    End Sub

End Class
