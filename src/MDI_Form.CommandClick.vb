' Handles clicks on the main window's toolbar, menu and popup bar items in one place. Clicks are
' ignored while the workspace is in prepaste mode or while the diagram renumber overlay is
' showing. Otherwise a playing graph animation is stopped and, for items on a primary window's own
' toolbar strip, that window is brought forward. The clicked item is then matched by reference and
' sent to a FORMMDI menu routine or a local helper, and some branches first pick the arguments:
' zoom steps, alignment kind, segment settings or an output language code. Unless a branch exits
' early, the handler ends by refreshing menus and the status bar and repainting the workspace
' diagram, so single branches need not do that themselves.
Imports System.Security.Permissions
Imports C1.Win.C1FlexGrid
Imports System.Runtime.InteropServices
Imports DevExpress.Utils
Imports CodeBase.UNITS
Imports CodeBase.ModuleDispatch
Imports CodeBase.ModuleDispatch.PrimaryModules
Imports CodeBase.ModuleDispatch.SecondaryModules

Partial Class MDI_Form
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' The sender o is never read. The event args supply both the bar the click came from
  ''' (e.Link.Bar), which picks the window to activate, and the item itself (e.Item), which picks
  ''' the command.
  ''' </summary>
  Private Sub Command_Click(ByVal o As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
    ' Declared at procedure scope so the grid and options branches can pass it to
    ' UpdateViewSettings.
    Dim oldPref As COMPDATA.WorkspaceInfo
    Dim newPref As COMPDATA.WorkspaceInfo

    ' In prepaste mode every command is dropped, so the menu refresh, status bar update and redraw
    ' at the end do not run either.
    If FORMWorkspace.WorkspaceMode = workspaceModeEnum.workspaceModePrepaste Then
      Exit Sub
    End If

    With FORMWorkspace
      ' The same early exit applies while the renumber overlay is visible on the workspace
      ' diagram.
      If .DiagramRenumber.Visible Then Exit Sub
    End With

    ' Runs for every command that passes the two guards above, before any window switching or
    ' dispatch.
    FORMMDI.DeactivateHelperForms(False)

    ' Only a playing animation is changed. Any other animation state is left as it is.
    If FORMGraph.AnimationMode = AnimationModeEnum.AnimationModePlay Then
      FORMGraph.AnimationMode = AnimationModeEnum.AnimationModeStop
    End If

    ' An item that sits on a window's own toolbar makes that window active first, so the command
    ' that follows applies to it. Main menu items skip this step. Any exception here is swallowed,
    ' so a failed switch never stops the command from running.
    Try
      If Not e.Link Is Nothing Then
        If Not e.Link.Bar Is BarManager1.MainMenu Then
          Dim selectBar As DevExpress.XtraBars.Bar = e.Link.Bar
          ' The first Case that is True wins. A bar other than these five leaves the active window
          ' unchanged, and SetActiveForm is called only when the target is not already the active
          ' primary window.
          Select Case True
            Case selectBar Is tsb_Workspace
              If FORMMDI.PrimaryWindowActive <> PrimaryWindowEnum.WORKSPACE_WINDOW Then
                FORMMDI.SetActiveForm(FORMWorkspace)
              End If
            Case selectBar Is tsb_Input
              If FORMMDI.PrimaryWindowActive <> PrimaryWindowEnum.MODEL_DATA_WINDOW Then
                FORMMDI.SetActiveForm(FORMInput)
              End If
            Case selectBar Is tsb_Output
              If FORMMDI.PrimaryWindowActive <> PrimaryWindowEnum.OUTPUT_WINDOW Then
                FORMMDI.SetActiveForm(FORMOutput)
              End If
            Case selectBar Is tsb_Visual_Report
              If FORMMDI.PrimaryWindowActive <> PrimaryWindowEnum.VISUAL_REPORT_WINDOW Then
                FORMMDI.SetActiveForm(FORMVisual)
              End If
            Case selectBar Is tsb_Graph_Results
              If FORMMDI.PrimaryWindowActive <> PrimaryWindowEnum.GRAPH_RESULTS_WINDOW Then
                FORMMDI.SetActiveForm(FormGraphTabber)
              End If
          End Select
        End If
      End If
    Catch ex As Exception
    End Try


    ' Every later test compares c with Is, which is reference identity. Items with the same
    ' caption on different bars are therefore still told apart.
    Dim c As RENVEVIABarButtonItem = e.Item

    ' Reset note placement
    SetDrawToolsToUp()
    ' Turn off any other annotation modes
    If c Is tb_Gr_Label Then
    Else
      ' Annotation mode is cleared for every command except the graph label item. If it were also
      ' cleared for that item, the toggle in the graph label branch below would always read False
      ' and could never switch the mode off.
      FORMGraph.SetAnnotationMode(False)
    End If

    ' VB tests these Cases from top to bottom and takes only the first one that is True. A comma
    ' list matches if any of its items matches. An item named in two Cases runs only the earlier
    ' branch. An item that matches nothing still reaches the shared refresh at the end.
    Select Case True
      Case c Is tb_File
        FORMMDI.MNU_File()


      Case c Is tb_File_new
        FORMMDI.MNU_FileNew()

      ' The File menu item and the common toolbar item share one routine, and the same pattern
      ' repeats for save, print and many other pairs below.
      Case c Is tb_File_open, c Is tb_Common_Open
        FORMMDI.MNU_FileOpenProject()

      Case c Is tb_File_GISImport
        ' The GIS, EPANET, CNF and PCF imports all use the same layout transfer routine. Only the
        ' FormUsageEnum value passed in differs.
        FORMMDI.MNU_File_TransferPipeLayout(TransferPipeLayout.FormUsageEnum.FormUsageENumGIS)

      Case c Is tb_File_importGraphData
        FORMMDI.MNU_FileImport()

      Case c Is tb_File_save, c Is tb_Common_Save
        FORMMDI.MNU_FileSave()

      Case c Is tb_File_saveas
        FORMMDI.MNU_FileSaveAs()

      Case c Is tb_File_SaveInput
        FORMMDI.MNU_FileSaveOutputToFileAs()

      Case c Is tb_File_saveoutputas
        FORMMDI.MNU_FileSaveOutputToFileAs()


      Case c Is tb_File_savegraphas
        FORMMDI.MNU_FileSaveGraphAs()

      Case c Is tb_File_savegraphdataas
        FORMMDI.MNU_FileSaveGraphData()

      Case c Is tb_File_exportoutput
        FORMMDI.MNU_FileExport()

      Case c Is tb_File_ExportOutputToExcel
        FORMMDI.MNU_FileExport()

      Case c Is tb_File_ExportInput
        FORMMDI.MNU_FileExportInput()

      Case c Is tb_File_Import_EPANet
        FORMMDI.MNU_File_TransferPipeLayout(TransferPipeLayout.FormUsageEnum.FormUsageENumEPA)

      Case c Is tb_File_ExportEPANet
        FORMMDI.MNU_File_ExportEPA()

      Case c Is tb_file_import_CNF
        FORMMDI.MNU_File_TransferPipeLayout(TransferPipeLayout.FormUsageEnum.FormUsageENumCNF)

      Case c Is tb_File_Import_PCF
        FORMMDI.MNU_File_TransferPipeLayout(TransferPipeLayout.FormUsageEnum.FormUsageENumPCF)

      Case c Is tb_File_ExportPicture
        FORMMDI.MNU_FileExportPicture()

      Case c Is tb_File_Export_PDF
        FORMMDI.MNU_FileExportPDF()

      Case c Is tb_File_merge
        FORMMDI.MNU_FileMerge()

      Case c Is tb_File_print, c Is tb_Common_Print
        FORMMDI.MNU_FilePrint()

      Case c Is tb_File_PrintPreViewSpecial
        FORMMDI.MNU_FilePrintSpecial()


      Case c Is tb_File_printsetup
        FORMMDI.MNU_FilePrintSetup()

      Case c Is tb_File_startBatchRun
        FORMMDI.MNU_FileBatch()

      Case c Is tb_File_LoadBackgroundPicture
        FORMMDI.MNU_FileLoadBackgroundPicture()

      Case c Is tb_File_Excel_Import
        FORMMDI.MNU_FileExcelImport()

      Case c Is tb_File_exit
        FORMMDI.MNU_FileExit()

      ' The four recent-file entries pass the slot numbers 1 to 4 to MNU_FilePrevious.
      Case c Is tb_File_Previous1
        FORMMDI.MNU_FilePrevious(1)

      Case c Is tb_File_Previous2
        FORMMDI.MNU_FilePrevious(2)

      Case c Is tb_File_Previous3
        FORMMDI.MNU_FilePrevious(3)

      Case c Is tb_File_Previous4
        FORMMDI.MNU_FilePrevious(4)

      Case c Is tb_Edit
        FORMMDI.MNU_Edit()


      Case c Is tb_Workspace_Undo
        FORMMDI.MNU_EditUndo()

      Case c Is tb_Workspace_Redo
        FORMMDI.MNU_EditRedo()

      Case c Is tb_Edit_Cut, c Is tb_Workspace_Cut
        FORMMDI.MNU_EditCut()

      ' Copy buttons from the workspace, graph, visual report, output and model data toolbars all
      ' go to the single MNU_EditCopy call.
      Case c Is tb_Edit_Copy, c Is tb_Workspace_Copy, c Is tb_GR_Copy, c Is tb_VR_Copy, c Is tb_Output_Copy, c Is tb_ModelDataCopy
        FORMMDI.MNU_EditCopy()

      Case c Is tb_Edit_CopyGraphics
        FORMMDI.MNU_EditCopyGraphics()

      Case c Is tb_Edit_CopyData, c Is tb_GR_CopyData
        FORMMDI.MNU_EditCopyGraphData()


      Case c Is tb_Edit_Paste, c Is tb_Workspace_Paste
        Try
          ' Paste is requested with the AvailableSpace offset mode.
          FORMMDI.MNU_EditPaste(ProcessClipStrOffsetEnum.AvailableSpace)
        Catch ex As Exception
          FORMMDI.MNU_EditPaste(ProcessClipStrOffsetEnum.AvailableSpace)
        End Try

      Case c Is tb_Edit_Delete, c Is tb_Workspace_Delete
        FORMMDI.MNU_EditDelete()

      Case c Is tb_Edit_Duplicate, c Is tb_Workspace_Duplicate, c Is tb_P_Duplicate
        FORMMDI.MNU_EditDuplicate()


      Case c Is tb_Edit_DuplicateSpecial
        FORMMDI.MNU_EditDuplicateSpecial()


      Case c Is tb_Edit_CreateAnnotation, c Is tb_VR_Create_Annotation
        FORMMDI.MNU_EditCreateAnnotation()

      Case c Is tb_Edit_SelectAll
        FORMMDI.MNU_EditSelectAll()


      Case c Is tb_Edit_SelectLastSelection
        ' This is a local helper on this form, not a FORMMDI menu routine.
        ReloadPreviousSelection()



      Case c Is tb_Edit_SelectSpecial
        FORMMDI.MNU_EditSelectSpecial()

      Case c Is ts_sm_Edit_SelectShortestPath_AtoB
        ' The first two selected junctions, in selection order (indices start at 1), become the
        ' path endpoints. A to B passes them as first then second, and B to A below swaps them. At
        ' least two selected junctions are needed for both lookups.
        FORMMDI.MNU_EditSelectShortestPath(JctObj(SelectedObjs.GetSelectedJct(1)).Number, _
            JctObj(SelectedObjs.GetSelectedJct(2)).Number)

      Case c Is ts_sm_Edit_SelectShortestPath_BtoA
        FORMMDI.MNU_EditSelectShortestPath(JctObj(SelectedObjs.GetSelectedJct(2)).Number, _
            JctObj(SelectedObjs.GetSelectedJct(1)).Number)


      Case c Is tb_Edit_SFP_PipesOnly
        FORMMDI.MNU_EditSelectPipes()

      Case c Is tb_Edit_SFP_JunctionsOnly
        FORMMDI.MNU_EditSelectJcts()


      Case c Is tb_Edit_SFP_AllObjectsExcluding
        FORMMDI.MNU_EditSelectObjects()


      Case c Is tb_Edit_SFP_AllObjectsIncluding
        FORMMDI.MNU_EditSelectObjEnds()

      Case c Is tb_Edit_SelectLinkedPipes, c Is tb_SelectLinkedPipesO
        FORMMDI.MNU_EditSelectLinkedPipes()


      Case c Is tb_Edit_specialconditions, c Is tb_Workspace_spec_cond
        FORMMDI.MNU_EditSpecialConditions()

      Case c Is tb_Edit_RenumberAutomatic
        FORMMDI.MNU_EditRenumber()

      Case c Is tb_Edit_RenumberWizard
        FORMMDI.MNU_EditRenumberWizard()
        ' The wizard branch returns at once and skips the menu refresh, status bar update and
        ' workspace redraw that end the handler.
        Exit Sub

      Case c Is tb_Edit_RenumberIncrement
        FORMMDI.MNU_EditRenumberIncrement()


      Case c Is tb_Edit_GlobalPipeEdit, c Is tb_GE_GlobalPipeEdit
        FORMMDI.MNU_EditGlobalPipes()

      Case c Is TB_EDIT_GLOBALJCTAREA_CHANGE, c Is TB_EDIT_GLOBALJCTBRANCH, c Is TB_EDIT_GLOBALJCTCHECK_VALVE, _
          c Is TB_EDIT_GLOBALJCTCOMMON, c Is TB_EDIT_GLOBALJCTCONTROL_VALVE, c Is TB_EDIT_GLOBALJCTDEAD_END, _
          c Is TB_EDIT_GLOBALJCTELBOW, c Is TB_EDIT_GLOBALJCTFLOW_KNOWN, c Is TB_EDIT_GLOBALJCTGAS_ACCUMULATOR, _
          c Is TB_EDIT_GLOBALJCTGENCOMP, c Is TB_EDIT_GLOBALJCTHEAT_EXCH, c Is TB_EDIT_GLOBALJCTJET_PUMP, _
          c Is TB_EDIT_GLOBALJCTLIQUID_ACCUMULATOR, c Is TB_EDIT_GLOBALJCTORIFICE, c Is TB_EDIT_GLOBALJCTPRESSURE_KNOWN, _
          c Is TB_EDIT_GLOBALJCTPUMP, c Is TB_EDIT_GLOBALJCTRELIEF_VALVE, c Is TB_EDIT_GLOBALJCTRESERVOIR, _
          c Is TB_EDIT_GLOBALJCTSCREEN_LOSS, c Is TB_EDIT_GLOBALJCTSEPARATOR, c Is TB_EDIT_GLOBALJCTSPRAY, _
          c Is TB_EDIT_GLOBALJCTSURGE_TANK, c Is TB_EDIT_GLOBALJCTTEE_AND_WYE, c Is TB_EDIT_GLOBALJCTTHREEWAY_VALVE, _
          c Is TB_EDIT_GLOBALJCTVACUUM_VALVE, c Is TB_EDIT_GLOBALJCTVALVE, c Is TB_EDIT_GLOBALJCTVENTURI, _
          c Is TB_EDIT_GLOBALJCTVOLUME_BALANCE, c Is TB_EDIT_GLOBALJCTWEIR, c Is TB_EDIT_GLOBALJUNCTIONEDIT_CURRENT

        ' Every per-type global junction item, plus the current-junction item, passes the clicked
        ' item itself. The local MNU_EditGlobalJunctions therefore gets the item rather than a
        ' type code.
        MNU_EditGlobalJunctions(c)

      Case c Is tb_Edit_TransferResultsToInitial, c Is tb_Output_TransferResultsToInitial
        '*** TRANSFER RESULTS ***
        FORMMDI.MNU_EditTransfer()

      Case c Is tb_Edit_clear
        FORMMDI.MNU_EditClearInitial()

      Case c Is tb_Edit_SFP_PipesOnly
        FORMMDI.MNU_EditSelectPipes()

      Case c Is tb_Edit_SFP_JunctionsOnly
        FORMMDI.MNU_EditSelectJcts()

      Case c Is tb_Edit_SFP_AllObjectsExcluding
        FORMMDI.MNU_EditSelectObjects()


      Case c Is tb_Edit_SFP_AllObjectsIncluding
        FORMMDI.MNU_EditSelectObjEnds()

      Case c Is tb_Edit_GroupSelect
        'edit-edit-groups select
        If WkspGroups.NumGroups > 0 Then
          ' When at least one group exists the group selector opens. With NumGroups at 0 the group
          ' manager opens instead, so a group can be created first.
          FORMMDI.MNU_EditGroupSelect()
        Else
          FORMMDI.MNU_EditGroupManager()
        End If

      Case c Is tb_Edit_GroupCreate
        'edit-edit-groups create
        FORMMDI.MNU_EditGroupCreate()

      Case c Is tb_Edit_GroupManager
        'edit-edit-groups manage
        FORMMDI.MNU_EditGroupManager()

      Case c Is tb_P_CustomIcon, c Is tb_Edit_CustomIcon
        FORMMDI.MNU_Edit_SelectIcon()

      Case c Is tb_Workspace_SelectIcon
        'do not add to Edit Menu only to Shortcut 
        FORMMDI.MNU_Edit_SelectIcon()

      Case c Is tb_P_AutoRotateIcon
        FORMMDI.MNU_Edit_AutoRotateIcon()


      Case c Is TB_Edit_JoinSelectedPipes
        FORMMDI.MNU_EditJoinSelectedPipes()


      Case c Is tb_View
        FORMMDI.MNU_View()


      Case c Is tb_View_ScenarioManager, c Is tb_Common_ScenarioManager
        'view-scenario manager
        FORMMDI.MNU_ViewScenarioManager()


      Case c Is tb_View_LastScenario, c Is tb_Common_LastScenario
        'view-last scenario
        FORMMDI.MNU_ViewLastScenario()


      ' The workspace's disconnect-scenario item and the output toolbar's optimized-scenario item
      ' share MNU_ViewOptScenario.
      Case c Is tb_View_GenerateDisconnectScenario, c Is tb_Output_GenerateOptimizedScenario
        FORMMDI.MNU_ViewOptScenario()


      Case c Is tb_View_GSCManager
        'view-Scenario Control Manager
        FORMMDI.MNU_ViewGSCManager()


      Case c Is tb_View_AnnotationManager
        FORMMDI.MNU_ViewAnnotationManager()

      Case c Is tb_View_CostAppManager
        FORMMDI.MNU_ViewCostAppManager()

      Case c Is tb_View_CostSummary
        FORMMDI.MNU_ViewCostSummary()


      Case c Is tb_View_VisualReportControl, c Is tb_VR_Control
        FORMMDI.MNU_ViewVisualReport(True)


      Case c Is tb_View_ModelDataControl, c Is tb_modelData
        FORMMDI.MNU_ViewModelData()


      Case c Is tb_View_WorkspaceSize
        FORMMDI.MNU_ViewSize()


      Case c Is tb_View_DisplayPipesAndJunctions
        FORMMDI.MNU_ViewDisplay()


      Case c Is tb_View_ShowMap
        ' The map toggle is handled by FORMMDIControls, not by a FORMMDI menu routine.
        FORMMDIControls.tb_View_ShowMap_Click()


      Case c Is tb_View_PrintFormatInput, c Is tb_ModelDataPrint
        FORMMDI.MNU_ViewPrintContentInput()

      Case c Is tb_View_PrintFormatOutput, c Is tb_Output_PrintFormatOutput
        FORMMDI.MNU_ViewPrintContentOutput()

      Case c Is tb_View_ShowObjectStatus
        ' Each item passes its own toggle state to MNU_ViewShowDefine: Pressed for the View item
        ' and Checked for the workspace item.
        FORMMDI.MNU_ViewShowDefine(tb_View_ShowObjectStatus.Pressed)

      Case c Is tb_Workspace_status
        FORMMDI.MNU_ViewShowDefine(tb_Workspace_status.Checked)
        ' расширенная проверка модели
      Case c Is tb_View_ExtendedModelCheck
        FORMMDI.MNU_ViewExtended(True)

      Case c Is tb_View_Checklist, c Is tb_Common_Checklist
        'view Diagram Checklist
        FORMMDI.MNU_ViewChecklist()


      Case c Is tb_View_ListUndefined, c Is tb_Workspace_ListUndefinedObjects
        'list undefined objects
        FORMMDI.MNU_ViewUndefined(FORMMDI)

      Case c Is tb_View_FlowTotal
        'view flow totalizer
        FORMMDI.MNU_ViewFlowTotal()


      Case c Is tb_View_Find
        'view track object
        FORMMDI.MNU_ViewFind()


      Case c Is tb_Workspace_Find
        'view track object
        FORMMDI.MNU_ViewFind()


      Case c Is tb_View_Last, c Is tb_Workspace_LastView
        FORMMDI.MNU_ViewLast()

      Case c Is TB_VIEW_BOOKMARK_SET
        FORMMDI.MNU_ViewSetBookmark()

      Case c Is TB_VIEW_BOOKMARK_DELETE
        FORMMDI.MNU_ViewDeleteBookmark()

      Case c Is TB_VIEW_BOOKMARK_DELETEALL
        FORMMDI.MNU_ViewDeleteAllBookmarks()

      Case c Is TB_VIEW_BOOKMARK_NEXT
        FORMMDI.MNU_ViewNextBookmark()

      Case c Is TB_VIEW_BOOKMARK_PREVIOUS
        FORMMDI.MNU_ViewPreviousBookmark()


      Case c Is tb_View_ZoomNormal, c Is tb_View_Zoom25, c Is tb_View_Zoom50, _
          c Is tb_View_Zoom75, c Is tb_View_ZoomFit, c Is tb_View_ZoomCustom
        'zoom command only applies to active window
        'if it is a primary window that doesn't incorporate
        'ZoomAble, do nothing
        Select Case FORMMDI.PrimaryWindowActive
          ' Zoom presets pass the item's caption text to DoZoom, so the caption has to stay in a
          ' form DoZoom accepts. Only the workspace and visual report windows zoom. With any other
          ' primary window active, these items do nothing here.
          Case PrimaryWindowEnum.WORKSPACE_WINDOW
            DoZoom(c.Caption.ToString, FORMWorkspace.DiagramWS)

          Case PrimaryWindowEnum.VISUAL_REPORT_WINDOW
            DoZoom(c.Caption.ToString, FORMVisual.DiagramVR)

        End Select


      Case c Is tb_View_ZoomOut

        ' Zoom out is a step of -1 and zoom in a step of +1. These steps always act on the
        ' workspace diagram, except the visual report's own zoom-in item, which acts on DiagramVR.
        DoZoom(-1, FORMWorkspace.DiagramWS)


      Case c Is tb_Workspace_ZoomIn
        DoZoom(1, FORMWorkspace.DiagramWS)


      Case c Is tb_VR_ZoomIn
        DoZoom(1, FORMVisual.DiagramVR)
      Case c Is tb_View_ZoomOut

      Case c Is tb_Workspace_ZoomOut
        DoZoom(-1, FORMWorkspace.DiagramWS)


      Case c Is tb_Workspace_Magnifier
        ' The workspace mode is reset to None before the magnifier is shown or hidden.
        FORMWorkspace.setWorkspaceMode(workspaceModeEnum.workspaceModeNone)
        FORMWorkspace.MagnifierShowOrHide()
      Case c Is tb_Workspace_Magnifier_EyeSizeLarge

        ' The eye size goes to the visual report's magnifier only when that report is the active
        ' primary window. With any other window active, including graph or output, the workspace
        ' magnifier changes.
        If PrimaryWindowActive = PrimaryWindowEnum.VISUAL_REPORT_WINDOW Then
          FORMVisual.MagnifierSize(WrkspaceMagnifier.MagnifierSizeEnum.Large)
        Else
          FORMWorkspace.MagnifierSize(WrkspaceMagnifier.MagnifierSizeEnum.Large)
        End If

      Case c Is tb_Workspace_Magnifier_EyeSizeMedium
        If PrimaryWindowActive = PrimaryWindowEnum.VISUAL_REPORT_WINDOW Then
          FORMVisual.MagnifierSize(WrkspaceMagnifier.MagnifierSizeEnum.Medium)
        Else
          FORMWorkspace.MagnifierSize(WrkspaceMagnifier.MagnifierSizeEnum.Medium)
        End If

      Case c Is tb_Workspace_Magnifier_EyeSizeSmall
        If PrimaryWindowActive = PrimaryWindowEnum.VISUAL_REPORT_WINDOW Then
          FORMVisual.MagnifierSize(WrkspaceMagnifier.MagnifierSizeEnum.Small)
        Else
          FORMWorkspace.MagnifierSize(WrkspaceMagnifier.MagnifierSizeEnum.Small)
        End If

      Case c Is tb_Workspace_Magnifier_ZoomSize100
        ' Magnifier zoom levels use the same rule as the eye sizes: visual report when it is
        ' active, the workspace otherwise.
        If PrimaryWindowActive = PrimaryWindowEnum.VISUAL_REPORT_WINDOW Then

          FORMVisual.MagnifierZoom(WrkspaceMagnifier.MagnifierZoomEnum.Zoom100)
        Else
          FORMWorkspace.MagnifierZoom(WrkspaceMagnifier.MagnifierZoomEnum.Zoom100)
        End If

      Case c Is tb_Workspace_Magnifier_ZoomSize200
        If PrimaryWindowActive = PrimaryWindowEnum.VISUAL_REPORT_WINDOW Then

          FORMVisual.MagnifierZoom(WrkspaceMagnifier.MagnifierZoomEnum.Zoom200)
        Else
          FORMWorkspace.MagnifierZoom(WrkspaceMagnifier.MagnifierZoomEnum.Zoom200)
        End If

      Case c Is tb_Workspace_Magnifier_ZoomSize50
        If PrimaryWindowActive = PrimaryWindowEnum.VISUAL_REPORT_WINDOW Then

          FORMVisual.MagnifierZoom(WrkspaceMagnifier.MagnifierZoomEnum.Zoom50)
        Else
          FORMWorkspace.MagnifierZoom(WrkspaceMagnifier.MagnifierZoomEnum.Zoom50)
        End If


      Case c Is tsbMagnifierVR
        ' The visual report's magnifier toggle first sets the report mode to None, the same as the
        ' workspace magnifier does.
        FORMVisual.VisualReportMode = visualReportModeEnum.visualreportModeNone
        FORMVisual.MagnifierShowOrHide()


      ' These show-data items match here but start no command, so only the shared refresh and
      ' redraw at the end run for them.
      Case c Is TB_VIEW_SHOWDATA_ALL, c Is TB_VIEW_SHOWDATA_JUNCTIONS, _
          c Is TB_VIEW_SHOWDATA_PIPES, c Is TB_VIEW_SHOWDATA_PIPESANDJUNCTIONS, c Is TB_VIEW_SHOWDATA_GENERAL


      Case c Is tb_Analysis
        FORMMDI.MNU_Analysis()


      Case c Is tb_Analysis_AnalysisType
        FORMMDI.MNU_AnalysisTime()


      Case c Is tb_Analysis_Transient
        ' Transient analysis is refused while any automated sizing is in use. A message is shown
        ' and index 1 (the value the Steady item passes) is applied instead. Otherwise index 2 is
        ' applied.
        If IsAutomatedSizingUsedAny() Then
          MsgBox("Set 'Automated Sizing' to 'Not Used' to enable " & _
              "Transient Analysis.", MsgBoxStyle.OkOnly, AFTAppName)
          FORMMDI.MNU_AnalysisTypeIndex(1)
        Else
          FORMMDI.MNU_AnalysisTypeIndex(2)
        End If

      Case c Is tb_Analysis_Steady
        FORMMDI.MNU_AnalysisTypeIndex(1)


      Case c Is tb_Analysis_GoalSeekControl
        FORMMDI.MNU_AnalysisGSC()

      Case c Is tb_Analysis_GSC_Ignore
        ' The Ignore item passes 2 and the Use item passes 1. The PFA access items below use the
        ' same pairing.
        FORMMDI.MNU_AnalysisGSCAccessIndex(2)

      Case c Is tb_Analysis_GSC_USE 'Goals and Controller .
        FORMMDI.MNU_AnalysisGSCAccessIndex(1)


      Case c Is tb_Analysis_Cost_DontCalc 'Skip cost calc .
        ' Each cost item maps to one optlevelEnum level: none, dependent design case, or cost
        ' report only.
        FORMMDI.MNU_Analysis_CostCalc(optlevelEnum.optlevelNone)

      Case c Is tb_Analysis_Cost_PumpEnergy 'Calculate pump energy.
        FORMMDI.MNU_Analysis_CostCalc(optlevelEnum.optlevelDependentDesignCase)

      Case c Is tb_Analysis_Cost_Calculate 'Calculate capital cost.
        FORMMDI.MNU_Analysis_CostCalc(optlevelEnum.optlevelCostReportOnly)


      Case c Is tb_Analysis_AutoSize_NotUsed
        ' Automated sizing choices map to 1, 2 and 3 for not used, single pipeline and network.
        MNU_Analysis_ApsAns(1)

      Case c Is tb_Analysis_AutoSize_SinglePipeline
        MNU_Analysis_ApsAns(2)

      Case c Is tb_Analysis_AutoSize_Network
        ' Notices are collected in msg. A transient XTS analysis is switched to index 1 and a line
        ' is added for it. A GSC line is appended when GSC access is Use. If both apply, one
        ' message box shows two lines; if neither applies, no box appears. MNU_Analysis_ApsAns(3)
        ' runs in every case.
        Dim msg As String = ""
        If (AnalysisType = analysisTypeEnum.analysisTypeTransientXTS) Then
          msg = "Transient Analysis (XTS) has been set to " & _
              "'Steady Only'." & vbCrLf
          FORMMDI.MNU_AnalysisTypeIndex(1)
        End If
        If (mvarGSCAccess = gscAccessEnum.gscAccessUse) Then
          msg = msg & "Goal Seek & Control (GSC) has been set to " & _
            "'Ignore'." & vbCrLf
        End If
        If Not String.IsNullOrEmpty(msg) Then
          COMMON.ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
        End If
        MNU_Analysis_ApsAns(3)


      Case c Is tb_Analysis_NFPAConfig_Disabled
        ' NFPA modes map to 1, 2 and 3 for disabled, quick and exhaustive.
        MNU_Analysis_NFPAMode(1)

      Case c Is tb_Analysis_NFPAConfig_Quick
        MNU_Analysis_NFPAMode(2)

      Case c Is tb_Analysis_NFPAConfig_Exhaustive
        MNU_Analysis_NFPAMode(3)


      Case c Is tb_Analysis_Slurry
        FORMMDI.MNU_AnalysisSlurry()
      Case c Is ts_sm_Analysis_PFA
        FORMMDI.MNU_AnalysisPFA()
      Case c Is tb_Analysis_PFA_Ignore
        FORMMDI.MNU_AnalysisPFAAccess(2)

      Case c Is tb_Analysis_PFA_Use
        FORMMDI.MNU_AnalysisPFAAccess(1)


      Case c Is tb_Analysis_SolutionControl
        FORMMDI.MNU_AnalysisSolution()

      Case c Is tb_View_OutputControl, c Is tb_Output_OutputControl, _
          c Is tb_Common_OutputControl
        FORMMDI.MNU_AnalysisOutput()

      Case c Is tb_Analysis_SystemProperties, c Is tb_Common_SystemProperties
        FORMMDI.MNU_AnalysisFluid()


      Case c Is tb_Analysis_OptimizationControl, c Is tb_OptimizationControlO
        FORMMDI.MNU_AnalysisOptimization()


      Case c Is tb_Analysis_CostSettings
        ' Cost settings open the same optimization dialog as the optimization control items.
        FORMMDI.MNU_AnalysisOptimization()


      Case c Is tb_Analysis_TransientControl, c Is tb_Analysis_PulsationSetup
        ' Transient control and pulsation setup share one call, with Nothing as its argument.
        FORMMDI.MNU_AnalysisTransientControl(Nothing)

      Case c Is tb_Analysis_RunModel, c Is tb_Common_Run
        ' Running the model is one of the two commands left out of the menu and status bar refresh
        ' at the end.
        FORMMDI.MNU_AnalysisRun()

      Case c Is tb_Analysis_ExtendedOpt
        MNU_Analysis_ExtendedOpt()

      Case c Is tb_Analysis_AnalysisSetup
        MNU_Analysis_AnalysisSetup()


      Case c Is tb_Optimization
        FORMMDI.MNU_Optimization()

      Case c Is tb_Optimization_OpenSizePanel
        FORMMDI.MNU_OptimizationOpenSizingPanel()

      Case c Is tb_Optimization_PipeParameters
        FORMMDI.MNU_OptimizationPipe()


      Case c Is tb_Optimization_PumpParameters
        FORMMDI.MNU_OptimizationPump()


      Case c Is tb_Optimization_ControlValveParameters
        FORMMDI.MNU_OptimizationValve()


      Case c Is tb_Optimization_GeneralJunctionParameters
        FORMMDI.MNU_OptimizationJunction()

      Case c Is tb_Sizing_Summary, c Is tb_OptimizationSummaryO
        FORMMDI.MNU_OptimizationLinking()


      Case c Is tb_Optimization_Linking, c Is tb_LinkSelectedPipesO
        FORMMDI.MNU_OptimizationLinkPipes()


      Case c Is tb_Database
        FORMMDI.MNU_Database()

      Case c Is tb_Database_AddComponent
        FORMMDI.MNU_DatabaseAdd()

      Case c Is tb_Database_ComponentBrowse
        FORMMDI.MNU_DatabaseComponent()

      Case c Is tb_Database_FluidEdit
        FORMMDI.MNU_DatabaseFluid()

      Case c Is tb_Database_MaterialEdit
        FORMMDI.MNU_DatabaseMaterial()

      Case c Is tb_Database_InsulationEdit
        FORMMDI.MNU_DatabaseInsulation()

      Case c Is tb_Database_Fittings_Losses
        FORMMDI.MNU_DatabaseFittingsAndLosses()

      Case c Is tb_Database_SolidsEdit
        FORMMDI.MNU_DatabaseSolid()


      Case c Is tb_Database_DatabaseManager
        FORMMDI.MNU_DatabaseManager()

      Case c Is tb_Database_KbaseBuild
        FORMMDI.MNU_DatabaseKbaseBuild()

      Case c Is tb_Database_KbaseEdit
        FORMMDI.MNU_DatabaseKbaseEdit()

      Case c Is tb_Database_KbaseDelete
        FORMMDI.MNU_DatabaseKbaseDelete()

      Case c Is tb_Database_KbaseRead
        FORMMDI.MNU_DatabaseKbaseRead()

      Case c Is tb_Database_KbaseValidate
        FORMMDI.MNU_DatabaseKbaseValidate()


      Case c Is tb_Database_CreatedCostDB
        FORMMDI.MNU_DatabaseCostDatabaseCreate()

      Case c Is tb_Database_EnergyCost
        FORMMDI.MNU_DatabaseEnergyCreate()

      Case c Is tb_Database_ReviewContent
        FORMMDI.MNU_DatabaseReview()

      Case c Is tb_Database_Reinitialize
        FORMMDI.MNU_DatabaseReindex()

      ' Pump suggestion is reachable from both the Database menu and the output toolbar.
      Case c Is tb_Database_SuggestPump, c Is tb_Output_SuggestPump
        FORMMDI.MNU_DatabaseSuggestPump()

      Case c Is tb_Arrange
        FORMMDI.MNU_Arrange()

      ' Matched with no command, so only the shared refresh at the end runs.
      Case c Is tb_Arrange_PrimaryWindows

      Case c Is tb_Arrange_SortTables, c Is tb_Output_SortOutput
        FORMMDI.MNU_ArrangeSort()

      Case c Is tb_Arrange_RotateIconRight, c Is tb_Workspace_RotateIconsRight
        ' Rotating icons right and left both pass False.
        FORMMDI.MNU_ArrangeRotateRight(False)

      Case c Is tb_Arrange_RotateIconLeft, c Is tb_Workspace_RotateIconsLeft
        FORMMDI.MNU_ArrangeRotateLeft(False)

      Case c Is tb_Arrange_Align
      Case c Is tb_Arrange_ScaleFlipWorkspace
        FORMMDI.MNU_ArrangeScaleFlip()

      Case c Is tb_Arrange_ResetLabels
        FORMMDI.MNU_ArrangeResetLabels()

      Case c Is tb_Arrange_lock, c Is tb_Workspace_lock
        FORMMDI.MNU_ArrangeLock()

      Case c Is tb_P_NoSnap
        FORMMDI.MNU_ArrangeNoSnap()

      Case c Is TB_ARRANGE_SEGMENTPIPE_ADDREMOVE, c Is TB_ARRANGE_SEGMENTPIPE_ADD, c Is TB_ARRANGE_SEGMENTPIPE_REMOVE_ALL, c Is TB_ARRANGE_SEGMENTPIPE_REMOVE, c Is TB_ARRANGE_SEGMENTPIPE_MANAGER, c Is TB_ARRANGE_SEGMENTPIPE_REMOVE_ONE, c Is Remove2, c Is Remove3, c Is Remove4, c Is Remove5, c Is TB_ARRANGE_SEGMENTPIPE_ADD_ONE, c Is Segment2, c Is Segment3, c Is Segment4, c Is Segment5, c Is ts_sm_Arrange_Segments
        ' Each item in this group carries its own UserData value, which is handed to SegmentPipes
        ' as its first argument. One branch therefore serves all of them, with no corner and the
        ' pipe-add-vertex undo action.
        Dim c1 As RENVEVIABarButtonItem = c
        SegmentPipes(c1.UserData, FORMWorkspace.DiagramWS, SegmentCornerEnum.None, False, UndoRedoMgr.ActionSetTypeEnum.actionSetPipeAddVertex)

      Case c Is SegmentBottom
        ' The bottom and top corner items pass a fixed first argument of 1 and differ only in
        ' SegmentCornerEnum.
        SegmentPipes(1, FORMWorkspace.DiagramWS, SegmentCornerEnum.Bottom, False, UndoRedoMgr.ActionSetTypeEnum.actionSetPipeAddVertex)

      Case c Is SegmentTop
        SegmentPipes(1, FORMWorkspace.DiagramWS, SegmentCornerEnum.Top, False, UndoRedoMgr.ActionSetTypeEnum.actionSetPipeAddVertex)

      Case c Is tb_Arrange_ReverseDirection, c Is tb_Workspace_Reverse
        FORMMDI.MNU_ArrangeReverse()

      Case c Is tb_Arrange_SetLocationsToParent
        FORMMDI.MNU_ArrangeSetLocationsToParent()

      Case c Is TB_WindowReset
        ' Each window layout item maps directly to one ArrangeWindowsEnum value.
        FORMMDI.WindowsSet(ArrangeWindowsEnum.Reset)

      Case c Is TB_WindowVert2
        FORMMDI.WindowsSet(ArrangeWindowsEnum.Vertical2)

      Case c Is TB_WindowVert3
        FORMMDI.WindowsSet(ArrangeWindowsEnum.Vertical3)

      Case c Is tb_WindowHorz2
        FORMMDI.WindowsSet(ArrangeWindowsEnum.Horizontal2)

      Case c Is tb_WindowHorz3
        FORMMDI.WindowsSet(ArrangeWindowsEnum.Horizontal3)

      Case c Is tb_windowTile4
        FORMMDI.WindowsSet(ArrangeWindowsEnum.Tile4)


      Case c Is TB_ARRANGE_PRIMARY_SAVEWINDOWPOSITIONSONEXIT
        FORMMDI.MNU_ArrangePrimarySaveOnExit()


      Case c Is TB_ARRANGE_ALIGN_BOTH_Bottom, c Is TB_ARRANGE_ALIGN_BOTH_Center, c Is TB_ARRANGE_ALIGN_BOTH_left, c Is TB_ARRANGE_ALIGN_BOTH_Middle, c Is TB_ARRANGE_ALIGN_BOTH_right, c Is TB_ARRANGE_ALIGN_BOTH_Top, c Is TB_ARRANGE_ALIGN_JUNCTIONS_Bottom, c Is TB_ARRANGE_ALIGN_JUNCTIONS_Center, c Is TB_ARRANGE_ALIGN_JUNCTIONS_Left, c Is TB_ARRANGE_ALIGN_JUNCTIONS_Middle, c Is TB_ARRANGE_ALIGN_JUNCTIONS_Right, c Is TB_ARRANGE_ALIGN_JUNCTIONS_Top, c Is TB_ARRANGE_ALIGN_PIPES_Bottom, c Is TB_ARRANGE_ALIGN_PIPES_Center, c Is TB_ARRANGE_ALIGN_PIPES_Left, c Is TB_ARRANGE_ALIGN_PIPES_Middle, c Is TB_ARRANGE_ALIGN_PIPES_Right, c Is TB_ARRANGE_ALIGN_PIPES_Top, c Is tb_AlignLeft, c Is tb_AlignCenter, c Is tb_AlignRight, c Is tb_AlignTop, c Is tb_AlignMiddle, c Is tb_AlignBottom
        ' The clicked item is decoded in two steps. The first sets the object kind: pipe items
        ' give pipes, junction items give junctions, and the BOTH items and the plain tb_Align
        ' buttons give both. The second sets the edge. For example, TB_ARRANGE_ALIGN_PIPES_Left
        ' yields objtypePipe with Lefts and records actionSetPipeAlign.
        Dim Obj As COMPDATA.objtypesEnum
        Dim A As AlignObjectsEnum
        Select Case True
          Case c Is TB_ARRANGE_ALIGN_PIPES_Bottom, c Is TB_ARRANGE_ALIGN_PIPES_Center, c Is TB_ARRANGE_ALIGN_PIPES_Left, c Is TB_ARRANGE_ALIGN_PIPES_Middle, c Is TB_ARRANGE_ALIGN_PIPES_Right, c Is TB_ARRANGE_ALIGN_PIPES_Top
            Obj = COMPDATA.objtypesEnum.objtypePipe
          Case c Is TB_ARRANGE_ALIGN_JUNCTIONS_Bottom, c Is TB_ARRANGE_ALIGN_JUNCTIONS_Center, c Is TB_ARRANGE_ALIGN_JUNCTIONS_Left, c Is TB_ARRANGE_ALIGN_JUNCTIONS_Middle, c Is TB_ARRANGE_ALIGN_JUNCTIONS_Right, c Is TB_ARRANGE_ALIGN_JUNCTIONS_Top
            Obj = COMPDATA.objtypesEnum.objtypeJct
          Case Else
            Obj = COMPDATA.objtypesEnum.objtypeBoth
        End Select

        Select Case True
          Case c Is TB_ARRANGE_ALIGN_BOTH_left, c Is TB_ARRANGE_ALIGN_JUNCTIONS_Left, c Is TB_ARRANGE_ALIGN_PIPES_Left, c Is tb_AlignLeft
            A = AlignObjectsEnum.Lefts
          Case c Is TB_ARRANGE_ALIGN_BOTH_Center, c Is TB_ARRANGE_ALIGN_JUNCTIONS_Center, c Is TB_ARRANGE_ALIGN_PIPES_Center, c Is tb_AlignCenter
            A = AlignObjectsEnum.Centers
          Case c Is TB_ARRANGE_ALIGN_BOTH_right, c Is TB_ARRANGE_ALIGN_JUNCTIONS_Right, c Is TB_ARRANGE_ALIGN_PIPES_Right, c Is tb_AlignRight
            A = AlignObjectsEnum.Rights
          Case c Is TB_ARRANGE_ALIGN_BOTH_Top, c Is TB_ARRANGE_ALIGN_JUNCTIONS_Top, c Is TB_ARRANGE_ALIGN_PIPES_Top, c Is tb_AlignTop
            A = AlignObjectsEnum.Tops
          Case c Is TB_ARRANGE_ALIGN_BOTH_Middle, c Is TB_ARRANGE_ALIGN_JUNCTIONS_Middle, c Is TB_ARRANGE_ALIGN_PIPES_Middle, c Is tb_AlignMiddle
            A = AlignObjectsEnum.Middles
          Case c Is TB_ARRANGE_ALIGN_BOTH_Bottom, c Is TB_ARRANGE_ALIGN_JUNCTIONS_Bottom, c Is TB_ARRANGE_ALIGN_PIPES_Bottom, c Is tb_AlignBottom
            A = AlignObjectsEnum.Bottoms
        End Select

        ' SuppressClearOutput is set, and the comparer's diagram representation is built, before
        ' AlignObjects moves anything. CheckForClearOutput then runs against the workspace undo
        ' list after the move is recorded.
        SuppressClearOutput = True
        WorkspaceComparer.BuildDiagramRepresentation(False)
        AlignObjects(Obj, A, FORMWorkspace.DiagramWS)

        ' The undo action type follows the object kind. Case Else covers junctions.
        Select Case Obj
          Case COMPDATA.objtypesEnum.objtypeBoth
            SelectedObjs.SelectionMoved(UndoRedoMgr.ActionSetTypeEnum.actionSetAlign, True)
          Case COMPDATA.objtypesEnum.objtypePipe
            SelectedObjs.SelectionMoved(UndoRedoMgr.ActionSetTypeEnum.actionSetPipeAlign, True)
          Case Else
            SelectedObjs.SelectionMoved(UndoRedoMgr.ActionSetTypeEnum.actionSetJctAlign, True)
        End Select
        CheckForClearOutput(UndoRedoMgr.actionListArchetypeEnum.listArchetypeWorkspace, 1, UndoRedoMgr.actionListEnum.actionListUndo)

      Case c Is tb_Arrange_RotateSelectionRight
        FORMMDI.MNU_ArrangeRotateObjectsRight()
      Case c Is tb_Arrange_RotateSelectionLeft
        FORMMDI.MNU_ArrangeRotateObjectsLeft()

      ' The three alignment parent items match with no command.
      Case c Is TB_ARRANGE_ALIGN_BOTH
      Case c Is TB_ARRANGE_ALIGN_JUNCTIONS
      Case c Is TB_ARRANGE_ALIGN_PIPES

      Case c Is tb_Arrange_SnaptoGrid 'Arrange-snap to Workspace grid .
        FORMMDI.MNU_ArrangeSnapTo()
        ' After snapping, UpdateViewSettings gets True as its last argument. The grid toggle below
        ' passes False.
        UpdateViewSettings(WorkspacePref, FORMWorkspace.DiagramWS, oldPref, True)


      Case c Is tb_Arrange_Orthogonal 'Arrange-Orthogonal(the regular allignment mode).
        ' The orthogonal, isometric and 2D items differ only in the PipeDrawModeEnum value passed
        ' to ChangePipeDrawMode.
        ChangePipeDrawMode(PipeDrawModeEnum.Orthogonal)


      Case c Is tb_Arrange_Isometric 'Arrange-Isometric .
        ChangePipeDrawMode(PipeDrawModeEnum.Isometric)


      Case c Is tb_Arrange_2D
        ChangePipeDrawMode(PipeDrawModeEnum.Line)

      Case c Is tb_Arrange_OrthogonalizeSelected
        FORMMDI.MNU_ArrangeOrthogonalizeSelected()

      Case c Is tb_Arrange_FlipVertex
        FORMMDI.MNU_ArrangeFlipVertex()


      Case c Is tb_Arrange_ShowGrid
        FORMMDI.MNU_ArrangeShowGrid()
        UpdateViewSettings(WorkspacePref, FORMWorkspace.DiagramWS, oldPref, False)


      Case c Is tb_Options
        FORMMDI.MNU_Options()

      Case c Is tb_tools_Integration_Query
      Case c Is tb_Tools_Options
        ' View settings are refreshed right after the general options dialog, using the same call
        ' as snap to grid.
        FORMMDI.MNU_OptionsGeneral()
        newPref.Initialize()
        UpdateViewSettings(WorkspacePref, FORMWorkspace.DiagramWS, oldPref, True)

      Case c Is tb_Tools_ModelDiagnostics
        FORMMDI.MNU_Tools_ModelDiagnostics_Click()

      Case c Is tb_GR_FormatDetail, c Is tb_Options_CustomizeGraph
        FORMMDI.MNU_OptionsCustomizeGraph()

      Case c Is tb_gr_FormatQuick
        FORMGraph.MenuFormatEasy()

      Case c Is tb_GR_SelectGraphData, c Is tb_View_SelectGraphData
        FORMGraph.SelectGraphData()


      Case c Is tb_GR_HotSpot

      Case c Is tb_GR_GraphFormatting
        ' Graph list commands are forwarded to FORMMDI.GraphList. Create passes two empty strings,
        ' duplicate passes Nothing, close-all passes True and delete passes True.
        FORMMDI.GraphList.menuGraphFormat()

      Case c Is tb_gr_ShowData
        FORMMDI.GraphList.menuShowHideData()
      Case c Is tb_gr_Create
        FORMMDI.GraphList.menuNew("", "")
      Case c Is tb_gr_save
        FORMMDI.GraphList.menuSave()
      Case c Is tb_gr_Load
        FORMMDI.GraphList.menuLoad()
      Case c Is tb_gr_GraphSetCopy
        FORMMDI.GraphList.menuDupe(Nothing)
      Case c Is tb_gr_LoadInNewTab
        FORMMDI.GraphList.menuLoadIntoNewTab()
      Case c Is tb_Gr_LoadSetsInNewTabs
        FORMMDI.GraphList.menuLoadSetsInNewTabs()
      Case c Is tb_gr_LoadSetsSame
        FORMMDI.GraphList.menuLoadSetsInSameTab()
      Case c Is tb_gr_PrintAll
        FORMMDI.GraphList.menuPrintAll()
      Case c Is tb_gr_FolderCloseItems
        FORMMDI.GraphList.MenuCloseAll(True)
      Case c Is tb_gr_GraphDeleteItems
        FORMMDI.GraphList.MenuDeleteAll()
      Case c Is tb_gr_LoadAllInSameGraph
        FORMMDI.GraphList.menuLoadSetsInSameGraph()
      Case c Is tb_gr_GraphMoveUp
        FORMMDI.GraphList.menumoveGraphUp()
      Case c Is tb_gr_GraphMoveDown
        FORMMDI.GraphList.menuMoveGraphDown()
      Case c Is tb_gr_AddNewGroup
        FORMMDI.GraphList.menuAddNewGroup()
      Case c Is tb_Gr_Rename
        FORMMDI.GraphList.menuRename()
      Case c Is tb_gr_delete
        FORMMDI.GraphList.menuDelete(True)
      Case c Is tb_gr_GroupLoadLayout
        FORMMDI.GraphList.menuResetGroupLayout()
      Case c Is tb_gr_GroupSaveLayout
        FORMMDI.GraphList.menuSaveGroupLayout()

      Case c Is tb_gr_FormatQuick
        FORMGraph.MenuFormatEasy()

      Case c Is tb_Gr_Label
        ' Flips the current annotation mode. This only works because the mode was not cleared
        ' earlier for this item.
        FORMGraph.SetAnnotationMode(Not FORMGraph.AnnotationMode)

      Case c Is tb_Gr_ShowJctOverlay
        ' The button's Pressed state is flipped first, and then ShowGraphToggles is called. The
        ' legend item below follows the same order.
        tb_Gr_ShowJctOverlay.Pressed = Not tb_Gr_ShowJctOverlay.Pressed
        FORMGraph.ShowGraphToggles()

      Case c Is tb_GR_Legend
        tb_GR_Legend.Pressed = Not tb_GR_Legend.Pressed
        FORMGraph.ShowGraphToggles()

      Case c Is tb_gr_MultiScenario
        FORMMDI.GraphList.menuLoadMultiScenario()

      Case c Is tb_Options_ToolbarCustomize

      Case c Is tb_Options_ToolbarandTooltips
        FORMMDI.MNU_OptionsToolbars()

      Case c Is tb_Options_Highlight
        FORMMDI.MNU_OptionsHighlight(True)

      Case c Is tb_Options_Modules
        FORMMDI.MNU_OptionsModules()

      Case c Is tb_Options_OutputLanguage

      Case c Is tb_Options_language_English
        ' Output language items pass fixed codes that do not follow menu order: English 0, French
        ' 1, Spanish 2, German 3, Italian 4, Portuguese 5, Chinese 6, Iberian Spanish 7 and
        ' user-specified 99.
        FORMMDI.MNU_OptionsOutLanguage(0)

      Case c Is tb_Options_language_Chinese
        FORMMDI.MNU_OptionsOutLanguage(6)

      Case c Is tb_Options_language_French
        FORMMDI.MNU_OptionsOutLanguage(1)

      Case c Is tb_Options_language_German
        FORMMDI.MNU_OptionsOutLanguage(3)

      Case c Is tb_Options_language_Italian
        FORMMDI.MNU_OptionsOutLanguage(4)

      Case c Is tb_Options_language_Portuguese
        FORMMDI.MNU_OptionsOutLanguage(5)

      Case c Is tb_Options_language_Spanish
        FORMMDI.MNU_OptionsOutLanguage(2)

      Case c Is tb_options_language_SpanishIberian
        FORMMDI.MNU_OptionsOutLanguage(7)

      Case c Is tb_Options_language_UserSpecified
        FORMMDI.MNU_OptionsOutLanguage(99)

      Case c Is tb_Tools_DesignAlerts
        'design alerts options
        MNU_Tools_DesignAlerts()

      Case c Is tb_tools_MultiConditionEvents
        'multi-condition events
        MNU_tools_MultiConditionEvents()

      Case c Is tb_Tools_NFPAOptions
        MNU_Tools_NFPAOptions()

      Case c Is tb_propView_SC
        ' These two items start property viewer helpers through local routines.
        MNU_Launch_SteamCalc()

      Case c Is tb_propViewer_CP
        MNU_Launch_Chempak()

      Case c Is tb_Window
        FORMMDI.MNU_Window()

      Case c Is tb_Window_Workspace, c Is tb_ChangeWorkspaceP
        ' Each Window menu item and its matching popup item activate the same primary form.
        FORMMDI.SetActiveForm(FORMWorkspace)

      Case c Is tb_Window_VisualReport, c Is tb_ChangeVisualReportP
        FORMMDI.SetActiveForm(FORMVisual)

      Case c Is tb_Window_GraphResults, c Is tb_ChangeGraphResultsP
        FORMMDI.SetActiveForm(FormGraphTabber)

      Case c Is tb_Window_ModelData, c Is tb_ChangeModelDataP
        FORMMDI.SetActiveForm(FORMInput)

      Case c Is tb_Window_Output, c Is tb_ChangeOutputP
        FORMMDI.SetActiveForm(FORMOutput)

      Case c Is tb_Window_Sizing
        ' The sizing panel opens only while automated sizing is in use. Otherwise the click only
        ' triggers the shared refresh.
        If IsAutomatedSizingUsedAny() Then
          FORMMDI.SetActiveForm(FORMSizingPanel)
        End If

      Case c Is ts_Primary
        FORMMDI.SetActiveForm(FORMWorkspace)

      Case c Is tb_Help
        FORMMDI.MNU_Help()

      Case c Is tb_Help_Contents
        FORMMDI.MNU_HelpContent()

      Case c Is tb_Help_Keyboard
        FORMMDI.MNU_HelpKeyboard()

      Case c Is tb_Help_WebHome
        FORMMDI.MNU_HelpWebHome()


      Case c Is tb_Help_WebSupport
        FORMMDI.MNU_HelpWebSupport()

      Case c Is tb_Help_WebLatest_Release
        FORMMDI.MNU_HelpWebLatestRelease()


      Case c Is tb_help_webSubscriptions
        FORMMDI.MNU_HelpWebSubscriptions()

      Case c Is tb_Help_OptAssistant, c Is tb_OptimizationAssistantO
        ' The assistant has the same automated-sizing guard as the sizing panel.
        If IsAutomatedSizingUsedAny() Then
          FORMMDI.MNU_HelpAppAssistant()
        End If

      Case c Is tb_Help_HowtoOrder
        FORMMDI.MNU_HelpOrder()


      Case c Is tb_Help_ChangeDemoOption
        FORMMDI.MNU_HelpDemoChange()


      Case c Is tb_Help_About
        FORMMDI.MNU_HelpAbout()


      Case c Is tb_Help_QuickStartVideoEnglish
        ' Quick start videos are chosen by unit system.
        LaunchWebVideos(UNITS.unitsystemEnum.unitsystemEnglish)
      Case c Is tb_Help_QuickStartVideoSI
        LaunchWebVideos(UNITS.unitsystemEnum.unitsystemSI)

      Case c Is tb_Help_VideoTutorial

        ' Web help pages are opened through LaunchApp with the same trailing arguments (1, False,
        ' "") each time.
        LaunchApp("https://www.vendor.example/learning-center/video-tutorials", 1, False, "")

      Case c Is tb_Help_TechnicalSeminars


        LaunchApp("https://www.vendor.example/learning-center/seminars?utm_source=a8&utm_medium=full&utm_campaign=hlp_menuclick", 1, False, "")


      Case c Is tb_Help_Online


        LaunchApp("https://www.vendor.example/learning-center/learning-options?utm_source=a8&utm_medium=full&utm_campaign=hlp_menuclick", 1, False, "")


      Case c Is tb_Help_FlowExpertPackage


        LaunchApp("https://www.vendor.example/flow-expert-package?utm_source=a8&utm_medium=full&utm_campaign=hlp_menuclick", 1, False, "")


      Case c Is tb_Help_Examples_English
        ' Example help is chosen by unit system, with the same numeric second argument for both.
        Get_ExamplesHelp(UNITS.unitsystemEnum.unitsystemEnglish, 4001)
      Case c Is tb_Help_Examples_SI
        Get_ExamplesHelp(UNITS.unitsystemEnum.unitsystemSI, 4001)

      Case c Is tb_Help_UserGuides_Quick_Start_English
        ' Each guide has an English-unit and an SI-unit item that pass the matching unitsystemEnum
        ' value to one routine.
        FORMMDI.MNU_HelpQuickStartGuide(UNITS.unitsystemEnum.unitsystemEnglish)

      Case c Is tb_Help_UserGuides_Quick_Start_SI
        FORMMDI.MNU_HelpQuickStartGuide(UNITS.unitsystemEnum.unitsystemSI)

      Case c Is tb_Help_UserGuides_Modules_English
        FORMMDI.MNU_HelpModuleGuide(UNITS.unitsystemEnum.unitsystemEnglish)

      Case c Is tb_Help_UserGuides_Modules_SI
        FORMMDI.MNU_HelpModuleGuide(UNITS.unitsystemEnum.unitsystemSI)

      Case c Is tb_Help_UserGuides_SlurryModules_English
        FORMMDI.MNU_HelpSlurryModuleGuide(UNITS.unitsystemEnum.unitsystemEnglish)

      Case c Is tb_Help_UserGuides_SlurryModules_SI
        FORMMDI.MNU_HelpSlurryModuleGuide(UNITS.unitsystemEnum.unitsystemSI)
      Case c Is tb_Help_ShowWalkThru
        FORMMDI.MNU_HelpSlurryModuleGuide(UNITS.unitsystemEnum.unitsystemEnglish)

      Case c Is tb_Help_ShowWalkThru
        FORMMDI.MNU_HelpSlurryModuleGuide(UNITS.unitsystemEnum.unitsystemSI)

      Case c Is tb_Help_UserForum

        LaunchApp("https://forum.vendor.example/", 1, False, "")

      Case c Is tb_Help_RENVEVIABlog

        LaunchApp("https://www.vendor.example/blog", 1, False, "")


      Case c Is tb_Developer
      ' The developer menu items each map to one FORMMDI developer routine.
      Case c Is TB_DEVELOPER_PRINTINDEXES
        FORMMDI.MNU_DevIndex()

      Case c Is TB_DEVELOPER_PRINTLEGS
        FORMMDI.MNU_DevLegs()

      Case c Is TB_DEVELOPER_PRINTLEGTYPES
        'Do not add to toolbar
        FORMMDI.MNU_DevLegType()

      Case c Is TB_DEVELOPER_EXEMODE
        'Do not add to toolbar
        FORMMDI.MNU_Dev_EXEMode()

      Case c Is TB_DEVELOPER_SOLVERERRORTRAPPING
        'Do not add to toolbar
        FORMMDI.MNU_DevErrorTrapping()

      Case c Is TB_DEVELOPER_OPT_DEBUGALL
        'Do not add to toolbar
        FORMMDI.MNU_DevOptDebug()

      Case c Is TB_DEVELOPER_OPT_DEBUGLINKBASIS
        'Do not add to toolbar
        FORMMDI.MNU_DevOptDebugLinkBasis()

      Case c Is TB_DEVELOPER_CHANGETEETOBRANCH
        'Do not add to toolbar
        FORMMDI.MNU_Dev_TeeBranch()

      Case c Is TB_DEVELOPER_CHANGEALLTEESTOBRANCHES
        'Do not add to toolbar
        FORMMDI.MNU_Dev_TeeBranchAll()

      Case c Is TB_DEVELOPER_HIDEDEVELOPERMENU
        'Do not add to toolbar
        FORMMDI.MNU_DevHideMenu()

      Case c Is TB_DEVELOPER_LOAD_DEFAULT_TOOLBAR
        FORMMDI.MNU_DevDefaultToolbar()

      Case c Is TB_DEVELOPER_PRINT_LABEL_INDEX
        FORMMDI.MNU_DevLabelIndex()

      Case c Is TB_DEVELOPER_OPT_DOTPRINT
        'Do not add to toolbar
        FORMMDI.MNU_DevDOTPrint()

      Case c Is TB_DEVELOPER_OPT_OPENDOTFILE
        'Do not add to toolbar
        FORMMDI.MNU_DevOpenDOTFile()

      Case c Is TB_DEVELOPER_ENABLE_ALL_TB
        'Developer - Enable all toolbars
        FORMMDI.MNU_DevEnableToolbars()
        ' Like the renumber wizard, this branch returns before the shared refresh and redraw.
        Exit Sub
      Case c Is tb_IconRotations
        ' The two icon rotation items call the same workspace method, with False and True.
        FORMWorkspace.IconRotations(False)
      Case c Is tb_IconRotationsOld

        FORMWorkspace.IconRotations(True)
      Case c Is TB_DEVELOPER_CLEAR_ARCHIVE
        FORMMDI.MNU_DevClearArchive()

      Case c Is tb_Dev_GenerateLangXMLs
        If Not EXE_Mode Then
          ' Language XML generation runs only when EXE_Mode is off.
          LanguageObj.ReadAllLanguageDATFilesAndGenerateXML()
        End If

      Case c Is tb_SHOWOP

      Case c Is TB_GLOBAL_EDIT, c Is TB_SHOWHEADER_OP

      Case c Is TB_ZOOMHEADER_VR

        ' The header zoom items fit the visual report or the workspace diagram by passing the
        ' caption-style text "Fit" to DoZoom.
        DoZoom("Fit", FORMVisual.DiagramVR)

      Case c Is TB_ZOOMHEADER_WS

        DoZoom("Fit", FORMWorkspace.DiagramWS)

      Case c Is TB_VR_LEGEND
        ' Works only while the visual report control item is enabled. The legend flag is inverted
        ' and mirrored on the button. ShowUnits follows it, and PutBit is called at position 3 of
        ' VRColorMapOptions with 1 or 0 to match. The report is then redrawn.
        If tb_View_VisualReportControl.Enabled Then
          VisualOutput.ShowLegend = Not VisualOutput.ShowLegend
          TB_VR_LEGEND.Pressed = VisualOutput.ShowLegend
          If TB_VR_LEGEND.Pressed Then
            VisualOutput.ShowUnits = True
            PutBit(1, 3, VisualOutput.VRColorMapOptions)
          Else
            VisualOutput.ShowUnits = False
            PutBit(0, 3, VisualOutput.VRColorMapOptions)
          End If
          DisplayVisualReport(True, -1)
        End If

      Case c Is TB_VR_FONTS

        If tb_View_VisualReportControl.Enabled Then
          ' If the report has no font yet, the workspace font is used as the starting value for
          ' the dialog.
          If VisualOutput.Font Is Nothing Then VisualOutput.Font = COMPDATA.WorkspacePref.WkspFont
          Dim Cancel As Boolean
          Dim fontDlg As Font = VisualOutput.Font
          FontSelectDialogGeneral(fontDlg, Cancel)
          ' The chosen font is applied and the report redrawn only when the dialog was not
          ' cancelled.
          If Not Cancel Then
            VisualOutput.Font = fontDlg
            DisplayVisualReport(True, -1)
          End If
        End If

      Case c Is TB_VR_FONT_INC, c Is TB_VR_FONT_DEC
        If tb_View_VisualReportControl.Enabled Then
          If VisualOutput.Font Is Nothing Then VisualOutput.Font = COMPDATA.WorkspacePref.WkspFont
          If (c Is TB_VR_FONT_INC) Then
            ' Increase adds one point, for example 10 to 11, and keeps the family and style.
            VisualOutput.Font = New Font(VisualOutput.Font.FontFamily, _
              VisualOutput.Font.SizeInPoints + 1, VisualOutput.Font.Style)

          Else
            ' Decrease subtracts one point but never goes below 1. At 10 the new size is 9. At 1
            ' the result would be 0, and since 0 <= 0 IIf picks 1, so the size stays at 1.
            VisualOutput.Font = New Font(VisualOutput.Font.FontFamily, _
                IIf((VisualOutput.Font.SizeInPoints - 1) <= 0, 1, _
                    VisualOutput.Font.SizeInPoints - 1), VisualOutput.Font.Style)

          End If
          DisplayVisualReport(True, -1)
        End If

      ' Opens a properties dialog only for a single selected item. Exactly one pipe or junction
      ' with no annotations gets a simulated Enter key press on the workspace. Exactly one
      ' annotation with no pipes or junctions goes to EditAnnotation. Any other mix, such as two
      ' pipes, does nothing.
      Case c Is TB_OPENSPEC
        ' To display the elements dialogs from the toolbar
        If SelectedObjs.NumSelectedJcts + SelectedObjs.NumSelectedPipes = 1 _
            And SelectedObjs.NumSelectedAnnotations = 0 Then
          FORMWorkspace.FormWorkspace(Nothing, New KeyPressEventArgs(Convert.ToChar(Keys.Enter)))

        ElseIf SelectedObjs.NumSelectedJcts + SelectedObjs.NumSelectedPipes = 0 _
            And SelectedObjs.NumSelectedAnnotations = 1 Then
          'optional argument allows us to do the vr notes and workspace notes
          EditAnnotation(1, SelectedObjs.GetSelectedAnnotation(1))
        End If

      Case c Is TB_ZOOM100

        ' The 100 zoom items pass "100" to DoZoom, one for the workspace and one for the visual
        ' report.
        DoZoom("100", FORMWorkspace.DiagramWS)

      Case c Is TB_ZOOM100alt

        DoZoom("100", FORMVisual.DiagramVR)

      Case c Is TB_ALIGN

      Case c Is TB_ARRANGE_SEGMENTPIPE_ADDREMOVE
        Dim c2 As RENVEVIABarButtonItem = c
        SegmentPipes(c2.UserData, FORMWorkspace.DiagramWS, SegmentCornerEnum.None, False, UndoRedoMgr.ActionSetTypeEnum.actionSetPipeAddVertex)

      Case c Is AlternateIconsToolStripMenuItem
        FORMWorkspace.mnu_AlternateIconsToolStripMenuItem()

      Case c Is tb_ExpandAllInput
        ' Expands or collapses the tab panel of the model data or output window.
        AFTPanelXpand.ExpandOrCollpase(FORMInput.pnlTabs)

      Case c Is tb_ExpandAllOutput
        AFTPanelXpand.ExpandOrCollpase(FORMOutput.pnlTabs)


      Case c Is tb_tabH


      Case c Is tbTabV


      Case c Is tb_tools_PelsaTix
        ' The feature flag is copied from the item's checked state, and then all graphs are
        ' cleared.
        EnableMisaVoFeatures = tb_tools_PelsaTix.Checked
        tb_tools_PelsaTix.Checked = tb_tools_PelsaTix.Checked
        FormGraphTabber.ClearGraphs(True)
      Case c Is tb_tabReset

      Case c Is tbWrkspaceHints
        FORMWorkspace.ShowHints()

      Case c Is ToggleDockScenarioTab

      Case c Is tsbPoint, c Is ts_View_Select
        ' The select items return the workspace to mode None.
        FORMWorkspace.setWorkspaceMode(workspaceModeEnum.workspaceModeNone)

      Case c Is tsbPan, c Is ts_View_Pan
        ' Before pan mode starts, the workspace magnifier is hidden and its button image is reset.
        ' The visual report's pan item below does the same with its own magnifier.
        FormMagnifier.MagnifierVisible = False
        FormMagnifier.Hide()
        FORMMDI.tb_Workspace_Magnifier.ImageOptions.Image = My.Resources.AFT16_Fisheye

        FORMWorkspace.setWorkspaceMode(workspaceModeEnum.workspaceModePan)

      Case c Is tsbPointVR
        ' The visual report's select item sets the report mode to None.
        FORMVisual.VisualReportMode = visualReportModeEnum.visualreportModeNone

      Case c Is tsbPanVR
        FormMagnifierVR.MagnifierVisible = False
        FormMagnifierVR.Hide()
        FORMMDI.tsbMagnifierVR.ImageOptions.Image = My.Resources.AFT16_Fisheye

        FORMVisual.VisualReportMode = visualReportModeEnum.visualreportModePan

      Case c Is tb_Help_Bug

      Case c Is BTN_SplitPipeIntermediateElev
        SplitPipeByIntermediateElevations()

      Case c Is tb_CompareScen_Custom, c Is tb_Tools_OpenScenarioCompare
        ' Each comparison item opens a new AncestralData dialog set to its compare mode with -1 as
        ' the second argument. The dialog is shown modally and disposed once it closes.
        Dim grid As New AncestralData
        grid.AncestralDataSelect.SetupSelectionFor(AncestralDataSelect_UC.ScenarioCompareMode.compareModeCustom, -1)
        grid.ShowDialog()
        grid.Dispose()

      Case c Is tb_CompareScen_Parent, c Is tb_Tools_MeVsParent
        Dim grid As New AncestralData
        grid.AncestralDataSelect.SetupSelectionFor(AncestralDataSelect_UC.ScenarioCompareMode.compareModeParent, -1)
        grid.ShowDialog()
        grid.Dispose()


      Case c Is tb_CompareScen_Ancestors, c Is tb_Tools_MyAncestors
        Dim grid As New AncestralData
        grid.AncestralDataSelect.SetupSelectionFor(AncestralDataSelect_UC.ScenarioCompareMode.compareModeAncestors, -1)
        grid.ShowDialog()
        grid.Dispose()

      Case c Is tb_P_CreateForceSet
        MNU_CreateForceSet()

    End Select
    ' Every command except running the model and exiting refreshes the menus for the active
    ' primary window and updates the status bar object information.
    If Not ((c Is tb_Analysis_RunModel) Or (c Is tb_File_exit)) Then
      ChangeMenus(FORMMDI.PrimaryWindowActive)
      FORMMDI.UpdateStatusBarObjectInfo(False)
    End If
    ' The workspace diagram is repainted after every command that reaches this point, whichever
    ' window is active.
    FORMWorkspace.DiagramWS.Invalidate()
  End Sub
End Class
