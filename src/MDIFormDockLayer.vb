' Hosts the application's main windows as tabbed documents and dock panels, keeps the tabs from
' being closed and keeps them in a fixed order, and reports which window is active to FORMMDI. Tab
' activation and floating-window activation both unwrap the hosted form, pass it to
' FORMMDI.ActiveContentChanged, store it in ActiveMDIChild and show or hide the graph's floating
' windows. SetTabStyles runs again after most docking, floating and tab events to reset close
' buttons and attach handlers to float forms. The scenario dock panel is handled separately: it
' cannot become a tabbed document, and LastForm records the active primary window while the panel
' is dragged so that window can be brought back afterwards.
Imports System.Windows.Forms
Imports System.Drawing
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Docking
Imports DevExpress.XtraBars.Docking2010.Views.Tabbed
Imports DevExpress.XtraBars.Docking2010.Views
Imports DevExpress.XtraBars.Docking2010
Imports DevExpress.XtraBars.Docking.Customization
Imports DevExpress.XtraBars.Docking2010.Customization
Imports DevExpress.XtraBars.Customization
Imports DevExpress.XtraBars.Customization.UserInterfaces

Partial Friend Class MDIFormDockLayer
    ''' <summary>
    ''' Backing field for ActiveMDIChild, written only by the two activation handlers, which return
    ''' before storing FORMMDIControls.
    ''' </summary>
    Private _ActiveMDIChild As System.Windows.Forms.Form
    ''' <summary>
    ''' Primary window that was active when the scenario panel was pressed or began docking;
    ''' DockPanelScenario_VisibilityChanged reads it to bring that window back.
    ''' </summary>
    Private LastForm As PrimaryWindowEnum

    Friend Property ActiveMDIChild As System.Windows.Forms.Form
        Get
            Return _ActiveMDIChild
        End Get
        Set(ByVal value As System.Windows.Forms.Form)
            _ActiveMDIChild = value
        End Set
    End Property

#Region "Event Handlers"

    ''' <summary>
    ''' Resize is handled on both the scenario panel and its control container, so the embedded
    ''' control is refitted whichever one changes size; BarManager1 is then pointed at this form's
    ''' dock manager.
    ''' </summary>
    Private Sub MDIFormDockLayer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load


        AddHandler DockPanelScenario.ControlContainer.Resize, AddressOf DockPanelScenario_Resize
        SetFonts(Me)

        Me.DockPanel6.Visibility = Docking.DockVisibility.Hidden

        FORMMDI.BarManager1.DockManager = Me.DockManager1

    End Sub


    ''' <summary>
    ''' Paints the form background: a horizontal gradient across the invalidated area, then a
    ''' 2-pixel solid strip to the right of the tabbed view.
    ''' </summary>
    Private Sub MDIFormDockLayer_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        'Paint a gradient in the background
        Dim grBrush As System.Drawing.Drawing2D.LinearGradientBrush

        Dim pt1 As New Point
        Dim pt2 As Point
        Dim pt3 As Point
        Dim rct As Rectangle

        pt1.X = 0
        pt1.Y = 0

        pt2.X = TabbedView1.Bounds.Width
        pt2.Y = 2
        pt3.X = Me.Width
        pt3.Y = 2

        ' Strip to the right of the tabbed view, e.g. form width 1000 and view width 800 give
        ' Rectangle(800, 0, 200, 2).
        rct = New Rectangle(TabbedView1.Bounds.Width, 0, Me.Width - TabbedView1.Bounds.Width, 2)
        ' The gradient runs from a darkened FORMMenus.MDIBackColor at x = 0 to
        ' FORMMDI.MDIBackColorLight at the view's right edge; past that point GDI+ tiles the
        ' gradient by default.
        grBrush = New System.Drawing.Drawing2D.LinearGradientBrush(pt1, pt2, ControlPaint.Dark(FORMMenus.MDIBackColor), FORMMDI.MDIBackColorLight)
        ' Only the clip rectangle is filled, which is why MDIFormDockLayer_Resize invalidates the
        ' whole form.
        e.Graphics.FillRectangle(grBrush, e.ClipRectangle)
        grBrush.Dispose()

        Using sBrush As New SolidBrush(FORMMDI.MDIBackColorLight)
            e.Graphics.FillRectangle(sBrush, rct)
        End Using
    End Sub
    ''' <summary>
    ''' Maps a primary window to its tab caption and returns the first docked document, then the
    ''' first floating panel, whose trimmed caption equals it exactly (case-sensitive).
    ''' </summary>
    Friend Function GetDocument(ByVal frm As PrimaryWindowEnum) As DevExpress.XtraBars.Docking2010.Views.BaseDocument
        Dim s As String = ""
        Select Case frm
            Case PrimaryWindowEnum.WORKSPACE_WINDOW
                s = "Workspace"
            Case PrimaryWindowEnum.VISUAL_REPORT_WINDOW
                s = "Visual Report"
            Case PrimaryWindowEnum.OUTPUT_WINDOW
                s = "Output"
            Case PrimaryWindowEnum.MODEL_DATA_WINDOW
                s = "Model Data"
            Case PrimaryWindowEnum.GRAPH_RESULTS_WINDOW
                s = "Graph Results"
            Case PrimaryWindowEnum.SIZING_WINDOW
                s = "Sizing"
        End Select
        'Search documents
        For Each doc As DevExpress.XtraBars.Docking2010.Views.BaseDocument In TabbedView1.Documents
            If doc.Caption.Trim = s Then
                Return doc
            End If
        Next

        'Search floating documents
        For Each doc As DevExpress.XtraBars.Docking2010.Views.BaseDocument In TabbedView1.FloatPanels
            If doc.Caption.Trim = s Then
                Return doc
            End If
        Next

        ' With no match, a new Document that belongs to no view is returned, so callers that set
        ' Properties on the result never get Nothing, but those settings change nothing on screen.
        Return New Document
    End Function

    ''' <summary>
    ''' Also called directly by Float_Activated with a built DocumentEventArgs. Graph animation is
    ''' stopped before any checks. The hosted form is looked for two or three levels under the
    ''' document control. Any exception, such as a missing child control, quietly ends the handler.
    ''' </summary>
    Private Sub DocumentManager1_DocumentActivate(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Docking2010.Views.DocumentEventArgs) Handles DocumentManager1.DocumentActivate
        Dim form As Form
        If e.Document.Control Is Nothing Then Exit Sub

        Try
            FORMGraph.AnimationMode = AnimationModeEnum.AnimationModeStop

            ' An empty inner container means no form is hosted yet; indexing Controls(0) on it
            ' would throw.
            If e.Document.Control.Controls(0).Controls.Count = 0 Then Exit Sub
            If TypeOf e.Document.Control.Controls(0).Controls(0) Is System.Windows.Forms.Form Then
                form = CType(e.Document.Control.Controls(0).Controls(0), System.Windows.Forms.Form)
            ElseIf TypeOf e.Document.Control.Controls(0).Controls(0).Controls(0) Is System.Windows.Forms.Form Then
                form = CType(e.Document.Control.Controls(0).Controls(0).Controls(0), System.Windows.Forms.Form)
            End If

            If Not form Is Nothing Then
                form.Activate()
                ' FORMMDIControls is activated but not reported, so ActiveMDIChild and FORMMDI
                ' keep the previous window.
                If form Is FORMMDIControls Then Exit Sub

                FORMMDI.ActiveContentChanged(form)

                Me.ActiveMDIChild = form

                ' The graph tabber's floating windows are shown only while it is the active
                ' document and hidden whenever another form becomes active.
                If form Is FormGraphTabber Then
                    FormGraphTabber.ShowFloatingWindows(True)
                    FORMGraphData.ValidateMe()
                Else
                    FormGraphTabber.ShowFloatingWindows(False)
                End If
                ' Tab styles are refreshed before the graph guide timer starts, so the timer runs
                ' with the close buttons and float handlers already reset.
                SetTabStyles()
                If form Is FormGraphTabber Then
                    FORMGraph.Tim_GraphGuide.Start()
                End If

            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub DockPanelScenario_ControlAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles DockPanelScenario.ControlAdded
        resizeDockPanel()
    End Sub

    Private Sub DockPanelScenario_CustomButtonClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Docking2010.ButtonEventArgs) Handles DockPanelScenario.CustomButtonClick


    End Sub

    Private Sub DockPanelScenario_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles DockPanelScenario.Resize
        resizeDockPanel()
    End Sub
    ''' <summary>
    ''' Sizes the panel's first child to x = -1 and to the panel width by the container height + 1,
    ''' then clears its Dock so docking does not overwrite those bounds. For example, width 300 and
    ''' height 500 give bounds (-1, 0, 300, 501).
    ''' </summary>
    Public Sub resizeDockPanel()
        If DockPanelScenario.ControlContainer.Controls.Count = 0 Then Exit Sub
        DockPanelScenario.ControlContainer.Controls(0).SetBounds(-1, 0, DockPanelScenario.ClientRectangle.Width, DockPanelScenario.ControlContainer.ClientRectangle.Height + 1)
        DockPanelScenario.ControlContainer.Controls(0).Dock = DockStyle.None

    End Sub
    ''' <summary>
    ''' Looks for the form only as the direct child of the document's first control. Unlike
    ''' DocumentManager1_DocumentActivate, it does not stop animation or validate graph data, but it
    ''' runs CheckChecked when the sizing panel becomes active.
    ''' </summary>
    Private Sub TabbedView1_DocumentActivated(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Docking2010.Views.DocumentEventArgs) Handles TabbedView1.DocumentActivated
        If e.Document.Control Is Nothing Then Exit Sub

        Try
            If e.Document.Control.Controls.Item(0).Controls.Count = 0 Then Exit Sub
            If TypeOf e.Document.Control.Controls.Item(0).Controls.Item(0) Is System.Windows.Forms.Form Then
                If e.Document.Control.Controls.Item(0).Controls.Item(0) Is Nothing Then Exit Sub
                Dim form As Form = CType(e.Document.Control.Controls.Item(0).Controls.Item(0), System.Windows.Forms.Form)
                form.Activate()
                If form Is FORMMDIControls Then Exit Sub

                FORMMDI.ActiveContentChanged(form)

                Me.ActiveMDIChild = form

                If form Is FormGraphTabber Then
                    FormGraphTabber.ShowFloatingWindows(True)
                Else
                    FormGraphTabber.ShowFloatingWindows(False)
                End If
                SetTabStyles()
                If form Is FormGraphTabber Then
                    FORMGraph.Tim_GraphGuide.Start()
                End If
                If form Is FORMSizingPanel Then
                    FORMSizingPanel.CheckChecked()
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Every close request is cancelled, so the user can never close a tab.
    ''' </summary>
    Private Sub TabbedView1_DocumentClosing(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Docking2010.Views.DocumentCancelEventArgs) Handles TabbedView1.DocumentClosing

        e.Cancel = True

    End Sub
    ''' <summary>
    ''' Floating is refused while RENVEVIABarEnabled reports ts_Main as disabled.
    ''' </summary>
    Private Sub TabbedView1_BeginFloating(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Docking2010.Views.DocumentCancelEventArgs) Handles TabbedView1.BeginFloating
        If RENVEVIABarEnabled(FORMMDI.ts_Main) = False Then
            e.Cancel = True
            Exit Sub
        End If

        SetTabStyles()

    End Sub

    Private Sub TabbedView1_EndFloating(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Docking2010.Views.DocumentEventArgs) Handles TabbedView1.EndFloating

        SetTabStyles()
    End Sub


#End Region
    Private Sub TabbedView1_Floating(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Docking2010.Views.DocumentEventArgs) Handles TabbedView1.Floating
        SetTabStyles()

    End Sub
#Region "Shared Methods"

    ''' <summary>
    ''' Two separate Try blocks, so a failure while walking panels does not stop the size copy and
    ''' the activation re-enable. All errors are swallowed.
    ''' </summary>
    Public Sub SetTabStyles()

        Try
            SetGraphForm(FORMGraph)

            ' Floating panels get a close button and docked panels do not; ClosingPanel cancels
            ' the close anyway and docks the panel back.
            For Each panel As DevExpress.XtraBars.Docking.DockPanel In Me.DockManager1.Panels
                If panel.FloatForm Is Nothing Then
                    panel.Options.ShowCloseButton = False
                Else
                    panel.Options.ShowCloseButton = True

                    ' Each handler is removed before it is added, so repeated calls leave exactly
                    ' one subscription per float form instead of stacking duplicates.
                    RemoveHandler panel.FloatForm.Activated, AddressOf Float_Activated
                    AddHandler panel.FloatForm.Activated, AddressOf Float_Activated

                    RemoveHandler panel.FloatForm.Deactivate, AddressOf Float_LostFocus
                    AddHandler panel.FloatForm.Deactivate, AddressOf Float_LostFocus

                End If
            Next
        Catch err As Exception

        End Try
        Try
            ' Copies the docked size into FloatSize, so floating the scenario panel opens it at
            ' its current size.
            Me.DockPanelScenario.FloatSize = Me.DockPanelScenario.Size

            ' Reverses the AllowActivate = False set in DockManager1_StartDocking, but only while
            ' the workspace toolbar button is enabled.
            If RENVEVIABarEnabled(FORMMDI.tsb_Workspace) = True Then

                FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.GRAPH_RESULTS_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
                FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.MODEL_DATA_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
                FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.OUTPUT_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
                FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.VISUAL_REPORT_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
                FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.WORKSPACE_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
                FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.SIZING_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True


            End If
        Catch err As Exception

        End Try

    End Sub

#End Region

#Region "Methods required for Windows Event Notifications"
    ''' <summary>
    ''' Floating windows bypass the tab events, so the caption text of the float form's first
    ''' control is mapped back to a primary window and fed through
    ''' DocumentManager1_DocumentActivate. sender is late-bound, and unknown captions exit without
    ''' doing anything.
    ''' </summary>
    Private Sub Float_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
        'Set Floating Form to MDIForm Activation
        Try

            Dim prim As PrimaryWindowEnum
            Dim doc As DevExpress.XtraBars.Docking2010.Views.BaseDocument
            Dim de As DevExpress.XtraBars.Docking2010.Views.DocumentEventArgs
            Select Case Trim(CStr(sender.controls(0).text))
                Case "Workspace"
                    prim = PrimaryWindowEnum.WORKSPACE_WINDOW
                Case "Visual Report"
                    prim = PrimaryWindowEnum.VISUAL_REPORT_WINDOW
                Case "Output"
                    prim = PrimaryWindowEnum.OUTPUT_WINDOW
                Case "Model Data"
                    prim = PrimaryWindowEnum.MODEL_DATA_WINDOW
                Case "Graph Results"
                    prim = PrimaryWindowEnum.GRAPH_RESULTS_WINDOW
                Case "Sizing"
                    prim = PrimaryWindowEnum.SIZING_WINDOW
                Case Else : Exit Sub
            End Select

            ' Activating a float form for the window that is already primary does nothing, which
            ' avoids activating it again.
            If FORMMDI.PrimaryWindowActive = prim Then Exit Sub
            doc = GetDocument(prim)
            de = New DevExpress.XtraBars.Docking2010.Views.DocumentEventArgs(doc)
            DocumentManager1_DocumentActivate(Me, de)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' When a float form loses focus, a Backspace keystroke (Chr(8)) is sent to whichever window
    ''' now has focus, unless NoteForm is showing.
    ''' </summary>
    Private Sub Float_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        If NoteForm.Visible Then Exit Sub
        SendKeys.Send(Chr(8))

    End Sub
#End Region

#Region "Ribbon events"

    Private Sub DockManager1_ActivePanelChanged(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Docking.ActivePanelChangedEventArgs) Handles DockManager1.ActivePanelChanged
        SetTabStyles()
    End Sub

    ''' <summary>
    ''' Closing is always cancelled. The scenario panel is docked back to the right, and any other
    ''' panel is turned back into a tabbed document before all six tabs are reordered.
    ''' </summary>
    Private Sub DockManager1_ClosingPanel(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Docking.DockPanelCancelEventArgs) Handles DockManager1.ClosingPanel
        e.Cancel = True
        If e.Panel.Name = Me.DockPanelScenario.Name Then
            e.Panel.Dock = Docking.DockingStyle.Right

        Else
            e.Panel.DockedAsTabbedDocument = True
            ' Moves are applied from index 0 upward, giving Workspace, Sizing, Model Data, Output,
            ' Graph Results, Visual Report; a later move does not disturb the positions already
            ' placed before it.
            TabbedView1.Controller.Move(GetDocument(PrimaryWindowEnum.WORKSPACE_WINDOW), 0)
            TabbedView1.Controller.Move(GetDocument(PrimaryWindowEnum.SIZING_WINDOW), 1)
            TabbedView1.Controller.Move(GetDocument(PrimaryWindowEnum.MODEL_DATA_WINDOW), 2)
            TabbedView1.Controller.Move(GetDocument(PrimaryWindowEnum.OUTPUT_WINDOW), 3)
            TabbedView1.Controller.Move(GetDocument(PrimaryWindowEnum.GRAPH_RESULTS_WINDOW), 4)
            TabbedView1.Controller.Move(GetDocument(PrimaryWindowEnum.VISUAL_REPORT_WINDOW), 5)


            ' The Output window's tab control is reset to its first page after any non-scenario
            ' panel is docked back.
            FORMOutput.TAB_GeneralOutput.SelectedIndex = 0

        End If

    End Sub

    ''' <summary>
    ''' The gradient and the strip depend on the form width and only the clip area is painted, so
    ''' the whole form is invalidated on every resize.
    ''' </summary>
    Private Sub MDIFormDockLayer_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' The scenario panel's close button follows the same rule as in SetTabStyles: shown only while
    ''' it floats.
    ''' </summary>
    Private Sub DockManager1_EndDocking(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Docking.EndDockingEventArgs) Handles DockManager1.EndDocking
        If e.Panel.Name = Me.DockPanelScenario.Name Then
            If e.Panel.Dock = Docking.DockingStyle.Float Then
                e.Panel.Options.ShowCloseButton = True
            Else
                e.Panel.Options.ShowCloseButton = False
            End If
        End If

        ' Re-enables activation of the six documents that StartDocking disabled, but only while
        ' tsb_Workspace is enabled.
        If RENVEVIABarEnabled(FORMMDI.tsb_Workspace) = True Then

            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.GRAPH_RESULTS_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.MODEL_DATA_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.OUTPUT_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.VISUAL_REPORT_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.WORKSPACE_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.SIZING_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True

        End If

    End Sub

    ''' <summary>
    ''' The "Dock as Tabbed Document" item is removed from the scenario panel's menu, matched
    ''' without regard to case; if several items matched, only the last one would be removed.
    ''' </summary>
    Private Sub DockManager1_PopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Docking.PopupMenuShowingEventArgs) Handles DockManager1.PopupMenuShowing
        If e.Control Is Me.DockPanelScenario Then
            Dim ind As Integer = -1
            For i As Integer = 0 To e.Menu.Items.Count - 1
                If e.Menu.Items.Item(i).Caption.ToUpper = "DOCK AS TABBED DOCUMENT" Then
                    ind = i
                End If
            Next
            If ind > -1 Then
                e.Menu.Items.RemoveAt(ind)
            End If
        End If
    End Sub

    Private Sub DockManager1_Sizing(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Docking.SizingEventArgs) Handles DockManager1.Sizing

    End Sub

    ''' <summary>
    ''' While the scenario panel is dragged, the six documents cannot be activated, so the drop does
    ''' not switch the active tab. Tabbed, top, bottom and fill docking are turned off, and the
    ''' other dock options are left as they are.
    ''' </summary>
    Private Sub DockManager1_StartDocking(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Docking.DockPanelCancelEventArgs) Handles DockManager1.StartDocking

        If e.Panel.Name = Me.DockPanelScenario.Name Then
            Me.LastForm = FORMMDI.PrimaryWindowActive

            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.GRAPH_RESULTS_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.MODEL_DATA_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.OUTPUT_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.VISUAL_REPORT_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.WORKSPACE_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.SIZING_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False
            e.Panel.Options.AllowDockAsTabbedDocument = False
            e.Panel.Options.AllowDockTop = False
            e.Panel.Options.AllowDockBottom = False
            e.Panel.Options.AllowDockFill = False
        End If

    End Sub


    ' ReSharper disable once InconsistentNaming
    Private Sub DockPanelScenario_VisibilityChanged(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Docking.VisibilityChangedEventArgs) Handles DockPanelScenario.VisibilityChanged

        ' If the primary window changed since LastForm was recorded, the recorded window is made
        ' active again; VISUAL_REPORT_WINDOW has no case, so it is not restored.
        If Not LastForm = FORMMDI.PrimaryWindowActive Then
            Select Case LastForm
                Case PrimaryWindowEnum.WORKSPACE_WINDOW
                    FORMMDI.SetActiveForm(FORMWorkspace)
                Case PrimaryWindowEnum.MODEL_DATA_WINDOW
                    FORMMDI.SetActiveForm(FORMInput)
                Case PrimaryWindowEnum.OUTPUT_WINDOW
                    FORMMDI.SetActiveForm(FORMOutput)
                Case PrimaryWindowEnum.GRAPH_RESULTS_WINDOW
                    FORMMDI.SetActiveForm(FormGraphTabber)
                Case PrimaryWindowEnum.SIZING_WINDOW
                    FORMMDI.SetActiveForm(FORMSizingPanel)
            End Select
        End If
    End Sub

    'ReSharper disable once InconsistentNaming
    Private Sub DockPanelScenario_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DockPanelScenario.MouseDown
        ' Records the active window before a click or drag on the scenario panel can change it.
        Me.LastForm = FORMMDI.PrimaryWindowActive
    End Sub

    Private Sub TabbedView1_EndDocking(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Docking2010.Views.DocumentEventArgs) Handles TabbedView1.EndDocking
        SetTabStyles()
    End Sub

    Private Sub DockPanel5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DockPanel5.Click

    End Sub

    Private Sub TabbedView1_PopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Docking2010.Views.PopupMenuShowingEventArgs) Handles TabbedView1.PopupMenuShowing
        ' Suppresses the tabbed view's context menu over the document group area, identified by
        ' the hit element's ToString text.
        If e.HitInfo.HitElement.ToString = "DevExpress.XtraBars.Docking2010.Views.Tabbed.DocumentGroupInfo" Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Tab styles are refreshed when a tab is about to be activated by the mouse, before the
    ''' activation events run.
    ''' </summary>
    Private Sub TabbedView1_TabMouseActivating(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.Docking2010.Views.DocumentCancelEventArgs) Handles TabbedView1.TabMouseActivating
        SetTabStyles()

    End Sub

#End Region

End Class
