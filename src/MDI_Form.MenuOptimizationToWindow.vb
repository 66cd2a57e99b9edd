' Handles the main window's Optimization, Options, Arrange, View and Window menu commands, mostly
' by opening a dialog or handing work to shared model routines. Selection-based commands read the
' global PipeObj and JctObj arrays through 1-based index lists from SelectedObjs or SortedObjects.
' When EXE_Mode is set, several of them switch on On Error Resume Next, so a failing item is
' passed over instead of ending the command. The flow total converts every flow to lbm/s and only
' then to the preferred output unit. SetActiveForm maps each primary form to its docked tab.
Option Compare Text
Option Strict Off
Option Explicit On

Imports Northwoods.Go
Imports System.IO
Imports System.Text

Partial Friend Class MDI_Form
    Inherits System.Windows.Forms.Form

#Region "Declarations"

#Region "Variables"

#End Region 'Variables 

#End Region 'Declarations

#Region "Methods"

#Region "Menu Events"

#Region "Optimization Menu"

    ''' <summary>
    ''' Collects the workspace-selected pipes, then shows one of two dialogs: an info list of those
    ''' not being sized, or the LinkPipes dialog when every selected pipe is sized. A single unsized
    ''' pipe in the selection is enough to block linking.
    ''' </summary>
    Friend Sub MNU_OptimizationLinkPipes()

        Dim FormConfirm As DialogResult
        Dim FormInfo As InfoForm
        Dim FormLinkPipes As LinkPipes
        Dim J, I, Count, BadCount As Integer
        ' List and BadList are read from index 1 upward, so element 0 is never used.
        Dim List(1) As Integer
        Dim BadList() As Integer

        ' BadList starts with an upper bound of 1 and grows to exactly BadCount, so
        ' BadList(1..BadCount) holds pipe indexes in selection order.
        ReDim BadList(1)
        FormInfo = New InfoForm

        ' With EXE_Mode on, any error in the rest of this sub moves execution to the next
        ' statement instead of raising.
        If EXE_Mode Then
            On Error Resume Next
        End If

        ' The loop below reads Count entries from List starting at 1, so this call is what fills
        ' both of them.
        Call SortedObjects(COMPDATA.objtypesEnum.objtypePipe, CommonSort.sortsetEnum.sortsetWSSelect, Count, List, 0)

        For I = 1 To Count
            J = List(I)
            ' Example: if the selected pipes are 3, 7 and 9 and only pipe 7 is unsized, BadCount
            ' ends at 1 with BadList(1) = 7, and the info dialog opens instead of LinkPipes.
            If PipeObj(J).OptimizeFlag = optimizestateEnum.optUnSized Then
                BadCount = BadCount + 1
                ReDim Preserve BadList(BadCount)
                BadList(BadCount) = J
            End If
        Next I

        If BadCount > 0 Then

            With FormInfo

                .Text = "Non-sized Pipes Selected"

                .HelpTopic = 2516

                .LBL_Header.Text = "The following pipes are not currently being sized and cannot be included in a Common Size Group:"

                With .LST_Info
                    .Items.Clear()

                    For I = 1 To BadCount
                        .Items.Add(PipeObj(BadList(I)).NumberAndName(False, 1, False))
                    Next

                    ' The blank item separates the pipe names from the guidance line that follows.
                    .Items.Add(" ")
                    .Items.Add("Global Pipe Edit can be used to change these pipes to be sized then they can be added to a Common Size Group.")
                End With

                .ShowData(0, 0, True)

            End With

            FormConfirm = FormInfo.ShowDialog(Me)

        Else

            FormLinkPipes = New LinkPipes
            FormConfirm = FormLinkPipes.ShowDialog(Me)

        End If

    End Sub

    ''' <summary>
    ''' A new panel is created on every call and shown modeless. FORMSizingPanel is the same shared
    ''' reference that SetActiveForm matches by Name.
    ''' </summary>
    Friend Sub MNU_OptimizationOpenSizingPanel()
        FORMSizingPanel = New SizingConfigPanelForm
        FORMSizingPanel.Show()
    End Sub

    ''' <summary>
    ''' Pump, pipe and valve optimization dialogs are modal and owned by FORMMDI; their dialog
    ''' result is kept but never read.
    ''' </summary>
    Friend Sub MNU_OptimizationPipe()
        Dim FormConfirm As DialogResult
        Dim FormOptimization As PipeOptimizationForm
        FormOptimization = New PipeOptimizationForm
        FormConfirm = FormOptimization.ShowDialog(FORMMDI)
    End Sub

    Friend Sub MNU_OptimizationPump()
        Dim FormConfirm As DialogResult
        Dim FormOptimization As PumpOptimizationForm

        FormOptimization = New PumpOptimizationForm
        FormConfirm = FormOptimization.ShowDialog(FORMMDI)

    End Sub

    Friend Sub MNU_OptimizationValve()
        Dim FormConfirm As DialogResult
        Dim FormOptimization As GeneralJunctionOptimizationForm

        FormOptimization = New GeneralJunctionOptimizationForm
        ' The usage type is set before ShowDialog, so the general junction optimization form opens
        ' in control-valve mode.
        FormOptimization.FormUsageType = GeneralJunctionOptimizationForm.FormUsageTypeEnum.ControlValve
        FormConfirm = FormOptimization.ShowDialog(FORMMDI)

    End Sub

#End Region 'Optimization Menu

#Region "Options Menu"

    ''' <summary>
    ''' Rebuilds the menus only when MenuIndex differs from the active primary window, which skips a
    ''' redundant rebuild. In the workspace it also resets the drawing tools to their up state.
    ''' MNU_View and MNU_Window repeat this same pattern.
    ''' </summary>
    Friend Sub MNU_Options()

        If MenuIndex <> PrimaryWindowActive Then
            Call ChangeMenus(PrimaryWindowActive)
        End If

        If PrimaryWindowActive = PrimaryWindowEnum.WORKSPACE_WINDOW Then
            Call SetDrawToolsToUp()
        End If

    End Sub

    ''' <summary>
    ''' Walks every junction index from 1 to MaxJctIndex and rebuilds each tee by destroying it and
    ''' recreating it at the same index. SaveOffset carries the value set by the destroy call into
    ''' the create call.
    ''' </summary>
    Friend Sub MNU_Dev_TeeBranchAll()
        Dim I, J, SaveOffset As Integer

        Cursor.Current = Cursors.WaitCursor
        For I = 1 To MaxJctIndex
            If JctObj(I).JctType = COMPDATA.jcttypeEnum.jcttypeTEE Then
                Call DestroyJctObject(I, True, SaveOffset, True)
                Call CreateJctObject("", I, 1, True, SaveOffset)
                J = JctObj(I).ImageIndex
            End If
        Next I
        ' The extended model check runs with messages shown, reconnecting and rechecking the model
        ' after the tees have been recreated.
        MNU_ViewExtended(True)
        Cursor.Current = Cursors.Default

    End Sub

    Friend Sub MNU_OptionsCustomizeGraph()
    End Sub

    Friend Sub MNU_OptionsGeneral()

        Dim Form As UserOptionsForm

        Form = New UserOptionsForm
        Form.ShowDialog(Me)

    End Sub

    ''' <summary>
    ''' Each call flips the highlight state. Passing UpdateGeneralPref as False changes only the
    ''' session flag and the toolbar button, and nothing is written to the INI file.
    ''' </summary>
    Friend Sub MNU_OptionsHighlight(Optional UpdateGeneralPref As Boolean = True)

        'TOGGLE HIGHLIGHT VARIABLE
        ParameterData.Highlight = Not (ParameterData.Highlight)

        'SET HIGHLIGHT PICTURE
        FORMMenus.tb_Options_Highlight.Pressed = ParameterData.Highlight

        'STORE HIGHLIGHT STATE IN INI FILE
        If UpdateGeneralPref Then
            ' The preference is set before Write_INI_Highlight so that the value written matches
            ' the new toggle state.
            GeneralPref.HighlightRequired = ParameterData.Highlight
            Write_INI_Highlight()
        End If

    End Sub

    ''' <summary>
    ''' Index values up to 7 are stored as given, and anything above 7 becomes 99; for example, 3
    ''' stays 3 and 9 becomes 99. The INI file is written before the language update is applied.
    ''' </summary>
    Friend Sub MNU_OptionsOutLanguage(ByRef Index As Integer)
        LanguageObj.OutputLanguage = Index

        If LanguageObj.OutputLanguage > 7 Then
            LanguageObj.OutputLanguage = 99
        End If
        Write_INI_Language()
        LanguageObj.UpdateLanguage(True, True)

        LanguageObj.GiveUpdateMessage()

    End Sub

    Friend Sub MNU_OptionsToolbars()
    End Sub

#End Region 'Options Menu

#Region "Arrange Menu"

    ''' <summary>
    ''' When the snap toolbar button is unchecked, only SetSnapToState(0) runs. When it is checked,
    ''' the user may be asked whether to snap the existing objects, SetSnapToState(-1) runs, the
    ''' grid may be shown, and the objects are then snapped.
    ''' </summary>
    Friend Sub MNU_ArrangeSnapTo()

        Dim SnapAll As Boolean
        Dim Answer As DialogResult
        Dim message As String

        SnapAll = False

        'CHECK IF SNAP TO IS ALREADY ON
        If Not FORMMenus.tb_Arrange_SnaptoGrid.Checked Then
            Call SetSnapToState(0)
        Else

            'STOP SNAP TO
            If MaxPipeIndex + MaxJctIndex > 0 Then

                message = "Snap all current pipes and junctions to the grid?"
                Answer = ShowMessage(message, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

                Select Case Answer
                    Case Windows.Forms.DialogResult.Yes
                        SnapAll = True
                    Case Windows.Forms.DialogResult.No
                        SnapAll = False
                    Case Windows.Forms.DialogResult.Cancel : Exit Sub
                End Select

            End If
            Call SetSnapToState(-1)

            ' Offers to show the grid only while it is hidden; choosing Yes calls the Show Grid
            ' menu handler.
            If Not FORMMenus.tb_Arrange_ShowGrid.Checked Then
                message = "Do you want the grid to be visible?"
                Answer = ShowMessage(message, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                If Answer = Windows.Forms.DialogResult.Yes Then
                    MNU_ArrangeShowGrid()
                End If
            End If

            ' A grid size index of 0 is replaced by 2 before any objects are snapped, so
            ' SnapAllPipeAndJunctions always runs with a non-zero index.
            If WorkspacePref.GridSizeIndex = 0 Then
                WorkspacePref.GridSizeIndex = 2
            End If

            If SnapAll Then
                Call SnapAllPipeAndJunctions(True, False)
            End If

        End If

    End Sub

#End Region 'Arrange Menu

#Region "View Menu"

    Friend Sub MNU_View()

        If MenuIndex <> PrimaryWindowActive Then
            Call ChangeMenus(PrimaryWindowActive)
        End If

        If PrimaryWindowActive = PrimaryWindowEnum.WORKSPACE_WINDOW Then
            Call SetDrawToolsToUp()
        End If

    End Sub

    Friend Sub MNU_ViewCalculator()
    End Sub

    Friend Sub MNU_ViewChecklist()
        Call ViewChecklist()
    End Sub

    Friend Sub MNU_ViewDeleteAllBookmarks()

        Dim message As String
        Dim Answer As DialogResult

        'CONFIRM BOOKMARK DELETE
        message = "Delete all bookmarks?"
        ' Nothing is removed unless the answer is Yes.
        Answer = ShowMessage(message, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
        If Answer = Windows.Forms.DialogResult.Yes Then
            Bookmarks.ClearAllBookmarks()
        End If

    End Sub

    ''' <summary>
    ''' Removes the bookmarks for the selected junctions (kind 1) and then the selected pipes (kind
    ''' 2). Bookmarks are keyed by the object's Number, not by its array index.
    ''' </summary>
    Friend Sub MNU_ViewDeleteBookmark()
        Dim I, J As Integer

        If EXE_Mode Then
            On Error Resume Next
        End If

        For I = 1 To SelectedObjs.NumSelectedJcts()
            J = SelectedObjs.GetSelectedJct(I)
            Call Bookmarks.RemoveBookmark(JctObj(J).Number, 1)
        Next I

        For I = 1 To SelectedObjs.NumSelectedPipes()
            J = SelectedObjs.GetSelectedPipe(I)
            Call Bookmarks.RemoveBookmark(PipeObj(J).Number, 2)
        Next I

    End Sub

    Friend Sub MNU_ViewDisplay()
    End Sub

    ''' <summary>
    ''' Runs the cleanups in a fixed order: zero-length pipe lines, out-of-bounds labels,
    ''' auto-connect, tag registers, unused tags, group members and raw data references. It then
    ''' auto-connects again before the defined status is recomputed.
    ''' </summary>
    Friend Sub MNU_ViewExtended(Optional ByRef ShowMessages As Boolean = True)

        Dim message As String
        Dim JunctionsOkay As Boolean

        Cursor.Current = Cursors.WaitCursor
        Call RemoveZeroPipeLineLength()
        Call CheckOutOfBoundsWSLabels()

        Call AutoConnectAll(False)
        Call JctTagRegister.CleanUpDeletedTags(False)
        Call PipeTagRegister.CleanUpDeletedTags(False)
        Call GSCManager.ClearAllUnusedTags()
        Call WkspGroups.ClearDeletedObjs()
        Call SetRawDataReferences(0) 'TAKE THE GUESS WORK OUT - AFTER FILE OPEN!

        Call AutoConnectAll(False)

        'CHECK JUNCTIONS
        Call SetModelDefinedStatus(0, True)
        JunctionsOkay = CheckAllDefined(True)

        'UPDATE EDIT MENU
        FORMWorkspace.UndoFlag = editEnum.EditNone
        ' Undo is cleared before the model change is applied, so nothing from before the check can
        ' be undone.
        Call ModelChangeEffect(0, False, False)
        Call SetModelStatus(False, False, True)

        message = "Extended Model Check Completed."
        Cursor.Current = Cursors.Default
        ' ShowMessages only suppresses this final message; the cursor has already been reset
        ' either way.
        If ShowMessages = True Then Call ShowMessage(message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

    End Sub

    Friend Sub MNU_ViewFind()

        Cursor.Current = Cursors.WaitCursor
        Call FindObject()

        'UPDATE EDIT MENU
        FORMWorkspace.UndoFlag = editEnum.EditNone

    End Sub

    ''' <summary>
    ''' Sums the flow of the selected open junctions in lbm/s: boundaries with a non-zero source or
    ''' sink, and assigned flows with known units. Volumetric inputs are converted to ft3/s and
    ''' multiplied by density in lbm/ft3. For example, a density of 62.4 and an input of 0.5 ft3/s
    ''' add 31.2 lbm/s. Junctions with a non-empty JctClosedBy are skipped.
    ''' </summary>
    Friend Sub MNU_ViewFlowTotal()
        Dim I, J, NumFlowJcts As Integer
        Dim TotalFlow, Density As Single
        Dim Message As String

        Dim BoundaryControlFlow As CJctBranch
        Dim AssignedFlowControl As CJctFlowKnown

        If EXE_Mode Then
            On Error Resume Next
        End If

        NumFlowJcts = 0

        'CALCULATE DENSITY
        Density = 0
        ' Density stays 0 when its units are not set. In that case volumetric inputs add nothing,
        ' and the check further down blocks volumetric output.
        If UnitsExist(SystemData.DensityUnits) Then
            Density = SystemData.Density * Convert_To_lbm_ft3(SystemData.DensityUnits)
        End If

        ' Determine if variable density flow boundaries are used
        Dim UseVariableFlowBoundaries As Integer = 0
        TotalFlow = 0
        For I = 1 To SelectedObjs.NumSelectedJcts()
            J = SelectedObjs.GetSelectedJct(I)

            If JctObj(J).JctType = COMPDATA.jcttypeEnum.jcttypeBOUNDARY And _
                String.IsNullOrEmpty(JctObj(J).JctClosedBy) Then

                BoundaryControlFlow = JctObj(J).JBranch
                ' A boundary whose flow is zero is not counted as a flow junction at all.
                If BoundaryControlFlow.BoundaryFlow <> 0 And _
                    UnitsExist(BoundaryControlFlow.BoundaryFlowUnits) Then

                    NumFlowJcts = NumFlowJcts + 1

                    If (BoundaryControlFlow.BoundaryFlowType = FlowType.MASSFLOW) Then
                        TotalFlow = TotalFlow + BoundaryControlFlow.BoundaryFlow * Convert_To_lbm_s(BoundaryControlFlow.BoundaryFlowUnits)
                    Else
                        If (BoundaryControlFlow.BoundaryFlow <> 0) Then UseVariableFlowBoundaries = True
                        TotalFlow = TotalFlow + BoundaryControlFlow.BoundaryFlow * Density * Convert_To_CFS(BoundaryControlFlow.BoundaryFlowUnits)
                    End If

                End If
                BoundaryControlFlow = Nothing

            ElseIf JctObj(J).JctType = COMPDATA.jcttypeEnum.jcttypeFLOWKNOWN And _
                String.IsNullOrEmpty(JctObj(J).JctClosedBy) Then

                AssignedFlowControl = JctObj(J).JFlowKnown
                If UnitsExist(AssignedFlowControl.FlowUnits) Then
                    NumFlowJcts = NumFlowJcts + 1
                    If (AssignedFlowControl.FlowType = FlowType.MASSFLOW) Then
                        ' An assigned flow at Position 0 adds its flow, and any other position
                        ' subtracts it; an assigned flow counts toward NumFlowJcts even when its
                        ' value is zero.
                        If (AssignedFlowControl.Position = 0) Then
                            TotalFlow = TotalFlow + AssignedFlowControl.Flow * Convert_To_lbm_s(AssignedFlowControl.FlowUnits)
                        Else
                            TotalFlow = TotalFlow - AssignedFlowControl.Flow * Convert_To_lbm_s(AssignedFlowControl.FlowUnits)
                        End If


                    Else
                        UseVariableFlowBoundaries = True
                        If (AssignedFlowControl.Position = 0) Then
                            TotalFlow = TotalFlow + AssignedFlowControl.Flow * Density * Convert_To_CFS(AssignedFlowControl.FlowUnits)
                        Else
                            TotalFlow = TotalFlow - AssignedFlowControl.Flow * Density * Convert_To_CFS(AssignedFlowControl.FlowUnits)
                        End If
                    End If

                End If
                AssignedFlowControl = Nothing

            End If

        Next I

        ' A volumetric result needs a non-zero Density, because the total is divided by it below.
        ' For example, 31.2 lbm/s divided by 62.4 gives 0.5 ft3/s, which is then converted to
        ' PreferredUnits(4).
        If NumFlowJcts > 0 AndAlso (ParameterData.FlowType <> COMPDATA.FlowType.VOLUMETRICFLOW OrElse Density <> 0) Then

            ' Determine the preferred output of total flow for the model
            If (ParameterData.FlowType = COMPDATA.FlowType.VOLUMETRICFLOW) Then
                TotalFlow = TotalFlow / Density * Convert_From_CFS(ParameterData.PreferredUnits(4))
            Else
                TotalFlow = TotalFlow * Convert_from_lbm_s(ParameterData.PreferredUnits(5))
            End If

            If NumFlowJcts > 1 Then
                Message = "Total inflow for " & ToSTR(NumFlowJcts) & " currently selected flow junctions is:" & vbCrLf & vbCrLf
            Else
                Message = "Total inflow for " & ToSTR(NumFlowJcts) & " currently selected flow junction is:" & vbCrLf & vbCrLf
            End If

            Message = Message & ToSTR(TotalFlow) & " " & GetPreferredFlowUnits(ParameterData.FlowType)

            ' The warning is added only when a volumetric input was included, properties come from
            ' a profile or higher, and density is set to constant.
            If UseVariableFlowBoundaries = True And SystemData.VariableProperties >= VariablePropertiesEnum.USEPROFILE And SystemData.ConstantDensity = ConstantDensityEnum.CONSTANT Then
                Message = Message & vbCrLf & vbCrLf & "WARNING! This model assumes variable fluid density exists. Some of the selected flow junctions have volumetric flow rate input. The total flow shown above may be in error."

            End If

        ElseIf NumFlowJcts > 0 Then

            ' This message is reached when flow junctions were found but the density is 0 and
            ' volumetric output is preferred.
            Message = "The total flow cannot be shown in volumetric units because the fluid density is not set."

        Else

            ' This message is reached when no selected junction qualified, including when every
            ' candidate was closed or had missing units.
            Message = "No flow junctions are currently selected. A flow junction is either an Assigned Flow or a Branch with a flow source or sink specified."

        End If

        Call ShowMessage(Message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

    End Sub

    Friend Sub MNU_ViewLast()

        Call FORMWorkspace.RestoreLastWorkspaceView()

    End Sub

    Friend Sub MNU_ViewIntegrationQuery()
    End Sub

    Friend Sub MNU_ViewLastScenario()

        Dim ScenName As String

        ' The current scenario is updated before another one is loaded, and the tree view is
        ' refreshed afterward.
        If ScenarioMgr.LastScenarioExists() Then

            Call ScenarioMgr.UpdateCurrentScenario(True)
            Call ScenarioMgr.LoadNewScenario(ScenName, True, False)
            Call FORMMDI.ScenarioMgrControl1.LoadScenarioTreeView(True)

        End If

    End Sub

    Friend Sub MNU_ViewModelData()

        Dim FormInput As InputPreferenceForm

        FormInput = New InputPreferenceForm
        Call FormInput.ShowDialog()

        ' The input form is refilled and rearranged only when the preferences dialog was not
        ' cancelled.
        If Not FormInput.Cancelled Then
            Call FormInputFillData()
            Call ArrangeFormInput()
            Call FormInput.Close()
        End If

    End Sub

    Friend Sub MNU_ViewNextBookmark()

        Call Bookmarks.CycleBookmark(1)

    End Sub

    ''' <summary>
    ''' Refuses to create a disconnected scenario in two cases: during an XTS transient whose output
    ''' comes from the archive, or while automated sizing is in use at the Continuous level.
    ''' Otherwise it asks for a name, creates the scenario and reports success. The StringBuilder is
    ''' still empty on entry to the naming branch.
    ''' </summary>
    Friend Sub MNU_ViewOptScenario()
        Dim NewScenName As String
        Dim Message_Renamed As String
        Dim FORM_Name As NameForm
        Dim CheckMessageLength As New System.Text.StringBuilder

        If XTSEnabled = True And AnalysisType = analysisTypeEnum.analysisTypeTransientXTS And OutputDataFromArchive = True Then
            CheckMessageLength.AppendLine("Cannot create disconnected scenario. When running XTS simulation, a disconnected scenario can only be created after the XTS run. If you unload/reload the scenario you cannot make a disconnected scenario.")
            CheckMessageLength.AppendLine()
            CheckMessageLength.AppendLine("It is recommended that you rerun the XTS simulation and then create the disconnected scenario.")
            Message_Renamed = CheckMessageLength.ToString()
            ShowMessage(Message_Renamed, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
        ElseIf IsAutomatedSizingUsedAny() AndAlso OptimizationData.OptimizeLevel = OptimizationLevelEnum.CONTINUOUS Then
            CheckMessageLength.AppendLine("Cannot create disconnected scenario. Disconnected scenarios cannot be generated while the Sizing Level is Continuous. Please select 'Discrete Sizing' on the Sizing Method Panel to generate a disconnected scenario.")
            Message_Renamed = CheckMessageLength.ToString()
            ShowMessage(Message_Renamed, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

        Else
            FORM_Name = New NameForm
            With FORM_Name
                .Text = "Create Disconnected Scenario"
                .LBL_Header.Text = "Disconnected Scenario &Name:"
                With .TXT_Name
                    .Text = "Disconnected Scenario"
                    ' The default name is fully selected, so typing replaces it.
                    .SelectionStart = 0
                    .SelectionLength = .Text.Length
                End With
                FORM_Name.ShowDialog(Me)
                If FORM_Name.DialogResult = DialogResult.OK Then
                    NewScenName = .TXT_Name.Text.Trim
                    ' The name is trimmed first, so an entry of only spaces is rejected here; a
                    ' cancelled dialog exits without any message.
                    If EmptyString(NewScenName) = True Then
                        Message_Renamed = "Not a valid name. Disconnected scenario was not created."
                        ShowMessage(Message_Renamed, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Sub
                    End If
                Else
                    Exit Sub
                End If
            End With

            Cursor.Current = Cursors.WaitCursor
            ' The tree view is reloaded after the scenario is created, but the active scenario
            ' stays the one that was open before.
            Call ScenarioMgr.MakeDisconnectedScenario(NewScenName, False, True, False)
            Call FORMMDI.ScenarioMgrControl1.LoadScenarioTreeView(False)
            Cursor.Current = Cursors.Default

            CheckMessageLength.AppendLine("The disconnected scenario was created successfully.")
            CheckMessageLength.AppendLine()
            CheckMessageLength.AppendLine("NOTE: The active scenario is still the original scenario. Use the Scenario Manager to change to the newly created disconnected scenario.")
            Message_Renamed = CheckMessageLength.ToString()
            ShowMessage(Message_Renamed, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
        End If
    End Sub

    Friend Sub MNU_ViewPreviousBookmark()

        Call Bookmarks.CycleBookmark(-1)

    End Sub

    Friend Sub MNU_ViewPrintContentInput()

        Dim FormPrint As PrintFormatForm

        FormPrint = New PrintFormatForm
        FormPrint.SetUpFormBeforeLoad()
        Call FormPrint.ShowDialog(Me)
        ' ShowDialog does not dispose the form when it closes, so Dispose is called here
        ' explicitly.
        FormPrint.Dispose()

        'UPDATE EDIT MENU
        FORMWorkspace.UndoFlag = editEnum.EditNone
        ' Only the input variant clears undo and refreshes the edit menus; the output variant
        ' below is otherwise the same.
        Call UpdateEditMenus()

    End Sub

    Friend Sub MNU_ViewPrintContentOutput()

        Dim FormPrint As PrintFormatForm

        FormPrint = New PrintFormatForm
        FormPrint.SetUpFormBeforeLoad()
        Call FormPrint.ShowDialog(Me)
        FormPrint.Dispose()

    End Sub

    Friend Sub MNU_ViewScenarioManager()

        Dim DialogForm As ScenarioMgrForm

        If EXE_Mode Then
            On Error Resume Next
        End If

        ' The wait cursor is set before the modal Scenario Manager opens and is not reset in this
        ' sub.
        Cursor.Current = Cursors.WaitCursor
        DialogForm = New ScenarioMgrForm()
        DialogForm.ShowDialog()

    End Sub

    Friend Sub MNU_ViewSetBookmark()
        Dim I, J As Integer

        If EXE_Mode Then
            On Error Resume Next
        End If

        For I = 1 To SelectedObjs.NumSelectedJcts()
            J = SelectedObjs.GetSelectedJct(I)
            ' Junctions are bookmarked as kind 1 and pipes as kind 2, matching the kinds used by
            ' MNU_ViewDeleteBookmark.
            Call Bookmarks.AddBookmark(JctObj(J).Number, 1)
        Next I

        For I = 1 To SelectedObjs.NumSelectedPipes()
            J = SelectedObjs.GetSelectedPipe(I)
            Call Bookmarks.AddBookmark(PipeObj(J).Number, 2)
        Next I

    End Sub

    Friend Sub MNU_ViewShowDefine(ByVal State As Boolean)

        Dim ShowStatus As Boolean

        ShowStatus = True
        ' The first argument is always True, and the caller's State is passed through as the
        ' second.
        Call ShowObjStatus(ShowStatus, State)

    End Sub

    Friend Sub MNU_ViewSize()
    End Sub

    Friend Sub MNU_ViewVisualReport(Optional ByVal Prompt As Boolean = True)

        Dim FormVisual As VisualOptionsForm
        Dim message As String

        ' With no pipes and no junctions, the dialog never opens; Prompt set to False makes that
        ' case silent.
        If MaxPipeIndex + MaxJctIndex <= 0 Then
            If Prompt Then
                message = "There are no pipes or junctions to show."
                Call ShowMessage(message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            End If
        Else
            FormVisual = New VisualOptionsForm
            Call FormVisual.ShowDialog(Me)
        End If

    End Sub

#End Region 'View Menu

#Region "Window Menu"

    Friend Sub MNU_CreateForceSet()

        Call CreateForceSet()

    End Sub

    Friend Sub MNU_Window()

        If MenuIndex <> PrimaryWindowActive Then
            Call ChangeMenus(PrimaryWindowActive)
        End If

        If PrimaryWindowActive = PrimaryWindowEnum.WORKSPACE_WINDOW Then
            Call SetDrawToolsToUp()
        End If

    End Sub

    Friend Sub MNU_Launch_SteamCalc()
        ' Parameters correspond to a string of: Password, appName, Chempak file index

        Dim exePath As String = My.Application.Info.DirectoryPath & "\SteamCalc.exe"
        ' The executable path is wrapped in quotes so a folder name with spaces stays one
        ' argument. Fixed arguments and the ChempakUsed index follow it.
        Dim parameters As String = """" + exePath + """" + " LAUNCH_PASSWORD_PLACEHOLDER SteamCalc " + ChempakUsed.ToString

        Try
            ' With Wait False, Shell returns as soon as the process starts. A missing executable
            ' raises an exception, which this sub shows as a message.
            Shell(parameters, AppWinStyle.NormalFocus, False, -1)
        Catch ex As Exception
            ShowMessage("Cannot find the SteamCalc.exe file. Please ensure it is in the same file folder as the main application.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
        End Try

    End Sub

    Friend Sub MNU_Launch_Chempak()
        ' Parameters correspond to a string of: Password, appName, Chempak file index

        Dim exePath As String = My.Application.Info.DirectoryPath & "\ChempakViewer.exe"
        ' Built the same way as the SteamCalc command line, with only the executable and
        ' application name changed.
        Dim parameters As String = """" + exePath + """" + " LAUNCH_PASSWORD_PLACEHOLDER Chempak " + ChempakUsed.ToString

        Try
            Shell(parameters, AppWinStyle.NormalFocus, False, -1)
        Catch ex As Exception
            ShowMessage("Cannot find the ChempakViewer.exe file. Please ensure it is in the same file folder as the main application.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
        End Try

    End Sub

#End Region 'Window Menu

#End Region 'Menu Events

    ''' <summary>
    ''' Activates the docked tab that holds the given form, matched by its Name against the six
    ''' primary forms; any other form activates no tab.
    ''' </summary>
    Friend Sub SetActiveForm(Frm As System.Windows.Forms.Form)


        Select Case Frm.Name

            Case FORMWorkspace.Name
                DockLayer.TabbedView1.ActivateDocument(DockLayer.DockPanel1)
            Case FORMInput.Name
                DockLayer.TabbedView1.ActivateDocument(DockLayer.DockPanel2)
            Case FORMOutput.Name
                DockLayer.TabbedView1.ActivateDocument(DockLayer.DockPanel3)
            Case FormGraphTabber.Name
                DockLayer.TabbedView1.ActivateDocument(DockLayer.DockPanel4)
            Case FORMVisual.Name
                DockLayer.TabbedView1.ActivateDocument(DockLayer.DockPanel5)
            Case FORMSizingPanel.Name
                DockLayer.TabbedView1.ActivateDocument(DockLayer.DockPanel6)
        End Select
        ' At the start the document is already the active one and no activation is raised: the form becomes the primary window here.
        If PrimaryWindowActive = PrimaryWindowEnum.MDI_WINDOW Then ActiveContentChanged(Frm)


    End Sub

#End Region 'Methods

End Class
