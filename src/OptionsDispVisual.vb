''' --------------------------------------------------------------------------------------------------
''' <summary>
''' Options Visual page: visual theme and scenario panel location.
''' </summary>
''' <remarks></remarks>
''' --------------------------------------------------------------------------------------------------
Partial Friend Class OptionsDispVisual


    ''' <summary>
    ''' Stays True while Load fills and lays out the controls; every change handler below tests it
    ''' first and returns, so loading the saved values neither writes settings back nor restyles the
    ''' application.
    ''' </summary>
    Private LoadFlag               As Boolean

    ''' <summary>
    ''' Order matters here: fonts are set first, then the controls are filled while LoadFlag is set,
    ''' then the layout is stacked with 10-pixel gaps. For example, with the theme combo at Top 20
    ''' and Height 21, the panel frame goes to Top 51 and the real-time checkbox sits 10 pixels
    ''' below the frame's bottom.
    ''' </summary>
    Private Sub OptionDispVisual_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetFonts(Me)

        LoadFlag = True
        Me.LoadOptionsDisplayVisual()
        FRM_ScenarioPanelLocation.Top = CMB_VisualTheme.Top + CMB_VisualTheme.Height + 10
        CHK_ShowRealTime.Top = FRM_ScenarioPanelLocation.Top + FRM_ScenarioPanelLocation.Height + 10
        ' At complexity level 100 or above the location frame is hidden and Right is ticked. The
        ' checkbox then moves up into the frame's slot. Because LoadFlag is still True, ticking
        ' Right here does not change ScenarioPanelDock.
        If GlobalMod.ComplexityLevel >= 100 Then
            FRM_ScenarioPanelLocation.Visible = False
            OPT_ScenarioPanelRight.Checked = True
            CHK_ShowRealTime.Top = CMB_VisualTheme.Top + CMB_VisualTheme.Height + 10
        End If
        ' Cleared only after the layout block, so events raised by the Checked assignment above
        ' are also ignored.
        LoadFlag = False
    End Sub

    Private devExprNames As New List(Of String)
    ''' <summary>
    ''' Fills the theme combo from the keys of AFTtoDevExprThemeNames. "Default" is always inserted
    ''' at index 0, whatever its position among the keys, and the rest are appended in key order. If
    ''' the current theme is not a key, "Default" is selected.
    ''' </summary>
    Private Sub LoadOptionsDisplayVisual()

        Dim visThemeSelected As Boolean = False
        CMB_VisualTheme.BindStart()
        For Each ownerEditStrings As String In AFTtoDevExprThemeNames.Keys
            If (ownerEditStrings = "Default") Then
                CMB_VisualTheme.AFTListInsert(0, ownerEditStrings, -1)
            Else
                CMB_VisualTheme.AFTListAdd(ownerEditStrings, -1)
            End If

            If ownerEditStrings = FORMMDI.currentTheme Then
                visThemeSelected = True
            End If

        Next
        CMB_VisualTheme.BindEnd()

        If visThemeSelected Then
            CMB_VisualTheme.AFTListSetSelectedItem(FORMMDI.currentTheme, True)
        Else
            CMB_VisualTheme.AFTListSetSelectedItem("Default", True)
        End If


        ' Splits the stored dock value into two controls: the side radio button and the auto-hide
        ' checkbox. Any value other than the three named cases, DockRight included, shows Right
        ' without auto-hide.
        Select Case FORMMenus.ScenarioPanelDock
            Case MDI_Form.DockOptionsEnum.DockLeft : OPT_ScenarioPanelLeft.Checked = True : Me.CHK_ScenarioPanelAutoHide.Checked = False
            Case MDI_Form.DockOptionsEnum.DockLeftAutoHide : OPT_ScenarioPanelLeft.Checked = True : Me.CHK_ScenarioPanelAutoHide.Checked = True
            Case MDI_Form.DockOptionsEnum.DockRightAutoHide : OPT_ScenarioPanelRight.Checked = True : Me.CHK_ScenarioPanelAutoHide.Checked = True
            Case Else : OPT_ScenarioPanelRight.Checked = True : Me.CHK_ScenarioPanelAutoHide.Checked = False
        End Select

        ' Always ticked when the page opens rather than restored, so changes apply live by
        ' default.
        CHK_ShowRealTime.Checked = True

    End Sub


    ''' <summary>
    ''' Copies the main tab index to the secondary combo. If that index actually changes, the
    ''' secondary handler runs too and may call SetStyles a second time.
    ''' </summary>
    Private Sub CMB_MainLevelTabs_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CMB_MainLevelTabs.SelectedIndexChanged
        If LoadFlag = True Then Return
        CMB_SecondaryTabs.SelectedIndex = CMB_MainLevelTabs.SelectedIndex
        ' Styles are reapplied at once only when the real-time checkbox is ticked. Otherwise the
        ' change just waits.
        If Me.CHK_ShowRealTime.Checked = True Then FORMMenus.SetStyles()
    End Sub
    Private Sub CMB_SecondaryTabs_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CMB_SecondaryTabs.SelectedIndexChanged
        If LoadFlag = True Then Return
        If Me.CHK_ShowRealTime.Checked = True Then FORMMenus.SetStyles()
    End Sub


    ''' <summary>
    ''' Stores the theme name and applies the mapped DevExpress skin. It then takes the two colours
    ''' filled by SetGridHeaderColorDefaults and copies them to both MDPref and OutputData, so both
    ''' share one header and fixed-column colour. The dictionary lookup relies on the combo holding
    ''' only keys from that same dictionary.
    ''' </summary>
    Private Sub CMB_VisualTheme_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CMB_VisualTheme.SelectedIndexChanged
        If LoadFlag = True Then Return
        FORMMDI.currentTheme = CMB_VisualTheme.AFTListSelectedNameText()
        Dim mainOutputHeaderBackColor As System.Drawing.Color
        Dim mainOutputFixedColorBackColor As System.Drawing.Color

        DevExpress.LookAndFeel.UserLookAndFeel.Default.SetSkinStyle(AFTtoDevExprThemeNames(CMB_VisualTheme.AFTListSelectedNameText()))
        SetGridHeaderColorDefaults(mainOutputHeaderBackColor, mainOutputFixedColorBackColor)
        MDPref.HeaderColor = mainOutputHeaderBackColor
        MDPref.FixedColColor = mainOutputFixedColorBackColor
        OutputData.HeaderColor = mainOutputHeaderBackColor
        OutputData.FixedColColor = mainOutputFixedColorBackColor

        If Me.CHK_ShowRealTime.Checked = True Then FORMMenus.SetStyles()
    End Sub

    Private Sub CMB_StatusBarStyle_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CMB_StatusBarStyle.SelectedIndexChanged
        If LoadFlag = True Then Return
        If Me.CHK_ShowRealTime.Checked = True Then FORMMenus.SetStyles()
    End Sub


    Private Sub CMB_GridStyle_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CMB_GridStyle.SelectedIndexChanged
        If LoadFlag = True Then Return
        FORMMenus.GridStyle = CMB_GridStyle.AFTListSelectedValue()
        If Me.CHK_ShowRealTime.Checked = True Then FORMMenus.SetStyles()
    End Sub

    Private Sub CMB_ToolboxStyle_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CMB_ToolboxStyle.SelectedIndexChanged
        If LoadFlag = True Then Return
        FORMMenus.WorkspaceToolBarStyle = CMB_ToolboxStyle.AFTListSelectedValue()
        ' The workspace toolbar is restyled straight away, whether or not the real-time checkbox
        ' is ticked.
        GlobalMod.FORMWorkspace.SetToolstripStyle()
        If Me.CHK_ShowRealTime.Checked = True Then FORMMenus.SetStyles()
    End Sub


    ''' <summary>
    ''' A radio button raises CheckedChanged both when it is cleared and when it is set. The early
    ''' return means only the newly ticked side records a dock value, combined with the auto-hide
    ''' state.
    ''' </summary>
    Private Sub OPT_ScenarioPanelRight_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_ScenarioPanelRight.CheckedChanged
        If LoadFlag = True Then Return
        If OPT_ScenarioPanelRight.Checked = False Then Return
        If CHK_ScenarioPanelAutoHide.Checked Then
            FORMMenus.ScenarioPanelDock = MDI_Form.DockOptionsEnum.DockRightAutoHide
        Else
            FORMMenus.ScenarioPanelDock = MDI_Form.DockOptionsEnum.DockRight
        End If
        If Me.CHK_ShowRealTime.Checked = True Then FORMMenus.SetStyles()
    End Sub

    Private Sub OPT_ScenarioPanelLeft_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_ScenarioPanelLeft.CheckedChanged
        If LoadFlag = True Then Return
        If OPT_ScenarioPanelLeft.Checked = False Then Return
        If CHK_ScenarioPanelAutoHide.Checked Then
            FORMMenus.ScenarioPanelDock = MDI_Form.DockOptionsEnum.DockLeftAutoHide
        Else
            FORMMenus.ScenarioPanelDock = MDI_Form.DockOptionsEnum.DockLeft
        End If
        If Me.CHK_ShowRealTime.Checked = True Then FORMMenus.SetStyles()
    End Sub

    ''' <summary>
    ''' Derives the same four dock values from the other direction. The side is read from the Left
    ''' button alone, so any state where Left is unticked counts as right.
    ''' </summary>
    Private Sub CHK_ScenarioPanelAutoHide_CheckedChanged(sender As Object, e As EventArgs) Handles CHK_ScenarioPanelAutoHide.CheckedChanged
        If LoadFlag = True Then Return
        ' Set Options according to options dialog
        If CHK_ScenarioPanelAutoHide.Checked Then
            If OPT_ScenarioPanelLeft.Checked Then
                FORMMenus.ScenarioPanelDock = MDI_Form.DockOptionsEnum.DockLeftAutoHide
            Else
                FORMMenus.ScenarioPanelDock = MDI_Form.DockOptionsEnum.DockRightAutoHide
            End If
        Else
            If OPT_ScenarioPanelLeft.Checked Then
                FORMMenus.ScenarioPanelDock = MDI_Form.DockOptionsEnum.DockLeft
            Else
                FORMMenus.ScenarioPanelDock = MDI_Form.DockOptionsEnum.DockRight
            End If
        End If
        If Me.CHK_ShowRealTime.Checked = True Then FORMMenus.SetStyles()
    End Sub


End Class
