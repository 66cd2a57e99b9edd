' Menu and command handlers on the main MDI form run dialogs and apply the user's choice to the
' model. The busiest path is MNU_ArrangeSetLocationsToParent: an options dialog picks all objects
' or the current selection. Each pipe and junction with a parent-scenario entry is then re-parsed
' from that parent data into a scratch object, and its geometry is copied back. SelectionMoved
' records the result at the end. Other handlers toggle developer flags, reset labels or toolbars,
' open the annotation manager, and lock or unlock windows around a paste through SetForPrePaste
' and SetAppEnabled.
Option Compare Text

Partial Friend Class MDI_Form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Matches the entered menu item against known menu items by Name; under Option Compare Text
    ''' the Select Case string match ignores case. Flag is never assigned here, so every listed item
    ''' sets MenuItemFlag or DocumentSelection to Integer's default of 0.
    ''' </summary>
    Friend Sub ABR_Main_MenuItemEnter(ByVal o As Object, ByVal eventArgs As System.EventArgs)
        Dim Flag As Integer
        Dim item As System.Windows.Forms.ToolStripItem

        ' CType throws if the sender is not a ToolStripItem, so this handler must only be wired to
        ' tool strip items.
        item = CType(o, System.Windows.Forms.ToolStripItem)
        Select Case item.Name
            Case FORMMenus.TB_ARRANGE_ALIGN_BOTH.Name
                MenuItemFlag = Flag
            Case FORMMenus.TB_ARRANGE_ALIGN_JUNCTIONS.Name
                MenuItemFlag = Flag
            Case FORMMenus.TB_ARRANGE_ALIGN_PIPES.Name
                MenuItemFlag = Flag
            Case FORMMenus.tb_Help_UserGuides.Name, FORMMenus.tb_Help_UserGuides_Standard.Name, FORMMenus.tb_Help_UserGuides_Quick_Start.Name, FORMMenus.tb_Help_UserGuides_Modules.Name, FORMMenus.tb_Help_UserGuides_SlurryModules.Name, FORMMenus.tb_Help_ShowWalkThru.Name
                DocumentSelection = Flag
        End Select
    End Sub
    ''' <summary>
    ''' Shows the insulation list editor modally and, once it closes, clears the workspace undo flag
    ''' only when the workspace is the active primary window.
    ''' </summary>
    Friend Sub MNU_DatabaseInsulation()


        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim FORM As New InsulationEditListForm()
        FORM.ShowDialog()
        If PrimaryWindowActive = PrimaryWindowEnum.WORKSPACE_WINDOW Then FORMWorkspace.UndoFlag = editEnum.EditNone
    End Sub

    ''' <summary>
    ''' Moves pipes and junctions back to where they sit in the parent scenario. Cancelling the
    ''' dialog exits before anything is changed. Pipes and junctions with no parent entry
    ''' (FindParentArrayIndex not above 0) are left where they are.
    ''' </summary>
    Friend Sub MNU_ArrangeSetLocationsToParent()
        Dim DR As System.Windows.Forms.DialogResult
        Dim i, j As Integer
        Dim NewPipeIndex As Integer
        Dim ParseData As String
        Dim ErrorFlag As Integer
        Dim OptionsForm As New GeneralOptionsForm
        Dim idx As Integer
        Dim OldPipeNumber As Integer
        Dim ParentPipeIndex As Integer

        With OptionsForm
            .Text = My.Resources.Dev_ARRANGE_MNU & " Set Pipe and Junction Locations To Parent"
            .LBL_GeneralOptions.Text = "Reset pipe and junctions to locations in parent scenario"
            .NumOptions = 2
            .OPT_GeneralOptions_Option1.Text = "Reset All Pipes and Junctions"
            .OPT_GeneralOptions_Option2.Text = "Reset Currently Selected Pipes and Junctions"
            .OPT_GeneralOptions_Option1.Checked = True
            .ArrangeForm(False)
            .HelpID = HLP_SET_LOCATIONS_TO_PARENT

            DR = .ShowDialog()
            If DR <> Windows.Forms.DialogResult.OK Then Exit Sub
            ' OptChosen 0 is the first radio button (all objects), 1 is the second (current
            ' selection).
            Select Case .OptChosen
                Case 0
                    ' The selection is rebuilt to hold every pipe and junction, so the
                    ' SelectionMoved call after the loops covers the whole model. Objects without
                    ' a parent are selected too.
                    SelectedObjs.ClearAllSelections()
                    For i = 1 To MaxPipeIndex
                        SelectedObjs.AddSelectedPipe(i)
                        ParentPipeIndex = ScenarioMgr.FindParentArrayIndex(2, PipeObj(i).Number)
                        If ParentPipeIndex > 0 Then
                            ScenarioMgr.GetParentPipeInfo(ParentPipeIndex, OldPipeNumber, ParseData)
                            ' StartArray puts a fresh CPipe in the scratch slot PipeObj(0), so the
                            ' parent data parsed next starts from clean fields.
                            StartArray()
                            PipeObj(0).ParseData(ParseData, GlobalMod.appNumbers.appNumberCurrent, 0)
                            PipeObj(i).WSLabelDefaultLocation = PipeObj(0).WSLabelDefaultLocation
                            ' Forcing the default-location flag before UpdateLabel(True) places
                            ' the label at its default spot relative to the new geometry.
                            PipeObj(i).WSLabelDefaultLocation = True
                            PipeObj(i).UpdateLabel(True)
                            ' The drawn stroke is emptied and rebuilt from every parent vertex, 1
                            ' through NumVerticies, endpoints included. For example, a parent with
                            ' 4 vertices gives 4 AddPoint calls.
                            CType(PipeObj(i).GoPipe.RealLink, Northwoods.Go.GoStroke).ClearPoints()
                            With PipeObj(0)
                                PipeObj(i).VertexType = .VertexType
                                For j = 1 To .NumVerticies
                                    CType(PipeObj(i).GoPipe.RealLink, Northwoods.Go.GoStroke).AddPoint(New System.Drawing.PointF(.Xwksp(j), .Ywksp(j)))
                                Next j
                            End With
                            PipeObj(0) = Nothing 'erase the scratch object used for the parent data
                        End If
                    Next i

                    For i = 1 To MaxJctIndex
                        SelectedObjs.AddSelectedJct(i)
                        ParentPipeIndex = ScenarioMgr.FindParentArrayIndex(1, JctObj(i).Number)
                        If ParentPipeIndex > 0 Then
                            ScenarioMgr.GetParentJctInfo(ParentPipeIndex, OldPipeNumber, ParseData)
                            ' The shared AllJctTypeObj is first set up for this junction's own
                            ' type, so ParseData reads the parent record into the matching type.
                            ' Only label, center and image size are copied back.
                            ErrorFlag = AllJctTypeObj.SetInteralToJctType(JctObj(i).JctType, True)
                            Call AllJctTypeObj.ParseData(ParseData, True, GlobalMod.appNumbers.appNumberCurrent)
                            JctObj(i).WSLabelDefaultLocation = AllJctTypeObj.WSLabelDefaultLocation
                            JctObj(i).LabelX = AllJctTypeObj.LabelX
                            JctObj(i).LabelY = AllJctTypeObj.LabelY
                            JctObj(i).CenterX = AllJctTypeObj.CenterX
                            JctObj(i).CenterY = AllJctTypeObj.CenterY
                            JctObj(i).ImageSize = AllJctTypeObj.ImageSize
                        End If
                    Next i

                Case 1
                    ' Works through the current selection only. Unlike option 0, the selection is
                    ' left as it is.
                    For idx = 1 To SelectedObjs.NumSelectedPipes
                        i = SelectedObjs.GetSelectedPipe(idx)
                        ParentPipeIndex = ScenarioMgr.FindParentArrayIndex(2, PipeObj(i).Number)
                        If ParentPipeIndex > 0 Then
                            ScenarioMgr.GetParentPipeInfo(ParentPipeIndex, OldPipeNumber, ParseData)
                            StartArray()
                            PipeObj(0).ParseData(ParseData, GlobalMod.appNumbers.appNumberCurrent, 0)
                            PipeObj(i).WSLabelDefaultLocation = PipeObj(0).WSLabelDefaultLocation
                            PipeObj(i).WSLabelDefaultLocation = True
                            PipeObj(i).UpdateLabel(True)
                            ' Here the pipe is rebuilt through its own vertex methods, not the
                            ' stroke.
                            PipeObj(i).RemoveAllVertices()
                            With PipeObj(0)
                                ' AddVertex is called once for each parent vertex from the third
                                ' on. For example, a parent with 5 vertices gives 3 calls.
                                For NewPipeIndex = 3 To .NumVerticies
                                    Call PipeObj(i).AddVertex(0, .Xwksp(NewPipeIndex), .Ywksp(NewPipeIndex), .Zwksp(NewPipeIndex))
                                Next
                                ' SetVertex then writes the parent X, Y and Z into every position
                                ' from 1 to NumVerticies, endpoints included.
                                For NewPipeIndex = 1 To .NumVerticies
                                    Call PipeObj(i).SetVertex(NewPipeIndex, .Xwksp(NewPipeIndex), .Ywksp(NewPipeIndex), .Zwksp(NewPipeIndex))
                                Next
                            End With
                        End If
                    Next idx

                    For idx = 1 To SelectedObjs.NumSelectedJcts
                        i = SelectedObjs.GetSelectedJct(idx)
                        ParentPipeIndex = ScenarioMgr.FindParentArrayIndex(1, JctObj(i).Number)
                        If ParentPipeIndex > 0 Then
                            ScenarioMgr.GetParentJctInfo(ParentPipeIndex, OldPipeNumber, ParseData)
                            ErrorFlag = AllJctTypeObj.SetInteralToJctType(JctObj(i).JctType, True)
                            Call AllJctTypeObj.ParseData(ParseData, True, GlobalMod.appNumbers.appNumberCurrent)
                            JctObj(i).WSLabelDefaultLocation = AllJctTypeObj.WSLabelDefaultLocation
                            JctObj(i).LabelX = AllJctTypeObj.LabelX
                            JctObj(i).LabelY = AllJctTypeObj.LabelY
                            JctObj(i).CenterX = AllJctTypeObj.CenterX
                            JctObj(i).CenterY = AllJctTypeObj.CenterY
                            JctObj(i).ImageSize = AllJctTypeObj.ImageSize
                        End If
                    Next idx
            End Select

            .Close()
        End With

        ' Runs for both options, with the undo/redo action type for move-to-parent. In option 0 it
        ' covers every object, because the selection was rebuilt above.
        SelectedObjs.SelectionMoved(UndoRedoMgr.ActionSetTypeEnum.actionSetMoveToParent)

    End Sub

    ''' <summary>
    ''' Delegates straight to CostDBCreate.
    ''' </summary>
    Friend Sub MNU_DatabaseCostDatabaseCreate()
        CostDBCreate()
    End Sub

    Friend Sub MNU_DatabaseSuggestPump()
    End Sub

    Friend Sub MNU_DevClearArchive()
        ' Passes False to ClearCurrentArchive.
        Call ScenarioMgr.ClearCurrentArchive(False)
    End Sub

    Friend Sub MNU_DevDOTPrint()
        ' The menu check state is the source of truth. It is flipped first, and the DOTPrint
        ' global is then copied from it.
        FORMMenus.TB_DEVELOPER_OPT_DOTPRINT.Checked = Not FORMMenus.TB_DEVELOPER_OPT_DOTPRINT.Checked
        DOTPrint = FORMMenus.TB_DEVELOPER_OPT_DOTPRINT.Checked
    End Sub
    Friend Sub MNU_DevEnableToolbars()
        EnableAllToolbarItems()
    End Sub

    Friend Sub MNU_DevLabelIndex()
        ' Only the check mark changes here. Code that reads it checks the menu item directly.
        FORMMenus.TB_DEVELOPER_PRINT_LABEL_INDEX.Checked = Not FORMMenus.TB_DEVELOPER_PRINT_LABEL_INDEX.Checked
    End Sub

    ''' <summary>
    ''' Resets pipe and junction labels to their default locations. The chosen option only changes
    ''' the argument passed to AFTBoundsCompute. The two loops below then reset whatever
    ''' AFTListJunctionsSelected and AFTListPipesSelected hold afterwards.
    ''' </summary>
    Friend Sub MNU_ArrangeResetLabels()
        Dim OptionsForm As New GeneralOptionsForm

        With OptionsForm
            .Text = My.Resources.Dev_ARRANGE_MNU & " Reset Label Locations"
            .LBL_GeneralOptions.Text = "Reset pipe and junction labels to default locations"
            .NumOptions = 2
            .OPT_GeneralOptions_Option1.Text = "Reset All Labels"
            .OPT_GeneralOptions_Option2.Text = "Reset Labels For Currently Selected Pipes and Junctions"
            .OPT_GeneralOptions_Option1.Checked = True
            .ArrangeForm(False)
            .HelpID = HLP_SET_LABEL_LOCATIONS_DEFAULT

            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim J As AFTDiagramJunction
                Dim p As AFTDiagramPipe
                Select Case .OptChosen
                    Case 0
                        FORMWorkspace.DiagramWS.AFTBoundsCompute(False)
                    Case 1
                        FORMWorkspace.DiagramWS.AFTBoundsCompute(True)
                End Select
                For Each J In FORMWorkspace.DiagramWS.AFTListJunctionsSelected
                    ' Setting the default-location flag before UpdateJctLabel(True) moves the
                    ' label to its default spot.
                    J.AFTJunction.WSLabelDefaultLocation = True
                    J.AFTJunction.UpdateJctLabel(True)
                Next
                For Each p In FORMWorkspace.DiagramWS.AFTListPipesSelected
                    p.AFTPipe.WSLabelDefaultLocation = True
                    p.AFTPipe.UpdateLabel(True)
                Next

            End If
            ' Close runs whether the dialog returned OK or not.
            .Close()
        End With

    End Sub

    Friend Sub MNU_Dev_UnloadABRMenu()
    End Sub

    Friend Sub MNU_DevDefaultToolbar()
        Dim index As Integer

        ' Error trapping is switched on only in EXE_Mode. Otherwise a failure while reading the
        ' path raises as usual, and the Err check below never sees it.
        If EXE_Mode Then On Error Resume Next
        Dim Filename As String = PathObj(12).FileNameAndPath
        ' Stops toolbar combo event handlers from reacting while the toolbars change. It is set
        ' back to False on both branches at the end.
        SuppressToolbarComboEvent = True
        ' Under Resume Next, a failure while reading the PathObj(12) path leaves Err.Number set.
        ' The user then gets a message and the toolbars are left unchanged.
        If Err.Number > 0 Then
            Dim Message As String = "Could not reset. Default toolbar file '" & Filename & "' was not found."
            Call ShowMessage(Message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
        Else
            For index = 1 To 5
            Next index

            PRIMARY.ChangeVisibleToolbars()
        End If
        SuppressToolbarComboEvent = False
    End Sub

    Friend Sub MNU_ViewAnnotationManager()
        ' Opens the manager, owned by this form, only when at least one annotation exists.
        ' Otherwise the user gets a warning.
        If AnnotationMgr.NumAnnotations > 0 Then
            Dim AnnotationManagerDialog As New AnnotationManagerForm
            AnnotationManagerDialog.ShowDialog(Me)
        Else
            Call ShowMessage("There are no annotations defined.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
        End If
    End Sub

#Region " Set application on / off "

    ''' <summary>
    ''' Locked True disables the scenario, properties, overview and checklist tabs, the data and
    ''' result forms, and most workspace controls. It also stops document switching and puts the
    ''' workspace into prepaste mode. Locked False reverses all of this and returns the workspace to
    ''' mode None.
    ''' </summary>
    Public Sub SetForPrePaste(ByVal Locked As Boolean)

        FORMMDIControls.tbScenario.Enabled = Not (Locked)
        FORMMDIControls.tabTop.Enabled = Not (Locked)
        FORMMDIControls.tbProperties.Enabled = Not (Locked)
        FORMMDIControls.tbOverview.Enabled = Not (Locked)
        FORMMDIControls.tbChecklist.Enabled = Not (Locked)
        FORMInput.Enabled = Not (Locked)
        FORMOutput.Enabled = Not (Locked)
        FORMGraph.Enabled = Not (Locked)
        FormGraphTabber.Enabled = Not (Locked)
        FORMVisual.Enabled = Not (Locked)

        ' The diagram panel, the diagram and any DevExpress documents host are skipped, so the
        ' diagram stays usable while the rest of the workspace is disabled.
        For Each CTRL As Control In FORMWorkspace.Controls
            ' Let the following Docked object stay on for cancel
            If CTRL Is FORMWorkspace.pnlDiagram Or CTRL Is FORMWorkspace.DiagramWS Or TypeOf CTRL Is DevExpress.XtraBars.Docking2010.DocumentsHost Then
                ' don't disable these ... it messes ups something below
            Else
                CTRL.Enabled = Not (Locked)
            End If
        Next


        ' DockPanel2 and the diagram are forced on in both states, whatever the loop above did.
        FORMWorkspace.DockPanel2.Enabled = True
        FORMWorkspace.DiagramWS.Enabled = True

        ' AllowActivate on each docked document decides whether the user can switch to that
        ' window. All six are set together, so none stays reachable while locked.
        If Not Locked Then
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.GRAPH_RESULTS_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.MODEL_DATA_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.OUTPUT_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.VISUAL_REPORT_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.WORKSPACE_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.SIZING_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
        Else
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.GRAPH_RESULTS_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.MODEL_DATA_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.OUTPUT_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.VISUAL_REPORT_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.WORKSPACE_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.SIZING_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False
        End If


        If Locked Then
            ' The mode is set last, after the controls it depends on have been enabled or
            ' disabled.
            FORMWorkspace.setWorkspaceMode(workspaceModeEnum.workspaceModePrepaste)
        Else
            FORMWorkspace.setWorkspaceMode(workspaceModeEnum.workspaceModeNone)
        End If

    End Sub

    ''' <summary>
    ''' Enables or disables the main and common toolbars and the six docked windows' AllowActivate
    ''' together. Unlike SetForPrePaste, it does not change the workspace mode or individual
    ''' controls.
    ''' </summary>
    Public Sub SetAppEnabled(ByVal allow As Boolean)

        ' Both bars go through RENVEVIABarModule.RENVEVIABarEnable with the same allow value.
        RENVEVIABarModule.RENVEVIABarEnable(FORMMDI.ts_Main, allow)
        RENVEVIABarModule.RENVEVIABarEnable(FORMMDI.tsb_Common, allow)

        If allow Then
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.GRAPH_RESULTS_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.MODEL_DATA_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.OUTPUT_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.VISUAL_REPORT_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.WORKSPACE_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.SIZING_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
        Else
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.GRAPH_RESULTS_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.MODEL_DATA_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.OUTPUT_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.VISUAL_REPORT_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.WORKSPACE_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.SIZING_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Gives the scratch slot PipeObj(0) a fresh CPipe, so no field from an earlier parse carries
    ''' over into the next parent pipe parsed into it.
    ''' </summary>
    Private Sub StartArray()
        PipeObj(0) = Nothing
        PipeObj(0) = New CPipe
    End Sub

End Class
