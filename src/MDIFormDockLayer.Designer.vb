<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MDIFormDockLayer
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DockingContainer1 As DevExpress.XtraBars.Docking2010.Views.Tabbed.DockingContainer = New DevExpress.XtraBars.Docking2010.Views.Tabbed.DockingContainer
        Me.DocumentGroup1 = New DevExpress.XtraBars.Docking2010.Views.Tabbed.DocumentGroup(Me.components)
        Me.Document4 = New DevExpress.XtraBars.Docking2010.Views.Tabbed.Document(Me.components)
        Me.Document6 = New DevExpress.XtraBars.Docking2010.Views.Tabbed.Document(Me.components)
        Me.Document2 = New DevExpress.XtraBars.Docking2010.Views.Tabbed.Document(Me.components)
        Me.Document5 = New DevExpress.XtraBars.Docking2010.Views.Tabbed.Document(Me.components)
        Me.Document3 = New DevExpress.XtraBars.Docking2010.Views.Tabbed.Document(Me.components)
        Me.Document1 = New DevExpress.XtraBars.Docking2010.Views.Tabbed.Document(Me.components)
        Me.DockManager1 = New DevExpress.XtraBars.Docking.DockManager(Me.components)
        Me.BarAndDockingController1 = New DevExpress.XtraBars.BarAndDockingController(Me.components)
        Me.DockPanelScenario = New DevExpress.XtraBars.Docking.DockPanel
        Me.DockPanel6_Container = New DevExpress.XtraBars.Docking.ControlContainer
        Me.DockPanel1 = New DevExpress.XtraBars.Docking.DockPanel
        Me.DockPanel1_Container = New DevExpress.XtraBars.Docking.ControlContainer
        Me.DockPanel2 = New DevExpress.XtraBars.Docking.DockPanel
        Me.DockPanel2_Container = New DevExpress.XtraBars.Docking.ControlContainer
        Me.DockPanel3 = New DevExpress.XtraBars.Docking.DockPanel
        Me.DockPanel3_Container = New DevExpress.XtraBars.Docking.ControlContainer
        Me.DockPanel4 = New DevExpress.XtraBars.Docking.DockPanel
        Me.DockPanel4_Container = New DevExpress.XtraBars.Docking.ControlContainer
        Me.DockPanel5 = New DevExpress.XtraBars.Docking.DockPanel
        Me.DockPanel5_Container = New DevExpress.XtraBars.Docking.ControlContainer
        Me.DockPanel6 = New DevExpress.XtraBars.Docking.DockPanel
        Me.ControlContainer1 = New DevExpress.XtraBars.Docking.ControlContainer
        Me.DocumentManager1 = New DevExpress.XtraBars.Docking2010.DocumentManager(Me.components)
        Me.TabbedView1 = New DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView(Me.components)
        CType(Me.DocumentGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Document4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Document6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Document2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Document5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Document3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Document1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarAndDockingController1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockPanelScenario.SuspendLayout()
        Me.DockPanel1.SuspendLayout()
        Me.DockPanel2.SuspendLayout()
        Me.DockPanel3.SuspendLayout()
        Me.DockPanel4.SuspendLayout()
        Me.DockPanel5.SuspendLayout()
        Me.DockPanel6.SuspendLayout()
        CType(Me.DocumentManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabbedView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DocumentGroup1
        '
        Me.DocumentGroup1.Items.AddRange(New DevExpress.XtraBars.Docking2010.Views.Tabbed.Document() {Me.Document4, Me.Document6, Me.Document2, Me.Document5, Me.Document3, Me.Document1})
        Me.DocumentGroup1.Properties.ShowDocumentSelectorButton = DevExpress.Utils.DefaultBoolean.False
        '
        'Document4
        '
        Me.Document4.Caption = "Workspace"
        Me.Document4.ControlName = "DockPanel1"
        Me.Document4.FloatLocation = New System.Drawing.Point(200, 146)
        Me.Document4.FloatSize = New System.Drawing.Size(800, 600)
        Me.Document4.Properties.AllowClose = DevExpress.Utils.DefaultBoolean.False
        Me.Document4.Properties.AllowFloat = DevExpress.Utils.DefaultBoolean.True
        Me.Document4.Properties.AllowFloatOnDoubleClick = DevExpress.Utils.DefaultBoolean.True
        '
        'Document6
        '
        Me.Document6.Caption = " Sizing"
        Me.Document6.ControlName = "DockPanel6"
        Me.Document6.FloatLocation = New System.Drawing.Point(438, 128)
        Me.Document6.FloatSize = New System.Drawing.Size(800, 600)
        Me.Document6.Properties.AllowClose = DevExpress.Utils.DefaultBoolean.False
        Me.Document6.Properties.AllowFloat = DevExpress.Utils.DefaultBoolean.True
        Me.Document6.Properties.AllowFloatOnDoubleClick = DevExpress.Utils.DefaultBoolean.True
        '
        'Document2
        '
        Me.Document2.Caption = "  Model Data"
        Me.Document2.ControlName = "DockPanel2"
        Me.Document2.FloatLocation = New System.Drawing.Point(324, 148)
        Me.Document2.FloatSize = New System.Drawing.Size(800, 600)
        Me.Document2.Properties.AllowClose = DevExpress.Utils.DefaultBoolean.False
        Me.Document2.Properties.AllowFloat = DevExpress.Utils.DefaultBoolean.True
        Me.Document2.Properties.AllowFloatOnDoubleClick = DevExpress.Utils.DefaultBoolean.True
        '
        'Document5
        '
        Me.Document5.Caption = "  Output"
        Me.Document5.ControlName = "DockPanel3"
        Me.Document5.FloatLocation = New System.Drawing.Point(324, 148)
        Me.Document5.FloatSize = New System.Drawing.Size(800, 600)
        Me.Document5.Properties.AllowClose = DevExpress.Utils.DefaultBoolean.False
        Me.Document5.Properties.AllowFloat = DevExpress.Utils.DefaultBoolean.True
        Me.Document5.Properties.AllowFloatOnDoubleClick = DevExpress.Utils.DefaultBoolean.True
        '
        'Document3
        '
        Me.Document3.Caption = "  Graph Results"
        Me.Document3.ControlName = "DockPanel4"
        Me.Document3.FloatLocation = New System.Drawing.Point(204, 149)
        Me.Document3.FloatSize = New System.Drawing.Size(800, 600)
        Me.Document3.Properties.AllowClose = DevExpress.Utils.DefaultBoolean.False
        Me.Document3.Properties.AllowFloat = DevExpress.Utils.DefaultBoolean.True
        Me.Document3.Properties.AllowFloatOnDoubleClick = DevExpress.Utils.DefaultBoolean.True
        '
        'Document1
        '
        Me.Document1.Caption = "  Visual Report"
        Me.Document1.ControlName = "DockPanel5"
        Me.Document1.FloatLocation = New System.Drawing.Point(205, 149)
        Me.Document1.FloatSize = New System.Drawing.Size(800, 600)
        Me.Document1.Properties.AllowClose = DevExpress.Utils.DefaultBoolean.False
        Me.Document1.Properties.AllowFloat = DevExpress.Utils.DefaultBoolean.True
        Me.Document1.Properties.AllowFloatOnDoubleClick = DevExpress.Utils.DefaultBoolean.True
        '
        'DockManager1
        '
        Me.DockManager1.Controller = Me.BarAndDockingController1
        Me.DockManager1.Form = Me
        Me.DockManager1.RootPanels.AddRange(New DevExpress.XtraBars.Docking.DockPanel() {Me.DockPanelScenario, Me.DockPanel1, Me.DockPanel2, Me.DockPanel3, Me.DockPanel4, Me.DockPanel5, Me.DockPanel6})
        Me.DockManager1.TopZIndexControls.AddRange(New String() {"DevExpress.XtraBars.BarDockControl", "DevExpress.XtraBars.StandaloneBarDockControl", "System.Windows.Forms.StatusBar", "System.Windows.Forms.MenuStrip", "System.Windows.Forms.StatusStrip", "DevExpress.XtraBars.Ribbon.RibbonStatusBar", "DevExpress.XtraBars.Ribbon.RibbonControl", "DevExpress.XtraBars.Navigation.OfficeNavigationBar", "DevExpress.XtraBars.Navigation.TileNavPane"})
        '
        'BarAndDockingController1
        '
        Me.BarAndDockingController1.AppearancesDocking.Panel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.BarAndDockingController1.AppearancesDocking.Panel.ForeColor = System.Drawing.Color.DimGray
        Me.BarAndDockingController1.PropertiesBar.AllowLinkLighting = False
        '
        'DockPanelScenario
        '
        Me.DockPanelScenario.Controls.Add(Me.DockPanel6_Container)
        Me.DockPanelScenario.Dock = DevExpress.XtraBars.Docking.DockingStyle.Right
        Me.DockPanelScenario.FloatVertical = True
        Me.DockPanelScenario.ID = New System.Guid("2e51284c-7c92-431c-b9fb-70011b2812da")
        Me.DockPanelScenario.Location = New System.Drawing.Point(659, 2)
        Me.DockPanelScenario.Name = "DockPanelScenario"
        Me.DockPanelScenario.Options.ShowCloseButton = False
        Me.DockPanelScenario.Options.ShowMaximizeButton = False
        Me.DockPanelScenario.OriginalSize = New System.Drawing.Size(409, 200)
        Me.DockPanelScenario.Size = New System.Drawing.Size(409, 468)
        Me.DockPanelScenario.Text = " Scenario Manager"
        '
        'DockPanel6_Container
        '
        Me.DockPanel6_Container.Location = New System.Drawing.Point(4, 26)
        Me.DockPanel6_Container.Name = "DockPanel6_Container"
        Me.DockPanel6_Container.Size = New System.Drawing.Size(402, 439)
        Me.DockPanel6_Container.TabIndex = 0
        '
        'DockPanel1
        '
        Me.DockPanel1.Controls.Add(Me.DockPanel1_Container)
        Me.DockPanel1.Dock = DevExpress.XtraBars.Docking.DockingStyle.Float
        Me.DockPanel1.DockedAsTabbedDocument = True
        Me.DockPanel1.FloatLocation = New System.Drawing.Point(200, 146)
        Me.DockPanel1.FloatSize = New System.Drawing.Size(800, 600)
        Me.DockPanel1.ID = New System.Guid("c6d15219-4073-4d69-b449-6e16bca58e4e")
        Me.DockPanel1.Location = New System.Drawing.Point(0, 0)
        Me.DockPanel1.Name = "DockPanel1"
        Me.DockPanel1.Options.AllowDockBottom = False
        Me.DockPanel1.Options.AllowDockFill = False
        Me.DockPanel1.Options.AllowDockLeft = False
        Me.DockPanel1.Options.AllowDockRight = False
        Me.DockPanel1.Options.AllowDockTop = False
        Me.DockPanel1.Options.ShowCloseButton = False
        Me.DockPanel1.OriginalSize = New System.Drawing.Size(200, 200)
        Me.DockPanel1.SavedIndex = 1
        Me.DockPanel1.SavedMdiDocument = True
        Me.DockPanel1.Size = New System.Drawing.Size(653, 439)
        Me.DockPanel1.Text = "Workspace"
        '
        'DockPanel1_Container
        '
        Me.DockPanel1_Container.Location = New System.Drawing.Point(0, 0)
        Me.DockPanel1_Container.Name = "DockPanel1_Container"
        Me.DockPanel1_Container.Size = New System.Drawing.Size(653, 439)
        Me.DockPanel1_Container.TabIndex = 0
        '
        'DockPanel2
        '
        Me.DockPanel2.Controls.Add(Me.DockPanel2_Container)
        Me.DockPanel2.Dock = DevExpress.XtraBars.Docking.DockingStyle.Float
        Me.DockPanel2.DockedAsTabbedDocument = True
        Me.DockPanel2.FloatLocation = New System.Drawing.Point(324, 148)
        Me.DockPanel2.FloatSize = New System.Drawing.Size(800, 600)
        Me.DockPanel2.ID = New System.Guid("76a8e251-75e0-4186-a802-943b4c08b41a")
        Me.DockPanel2.Location = New System.Drawing.Point(0, 0)
        Me.DockPanel2.Name = "DockPanel2"
        Me.DockPanel2.Options.AllowDockBottom = False
        Me.DockPanel2.Options.AllowDockFill = False
        Me.DockPanel2.Options.AllowDockLeft = False
        Me.DockPanel2.Options.AllowDockRight = False
        Me.DockPanel2.Options.AllowDockTop = False
        Me.DockPanel2.Options.ShowCloseButton = False
        Me.DockPanel2.OriginalSize = New System.Drawing.Size(200, 200)
        Me.DockPanel2.SavedIndex = 2
        Me.DockPanel2.SavedMdiDocument = True
        Me.DockPanel2.Size = New System.Drawing.Size(653, 439)
        Me.DockPanel2.Text = "  Model Data"
        '
        'DockPanel2_Container
        '
        Me.DockPanel2_Container.Location = New System.Drawing.Point(0, 0)
        Me.DockPanel2_Container.Name = "DockPanel2_Container"
        Me.DockPanel2_Container.Size = New System.Drawing.Size(653, 439)
        Me.DockPanel2_Container.TabIndex = 0
        '
        'DockPanel3
        '
        Me.DockPanel3.Controls.Add(Me.DockPanel3_Container)
        Me.DockPanel3.Dock = DevExpress.XtraBars.Docking.DockingStyle.Float
        Me.DockPanel3.DockedAsTabbedDocument = True
        Me.DockPanel3.FloatLocation = New System.Drawing.Point(324, 148)
        Me.DockPanel3.FloatSize = New System.Drawing.Size(800, 600)
        Me.DockPanel3.ID = New System.Guid("7362fd99-99f7-472a-b436-df22f33e4b79")
        Me.DockPanel3.Location = New System.Drawing.Point(0, 0)
        Me.DockPanel3.Name = "DockPanel3"
        Me.DockPanel3.Options.AllowDockBottom = False
        Me.DockPanel3.Options.AllowDockFill = False
        Me.DockPanel3.Options.AllowDockLeft = False
        Me.DockPanel3.Options.AllowDockRight = False
        Me.DockPanel3.Options.AllowDockTop = False
        Me.DockPanel3.Options.ShowCloseButton = False
        Me.DockPanel3.OriginalSize = New System.Drawing.Size(200, 200)
        Me.DockPanel3.SavedIndex = 3
        Me.DockPanel3.SavedMdiDocument = True
        Me.DockPanel3.Size = New System.Drawing.Size(653, 439)
        Me.DockPanel3.Text = "  Output"
        '
        'DockPanel3_Container
        '
        Me.DockPanel3_Container.Location = New System.Drawing.Point(0, 0)
        Me.DockPanel3_Container.Name = "DockPanel3_Container"
        Me.DockPanel3_Container.Size = New System.Drawing.Size(653, 439)
        Me.DockPanel3_Container.TabIndex = 0
        '
        'DockPanel4
        '
        Me.DockPanel4.Controls.Add(Me.DockPanel4_Container)
        Me.DockPanel4.Dock = DevExpress.XtraBars.Docking.DockingStyle.Float
        Me.DockPanel4.DockedAsTabbedDocument = True
        Me.DockPanel4.FloatLocation = New System.Drawing.Point(204, 149)
        Me.DockPanel4.FloatSize = New System.Drawing.Size(800, 600)
        Me.DockPanel4.ID = New System.Guid("cd7fc73a-ba14-4327-9c5a-d757a0a75dc9")
        Me.DockPanel4.Location = New System.Drawing.Point(0, 0)
        Me.DockPanel4.Name = "DockPanel4"
        Me.DockPanel4.Options.AllowDockBottom = False
        Me.DockPanel4.Options.AllowDockFill = False
        Me.DockPanel4.Options.AllowDockLeft = False
        Me.DockPanel4.Options.AllowDockRight = False
        Me.DockPanel4.Options.AllowDockTop = False
        Me.DockPanel4.Options.ShowCloseButton = False
        Me.DockPanel4.OriginalSize = New System.Drawing.Size(200, 200)
        Me.DockPanel4.SavedIndex = 4
        Me.DockPanel4.SavedMdiDocument = True
        Me.DockPanel4.Size = New System.Drawing.Size(653, 439)
        Me.DockPanel4.Text = "  Graph Results"
        '
        'DockPanel4_Container
        '
        Me.DockPanel4_Container.Location = New System.Drawing.Point(0, 0)
        Me.DockPanel4_Container.Name = "DockPanel4_Container"
        Me.DockPanel4_Container.Size = New System.Drawing.Size(653, 439)
        Me.DockPanel4_Container.TabIndex = 0
        '
        'DockPanel5
        '
        Me.DockPanel5.Controls.Add(Me.DockPanel5_Container)
        Me.DockPanel5.Dock = DevExpress.XtraBars.Docking.DockingStyle.Float
        Me.DockPanel5.DockedAsTabbedDocument = True
        Me.DockPanel5.FloatLocation = New System.Drawing.Point(205, 149)
        Me.DockPanel5.FloatSize = New System.Drawing.Size(800, 600)
        Me.DockPanel5.ID = New System.Guid("88087cd0-2d08-4c51-94ab-ac9d3d25ae23")
        Me.DockPanel5.Location = New System.Drawing.Point(0, 0)
        Me.DockPanel5.Name = "DockPanel5"
        Me.DockPanel5.Options.AllowDockBottom = False
        Me.DockPanel5.Options.AllowDockFill = False
        Me.DockPanel5.Options.AllowDockLeft = False
        Me.DockPanel5.Options.AllowDockRight = False
        Me.DockPanel5.Options.AllowDockTop = False
        Me.DockPanel5.Options.ShowCloseButton = False
        Me.DockPanel5.OriginalSize = New System.Drawing.Size(200, 200)
        Me.DockPanel5.SavedIndex = 5
        Me.DockPanel5.SavedMdiDocument = True
        Me.DockPanel5.Size = New System.Drawing.Size(653, 439)
        Me.DockPanel5.Text = "  Visual Report"
        '
        'DockPanel5_Container
        '
        Me.DockPanel5_Container.Location = New System.Drawing.Point(0, 0)
        Me.DockPanel5_Container.Name = "DockPanel5_Container"
        Me.DockPanel5_Container.Size = New System.Drawing.Size(653, 439)
        Me.DockPanel5_Container.TabIndex = 0
        '
        'DockPanel6
        '
        Me.DockPanel6.Controls.Add(Me.ControlContainer1)
        Me.DockPanel6.Dock = DevExpress.XtraBars.Docking.DockingStyle.Float
        Me.DockPanel6.DockedAsTabbedDocument = True
        Me.DockPanel6.FloatLocation = New System.Drawing.Point(438, 128)
        Me.DockPanel6.FloatSize = New System.Drawing.Size(800, 600)
        Me.DockPanel6.ID = New System.Guid("b41f5839-4bf4-48e8-a2bd-d8a4df1bb708")
        Me.DockPanel6.Location = New System.Drawing.Point(0, 0)
        Me.DockPanel6.Name = "DockPanel6"
        Me.DockPanel6.Options.AllowDockBottom = False
        Me.DockPanel6.Options.AllowDockFill = False
        Me.DockPanel6.Options.AllowDockLeft = False
        Me.DockPanel6.Options.AllowDockRight = False
        Me.DockPanel6.Options.AllowDockTop = False
        Me.DockPanel6.Options.ShowCloseButton = False
        Me.DockPanel6.OriginalSize = New System.Drawing.Size(200, 200)
        Me.DockPanel6.SavedIndex = 6
        Me.DockPanel6.SavedMdiDocument = True
        Me.DockPanel6.Size = New System.Drawing.Size(653, 439)
        Me.DockPanel6.Text = " Sizing"
        '
        'ControlContainer1
        '
        Me.ControlContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ControlContainer1.Name = "ControlContainer1"
        Me.ControlContainer1.Size = New System.Drawing.Size(653, 439)
        Me.ControlContainer1.TabIndex = 0
        '
        'DocumentManager1
        '
        Me.DocumentManager1.BarAndDockingController = Me.BarAndDockingController1
        Me.DocumentManager1.ContainerControl = Me
        Me.DocumentManager1.View = Me.TabbedView1
        Me.DocumentManager1.ViewCollection.AddRange(New DevExpress.XtraBars.Docking2010.Views.BaseView() {Me.TabbedView1})
        '
        'TabbedView1
        '
        Me.TabbedView1.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.TabbedView1.Appearance.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.TabbedView1.Appearance.Options.UseBackColor = True
        Me.TabbedView1.Appearance.Options.UseFont = True
        Me.TabbedView1.AppearancePage.Header.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.TabbedView1.AppearancePage.Header.ForeColor = System.Drawing.Color.Black
        Me.TabbedView1.AppearancePage.Header.Options.UseFont = True
        Me.TabbedView1.AppearancePage.Header.Options.UseForeColor = True
        Me.TabbedView1.AppearancePage.HeaderActive.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World)
        Me.TabbedView1.AppearancePage.HeaderActive.ForeColor = System.Drawing.Color.Black
        Me.TabbedView1.AppearancePage.HeaderActive.Options.UseFont = True
        Me.TabbedView1.AppearancePage.HeaderActive.Options.UseForeColor = True
        Me.TabbedView1.AppearancePage.HeaderDisabled.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.TabbedView1.AppearancePage.HeaderDisabled.Options.UseFont = True
        Me.TabbedView1.AppearancePage.HeaderHotTracked.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.TabbedView1.AppearancePage.HeaderHotTracked.Options.UseFont = True
        Me.TabbedView1.AppearancePage.HeaderSelected.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World)
        Me.TabbedView1.AppearancePage.HeaderSelected.ForeColor = System.Drawing.Color.Black
        Me.TabbedView1.AppearancePage.HeaderSelected.Options.UseFont = True
        Me.TabbedView1.AppearancePage.HeaderSelected.Options.UseForeColor = True
        Me.TabbedView1.AppearancePage.PageClient.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.TabbedView1.AppearancePage.PageClient.Options.UseFont = True
        Me.TabbedView1.DocumentGroupProperties.HeaderButtons = DevExpress.XtraTab.TabButtons.None
        Me.TabbedView1.DocumentGroupProperties.HeaderButtonsShowMode = DevExpress.XtraTab.TabButtonShowMode.Always
        Me.TabbedView1.DocumentGroupProperties.ShowDocumentSelectorButton = False
        Me.TabbedView1.DocumentGroups.AddRange(New DevExpress.XtraBars.Docking2010.Views.Tabbed.DocumentGroup() {Me.DocumentGroup1})
        Me.TabbedView1.Documents.AddRange(New DevExpress.XtraBars.Docking2010.Views.BaseDocument() {Me.Document1, Me.Document4, Me.Document3, Me.Document2, Me.Document5, Me.Document6})
        Me.TabbedView1.EnableFreeLayoutMode = DevExpress.Utils.DefaultBoolean.True
        DockingContainer1.Element = Me.DocumentGroup1
        Me.TabbedView1.RootContainer.Nodes.AddRange(New DevExpress.XtraBars.Docking2010.Views.Tabbed.DockingContainer() {DockingContainer1})
        Me.TabbedView1.UseDocumentSelector = DevExpress.Utils.DefaultBoolean.False
        '
        'MDIFormDockLayer
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.DockPanelScenario)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "MDIFormDockLayer"
        Me.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.Size = New System.Drawing.Size(1068, 470)
        CType(Me.DocumentGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Document4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Document6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Document2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Document5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Document3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Document1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarAndDockingController1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockPanelScenario.ResumeLayout(False)
        Me.DockPanel1.ResumeLayout(False)
        Me.DockPanel2.ResumeLayout(False)
        Me.DockPanel3.ResumeLayout(False)
        Me.DockPanel4.ResumeLayout(False)
        Me.DockPanel5.ResumeLayout(False)
        Me.DockPanel6.ResumeLayout(False)
        CType(Me.DocumentManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabbedView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DockManager1 As DevExpress.XtraBars.Docking.DockManager
    Friend WithEvents DockPanelScenario As DevExpress.XtraBars.Docking.DockPanel
    Friend WithEvents DockPanel6_Container As DevExpress.XtraBars.Docking.ControlContainer
    Friend WithEvents DockPanel1 As DevExpress.XtraBars.Docking.DockPanel
    Friend WithEvents DockPanel1_Container As DevExpress.XtraBars.Docking.ControlContainer
    Friend WithEvents DockPanel2 As DevExpress.XtraBars.Docking.DockPanel
    Friend WithEvents DockPanel2_Container As DevExpress.XtraBars.Docking.ControlContainer
    Friend WithEvents DockPanel3 As DevExpress.XtraBars.Docking.DockPanel
    Friend WithEvents DockPanel3_Container As DevExpress.XtraBars.Docking.ControlContainer
    Friend WithEvents DockPanel4 As DevExpress.XtraBars.Docking.DockPanel
    Friend WithEvents DockPanel4_Container As DevExpress.XtraBars.Docking.ControlContainer
    Friend WithEvents DockPanel5 As DevExpress.XtraBars.Docking.DockPanel
    Friend WithEvents DockPanel5_Container As DevExpress.XtraBars.Docking.ControlContainer
    Friend WithEvents DocumentManager1 As DevExpress.XtraBars.Docking2010.DocumentManager
    Friend WithEvents TabbedView1 As DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView
    Friend WithEvents DocumentGroup1 As DevExpress.XtraBars.Docking2010.Views.Tabbed.DocumentGroup
    Friend WithEvents Document1 As DevExpress.XtraBars.Docking2010.Views.Tabbed.Document
    Friend WithEvents Document4 As DevExpress.XtraBars.Docking2010.Views.Tabbed.Document
    Friend WithEvents Document3 As DevExpress.XtraBars.Docking2010.Views.Tabbed.Document
    Friend WithEvents DockPanel6 As DevExpress.XtraBars.Docking.DockPanel
    Friend WithEvents ControlContainer1 As DevExpress.XtraBars.Docking.ControlContainer
    Friend WithEvents Document2 As DevExpress.XtraBars.Docking2010.Views.Tabbed.Document
    Friend WithEvents Document6 As DevExpress.XtraBars.Docking2010.Views.Tabbed.Document
    Friend WithEvents Document5 As DevExpress.XtraBars.Docking2010.Views.Tabbed.Document
    Public WithEvents BarAndDockingController1 As DevExpress.XtraBars.BarAndDockingController

End Class
