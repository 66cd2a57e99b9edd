Option Compare Text
Option Strict Off
Option Explicit On

Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraBars

Partial Friend Class MDI_Form
    Inherits System.Windows.Forms.Form


    '-------------------------------------------------
    'Last caption displayed on Properties tab
    '  Used to save time since the captions rarely change
    '  Also, updating the caption seems to be rather slow
    '-------------------------------------------------

    ' Force changes to refresh all undefineds - until we figure out the problem

    ''' <summary>
    ''' Makes wndw the primary view: only its two buttons stay pressed, and the title and status
    ''' label follow it. Status info and menus are refreshed afterwards.
    ''' </summary>
    Private Sub WindowPrimary(ByVal wndw As PrimaryWindowEnum)

        ' Any exception ends the switch silently. Steps after the failing one are skipped, so
        ' PrimaryWindowActive may already hold the new view while the buttons and title do not.
        Try
            PrimaryWindowActive = wndw
            ' 1 marks "not captured"; a captured Boolean is always -1 or 0.
            Dim iODEnabled As Integer = 1
            Dim iModelEnabled As Integer = 1
            Select Case wndw
                Case PrimaryWindowEnum.GRAPH_RESULTS_WINDOW
                Case PrimaryWindowEnum.MODEL_DATA_WINDOW
                Case PrimaryWindowEnum.OUTPUT_WINDOW
                Case PrimaryWindowEnum.VISUAL_REPORT_WINDOW
                Case PrimaryWindowEnum.WORKSPACE_WINDOW
            End Select

            'Throwing lots of exceptions when switching from workspace to output window while animating
            ' Code assumes that ShowData should be disabled. ShowData is downstream of the DiagramWS_Selection_Changed event from VisualReports and animation

            If PrimaryWindowActive = PrimaryWindowEnum.OUTPUT_WINDOW Then
                ' ShowData stays disabled while the output or model data view refreshes below, and
                ' is restored after the Select.
                iODEnabled = FORMMenus.tb_View_ShowData.enabled
                FORMMenus.tb_View_ShowData.Enabled = False
            ElseIf PrimaryWindowActive = PrimaryWindowEnum.MODEL_DATA_WINDOW Then
                iModelEnabled = FORMMenus.tb_View_ShowData.enabled
                FORMMenus.tb_View_ShowData.Enabled = False
            End If

            FORMMenus.tb_Window_GraphResults.Pressed = False
            FORMMenus.tb_Window_ModelData.Pressed = False
            FORMMenus.tb_Window_Output.Pressed = False
            FORMMenus.tb_Window_VisualReport.Pressed = False
            FORMMenus.tb_Window_Workspace.Pressed = False
            FORMMenus.tb_ChangeGraphResultsP.Pressed = False
            FORMMenus.tb_ChangeModelDataP.Pressed = False
            FORMMenus.tb_ChangeOutputP.Pressed = False
            FORMMenus.tb_ChangeVisualReportP.Pressed = False
            FORMMenus.tb_ChangeWorkspaceP.Pressed = False
            ' Nothing before the first switch. The old view's label is cleared before the new one
            ' is picked up.
            If CurrentStatusBarText IsNot Nothing Then
                CurrentStatusBarText.Caption = ""
            End If

            Select Case wndw
                Case PrimaryWindowEnum.GRAPH_RESULTS_WINDOW
                    FORMMenus.tb_Window_GraphResults.Pressed = True
                    FORMMenus.tb_ChangeGraphResultsP.Pressed = True
                    Text = AFTAppName & " - " & ProjectName & " (Graph Results)"
                    PrimaryWindowActive = PrimaryWindowEnum.GRAPH_RESULTS_WINDOW
                    CurrentStatusBarText = FormGraphTabber.SBR_Text
                    Dim strParameters As String = ""

                    strParameters = FORMGraph.GraphGraphset.GetProperties()
                    ' A property string starting with "-1" counts as no saved parameters, so
                    ' GraphParamsLoad gets an empty string.
                    If strParameters.StartsWith("-1") Then
                        strParameters = ""
                    End If

                    FORMGraphData.GraphParamsLoad(strParameters)

                    FORMGraphData.ReInit(False)


                Case PrimaryWindowEnum.MODEL_DATA_WINDOW
                    FORMMenus.tb_Window_ModelData.Pressed = True
                    FORMMenus.tb_ChangeModelDataP.Pressed = True
                    FORMInput.RefreshForm()
                    PrimaryWindowActive = PrimaryWindowEnum.MODEL_DATA_WINDOW
                    Text = AFTAppName & " - " & ProjectName & " (Model Data)"
                    CurrentStatusBarText = FORMInput.SBR_Text
                Case PrimaryWindowEnum.OUTPUT_WINDOW
                    FORMMenus.tb_Window_Output.Pressed = True
                    FORMMenus.tb_ChangeOutputP.Pressed = True
                    FORMOutput.RefreshForm()
                    FORMOutput.Refresh()
                    PrimaryWindowActive = PrimaryWindowEnum.OUTPUT_WINDOW
                    Text = AFTAppName & " - " & ProjectName & " (Output)"
                    CurrentStatusBarText = FORMOutput.SBR_Text
                Case PrimaryWindowEnum.VISUAL_REPORT_WINDOW
                    FORMMenus.tb_Window_VisualReport.Pressed = True
                    FORMMenus.tb_ChangeVisualReportP.Pressed = True
                    PrimaryWindowActive = PrimaryWindowEnum.VISUAL_REPORT_WINDOW
                    Text = AFTAppName & " - " & ProjectName & " (Visual Report)"
                    CurrentStatusBarText = FORMVisual.SBR_Text
                Case PrimaryWindowEnum.WORKSPACE_WINDOW
                    FORMMenus.tb_Window_Workspace.Pressed = True
                    FORMMenus.tb_ChangeWorkspaceP.Pressed = True
                    PrimaryWindowActive = PrimaryWindowEnum.WORKSPACE_WINDOW
                    Text = AFTAppName & " - " & ProjectName & " (Workspace)"
                    CurrentStatusBarText = FORMWorkspace.SBR_Text
                ' The sizing view presses no buttons and takes no status label, so
                ' CurrentStatusBarText keeps the previous view's cleared label.
                Case PrimaryWindowEnum.SIZING_WINDOW
                    PrimaryWindowActive = PrimaryWindowEnum.SIZING_WINDOW
                    Text = AFTAppName & " - " & ProjectName & " (Sizing)"
            End Select

            'The next three lines were causing lots of exceptions.
            If iODEnabled <= 0 Then
                ' ShowData's Enabled was read into an Integer under Option Strict Off, so True
                ' arrives as -1 and False as 0. Both pass the "<= 0" test and the saved state is
                ' written back. The starting value 1 means nothing was saved for this view, so
                ' Enabled is left alone.
                FORMMenus.tb_View_ShowData.Enabled = iODEnabled
            ElseIf iModelEnabled <= 0 Then
                FORMMenus.tb_View_ShowData.Enabled = iModelEnabled
            End If

            Call UpdateStatusBarObjectInfo()

            Call ChangeMenus(PrimaryWindowActive)

            ' MNU_ViewVisualReport(False) runs only when the current image has no parameters and
            ' its control is not open, and not while image 2 is animating. And does not
            ' short-circuit, so all three tests are evaluated.
            If (wndw = PrimaryWindowEnum.VISUAL_REPORT_WINDOW) AndAlso _
               ((VisualOutput.NumTotalParams(VisualOutput.CurrentVRImage) < 1 And Not VisualOutput.VRCtrlOpened(VisualOutput.CurrentVRImage)) And _
               Not ((VisualOutput.CurrentVRImage = 2) And VisualOutput.AnimateOn)) Then
                MNU_ViewVisualReport(False)
            ElseIf wndw = PrimaryWindowEnum.VISUAL_REPORT_WINDOW AndAlso Not FORMVisual.ContentExists AndAlso VisualOutput.CurrentVRImage >= 0 AndAlso VisualOutput.NumTotalParams(VisualOutput.CurrentVRImage) > 0 Then
                ' A report whose picks came with the model is built when its window is shown.
                DisplayVisualReport(True, -1)
            End If

        Catch ex As Exception
            ' Problem
        End Try
    End Sub
    Private Function CheckTransientControlComplete() As Boolean

        'I really don't understand the calling/coding structure of the transient modeProcess 
        'part of this form.  figure out the 'conflict pivot' thing and the transientfreesurface thing and 
        'the reset normal thing and which form owns what and just what the long collection of bools in 
        'CStepprofile all do an figureyourself out.  then maybe we cn change this lame structure.  
        'for now this function used to live in onchecklistactivate() - not sure why because there is some 
        'weirdness in the coding logic with it that suggests this is not the place it belongs

        CheckTransientControlComplete = True
        ' Always returns True.
        Exit Function

    End Function


    ''' <summary>
    ''' Pauses a playing animation and refreshes the menus for the current view.
    ''' </summary>
    Private Sub StatusBarDoubleClick(ByVal o As Object, ByVal e As System.EventArgs)
        Cursor.Current = Cursors.WaitCursor


        ' Only a playing animation is paused; a paused or stopped one is left as it is.
        If FORMGraph.AnimationMode = AnimationModeEnum.AnimationModePlay Then 'Pause Animation on mouse click
            FORMGraph.AnimationMode = AnimationModeEnum.AnimationModePause
        End If
        Call ChangeMenus(PrimaryWindowActive)

        ' A double-click also resets the workspace undo flag to EditNone.
        FORMWorkspace.UndoFlag = editEnum.EditNone

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub TIM_AutoSave_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TIM_AutoSave.Tick

        ' Any nonzero setting enables autosave. The timer keeps ticking, and ticks are ignored
        ' while the setting is 0.
        If GeneralPref.AutoSave <> 0 Then
            AutoSaveObj.Increment()
        End If

    End Sub 'TIM_AutoSave_Tick

    ''' <summary>
    ''' Recomputes ModelReady from the checklist flags without showing the checklist.
    ''' </summary>
    Private Sub UpdateCheckList()
        'non-visual way to get and set checklist flags 
        'called when checklist is not visible (open or not) to automatically keep items checked off even if the corresponding form is not currently available

        Dim i As Integer

        ' Errors are skipped only in EXE_Mode; otherwise they reach the caller.
        If EXE_Mode Then On Error Resume Next

        ' Readiness starts True and each unchecked item can only clear it. Items 1 and 5 never
        ' clear it, and item 8 has no case.
        ModelReady = True
        For i = 0 To 8

            If Not mvarCheckList(i) Then
                Select Case i
                    Case 0 'analysis
                        ModelReady = False

                    Case 1 'undefined objects
                    Case 2 'fluid properties
                        ModelReady = False
                    Case 3 'control systems
                        ModelReady = False
                    Case 4 'goal seeking and control
                        ' Items 4 and 6 test IsAutomatedSizingUsedAny() in opposite directions.
                        ' Item 4 blocks only when automated sizing is used, and item 6 only when
                        ' it is not.
                        If IsAutomatedSizingUsedAny() Then
                            ModelReady = False
                        End If
                    Case 5 'transient controls
                    Case 6 'transient flow objects/sizing
                        If Not IsAutomatedSizingUsedAny() Then
                            ModelReady = False
                        End If
                    Case 7 'owen jets
                        If FORMMDI.gscAccess = gscAccessEnum.gscAccessUse Then
                            ModelReady = False
                        End If
                End Select
            End If
        Next i

    End Sub
    'updates the checklist item flags- non-visual way to get and set checklist flags 
    'called when checklist is not visible (open or not) to automatically keep items checked off even if the corresponding form is not currently available

    Friend Sub SetToolComboIndex(ByRef Tool As System.Windows.Forms.ToolStripComboBox, ByRef Index As Integer)
    End Sub

    ''' <summary>
    ''' Tells whether object definitions are the only thing keeping the model from running, judged
    ''' from ModelReady and the flags.
    ''' </summary>
    Friend Function OnlyObjectsIncomplete() As Boolean
        'passes back the state of this menu - if all stuff but object defs is complete and nothing else, 
        'pass back true.  any one other thing incomplete returns false because you cannot run if anything else is incomplete


        Dim I As Integer

        'if waterfill/purge and goalseek/owen jets and transients are not available (not enabled or not permitted) then no need to check in checklist
        If ModelReady Then
            ' A ready model has nothing incomplete, so the answer is False.
            OnlyObjectsIncomplete = False
        Else
            ' True stays when every unchecked item other than 3 is exempt, even if item 3 is
            ' already checked. A True result only says nothing else blocks a run.
            OnlyObjectsIncomplete = True
            For I = 0 To 8
                ' Index 3 is the item MNU_ViewUndefined sets through Me(3) when all objects are
                ' defined. It is never tested here.
                If I <> 3 Then 'dont check obj def compeltion cuz that what we are trying to decide here
                    If Not mvarCheckList(I) Then
                        If I = 7 And ((GSCEnabled = False) Or (FORMMDI.gscAccess <> gscAccessEnum.gscAccessUse)) Then
                            'owen jets item doesnt need to be checkded off
                        ElseIf I = 5 And ((XTSEnabled = False) Or (FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady)) Then
                            'transients itme doesnt need to be checked off
                        ElseIf I = 1 Then
                            'undefined objects no need to care
                        ElseIf I = 6 And (FORMMDI.costcalcMode = costcalcmodeEnum.costcalcDoNotCalc) Then
                            'sizing and flow obj sizing dont need to be done
                        Else 'if we are still here, then the form is invalid and will therefore prevent running
                            ' The first unchecked item without an exemption ends the loop.
                            OnlyObjectsIncomplete = False
                            GoTo Exit_OnlyObjectsIncomplete
                        End If
                    End If
                End If

            Next I
        End If
Exit_OnlyObjectsIncomplete:
    End Function
    'passes back the state of this menu - if all stuff but object defs is complete and nothing else, pass back true.  
    '  any one other thing incomplete returns false because you cannot run if anything else is incomplete

    Friend Sub SetupAllToolbarCombos()

    End Sub

    Friend Sub MNU_FileExportPDF()
        PrintReport(ExportEnum.pdf)
    End Sub

    Friend Sub MNU_ViewUndefined(CallingForm As System.Windows.Forms.Form)
        'show the undefined objects form

        Dim msg As String
        Dim frm As System.Windows.Forms.Form

        For Each frm In My.Application.OpenForms
        Next


        'make sure there are undefined objects on the workspace & if so, load it up
        If MaxPipeIndex = 0 And MaxJctIndex = 0 Then
            msg = "There are no pipe or junction objects on the Workspace."
            ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

        ElseIf AreAllObjDefined() Then 'handle the case of all defined
            ' All objects are defined, so checklist item 3 is marked done.
            Me(3) = True
            msg = "All pipe and junction objects are defined."
            ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Information, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
        Else

            FORMMDI.SetActiveForm(FORMWorkspace)

            ' Lets the workspace activation be processed before the flag and panels change.
            My.Application.DoEvents()
            ' Set directly rather than through WindowPrimary, so the window buttons, title and
            ' status label are not updated here.
            FORMMDI.PrimaryWindowActive = PrimaryWindowEnum.WORKSPACE_WINDOW

            Dim frmUndefinedObjectsForm As UndefinedObjectsForm = FORMWorkspace.UndefinedObjectsForm1
            FORMWorkspace.Splitter_Undefined.Visible = True
            FORMWorkspace.pnlUndefined.Visible = True
            ' The undefined-objects panel opens 300 pixels wide, and the diagram fills the rest.
            FORMWorkspace.pnlUndefined.Width = 300
            FORMWorkspace.DiagramWS.Dock = DockStyle.Fill
            FORMWorkspace.DiagramWS.BringToFront()
            FORMWorkspace.DiagramWS.Refresh()

            ' Only a checklist caller is closed.
            If TypeOf CallingForm Is CheckListForm Then
                CallingForm.Close()
            End If

            ' Setup the form
            frmUndefinedObjectsForm.LoadListBoxes()
            frmUndefinedObjectsForm.SetStatusGroupHeights()
        End If


    End Sub
    Friend Sub MNU_ViewGSCManager()
        'goal seeking & control manager

        Dim frmGoalSeekCtrl As GSCForm

        Dim msg As String
        ' With GSCEnabled False nothing happens and no message is shown.
        If GSCEnabled Then
            ' Both counts must be nonzero; having only pipes or only junctions gives the message
            ' below.
            If MaxJctIndex > 0 And MaxPipeIndex > 0 Then
                Cursor.Current = Cursors.WaitCursor
                If Not AreThereValidGSCVariables() Then
                    Cursor.Current = Cursors.Default
                    msg = "No valid junction types. Cannot use goal seek and control with current model."
                    ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                Else
                    frmGoalSeekCtrl = New GSCForm
                    ' Always setup the GSC Form
                    frmGoalSeekCtrl.SetInitialInfo()
                    ' Show the GSC Form
                    frmGoalSeekCtrl.ShowDialog(Me)
                    frmGoalSeekCtrl.Dispose()
                    ' Runs after the modal dialog closes, so the labels reflect changes made in
                    ' it.
                    UpdateWorkspaceLabels(0)
                End If
            Else
                msg = "Must have at least one pipe and one junction to open Goal Seek & Control Manager "
                ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Fills the Properties tab from a single selected pipe or junction and clears it for none or
    ''' several. Then sets the status bar counts and refreshes sizing when the model's counts
    ''' change.
    ''' </summary>
    Friend Sub UpdateStatusBarObjectInfo(Optional ByVal ForceRefresh As Boolean = False)
        'updates the caption and props on the tbprops tab with info about the last selected object on the workspace
        '  and updates sbr_text labelds with pipe and jct count on the workspace

        ' ForceRefresh added for speed purposes.
        ' If true then always update, no matter what.
        ' If false then update only if necessary (e.g. may contain old info).

        Dim i As Integer
        Dim pipesSelected As Integer
        Dim jctsSelected As Integer
        Dim objectsSelected As Integer
        Dim Go As Northwoods.Go.GoObject
        Dim oEnumerator As Northwoods.Go.GoCollectionEnumerator
        Dim htblselectedObjs As Hashtable
        Dim strCaption As String
        Dim strPipeInfo As String
        Dim strJctInfo As String

        'simple way to create the longer html string
        Dim strOpenHTML As String = "" &
        "<body " &
            " style=""font-family: 'Verdana'; " &
            "overflow:auto; font-size: x-small; " &
            "border-style: outset; border-width: 1px; " &
            "width: 100%; padding: 0px; margin: 4px"">"
        Dim strCloseHTML As String = "</body></html>"

        Dim coldata As DataSet
        Dim icon As System.Drawing.Bitmap
        Dim strOrigCaption As String
        Dim strNamePart As String
        Dim strNamePartReduced As String

        '-------------------------------------------------
        'Classify the selected objects on the workspace
        '-------------------------------------------------

        objectsSelected = 0
        jctsSelected = 0
        pipesSelected = 0

        htblselectedObjs = New Hashtable()
        oEnumerator = FORMWorkspace.DiagramWS.Selection.GetEnumerator
        ' Selection.Count drives MoveNext. Images count as junctions, and annotations go to
        ' objectsSelected.
        For i = 0 To FORMWorkspace.DiagramWS.Selection.Count - 1
            oEnumerator.MoveNext()
            If TypeOf oEnumerator.Current Is AFTDiagramPipe Then
                pipesSelected += 1
            ElseIf TypeOf oEnumerator.Current Is AFTDiagramJunction Then
                jctsSelected += 1
            ElseIf TypeOf oEnumerator.Current Is AFTDiagramImage Then
                jctsSelected += 1
            ElseIf TypeOf oEnumerator.Current Is RENVEVIADiagramAnnotation Then
                objectsSelected += 1
            End If
            Go = oEnumerator.Current

        Next i

        ' Go holds the last object the enumerator returned, not necessarily the one pipe or
        ' junction counted here. The junction count in this test comes from
        ' SelectedObjs.NumSelectedJcts(), not from jctsSelected.
        If ((pipesSelected + SelectedObjs.NumSelectedJcts()) = 1) And (Go IsNot Nothing) Then
            Try
                'sets the properties information based on the selected pipe or jct icon only 
                If TypeOf Go Is AFTDiagramPipe Then
                    coldata = ObjectData(CType(Go, AFTDiagramPipe).AFTPipe, PopUpConstants.popupAllData, True)
                    strOrigCaption = CType(Go, AFTDiagramPipe).AFTPipe.NumberAndName(True, 1, False)
                    strNamePart = CType(Go, AFTDiagramPipe).AFTLabel.Text
                    icon = FORMWorkspace.ToolboxPipe.Image
                ElseIf TypeOf Go Is AFTDiagramImage Then
                    'this shouldnt happen now
                    coldata = ObjectData(CType(CType(Go, AFTDiagramImage).Parent, AFTDiagramJunction).AFTJunction, PopUpConstants.popupAllData, True)
                    strOrigCaption = CType(CType(Go, AFTDiagramImage).Parent, AFTDiagramJunction).AFTJunction.NumberAndName(True, 1, False)
                    strNamePart = CType(CType(Go, AFTDiagramImage).Parent, AFTDiagramJunction).AFTLabel.Text
                    icon = CType(CType(Go, AFTDiagramImage).Parent, AFTDiagramJunction).Image.Image
                ElseIf TypeOf Go Is AFTDiagramJunction Then
                    coldata = ObjectData(CType(Go, AFTDiagramJunction).AFTJunction, PopUpConstants.popupAllData, True)
                    strOrigCaption = CType(Go, AFTDiagramJunction).AFTJunction.NumberAndName(True, 1, False)
                    strNamePart = CType(Go, AFTDiagramJunction).AFTLabel.Text
                    icon = CType(Go, AFTDiagramJunction).Image.Image
                End If

            Catch ex As Exception
                ' Nothing
            End Try

            Try

                icon = ResizeImage(icon, 16, 16)

                ' LastCaption caches the shown caption, so LoadData and the tab updates run only
                ' when the selected object changes or ForceRefresh is True.
                If strOrigCaption = LastCaption And Not ForceRefresh Then
                Else
                    FORMMDI.WrkspaceObjProps1.LoadData(strOrigCaption, coldata)
                    strNamePartReduced = ""
                    ' Keeps the text before the first "(", e.g. "P5 Supply (2)" gives "P5 Supply "
                    ' with the trailing space kept.
                    If strOrigCaption.Contains("(") Then
                        strNamePartReduced = strOrigCaption.Substring(0, strOrigCaption.IndexOf("("))
                    Else
                        strNamePartReduced = strOrigCaption
                    End If

                    FORMMDIControls.tbProperties.Text = strNamePartReduced

                    If FORMMDIControls.tabTop.SelectedTabPage Is FORMMDIControls.tbProperties Then
                        FORMMDIControls.Text = strNamePartReduced
                    End If
                    If icon Is Nothing Then
                        FORMMDIControls.tbProperties.Image = My.Resources.aft16_text_columns
                    Else
                        FORMMDIControls.tbProperties.Image = icon
                    End If

                    LastCaption = strOrigCaption
                End If

                If FORMMDIControls.tabTop.SelectedTabPage Is FORMMDIControls.tbProperties Then
                    FORMMDI.DockLayer.DockPanelScenario.Text = "Properties - " & FORMMDIControls.tbProperties.Text
                End If

            Catch ex As Exception
                ' Nothing
            End Try
        ElseIf (pipesSelected + SelectedObjs.NumSelectedJcts()) = 0 Then

            ' "Properties" is the marker for the empty panel. The clear runs once, and the next
            ' single selection always differs from it and reloads.
            If LastCaption = "Properties" Then
            Else
                FORMMDI.WrkspaceObjProps1.HideData()
                FORMMDIControls.tbProperties.Text = "Properties"
                If FORMMDIControls.tabTop.SelectedTabPage Is FORMMDIControls.tbProperties Then
                    FORMMDIControls.Text = "Properties"
                End If
                FORMMDIControls.tbProperties.Image = My.Resources.aft16_text_columns

                LastCaption = "Properties"
            End If
            If FORMMDIControls.tabTop.SelectedTabPage Is FORMMDIControls.tbProperties Then
                FORMMDI.DockLayer.DockPanelScenario.Text = "Properties"
            End If
        Else
            If LastCaption = "Properties" Then
            Else
                FORMMDI.WrkspaceObjProps1.HideData()
                FORMMDIControls.tbProperties.Text = "Properties"
                If FORMMDIControls.tabTop.SelectedTabPage Is FORMMDIControls.tbProperties Then
                    FORMMDIControls.Text = "Properties"
                End If
                FORMMDIControls.tbProperties.Image = My.Resources.aft16_text_columns

                LastCaption = "Properties"
            End If
            If FORMMDIControls.tabTop.SelectedTabPage Is FORMMDIControls.tbProperties Then
                FORMMDI.DockLayer.DockPanelScenario.Text = "Properties"
            End If
        End If
        '============END PROP TAB INFO SECTION=============

        'sets the statusbar object counting and associated icons
        Dim NewPipeCount As Integer
        Dim NewJctCount As Integer
        ' With a selection on the workspace, the status bar shows the selected counts. Otherwise
        ' it shows MaxPipeIndex and MaxJctIndex as model totals. This test uses jctsSelected,
        ' which includes images.
        If (PrimaryWindowActive = PrimaryWindowEnum.WORKSPACE_WINDOW) And ((pipesSelected + jctsSelected) > 0) Then
            NewPipeCount = pipesSelected
            NewJctCount = jctsSelected
            FORMWorkspace.SB_JunctionInfo.ImageOptions.Image = My.Resources.aft16_jctSelect
            FORMWorkspace.SB_PipeInfo.ImageOptions.Image = My.Resources.aft16_PipeSelect

        Else
            NewPipeCount = MaxPipeIndex
            NewJctCount = MaxJctIndex
            FORMWorkspace.SB_JunctionInfo.ImageOptions.Image = My.Resources.aft16_jctnotSelect
            FORMWorkspace.SB_PipeInfo.ImageOptions.Image = My.Resources.aft16_PipeNotSelect
        End If
        strPipeInfo = ""
        strJctInfo = ""

        If PrimaryWindowActive = PrimaryWindowEnum.WORKSPACE_WINDOW And (pipesSelected + jctsSelected) > 0 Then
            strPipeInfo = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Selected Pipes on Workspace", "", "", "", "") & " = " & ToSTR(NewPipeCount)
            strJctInfo = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Selected Junctions on Workspace", "", "", "", "") & " = " & ToSTR(NewJctCount)
        Else
            strPipeInfo = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipes in Model", "", "", "", "") & " = " & ToSTR(NewPipeCount)
            strJctInfo = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Junctions in Model", "", "", "", "") & " = " & ToSTR(NewJctCount)
        End If


        ' A new tooltip replaces the old one on each call, so the text does not build up.
        FORMWorkspace.SB_PipeInfo.SuperTip = New SuperToolTip()
        FORMWorkspace.SB_PipeInfo.SuperTip.Items.Add(strPipeInfo)

        FORMWorkspace.SB_JunctionInfo.SuperTip = New SuperToolTip()
        FORMWorkspace.SB_JunctionInfo.SuperTip.Items.Add(strJctInfo)

        FORMWorkspace.SB_PipeInfo.Caption = ToSTR(NewPipeCount) & "  "
        FORMWorkspace.SB_JunctionInfo.Caption = ToSTR(NewJctCount) & "  "

        'if the checklist is open, it gets refreshed here - must be outside check for active form =
        ' because the checklist IS active form = wksp automtatilly
        If FormChecklist.CheckListUC_OnForm.Visible = True Then
            FormChecklist.CheckListUC_OnForm.SetupUCBeforeLoad()
        End If

        'This is for transfer of data from the obsoleted PipeIcon property of the annotation
        'And can be removed later when the old data files are obsolete
        For i = 1 To AnnotationMgr.NumAnnotations
            'Give the annotation the chance to copy the data
            AnnotationMgr(i).AnchorObjTag = AnnotationMgr(i).AnchorObjTag
        Next

        'Set the Z-order of objects.
        AnnotationMgr.SetZorders()

        'update the status bar scenario names
        If ScenarioMgr.ActiveScenario IsNot Nothing AndAlso CurrentStatusBarText IsNot Nothing Then
            ' Replaces the caption WindowPrimary cleared with the active scenario's path.
            CurrentStatusBarText.Caption = ScenarioMgr.ActiveScenario.FullPath
        End If
        'update the obj status indicators

        If FORMMenus.tb_View_ShowObjectStatus.Pressed Then
            Call UpdateWorkspaceLabels(0)
            Call SetModelDefinedStatus(0, True)
        End If

        ' The previous counts start at 0, so the first call after loading a model with both pipes
        ' and junctions takes the both-changed branch. Any change in either count clears the
        ' sizing undo and redo lists.
        If PrevMaxPipeIndex <> MaxPipeIndex Or PrevMaxJctIndex <> MaxJctIndex Then
            If PrevMaxPipeIndex <> MaxPipeIndex And PrevMaxJctIndex <> MaxJctIndex Then
                ' Reload the sizing panel if necessary
                FORMSizingPanel.ReloadActiveSizingPanel(SizingConfigPanelForm.WorkspaceSizingChangeEnum.workspaceJctAndPipeChanged)
                UndoRedoManager.ClearUndoList(UndoRedoMgr.actionListArchetypeEnum.listArchetypeSizing)
                UndoRedoManager.ClearRedoList(UndoRedoMgr.actionListArchetypeEnum.listArchetypeSizing)
            ElseIf PrevMaxPipeIndex <> MaxPipeIndex Then
                ' Reload the sizing panel if necessary
                FORMSizingPanel.ReloadActiveSizingPanel(SizingConfigPanelForm.WorkspaceSizingChangeEnum.workspacePipeChanged)
                UndoRedoManager.ClearUndoList(UndoRedoMgr.actionListArchetypeEnum.listArchetypeSizing)
                UndoRedoManager.ClearRedoList(UndoRedoMgr.actionListArchetypeEnum.listArchetypeSizing)
            ElseIf PrevMaxJctIndex <> MaxJctIndex Then
                ' Reload the sizing panel if necessary
                FORMSizingPanel.ReloadActiveSizingPanel(SizingConfigPanelForm.WorkspaceSizingChangeEnum.workspaceJctChanged)
                UndoRedoManager.ClearUndoList(UndoRedoMgr.actionListArchetypeEnum.listArchetypeSizing)
                UndoRedoManager.ClearRedoList(UndoRedoMgr.actionListArchetypeEnum.listArchetypeSizing)
            End If
            ' Stored after the reload, so later calls with the same counts skip this block.
            PrevMaxPipeIndex = MaxPipeIndex
            PrevMaxJctIndex = MaxJctIndex
            FORMWorkspace.UndefinedObjectsForm1.LoadListBoxes()
        End If
    End Sub

End Class
