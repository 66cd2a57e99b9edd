Option Strict Off
Option Explicit On

''' <summary>
''' The model checklist shown in the main window's Checklist tab: one line per checklist item of
''' the main window (FORMMDI(Index)), ticked when the item is complete. Double-clicking a line
''' opens the window that completes it.
''' </summary>
Friend Class CheckListUC
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents LBL_Check_Analysis As System.Windows.Forms.Label
    Friend WithEvents LBL_Check_Fluid As System.Windows.Forms.Label
    Friend WithEvents LBL_Check_Objects As System.Windows.Forms.Label
    Friend WithEvents LBL_Check_OptControl As System.Windows.Forms.Label
    Friend WithEvents LBL_Check_Transient As System.Windows.Forms.Label
    Friend WithEvents LBL_Check_Sizing As System.Windows.Forms.Label
    Friend WithEvents LBL_Check_GSC As System.Windows.Forms.Label

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.LBL_Check_Analysis = NewCheckLabel("LBL_Check_Analysis", "Analysis Setup")
        Me.LBL_Check_Fluid = NewCheckLabel("LBL_Check_Fluid", "Fluid Properties")
        Me.LBL_Check_Objects = NewCheckLabel("LBL_Check_Objects", "Pipes and Junctions Defined")
        Me.LBL_Check_OptControl = NewCheckLabel("LBL_Check_OptControl", "Sizing Control")
        Me.LBL_Check_Transient = NewCheckLabel("LBL_Check_Transient", "Transient Control")
        Me.LBL_Check_Sizing = NewCheckLabel("LBL_Check_Sizing", "Solution Control")
        Me.LBL_Check_GSC = NewCheckLabel("LBL_Check_GSC", "Goal Seek and Control")
        Me.SuspendLayout()
        ' Docked to the top in reverse, so the first item is on top.
        Me.Controls.Add(Me.LBL_Check_GSC)
        Me.Controls.Add(Me.LBL_Check_Sizing)
        Me.Controls.Add(Me.LBL_Check_Transient)
        Me.Controls.Add(Me.LBL_Check_OptControl)
        Me.Controls.Add(Me.LBL_Check_Objects)
        Me.Controls.Add(Me.LBL_Check_Fluid)
        Me.Controls.Add(Me.LBL_Check_Analysis)
        Me.Name = "CheckListUC"
        Me.Padding = New System.Windows.Forms.Padding(4)
        Me.Size = New System.Drawing.Size(220, 180)
        Me.ResumeLayout(False)
    End Sub

    Private Shared Function NewCheckLabel(ByVal LabelName As String, ByVal Caption As String) As System.Windows.Forms.Label
        Dim lbl As New System.Windows.Forms.Label
        lbl.Name = LabelName
        lbl.Text = Caption
        lbl.Dock = System.Windows.Forms.DockStyle.Top
        lbl.Height = 22
        lbl.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        lbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        lbl.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        lbl.Cursor = System.Windows.Forms.Cursors.Hand
        Return lbl
    End Function

    ''' <summary>
    ''' Reads the checklist flags from the main window and shows each item ticked or not. Items
    ''' that do not apply to the model (no transients, no sizing, no goal seek) are hidden.
    ''' </summary>
    Friend Sub SetupUCBeforeLoad()
        If EXE_Mode Then On Error Resume Next

        ShowItem(LBL_Check_Analysis, 0, True)
        ShowItem(LBL_Check_Fluid, 2, True)
        ShowItem(LBL_Check_Objects, 3, True)
        ShowItem(LBL_Check_OptControl, 4, IsAutomatedSizingUsedAny())
        ShowItem(LBL_Check_Transient, 5, XTSEnabled And FORMMDI.AnalysisType <> analysisTypeEnum.analysisTypeSteady)
        ShowItem(LBL_Check_Sizing, 6, Not IsAutomatedSizingUsedAny())
        ShowItem(LBL_Check_GSC, 7, GSCEnabled And FORMMDI.gscAccess = gscAccessEnum.gscAccessUse)
    End Sub

    Private Sub ShowItem(ByVal lbl As System.Windows.Forms.Label, ByVal Index As Integer, ByVal Applies As Boolean)
        lbl.Visible = Applies
        If FORMMDI(Index) Then
            lbl.Image = My.Resources.checktick
        Else
            lbl.Image = My.Resources.checkexclamation
        End If
    End Sub

    Private Sub CheckListUC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetupUCBeforeLoad()
    End Sub

    Private Sub LBL_Check_Analysis_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBL_Check_Analysis.DoubleClick
        FORMMDI.MNU_Analysis_AnalysisSetup()
        SetupUCBeforeLoad()
    End Sub

    Private Sub LBL_Check_Fluid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBL_Check_Fluid.DoubleClick
        FORMMDI.MNU_AnalysisFluid()
        SetupUCBeforeLoad()
    End Sub

    Private Sub LBL_Check_Objects_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBL_Check_Objects.DoubleClick
        ' The docked checklist (FormChecklist) stays; only a pop-up checklist is closed.
        FORMMDI.MNU_ViewUndefined(If(Me.ParentForm Is FormChecklist, FORMMDI, Me.ParentForm))
        SetupUCBeforeLoad()
    End Sub

    ''' <summary>
    ''' Opens the sizing panel. The sizing panel's Show Panel button calls this directly.
    ''' </summary>
    Friend Sub LBL_Check_OptControl_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBL_Check_OptControl.DoubleClick
        FORMMDI.MNU_OptimizationOpenSizingPanel()
        SetupUCBeforeLoad()
    End Sub

    Private Sub LBL_Check_Transient_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBL_Check_Transient.DoubleClick
        FORMMDI.MNU_AnalysisTransientControl()
        SetupUCBeforeLoad()
    End Sub

    Private Sub LBL_Check_Sizing_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBL_Check_Sizing.DoubleClick
        FORMMDI.MNU_AnalysisSolution()
        SetupUCBeforeLoad()
    End Sub

    Private Sub LBL_Check_GSC_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBL_Check_GSC.DoubleClick
        FORMMDI.MNU_AnalysisGSC()
        SetupUCBeforeLoad()
    End Sub

End Class
