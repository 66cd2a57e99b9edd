' Sets up the cost-database panel when the control loads: it adds one tab for each object type
' that has applicable objects, sizes the tab strip to fit them, and reselects the object type used
' most recently. If no tabs were added, it shows a notice in place of the grids; otherwise it
' shows the assignment and modify panels. Choosing a tab records the object type, sets the panel
' captions and button visibility, restarts the flash timer and rebuilds the grids for that type.
' The load handler calls the selection handler directly, so the first tab gets the same setup as a
' user's click.
Option Compare Text

Imports C1.Win.C1FlexGrid
Imports System.Drawing.Design

Partial Friend Class SizingCostDatabaseUC
    Inherits System.Windows.Forms.UserControl

    Public WithEvents TBS_DatabaseObjectType As System.Windows.Forms.TabControl
    Public WithEvents GRD_DBAssignments As CodeBase.RENVEVIAGrid
    Public WithEvents GRD_DBModify As CodeBase.RENVEVIAGrid
    Public WithEvents OPT_SetDBModify_All As System.Windows.Forms.RadioButton
    Public WithEvents OPT_SetDBModify_CollapseAll As System.Windows.Forms.RadioButton
    Public WithEvents BTN_AddEDB As System.Windows.Forms.Button
    Public WithEvents BTN_DBManager As System.Windows.Forms.Button
    Public WithEvents BTN_AddCDB As System.Windows.Forms.Button

#Region "Private Methods"

    ''' <summary>
    ''' The images are added in the order pipe, pump, control valve, junction, so that the image
    ''' indices 0 to 3 passed to TabPages.Add in the load handler pick the matching icon.
    ''' </summary>
    Private Sub SetOptButtonIconImages() 'adds the object type icons to the image list
        OptimizationButtonIcons.Images.Add(My.Resources.ti_tb_Optimization_PipeParameters)
        OptimizationButtonIcons.Images.Add(My.Resources.ti_tb_Optimization_PumpParameters)
        OptimizationButtonIcons.Images.Add(My.Resources.ti_tb_Optimization_ControlValveParameters)
        OptimizationButtonIcons.Images.Add(My.Resources.ti_tb_Optimization_GeneralJunctionParameters)
    End Sub

#End Region

    Private Sub SizingCostDatabaseUC_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load


        ' LoadFlag is cleared only at the end of the branch where tabs exist; when no tabs are
        ' added it stays True.
        LoadFlag = True

        ' Both panels stay hidden until the tabs and captions are set up, and are shown again near
        ' the end of the handler.
        PNL_AssignDB.Visible = False
        PNL_ModifyDB.Visible = False

        ' Each tab added below widens this by a fixed amount, so with all four tabs the width is
        ' 10 + 61 + 98 + 106 + 122 = 397.
        Dim TabIndexSum As Integer = 10 '10 for formatting
        ' Counts the omitted tabs that sit before the stored object type, so the stored type index
        ' can be turned into a tab position. For example, with a stored type of 2 (control valves)
        ' and no pipe tab, xpand becomes 1 and the control valve tab is selected at index 1. A
        ' missing junction tab is never counted because no type follows it.
        Dim xpand As Integer = 0

        CommonControls.SetFonts(Me)

        'disable tooltips
        TT_DisableInfo.Active = False

        If Optimization.OptimizationData.PanelLockStatus(4) Then
            CHK_Lock.Checked = True
        Else
            ' The handler is called directly because leaving the box unchecked raises no change
            ' event, and its setup must still run.
            CHK_Lock_CheckedChanged(Nothing, Nothing) 'set up icons and prepare for flash check after lock status is determined
        End If

        FORMSizingPanel.SetNavBarLockText(Optimization.OptimizationData.PanelLockStatus(4))

        With TBS_DatabaseObjectType
            ' Tabs are rebuilt from the current objects. The selection handler matches tabs by
            ' Name, so the keys used here must equal the names of the TAB_ controls it compares
            ' against.
            .TabPages.Clear()
            .Appearance = TabAppearance.Buttons
            SetOptButtonIconImages()

            .ImageList = OptimizationButtonIcons

            'add drawn objects to the tabs
            If ApplicableObjectsExist(dbObjectTypeEnum.dbPipes) Then
                TabIndexSum += 61
                .TabPages.Add("TAB_Pipes", "Pipes", 0)
                .TabPages.Item("TAB_Pipes").ToolTipText = "Pipe Cost Parameters"
            Else
                If FORMSizingPanel.mostRecentCostDBObjectType > 0 Then
                    xpand += 1
                End If
            End If

            If ApplicableObjectsExist(dbObjectTypeEnum.dbPumps) Then
                TabIndexSum += 98
                .TabPages.Add("TAB_Pumps", "Comp./Fans", 1)
                .TabPages.Item("TAB_Pumps").ToolTipText = "Compressor/Fan Cost Parameters"
            Else
                If FORMSizingPanel.mostRecentCostDBObjectType > 1 Then
                    xpand += 1
                End If
            End If

            If ApplicableObjectsExist(dbObjectTypeEnum.dbCVs) Then
                TabIndexSum += 106
                .TabPages.Add("TAB_ControlValves", "Control Valves", 2)
                .TabPages.Item("TAB_ControlValves").ToolTipText = "Control Valve Cost Parameters"
            Else
                If FORMSizingPanel.mostRecentCostDBObjectType > 2 Then
                    xpand += 1
                End If
            End If

            If ApplicableObjectsExist(dbObjectTypeEnum.dbJcts) Then
                TabIndexSum += 122
                .TabPages.Add("TAB_GeneralJunctions", "General Junctions", 3)
                .TabPages.Item("TAB_GeneralJunctions").ToolTipText = "General Junction Cost Parameters"
            End If
            ' The lock checkbox is placed against the right edge of the resized tab strip.
            .Width = TabIndexSum
            CHK_Lock.Left = .Right

            ' With no tabs, SelectedTab would be Nothing, so no selection or grid setup is
            ' attempted and only the notice panel is shown.
            If .TabCount = 0 Then
                'don't maximize anything, put no objects notice, grayout grid
                MinimizeModifyGrid = False
                PNL_AssignDB.Caption = "To start assigning cost databases, place an object on the workspace and include it in the cost report on the 'Size/Cost Assignments' panel."
                noObjsFlag = True
                PNL_AssignDB.IsExpanded = False
                PNL_AssignDB.Enabled = False
                PNL_AssignDB.ExpandedImage = Nothing
                PNL_AssignDB.CollapsedImage = Nothing
                GRD_DBAssignments.Visible = False

                PNL_ModifyDB.Visible = False
                BTN_DurationUnits.Visible = False
                BTN_MultipliersUnits.Visible = False

                PNL_AssignDB.Visible = True
            Else
                ' Adding tabs already selects index 0, so setting the same index raises no event.
                ' The explicit handler call below makes sure the captions and grids are set up in
                ' every case.
                .SelectedIndex = FORMSizingPanel.mostRecentCostDBObjectType - xpand
                selectedTab = TBS_DatabaseObjectType.SelectedIndex
                TBS_DatabaseObjectType_SelectedIndexChanged(TBS_DatabaseObjectType, Nothing)


                'adjust buttons
                BTN_AddCDB.Image = My.Resources.aft16_Database_Tick
                BTN_AddEDB.Image = My.Resources.OptSumry_EnergyCost
                BTN_DBManager.Image = My.Resources.aft16_Database_Options

                'initially block deform 
                previousSplitterPosition = 200 'used to restore splitter position after deform

                BTN_DurationUnits.Visible = False 'ARROW-954:  We are using the effective duration for these.
                BTN_MultipliersUnits.Image = My.Resources.aft16_settings


                ' Either the modify panel starts collapsed and is kept hidden, or the splitter is
                ' put at the same 200 stored as the restore position.
                If MinimizeModifyGrid Then
                    PNL_ModifyDB.IsExpanded = False
                Else
                    SPL.SplitPosition = 200
                End If


                ' Runs after the button images are set, before the panels are made visible.
                LockStatusChanged()
                'now show
                PNL_AssignDB.Visible = True
                If Not MinimizeModifyGrid Then
                    PNL_ModifyDB.Visible = True 'now show
                End If
                ' Keeps each header's font name and size and makes it bold.
                PNL_AssignDB.Command.Font = New Font(PNL_AssignDB.Command.Font.Name, PNL_AssignDB.Command.Font.Size, FontStyle.Bold)
                PNL_ModifyDB.Command.Font = New Font(PNL_ModifyDB.Command.Font.Name, PNL_ModifyDB.Command.Font.Size, FontStyle.Bold)

                LoadFlag = False
            End If
        End With


    End Sub

    Private Sub TBS_DatabaseObjectType_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles TBS_DatabaseObjectType.SelectedIndexChanged

        Dim objectTypeTabs As TabControl = TBS_DatabaseObjectType

        ' Guards against an empty tab collection, where SelectedTab would be Nothing.
        If objectTypeTabs.TabPages.Count > 0 Then
            PNL_DiscreteInfo.Visible = False

            Select Case objectTypeTabs.SelectedTab.Name
                Case TAB_Pipes.Name
                    ' mostRecentCostDBObjectType is what the load handler reads next time to pick
                    ' the starting tab, so each case updates it along with selectedTab.
                    selectedTab = dbObjectTypeEnum.dbPipes
                    FORMSizingPanel.mostRecentCostDBObjectType = SizingConfigPanelForm.sizingpanelObjectTypes.sizingpanelPipes

                    PNL_AssignDB.Caption = "Assign Cost Databases to Candidate Sets"
                    PNL_ModifyDB.Caption = "Modify Cost Calculations On Pipes"

                    'set up discrete button panel icons and flashing
                    FRM_DBModify_Buttons.Visible = True
                    BTN_AddEDB.Visible = False

                    ' Resetting FlashTicks before starting the timer makes the flash sequence
                    ' start from zero on each tab change.
                    FlashTicks = 0
                    TIM_Flash.Start()

                    ' Setup_Grids is called last, after the captions and buttons for this type are
                    ' in place.
                    Setup_Grids(dbObjectTypeEnum.dbPipes)
                Case TAB_Pumps.Name
                    selectedTab = dbObjectTypeEnum.dbPumps
                    FORMSizingPanel.mostRecentCostDBObjectType = SizingConfigPanelForm.sizingpanelObjectTypes.sizingpanelPumps

                    PNL_AssignDB.Caption = "Assign Cost Databases to Compressors/Fans"
                    PNL_ModifyDB.Caption = "Modify Cost Calculations On Compressors/Fans"

                    FRM_DBModify_Buttons.Visible = False
                    BTN_AddEDB.Visible = True

                    FlashTicks = 0
                    TIM_Flash.Start()

                    Setup_Grids(dbObjectTypeEnum.dbPumps)
                Case TAB_ControlValves.Name
                    selectedTab = dbObjectTypeEnum.dbCVs
                    FORMSizingPanel.mostRecentCostDBObjectType = SizingConfigPanelForm.sizingpanelObjectTypes.sizingpanelCVs

                    PNL_AssignDB.Caption = "Assign Cost Databases to Control Valves"
                    PNL_ModifyDB.Caption = "Modify Cost Calculations On Control Valves"

                    FRM_DBModify_Buttons.Visible = False
                    BTN_AddEDB.Visible = False

                    FlashTicks = 0
                    TIM_Flash.Start()

                    Setup_Grids(dbObjectTypeEnum.dbCVs)
                Case TAB_GeneralJunctions.Name
                    selectedTab = dbObjectTypeEnum.dbJcts
                    FORMSizingPanel.mostRecentCostDBObjectType = SizingConfigPanelForm.sizingpanelObjectTypes.sizingpanelJcts

                    PNL_AssignDB.Caption = "Assign Cost Databases to Junctions"
                    PNL_ModifyDB.Caption = "Modify Cost Calculations On Junctions"

                    FRM_DBModify_Buttons.Visible = False
                    BTN_AddEDB.Visible = False

                    FlashTicks = 0
                    TIM_Flash.Start()

                    Setup_Grids(dbObjectTypeEnum.dbJcts)
            End Select
        End If
    End Sub

End Class
