' Prepares the sizing configuration form when it loads and exposes a flag for pending summary
' changes. The load handler sets the window icon, fonts and styles, and runs the resize handler
' once. It then fills seven-slot arrays of step bitmaps and defined flags, tags and captions the
' panel buttons, and assigns images and colors. Next it calls Optimization.SetOptControlStatus,
' creates the undefinedItems lists and calls ShowOrHideDDCButton. Finally it hides the dock-bottom
' button and moves the splitter.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.ButtonPanel
Imports DevExpress.XtraNavBar

Partial Friend Class SizingConfigPanelForm
    Inherits System.Windows.Forms.Form

#Region "Declarations"

#End Region

#Region "Main"

    Private Sub SizingConfigPanel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' GetHicon returns an unmanaged icon handle, and Icon.FromHandle does not own it, so the
        ' icon is cloned before the handle is released through WorkspaceForm.DestroyIcon; without
        ' the clone, the form icon would rest on a freed handle.
        Dim hIcon As IntPtr = My.Resources.aft16_Ruler.GetHicon()
        Me.Icon = CType(Icon.FromHandle(hIcon).Clone(), Icon)
        WorkspaceForm.DestroyIcon(hIcon)
        CommonControls.SetFonts(Me)
        CommonControls.SetFormStyles(Me, 0)
        Me.ControlBox = True
        Me.DescriptionHeight = 0
        ' Calling the resize handler directly lays out the controls for the current size before
        ' any button or image is set.
        SizingConfigPanelForm_Resize(Me, e)
        'Map the sizing app panel buttons to icons and set the buttons to the appropriate status.
        Me.SizingIcons = New Drawing.Bitmap(6) {}
        ' Bitmap(6) gives indexes 0 to 6, one per sizing step, in the same order as the panel
        ' button captions below.
        Me.SizingIcons(0) = My.Resources.Sizing_Objective_def
        Me.SizingIcons(1) = My.Resources.Sizing_SizeCost_def
        Me.SizingIcons(2) = My.Resources.Sizing_Candidates_def
        Me.SizingIcons(3) = My.Resources.Sizing_DesignRequirements_def
        Me.SizingIcons(4) = My.Resources.Sizing_CostDbs_def
        Me.SizingIcons(5) = My.Resources.Sizing_Method_def
        Me.SizingIcons(6) = My.Resources.Sizing_DesignCases_def
        'Manage button enable/disable states
        Me.IsDefined = New Boolean(6) {}
        ' Boolean(6) also has seven slots, so Count - 1 is 6, and every step starts out marked as
        ' defined.
        For i = 0 To Me.IsDefined.Count - 1 Step 1
            Me.IsDefined(i) = True
        Next
        ' Set the appropriate icons for the buttons on the sizing button panel group and add the tags. 
        For i = 0 To PNL_SizingButtonPanel.Buttons.Count - 1
            ' Each button's Tag stores its own index, so the position of a button in the panel can
            ' be read back from the button.
            PNL_SizingButtonPanel.Buttons(i).Properties.Tag = i
        Next
        ' Captions are set for indexes 0 to 6 and 8; no caption is set here for index 7, and the
        ' panel must hold at least nine buttons, or this throws.
        PNL_SizingButtonPanel.Buttons(0).Properties.Caption = "Sizing" + vbNewLine + "Objective"
        PNL_SizingButtonPanel.Buttons(1).Properties.Caption = "Size/Cost" + vbNewLine + "Assignments"
        PNL_SizingButtonPanel.Buttons(2).Properties.Caption = "Candidate" + vbNewLine + "Sets"
        PNL_SizingButtonPanel.Buttons(3).Properties.Caption = "Design" + vbNewLine + "Requirements"
        PNL_SizingButtonPanel.Buttons(4).Properties.Caption = "Assign" + vbNewLine + "Cost Databases"
        PNL_SizingButtonPanel.Buttons(5).Properties.Caption = "Sizing" + vbNewLine + "Method"
        PNL_SizingButtonPanel.Buttons(6).Properties.Caption = "Dependent" + vbNewLine + "Design Cases"
        PNL_SizingButtonPanel.Buttons(8).Properties.Caption = "Sizing" + vbNewLine + "Summary"
        PNL_SizingButtonPanel.Buttons(0).Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        PNL_SizingButtonPanel.Buttons(1).Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        PNL_SizingButtonPanel.Buttons(2).Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        PNL_SizingButtonPanel.Buttons(3).Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        PNL_SizingButtonPanel.Buttons(4).Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        PNL_SizingButtonPanel.Buttons(5).Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        PNL_SizingButtonPanel.Buttons(6).Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        PNL_SizingButtonPanel.Buttons(8).Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center

        PNL_SizingButtonPanel.Buttons(4).Properties.Image = My.Resources.aft16_Database_Tick
        PNL_SizingButtonPanel.Buttons(8).Properties.Image = My.Resources.Sizing_Summary

        BTN_DockTop.Image = My.Resources.DockTop
        BTN_DockBottom.Image = My.Resources.DockBottom
        BTN_ShowPanel.ImageOptions.Image = My.Resources.Sizing_16x16_ShowStatus
        BTN_Expand.Image = My.Resources.aft16_showAll
        BTN_Contract.Image = My.Resources.aft16_showSelected

        BTN_LockAll.ImageOptions.Image = My.Resources.Sizing_16x16_LockAll
        BTN_UnlockAll.ImageOptions.Image = My.Resources.Sizing_18x18_UnlockAll

        GRP_Objective.SmallImage = My.Resources.Sizing_16x16_Objective
        GRP_CostAssign.SmallImage = My.Resources.Sizing_16x16_SizeCost
        GRP_CandSets.SmallImage = My.Resources.Sizing_16x16_CandSets
        GRP_DesReqs.SmallImage = My.Resources.Sizing_16x16_DesignReq
        GRP_CostDBs.SmallImage = My.Resources.Sizing_16x16_CostDBs
        GRP_Method.SmallImage = My.Resources.Sizing_16x16_Method
        GRP_DDCs.SmallImage = My.Resources.Sizing_16x16_DesignCases
        PIC_Close.Image = My.Resources.Sizing_19x19_Cancel

        Splitter2.BackColor = SystemColors.Control
        BTN_Copy.BackColor = SystemColors.ButtonFace
        BTN_Save.BackColor = SystemColors.ButtonFace
        Optimization.SetOptControlStatus()

        For i = 0 To 6
            ' undefinedItems must already have at least seven slots; each step gets a new, empty
            ' list of strings here.
            Me.undefinedItems(i) = New List(Of String)
        Next
    
        Call ShowOrHideDDCButton()

        Panel6.BackColor = SystemColors.Control

        ' The dock-bottom button is hidden at load, while the dock-top button stays visible.
        BTN_DockBottom.Visible = False
        SplitContainerControl1.SplitterPosition = Me.SplitContainerControl1.Height ' push all the way down

    End Sub

#End Region

    ''' <summary>
    ''' Reads and writes the PendingSummaryChange field directly, with no checks or side effects.
    ''' </summary>
    Friend Property PendingSizingSummaryChanges As Boolean
        Get
            Return PendingSummaryChange
        End Get
        Set(value As Boolean)
            PendingSummaryChange = value
        End Set
    End Property
End Class
