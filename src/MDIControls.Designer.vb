<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MDIControls
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tabTop = New DevExpress.XtraTab.XtraTabControl()
        Me.tbScenario = New DevExpress.XtraTab.XtraTabPage()
        Me.tbProperties = New DevExpress.XtraTab.XtraTabPage()
        Me.tbChecklist = New DevExpress.XtraTab.XtraTabPage()
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.tbOverview = New DevExpress.XtraTab.XtraTabPage()
        Me.tbGraphList = New DevExpress.XtraTab.XtraTabPage()
        Me.MdiControlsGraph1 = New CodeBase.MDIControlsGraph()
        Me.tbPipeAnimation = New DevExpress.XtraTab.XtraTabPage()
        Me.tbTransientObject = New DevExpress.XtraTab.XtraTabPage()
        Me.tbRenumber = New DevExpress.XtraTab.XtraTabPage()
        CType(Me.tabTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabTop
        '
        Me.tabTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabTop.Name = "tabTop"
        Me.tabTop.SelectedTabPage = Me.tbScenario
        Me.tabTop.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.tbScenario, Me.tbProperties, Me.tbChecklist, Me.tbOverview, Me.tbGraphList, Me.tbPipeAnimation, Me.tbTransientObject, Me.tbRenumber})
        '
        'tbScenario
        '
        Me.tbScenario.Name = "tbScenario"
        Me.tbScenario.Text = "Scenarios"
        '
        'tbProperties
        '
        Me.tbProperties.Name = "tbProperties"
        Me.tbProperties.Text = "Properties"
        '
        'GroupControl1
        '
        Me.GroupControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Text = "Checklist"
        '
        'tbChecklist
        '
        Me.tbChecklist.Controls.Add(Me.GroupControl1)
        Me.tbChecklist.Name = "tbChecklist"
        Me.tbChecklist.Text = "Checklist"
        '
        'tbOverview
        '
        Me.tbOverview.Name = "tbOverview"
        Me.tbOverview.Text = "Overview"
        '
        'MdiControlsGraph1
        '
        Me.MdiControlsGraph1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MdiControlsGraph1.Name = "MdiControlsGraph1"
        '
        'tbGraphList
        '
        Me.tbGraphList.Controls.Add(Me.MdiControlsGraph1)
        Me.tbGraphList.Name = "tbGraphList"
        Me.tbGraphList.PageVisible = False
        Me.tbGraphList.Text = "Graphs"
        '
        'tbPipeAnimation
        '
        Me.tbPipeAnimation.Name = "tbPipeAnimation"
        Me.tbPipeAnimation.PageVisible = False
        Me.tbPipeAnimation.Text = "Animation"
        '
        'tbTransientObject
        '
        Me.tbTransientObject.Name = "tbTransientObject"
        Me.tbTransientObject.PageVisible = False
        Me.tbTransientObject.Text = "Transient"
        '
        'tbRenumber
        '
        Me.tbRenumber.Name = "tbRenumber"
        Me.tbRenumber.PageVisible = False
        Me.tbRenumber.Text = "Renumber"
        '
        'MDIControls
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(280, 600)
        Me.Controls.Add(Me.tabTop)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "MDIControls"
        Me.ShowInTaskbar = False
        Me.Text = "Controls"
        CType(Me.tabTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabTop.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tabTop As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents tbScenario As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents tbProperties As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents tbChecklist As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents tbOverview As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents tbGraphList As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents MdiControlsGraph1 As CodeBase.MDIControlsGraph
    Friend WithEvents tbPipeAnimation As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents tbTransientObject As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents tbRenumber As DevExpress.XtraTab.XtraTabPage

End Class
