' Hosts graph views as tabs of a tabbed document view, where each tab's control is a GraphTilerUC
' holding one main GraphForm and possibly more tiled ones. AddNewGraph builds a tab around a
' GraphForm taken from the GraphsAll pool by GetGraph, and DocumentClosing hands the main form
' back to the pool. Tab activation runs through SetGraphForm and activeGraphChanged, which reload
' the shared data and formatting forms and select the matching node in the graph list tree.
' SetTabStyles then rebuilds GraphTabInfos from every docked and floating tab. The header buttons
' and PopupMenuShowing share MenuButtonClicked and CurrentDoc to decide which context menu is
' built and which tab its layout actions target.
Imports System.Windows.Forms
Imports System.Drawing
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraBars.Docking2010.Views
Imports DevExpress.XtraBars.Docking2010.Views.Tabbed

Partial Class GraphTabber
    Inherits Form

    ''' <summary>
    ''' Pool of GraphForm instances mapped to a Boolean: True while a tab uses the form, False once
    ''' DocumentClosing releases it so GetGraph may hand it out again.
    ''' </summary>
    Dim GraphsAll As New Hashtable
    ''' <summary>
    ''' Created lazily on the first GetGraph call; nothing here adds it to GraphsAll or returns it.
    ''' </summary>
    Dim FirstGraph As GraphForm

    ''' <summary>
    ''' Suffix for new form names. It starts at 1, so the first tab's form is "Graph1".
    ''' </summary>
    Dim ct As Integer = 1

    ''' <summary>
    ''' Hands out the first pooled form marked False, in the Hashtable's own unordered enumeration
    ''' order, after marking it True and clearing its graphset properties, format and content. When
    ''' no entry is free, it creates a new form and registers it as in use.
    ''' </summary>
    Friend Function GetGraph() As GraphForm
        If FirstGraph Is Nothing Then FirstGraph = New GraphForm
        For Each gForm As GraphForm In GraphsAll.Keys
            If GraphsAll(gForm) = False Then
                ' The function returns right after this write, so the Keys enumerator is never
                ' advanced after the table changes.
                GraphsAll(gForm) = True
                If gForm.IsDisposed Then gForm = New GraphForm
                gForm.GraphGraphset.SetProperties("")
                gForm.GraphGraphset.Format = New CGraphSetFormat
                gForm.clear(False)
                Return gForm
            End If
        Next
        ' No free form was found, so the pool grows by one entry that is already marked in use.
        Dim gForm2 = New GraphForm
        GraphsAll.Add(gForm2, True)
        Return gForm2
    End Function

    ''' <summary>
    ''' Unless the graph results window is already the primary window, a key press tells FORMMDI
    ''' that this form's content became active. Any exception is swallowed.
    ''' </summary>
    Private Sub GraphTabber_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            If FORMMDI.PrimaryWindowActive = PrimaryWindowEnum.GRAPH_RESULTS_WINDOW Then

            Else
                FORMMDI.ActiveContentChanged(Me)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Adds three custom header buttons. Their Caption strings are exactly what
    ''' TabbedView1_CustomHeaderButtonClick compares against, so a caption must be changed in both
    ''' places.
    ''' </summary>
    Private Sub GraphTabber_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        CommonControls.SetFonts(Me)

        Dim btn = New DevExpress.XtraTab.Buttons.CustomHeaderButton
        btn.Caption = "<New Graph>"
        btn.Kind = DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph
        btn.ToolTip = "New Tab"
        btn.Image = My.Resources.aft16_plusgreen
        TabbedView1.DocumentGroupProperties.CustomHeaderButtons.Add(btn)

        Dim btn2 = New DevExpress.XtraTab.Buttons.CustomHeaderButton
        btn2.Caption = "<Tab Actions>"
        btn2.Kind = DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph
        btn2.ToolTip = "Tab Actions"
        btn2.Image = My.Resources.aft16_lightning
        TabbedView1.DocumentGroupProperties.CustomHeaderButtons.Add(btn2)

        Dim btnSel = New DevExpress.XtraTab.Buttons.CustomHeaderButton
        btnSel.Caption = "Graph Tab Selection"
        btnSel.Kind = DevExpress.XtraEditors.Controls.ButtonPredefines.Combo
        btnSel.ToolTip = "Graph Tab Selection"
        TabbedView1.DocumentGroupProperties.CustomHeaderButtons.Add(btnSel)

        ' At ComplexityLevel 100 or above, the tab header strip of the document group is not
        ' shown.
        If ComplexityLevel >= 100 Then
            TabbedView1.DocumentGroupProperties.ShowTabHeader = False
        End If
    End Sub

    ''' <summary>
    ''' One entry of GraphTabInfos. Level 0 marks a group tab and Level 1 a graph. ParentKey names
    ''' the graph the entry belongs to. StackedfromFolder is set when the tiler holds graphs that
    ''' are not fill-docked.
    ''' </summary>
    Friend Structure GraphTabInfo
        Public Level As Integer
        Public TextKey As String
        Public Active As Boolean
        Public Changed As Boolean
        Public Tab As BaseDocument
        Public Graph As GraphForm
        Public ParentKey As String
        Public StackedfromFolder As Boolean
    End Structure

    ''' <summary>
    ''' Keyed by TextKey and rebuilt from scratch by SetTabStyles. Because adds are guarded by
    ''' Contains, the first entry added for a name wins.
    ''' </summary>
    Friend Property GraphTabInfos As New Hashtable

    ''' <summary>
    ''' Set to "ACTION" or "SELECTION" by a header button just before it opens the context menu.
    ''' PopupMenuShowing reads it and resets it to "".
    ''' </summary>
    Dim MenuButtonClicked As String = ""

    ''' <summary>
    ''' True only while ClearGraphs closes tabs with a suppressed prompt, so DocumentClosing skips
    ''' the discard warning.
    ''' </summary>
    Dim IgnoreClosePrompt As Boolean

    ''' <summary>
    ''' The document the last context menu was built for. ResetLayout, SaveLayout and LoadLayout act
    ''' on it.
    ''' </summary>
    Dim CurrentDoc As BaseDocument

    ''' <summary>
    ''' Builds a new tab: pooled form, then a new GraphTilerUC wired to activeGraphChanged, then the
    ''' group, then the document. BeginUpdate/EndUpdate makes the view lay out once for all of these
    ''' steps.
    ''' </summary>
    Friend Function AddNewGraph(ByVal gGroup As CGraphGroup, ByVal gGraph As CGraphSet, ByVal ActivateDoc As Boolean) As BaseDocument
        TabbedView1.BeginUpdate()
        Dim gForm = GetGraph()

        ' Example: with ct at 3 the form is named "Graph3" and ct becomes 4, so names stay
        ' distinct across reused pooled forms.
        gForm.Name = "Graph" & ct : gForm.Text = ""
        ct = ct + 1

        Dim td = New GraphTilerUC
        AddHandler td.ActiveGraphChanged, AddressOf activeGraphChanged
        td.LoadGraph(gForm, False)
        gForm.clear(False)

        td.GraphGroup = gGroup

        ' Points the application's current graph at the new tiler's active graph before the
        ' document exists in the view.
        SetGraphForm(td.ActiveGraph)

        Dim doc = TabbedView1.AddDocument(td)

        doc.Image = My.Resources.aft16_sqlightgrayedit
        doc.Caption = ""
        ' The Tag text later becomes the tooltip (SetDocProperties) and the caption in the tab
        ' selection menu, and it is tested for a "Graph Folder" prefix in PopupMenuShowing.
        doc.Tag = "New Graph (empty)"
        doc.FloatSize = New System.Drawing.Size(800, 600)

        gForm.Show()
        ' These back-references let CloseThis, CloseAllButThis, Vert, Horz and Float find the tab
        ' from FORMGraph alone.
        gForm.docTabMain = doc
        gForm.docGraphTiler = td
        TabbedView1.EndUpdate()

        ' Activation happens after EndUpdate, and it raises DocumentActivated, which refreshes the
        ' side forms for this tab.
        If ActivateDoc Then
            TabbedView1.Controller.Activate(doc)
        End If

        td.barAnimate.Visible = False

        Return doc
    End Function

    ''' <summary>
    ''' Runs when a tiler reports a new active graph and at the end of DocumentActivated. Order: set
    ''' the current graph, reload the data form's parameters, reinitialise formatting, decide the
    ''' stacked state, resize both forms, select the matching graph list node, then rebuild the tab
    ''' infos.
    ''' </summary>
    Friend Sub activeGraphChanged(ByVal gf As GraphForm)
        SetGraphForm(gf)

        If FORMGraphData Is Nothing Then
        Else
            Dim GraphParams As String
            GraphParams = FORMGraph.GraphGraphset.GetProperties
            ' A properties string that starts with "-1" is loaded as empty parameters.
            If GraphParams.StartsWith("-1") Then GraphParams = ""
            FORMGraphData.GraphParamsLoad(GraphParams)
        End If

        If FORMGraphFormatting Is Nothing Then
        Else
            FORMGraphFormatting.reInit()
        End If
        ' Stacked indicators are cleared first and set again below only when the graph is stacked.
        FORMGraphData.lbl_Stacked.Visible = False
        FORMGraphFormatting.lblStacked.Tag = False
        Dim lstGraphs = gf.GetGraphs
        ' A graph counts as stacked when GetGraphs returns more than one form and the second one
        ' (index 1) has a non-empty graphset name. In that case the data form is disabled;
        ' otherwise it is enabled.
        If lstGraphs.Count > 1 Then
            If lstGraphs(1).GraphGraphset.Name <> "" Then 'stacked
                If FORMGraphData Is Nothing Then
                Else
                    FORMGraphData.Enabled = False
                    FORMGraphData.lbl_Stacked.Visible = True
                    FORMGraphFormatting.lblStacked.Tag = True
                End If
            Else
                If FORMGraphData Is Nothing Then
                Else
                    FORMGraphData.Enabled = True
                End If
            End If
        Else
            If FORMGraphData Is Nothing Then
            Else
                FORMGraphData.Enabled = True
            End If
        End If
        FORMGraphData.ResizeMe()
        FORMGraphFormatting.ResizeMe()
        Dim tn As TreeNode = Nothing
        If FORMMDI.GraphList Is Nothing Then
        Else
            ' The group name takes precedence over the graphset name. When both are empty, the
            ' tree selection is left unchanged.
            If gf.docGraphTiler.GraphGroup IsNot Nothing Then
                tn = CommonControls.FindTreeNodeByText(FORMMDI.GraphList.lst_Current, gf.docGraphTiler.GraphGroup.Name)
                FORMMDI.GraphList.lst_Current.SelectedNode = tn
            ElseIf gf.GraphGraphset.Name <> "" Then
                tn = CommonControls.FindTreeNodeByText(FORMMDI.GraphList.lst_Current, gf.GraphGraphset.Name)
                FORMMDI.GraphList.lst_Current.SelectedNode = tn
            End If
        End If
        SetTabStyles()

    End Sub

    ''' <summary>
    ''' Stops the view from disposing the GraphTilerUC when a document releases it, so the graph
    ''' forms hosted inside stay usable by the pool.
    ''' </summary>
    Private Sub TabbedView1_ControlReleasing(sender As Object, e As DevExpress.XtraBars.Docking2010.Views.ControlReleasingEventArgs) Handles TabbedView1.ControlReleasing
        e.DisposeControl = False
    End Sub

    Private Sub TabbedView1_CustomHeaderButtonClick(sender As Object, e As DevExpress.XtraBars.Docking2010.Views.CustomHeaderButtonEventArgs) Handles TabbedView1.CustomHeaderButtonClick

        ' Compares against the captions given to the buttons in GraphTabber_Load.
        If e.Button.Caption = "<New Graph>" Then
            ' Activates the document the button was clicked on before the new tab is created and
            ' activated.
            TabbedView1.Controller.Activate(e.Document)

            Dim gg = AddNewGraph(Nothing, Nothing, True)

        ElseIf e.Button.Caption = "<Tab Actions>" Then
            MenuButtonClicked = "ACTION"
            ' ShowContextMenu raises PopupMenuShowing, which reads the flag set just above. The
            ' cursor position is converted to this form's client coordinates.
            TabbedView1.Controller.ShowContextMenu(Me.PointToClient(Cursor.Position))
        ElseIf e.Button.Caption = "Graph Tab Selection" Then
            MenuButtonClicked = "SELECTION"
            TabbedView1.Controller.ShowContextMenu(Me.PointToClient(Cursor.Position))
        End If

    End Sub

    ''' <summary>
    ''' Updates the current graph as soon as a tab is clicked, before activation completes. The cast
    ''' throws if a document's control is not a GraphTilerUC.
    ''' </summary>
    Private Sub TabbedView1_TabMouseActivating(sender As Object, e As DevExpress.XtraBars.Docking2010.Views.DocumentCancelEventArgs) Handles TabbedView1.TabMouseActivating
        Dim gTilerUC = CType(e.Document.Control, GraphTilerUC)
        SetGraphForm(gTilerUC.ActiveGraph)

    End Sub

    Private Sub TabbedView1_DocumentDeactivated(sender As Object, e As DevExpress.XtraBars.Docking2010.Views.DocumentEventArgs) Handles TabbedView1.DocumentDeactivated

    End Sub

    Private Sub TabbedView1_Layout(sender As Object, e As EventArgs) Handles TabbedView1.Layout

    End Sub

    ''' <summary>
    ''' Full refresh for the newly active tab. Steps: current graph, data parameters, formatting,
    ''' activeGraphChanged, tab infos, then only this tab's floating panels shown, graphs loaded,
    ''' and the graph guide timer started.
    ''' </summary>
    Private Sub TabbedView1_DocumentActivated(sender As Object, e As DevExpress.XtraBars.Docking2010.Views.DocumentEventArgs) Handles TabbedView1.DocumentActivated

        Dim gTilerUC = CType(e.Document.Control, GraphTilerUC)
        SetGraphForm(gTilerUC.ActiveGraph)

        ' The property is assigned to itself, so the line only has an effect through whatever the
        ' GraphExists setter does.
        FORMGraph.GraphExists = FORMGraph.GraphExists

        If FORMGraphData Is Nothing Then
        Else
            Try
                Dim GraphParams As String
                GraphParams = FORMGraph.GraphGraphset.GetProperties
                If GraphParams.StartsWith("-1") Then GraphParams = ""
                FORMGraphData.GraphParamsLoad(GraphParams)
            Catch ex As Exception

            End Try

        End If

        If FORMGraphFormatting Is Nothing Then
        Else
            FORMGraphFormatting.reInit()
        End If

        activeGraphChanged(gTilerUC.ActiveGraph)

        SetTabStyles()

        ShowFloatingWindows(True)

        gTilerUC.LoadGraphs()

        FORMGraph.Tim_GraphGuide.Start()
    End Sub

    ''' <summary>
    ''' Clears GraphTabInfos and refills it from docked tabs first, then floating ones, so a docked
    ''' entry wins on duplicate names. The listed controls are then invalidated so they repaint. An
    ''' exception stops the pass silently and can leave the table partly filled.
    ''' </summary>
    Public Sub SetTabStyles()
        GraphTabInfos.Clear()

        Try
            For Each doc As Document In TabbedView1.Documents
                ' Every docked tab width is set to 50 before any entry is built.
                doc.Properties.TabWidth = 50
            Next

            For Each doc As Document In TabbedView1.Documents
                SetDocProperties(doc)
                AddToTabInfos(doc)
            Next
            For Each doc As Document In TabbedView1.FloatDocuments
                SetDocProperties(doc)
                AddToTabInfos(doc)
            Next

            FORMMDI.GraphList.lst_Current.Invalidate()

            FORMGraph.pnlMultiGraph.Invalidate()
            If FORMGraphData.tab_Specs.SelectedTabPage Is Nothing Then
            Else
                FORMGraphData.tab_Specs.SelectedTabPage.Invalidate()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Adds entries for one tab. A tiler with tiled graphs gives a Level 0 group entry, one entry
    ''' per named tiled graph, and one for the main graph. A tiler without tiled graphs gives a
    ''' single Level 1 entry, and only when the main graph has a name.
    ''' </summary>
    Public Sub AddToTabInfos(doc As Document)

        Dim tilerUC = CType(doc.Control, GraphTilerUC)

        Dim gInfo As New GraphTabInfo

        If tilerUC.Graphs.Count > 0 Then

            gInfo.Level = 0
            ' This branch reads GraphGroup.Name, so a tiler with graphs is expected to have a
            ' group set.
            gInfo.TextKey = tilerUC.GraphGroup.Name
            If doc.IsActive Then gInfo.Active = True Else gInfo.Active = False
            gInfo.Changed = False
            If GraphTabInfos.Contains(gInfo.TextKey) = False Then GraphTabInfos.Add(gInfo.TextKey, gInfo)

            Dim gInfoMain = New GraphTabInfo

            Dim fGraph = tilerUC.GraphTilerMainUC1.Graph

            ' The main graph entry is active only when it is the tiler's active graph and the tab
            ' itself is active.
            If tilerUC.ActiveGraph Is fGraph And gInfo.Active = True Then gInfoMain.Active = True
            gInfoMain.TextKey = fGraph.GraphGraphset.Name
            gInfoMain.ParentKey = fGraph.GraphGraphset.Name

            gInfoMain.Level = 1


            Dim gfList = fGraph.GetGraphs

            For Each gf As GraphForm In gfList
                ' Changed is the OR of ChangedFormat over every form GetGraphs returns for the
                ' main graph.
                If gf.GraphGraphset.ChangedFormat Then gInfoMain.Changed = True
            Next
            gInfoMain.Tab = doc
            gInfoMain.Graph = fGraph

            For Each gFormx As GraphForm In tilerUC.Graphs.Values
                Dim gInfoA = New GraphTabInfo
                If tilerUC.ActiveGraph Is gFormx And gInfo.Active = True Then gInfoA.Active = True
                gInfoA.Changed = gFormx.GraphGraphset.ChangedFormat
                gInfoA.TextKey = gFormx.GraphGraphset.Name

                ' A fill-docked graph is its own parent, and its Changed flag ORs ChangedFormat
                ' across its own GetGraphs list.
                If gFormx.Dock = System.Windows.Forms.DockStyle.Fill Then
                    gInfoA.ParentKey = gFormx.GraphGraphset.Name
                    gInfoA.StackedfromFolder = False
                    Dim gfList2 = gFormx.GetGraphs
                    For Each gf2 As GraphForm In gfList2
                        If gf2.GraphGraphset.ChangedFormat Then gInfoA.Changed = True
                    Next
                Else
                    gInfoA.ParentKey = tilerUC.GraphTilerMainUC1.Graph.GraphGraphset.Name
                    ' Any graph that is not fill-docked marks both itself and the main entry as
                    ' stacked and forces their Changed flags to False. For example, a main entry
                    ' already Changed by the loop above ends up False once one floating or
                    ' side-docked graph is found.
                    gInfoMain.StackedfromFolder = True
                    gInfoMain.Changed = False
                    gInfoA.StackedfromFolder = True
                    gInfoA.Changed = False
                End If


                gInfoA.Level = 1
                gInfoA.Tab = doc
                gInfoA.Graph = gFormx
                ' Tiled graphs without a name get no entry.
                If gInfoA.TextKey <> "" Then
                    If GraphTabInfos.Contains(gInfoA.TextKey) = False Then GraphTabInfos.Add(gInfoA.TextKey, gInfoA)
                End If
            Next
            ' The main entry is added after the tiled ones, so a tiled graph with the same name
            ' keeps its own entry.
            If gInfoMain.TextKey <> "" Then
                If GraphTabInfos.Contains(gInfoMain.TextKey) = False Then GraphTabInfos.Add(gInfoMain.TextKey, gInfoMain)
            End If
        Else
            gInfo.Level = 1
            gInfo.TextKey = tilerUC.GraphTilerMainUC1.Graph.GraphGraphset.Name
            gInfo.ParentKey = tilerUC.GraphTilerMainUC1.Graph.GraphGraphset.Name
            If doc.IsActive Then gInfo.Active = True Else gInfo.Active = False
            gInfo.Tab = doc
            gInfo.Graph = tilerUC.GraphTilerMainUC1.Graph
            If tilerUC.GraphTilerMainUC1.Graph.GraphGraphset.Name <> "" Then
                Dim tn = CommonControls.FindTreeNodeByText(FORMMDI.GraphList.lst_Current, tilerUC.GraphTilerMainUC1.Graph.GraphGraphset.Name)
                Dim chg As Boolean = False
                For Each gf As GraphForm In tilerUC.GraphTilerMainUC1.Graph.GetGraphs
                    If gf.GraphGraphset.ChangedFormat Then chg = True
                Next
                gInfo.Changed = chg
                ' The entry is keyed by the main graph's name and added only when no entry with
                ' that name exists yet.
                If GraphTabInfos.Contains(gInfo.TextKey) = False Then GraphTabInfos.Add(gInfo.TextKey, gInfo)
            End If
        End If

    End Sub

    ''' <summary>
    ''' The tooltip copies Tag, and this line sits outside the Try, so a document with no Tag throws
    ''' here. The floating dock panels of the tiler are then shown for the active tab and hidden for
    ''' every other tab.
    ''' </summary>
    Public Sub SetDocProperties(doc As Document)

        doc.Tooltip = doc.Tag.ToString
        Try
            Dim tilerUC = CType(doc.Control, GraphTilerUC)
            ' Called on every tab before the panel visibility is set.
            tilerUC.DeactivateGraphs()

            Dim gForm = tilerUC.ActiveGraph
            If doc.IsActive Then
                For Each pnl As DevExpress.XtraBars.Docking.DockPanel In tilerUC.DockManager1.Panels
                    If pnl.Dock = DevExpress.XtraBars.Docking.DockingStyle.Float Then
                        pnl.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Visible
                    End If
                Next
            Else
                For Each pnl As DevExpress.XtraBars.Docking.DockPanel In tilerUC.DockManager1.Panels
                    If pnl.Dock = DevExpress.XtraBars.Docking.DockingStyle.Float Then
                        pnl.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Hidden
                    End If
                Next
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Activates the first docked, then floating, tab that ActivateDoc matches against the text.
    ''' Later matches are ignored and exceptions are swallowed.
    ''' </summary>
    Public Sub ActiveTabSet(CompareText As String)
        Try
            For Each doc As Document In TabbedView1.Documents
                If ActivateDoc(doc, CompareText) Then
                    Return
                End If
            Next
            For Each doc As Document In TabbedView1.FloatDocuments
                If ActivateDoc(doc, CompareText) Then
                    Return
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Matching rules: a tab without a group matches only on its main graph name, and only for
    ''' non-empty text. A grouped tab matches on its group name, then its main graph name, then any
    ''' tiled graph name, and the last two also activate that graph's dock panel. Exceptions are
    ''' shown to the user and yield False.
    ''' </summary>
    Public Function ActivateDoc(doc As Document, comparetext As String) As Boolean
        Try
            If CType(doc.Control, GraphTilerUC).GraphGroup Is Nothing And comparetext <> "" Then
                If CType(doc.Control, GraphTilerUC).GraphTilerMainUC1.Graph.GraphGraphset.Name = comparetext Then
                    TabbedView1.Controller.Activate(doc)
                    Return True
                End If
            ElseIf CType(doc.Control, GraphTilerUC).GraphGroup IsNot Nothing Then
                If CType(doc.Control, GraphTilerUC).GraphGroup.Name = comparetext Then
                    TabbedView1.Controller.Activate(doc)
                    Return True
                End If
                If CType(doc.Control, GraphTilerUC).GraphTilerMainUC1.Graph.GraphGraphset.Name = comparetext Then
                    TabbedView1.Controller.Activate(doc)
                    CType(doc.Control, GraphTilerUC).GraphTilerMainUC1.DockManager1.ActivePanel = CType(doc.Control, GraphTilerUC).GraphTilerMainUC1.Graph.DocPanel
                    Return True
                End If
                For Each gf As GraphForm In CType(doc.Control, GraphTilerUC).Graphs.Values
                    If gf.GraphGraphset.Name = comparetext Then
                        TabbedView1.Controller.Activate(doc)
                        CType(doc.Control, GraphTilerUC).DockManager1.ActivePanel = gf.DocPanel
                        Return True
                    End If
                Next
            End If
        Catch ex As Exception
            ShowMessage(ex, Me, "")
        End Try
        Return False
    End Function

    ''' <summary>
    ''' True when the active docked tab's main graph, or failing that the active floating tab's main
    ''' graph, has this name. An exception in the docked check returns False without trying the
    ''' floating one.
    ''' </summary>
    Public Function TabCheckActive(GraphSetName As String) As Boolean
        Try
            Try
                If TabbedView1.ActiveDocument IsNot Nothing AndAlso CType(TabbedView1.ActiveDocument.Control, GraphTilerUC).GraphTilerMainUC1.Graph.GraphGraphset.Name = GraphSetName Then
                    Return True
                End If
                If TabbedView1.ActiveDocument IsNot Nothing AndAlso CType(TabbedView1.ActiveDocument.Control, GraphTilerUC).GraphGroup Is Nothing Then

                End If
            Catch ex As Exception
                Return False
            End Try
            ' With no active floating document, reading .Control throws a NullReferenceException,
            ' which the Catch turns into False.
            Try
                If CType(TabbedView1.ActiveFloatDocument.Control, GraphTilerUC).GraphTilerMainUC1.Graph.GraphGraphset.Name = GraphSetName Then
                    Return True
                End If
                If CType(TabbedView1.ActiveFloatDocument.Control, GraphTilerUC).GraphGroup Is Nothing Then


                End If
            Catch ex As Exception
                Return False
            End Try
        Catch ex As Exception
            Return False
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Only the main graph name of each docked, then floating, tab is compared; group and tiled
    ''' graph names are not. An exception during the docked scan returns False without scanning
    ''' floating tabs.
    ''' </summary>
    Public Function TabCheckExists(GraphSetName As String) As Boolean
        Try
            For Each doc As DevExpress.XtraBars.Docking2010.Views.Tabbed.Document In TabbedView1.Documents
                If CType(doc.Control, GraphTilerUC).GraphTilerMainUC1.Graph.GraphGraphset.Name = GraphSetName Then
                    Return True
                End If
                If TabbedView1.ActiveDocument IsNot Nothing AndAlso CType(TabbedView1.ActiveDocument.Control, GraphTilerUC).GraphGroup Is Nothing Then

                End If
            Next
        Catch ex As Exception
            Return False
        End Try
        Try
            For Each doc As DevExpress.XtraBars.Docking2010.Views.Tabbed.Document In TabbedView1.FloatDocuments
                If CType(doc.Control, GraphTilerUC).GraphTilerMainUC1.Graph.GraphGraphset.Name = GraphSetName Then
                    Return True
                End If
                If TabbedView1.ActiveDocument IsNot Nothing AndAlso CType(TabbedView1.ActiveDocument.Control, GraphTilerUC).GraphGroup Is Nothing Then

                End If
            Next
        Catch ex As Exception
            Return False
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Does nothing only when there is exactly one docked tab, no graph exists and BatchMode is
    ''' off. Example: a single empty tab outside batch mode is left as is; two tabs, or one tab with
    ''' a graph, are replaced by one fresh empty tab and the graph forms are reinitialised.
    ''' </summary>
    Public Sub ClearGraphs(ByVal IgnorePrompt As Boolean)

        If FormGraphTabber.TabbedView1.Documents.Count = 0 Or
            FormGraphTabber.TabbedView1.Documents.Count > 1 Or
            FORMGraph.GraphExists Or
            BatchMode Then

            ' Set before any tab closes so DocumentClosing sees it for every tab, and reset at the
            ' end so later user closes prompt again.
            IgnoreClosePrompt = IgnorePrompt

            ' The new empty tab is created first, so CloseAllButThis always leaves one tab and the
            ' view never becomes empty.
            FormGraphTabber.TabbedView1.Controller.CloseAllButThis(FormGraphTabber.AddNewGraph(Nothing, Nothing, False))
            FORMMDI.InitializeGraphForms()

            If FORMMDI.PrimaryWindowActive = PrimaryWindowEnum.GRAPH_RESULTS_WINDOW Then
                FORMGraphData.ReInit(True)
            End If
            FORMGraphFormatting.reInit()

            IgnoreClosePrompt = False

        End If


    End Sub

    Private Sub TabbedView1_Floating(sender As Object, e As DevExpress.XtraBars.Docking2010.Views.DocumentEventArgs) Handles TabbedView1.Floating

    End Sub

    ''' <summary>
    ''' Only docked tabs are visited. The active tab's floating panels follow show, except empty
    ''' ones, which are always hidden. Every other tab's floating panels are hidden. Each tab has
    ''' its own Try, so one failing tiler does not stop the rest.
    ''' </summary>
    Public Sub ShowFloatingWindows(show As Boolean)

        Try
            For Each doc As Document In TabbedView1.Documents

                Try
                    If doc Is TabbedView1.ActiveDocument Then
                        For Each pnl As DevExpress.XtraBars.Docking.DockPanel In CType(doc.Control, GraphTilerUC).DockManager1.Panels
                            If pnl.Dock = DevExpress.XtraBars.Docking.DockingStyle.Float Then
                                If pnl.ControlContainer.Controls.Count = 0 Then
                                    pnl.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Hidden
                                Else
                                    pnl.Visibility = If(show, DevExpress.XtraBars.Docking.DockVisibility.Visible, DevExpress.XtraBars.Docking.DockVisibility.Hidden)
                                End If

                            End If
                        Next
                    Else
                        For Each pnl As DevExpress.XtraBars.Docking.DockPanel In CType(doc.Control, GraphTilerUC).DockManager1.Panels
                            If pnl.Dock = DevExpress.XtraBars.Docking.DockingStyle.Float Then
                                pnl.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Hidden
                            End If
                        Next
                    End If
                Catch ex As Exception

                End Try
            Next
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the tab context menu from scratch each time. The target is the clicked document, or
    ''' the active one when opened from the Tab Actions button. SELECTION lists every tab; otherwise
    ''' the menu offers close, split and header-location items. The flag is reset at the end, so a
    ''' plain right-click afterwards gets the actions menu for the clicked tab.
    ''' </summary>
    Private Sub TabbedView1_PopupMenuShowing(sender As Object, e As DevExpress.XtraBars.Docking2010.Views.PopupMenuShowingEventArgs) Handles TabbedView1.PopupMenuShowing


        Dim ctm = e.Menu

        Dim ctmItems = ctm.Items

        ctmItems.Clear()

        CurrentDoc = e.GetDocument()

        If MenuButtonClicked = "ACTION" Then
            CurrentDoc = TabbedView1.ActiveDocument
        End If

        If MenuButtonClicked = "SELECTION" Then
            Try
                For Each doc In TabbedView1.Documents
                    Dim menuitem As New DevExpress.Utils.Menu.DXMenuCheckItem()

                    Dim txt = doc.Tag.ToString

                    ' The tab whose tiler belongs to the current graph is shown checked.
                    If FORMGraph.docGraphTiler Is doc.Control Then
                        menuitem.Checked = True
                    End If

                    ' Only the first line of a multi-line Tag is used. Example: "Graph List Item:
                    ' Sales" followed by a line break and more text gives the caption "Sales".
                    If txt.Contains(vbCrLf) Then
                        txt = txt.Substring(0, txt.IndexOf(vbCrLf)).Replace("Graph List Item:", "").Trim
                    End If

                    AddHandler menuitem.Click, AddressOf menuDocClick

                    menuitem.Caption = txt
                    ' menuDocClick reads this Tag to know which document to activate.
                    menuitem.Tag = doc
                    ctm.Items.Add(menuitem)
                Next

                For Each doc In TabbedView1.FloatDocuments
                    Dim menuitem As New DevExpress.Utils.Menu.DXMenuCheckItem()

                    Dim txt = doc.Tag.ToString

                    If FORMGraph.docGraphTiler Is doc.Control Then
                        menuitem.Checked = True
                    End If

                    If txt.Contains(vbCrLf) Then
                        txt = txt.Substring(0, txt.IndexOf(vbCrLf)).Replace("Graph List Item:", "").Trim
                    End If

                    AddHandler menuitem.Click, AddressOf menuDocClick

                    menuitem.Caption = txt
                    menuitem.Tag = doc
                    ctm.Items.Add(menuitem)

                Next

            Catch ex As Exception

            End Try

        ElseIf CurrentDoc Is Nothing Then
            ' With no document under the menu and no Tab Actions button use, no menu is shown.
            e.Cancel = True
        Else
            Dim CloseThisTab = New DevExpress.Utils.Menu.DXMenuItem("Close Active Tab", AddressOf CloseThis)
            Dim CloseAllTabs = New DevExpress.Utils.Menu.DXMenuItem("Close All Tabs", AddressOf CloseAll)
            Dim CloseAllButThisTab = New DevExpress.Utils.Menu.DXMenuItem("Close All But The Active Tab", AddressOf CloseAllButThis)
            Dim VertOptions = New DevExpress.Utils.Menu.DXMenuItem("Two Vertical Tab Groups", AddressOf Vert)
            VertOptions.Image = My.Resources.aft16_Window_Tile_Vertical
            VertOptions.BeginGroup = True
            Dim HorOptions = New DevExpress.Utils.Menu.DXMenuItem("Two Horizontal Tab Groups", AddressOf Horz)
            HorOptions.Image = My.Resources.aft16_Window_Tile_Horizontal
            Dim ResetOptions = New DevExpress.Utils.Menu.DXMenuItem("Reset to Single Tab Group", AddressOf Reset)
            ResetOptions.Image = My.Resources.aft16_Window

            ' Splitting into two groups needs at least two tabs, docked and floating counted
            ' together.
            If TabbedView1.Documents.Count + TabbedView1.FloatDocuments.Count < 2 Then
                VertOptions.Enabled = False
                HorOptions.Enabled = False
            End If

            ctmItems.Add(CloseThisTab)
            ctmItems.Add(CloseAllTabs)
            ctmItems.Add(CloseAllButThisTab)
            ctmItems.Add(VertOptions)
            ctmItems.Add(HorOptions)
            ctmItems.Add(ResetOptions)

            ' Tabs whose trimmed Tag starts with "Graph Folder" also get the keep/reset layout
            ' items, which act on CurrentDoc.
            If CurrentDoc.Tag.ToString.Trim.StartsWith("Graph Folder") Then
                Dim Save = New DevExpress.Utils.Menu.DXMenuItem("Keep Group Layout", AddressOf SaveLayout)
                Dim Load = New DevExpress.Utils.Menu.DXMenuItem("Reset Group Layout", AddressOf ResetLayout)
                Save.BeginGroup = True

                ctmItems.Add(Save)
                ctmItems.Add(Load)
            End If

            Dim optionsHeaderOnTop = New DevExpress.Utils.Menu.DXMenuItem("Tabs on Top", AddressOf LocationTop)
            Dim optionsHeaderOnBottom = New DevExpress.Utils.Menu.DXMenuItem("Tabs on Bottom", AddressOf LocationBottom)
            Dim optionsHeaderOnLeft = New DevExpress.Utils.Menu.DXMenuItem("Tabs on Left", AddressOf LocationLeft)
            Dim optionsHeaderOnRight = New DevExpress.Utils.Menu.DXMenuItem("Tabs on Right", AddressOf LocationRight)
            optionsHeaderOnTop.BeginGroup = True

            ' The check image marks the header location currently in use.
            Select Case TabbedView1.DocumentGroupProperties.HeaderLocation
                Case DevExpress.XtraTab.TabHeaderLocation.Bottom
                    optionsHeaderOnBottom.Image = My.Resources.aft16_check
                Case DevExpress.XtraTab.TabHeaderLocation.Left
                    optionsHeaderOnLeft.Image = My.Resources.aft16_check
                Case DevExpress.XtraTab.TabHeaderLocation.Right
                    optionsHeaderOnRight.Image = My.Resources.aft16_check
                Case DevExpress.XtraTab.TabHeaderLocation.Top
                    optionsHeaderOnTop.Image = My.Resources.aft16_check
            End Select


            ctmItems.Add(optionsHeaderOnTop)
            ctmItems.Add(optionsHeaderOnBottom)
            ctmItems.Add(optionsHeaderOnLeft)
            ctmItems.Add(optionsHeaderOnRight)

        End If

        MenuButtonClicked = ""
    End Sub

    Private Sub ToolTipController1_BeforeShow(sender As Object, e As DevExpress.Utils.ToolTipControllerShowEventArgs)

    End Sub

    ''' <summary>
    ''' Adds and activates a new tab like the New Graph header button, without first activating
    ''' another document.
    ''' </summary>
    Private Sub rbNewTab_Click(sender As Object, e As EventArgs)
        Dim gg = AddNewGraph(Nothing, Nothing, True)
    End Sub

    ''' <summary>
    ''' Activates the document that PopupMenuShowing stored in the clicked item's Tag. Errors are
    ''' swallowed.
    ''' </summary>
    Public Sub menuDocClick(o As Object, e As EventArgs)
        Try
            Dim menuitem = CType(o, DevExpress.Utils.Menu.DXMenuCheckItem)
            TabbedView1.Controller.Activate(CType(menuitem.Tag, Document))

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' These three setters run GetColor on one highlight colour each, so a cancelled dialog keeps
    ''' the old value.
    ''' </summary>
    Public Sub ChangeColorSave()

        GraphHighlightcolor = GetColor(GraphHighlightcolor)

    End Sub
    Public Sub ChangeColorEdit()

        GraphHighlightcolorEdit = GetColor(GraphHighlightcolorEdit)

    End Sub

    Public Sub ChangeColorNew()

        GraphHighlightcolorEditNew = GetColor(GraphHighlightcolorEditNew)

    End Sub

    ''' <summary>
    ''' The dialog opens preset to the current colour and returns the original colour unless OK is
    ''' pressed.
    ''' </summary>
    Public Function GetColor(clr As Drawing.Color) As Drawing.Color
        Dim cd = New ColorDialog
        cd.Color = clr
        If cd.ShowDialog = DialogResult.OK Then
            Return cd.Color
        Else
            Return clr
        End If
    End Function

    ''' <summary>
    ''' Returns a new 16 by 16 bitmap filled with one colour through 256 SetPixel calls.
    ''' </summary>
    Public Function GetColoredBitmap(clr As Drawing.Color) As Bitmap
        Dim bmp = New Bitmap(16, 16)
        For x = 0 To 15
            For y = 0 To 15
                bmp.SetPixel(x, y, clr)
            Next
        Next
        Return bmp
    End Function


    ''' <summary>
    ''' Targets of the header-location menu items. Each one sets the location used by every document
    ''' group.
    ''' </summary>
    Public Sub LocationTop()
        TabbedView1.DocumentGroupProperties.HeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Top
    End Sub
    Public Sub LocationBottom()
        TabbedView1.DocumentGroupProperties.HeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Bottom
    End Sub
    Public Sub LocationLeft()
        TabbedView1.DocumentGroupProperties.HeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Left
    End Sub
    Public Sub LocationRight()
        TabbedView1.DocumentGroupProperties.HeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Right
    End Sub
    ''' <summary>
    ''' Flips between horizontal and vertical header orientation; any other value is left as is.
    ''' </summary>
    Public Sub HOrient()
        Select Case TabbedView1.DocumentGroupProperties.HeaderOrientation
            Case DevExpress.XtraTab.TabOrientation.Horizontal
                TabbedView1.DocumentGroupProperties.HeaderOrientation = DevExpress.XtraTab.TabOrientation.Vertical
            Case DevExpress.XtraTab.TabOrientation.Vertical
                TabbedView1.DocumentGroupProperties.HeaderOrientation = DevExpress.XtraTab.TabOrientation.Horizontal
        End Select
    End Sub

    ''' <summary>
    ''' Acts on CurrentDoc as set by the last context menu. Any error, such as a missing document,
    ''' is swallowed.
    ''' </summary>
    Public Sub ResetLayout()
        Try
            CType(CurrentDoc.Control, GraphTilerUC).ResetGraphs()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Passes the group and the tiler's current layout to the graph list for storage.
    ''' </summary>
    Public Sub SaveLayout()
        Try
            FORMMDI.GraphList.SaveLayout(CType(CurrentDoc.Control, GraphTilerUC).GraphGroup, CType(CurrentDoc.Control, GraphTilerUC).GetLayout)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Applies the layout stored on the tab's group back to its tiler.
    ''' </summary>
    Public Sub LoadLayout()
        Try
            With CType(CurrentDoc.Control, GraphTilerUC)
                .setLayout(.GraphGroup.Layout)
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' One-shot flag: when True, the next DocumentClosing skips the change check and the prompt,
    ''' then clears the flag.
    ''' </summary>
    Friend Property CloseOverride As Boolean

    ''' <summary>
    ''' Decides whether to warn about discarding changes, then releases the main graph form. It
    ''' relies on GraphTabInfos being current, because a main graph without an entry, or one stacked
    ''' from a folder, is never counted as changed.
    ''' </summary>
    Private Sub TabbedView1_DocumentClosing(sender As Object, e As DevExpress.XtraBars.Docking2010.Views.DocumentCancelEventArgs) Handles TabbedView1.DocumentClosing
        Dim gTilerUC = CType(e.Document.Control, GraphTilerUC)

        Dim changed As Boolean = False

        If CloseOverride Then
            CloseOverride = False
        Else
            If GraphTabInfos.ContainsKey(gTilerUC.GraphTilerMainUC1.Graph.GraphGraphset.Name) Then
                ' GraphTabInfos returns Object, so this member access is late bound and resolves
                ' StackedfromFolder without regard to case.
                If GraphTabInfos.Item(gTilerUC.GraphTilerMainUC1.Graph.GraphGraphset.Name).stackedFromFolder Then
                Else
                    ' Changed when the named main graph has a changed format, or else when any
                    ' named tiled graph has.
                    If gTilerUC.GraphTilerMainUC1.Graph.GraphGraphset.Name <> "" And gTilerUC.GraphTilerMainUC1.Graph.GraphGraphset.ChangedFormat Then
                        changed = True
                    Else
                        For Each gForm As GraphForm In gTilerUC.Graphs.Values
                            If gForm.GraphGraphset.Name <> "" And gForm.GraphGraphset.ChangedFormat Then
                                changed = True
                                Exit For
                            End If
                        Next
                    End If

                End If
            End If

            If IgnoreClosePrompt Then
            ElseIf changed Then
                ' The default button is No. Answering No cancels the close and records
                ' CANCEL_SOLVER in SolverError.
                If ShowMessage("Closing the graph will discard your changes.  Do you want to proceed?",
                                  MessageBoxButtons.YesNo, MessageBoxIcon.Warning, Me,
                                  -1, MessageBoxDefaultButton.Button2, Nothing) = DialogResult.No Then

                    e.Cancel = True
                    SolverError = SolverErrorEnum.CANCEL_SOLVER
                    Exit Sub
                End If
            End If
        End If

        ' The main form is detached from its host and marked free for GetGraph. Setting a key not
        ' yet in GraphsAll adds it, so any main graph joins the pool here. Tiled forms are not
        ' returned to the pool.
        Dim gF = gTilerUC.GraphTilerMainUC1.Graph
        gTilerUC.GraphTilerMainUC1.Controls.Remove(gF)
        GraphsAll(gF) = False

    End Sub

    ''' <summary>
    ''' After a close, an empty tab is added when none remain. When one docked tab and some floating
    ''' tabs remain, the current graph is taken two control levels inside the first floating tab.
    ''' The tab infos are then rebuilt.
    ''' </summary>
    Private Sub TabbedView1_DocumentClosed(sender As Object, e As DevExpress.XtraBars.Docking2010.Views.DocumentEventArgs) Handles TabbedView1.DocumentClosed

        Try
            If TabbedView1.Documents.Count = 0 And TabbedView1.FloatDocuments.Count = 0 Then
                FormGraphTabber.TabbedView1.Controller.CloseAllButThis(FormGraphTabber.AddNewGraph(Nothing, Nothing, False))
            End If

            If TabbedView1.Documents.Count > 1 Then

            End If

            If TabbedView1.Documents.Count = 1 And TabbedView1.FloatDocuments.Count > 0 Then

                ' This assumes the control found at that depth is a GraphForm, or the cast throws.
                Dim gf = TabbedView1.FloatDocuments(0).Control.Controls(0).Controls(0)
                SetGraphForm(CType(gf, GraphForm))

            End If

            SetTabStyles()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' These menu actions target FORMGraph.docTabMain, the tab of the current graph, not
    ''' CurrentDoc. Errors are swallowed.
    ''' </summary>
    Private Sub CloseAllButThis(sender As Object, e As EventArgs)
        Try
            FormGraphTabber.TabbedView1.Controller.CloseAllButThis(FORMGraph.docTabMain)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CloseThis(sender As Object, e As EventArgs)
        Try
            FormGraphTabber.TabbedView1.Controller.Close(FORMGraph.docTabMain)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CloseAll(sender As Object, e As EventArgs)
        Try
            FormGraphTabber.TabbedView1.Controller.CloseAll()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The layout is reset to a single group first, so repeated use never nests groups; then the
    ''' current graph's tab moves into a new vertical group.
    ''' </summary>
    Private Sub Vert(sender As Object, e As EventArgs)
        Try
            FormGraphTabber.TabbedView1.Controller.ResetLayout()
            FormGraphTabber.TabbedView1.Controller.CreateNewDocumentGroup(CType(FORMGraph.docTabMain, Document), System.Windows.Forms.Orientation.Vertical)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Moves the current graph's tab into a floating window.
    ''' </summary>
    Private Sub Float(sender As Object, e As EventArgs)
        Try
            FormGraphTabber.TabbedView1.Controller.Float(FORMGraph.docTabMain)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Reset(sender As Object, e As EventArgs)
        Try
            FormGraphTabber.TabbedView1.Controller.ResetLayout()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same as Vert but splits horizontally.
    ''' </summary>
    Private Sub Horz(sender As Object, e As EventArgs)
        Try
            FormGraphTabber.TabbedView1.Controller.ResetLayout()
            FormGraphTabber.TabbedView1.Controller.CreateNewDocumentGroup(CType(FORMGraph.docTabMain, Document), System.Windows.Forms.Orientation.Horizontal)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Forwards the click to the FORMMDI handler.
    ''' </summary>
    Private Sub BTN_AlertText_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BTN_AlertText.ItemClick
        FORMMDI.BTN_AlertText_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Hands a fixed address to Process.Start, which opens it with the system's default handler.
    ''' </summary>
    Private Sub AftLabelPoweredBy1_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles AftLabelPoweredBy1.ItemClick
        Process.Start("https://flow.vendor.example/PSIM")
    End Sub

End Class
