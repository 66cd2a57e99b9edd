' Builds and re-shows the main window's docked layout: on first call InitializeMainForms creates
' each primary form, embeds it borderless in a DevExpress dock panel or tab page, fills the shared
' GraphIcons list and sets up the default graph group, renumber tool, checklist and overview,
' while later calls only reload the workspace form. ShowWindow and ShowControl do the embedding,
' turning a Form into a non-top-level child before it is added to a container. Initiialize is the
' startup path: it sets global toolbar and tooltip flags with MDILoadFlag raised, loads images,
' calls InitializeMainForms and then creates the iterate form. InitializeGraphForms separately
' rebuilds the graph data and formatting panes, and the closing handler sends user close requests
' to MNU_FileExit.
Imports ArrowGlobals
Imports ArrowPropertiesGlobals
Imports ArrowWorkspaceGlobals
Imports DevExpress.XtraBars
Imports Microsoft.VisualBasic.DateAndTime
Imports Microsoft.VisualBasic.ApplicationServices
Imports CommonFiles
Imports CommonTypes
Imports CommonCodeV8
Imports CommonStrings

Partial Friend Class MDI_Form
    Inherits System.Windows.Forms.Form

    ' Bit of code to display panels on main form ...!!!MDI Child Forms

    Public Sub InitializeMainForms()

        ' MainFormsLoaded guards the one-time build: on a repeat call the forms already exist, so
        ' only the workspace form's load handler is rerun with null sender and args, and the code
        ' after End If still runs on both paths.
        If MainFormsLoaded Then
            FORMWorkspace.Form_Load(Nothing, Nothing)
        Else
            MainFormsLoaded = True

            ' The dock layer is hidden and the tabbed view's layout updates are batched until
            ' EndUpdate at the end of this branch, so the panels are filled without a redraw after
            ' each step.
            DockLayer.Visible = False
            DockLayer.TabbedView1.BeginUpdate()
            ' Each primary window document, looked up by its PrimaryWindowEnum value, gets its tab
            ' icon.
            DockLayer.GetDocument(PrimaryWindowEnum.WORKSPACE_WINDOW).Image = My.Resources.aft16_hammer
            DockLayer.GetDocument(PrimaryWindowEnum.MODEL_DATA_WINDOW).Image = My.Resources.aft16_Notebook_Blue_Details
            DockLayer.GetDocument(PrimaryWindowEnum.OUTPUT_WINDOW).Image = My.Resources.aft16_Datasheet_View
            DockLayer.GetDocument(PrimaryWindowEnum.GRAPH_RESULTS_WINDOW).Image = My.Resources.renvevia16_chart_curve
            DockLayer.GetDocument(PrimaryWindowEnum.VISUAL_REPORT_WINDOW).Image = My.Resources.aft16_eye
            DockLayer.GetDocument(PrimaryWindowEnum.SIZING_WINDOW).Image = My.Resources.aft16_Ruler

            ' These global form variables are what the repeat-call path and the label-hiding lines
            ' at the end of this method rely on, so they are assigned before being embedded.
            FORMWorkspace = New WorkspaceForm()
            ShowWindow(FORMWorkspace, DockLayer.DockPanel1)

            FORMInput = New InputForm()
            FORMOutput = New OutputForm()
            ShowWindow(FORMInput, DockLayer.DockPanel2)
            ShowWindow(FORMOutput, DockLayer.DockPanel3)

            ' The tabber is created before the graph form but embedded after it, so FORMGraph and
            ' its alias FORMGraphChild already exist when the tabber's panel is shown.
            FormGraphTabber = New GraphTabber()

            FORMGraph = New GraphForm
            FORMGraphChild = FORMGraph
            FORMGraph.Dock = DockStyle.Fill
            FORMGraph.Show()

            ShowWindow(FormGraphTabber, DockLayer.DockPanel4)

            FORMVisual = New VisualForm()
            ShowWindow(FORMVisual, DockLayer.DockPanel5)

            FORMSizingPanel = New SizingConfigPanelForm()
            ShowWindow(FORMSizingPanel, DockLayer.DockPanel6)

            ' The scenario manager and properties forms go into tab pages of FORMMDIControls, not
            ' dock panels, so they are set up by hand instead of through ShowWindow; TopLevel must
            ' be False before Controls.Add, as WinForms rejects a top-level form as a child.
            ScenarioMgrControl1 = New ScenarioMgrControl
            ScenarioMgrControl1.Dock = DockStyle.Fill
            ScenarioMgrControl1.TopLevel = False
            ScenarioMgrControl1.FormBorderStyle = FormBorderStyle.None
            FORMMDIControls.tbScenario.Controls.Add(ScenarioMgrControl1)
            ScenarioMgrControl1.Show()

            WrkspaceObjProps1 = New WrkspaceObjProps
            WrkspaceObjProps1.Dock = DockStyle.Fill
            WrkspaceObjProps1.TopLevel = False
            WrkspaceObjProps1.FormBorderStyle = FormBorderStyle.None
            FORMMDIControls.tbProperties.Controls.Add(WrkspaceObjProps1)
            WrkspaceObjProps1.Show()

            ' next 12
            GraphIconsUnloaded = 0
            ' Each offset is the first index of a 12-image block, and within every block a colour
            ' keeps the same slot, so an icon's index is offset plus slot: GraphIconsChanged + 2 =
            ' 24 + 2 = 26, the red edit square; the images must therefore be added in exactly this
            ' order.
            GraphIconsloaded = 12
            GraphIconsChanged = GraphIconsloaded + 12
            GraphIconsMultiScenario = GraphIconsChanged + 12
            ' Every block holds eleven coloured squares in the same colour order, then a folder
            ' icon in slot 11; the blocks starting at 48 and 60 have no named offset here.
            GraphIcons.Images.Add(My.Resources.aft16_sqGreenX)
            GraphIcons.Images.Add(My.Resources.aft16_sqbrownX)
            GraphIcons.Images.Add(My.Resources.aft16_sqRedX)
            GraphIcons.Images.Add(My.Resources.aft16_sqblackX)
            GraphIcons.Images.Add(My.Resources.aft16_sqpurpleX)
            GraphIcons.Images.Add(My.Resources.aft16_sqOrangeX)
            GraphIcons.Images.Add(My.Resources.aft16_sqdarkblueX)
            GraphIcons.Images.Add(My.Resources.aft16_sqblueX)
            GraphIcons.Images.Add(My.Resources.aft16_sqPinkX)
            GraphIcons.Images.Add(My.Resources.aft16_sqOliveX)
            GraphIcons.Images.Add(My.Resources.aft16_sqDarkOrangeX)
            GraphIcons.Images.Add(My.Resources.aft16_graphfolderX)

            ' the next 12
            GraphIcons.Images.Add(My.Resources.aft16_sqGreen)
            GraphIcons.Images.Add(My.Resources.aft16_sqbrown)
            GraphIcons.Images.Add(My.Resources.aft16_sqRed)
            GraphIcons.Images.Add(My.Resources.aft16_sqblack)
            GraphIcons.Images.Add(My.Resources.aft16_sqpurple)
            GraphIcons.Images.Add(My.Resources.aft16_sqOrange)
            GraphIcons.Images.Add(My.Resources.aft16_sqdarkblue)
            GraphIcons.Images.Add(My.Resources.aft16_sqblue)
            GraphIcons.Images.Add(My.Resources.aft16_sqPink)
            GraphIcons.Images.Add(My.Resources.aft16_sqOlive)
            GraphIcons.Images.Add(My.Resources.aft16_sqDarkOrange)
            GraphIcons.Images.Add(My.Resources.aft16_graphfolder)

            ' 24-35
            GraphIcons.Images.Add(My.Resources.aft16_sqGreenedit)
            GraphIcons.Images.Add(My.Resources.aft16_sqbrownedit)
            GraphIcons.Images.Add(My.Resources.aft16_sqRededit)
            GraphIcons.Images.Add(My.Resources.aft16_sqblackedit)
            GraphIcons.Images.Add(My.Resources.aft16_sqpurpleedit)
            GraphIcons.Images.Add(My.Resources.aft16_sqOrangeedit)
            GraphIcons.Images.Add(My.Resources.aft16_sqdarkblueedit)
            GraphIcons.Images.Add(My.Resources.aft16_sqblueedit)
            GraphIcons.Images.Add(My.Resources.aft16_sqPinkedit)
            GraphIcons.Images.Add(My.Resources.aft16_sqOliveedit)
            GraphIcons.Images.Add(My.Resources.aft16_sqDarkOrangedit)
            ' Slot 11 of this block and of the last block use the multi folder icon, while the
            ' blocks at 12, 36 and 48 use the plain folder and the first block uses the X folder.
            GraphIcons.Images.Add(My.Resources.aft16_graphfoldermulti)

            ' 36-47
            GraphIcons.Images.Add(My.Resources.aft16_sqGreenXMS)
            GraphIcons.Images.Add(My.Resources.aft16_sqbrownXMS)
            GraphIcons.Images.Add(My.Resources.aft16_sqRedXMS)
            GraphIcons.Images.Add(My.Resources.aft16_sqblackXMS)
            GraphIcons.Images.Add(My.Resources.aft16_sqpurpleXMS)
            GraphIcons.Images.Add(My.Resources.aft16_sqOrangeXMS)
            GraphIcons.Images.Add(My.Resources.aft16_sqdarkblueXMS)
            GraphIcons.Images.Add(My.Resources.aft16_sqblueXMS)
            GraphIcons.Images.Add(My.Resources.aft16_sqPinkXMS)
            GraphIcons.Images.Add(My.Resources.aft16_sqOliveXMS)
            GraphIcons.Images.Add(My.Resources.aft16_sqDarkOrangeXMS)
            GraphIcons.Images.Add(My.Resources.aft16_graphfolder)

            ' 48-59
            GraphIcons.Images.Add(My.Resources.aft16_sqGreenMS)
            GraphIcons.Images.Add(My.Resources.aft16_sqbrownMS)
            GraphIcons.Images.Add(My.Resources.aft16_sqRedMS)
            GraphIcons.Images.Add(My.Resources.aft16_sqblackMS)
            GraphIcons.Images.Add(My.Resources.aft16_sqpurpleMS)
            GraphIcons.Images.Add(My.Resources.aft16_sqOrangeMS)
            GraphIcons.Images.Add(My.Resources.aft16_sqdarkblueMS)
            GraphIcons.Images.Add(My.Resources.aft16_sqblueMS)
            GraphIcons.Images.Add(My.Resources.aft16_sqPinkMS)
            GraphIcons.Images.Add(My.Resources.aft16_sqOliveMS)
            GraphIcons.Images.Add(My.Resources.aft16_sqDarkOrangeMS)
            GraphIcons.Images.Add(My.Resources.aft16_graphfolder)

            ' 60-71
            GraphIcons.Images.Add(My.Resources.aft16_sqGreeneditMS)
            GraphIcons.Images.Add(My.Resources.aft16_sqbrowneditMS)
            GraphIcons.Images.Add(My.Resources.aft16_sqRededitMS)
            GraphIcons.Images.Add(My.Resources.aft16_sqblackeditMS)
            GraphIcons.Images.Add(My.Resources.aft16_sqpurpleeditMS)
            GraphIcons.Images.Add(My.Resources.aft16_sqOrangeeditMS)
            GraphIcons.Images.Add(My.Resources.aft16_sqdarkblueeditMS)
            GraphIcons.Images.Add(My.Resources.aft16_sqblueeditMS)
            GraphIcons.Images.Add(My.Resources.aft16_sqPinkeditMS)
            GraphIcons.Images.Add(My.Resources.aft16_sqOliveeditMS)
            GraphIcons.Images.Add(My.Resources.aft16_sqDarkOrangeditMS)
            GraphIcons.Images.Add(My.Resources.aft16_graphfoldermulti)

            ' The graph list fills the first panel of the graph controls, with a one-pixel top
            ' gap, and BringToFront puts it on top of that panel's z-order.
            GraphList = New GraphListUC
            GraphList.Dock = DockStyle.Fill
            GraphList.TopLevel = False
            GraphList.FormBorderStyle = 0

            FORMMDIControls.MdiControlsGraph1.DockPanel1.Controls.Add(GraphList)
            GraphList.Padding = New Padding(0, 1, 0, 0)
            GraphList.BringToFront()
            GraphList.Show()

            ' Graph state is reset to a single root group keyed by the empty string and shown as
            ' My Graphs; the same empty key is passed to the CGraphGroup constructor, and graph
            ' sets start empty.
            CurrentGraphGroups.Clear()
            Dim newcurrentgraphgroup As New CGraphGroup("")
            newcurrentgraphgroup.DisplayName = "My Graphs"
            CurrentGraphGroups.Add("", newcurrentgraphgroup)
            CurrentGraphSets.Clear()

            Renumberer = New WrkspaceRenumberUC
            Renumberer.Dock = DockStyle.Fill
            Renumberer.TopLevel = False
            Renumberer.FormBorderStyle = 0

            ' Renumber defaults are numbering from 1 in steps of 1, junctions only, with conflicts
            ' resolved automatically; Text is given an Integer and relies on implicit conversion
            ' to the string 1.
            Renumberer.TXT_NextNumber.Text = 1
            Renumberer.TXT_RenumberIncrement.Text = 1
            Renumberer.OPT_ObjectRenumber_JctOnly.Checked = True
            Renumberer.OPT_RenumberConflict_Automatic.Checked = True

            FORMMDIControls.tbRenumber.Controls.Add(Renumberer)
            Renumberer.Show()
            ' The renumber page is built and populated now but left hidden when this method
            ' returns.
            FORMMDIControls.tbRenumber.PageVisible = False

            ' FormChecklist and FormOverview are read straight after these calls, so each
            ' initialising call must come before its form is added and shown.
            Initializechecklist()
            FORMMDIControls.GroupControl1.Controls.Add(FormChecklist)
            FormChecklist.Show()

            InitializeOverview()
            FORMMDIControls.tbOverview.Controls.Add(FormOverview)
            FormOverview.Show()

            ' The scenario tab is selected before the controls form is placed so the panel opens
            ' on it.
            FORMMDIControls.tabTop.SelectedTabPage = FORMMDIControls.tbScenario

            ' FORMMDIControls goes into the scenario dock panel through ShowControl, which sizes
            ' it once from that panel's current size.
            ShowControl(FORMMDIControls)

            ' Graphs are cleared only after every graph form and the tabber are in place.
            FormGraphTabber.ClearGraphs(True)

            ' EndUpdate and Visible close the batch opened at the start of this branch, after
            ' every panel is filled.
            DockLayer.TabbedView1.EndUpdate()
            DockLayer.Visible = True
        End If

        ' Runs on both first and repeat calls: alerts are shown and the powered-by label on five
        ' main forms is hidden, so these forms must already exist, which on a repeat call holds
        ' from the first build.
        FORMMDI.DisplayAlerts()
        FORMWorkspace.AftLabelPoweredBy1.Visibility = BarItemVisibility.Never
        FORMInput.AftLabelPoweredBy1.Visibility = BarItemVisibility.Never
        FORMOutput.AftLabelPoweredBy1.Visibility = BarItemVisibility.Never
        FORMVisual.AftLabelPoweredBy1.Visibility = BarItemVisibility.Never
        FormGraphTabber.AftLabelPoweredBy1.Visibility = BarItemVisibility.Never
    End Sub

    Public Sub InitializeGraphForms()

        ' The data pane's container is emptied before re-adding; FORMGraphData is created only
        ' when Nothing and otherwise reused, and Init runs after Show on every call.
        FORMMDIControls.MdiControlsGraph1.Dockpanel2.Controls.Clear()

        If FORMGraphData Is Nothing Then FORMGraphData = New GraphDataForm
        FORMGraphData.TopLevel = False
        FORMGraphData.FormBorderStyle = 0
        ' Dock = 5 is DockStyle.Fill and FormBorderStyle 0 is None.
        FORMGraphData.Dock = 5
        FORMMDIControls.MdiControlsGraph1.Dockpanel2.Controls.Add(FORMGraphData)
        ' SendToBack followed by BringToFront leaves the form on top of the panel's z-order.
        FORMGraphData.SendToBack()
        FORMGraphData.BringToFront()
        FORMGraphData.Show()
        FORMGraphData.Init()

        FORMMDIControls.MdiControlsGraph1.dockpanel3.Controls.Clear()

        ' Unlike the data form, the formatting form is created anew on every call after its panel
        ' is cleared.
        FORMGraphFormatting = New GraphFormattingForm
        FORMGraphFormatting.TopLevel = False
        FORMGraphFormatting.FormBorderStyle = 0
        FORMGraphFormatting.Dock = 5
        FORMMDIControls.MdiControlsGraph1.dockpanel3.Controls.Add(FORMGraphFormatting)
        FORMGraphFormatting.SendToBack()
        FORMGraphFormatting.BringToFront()
        FORMGraphFormatting.Show()
    End Sub

    Public Sub PaneResize(o As Object, e As EventArgs)

        Try
        Catch ex As Exception
        End Try

    End Sub

    Public Sub ShowWindow(ByRef w As Form, DockPanel As DevExpress.XtraBars.Docking.DockPanel)
        Dim newVisual As Form

        newVisual = w

        ' The form is made borderless and non-top-level before it is added, as WinForms throws
        ' when a top-level form is added to a container; w is ByRef but is never reassigned.
        newVisual.FormBorderStyle = 0
        newVisual.TopLevel = False
        newVisual.Show()
        newVisual.Dock = DockStyle.Fill
        ' The form's Text at this moment becomes both the panel's tab text and caption, so a
        ' form's title must be set before it is passed in.
        DockPanel.TabText = newVisual.Text
        DockPanel.Text = newVisual.Text
        DockPanel.Controls.Add(newVisual)
    End Sub

    Public Sub ShowControl(ByRef w As Form)
        Dim newVisual As Form

        newVisual = w

        newVisual.FormBorderStyle = 0
        newVisual.TopLevel = False
        newVisual.Show()
        DockLayer.DockPanelScenario.Controls.Add(newVisual)
        ' Unlike ShowWindow the form is not docked: it sits at (-1,-1) and is sized from the
        ' panel's current size, so a 300 by 500 panel gives a 306 by 502 form that overlaps the
        ' panel's left and top by a pixel and overruns its right and bottom; with no docking or
        ' anchor set here it keeps that size if the panel later resizes.
        newVisual.Dock = DockStyle.None
        newVisual.Left = -1
        newVisual.Top = -1
        newVisual.Width = DockLayer.DockPanelScenario.Width + 6
        newVisual.Height = DockLayer.DockPanelScenario.Height + 2
    End Sub

    Public Sub Initiialize()

        ' Each step is logged to the debug file only when GeneralDebugFlag holds the startup
        ' value; the logging does not change what the method does.
        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Starting MDIForm_Initialize")
        Dim dateA As Integer, dateB As Integer

        ' MDILoadFlag stays True through image loading, main form setup and the toolbar file
        ' checks, and is cleared near the end of this method.
        MDILoadFlag = True
        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Setting SuppressToolbarComboEvent")
        SuppressToolbarComboEvent = False

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Setting ToolbarsTextStyle")

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Setting ShowTooltipsOnToolbars")
        ShowTooltipsOnToolbars = True

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Setting ShowTooltipsOnToolbox")
        ShowTooltipsOnToolbox = True

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Setting ShowTooltipsOnJunctions")
        ShowTooltipsOnJunctions = True

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Setting DockableMainMenu")
        DockableMainMenu = True

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Done with MDIForm_Initialize")

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("MDIForm_Initialize Error = " + ToSTR(Err.Number) + " (" + Err.Description + ")")

        ' The optimization toolbar button is hidden on every startup.
        FORMMenus.tsb_Optimization.Visible = False

        Dim NewFont1 = New Font("Arial Narrow", 8)

        Dim appname As String

        ' Images are loaded before the main forms are built, and FORMIterate is created only after
        ' InitializeMainForms returns.
        LoadImages()

        InitializeMainForms()

        FORMIterate = New IterateForm

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Starting MDIForm_Load")

        ' appname is the file name of PathObj entry 12, the base from which BuildFilePath derives
        ' the default toolbar path.
        appname = PathObj(12).FileName

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("GetToolTag Formmenus.tb_HELP_ABOUT 1")
        Dim custometb As String

        custometb = CustomToolbarFileName
        ' In viewer mode the custom toolbar path is emptied, and the default path is emptied the
        ' same way, before each FileExists check.
        If ViewerVersion Then
            custometb = ""
        End If
        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Checking FileExists -> " + custometb)

        ' When the custom toolbar file exists and the date comparison holds, that file is deleted
        ' with Kill; when it does not exist, the default path built from appname is only checked
        ' and logged.
        If FileExists(custometb) Then
            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Loading ABR_Main 1")
            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("GetToolTag Formmenus.tb_HELP_ABOUT 2")
            If Math.Abs(dateA) > Math.Abs(dateB) Then
                If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("The Builtin toolbar is newer")
                custometb = BuildFilePath(appname, 1)
                custometb = CustomToolbarFileName
                Kill(custometb)
            End If
        Else
            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("BuildFilePath DefaultTBName -> " + appname)
            custometb = BuildFilePath(appname, 1)
            If ViewerVersion Then
                custometb = ""
            End If
            If FileExists(custometb) Then
                If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Loading ABR_Main 2 -> " + custometb)
            End If
        End If

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Checking EXE_Mode")

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Setup WORKSPACE_WINDOW")

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Setup MODEL_DATA_WINDOW")
        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Setup OUTPUT_WINDOW")

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Setup VISUAL_REPORT_WINDOW")

        ' Cleared here once all startup steps have run.
        MDILoadFlag = False

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Done with MDIForm_Load")

    End Sub

    Private Sub MDI_Form_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    Private Sub MDIFormClosing(eventSender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Helper forms are deactivated on every close attempt, including the ones cancelled below.
        FORMMDI.DeactivateHelperForms(False)

        ' A close caused by Application.Exit is let through; any other reason, such as the user's
        ' close box, is cancelled and MNU_FileExit is called instead.
        If e.CloseReason = CloseReason.ApplicationExitCall Then
            Exit Sub
        End If

        e.Cancel = True ' Don't let VB immediately unload

        MNU_FileExit()
    End Sub

    Private Sub mClick(sender As Object, e As EventArgs)
    End Sub

End Class
