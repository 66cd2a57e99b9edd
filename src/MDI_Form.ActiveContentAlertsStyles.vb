' Drives the shared alert banner, reacts when the active child window changes, builds the embedded
' overview and checklist forms, and applies or saves the main window's visual style settings.
' DisplayAlerts reads the warning level and design-alert flag from FORMOutput and pushes one
' caption and colour set to the BTN_AlertText button on each child window; clicking that button
' brings the Warnings tab of the output window forward. ActiveContentChanged turns the newly
' active form into a primary-window choice and decides which side tabs on FORMMDIControls are
' visible and selected, reusing LastActiveSideTab between calls. SetStyles applies the style
' properties to the docking layer and child windows, and WriteMDIStyle writes them out as "key=
' value" lines. Option Compare Text makes string comparisons case-insensitive, which affects the
' "Tools", "Sizing" and empty-text checks below.
Option Compare Text

Imports EGIS.ShapeFileLib
Imports MatLibArrow8V
Imports System.Runtime.InteropServices
Imports System.Security.Permissions
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar
Imports DevExpress.XtraEditors
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraTab
Imports DevExpress.XtraBars.Docking
Imports System.Linq
Imports DevExpress.XtraBars.Docking2010.Views
Imports DevExpress.Utils.Win 'this is for borderstyle


Partial Friend Class MDI_Form
    Inherits Form



    ''' <summary>
    ''' Combines two inputs, the overall warning level and whether design alerts exist, into one of
    ''' six messages. If the level is none of the three listed values, AlertText, BackgroundColor
    ''' and TextColor are not assigned here, and ANYWARNINGs stays False, so the button link is
    ''' hidden.
    ''' </summary>
    Friend Sub DisplayAlerts()

        Dim warninglevelAll As OUTPUT.warninglevelEnum

        warninglevelAll = FORMOutput.WarningLevel

        Dim ANYWARNINGs As Boolean = False
        ' Design alerts only change the wording. Colours depend on the level alone: a caution
        ' gives white text on black, and a warning or critical level gives white text on red.
        If FORMOutput.DesignAlertsExist = True Then  'design alert sorteen like 'critical' things.
            Select Case warninglevelAll

                Case OUTPUT.warninglevelEnum.warninglevelCaution
                    AlertText = "Cautions and Design Alerts Exist"
                    ANYWARNINGs = True
                    BackgroundColor = Color.Black
                    TextColor = Color.White
                Case OUTPUT.warninglevelEnum.warninglevelWarning

                    AlertText = "Warnings and Design Alerts Exist"
                    ANYWARNINGs = True
                    BackgroundColor = Color.Red
                    TextColor = Color.White
                Case OUTPUT.warninglevelEnum.warninglevelCritical
                    AlertText = "Critical Warnings and Design Alerts Exist"
                    ANYWARNINGs = True
                    BackgroundColor = Color.Red
                    TextColor = Color.White
            End Select
        Else
            Select Case warninglevelAll

                Case OUTPUT.warninglevelEnum.warninglevelCaution
                    AlertText = "Cautions Exist"
                    ANYWARNINGs = True
                    BackgroundColor = Color.Black
                    TextColor = Color.White
                Case OUTPUT.warninglevelEnum.warninglevelWarning
                    AlertText = "Warnings Exist"
                    ANYWARNINGs = True
                    BackgroundColor = Color.Red
                    TextColor = Color.White
                Case OUTPUT.warninglevelEnum.warninglevelCritical
                    AlertText = "Critical Warnings Exist"
                    ANYWARNINGs = True
                    BackgroundColor = Color.Red
                    TextColor = Color.White
            End Select
        End If

        ' Only non-empty text is translated. The English phrase is the lookup key in the GENERAL
        ' language group.
        If AlertText <> "" Then
            AlertText = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, AlertText)
        End If

        ' Each of the five child windows gets the same caption, so the banner reads the same
        ' whichever window is in front.
        FORMWorkspace.BTN_AlertText.Caption = AlertText
        FORMInput.BTN_AlertText.Caption = AlertText
        FORMOutput.BTN_AlertText.Caption = AlertText
        FORMVisual.BTN_AlertText.Caption = AlertText
        FormGraphTabber.BTN_AlertText.Caption = AlertText

        ' Links(0) is the first link of the bar item. Hiding it removes the banner when there is
        ' nothing to report.
        FORMWorkspace.BTN_AlertText.Links(0).Visible = ANYWARNINGs
        FORMInput.BTN_AlertText.Links(0).Visible = ANYWARNINGs
        FORMOutput.BTN_AlertText.Links(0).Visible = ANYWARNINGs
        FORMVisual.BTN_AlertText.Links(0).Visible = ANYWARNINGs
        FormGraphTabber.BTN_AlertText.Links(0).Visible = ANYWARNINGs

        ' BeginGroup puts a separator before the button. It is set on four of the windows;
        ' FormGraphTabber's link is left unchanged here.
        FORMWorkspace.BTN_AlertText.Links(0).BeginGroup = ANYWARNINGs
        FORMInput.BTN_AlertText.Links(0).BeginGroup = ANYWARNINGs
        FORMOutput.BTN_AlertText.Links(0).BeginGroup = ANYWARNINGs
        FORMVisual.BTN_AlertText.Links(0).BeginGroup = ANYWARNINGs

        FORMWorkspace.BTN_AlertText.ItemAppearance.Normal.BackColor = BackgroundColor
        FORMInput.BTN_AlertText.ItemAppearance.Normal.BackColor = BackgroundColor
        FORMOutput.BTN_AlertText.ItemAppearance.Normal.BackColor = BackgroundColor
        FORMVisual.BTN_AlertText.ItemAppearance.Normal.BackColor = BackgroundColor
        FormGraphTabber.BTN_AlertText.ItemAppearance.Normal.BackColor = BackgroundColor


        FORMWorkspace.BTN_AlertText.ItemAppearance.Normal.ForeColor = TextColor
        FORMInput.BTN_AlertText.ItemAppearance.Normal.ForeColor = TextColor
        FORMOutput.BTN_AlertText.ItemAppearance.Normal.ForeColor = TextColor
        FORMVisual.BTN_AlertText.ItemAppearance.Normal.ForeColor = TextColor
        FormGraphTabber.BTN_AlertText.ItemAppearance.Normal.ForeColor = TextColor

    End Sub

    ''' <summary>
    ''' Selects the tab keyed "Warnings" first and expands the output panels if P1 is collapsed.
    ''' Only then does it activate the output form, so the warnings are already showing when the
    ''' form comes to the front.
    ''' </summary>
    Friend Sub BTN_AlertText_Click(sender As Object, e As EventArgs)
        FORMOutput.TAB_GeneralOutput.SelectedTab = FORMOutput.TAB_GeneralOutput.TabPageFromKey("Warnings")
        If FORMOutput.P1.IsExpanded = False Then
            AFTPanelXpand.ExpandAllPanels(FORMOutput.pnlTabs, True)
        End If

        FORMMDI.SetActiveForm(FORMOutput)

    End Sub

    ''' <summary>
    ''' Floating graph windows are shown while this form is maximized or normal and hidden when it
    ''' is minimized. The Nothing check covers Resize events raised before FormGraphTabber is
    ''' created.
    ''' </summary>
    Private Sub MDI_Form_Resize(sender As Object, e As EventArgs) Handles Me.Resize

        If FormGraphTabber Is Nothing Then Exit Sub

        If (Me.WindowState = FormWindowState.Maximized) Or (Me.WindowState = FormWindowState.Normal) Then
            FormGraphTabber.ShowFloatingWindows(True)
        Else
            FormGraphTabber.ShowFloatingWindows(False)
        End If

    End Sub

    Private Sub tbTabReset_Click(sender As Object, e As EventArgs)
        FORMMDI.WindowsSet(ArrangeWindowsEnum.Reset)
    End Sub

    Private Sub tbtabVert_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub tbTabsHorz_Click(sender As Object, e As EventArgs)
        FORMMDI.WindowsSet(ArrangeWindowsEnum.Vertical2)
    End Sub
    ''' <summary>
    ''' Builds the workspace overview as a borderless, non-top-level form that fills its host.
    ''' TopLevel must be False before a form can be placed inside another control. Its DiagramMap is
    ''' pointed at the workspace diagram.
    ''' </summary>
    Private Sub InitializeOverview()

        FormOverview = New WrkspaceOV
        FormOverview.FormBorderStyle = FormBorderStyle.None
        FormOverview.TopLevel = False
        FormOverview.DiagramMap.Observed = FORMWorkspace.DiagramWS

        FormOverview.Dock = DockStyle.Fill
        FormOverview.Text = "Workspace Overview"

    End Sub

    ''' <summary>
    ''' Creates the checklist the same way as the overview. Its colours come from MDIBackColorLight,
    ''' which SetStyles recomputes and then applies to this form again.
    ''' </summary>
    Private Sub Initializechecklist()

        FormChecklist = New CheckListForm()
        FormChecklist.FormBorderStyle = FormBorderStyle.None
        FormChecklist.TopLevel = False
        FormChecklist.Dock = DockStyle.Fill
        FormChecklist.Text = "Checklist"

        FormChecklist.BackColor = FORMMDI.MDIBackColorLight
        FormChecklist.CheckListUC_OnForm.BackColor = FORMMDI.MDIBackColorLight

    End Sub

    ''' <summary>
    ''' Runs the "Fit" zoom on whichever diagram belongs to the active primary window. Any other
    ''' primary window is ignored.
    ''' </summary>
    Private Sub RibbonButton1_Click(sender As Object, e As EventArgs)

        Select Case FORMMDI.PrimaryWindowActive

            Case PrimaryWindowEnum.WORKSPACE_WINDOW

                FORMMenus.DoZoom("Fit", FORMWorkspace.DiagramWS)

            Case PrimaryWindowEnum.VISUAL_REPORT_WINDOW

                FORMMenus.DoZoom("Fit", FORMVisual.DiagramVR)

        End Select

    End Sub

    ''' <summary>
    ''' Called when the active document changes. It records the primary window, toggles the Tools
    ''' windows and sets up the side tabs on FORMMDIControls. Every exception is caught at the end,
    ''' so a failure partway through leaves the tabs in whatever state they had reached.
    ''' </summary>
    Friend Sub ActiveContentChanged(frm As Form)

        ' Skips all UI work once the application has started exiting.
        If ApplicationExiting Then Exit Sub

        FORMMDI.DeactivateHelperForms(False)

        Dim frmI As Form

        ' Activating the toolstrip form must not change the tabs it hosts.
        If frm Is FORMMDIControls Then Exit Sub  'leave tool if this is the toolstrip

        Try

            If (frm Is FORMWorkspace) Or (frm Is FORMInput) Or (frm Is FORMOutput) Or (frm Is FORMVisual) Or (frm Is FormGraphTabber) Then

                ' Forms named "Tools" are shown only while the workspace is active and hidden for
                ' the other four main windows. Errors while walking OpenForms are ignored so the
                ' tab setup still runs.
                If frm IsNot FORMWorkspace Then

                    Try
                        For Each frmI In My.Application.OpenForms
                            If frmI.Name = "Tools" Then frmI.Hide()
                        Next
                    Catch ex As Exception
                    End Try
                Else

                    Try
                        For Each frmI In My.Application.OpenForms
                            If frmI.Name = "Tools" Then frmI.Show()
                        Next
                    Catch ex As Exception
                    End Try

                End If


                ' Select Case True runs the first branch whose identity test matches the activated
                ' form.
                Select Case True

                    Case frm Is FORMWorkspace : WindowPrimary(PrimaryWindowEnum.WORKSPACE_WINDOW)
                    Case frm Is FORMInput : WindowPrimary(PrimaryWindowEnum.MODEL_DATA_WINDOW)
                    Case frm Is FORMOutput : WindowPrimary(PrimaryWindowEnum.OUTPUT_WINDOW)
                    Case frm Is FORMVisual : WindowPrimary(PrimaryWindowEnum.VISUAL_REPORT_WINDOW)
                    Case frm Is FormGraphTabber : WindowPrimary(PrimaryWindowEnum.GRAPH_RESULTS_WINDOW)

                End Select

            ElseIf frm.Text = "Sizing" Then
                ' The sizing form is recognised by its caption. Its panel is reloaded with the
                ' got-focus reason before it becomes the primary window.
                FORMSizingPanel.ReloadActiveSizingPanel(SizingConfigPanelForm.WorkspaceSizingChangeEnum.workspaceSizingGotFocus)
                WindowPrimary(PrimaryWindowEnum.SIZING_WINDOW)
            End If


            'set scenario selection tab

            If frm Is FormGraphTabber Then

                ' The graph window shows only the graph list tab, and that tab is selected.
                FORMMDIControls.tbGraphList.PageVisible = True
                FORMMDIControls.tbTransientObject.PageVisible = False
                FORMMDIControls.tbPipeAnimation.PageVisible = False
                FORMMDIControls.tbProperties.PageVisible = False

                FORMMDIControls.tabTop.SelectedTabPage = FORMMDIControls.tbGraphList


            ElseIf frm Is FORMWorkspace Then

                FORMMDIControls.tbProperties.PageVisible = True
                FORMMDIControls.tbGraphList.PageVisible = False
                FORMMDIControls.tbTransientObject.PageVisible = False
                FORMMDIControls.tbPipeAnimation.PageVisible = False

                ' If the remembered side tab is still visible it is restored; otherwise the
                ' scenario tab is selected. If nothing was remembered, the current selection is
                ' left alone.
                If LastActiveSideTab Is Nothing Then

                ElseIf LastActiveSideTab.PageVisible Then
                    FORMMDIControls.tabTop.SelectedTabPage = LastActiveSideTab
                Else
                    FORMMDIControls.tabTop.SelectedTabPage = FORMMDIControls.tbScenario 'set properties tab
                End If

            ElseIf frm Is FORMVisual Then

                ' The animation tab appears, and is selected, only when output exists, the visual
                ' report has content and animation is on. If any of the three is false, the
                ' remembered-tab rule is used instead.
                If (OutputData.IsThereOutput And FORMVisual.ContentExists And VisualOutput.AnimateOn) Then
                    FORMMDIControls.tbPipeAnimation.PageVisible = True
                    FORMMDIControls.tabTop.SelectedTabPage = FORMMDIControls.tbPipeAnimation
                Else
                    FORMMDIControls.tbPipeAnimation.PageVisible = False

                    If LastActiveSideTab Is Nothing Then

                    ElseIf LastActiveSideTab.PageVisible Then
                        FORMMDIControls.tabTop.SelectedTabPage = LastActiveSideTab
                    Else
                        FORMMDIControls.tabTop.SelectedTabPage = FORMMDIControls.tbScenario 'set properties tab
                    End If
                End If

                FORMMDIControls.tbGraphList.PageVisible = False
                FORMMDIControls.tbProperties.PageVisible = False
                FORMMDIControls.tbTransientObject.PageVisible = False

            Else

                ' For any other form, a missing remembered tab or one that is scenario, properties
                ' or the tab control itself is reset to scenario and selected. Any other
                ' remembered tab is kept and the selection is not changed.
                If LastActiveSideTab Is Nothing Then
                    LastActiveSideTab = FORMMDIControls.tbScenario
                    FORMMDIControls.tabTop.SelectedTabPage = FORMMDIControls.tbScenario 'set properties tab
                ElseIf LastActiveSideTab Is FORMMDIControls.tbScenario Then 'scenario is locked always to be visible
                    LastActiveSideTab = FORMMDIControls.tbScenario
                    FORMMDIControls.tabTop.SelectedTabPage = FORMMDIControls.tbScenario 'set properties tab
                ElseIf LastActiveSideTab Is FORMMDIControls.tbProperties Then
                    LastActiveSideTab = FORMMDIControls.tbScenario
                    FORMMDIControls.tabTop.SelectedTabPage = FORMMDIControls.tbScenario 'set properties tab
                ElseIf LastActiveSideTab Is FORMMDIControls.tabTop Then
                    LastActiveSideTab = FORMMDIControls.tbScenario
                    FORMMDIControls.tabTop.SelectedTabPage = FORMMDIControls.tbScenario 'set properties tab
                End If

                FORMMDIControls.tbGraphList.PageVisible = False

                FORMMDIControls.tbTransientObject.PageVisible = False
                FORMMDIControls.tbProperties.PageVisible = False
                FORMMDIControls.tbPipeAnimation.PageVisible = False

            End If


            'the properties tab is always visible.
            FORMMDIControls.tbScenario.PageVisible = True

            ' At ComplexityLevel 100 or more, the scenario tab and all tab headers are hidden. The
            ' properties tab is then reused as an information panel for the active window. For
            ' example, with FORMInput active it becomes visible with the title "Model Data" and a
            ' button for the Model Data Control.
            If ComplexityLevel >= 100 Then
                FORMMDIControls.tbScenario.PageVisible = False
                FORMMDIControls.tabTop.ShowTabHeader = DevExpress.Utils.DefaultBoolean.False
                'set Properties tab for DBControls on other forms
                Select Case True

                    ' The graph window needs no change at this level.
                    Case frm Is FormGraphTabber

                    ' The workspace keeps its tab visibility. The selected object is cleared from
                    ' the status bar and a prompt is shown in its place.
                    Case frm Is FORMWorkspace 'keep visibility of tab
                        LastCaption = ""
                        UpdateStatusBarObjectInfo(False)  ' i take away object from status bar when we click on modekl data!
                        WrkspaceObjProps1.lblInfo.Text = "Select an object on the Workspace to see properties here."
                        WrkspaceObjProps1.btnInfo.Visible = False

                    Case frm Is FORMInput
                        FORMMDIControls.tbProperties.PageVisible = True

                        WrkspaceObjProps1.HideData()

                        ' The tab icon is taken from the docked document for the same window, so
                        ' the side tab matches its document.
                        FORMMDIControls.tbProperties.Image = DockLayer.GetDocument(PrimaryWindowEnum.MODEL_DATA_WINDOW).Image
                        FORMMDIControls.tbProperties.Text = "Model Data"
                        FORMMDI.DockLayer.DockPanelScenario.Text = "Model Data"

                        WrkspaceObjProps1.lblInfo.Text = "To customize the model data select ""Model Data Control"" from the Tools menu or click here:"
                        WrkspaceObjProps1.btnInfo.Image = FORMMDI.tb_View_ModelDataControl.Image
                        WrkspaceObjProps1.btnInfo.Text = "Model Data Control"
                        WrkspaceObjProps1.btnInfo.Visible = True

                    Case frm Is FORMOutput
                        FORMMDIControls.tbProperties.PageVisible = True

                        WrkspaceObjProps1.HideData()

                        FORMMDIControls.tbProperties.Image = DockLayer.GetDocument(PrimaryWindowEnum.OUTPUT_WINDOW).Image
                        FORMMDIControls.tbProperties.Text = "Output"
                        FORMMDI.DockLayer.DockPanelScenario.Text = "Output"
                        WrkspaceObjProps1.lblInfo.Text = "To customize the output select ""Output Control"" from the Tools menu or click here:"
                        WrkspaceObjProps1.btnInfo.Image = FORMMDI.tb_View_OutputControl.Image
                        WrkspaceObjProps1.btnInfo.Text = "Output Control"
                        WrkspaceObjProps1.btnInfo.Visible = True
                    Case frm Is FORMVisual
                        FORMMDIControls.tbProperties.PageVisible = True

                        WrkspaceObjProps1.HideData()

                        FORMMDIControls.tbProperties.Image = DockLayer.GetDocument(PrimaryWindowEnum.VISUAL_REPORT_WINDOW).Image
                        FORMMDIControls.tbProperties.Text = "Visual Report"
                        FORMMDI.DockLayer.DockPanelScenario.Text = "Visual Report"
                        WrkspaceObjProps1.lblInfo.Text = "To customize the Visual Report select ""Visual Report Control"" from the Tools menu or click here:"
                        WrkspaceObjProps1.btnInfo.Image = FORMMDI.tb_View_VisualReportControl.Image
                        WrkspaceObjProps1.btnInfo.Text = "Visual Report Control"
                        WrkspaceObjProps1.btnInfo.Visible = True

                End Select

            End If

        Catch ex As Exception

        End Try


    End Sub

    Private Sub RibbonButton1_Click_1(sender As Object, e As EventArgs)
        FORMMDI.WindowsSet(ArrangeWindowsEnum.Horizontal2)
    End Sub

    Private Sub RibbonButton2_Click(sender As Object, e As EventArgs)
        FORMMDI.WindowsSet(ArrangeWindowsEnum.Tile4)
    End Sub

    ''' <summary>
    ''' Style settings read by SetStyles and saved by WriteMDIStyle.
    ''' </summary>
    Friend Property MDIBackColor As Color
    Friend Property MDIBackColorLight As Color
    Friend Property MDIShowTitles As Boolean
    Friend Property WorkspaceToolBarStyle As AFTToolstripVisualStyle
    Friend Property GridStyle As C1.Win.C1FlexGrid.VisualStyle

    ''' <summary>
    ''' Where the scenario dock panel sits and whether it auto-hides. SetStyles reads it.
    ''' </summary>
    Friend Property ScenarioPanelDock As DockOptionsEnum

    ''' <summary>
    ''' Order matters here: the dock position is set first, then the base colour is fixed, then the
    ''' light colour is derived from it before any view, checklist or form uses that light colour.
    ''' The method ends by reapplying the resize rule and processing pending UI events.
    ''' </summary>
    Friend Sub SetStyles()

        ' The panel is made visible first, so a ScenarioPanelDock value not listed below still
        ' leaves a visible panel at its current dock.
        FORMMDI.DockLayer.DockPanelScenario.Visibility = DockVisibility.Visible
        Select Case ScenarioPanelDock
            Case DockOptionsEnum.DockLeft
                FORMMDI.DockLayer.DockPanelScenario.Dock = DevExpress.XtraBars.Docking.DockingStyle.Left
                FORMMDI.DockLayer.DockPanelScenario.Visibility = DockVisibility.Visible
            Case DockOptionsEnum.DockLeftAutoHide
                FORMMDI.DockLayer.DockPanelScenario.Dock = DevExpress.XtraBars.Docking.DockingStyle.Left
                FORMMDI.DockLayer.DockPanelScenario.Visibility = DockVisibility.AutoHide
            Case DockOptionsEnum.DockRight
                FORMMDI.DockLayer.DockPanelScenario.Dock = DevExpress.XtraBars.Docking.DockingStyle.Right
                FORMMDI.DockLayer.DockPanelScenario.Visibility = DockVisibility.Visible
            Case DockOptionsEnum.DockRightAutoHide
                FORMMDI.DockLayer.DockPanelScenario.Dock = DevExpress.XtraBars.Docking.DockingStyle.Right
                FORMMDI.DockLayer.DockPanelScenario.Visibility = DockVisibility.AutoHide
        End Select
        ' Color equality also compares the known-colour identity, so only the SystemColors.Control
        ' value itself matches. A plain colour with the same ARGB is not replaced. A match becomes
        ' RGB 227, 230, 232.
        If MDIBackColor = System.Drawing.SystemColors.Control Then  'layers of base controls show colors equal to SystemColors.Control, so use a fixed back color instead
            MDIBackColor = System.Drawing.Color.FromArgb(227, 230, 232)
        End If


        FORMWorkspace.SetToolstripStyle()


        ' A lighter shade of the base colour, made with ControlPaint.Light at 0.75. It is used
        ' below for the form background, the view gradients and the checklist.
        MDIBackColorLight = ControlPaint.Light(FORMMenus.MDIBackColor, 0.75)


        'this is to set icon color
        FormGraphTabber.DocumentManager1.BarAndDockingController = DockLayer.BarAndDockingController1

        ' Each tabbed view gets a two-colour background: the light shade as BackColor2, and a
        ' darker or the base colour as BackColor.
        CType(FORMMDI.DockLayer.TabbedView1, BaseView).Appearance.BackColor2 = FORMMenus.MDIBackColorLight
        CType(FORMMDI.DockLayer.TabbedView1, BaseView).Appearance.BackColor = ControlPaint.Dark(FORMMenus.MDIBackColor)


        CType(FormGraphTabber.TabbedView1, BaseView).Appearance.BackColor2 = FORMMenus.MDIBackColorLight
        CType(FormGraphTabber.TabbedView1, BaseView).Appearance.BackColor = FORMMenus.MDIBackColor


        ' The checklist may not have been created yet, so any error here is ignored.
        Try
            FormChecklist.BackColor = FORMMDI.MDIBackColorLight
            FormChecklist.CheckListUC_OnForm.BackColor = FORMMDI.MDIBackColorLight
        Catch
        End Try

        FORMMDI.BackColor = MDIBackColorLight
        FORMMDI.GraphList.BackColor = FORMMenus.MDIBackColor
        Try

        Catch ex As Exception
        End Try

        FORMGraphFormatting.BackColor = Color.White
        FORMGraphData.BackColor = Color.White

        ' Both the input and output forms get the Input control type.
        SetFormStyles(FORMInput, CommonControls.ControlTypeEnum.Input)
        SetFormStyles(FORMOutput, CommonControls.ControlTypeEnum.Input)

        ' Calls the resize handler directly to reapply floating-window visibility; the handler
        ' does not use its arguments. DoEvents then lets pending repaints run.
        MDI_Form_Resize(Nothing, Nothing)

        My.Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Writes one "key= value" line per setting to an already open file number. MainTabStyle,
    ''' SecondaryTabStyle and StatusBarStyle are always written as 0. Enum values are written
    ''' through CStr or CInt, and the Boolean is written as True or False.
    ''' </summary>
    Friend Sub WriteMDIStyle(ByRef FileNum As Integer)
        With FORMMenus
            PrintLine(FileNum, "VisualTheme= " + currentTheme)
            PrintLine(FileNum, "MainTabStyle= 0")
            PrintLine(FileNum, "SecondaryTabStyle= 0")

            PrintLine(FileNum, "GridStyle= " + CStr(.GridStyle))

            PrintLine(FileNum, "StatusBarStyle= 0")

            PrintLine(FileNum, "ShowWindowTitles= " + CStr(.MDIShowTitles))
            ' The colour is saved as an OLE colour integer through ColorTranslator.ToOle rather
            ' than as ARGB.
            PrintLine(FileNum, "MenuBackColor= " + CStr(ColorTranslator.ToOle(.MDIBackColor)))
            PrintLine(FileNum, "ScenarioPanelDock= " + CStr(.ScenarioPanelDock()))
        End With

        ' The toolbox style is written last, outside the With block, as the integer value of its
        ' enum.
        PrintLine(FileNum, "ToolboxStyle= " + CInt(FORMMenus.WorkspaceToolBarStyle).ToString())

    End Sub


End Class
