' Lets the user pick which data series of several scenarios to graph, and where each series goes
' in an Excel workbook, through a two-level tree with one parent node per CGraphSet in SeriesList
' and one child node per series. LoadAll rebuilds the tree from SeriesList. The toolbar buttons,
' tag checkboxes and parent-node checks change child check states, and Checkindeterminate then
' recomputes each parent's state from its children. UpdateGraphs copies each child's check, sheet
' and cell back onto its CGraphDataSeries, and copies the form options onto the CGraphGroup tagged
' on FORMMDI.GraphList.lst_Current.SelectedNode. Export writes every checked series into a
' workbook through Excel COM interop, caching worksheets by name, and the closing handlers report
' OK or Yes to the caller.
Partial Friend Class GraphMultiScenario
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Sets OK before closing so a caller using ShowDialog can tell the user confirmed.
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub
    ''' <summary>
    ''' Has to be filled before the form loads, because the Load handler calls LoadAll, which builds
    ''' the whole tree from this list.
    ''' </summary>
    Friend Property SeriesList As New List(Of CGraphSet)
    Private Sub FrmClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Any failure while disposing the form's controls is swallowed so the form still
            ' closes.
            DisposeControls(Me)
        Catch ex As Exception
        End Try
    End Sub
    Private Sub GraphMultiScenario_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Builds the tree before the context-menu handler is attached and before feature-dependent
        ' controls are hidden.
        LoadAll()

        ' The default grid context menu is replaced by the handler below.
        AddHandler grdMulti.PopupMenuShowing, AddressOf popupmenu

        ' When EnableMisaVoFeatures is off, the tag checkboxes, the Excel panel, the Excel menu
        ' items, the Show Colors button, and the Sheet and Cell columns are all hidden.
        If EnableMisaVoFeatures Then


        Else
            pnlChecks.Visible = False
            pnlExcel.Visible = False
            mnuGenerateExcel.Visible = False
            mnuGenerateAndExcel.Visible = False
            mnuSeparator.Visible = False
            tbShowColors.Visible = False

            clSheet.Visible = False
            clCell.Visible = False
        End If


    End Sub
    Public Sub popupmenu(ByVal o As Object, ByVal e As DevExpress.XtraTreeList.PopupMenuShowingEventArgs)
        ' Clearing first drops the grid's built-in menu items, so only the two reset commands are
        ' offered.
        e.Menu.Items.Clear()

        Dim r As New DevExpress.Utils.Menu.DXMenuItem("Reset Sheets...")
        Dim r2 As New DevExpress.Utils.Menu.DXMenuItem("Reset Cells...")

        AddHandler r.Click, AddressOf MenuClick
        AddHandler r2.Click, AddressOf MenuClick

        ' The Tag strings are the only thing MenuClick uses to tell the two items apart.
        r.Tag = "SHEETS"
        r2.Tag = "CELLS"

        e.Menu.Items.Add(r)
        e.Menu.Items.Add(r2)

    End Sub
    ''' <summary>
    ''' InputBox returns an empty string when the user cancels, and in that case both branches exit
    ''' without changing the tree.
    ''' </summary>
    Public Sub MenuClick(ByVal o As Object, ByVal e As EventArgs)

        If CType(o, DevExpress.Utils.Menu.DXMenuItem).Tag = "SHEETS" Then

            Dim sVal As String = ""

            ' The sheet name is used exactly as typed (not trimmed), and every child row gets the
            ' same name.
            sVal = InputBox("Enter Sheet Name:", "Reset Sheets", "Sheet1")

            Try

                If sVal = "" Then
                    Exit Sub
                Else
                    SetSheetValues(sVal)
                End If


            Catch ex As Exception
            End Try


        ElseIf CType(o, DevExpress.Utils.Menu.DXMenuItem).Tag = "CELLS" Then
            Dim sVal As String = ""

            ' The start cell is upper-cased and trimmed before parsing, so " b3 " is parsed as B3.
            sVal = InputBox("Enter Start Cell:", "Reset Cells", "A1").ToUpper.Trim

            Try

                If sVal = "" Then
                    Exit Sub
                Else
                    SetCellValues(sVal)
                End If


            Catch ex As Exception
            End Try


        End If

    End Sub
    ''' <summary>
    ''' Only child (series) rows get the sheet. Parent scenario rows keep the blank sheet that
    ''' LoadAll gives them.
    ''' </summary>
    Public Sub SetSheetValues(sSheet As String)

        For Each nodex As DevExpress.XtraTreeList.Nodes.TreeListNode In grdMulti.Nodes
            For Each node As DevExpress.XtraTreeList.Nodes.TreeListNode In nodex.Nodes
                node.SetValue(clSheet, sSheet)
            Next
        Next


    End Sub
    ''' <summary>
    ''' Splits a start reference into column letters and row number, then gives consecutive series
    ''' alternate columns on the same row, because each exported series uses two columns (X and Y).
    ''' </summary>
    Public Sub SetCellValues(sCell As String)
        ' These defaults are kept when the text has no digit, so an input such as "B" ends up as
        ' A1.
        Dim sCol As String = "A"
        Dim iRow As Integer = 1

        Try
            ' Stops at the first digit found after at least one letter. For "AB12" the loop
            ' reaches i = 2 and gives sCol = "AB" and iRow = 12.
            For i As Integer = 0 To sCell.Length - 1
                If IsNumeric(sCell(i)) Then
                    sCol = sCell.Substring(0, i)
                    ' A row part that is not a whole number makes this conversion throw; the Catch
                    ' below swallows it and iRow keeps its previous value.
                    iRow = sCell.Substring(i)
                    If i > 0 Then Exit For
                End If
            Next

        Catch ex As Exception
        End Try

        ' For example "C5" gives iCol = 3, so the first three series become C5, E5 and G5.
        Dim iCol As Integer = GetExcelColumnNumber(sCol)

        For Each nodex As DevExpress.XtraTreeList.Nodes.TreeListNode In grdMulti.Nodes

            For Each node As DevExpress.XtraTreeList.Nodes.TreeListNode In nodex.Nodes

                node.SetValue(clCell, GetExcelColumnName(iCol) & iRow)
                ' iCol is not reset for each scenario, so the column sequence carries on across
                ' all parents in tree order.
                iCol += 2

            Next



        Next


    End Sub
    ''' <summary>
    ''' Rebuilds the tree from SeriesList; grid edits not yet copied back by UpdateGraphs are lost,
    ''' because checks, sheets and cells are re-read from each series. The option toggles call it
    ''' again so the plot-type images are redrawn.
    ''' </summary>
    Public Sub LoadAll()

        ' Each checkbox's Tag holds its column so chk_CheckedChanged can find the column from the
        ' sender alone.
        chkAor.Tag = clAOR
        chkComposite.Tag = clComp
        chkCorrected.Tag = clCorrected
        chkFull.Tag = clFull
        chkMin.Tag = clMin
        chkPor.Tag = clPOR
        chkPump.Tag = clPump
        chkSystem.Tag = clSystem

        ' The tag columns are coloured like their checkboxes. CreatePlotTypeImage reads these
        ' column colours to paint its swatches.
        clAOR.AppearanceCell.ForeColor = Me.chkAor.ForeColor
        clComp.AppearanceCell.ForeColor = Me.chkComposite.ForeColor
        clCorrected.AppearanceCell.ForeColor = Me.chkCorrected.ForeColor

        clFull.AppearanceCell.ForeColor = Me.chkFull.ForeColor
        clMin.AppearanceCell.ForeColor = Me.chkFull.ForeColor

        clPOR.AppearanceCell.ForeColor = Me.chkPor.ForeColor
        clPump.AppearanceCell.ForeColor = Me.chkPump.ForeColor
        clSystem.AppearanceCell.ForeColor = Me.chkSystem.ForeColor

        grdMulti.Nodes.Clear()

        ' Stays True only while no series in any scenario has a stored cell, so default cells are
        ' assigned once at the end.
        Dim AllBlank As Boolean = True

        For Each GraphSet As CGraphSet In SeriesList

            Dim maintree As DevExpress.XtraTreeList.Nodes.TreeListNode = grdMulti.Nodes.Add(GraphSet.ScenarioData.ScenarioFullPath)
            maintree.SetValue(clScenario, GraphSet.ScenarioData.ScenarioFullPath)
            ' Parent rows carry blank sheet and cell values; only child rows are positions that
            ' get exported.
            maintree.SetValue(clSheet, "")
            maintree.SetValue(clCell, "")

            If ShowScenarioFullPath Then
                ' Passing PlotTypeEnum.none gives parent rows the grey Control background and a
                ' caption with no colour swatches.
                maintree.SetValue(clPlottype, CreatePlotTypeImage(CGraphDataSeries.PlotTypeEnum.none, GraphSet.ScenarioData.ScenarioFullPath))
            Else
                maintree.SetValue(clPlottype, CreatePlotTypeImage(CGraphDataSeries.PlotTypeEnum.none, GraphSet.ScenarioData.ScenarioName))
            End If


            maintree.ImageIndex = 0
            maintree.Checked = True
            ' Parent rows are tagged with their CGraphSet and child rows with their
            ' CGraphDataSeries. NodeChanged and Export tell the levels apart by these tags.
            maintree.Tag = GraphSet

            For Each gSeries As CGraphDataSeries In GraphSet.ScenarioData.Series

                Dim mainnode As DevExpress.XtraTreeList.Nodes.TreeListNode = maintree.Nodes.Add(gSeries.LegendText)
                mainnode.SetValue(clScenario, gSeries.LegendText)
                mainnode.SetValue(clPlottype, CreatePlotTypeImage(gSeries.PlotType, gSeries.LegendText))


                ' A series with no stored sheet is shown as Sheet1, and UpdateGraphs will later
                ' store that name back.
                If gSeries.Sheet = "" Then
                    mainnode.SetValue(clSheet, "Sheet1")
                Else
                    mainnode.SetValue(clSheet, gSeries.Sheet)
                End If

                If gSeries.Cell = "" Then
                    mainnode.SetValue(clCell, "")
                Else
                    mainnode.SetValue(clCell, gSeries.Cell)
                    AllBlank = False
                End If
                ' "n" marks that the series has that plot-type flag. CheckTag and
                ' chk_CheckedChanged select rows by comparing against this marker.
                If gSeries.PlotType.HasFlag(CGraphDataSeries.PlotTypeEnum.Composite) Then
                    mainnode.SetValue(clComp, "n")
                Else
                    mainnode.SetValue(clComp, "")
                End If
                If gSeries.PlotType.HasFlag(CGraphDataSeries.PlotTypeEnum.Corrected) Then
                    mainnode.SetValue(clCorrected, "n")
                Else
                    mainnode.SetValue(clCorrected, "")
                End If
                If gSeries.PlotType.HasFlag(CGraphDataSeries.PlotTypeEnum.Full) Then
                    mainnode.SetValue(clFull, "n")
                Else
                    mainnode.SetValue(clFull, "")
                End If
                If gSeries.PlotType.HasFlag(CGraphDataSeries.PlotTypeEnum.Min) Then
                    mainnode.SetValue(clMin, "n")
                Else
                    mainnode.SetValue(clMin, "")
                End If
                If gSeries.PlotType.HasFlag(CGraphDataSeries.PlotTypeEnum.Pump) Then
                    mainnode.SetValue(clPump, "n")
                Else
                    mainnode.SetValue(clPump, "")
                End If
                If gSeries.PlotType.HasFlag(CGraphDataSeries.PlotTypeEnum.System) Then
                    mainnode.SetValue(clSystem, "n")
                Else
                    mainnode.SetValue(clSystem, "")
                End If
                If gSeries.PlotType.HasFlag(CGraphDataSeries.PlotTypeEnum.AOR) Then
                    mainnode.SetValue(clAOR, "n")
                Else
                    mainnode.SetValue(clAOR, "")
                End If
                If gSeries.PlotType.HasFlag(CGraphDataSeries.PlotTypeEnum.POR) Then
                    mainnode.SetValue(clPOR, "n")
                Else
                    mainnode.SetValue(clPOR, "")
                End If

                mainnode.Tag = gSeries
                ' The child check starts from the series' Display flag, so the parent's checked
                ' state is set first and only the children reflect the saved selection.
                mainnode.Checked = gSeries.Display


            Next

            maintree.ExpandAll()

        Next
        If AllBlank Then


            ' When no series had a cell, the first series gets A1 and each later one goes two
            ' columns further along row 1.
            SetCellValues("A1")


        End If


        StatusMessage("Data Loaded")


    End Sub
    ''' <summary>
    ''' Draws a 16-pixel-high strip with one colour swatch per plot-type flag, followed by the
    ''' caption. Each slot is subWidth = 1 + 6 + 1 = 8 pixels wide, and the bitmap is 8 * 8 + 1000 =
    ''' 1064 pixels wide so long captions fit.
    ''' </summary>
    Friend Function CreatePlotTypeImage(PlotType As CGraphDataSeries.PlotTypeEnum, Caption As String) As Bitmap

        Dim BMP As Bitmap
        Dim g As System.Drawing.Graphics
        Dim iWidth As Integer = 1
        Dim iBetweenSpace = 6

        Dim subWidth As Integer = iWidth + iBetweenSpace + iWidth

        BMP = New Bitmap(8 * subWidth + 1000, 16)

        ' Fills every pixel one at a time: series rows get a white background, and the
        ' PlotTypeEnum.none rows used for parents get the system Control colour.
        For x As Integer = 0 To BMP.Width - 1
            For y As Integer = 0 To BMP.Height - 1
                If PlotType = CGraphDataSeries.PlotTypeEnum.none Then
                    BMP.SetPixel(x, y, System.Drawing.SystemColors.Control)
                Else
                    BMP.SetPixel(x, y, Color.White)
                End If
            Next
        Next


        Dim iSubstract As Integer = 0

        iSubstract = 0

        ' Swatches are drawn only for real series and only while ShowColors is on; otherwise the
        ' caption starts at x = 2.
        If PlotType <> CGraphDataSeries.PlotTypeEnum.none And ShowColors = True Then

            If PlotType.HasFlag(CGraphDataSeries.PlotTypeEnum.Composite) Then


                ' With iSubstract = 0, the Composite swatch covers x = 1 to 7 and y = 4 to 12.
                For x As Integer = iWidth + iSubstract To iBetweenSpace + iWidth + iSubstract
                    For y As Integer = 4 To 12
                        BMP.SetPixel(x, y, clComp.AppearanceCell.ForeColor)
                    Next
                Next
            End If

            ' A slot k starts at k * 8 - 1, so this System swatch covers x = 8 to 14; Corrected
            ' then covers 16 to 22, and so on.
            iSubstract = (1 * subWidth) - 1
            If PlotType.HasFlag(CGraphDataSeries.PlotTypeEnum.System) Then


                For x As Integer = iWidth + iSubstract To iBetweenSpace + iWidth + iSubstract
                    For y As Integer = 4 To 12
                        BMP.SetPixel(x, y, clSystem.AppearanceCell.ForeColor)
                    Next
                Next
            End If
            iSubstract = (2 * subWidth) - 1
            If PlotType.HasFlag(CGraphDataSeries.PlotTypeEnum.Corrected) Then


                For x As Integer = iWidth + iSubstract To iBetweenSpace + iWidth + iSubstract
                    For y As Integer = 4 To 12
                        BMP.SetPixel(x, y, clCorrected.AppearanceCell.ForeColor)
                    Next
                Next
            End If
            iSubstract = (3 * subWidth) - 1
            If PlotType.HasFlag(CGraphDataSeries.PlotTypeEnum.Pump) Then


                For x As Integer = iWidth + iSubstract To iBetweenSpace + iWidth + iSubstract
                    For y As Integer = 4 To 12
                        BMP.SetPixel(x, y, clPump.AppearanceCell.ForeColor)
                    Next
                Next
            End If
            iSubstract = (4 * subWidth) - 1

            If PlotType.HasFlag(CGraphDataSeries.PlotTypeEnum.Full) Then


                For x As Integer = iWidth + iSubstract To iBetweenSpace + iWidth + iSubstract
                    For y As Integer = 4 To 12
                        BMP.SetPixel(x, y, Me.clFull.AppearanceCell.ForeColor)
                    Next
                Next
            End If

            iSubstract = (4 * subWidth) - 1

            If PlotType.HasFlag(CGraphDataSeries.PlotTypeEnum.Min) Then


                For x As Integer = iWidth + iSubstract To iBetweenSpace + iWidth + iSubstract
                    For y As Integer = 4 To 12
                        BMP.SetPixel(x, y, Me.clMin.AppearanceCell.ForeColor)
                    Next
                Next
            End If


            ' With slot 5, AOR spans x = 40 to 46. POR in slot 6 spans x = 48 to 54.
            iSubstract = (5 * subWidth) - 1
            If PlotType.HasFlag(CGraphDataSeries.PlotTypeEnum.AOR) Then

                For x As Integer = iWidth + iSubstract To iBetweenSpace + iWidth + iSubstract
                    For y As Integer = 4 To 12
                        BMP.SetPixel(x, y, clAOR.AppearanceCell.ForeColor)
                    Next
                Next
            End If

            iSubstract = (6 * subWidth) - 1
            If PlotType.HasFlag(CGraphDataSeries.PlotTypeEnum.POR) Then


                For x As Integer = iWidth + iSubstract To iBetweenSpace + iWidth + iSubstract
                    For y As Integer = 4 To 12
                        BMP.SetPixel(x, y, clPOR.AppearanceCell.ForeColor)
                    Next
                Next
            End If

            g = System.Drawing.Graphics.FromImage(BMP)
            ' The caption starts at x = 7 * 8 - 1 = 55, just after the last swatch slot ends at
            ' 54.
            g.DrawString(Caption, Me.grdMulti.Font, Brushes.Black, 7 * subWidth - 1, 2)
        Else
            g = System.Drawing.Graphics.FromImage(BMP)
            g.DrawString(Caption, Me.grdMulti.Font, Brushes.Black, 2, 2)
        End If


        ' The Graphics is disposed, but the bitmap is returned to the caller, which stores it in
        ' the grid cell.
        g.Dispose()
        Return BMP

    End Function
    ''' <summary>
    ''' Set while a parent check is being copied to its children, so the per-child events do not
    ''' each recompute every parent state.
    ''' </summary>
    Dim checkingChecks As Boolean
    Private Sub grdMulti_NodeChanged(sender As Object, e As DevExpress.XtraTreeList.NodeChangedEventArgs) Handles grdMulti.NodeChanged

        If e.ChangeType = DevExpress.XtraTreeList.NodeChangeTypeEnum.CheckedState Then


            ' Only check changes on tagged rows count, and the indeterminate state that
            ' Checkindeterminate sets on a parent is ignored so it never spreads to the children.
            If (e.Node.Tag IsNot Nothing) Then
                If e.Node.CheckState <> CheckState.Indeterminate Then

                    If TypeOf (e.Node.Tag) Is CGraphSet Then

                        checkingChecks = True
                        For Each node As DevExpress.XtraTreeList.Nodes.TreeListNode In e.Node.Nodes
                            ' Copying the parent's check to each child raises this event again for
                            ' each child, which takes the series branch below.
                            node.Checked = e.Node.Checked
                        Next
                        checkingChecks = False

                    Else

                        ' A child's series Display flag is updated as soon as its check changes,
                        ' not only when UpdateGraphs runs.
                        If TypeOf (e.Node.Tag) Is CGraphDataSeries Then CType(e.Node.Tag, CGraphDataSeries).Display = e.Node.Checked
                        If Not checkingChecks Then Checkindeterminate()

                    End If

                End If
            End If
        End If


        ' Commits any open cell editor so edits are not left pending after the check change.
        grdMulti.PostEditor()


    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Checked and Unchecked set every child; Indeterminate is reused to mean invert each child's
    ''' current check. The parents are recomputed afterwards.
    ''' </summary>
    Public Sub CheckAll(check As CheckState)
        Try
            For Each nodex As DevExpress.XtraTreeList.Nodes.TreeListNode In grdMulti.Nodes
                For Each node As DevExpress.XtraTreeList.Nodes.TreeListNode In nodex.Nodes
                    If check = CheckState.Checked Then
                        node.Checked = True
                    ElseIf check = CheckState.Unchecked Then
                        node.Checked = False
                    ElseIf check = CheckState.Indeterminate Then
                        node.Checked = Not node.Checked
                    End If


                Next
            Next


            Checkindeterminate()
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' A parent becomes Unchecked when no child is checked, Checked when no child is unchecked, and
    ''' Indeterminate when there is a mix. A parent with no children has zero checked children, so
    ''' it becomes Unchecked.
    ''' </summary>
    Public Sub Checkindeterminate()
        Try
            For Each nodex As DevExpress.XtraTreeList.Nodes.TreeListNode In grdMulti.Nodes
                Dim checked As Integer = 0
                Dim unchecked As Integer = 0

                For Each node As DevExpress.XtraTreeList.Nodes.TreeListNode In nodex.Nodes
                    If node.Checked Then
                        checked += 1
                    Else
                        unchecked += 1
                    End If
                Next
                If checked = 0 Then
                    nodex.CheckState = CheckState.Unchecked
                ElseIf unchecked = 0 Then
                    nodex.CheckState = CheckState.Checked
                Else
                    nodex.CheckState = CheckState.Indeterminate
                End If
            Next
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Changes only the children marked "n" in the given column, leaving all others as they are. An
    ''' indeterminate toolbar state does nothing.
    ''' </summary>
    Friend Sub CheckTag(col As DevExpress.XtraTreeList.Columns.TreeListColumn, check As CheckState)
        If check = CheckState.Indeterminate Then Exit Sub
        Try
            For Each nodex As DevExpress.XtraTreeList.Nodes.TreeListNode In grdMulti.Nodes
                For Each node As DevExpress.XtraTreeList.Nodes.TreeListNode In nodex.Nodes
                    If node.GetValue(col) = "n" Then
                        If check = CheckState.Checked Then
                            node.Checked = True
                        Else
                            node.Checked = False
                        End If
                    End If
                Next
            Next
            Checkindeterminate()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub tbCheckALL_Click(sender As Object, e As EventArgs) Handles tbCheckALL.Click
        CheckAll(CheckState.Checked)
    End Sub

    Private Sub tbCheckNone_Click(sender As Object, e As EventArgs) Handles tbCheckNone.Click
        CheckAll(CheckState.Unchecked)
    End Sub

    Private Sub tbInvert_Click(sender As Object, e As EventArgs) Handles tbInvert.Click
        CheckAll(CheckState.Indeterminate)
    End Sub

    Private Sub tbCompo_Click(sender As Object, e As EventArgs) Handles tbCompo.Click
        CheckTag(clComp, tbCompo.CheckState)

    End Sub

    Private Sub tbSystem_Click(sender As Object, e As EventArgs) Handles tbSystem.Click

        CheckTag(clSystem, tbSystem.CheckState)

    End Sub



    Private Sub tbCorrected_Click(sender As Object, e As EventArgs) Handles tbCorrected.Click
        CheckTag(clCorrected, tbCorrected.CheckState)

    End Sub

    ''' <summary>
    ''' The Individual toolbar button drives the Pump column.
    ''' </summary>
    Private Sub tbPump_Click(sender As Object, e As EventArgs) Handles tbIndividual.Click
        CheckTag(clPump, tbIndividual.CheckState)

    End Sub

    Private Sub tbFull_Click(sender As Object, e As EventArgs) Handles tbFull.Click
        CheckTag(clFull, tbFull.CheckState)

    End Sub

    Private Sub tbAOR_Click(sender As Object, e As EventArgs) Handles tbAOR.Click
        CheckTag(clAOR, tbAOR.CheckState)

    End Sub

    Private Sub tbPOR_Click(sender As Object, e As EventArgs) Handles tbPOR.Click
        CheckTag(clPOR, tbPOR.CheckState)

    End Sub

    Private Sub tbEff_Click(sender As Object, e As EventArgs) Handles tbEff.Click
        CheckTag(clEfficiency, tbEff.CheckState)

    End Sub

    Private Sub chk_CheckedChanged(sender As Object, e As EventArgs) Handles chkSystem.CheckedChanged, chkMin.CheckedChanged, chkPump.CheckedChanged, chkPor.CheckedChanged, chkFull.CheckedChanged, chkCorrected.CheckedChanged, chkAor.CheckedChanged, chkComposite.CheckedChanged, chkComposite.CheckedChanged
        ' Late-bound: reads CheckState and Tag from whichever checkbox raised the event. The Tag
        ' holds the column that LoadAll assigned.
        Dim check As CheckState = sender.checkstate


        If check = CheckState.Indeterminate Then Exit Sub
        Try
            Dim col As DevExpress.XtraTreeList.Columns.TreeListColumn = sender.tag

            For Each nodex As DevExpress.XtraTreeList.Nodes.TreeListNode In grdMulti.Nodes
                For Each node As DevExpress.XtraTreeList.Nodes.TreeListNode In nodex.Nodes
                    ' Same selection rule as CheckTag: only rows marked "n" in the checkbox's
                    ' column are checked or unchecked.
                    If node.GetValue(col) = "n" Then
                        If check = CheckState.Checked Then
                            node.Checked = True
                        Else
                            node.Checked = False
                        End If
                    End If
                Next
            Next
            Checkindeterminate()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub tbCollapse_Click(sender As Object, e As EventArgs) Handles tbCollapse.Click
        For Each nodex As DevExpress.XtraTreeList.Nodes.TreeListNode In grdMulti.Nodes

            nodex.Expanded = False

        Next

    End Sub

    Private Sub tbExpand_Click(sender As Object, e As EventArgs) Handles tbExpand.Click
        For Each nodex As DevExpress.XtraTreeList.Nodes.TreeListNode In grdMulti.Nodes

            nodex.Expanded = True

        Next
    End Sub

    Friend Property ShowColors As Boolean = True

    Private Sub tbShowColors_Click(sender As Object, e As EventArgs) Handles tbShowColors.Click
        ' The tree is rebuilt because the swatches are baked into the plot-type bitmaps when they
        ' are created.
        ShowColors = tbShowColors.Checked
        LoadAll()
    End Sub
    ''' <summary>
    ''' Must run before Export or before closing with a result, because the grid values reach the
    ''' series objects only here.
    ''' </summary>
    Public Sub UpdateGraphs()

        ' Commits an in-progress sheet or cell edit so the value just typed is the one read below.
        grdMulti.PostEditor()

        Try
            For Each nodex As DevExpress.XtraTreeList.Nodes.TreeListNode In grdMulti.Nodes
                For Each node As DevExpress.XtraTreeList.Nodes.TreeListNode In nodex.Nodes
                    ' Assumes every child row is tagged with a CGraphDataSeries. If one row fails,
                    ' the Catch skips the remaining rows.
                    Dim gData As CGraphDataSeries = node.Tag
                    gData.Display = node.Checked
                    gData.Sheet = node.GetValue(clSheet).ToString.Trim
                    ' The cell is stored upper-cased and trimmed, and the sheet only trimmed,
                    ' matching how MenuClick treats typed input.
                    gData.Cell = node.GetValue(clCell).ToString.ToUpper.Trim

                Next
            Next
        Catch ex As Exception
        End Try

        Try

            ' The form options are saved on the CGraphGroup of the graph list's selected node. If
            ' nothing is selected, the cast fails and all of these assignments are skipped.
            CType(FORMMDI.GraphList.lst_Current.SelectedNode.Tag, CGraphGroup).ShowHeaders = Me.chkHeaders.Checked
            CType(FORMMDI.GraphList.lst_Current.SelectedNode.Tag, CGraphGroup).ExcelPath = txtWorkbook.Text
            CType(FORMMDI.GraphList.lst_Current.SelectedNode.Tag, CGraphGroup).ShowColorChecks = ShowColors
            CType(FORMMDI.GraphList.lst_Current.SelectedNode.Tag, CGraphGroup).ShowScenarioFullPath = ShowScenarioFullPath
            CType(FORMMDI.GraphList.lst_Current.SelectedNode.Tag, CGraphGroup).SortPlotsbyCurveType = SortPlotsbyCurveType
        Catch ex As Exception
        End Try
    End Sub
    Private Sub btn_Apply_Click(sender As Object, e As EventArgs) Handles btn_Apply.Click
        UpdateGraphs()

        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub
    ''' <summary>
    ''' Returns True only when the save dialog is confirmed; the chosen path is then read from
    ''' FORMMDI.CMDialogSave into txtWorkbook.
    ''' </summary>
    Public Function GetFileName() As Boolean
        GetFileName = False
        Dim result As DialogResult = DisplaySaveFileDialog("Save to Excel", "Excel Workbook (*.xlsx)|*.xlsx|All (*.*)|*.*", ".xlsx", "*.xlsx", Me, Nothing, True)

        If result = Windows.Forms.DialogResult.OK Then
            txtWorkbook.Text = FORMMDI.CMDialogSave.FileName
            GetFileName = True
        Else
            GetFileName = False
        End If
    End Function

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles btnGetWorkbookName.Click
        GetFileName()

    End Sub
    Public Sub StatusMessage(txt As String)

        lblStatus.Text = txt
        ' Lets the label repaint during long synchronous work such as Export, which runs on the UI
        ' thread.
        My.Application.DoEvents()


    End Sub
    ''' <summary>
    ''' Converts a 1-based column number to letters. For 28: modulo = 27 Mod 26 = 1 gives "B",
    ''' dividend = CInt(27 / 26) = 1, then modulo = 0 gives "A", so the result is "AB".
    ''' </summary>
    Private Function GetExcelColumnName(ByVal columnNumber As Integer) As String

        Dim dividend As Integer = columnNumber
        Dim columnName As String = String.Empty
        Dim modulo As Integer

        While dividend > 0
            modulo = (dividend - 1) Mod 26
            columnName = Convert.ToChar(65 + modulo).ToString() & columnName
            ' dividend - modulo always leaves 26k + 1, and dividing by 26 gives k plus 1/26, which
            ' CInt rounds back down to k.
            dividend = CInt(((dividend - modulo) / 26))
        End While

        Return columnName

    End Function
    ''' <summary>
    ''' The reverse conversion: the first letter is weighted by 26 to the power (length - 1), and
    ''' the rest is handled recursively. "AB" gives 26 * 1 + 2 = 28, and "ABC" gives 676 +
    ''' GetExcelColumnNumber("BC") = 676 + 55 = 731.
    ''' </summary>
    Friend Function GetExcelColumnNumber(ByVal columnName As String) As Long

        Dim name1() As Char = columnName.ToUpper.ToCharArray

        Dim number As Int64 = CLng(Math.Pow(26, name1.Length - 1)) * (Convert.ToInt32((name1(0))) - 64) _
            + (If(name1.Length > 2, GetExcelColumnNumber(columnName.Substring(1, columnName.Length - 1)), If(name1.Length = 2, Convert.ToInt32((name1(name1.Length - 1))) - 64, 0)))


        Return number

    End Function
    ''' <summary>
    ''' Opens the workbook named in txtWorkbook, or creates one if the file is missing, then writes
    ''' each checked series as a two-column block at its sheet and cell. Returns False if opening
    ''' fails or the final save throws.
    ''' </summary>
    Public Function Export() As Boolean

        ' Maps sheet names to worksheets already found or created in this export, so series
        ' sharing a sheet reuse one worksheet.
        Dim sheets As New System.Collections.Hashtable

        Dim xlApp As New Microsoft.Office.Interop.Excel.Application
        Dim xlbook As Microsoft.Office.Interop.Excel.Workbook
        Dim xlsheet As Microsoft.Office.Interop.Excel.Worksheet

        Dim blnnew As Boolean = False

        Dim workbookpathfile As Object = txtWorkbook.Text

        StatusMessage("Opening/Creating Excel File...")

        Try

            Me.Cursor = Cursors.WaitCursor

            If System.IO.File.Exists(workbookpathfile) = True Then
                xlbook = xlApp.Workbooks.Open(workbookpathfile)
            Else
                xlbook = xlApp.Workbooks.Add
                ' Marks the workbook as new so the Finally block saves it under the chosen path
                ' with SaveAs.
                blnnew = True
            End If

            For Each nodex As DevExpress.XtraTreeList.Nodes.TreeListNode In grdMulti.Nodes
                Dim GraphSet As CGraphSet = nodex.Tag
                For Each node As DevExpress.XtraTreeList.Nodes.TreeListNode In nodex.Nodes
                    If node.Checked Then
                        Try
                            Dim sheet As String = node.GetValue(clSheet).ToString
                            Dim cell As String = node.GetValue(clCell).ToString


                            StatusMessage("Opening/Creating Worksheet: " & sheet & "...")

                            If sheets.Contains(sheet) Then
                                xlsheet = sheets(sheet)
                            Else

                                ' Looks for an existing sheet with an exact name match, and adds
                                ' one only when none is found.
                                For Each xlSheet1 As Microsoft.Office.Interop.Excel.Worksheet In xlbook.Sheets
                                    If xlSheet1.Name = sheet Then xlsheet = xlSheet1
                                Next

                                If xlsheet Is Nothing Then
                                    xlsheet = xlbook.Worksheets.Add
                                    xlsheet.Name = sheet
                                End If

                                sheets.Add(sheet, xlsheet)

                            End If


                            StatusMessage("Setting Values: " & sheet & ", " & cell & "...")


                            Dim gSeries As CGraphDataSeries = node.Tag


                            ' The cell text is resolved by Excel itself, so any reference the
                            ' worksheet accepts works; with headers on, B3 gives header rows 3 to
                            ' 5 and data from row 6 in columns B and C.
                            Dim iCol As Integer = xlsheet.Range(cell).Column
                            Dim iRow As Integer = xlsheet.Range(cell).Row


                            If chkHeaders.Checked Then

                                xlsheet.Range(xlsheet.Cells(iRow, iCol), xlsheet.Cells(iRow, iCol)).Value2 = GraphSet.ScenarioData.ScenarioFullPath
                                iRow += 1
                                xlsheet.Range(xlsheet.Cells(iRow, iCol), xlsheet.Cells(iRow, iCol)).Value2 = gSeries.LegendText
                                iRow += 1

                                ' The X and Y axis captions go side by side on the third header
                                ' row, above the two data columns.
                                xlsheet.Range(xlsheet.Cells(iRow, iCol), xlsheet.Cells(iRow, iCol)).Value2 = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, JUNCTION.FlowParameterText(GraphSet.FlowType, 0), "", "", "", "") & " (" & GraphSet.XUnits & ")"

                                xlsheet.Range(xlsheet.Cells(iRow, iCol + 1), xlsheet.Cells(iRow, iCol + 1)).Value2 = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, JUNCTION.PressureParameterText(GraphSet.PressureType, 2, 0, False), "", "", "", "") & " (" & GraphSet.YUnits & ")"
                                iRow += 1

                            End If

                            ' The whole point array is written in one range assignment covering
                            ' Points.Count rows and two columns.
                            xlsheet.Range(xlsheet.Cells(iRow, iCol), xlsheet.Cells(iRow + gSeries.Points.Count - 1, iCol + 1)).Value2 = gSeries.GetPointArray


                            ' Cleared so the next series that is not in the cache starts its name
                            ' search from Nothing instead of reusing this worksheet.
                            xlsheet = Nothing

                        Catch ex As Exception
                            ' A failure on one series skips only that series; the rest of the
                            ' export goes on.
                            xlsheet = Nothing
                        End Try
                    End If

                Next


            Next

            ''''''''End of data manipulation'''''''''''
            StatusMessage("Export Succeded")
            Export = True

        Catch ex As Exception
            ShowMessage(ex, Me, "")
            StatusMessage("Export Failed")
            Export = False
        Finally
            Try
                If blnnew Then
                    ' Only a workbook created during this export needs SaveAs; an existing file is
                    ' saved when it is closed below.
                    xlbook.SaveAs(workbookpathfile)
                End If

            Catch ex As Exception
                ShowMessage(ex, Me, "")
                Export = False

            End Try
            ' Closing with SaveChanges set to True writes the data into an existing workbook
            ' without prompting.
            If xlbook IsNot Nothing Then xlbook.Close(True)
            xlApp.Quit()

            ' The COM references are released and Excel is quit even after a failure, so no hidden
            ' Excel process is left running.
            ReleaseObject(xlsheet)
            ReleaseObject(xlbook)
            ReleaseObject(xlApp)

            Me.Cursor = Cursors.Default


        End Try


    End Function
    ''' <summary>
    ''' Calls ReleaseComObject until the reference count reaches zero. A Nothing argument throws,
    ''' and that exception is swallowed.
    ''' </summary>
    Private Sub ReleaseObject(ByVal obj As Object)
        Try
            Dim intRel As Integer = 0
            Do
                intRel = System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            Loop While intRel > 0
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub
    Private Sub mnuGenerateExcel_Click(sender As Object, e As EventArgs) Handles mnuGenerateExcel.Click
        ' The export runs only when the workbook's folder exists. Otherwise the missing folder is
        ' reported and the form stays open.
        If System.IO.Directory.Exists(CommonFiles.GetFolderPathOnly(txtWorkbook.Text)) Then

            UpdateGraphs()
            ' On a failed export the form stays open; Export has already shown the error.
            If Not Export() Then Exit Sub
            GC.Collect()
            GC.WaitForPendingFinalizers()


            COMMON.ShowMessage("Export Complete", 0, 48, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Me.Close()
        Else

            Dim sb As New Text.StringBuilder
            sb.AppendLine("Excel Folder Does Not Exist:")
            sb.AppendLine()
            sb.AppendLine(CommonFiles.GetFolderPathOnly(txtWorkbook.Text))
            COMMON.ShowMessage(sb.ToString, 0, 48, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

        End If

    End Sub
    Private Sub mnuGenerate_Click(sender As Object, e As EventArgs) Handles mnuGenerate.Click


        UpdateGraphs()

        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub
    Private Sub mnuGenerateReset_Click(sender As Object, e As EventArgs) Handles mnuGenResetFormat.Click


        UpdateGraphs()

        ' Yes, rather than OK, lets the caller tell generate-with-format-reset apart from a plain
        ' generate.
        DialogResult = Windows.Forms.DialogResult.Yes
        Close()
    End Sub

    Private Sub mnuGenerateToCSVFile_Click(sender As Object, e As EventArgs) Handles mnuGenerateAndExcel.Click

        UpdateGraphs()
        ' This path does no folder check and closes with OK once the export succeeds.
        If Not Export() Then Exit Sub
        GC.Collect()
        GC.WaitForPendingFinalizers()


        ShowMessage("Operations Complete", 0, 48, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

        DialogResult = Windows.Forms.DialogResult.OK
        Close()

    End Sub
    Friend Property ShowScenarioFullPath As Boolean = True

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles tbShowScenarioFullPath.Click
        ' The tree is rebuilt so parent captions switch between the full scenario path and the
        ' scenario name.
        ShowScenarioFullPath = tbShowScenarioFullPath.Checked
        LoadAll()
    End Sub

    Private Sub ToolStripButton1_Click_1(sender As Object, e As EventArgs) Handles ToolStripButton1.Click


        Dim sb As New System.Text.StringBuilder
        sb.AppendLine("This action will reset the Multi-scenario Graph Settings to the default values.")
        sb.AppendLine()
        sb.AppendLine("Do you want to proceed?")

        ' Button code 4 asks Yes/No; everything below runs only on Yes.
        If COMMON.ShowMessage(sb.ToString, 4, 48, Me, -1, MessageBoxDefaultButton.Button1, Nothing) = DialogResult.Yes Then

            Dim val As CGraphGroup = CType(FORMMDI.GraphList.lst_Current.SelectedNode.Tag, CGraphGroup)
            val.Format.SetProperties("")

            ' The options are reset before LoadAll so the rebuilt tree already uses the defaults:
            ' no colours, full paths, no sorting.
            tbShowColors.Checked = False
            ShowColors = False
            tbShowScenarioFullPath.Checked = True
            ShowScenarioFullPath = True
            chkHeaders.Checked = True
            chkSingleXColumn.Checked = False

            tbSortPlotsByCurveType.Checked = False
            SortPlotsbyCurveType = False
            LoadAll()

            For Each nodex As DevExpress.XtraTreeList.Nodes.TreeListNode In grdMulti.Nodes
                ' After the rebuild, every scenario and series is checked again, and then sheets
                ' and cells return to Sheet1 and A1, C1, E1 and so on.
                nodex.CheckAll()
            Next
            SetSheetValues("Sheet1")
            SetCellValues("A1")

        End If
    End Sub

    Private Sub txtWorkbook_TextChanged(sender As Object, e As EventArgs) Handles txtWorkbook.TextChanged
        ' Uses the same folder test as mnuGenerateExcel, so the box is shaded exactly when that
        ' export would be refused.
        If System.IO.Directory.Exists(CommonFiles.GetFolderPathOnly(txtWorkbook.Text)) Then
            txtWorkbook.BackColor = SystemColors.Control
        Else
            txtWorkbook.BackColor = Color.MistyRose
        End If

    End Sub
    ''' <summary>
    ''' Only copied to the CGraphGroup by UpdateGraphs; the tree itself is not reordered here.
    ''' </summary>
    Friend Property SortPlotsbyCurveType As Boolean = True

    Private Sub tbSortPlotsByCurveType_Click(sender As Object, e As EventArgs) Handles tbSortPlotsByCurveType.Click

        SortPlotsbyCurveType = tbSortPlotsByCurveType.Checked

    End Sub
End Class
