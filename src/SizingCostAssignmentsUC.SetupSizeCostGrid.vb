Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports System

Partial Class SizingCostAssignmentsUC
    Inherits System.Windows.Forms.UserControl

    Private WithEvents BTN_Undo As System.Windows.Forms.Button
    Private WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Private WithEvents BTN_Redo As System.Windows.Forms.Button
    Public WithEvents LBL_NumDesignVariables As System.Windows.Forms.Label

   ''' <summary>
   ''' The add order sets the image indexes 0 to 3 (pipes, compressors/fans, control valves, general
   ''' junctions) that the tab pages in the load routine refer to.
   ''' </summary>
   Private Sub SetOptButtonIconImages()
      'Set the button icons
      'Sizing and Cost have the same icons
      OptimizationButtonIcons.Images.Add(My.Resources.ti_tb_Optimization_PipeParameters)
      OptimizationButtonIcons.Images.Add(My.Resources.ti_tb_Optimization_PumpParameters)
      OptimizationButtonIcons.Images.Add(My.Resources.ti_tb_Optimization_ControlValveParameters)
      OptimizationButtonIcons.Images.Add(My.Resources.ti_tb_Optimization_GeneralJunctionParameters)
   End Sub

   Private Sub SizingCostAssignmentsUC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
      'Initialize the form - sets the tab pages for different hydraulic elements

      Dim TabIndex As Integer
      Dim FormWidth As Integer

      With GRD_SizeCostAssignments
         .Visible = False
      End With
      Panel1.BackColor = System.Drawing.SystemColors.Control

      ' FormWidth adds a fixed width for each tab shown. With all four tabs it is 10+61+98+106+122
      ' = 397; with pipes only it is 71.
      FormWidth = 10 'Initialize to the left margin
      TabIndex = 0
      ' LoadFlag is only cleared once tabs exist. With no tabs it stays True after load.
      LoadFlag = True ' this flag keeps the radiobuttons from storing until the grid has been loaded.

      CommonControls.InitListControls(Me)
      CommonControls.SetFonts(Me)
      With OptimizationData
         If .PanelLockStatus(UIPanelType.Sizing) = True Then
            CHK_Lock.Checked = True
            CHK_Lock.Image = My.Resources.Sizing_16x16_Locked
         Else
            CHK_Lock.Image = My.Resources.Sizing_16x16_Unlocked
         End If
      End With 'OptimizationData
      'Set the text on the navbar based on the lock status
      FORMSizingPanel.SetNavBarLockText(OptimizationData.PanelLockStatus(UIPanelType.Sizing))

      'Set up an object for a transparent lock icon over the grid so you can see row items through the icon
      PIC_LockMouseIcon.Image = My.Resources.Sizing_16x16_Locked
      GRD_SizeCostAssignments.Controls.Add(PIC_LockMouseIcon)

      With OptimizationData
         If .ObjectiveCategory = Optimization.optobjCategoryEnum.optobjCatEngineering Then
            LBL_SizeCostAssignment.Text = "Sizing Assignments"
         Else
            LBL_SizeCostAssignment.Text = "Size/Cost Assignments"
         End If
      End With 'OptimizationData

      ' Clear out the tab pages and replace them with the current ones
      With TBS_SizeCostAssignmentsType
         .TabPages.Clear()
         .Appearance = TabAppearance.Buttons
         SetOptButtonIconImages()
         .ImageList = OptimizationButtonIcons

         ' Add new tab pages
         If OptimizationData.ObjectiveCategory = Optimization.optobjCategoryEnum.optobjCatEngineering Then
            'Sizing only shows pipes, and hides the rest of the categories
            FORMSizingPanel.mostRecentCostAssignObjectType = SizingConfigPanelForm.sizingpanelObjectTypes.sizingpanelPipes
         End If
         If ApplicableObjectsExist(sizecostTypeEnum.sizecostPipes) = True Then
            FormWidth += 61 'Tab width for tab page "Pipes"
            ' The last argument is an image index into OptimizationButtonIcons. It relies on the
            ' order of the adds in SetOptButtonIconImages.
            .TabPages.Add("TAB_Pipes", "Pipes", 0)
            .TabPages("TAB_Pipes").ToolTipText = "Pipe Sizing Parameters"
         Else
            ' Pipes are missing, so any later remembered tab sits one position further left than
            ' its type number.
            If FORMSizingPanel.mostRecentCostAssignObjectType > 0 Then
               TabIndex += 1
            End If
         End If
         If OptimizationData.ObjectiveCategory <> Optimization.optobjCategoryEnum.optobjCatEngineering Then
            'Sizing hides these categories
            If ApplicableObjectsExist(sizecostTypeEnum.sizecostPumps) = True Then
               FormWidth += 98 'Tab width for tab page "Compressors"
               .TabPages.Add("TAB_Pumps", "Comp./Fans", 1)
               .TabPages("TAB_Pumps").ToolTipText = "Compressor/Fan Sizing Parameters"
            Else
               ' Same shift for a missing compressor/fan tab when the remembered type comes after
               ' it.
               If FORMSizingPanel.mostRecentCostAssignObjectType > 1 Then
                  TabIndex += 1
               End If
            End If
            If OptimizationData.ObjectiveCategory <> Optimization.optobjCategoryEnum.optobjCatEngineering Then
               'Sizing hides these categories
               If ApplicableObjectsExist(sizecostTypeEnum.sizecostCVs) = True Then
                  FormWidth += 106 'Tab width for tab page "Control Valves"
                  .TabPages.Add("TAB_ControlValves", "Control Valves", 2)
                  .TabPages("TAB_ControlValves").ToolTipText = "Control Valve Sizing Parameters"
               Else
                  ' Same shift for a missing control valve tab when the remembered type is general
                  ' junctions.
                  If FORMSizingPanel.mostRecentCostAssignObjectType > 2 Then
                     TabIndex += 1
                  End If
               End If
            End If
         End If
      End With

      If OptimizationData.ObjectiveCategory <> Optimization.optobjCategoryEnum.optobjCatEngineering Then
         'Sizing hides these categories
         'Don't display the general junction tab page if all the junctions are compressors, control valves, or the workspace is empty. The empty set is Jcts(0).
         If ApplicableObjectsExist(sizecostTypeEnum.sizecostJcts) = True Then
            FormWidth += 122 'Tab width for tab page "General Junctions"
            TBS_SizeCostAssignmentsType.TabPages.Add("TAB_GeneralJunctions", "General Junctions", 3)
            TBS_SizeCostAssignmentsType.TabPages("TAB_GeneralJunctions").ToolTipText = "Junction Sizing Parameters"
         End If
      End If

      With TBS_SizeCostAssignmentsType
         ' The lock and undo/redo buttons are placed from this width, so the width must be set
         ' before they are moved.
         .Width = FormWidth
         'Position the buttons after the tabs
         CHK_Lock.Left = .Right
         BTN_Undo.Left = CHK_Lock.Right + 5
         BTN_Redo.Left = BTN_Undo.Right + 5
         FORMSizingPanel.CheckForEnableUndo()
         'If sizing, set the tab to sizingpanelpipes tab.  If sizing-costing, then set it to the most recent tab opened
         .SelectedIndex = FORMSizingPanel.mostRecentCostAssignObjectType - TabIndex ' most recent tab opened
         If .SelectedIndex = 0 Then
            'If the first tab is already active, then we have to fill the grid object because the tab changed event never gets fired
            TBS_SizeCostAssignmentsType_SelectedIndexChanged(TBS_SizeCostAssignmentsType, Nothing)
         End If
         If .TabCount = 0 Then
            'Nothing is selected
            LBL_SizeCostAssignment.Text = "To start configuring sizing and cost assignments, add an object to the workspace."
            FRM_CostAssignmentButtons.Visible = False
            GRD_SizeCostAssignments.Visible = False
            Panel4.Visible = False
            Panel1.BackColor = System.Drawing.SystemColors.Control
         Else
            BTN_RenameGroup.ImageOptions.ImageToTextAlignment = DevExpress.XtraEditors.ImageAlignToText.TopCenter
            BTN_DeleteGroup.ImageOptions.ImageToTextAlignment = DevExpress.XtraEditors.ImageAlignToText.TopCenter
            BTN_DeleteGroup.ImageOptions.Image = My.Resources.ti_tb_P_Delete
            BTN_MoveSelected.ImageOptions.ImageToTextAlignment = DevExpress.XtraEditors.ImageAlignToText.TopCenter
            CMB_CostGroupEditor.Visible = False
            BTN_EditGrouping.Visible = False
            PIC_EditGrouping.Visible = False
            BTN_SizeAndCostOptions.Visible = False
            PIC_SizeAndCostOptions.Visible = False
            PreviouslySelectedRow = 0
            LeftMouseIsDown = False
            TT_DisableInfo.Active = False
            'Fill in the Number of design variables
            UpdateDisplayedNumDesignVariables()
            LockStatusChanged()
            ' Cleared last, after the first tab selection and the lock refresh, so anything they
            ' set off while loading is not stored.
            LoadFlag = False
         End If
      End With 'TBS_SizeCostAssignmentsType

   End Sub

   Private Function ApplicableObjectsExist(jctType As sizecostTypeEnum) As Boolean
      'This function returns a flag if any tabs should be hidden in the form load routine
      Select Case jctType
         Case sizecostTypeEnum.sizecostPipes
            If PipeObj Is Nothing Then
               Return (False)
            Else
               ' With pipe objects present but MaxPipeIndex at 0, this falls through to the final
               ' Return False, so the pipe tab is hidden.
               If MaxPipeIndex > 0 Then
                  Return (True)
               End If
            End If
         Case sizecostTypeEnum.sizecostPumps
            If JctObj Is Nothing Then
               Return (False)
            Else
               ' Index 0 is included in this loop, but empty entries are passed over by the
               ' Nothing check.
               For Each Jct In JctObj
                  If Jct IsNot Nothing AndAlso Jct.JctType = CJctCommon.JunctionTypeEnum.PumpType Then
                     Return (True)
                  End If
               Next Jct
            End If
         Case sizecostTypeEnum.sizecostCVs
            If JctObj Is Nothing Then
               Return (False)
            Else
               For Each Jct In JctObj
                  If Jct IsNot Nothing AndAlso Jct.JctType = CJctCommon.JunctionTypeEnum.CVType Then
                     Return (True)
                  End If
               Next Jct
            End If
         Case sizecostTypeEnum.sizecostJcts
            If JctObj Is Nothing Then
               Return (False)
            Else
               If JctObj.Length > 1 Then
                  ' Only junctions that are neither compressors/fans nor control valves count as
                  ' general junctions. Empty slots are skipped.
                  For i As Integer = 1 To JctObj.Length - 1 'skip around the 0 because it is always nothing
                     If JctObj(i) IsNot Nothing Then
                        If JctObj(i).JctType <> CJctCommon.JunctionTypeEnum.PumpType And _
                           JctObj(i).JctType <> CJctCommon.JunctionTypeEnum.CVType Then
                           Return (True)
                        End If
                     End If
                  Next i
               End If
            End If
      End Select
      Return (False)
   End Function

   ''' <summary>
   ''' Sort settings are reset to number order on every tab change, so a column sort from one object
   ''' type is not applied to another type's columns.
   ''' </summary>
   Private Sub TBS_SizeCostAssignmentsType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TBS_SizeCostAssignmentsType.SelectedIndexChanged
      'Set the tab grid.
      sortType = sortTypeEnum.sortTypeNumber
      previousSortType = sortTypeEnum.sortTypeNumber
      SortColumn = -1
      previousSortColumn = -1
      sortedGroup = ""
      SortAscending = True
      With TBS_SizeCostAssignmentsType
         ' With no pages, SelectedTab is Nothing, so reading its name would fail. The button and
         ' count updates below still run.
         If .TabPages.Count > 0 Then
            'don't do anything if there are no tabs
            Select Case .SelectedTab.Name
               Case TAB_Pipes.Name
                  ActiveSizeCostObjType = sizecostTypeEnum.sizecostPipes
                  ' Saving the type here lets the next load reopen this same tab.
                  FORMSizingPanel.mostRecentCostAssignObjectType = SizingConfigPanelForm.sizingpanelObjectTypes.sizingpanelPipes
                  SetupSizeCostGrid(ActiveSizeCostObjType)
                  BTN_Select_Special.Enabled = True
               Case TAB_Pumps.Name
                  ActiveSizeCostObjType = sizecostTypeEnum.sizecostPumps
                  FORMSizingPanel.mostRecentCostAssignObjectType = SizingConfigPanelForm.sizingpanelObjectTypes.sizingpanelPumps
                  SetupSizeCostGrid(ActiveSizeCostObjType)
                  BTN_Select_Special.Enabled = True
               Case TAB_ControlValves.Name
                  ActiveSizeCostObjType = sizecostTypeEnum.sizecostCVs
                  FORMSizingPanel.mostRecentCostAssignObjectType = SizingConfigPanelForm.sizingpanelObjectTypes.sizingpanelCVs
                  SetupSizeCostGrid(ActiveSizeCostObjType)
                  BTN_Select_Special.Enabled = True
               Case TAB_GeneralJunctions.Name
                  ActiveSizeCostObjType = sizecostTypeEnum.sizecostJcts
                  FORMSizingPanel.mostRecentCostAssignObjectType = SizingConfigPanelForm.sizingpanelObjectTypes.sizingpanelJcts
                  SetupSizeCostGrid(ActiveSizeCostObjType)
                  BTN_Select_Special.Enabled = True
            End Select
         End If
      End With
      ShowHidePlaceButtons()
      UpdateDisplayedNumDesignVariables()
      Me.Refresh()
   End Sub

   Private Sub SetupSizeCostGrid(ByRef LocalObjectType As sizecostTypeEnum)
      'Setup the tabbed grid object

      Dim NumPumpMaterialGroups As Integer, NumPumpInstallationGroups As Integer, NumPumpMaintenanceGroups As Integer, NumCommonSizeGroups As Integer
      Dim WasColumnsChangingFromProgram As Integer
      Dim i As Integer

      Dim CurrentCursor As Cursor = Cursor.Current
      Cursor.Current = Cursors.WaitCursor
      GRD_SizeCostAssignments.BringToFront()

      Select Case LocalObjectType
         Case sizecostTypeEnum.sizecostPipes
            'first get the number of cost groups that exist
            NumCommonSizeGroups = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeCommonSize)
            If NumCommonSizeGroups > 0 Then
               ' -1 marks that there are no common size group columns.
               grdcolStartGroupNames = grdcolIndidual + 1 'start with column for first object after the label column
            Else
               grdcolStartGroupNames = -1
            End If
            grdcolSizeObject = 1
            grdcolSizeObjIgnoreExisting = 2
            grdcolDontSizeIncCost = 3
            grdcolDontSizeNoCost = 4
         Case sizecostTypeEnum.sizecostPumps
            'first get the number of cost groups that exist
            NumPumpMaterialGroups = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial)
            NumPumpInstallationGroups = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall)
            NumPumpMaintenanceGroups = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint)
            grdcolObjType = 0 'pumps only have a lable, no column for pump object type
            grdcolSizeObject = 1
            grdcolSizeObjIgnoreExisting = 0
            grdcolDontSizeIncCost = 2
            grdcolDontSizeNoCost = 3
            grdcolMaterialStart = 4
            ' Each cost section takes one column more than its group count. For example, with 2
            ' material, 1 installation and 3 maintenance groups, the sections start at columns 4,
            ' 7 and 9.
            grdcolInstallationStart = grdcolMaterialStart + 1 + NumPumpMaterialGroups
            grdcolMaintenanceStart = grdcolInstallationStart + 1 + NumPumpInstallationGroups
         Case sizecostTypeEnum.sizecostCVs
            'first get the number of cost groups that exist
            NumPumpMaterialGroups = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial)
            NumPumpInstallationGroups = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostCVInstall)
            NumPumpMaintenanceGroups = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostCVMaint)
            grdcolObjType = 0 'control valves only have a lable, no column for control valve object type
            grdcolSizeObject = 1
            grdcolSizeObjIgnoreExisting = 0
            grdcolDontSizeIncCost = 2
            grdcolDontSizeNoCost = 3
            grdcolMaterialStart = 4
            grdcolInstallationStart = grdcolMaterialStart + 1 + NumPumpMaterialGroups
            grdcolMaintenanceStart = grdcolInstallationStart + 1 + NumPumpInstallationGroups
         Case Else 'this includes limit points and general junctions
               'there is no option to make groups for these junctions
               NumCommonSizeGroups = 0
               grdcolSizeObject = 2 ' for general junctions
               grdcolSizeObjIgnoreExisting = 0
               grdcolDontSizeIncCost = 3
               grdcolDontSizeNoCost = 4
      End Select

      With GRD_SizeCostAssignments
         .Visible = False
         .Clear()
         .AllowDragging = AllowDraggingEnum.None
         .MergeCells = MergeSettings.flexMergeFixedOnly
         .HighLight = HighLightEnum.Never
         'Setup the title area of the grid for the different objects
         Select Case LocalObjectType
            Case sizecostTypeEnum.sizecostPipes
               ' Both layouts use three fixed header rows. Only the heights of rows 1 and 2 are
               ' swapped between pipes and the other types.
               .Rows = 3
               .FixedRows = 3
               .FixedCols = 1
               .RowHeight(0) = 30
               .RowHeight(1) = 25
               .RowHeight(2) = 30
               ' Pipe columns are the label column, the four size options, the common size groups
               ' and one more. For example, 3 groups gives 9 columns.
               .Cols = 2 + NumCommonSizeGroups + 4
            Case Else
               .Rows = 3
               .FixedRows = 3
               .RowHeight(0) = 30
               .RowHeight(1) = 30
               .RowHeight(2) = 25
               Select Case LocalObjectType
                  Case sizecostTypeEnum.sizecostPumps, sizecostTypeEnum.sizecostCVs
                     .FixedCols = 1
                     ' With the counts from that example, this is 4+6+3 = 13 columns.
                     .Cols = 4 + NumPumpMaterialGroups + NumPumpInstallationGroups + NumPumpMaintenanceGroups + 3  'column added for delete, rename, select
                  Case Else
                     ' Both the label column and the icon column stay fixed while scrolling.
                     .FixedCols = 2  'fix 2 because of the icon column 
                     .Cols = 5 '5 because we added the icon column
               End Select
         End Select

         WasColumnsChangingFromProgram = -1 'This is so we don't process the column changed events during the setup in case one is triggered.
         .InitRENVEVIAGrid(Me.Name, True)
         ' This loop uses .Cols, so it must come after the column count has been set for the
         ' object type.
         For i = 0 To .Cols - 1
            .ColAlignment(i) = AlignmentSettings.flexAlignCenterCenter
            .FixedAlignment(i) = AlignmentSettings.flexAlignCenterCenter
         Next i

         'Set the titles
         SetColumnHeaders()

      End With 'GRD_SizeCostAssignments

      ' Borders and colors are applied after SetColumnHeaders has filled the header cells for this
      ' layout.
      SetGridHeaderBorders(LocalObjectType)

      'Fill the grid headers with the optimization specified colors
      SetGridHeaderColors(LocalObjectType)

      'Fill in the currently existing  objects
      FillCostGridObjects(False)

   End Sub

End Class
