Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports DevExpress.XtraBars

''' <summary>
''' The Model Data window: the model's general data, pipes and junctions listed in grids and
''' lists. INPUTMOD fills the controls; the form creates them, keeps the jump indexes the spec
''' windows hand back, and opens an object's spec window from a double-clicked row.
''' </summary>
Partial Friend Class InputForm
    Inherits System.Windows.Forms.Form

#Region "Properties"

    Private _PrintFormat As PrintFormatProps

    ''' <summary>Junction to show next, set by the spec windows when they close with a jump.</summary>
    Friend JumpToJctIndex As Integer
    ''' <summary>Pipe to show next, set by the spec windows when they close with a jump.</summary>
    Friend JumpToPipeIndex As Integer
    ''' <summary>The grid or list that last had the focus; Copy works on it.</summary>
    Friend ActiveControlLast As Control

    ''' <summary>
    ''' One input grid per junction type, indexed by the type (0 to 29). A type not valid for the
    ''' application keeps Nothing in its slot.
    ''' </summary>
    Friend GRDLST_JunctionInput As New List(Of RENVEVIAGrid)

    Friend Property PrintFormat() As PrintFormatProps
        Get
            Return _PrintFormat
        End Get
        Set(ByVal value As PrintFormatProps)
            _PrintFormat = value
        End Set
    End Property

#End Region

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Junction grids, one per junction type valid for the application. They are made here, not
        ' in Load, because the model data fill can run before the window is first shown.
        GRDLST_JunctionInput.Clear()
        For eJctIndex As Int32 = 0 To NumberofJunctionTypes
            If eJctIndex > 0 AndAlso IsJctTypeValidForApp(eJctIndex) Then
                Dim newGrid As New RENVEVIAGrid
                newGrid.Name = "GRD_JctInput" & ToSTR(eJctIndex)
                newGrid.Tag = ToSTR(eJctIndex)
                newGrid.FixedCols = 1
                newGrid.FixedRows = 1
                newGrid.Visible = False
                AddHandler newGrid.DoubleClick, AddressOf JunctionInputGrid_DoubleClick
                AddHandler newGrid.Enter, AddressOf InputControl_Enter
                GRDLST_JunctionInput.Add(newGrid)
            Else
                GRDLST_JunctionInput.Add(Nothing)
            End If
        Next eJctIndex
        _PrintFormat = New PrintFormatProps(Me)
    End Sub

#Region "Form Events"

    Friend Sub Form_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim bmpForm As System.Drawing.Bitmap

        ' The window icon is taken from the toolbar button image so both show the same picture.
        bmpForm = New System.Drawing.Bitmap(FORMMenus.tb_Window_ModelData.Image)
        Me.Icon = System.Drawing.Icon.FromHandle(bmpForm.GetHicon)

        tb_ZoomGlobalTrack.EditValue = 100

        AddToolBar(StandaloneBarDockControl1, FORMMenus.tsb_Input)

        SetFonts(Me)

        Call AFTPanelXpand.SetupPanels(pnlTabs)
        AFTPanelXpand.ExpandAllPanels(pnlTabs, False)
        pnlTabs.Dock = DockStyle.Fill
        pnlTabs.BringToFront()

        Me.Tag = PrimaryWindowEnum.MODEL_DATA_WINDOW

        SetupPrintFormatting()

        ' The window is inset 8 pixels on the left, top and right within the MDI client area, and
        ' is 80 pixels shorter than that area, as the output window is.
        SetBounds(8, 8, FORMMDI.ClientRectangle.Width - 16, FORMMDI.ClientRectangle.Height - 80)

    End Sub

    Sub RefreshForm()

        ' The data are filled again once the model has changed, as the output print does.
        If WorkspaceChangeFlag Then
            FormInputFillData()
            ArrangeFormInput()
        End If

        ' The panels are put back in docking order (P1 first) when all three are expanded.
        If pnlTabs.Controls(0) Is Me.P3 And pnlTabs.Controls(1) Is Me.s2 And pnlTabs.Controls(2) Is Me.P2 _
            And pnlTabs.Controls(3) Is Me.s1 And pnlTabs.Controls(4) Is Me.P1 Then
            'Nothing for now
        Else
            If Me.P1.IsExpanded And Me.P2.IsExpanded And Me.P3.IsExpanded Then
                Me.P1.BringToFront()
                Me.s1.BringToFront()
                Me.P2.BringToFront()
                Me.s2.BringToFront()
                Me.P3.BringToFront()
            End If
        End If

        SetupPrintFormatting()
    End Sub

    Public Sub SetupPrintFormatting()
        ' The general, pipe and junction model data tabs are passed in that order.
        PrintFormat.Setup(TAB_MDGeneral, TAB_MDPipes, TAB_MDJunctions, Nothing, True)
    End Sub

    Private Sub Form_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        Try
            Call AFTPanelXpand.ExpandAllPanels(pnlTabs, False)
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Tabs"

    Private Sub TAB_MDGeneral_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TAB_MDGeneral.Click
        Call SetGeneralToTab(2)
    End Sub

    Private Sub TAB_MDPipes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TAB_MDPipes.Click
        Call SetPipeGridToTab(2)
    End Sub

    Private Sub TAB_MDJunctions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TAB_MDJunctions.Click
        Call SetJctGridToTab(2)
    End Sub

#End Region

#Region "Grids and lists"

    Private Sub InputControl_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles GRD_PipeInput.Enter, GRD_PipeLossInput.Enter, GRD_PipeElevation.Enter,
        LST_GeneralInput.Enter, LST_GeneralNotes.Enter, LST_GeneralGSC.Enter, LST_BillOfMaterials.Enter, LST_PipeDetail.Enter,
        LST_PipeDesignAlerts.Enter, LST_JunctionTransientInput.Enter, LST_JctRawData.Enter, LST_JctDesignAlerts.Enter
        ActiveControlLast = CType(sender, Control)
    End Sub

    ''' <summary>
    ''' A double-clicked pipe row opens that pipe's spec window, as a double click on the workspace
    ''' does. Row data holds the pipe index; the rows of ancestor scenarios hold 0.
    ''' </summary>
    Private Sub PipeGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GRD_PipeInput.DoubleClick, GRD_PipeLossInput.DoubleClick
        Dim grd As RENVEVIAGrid = CType(sender, RENVEVIAGrid)
        Dim PipeIndex As Integer

        If grd.Row < grd.FixedRows Then Exit Sub
        If grd.get_RowData(grd.Row) Is Nothing Then Exit Sub
        PipeIndex = CInt(grd.get_RowData(grd.Row))
        If PipeIndex <= 0 Or PipeIndex > MaxPipeIndex Then Exit Sub

        FORMWorkspace.WorkspaceJctIndex = 0
        FORMWorkspace.WorkspacePipeIndex = PipeIndex
        OpenObjectSpecWindow()
    End Sub

    ''' <summary>
    ''' A double-clicked junction row opens that junction's spec window. Row data holds the
    ''' junction index; the rows of ancestor scenarios hold 0.
    ''' </summary>
    Private Sub JunctionInputGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim grd As RENVEVIAGrid = CType(sender, RENVEVIAGrid)
        Dim JctIndex As Integer

        If grd.Row < grd.FixedRows Then Exit Sub
        If grd.get_RowData(grd.Row) Is Nothing Then Exit Sub
        JctIndex = CInt(grd.get_RowData(grd.Row))
        If JctIndex <= 0 Or JctIndex > MaxJctIndex Then Exit Sub

        FORMWorkspace.WorkspacePipeIndex = 0
        FORMWorkspace.WorkspaceJctIndex = JctIndex
        OpenObjectSpecWindow()
    End Sub

    Private Sub OpenObjectSpecWindow()
        JumpToJctIndex = 0
        JumpToPipeIndex = 0
        If Not ViewerVersion Then
            OpenSpecWindow(-1, -1, specwinUsageEnum.specwinUsageNormal)
        Else
            OpenSpecWindow(-1, -1, specwinUsageEnum.specwinUsageDataReview)
        End If
        RefreshForm()
    End Sub

#End Region

#Region "Status bar"

    Private Sub tb_ZoomGlobalTrack_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tb_ZoomGlobalTrack.EditValueChanged
        ' The zoom value is a percent of the 8.25 pt base font.
        If tb_ZoomGlobalTrack.EditValue Is Nothing Then Exit Sub
        OutputForm.SetFontsize(Me, ((tb_ZoomGlobalTrack.EditValue / 100) * 8.25), 3)
    End Sub

    Private Sub BTN_AlertText_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BTN_AlertText.ItemClick
        FORMMDI.BTN_AlertText_Click(sender, e)
    End Sub

#End Region

End Class
