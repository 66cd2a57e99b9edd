' Relabels the main window's menu and toolbar items, toolbar tooltips, the scenario manager's
' menus and the workspace toolbox tooltips in the current output language. Each label comes from
' passing an English key string and a language group to LanguageObj.GetLangString. The one method
' first walks the AFTBarItems in BarManager1, translating each from the text it had when first
' seen, which is kept in its UserData. It then sets a long fixed list of items directly, calls
' UpdateGraphMenus and fills the toolbox tooltips. With Option Compare Text, string comparisons
' made with = in this file ignore case.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Management
Imports System.IO
Imports DevExpress.XtraBars

Partial Friend Class MDI_Form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Does nothing when the language already applied equals LanguageObj.OutputLanguage and a full
    ''' pass has run before. The first call always runs, because InitialLoaded starts out not True.
    ''' A later call runs again only after the output language has changed.
    ''' </summary>
    Friend Sub UpdateMenuTextAndLanguage()
        ' sets text and language for MDI_Form menus

        If MenuLanguageLoaded = GlobalMod.LanguageObj.OutputLanguage And InitialLoaded = True Then Exit Sub

        ' Records the language and the first-run flag before the work starts, so the next call
        ' with the same language leaves at the guard above.
        MenuLanguageLoaded = GlobalMod.LanguageObj.OutputLanguage
        InitialLoaded = True

        Dim menu As AFTBarItem
        Dim MenuText As String

        Dim btnMenuItem As BarItem

        ' Only AFTBarItems are relabeled in this loop. Other BarItem types fall to Continue For,
        ' because the UserData and Text handling below is written for the AFTBarItem cast.
        For Each btnMenuItem In BarManager1.Items
            If TypeOf btnMenuItem Is AFTBarItem Then
                ' The cast cannot fail here, since the TypeOf test has just matched.
                menu = CType(btnMenuItem, AFTBarItem)
            Else
                Continue For
            End If

            ' Save the original text in UserData - so it can be reused
            If IsNothing(menu.UserData) Then menu.UserData = menu.Text
            ' Ampersand mnemonics are removed before IsNumeric, so an original text that is a
            ' number with a mnemonic still counts as numeric. Numeric originals are the items
            ' whose labels must be chosen one by one below, instead of being looked up by their
            ' own text.
            If IsNumeric(menu.UserData.ToString.Replace("&", "")) Then

                If IsNumeric(menu.Text.Replace("&", "")) Then
                    ' Already numeric do nothing - so it does not get changed again
                Else

                    ' Select Case True runs only the first Case whose expression is True. Each
                    ' test is a reference comparison with Is, so an item that matches no Case
                    ' keeps the text it already has.
                    Select Case True
                        ' Both of these items share one translated label.
                        Case menu Is ts_sm_Arrange_Segments, menu Is ts_P_Arrange_Segments
                            menu.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Add/Remove &Segments")
                        Case menu Is TB_ARRANGE_SEGMENTPIPE_ADD_ONE
                            menu.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "&Add Segment")
                        Case menu Is TB_ARRANGE_SEGMENTPIPE_REMOVE_ONE
                            menu.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Remove Segment")
                        Case menu Is TB_ARRANGE_SEGMENTPIPE_REMOVE_ALL
                            menu.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "&Remove All Segments")
                        Case menu Is TB_ARRANGE_SEGMENTPIPE_REMOVE
                            menu.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Remove &One")
                        Case menu Is TB_ARRANGE_SEGMENTPIPE_ADD
                            menu.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "&Add")
                        Case menu Is tb_View_ZoomNormal
                            menu.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Normal Size")
                        ' These zoom items match on purpose but take no action, so their current
                        ' text is left as it is.
                        Case menu Is tb_View_Zoom75, menu Is tb_View_Zoom50, menu Is tb_View_Zoom25
                        ' Select Case stops at the first match. If this unqualified item and
                        ' FORMMenus.TB_EDIT_GLOBALJCTCOMMON in the list below are the same object,
                        ' this Case gives it the "Common Data" wording.
                        Case menu Is TB_EDIT_GLOBALJCTCOMMON
                            menu.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "C&ommon Data") & "..."
                        ' All of these junction-type editing items are labeled from the number
                        ' kept in their UserData rather than from a fixed key.
                        Case menu Is FORMMenus.TB_EDIT_GLOBALJCTAREA_CHANGE, _
                                menu Is FORMMenus.TB_EDIT_GLOBALJCTBRANCH, _
                                menu Is FORMMenus.TB_EDIT_GLOBALJCTCHECK_VALVE, _
                                menu Is FORMMenus.TB_EDIT_GLOBALJCTCOMMON, _
                                menu Is FORMMenus.TB_EDIT_GLOBALJCTCONTROL_VALVE, _
                                menu Is FORMMenus.TB_EDIT_GLOBALJCTDEAD_END, _
                                menu Is FORMMenus.TB_EDIT_GLOBALJCTELBOW, _
                                menu Is FORMMenus.TB_EDIT_GLOBALJCTFLOW_KNOWN, _
                                menu Is FORMMenus.TB_EDIT_GLOBALJCTGAS_ACCUMULATOR, _
                                menu Is FORMMenus.TB_EDIT_GLOBALJCTGENCOMP, _
                                menu Is FORMMenus.TB_EDIT_GLOBALJCTHEAT_EXCH, _
                                menu Is FORMMenus.TB_EDIT_GLOBALJCTJET_PUMP, _
                                menu Is FORMMenus.TB_EDIT_GLOBALJCTLIQUID_ACCUMULATOR, _
                                menu Is FORMMenus.TB_EDIT_GLOBALJCTORIFICE, _
                                menu Is FORMMenus.TB_EDIT_GLOBALJCTPRESSURE_KNOWN, _
                                menu Is FORMMenus.TB_EDIT_GLOBALJCTPUMP, _
                                menu Is FORMMenus.TB_EDIT_GLOBALJCTRELIEF_VALVE, _
                                menu Is FORMMenus.TB_EDIT_GLOBALJCTRESERVOIR, _
                                menu Is FORMMenus.TB_EDIT_GLOBALJCTSCREEN_LOSS, _
                                menu Is FORMMenus.TB_EDIT_GLOBALJCTSEPARATOR, _
                                menu Is FORMMenus.TB_EDIT_GLOBALJCTSPRAY, _
                                menu Is FORMMenus.TB_EDIT_GLOBALJCTSURGE_TANK, _
                                menu Is FORMMenus.TB_EDIT_GLOBALJCTTEE_AND_WYE, _
                                menu Is FORMMenus.TB_EDIT_GLOBALJCTTHREEWAY_VALVE, _
                                menu Is FORMMenus.TB_EDIT_GLOBALJCTVACUUM_VALVE, _
                                menu Is FORMMenus.TB_EDIT_GLOBALJCTVALVE, _
                                menu Is FORMMenus.TB_EDIT_GLOBALJCTVENTURI, _
                                menu Is FORMMenus.TB_EDIT_GLOBALJCTVOLUME_BALANCE, _
                                menu Is FORMMenus.TB_EDIT_GLOBALJCTWEIR
                            ' The numeric UserData is used as an index into JunctionTypeText, and
                            ' the name found there is translated in the JCT_TYPE group. For
                            ' example, UserData "12" looks up JunctionTypeText(12), translates it
                            ' and appends "...".
                            menu.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE, JunctionTypeText(CType(menu.UserData, Integer))) & "..."

                        ' The ellipsis is added after the lookup, so the translation key has no
                        ' trailing dots.
                        Case menu Is TB_EDIT_GLOBALJUNCTIONEDIT_CURRENT
                            menu.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Currentl&y Selected") & "..."

                    End Select

                End If          ' if already numeric

                ' dont want to exclude numeric text - assume all numeric text already done
            Else
                'excluding any numeric language - always same regardless of language
                Select Case True
                    ' DemoType is appended in parentheses after translation, so only the phrase is
                    ' translated and the demo type shows as it is.
                    Case menu Is FORMMenus.tb_Help_ChangeDemoOption
                        FORMMenus.tb_Help_ChangeDemoOption.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Change &Demo Option") & " (" & DemoType & ")..."

                    ' These four entries are matched only so that they keep whatever text they
                    ' have, instead of falling to Case Else.
                    Case menu Is FORMMenus.tb_File_Previous1, _
                            menu Is FORMMenus.tb_File_Previous2, _
                            menu Is FORMMenus.tb_File_Previous3, _
                            menu Is FORMMenus.tb_File_Previous4
                        ' do nothing
                    Case Else
                        ' Originals ending in "..." are looked up without the dots, and the dots
                        ' are added back afterward. For example, UserData "Open..." has length 7,
                        ' so Substring(0, 4) gives "Open", which is translated and shown as the
                        ' translation plus "...".
                        If menu.UserData.IndexOf("...") >= 0 Then
                            ' Strip of the ...
                            MenuText = menu.UserData.ToString.Substring(0, menu.UserData.Length - 3)
                            menu.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, MenuText) & "..."
                        Else
                            ' Without an ellipsis, the whole original text is the key, mnemonic
                            ' ampersand included. Because UserData never changes after it is first
                            ' set, every later language change translates from the same original.
                            menu.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, menu.UserData)
                        End If
                End Select
            End If
        Next
        ' These assignments run after the loop, so they replace anything the loop gave the same
        ' items. Here AFTAppName is joined into the key before the lookup, so the key contains the
        ' application name.
        FORMMenus.tb_Help_About.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "&About " & AFTAppName) & "..."
        ' AppName is likewise part of the lookup key, not added afterward.
        FORMMenus.tb_Help_HowtoOrder.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "&How to Order AFT " & AppName) & "..."
        FORMMenus.tb_Help_WebLatest_Release.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "&Latest Release") & "..."
        FORMMenus.tb_Help_WebHome.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "AFT &Home Page") & "..."
        FORMMenus.tb_Help_WebSupport.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Send Email to &Support") & "..."

        ' All four English-unit guide items use the same key, so they show the same translated
        ' label.
        FORMMenus.tb_Help_UserGuides_Quick_Start_English.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "&English Units") & "..."
        FORMMenus.tb_Help_UserGuides_Standard_English.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "&English Units") & "..."
        FORMMenus.tb_Help_UserGuides_Modules_English.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "&English Units") & "..."
        FORMMenus.tb_Help_UserGuides_SlurryModules_English.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "&English Units") & "..."

        ' The metric quick-start guide and the metric video item share one key.
        FORMMenus.tb_Help_UserGuides_Quick_Start_SI.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "&Metric Units") & "..."
        FORMMenus.tb_Help_QuickStartVideoSI.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "&Metric Units") & "..."
        FORMMenus.tb_help_webSubscriptions.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "AFT &Notifications") & "..."

        ' These file and export items get no ellipsis, unlike most of the items around them.
        FORMMenus.tb_File_ImportModel.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Import Piping Layout From")
        FORMMenus.tb_File_ExportModel.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Export Piping Layout To")
        FORMMenus.tb_File_ExportExcelNow.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Export Now")
        FORMMenus.tb_tools_ExcelExportManager.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Open") & "..."
        FORMMenus.tb_File_GISImport.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "GIS Shapefile (.shp)") & "..."

        FORMMenus.tb_Analysis_ExtendedOpt.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Extended Options") & "..."

        ' The key is passed exactly as written, doubled ampersand included, so the language table
        ' must hold that same form.
        FORMMenus.tb_Analysis_GoalSeekControl.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "&Goal Seek && Control")
        ' The PFA submenu and its two choices are set here. The choices reuse the generic
        ' "&Ignore" and "&Use" keys.
        FORMMenus.ts_sm_Analysis_PFA.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Pulsation Frequency Analysis")
        FORMMenus.tb_Analysis_PFA_Ignore.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "&Ignore")
        FORMMenus.tb_Analysis_PFA_Use.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "&Use")
        FORMMenus.tb_Edit_CustomIcon.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Customi&ze Icon") & "..."
        FORMMenus.tb_WindowHorz2.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Two &Horizontal Panes")

        ' Pipe-segment and drawing-mode labels are set directly, including the three drawing-mode
        ' choices.
        FORMMenus.TB_ARRANGE_SEGMENTPIPE_ADDREMOVE.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Pipe &Segments")
        FORMMenus.tb_Arrange_WorkspaceDrawMode.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Pipe Drawing Mode")
        FORMMenus.tb_Arrange_2D.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "2D &Freeform")
        FORMMenus.tb_Arrange_Orthogonal.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "2D &Orthogonal")
        FORMMenus.tb_Arrange_Isometric.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "&Isometric")
        ' Autosize
        FORMMenus.tb_Analysis_AutoSize_NotUsed.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Not Used")
        ' The autosize submenu's three options are relabeled individually, and the submenu caption
        ' is set just below.
        FORMMenus.tb_Analysis_AutoSize_SinglePipeline.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Single Pipeline")
        FORMMenus.tb_Analysis_AutoSize_Network.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Network")


        FORMMenus.tb_Analysis_Slurry.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Slurry Modeling")
        FORMMenus.ts_sm_Analysis_AutoSize.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Automated Sizing")

        ' From here on, the toolbar buttons get translated ToolTipText rather than Text.
        FORMMenus.tb_Common_Open.ToolTipText = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Open")
        FORMMenus.tb_Common_Print.ToolTipText = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Print")
        FORMMenus.tb_Common_ScenarioManager.ToolTipText = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Scenario Manager")
        FORMMenus.tb_Common_Checklist.ToolTipText = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Checklist")
        FORMMenus.tb_Common_Run.ToolTipText = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Run Model")
        FORMMenus.tsbPoint.ToolTipText = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Selection Tool")
        FORMMenus.tsbPan.ToolTipText = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Workspace Pan")

        FORMMenus.tb_Workspace_Find.ToolTipText = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Find")
        FORMMenus.tb_Workspace_ListUndefinedObjects.ToolTipText = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "List Undefined Objects")
        FORMMenus.tb_modelData.ToolTipText = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Model Data Control")
        FORMMenus.tb_ModelDataPrint.ToolTipText = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Model Data Print Content")
        FORMMenus.tb_ModelDataCopy.ToolTipText = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Copy")

        FORMMenus.tb_Output_OutputControl.ToolTipText = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Output Control")
        FORMMenus.tb_Output_PrintFormatOutput.ToolTipText = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Output Print Content")
        FORMMenus.tb_Output_SortOutput.ToolTipText = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Sort Table By")
        ' The tooltip key is the compressor/fan wording, not the member's pump name.
        FORMMenus.tb_Output_SuggestPump.ToolTipText = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Suggest Compressor/Fan")
        FORMMenus.tb_Output_GenerateOptimizedScenario.ToolTipText = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Generate Disconnected Scenario")

        FORMMenus.tb_VR_Control.ToolTipText = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Visual Report Control")

        FORMMenus.tb_Gr_Rename.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Rename Folder") & "..."
        FORMMenus.tb_gr_delete.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Delete Folder")
        FORMMenus.tb_gr_GraphSetCopy.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Copy Graph") & "..."
        FORMMenus.tb_gr_GraphMoveUp.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Move Folder Up")
        FORMMenus.tb_gr_GraphMoveDown.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Move Folder Down")

        FORMMenus.tb_Gr_Rename.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Rename Graph") & "..."
        FORMMenus.tb_gr_delete.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Delete Graph")
        FORMMenus.tb_gr_save.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Save Graph")
        FORMMenus.tb_gr_MovetoGroup.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Move To Folder")
        FORMMenus.tb_gr_GraphMoveUp.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Move Graph Up")
        FORMMenus.tb_gr_GraphMoveDown.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Move Graph Down")
        FORMMenus.tb_gr_GraphSetCopy.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Duplicate Graph") & "..."

        ' Graph-related labels and the NFPA items below reuse generic keys such as "&Use" and
        ' "&Ignore".
        FORMMenus.tb_GR_SelectGraphData.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Select &Graph Parameters") & "..."
        FORMMenus.tb_gr_save.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Update Current Graph in List")
        FORMMenus.tb_gr_FormatQuick.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "&Quick Graph Formatting") & "..."


        FORMMenus.tb_Tools_NFPAOptions.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Select NFPA Group") & "..."
        FORMMenus.ts_sm_Analysis_NFPAConfig.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "NFPA Configuration")
        ' The NFPA exhaustive and disabled choices reuse the same "&Use" and "&Ignore" keys as the
        ' PFA items above.
        FORMMenus.tb_Analysis_NFPAConfig_Exhaustive.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "&Use")
        FORMMenus.tb_Analysis_NFPAConfig_Disabled.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "&Ignore")

        ' The scenario manager control's own toolstrip and context-menu items are relabeled here,
        ' through the ScenarioMgrControl1 instance on this form.
        ScenarioMgrControl1.tsLoad.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Load Scenario")
        ScenarioMgrControl1.tsb_CreateChild.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Create Child") & "..."
        ScenarioMgrControl1.ContextMenuStrip1.ToolTipText = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "More Options")
        ScenarioMgrControl1.tsb_CreateChildNoOutput.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Create Child with No Output") & "..."
        ScenarioMgrControl1.mRename.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Rename") & "..."
        ScenarioMgrControl1.mDeleteAllChildren.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Delete All Children")
        ScenarioMgrControl1.mCloneWithoutChildren.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Clone Without Children")
        ScenarioMgrControl1.mCloneWithChildren.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Clone With Children")
        ScenarioMgrControl1.mSaveScenarioToFileWithChildren.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Save Scenario to File With Children") & "..."
        ScenarioMgrControl1.mSaveScenarioToFileWithoutChildren.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Save Scenario to File Without Children") & "..."
        ScenarioMgrControl1.mSaveTreeToFile.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Save Scenario Names To File")
        ' When OutputLanguage is 0, the longer English phrase is used as the key. For any other
        ' language, the shorter "Scenario Names Only" key is looked up, and "..." is appended in
        ' both cases.
        ScenarioMgrControl1.mSaveTreeNameToFile.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, If(LanguageObj.OutputLanguage = 0, "Save Scenario Names Only to File", "Scenario Names Only")) & "..."
        ScenarioMgrControl1.mSaveTreeFullPathToFile.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, If(LanguageObj.OutputLanguage = 0, "Save Full Scenario Paths to File", "Full Scenario Path")) & "..."

        FORMMenus.tb_Sizing_LockAllSizing.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Lock All Panels")
        FORMMenus.tb_Tools_SizingLockCurrent.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Lock Panel")
        FORMMenus.tb_Tools_UnlockSizing.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Unlock All Panels")

        FORMMenus.tb_Optimization_ColorLinks.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Colo&r Common Size Groups")
        FORMMenus.tb_View_ColorDRs.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Colo&r Design Requirements")

        ' This uses the same language-0 switch. Other languages take the "Workspace Pan" and
        ' "Selection Tool" keys, which are also used for the tsbPan and tsbPoint tooltips above.
        FORMMenus.tsbPanVR.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, If(LanguageObj.OutputLanguage = 0, "Visual Report Pan", "Workspace Pan"))
        FORMMenus.tsbPointVR.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, If(LanguageObj.OutputLanguage = 0, "Select Objects", "Selection Tool"))

        ' Graph menus are relabeled by UpdateGraphMenus, which is given the FORMGraph form.
        UpdateGraphMenus(FORMGraph)

        ' Because these run after the loop, they replace whatever text the loop gave these items
        ' with the compressor/fan and tank wording.
        TB_EDIT_GLOBALJCTPUMP.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Com&pressors/Fans") & "..."
        tb_Analysis_Cost_PumpEnergy.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Com&pressor/Fan Energy Only")
        TB_EDIT_GLOBALJCTRESERVOIR.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "&Tanks") & "..."

        ' The toolbox tooltips are looked up in the GENERAL group, not the MENUS group.
        FORMWorkspace.ToolboxAnnotation.ToolTipText = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Annotation Tool")
        FORMWorkspace.ToolboxPipe.ToolTipText = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe Drawing Tool")

        ' Under Mono the workspace's Load runs only once the main window shows: the toolbox buttons
        ' must exist before IMG_Toolbox is used below.
        If Not FORMWorkspace.ToolboxInitialized Then FORMWorkspace.initializeToolbox()
        ' Junction type numbers 1 to 29 are covered. Only types for which IsJctTypeValidForApp
        ' returns True get a tooltip, and the other toolbox entries are not touched.
        For i As Integer = 1 To 29
            ' need the 29 to be the last new object added
            If IsJctTypeValidForApp(i) Then
                ' This is the same JunctionTypeText lookup in the JCT_TYPE group as for the
                ' junction editing items in the loop, but with no "..." appended.
                FORMWorkspace.IMG_Toolbox(i).ToolTipText = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE, JunctionTypeText(i))
            End If
        Next

    End Sub

End Class
