' Runs a wizard that imports a piping layout from a PCF, CAESAR II neutral, EPANET input or GIS
' shapefile, and embeds itself in the renumber page of the main window while it runs. On load it
' sets its options for the chosen FormUsage and notes whether the model already holds pipes or
' junctions. It then calls SetForImport(True) to lock the rest of the application and lists
' matching files from the current directory. Closing the form calls SetForImport(False), which
' undoes that locking and takes the form back out of the page. FormUsage must be set before the
' form loads, because both the load handler and the file listing branch on it.
Partial Friend Class TransferPipeLayout
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Chooses which import source the wizard serves. Both the load handler and Loadfilesintolist
    ''' read it.
    ''' </summary>
    Public Property FormUsage() As FormUsageEnum

    Friend Property CNF As CaesarNeutralFile

    Friend Property EPA As EPANetFile

    ''' <summary>
    ''' Restores the application's normal state before the form goes away, so closing the wizard by
    ''' any route unlocks the main window. frmProps may never have been created, so it is closed
    ''' only if present.
    ''' </summary>
    Private Sub TransferPipeLayout_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        SetForImport(False)
        If frmProps Is Nothing Then Exit Sub
        frmProps.Close()
    End Sub



    ''' <summary>
    ''' Switches the whole application between import mode (Allow True) and normal mode (False).
    ''' Import mode shows the renumber page, hides the scenario and properties pages, disables the
    ''' other main forms and toolbars, and hosts this form inside the renumber page. False reverses
    ''' each of these steps. The graph list and transient object pages are hidden in both modes.
    ''' </summary>
    Public Sub SetForImport(ByVal Allow As Boolean)

        FORMMDIControls.tbRenumber.PageVisible = Allow
        FORMMDIControls.tbScenario.PageVisible = Not Allow
        FORMMDIControls.tbGraphList.PageVisible = False
        FORMMDIControls.tbTransientObject.PageVisible = False
        FORMMDIControls.tbProperties.PageVisible = Not Allow

        FORMMDIControls.tbOverview.Enabled = Not Allow
        FORMMDIControls.tbChecklist.Enabled = Not Allow


        FORMInput.Enabled = Not Allow
        FORMOutput.Enabled = Not Allow
        FORMGraph.Enabled = Not Allow
        FormGraphTabber.Enabled = Not Allow
        FORMVisual.Enabled = Not Allow


        If Allow Then
            FORMMDIControls.tbRenumber.Text = "Import Piping Layout Wizard"

            ' Windows Forms refuses to add a top-level form to another control's Controls
            ' collection, so TopLevel must be cleared before the Add below.
            Me.TopLevel = False
            ' Under Mono a form with a window that is moved into a page with none yet keeps a
            ' stale window and gets no new one (it is not drawn, and closing it ends the program);
            ' reading the page's Handle makes its window first, so the form's is remade inside it.
            Dim PageHandle As IntPtr = FORMMDIControls.tbRenumber.Handle
            FORMMDIControls.tbRenumber.Controls.Add(Me)

            Me.BringToFront()
            ' The scenario dock panel takes this form's caption, which the load handler sets per
            ' import source.
            FORMMDI.DockLayer.DockPanelScenario.Text = Me.Text
            Me.Dock = DockStyle.Fill
        Else
            FORMMDIControls.tbRenumber.Text = "Renumber"
            FORMMDIControls.tbRenumber.Controls.Remove(Me)
        End If

        For Each OneControl As Control In FORMWorkspace.Controls
            OneControl.Enabled = Not Allow
        Next

        ' This second pass sets each workspace control's final state. The diagram panel and any
        ' documents host stay enabled during import, so the layout can still be viewed while
        ' everything else is disabled.
        For Each OneControl As Control In FORMWorkspace.Controls

            If OneControl Is FORMWorkspace.pnlDiagram _
                Or TypeOf OneControl Is DevExpress.XtraBars.Docking2010.DocumentsHost Then
                OneControl.Enabled = True
            Else
                OneControl.Enabled = Not Allow
            End If

        Next

        ' Re-enables the container of the SBR bar and the bar itself during import, since the
        ' loops above may have disabled them.
        If Allow Then
            CType(FORMWorkspace.SBR.GetBarControl(), Control).Parent.Enabled = True
            RENVEVIABarEnable(FORMWorkspace.SBR, True)
        End If

        RENVEVIABarEnable(FORMMDI.ts_Main, Not Allow)
        RENVEVIABarEnable(FORMMDI.tsb_Common, Not Allow)

        ' Blocks activation of the six main document windows during import so the user cannot
        ' leave the wizard by switching documents. Normal mode allows activation again.
        If Allow = False Then
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.GRAPH_RESULTS_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.MODEL_DATA_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.OUTPUT_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.VISUAL_REPORT_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.WORKSPACE_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.SIZING_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
        Else
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.GRAPH_RESULTS_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.MODEL_DATA_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.OUTPUT_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.VISUAL_REPORT_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.WORKSPACE_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.SIZING_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False

        End If

        If Allow Then
        Else
        End If
    End Sub
    Private Sub PCFTransfer_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        SetFonts(Me)
        Dim GISMainWindow As GISMainForm
        Dim strAppVersion As String = ""
        CurrentAppNumber = GetAppNumber(strAppVersion)
        SetFonts(Me)


        SetFormStyles(Me, 0)
        pnl1.HeaderBar.Font = Me.Font
        pnl2.HeaderBar.Font = Me.Font
        pnl3.HeaderBar.Font = Me.Font

        ' Each import source sets its caption and the default options. GIS instead clears the
        ' form's own controls and hosts a borderless GISMainForm filling the form, which gets a
        ' reference back to this form.
        Select Case FormUsage
            Case FormUsageEnum.FormUsageENumPCF
                Text = "Import Piping Layout Wizard - Piping Component File (.PCF)"
                btn_CaesarProperties.Visible = False
                chk_ImportBendsAsPipes.Checked = True
                chkIgnoreFittingLengths.Visible = True
                chkIgnoreFittingLengths.Checked = True
                chkShowText.Visible = False
            Case FormUsageEnum.FormUsageENumCNF
                Text = "Import Piping Layout Wizard - CAESAR II Neutral File (.CII)"
                chk_ImportBendsAsPipes.Checked = False
                chkShowText.Visible = True
                chkIgnoreFittingLengths.Visible = True
                chkIgnoreFittingLengths.Checked = True
                chkShowIgnored.Visible = False
            Case FormUsageEnum.FormUsageENumEPA
                btn_CaesarProperties.Visible = False
                chkShowText.Visible = False
                Text = "Import Piping Layout Wizard - EPA Net File (.INP)"
                chk_ImportBendsAsPipes.Checked = False
                chkShowIgnored.Visible = False
                chkCombinePipes.Visible = False
                chkAutoScale.Checked = False
                chk_ImportBendsAsPipes.Checked = False
                chk_ImportBendsAsPipes.Visible = False
                chkIgnoreFittingLengths.Visible = False
                chkIgnoreFittingLengths.Checked = False

            Case FormUsageEnum.FormUsageENumGIS
                Text = "Import Piping Layout Wizard - GIS File (.shp)"
                Controls.Clear()
                GISMainWindow = New GISMainForm()
                GISMainWindow.TopLevel = False
                GISMainWindow.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                GISMainWindow.Dock = Windows.Forms.DockStyle.Fill
                GISMainWindow.ParentTransferPipeLayout = Me
                Me.Controls.Add(GISMainWindow)
                GISMainWindow.Show()
        End Select
        ' Index 1 is tested rather than 0, so a PipeObj of length 1 counts as no pipes and the
        ' junctions are checked next. ObjectsExist is only ever set True here, never reset.
        If PipeObj.Length > 1 AndAlso PipeObj(1) Is Nothing = False Then ObjectsExist = True
        If ObjectsExist = False Then
            If JctObj IsNot Nothing AndAlso JctObj.Length > 1 AndAlso JctObj(1) Is Nothing = False Then ObjectsExist = True
        End If

        SetForImport(True)
        GrdPCFObjectsSetup()
        pnlAll.Dock = DockStyle.Fill
        Me.Show()

        ' Centres the form on the primary screen. For example, a 1920-pixel-wide screen and an
        ' 800-pixel-wide form give X = 560.
        Me.Location = New System.Drawing.Point(CInt((Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2), CInt((Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2))

        ' The folder starts at the process's current directory.
        FolderBrowserDialog1.SelectedPath = System.Environment.CurrentDirectory
        txtFolder.Text = System.Environment.CurrentDirectory
        ' GIS gets no file list here, because the GIS form set up above hosts its own file
        ' handling.
        If FormUsage = FormUsageEnum.FormUsageENumGIS Then
            'GIS file IO now handled in class GISToModel
        Else
            Loadfilesintolist(False)
        End If


        ' Overrides the centring above so the form covers the scenario dock panel, using that
        ' panel's origin converted to screen coordinates.
        Me.Location = FORMMDI.DockLayer.DockPanelScenario.PointToScreen(New System.Drawing.Point(0, 0))
        Me.Size = FORMMDI.DockLayer.DockPanelScenario.Size

    End Sub


    ''' <summary>
    ''' The dialog always opens at the current directory, not the last folder chosen. The list is
    ''' refreshed and ParseFile runs even when the dialog is cancelled, using whatever folder
    ''' txtFolder already holds.
    ''' </summary>
    Private Sub btnFolder_Click(sender As System.Object, e As System.EventArgs) Handles btnFolder.Click
        FolderBrowserDialog1.SelectedPath = System.Environment.CurrentDirectory
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            txtFolder.Text = FolderBrowserDialog1.SelectedPath
        End If
        Loadfilesintolist(False)
        ParseFile()
    End Sub


    ''' <summary>
    ''' Fills lstFiles with FileInfo objects for the files in txtFolder whose extension matches
    ''' FormUsage. Any exception, such as a missing folder, is swallowed and leaves the list empty.
    ''' If FormUsage matches none of the three cases, fil stays Nothing, so the loop throws and the
    ''' list also ends up empty.
    ''' </summary>
    Public Sub Loadfilesintolist(ByVal SelectDefault As Boolean)

        lstFiles.Items.Clear()
        Try
            Dim dir As System.IO.DirectoryInfo
            Dim fil() As System.IO.FileInfo
            Dim FileInf As System.IO.FileInfo
            dir = New System.IO.DirectoryInfo(txtFolder.Text)

            Select Case FormUsage
                Case FormUsageEnum.FormUsageENumCNF
                    fil = dir.GetFiles("*.cii")
                Case FormUsageEnum.FormUsageENumPCF
                    fil = dir.GetFiles("*.pcf")
                Case FormUsageEnum.FormUsageENumEPA
                    fil = dir.GetFiles("*.inp")
            End Select

            For Each FileInf In fil
                lstFiles.Items.Add(FileInf)
            Next
            ' With SelectDefault True the first file is selected when there is one. Otherwise the
            ' selection is cleared with -1.
            If SelectDefault Then
                If lstFiles.Items.Count > 0 Then
                    lstFiles.SelectedIndex = 0
                Else
                    lstFiles.SelectedIndex = -1
                End If
            Else
                lstFiles.SelectedIndex = -1
            End If
        Catch ex As Exception

        End Try

    End Sub


End Class
