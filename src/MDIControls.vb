Option Strict Off
Option Explicit On

''' <summary>
''' The side panel of the main window: scenario tree, object properties, checklist, workspace
''' overview, graph list and the pages the main window shows while a tool is in use. The main
''' window fills the pages and picks the one shown.
''' </summary>
Partial Friend Class MDIControls
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The checklist tab; its image shows whether the model is ready to run.
    ''' </summary>
    Friend ReadOnly Property rbCheckList As DevExpress.XtraTab.XtraTabPage
        Get
            Return tbChecklist
        End Get
    End Property

    Private Sub MDIControls_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetFonts(Me)
    End Sub

    ''' <summary>
    ''' The View toolbar's Show Map button: brings up the workspace overview map.
    ''' </summary>
    Friend Sub tb_View_ShowMap_Click()
        tbOverview.PageVisible = True
        tabTop.SelectedTabPage = tbOverview
    End Sub

End Class
