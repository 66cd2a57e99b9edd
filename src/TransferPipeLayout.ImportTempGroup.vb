' Import places the components held in PCFObjs onto the workspace diagram in one of two modes. In
' preview mode it builds temporary pipes and junctions, gathers them into TempGrp and adds that
' group to the diagram document. In commit mode it places only the components that still have a
' visible entry in TempObjects, so a preview must have filled TempObjects first; it then selects
' the placed objects, clears the temporaries and runs the change effects. Origin is shared state:
' the group's LocationChanged handler writes it, PositionTempGroup reads it, and the commit shifts
' PCFObjs by it. The remaining handlers re-run ParseFile when an option or file changes, keep the
' grid's check column in sync through CheckSelections, and colour the grid cells.
Imports System.ComponentModel
Imports System.Text
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports Northwoods.Go
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraSpreadsheet.Model
Imports DevExpress.XtraSpreadsheet.Commands
Imports System.Math
Imports EGIS.ShapeFileLib

Partial Class TransferPipeLayout
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Commit True makes the final diagram objects and False builds the preview group. Both modes
    ''' map each component type to a junction type with the same table, with a few exceptions noted
    ''' below.
    ''' </summary>
    Public Sub Import(ByVal Commit As Boolean)
        Dim strMessage As String
        Dim i As Integer
        If Commit Then
            FlowOrientation = JunctionOrientationTypeEnum.Upper_Right
            ' The new origin is Origin moved 64 units up and left on each axis. For example,
            ' Origin (200, 300) becomes (136, 236).
            PCFObjs.ChangeOriginAndStretch(New System.Drawing.PointF(Origin.X - 64, Origin.Y - 64), 0, 0)

            FORMMDI.Focus()
            FORMMDI.SetActiveForm(FORMWorkspace)
            FORMWorkspace.DiagramWS.Selection.Clear()
            ' Snapping is turned off only in the line draw mode; other draw modes keep their
            ' current snap state.
            If WorkspacePref.PipeDrawMode = PipeDrawModeEnum.Line Then
                SetSnapToState(PipeLinePlacementSnapModeEnum.Off)
            End If

            pipeindex = 0
            ' The Import button stays disabled from here on, so the loop cannot be started a
            ' second time while it runs.
            btn_Import.Enabled = False
            Dim prgStatusForm As New ProgressBarForm
            prgStatusForm.StartPosition = FormStartPosition.CenterScreen
            prgStatusForm.SetUpProgressBarForm(AFTAppName, "Creating Pipes and Junctions. Please Wait...",
                PCFObjs.Count, False)
            prgStatusForm.Show()
            ' i counts every component from 1, skipped ones included, because all skips jump to
            ' the label where the progress is updated.
            i = 1
            For Each component As PCFObject In PCFObjs
                ' On cancel the form closes and the workspace's Import_Cancel takes over whatever
                ' was already placed. The loop then exits without running the selection and
                ' change-effect steps below.
                If prgStatusForm.Cancelled Then
                    Close()
                    FORMWorkspace.Import_Cancel()
                    Exit Sub
                End If

                ' An override of -1 means the user kept the parsed type, so a component of type
                ' None with no override has nothing to place.
                If component.PCFObjectType = PCFObjectTypeEnum.None And component.PCFObjectTypeOverride = -1 Then
                    GoTo nextcomponent
                End If

                ' Only components that got a temporary object in the preview, and whose temporary
                ' object is still visible, are committed. Hidden or never-previewed components are
                ' skipped.
                If TempObjects.ContainsKey(component.PCFUniqueIndex) = False Then
                    GoTo nextcomponent
                End If

                If TempObjects(component.PCFUniqueIndex).Visible = False Then
                    GoTo nextcomponent
                End If

                If component.PCFObjectTypeOverride = -1 Then
                    ' Bends are skipped while chk_ImportBendsAsPipes is checked. Outlet and Spray
                    ' both become SPRAY junctions, and Branch, Filter and Coupling all become
                    ' BRANCH junctions. A type not listed here places nothing.
                    Select Case component.PCFObjectType
                        Case PCFObjectTypeEnum.Pipe
                            PlacePipe(component, ChkImportToNotes.Checked, True)
                        Case PCFObjectTypeEnum.Elbow
                            PlaceJunction(JunctionTypeEnum.ELBOW, component, ChkImportToNotes.Checked, True)
                        Case PCFObjectTypeEnum.Bend
                            If chk_ImportBendsAsPipes.Checked Then
                                GoTo nextcomponent
                            Else
                                PlaceJunction(JunctionTypeEnum.ELBOW, component, ChkImportToNotes.Checked, True)
                            End If
                        Case PCFObjectTypeEnum.Reducer
                            PlaceJunction(JunctionTypeEnum.AREA_CHANGE, component, ChkImportToNotes.Checked, True)
                        Case PCFObjectTypeEnum.Tee
                            PlaceJunction(JunctionTypeEnum.TEE_AND_WYE, component, ChkImportToNotes.Checked, True)
                        Case PCFObjectTypeEnum.Valve
                            PlaceJunction(JunctionTypeEnum.VALVE, component, ChkImportToNotes.Checked, True)
                        Case PCFObjectTypeEnum.Instrument
                            PlaceJunction(JunctionTypeEnum.GENCOMP, component, ChkImportToNotes.Checked, True)
                        Case PCFObjectTypeEnum.Outlet
                            PlaceJunction(JunctionTypeEnum.SPRAY, component, ChkImportToNotes.Checked, True)
                        Case PCFObjectTypeEnum.Branch, PCFObjectTypeEnum.Filter, PCFObjectTypeEnum.Coupling
                            PlaceJunction(JunctionTypeEnum.BRANCH, component, ChkImportToNotes.Checked, True)
                        Case PCFObjectTypeEnum.AssignedPressure
                            PlaceJunction(JunctionTypeEnum.FLOW_KNOWN, component, ChkImportToNotes.Checked, True)
                        Case PCFObjectTypeEnum.CheckValve
                            PlaceJunction(JunctionTypeEnum.CHECK_VALVE, component, ChkImportToNotes.Checked, True)
                        Case PCFObjectTypeEnum.ControlValve, PCFObjectTypeEnum.ControlValveFCV, PCFObjectTypeEnum.ControlValvePRV, PCFObjectTypeEnum.ControlValvePSV
                            PlaceJunction(JunctionTypeEnum.CONTROL_VALVE, component, ChkImportToNotes.Checked, True)
                        Case PCFObjectTypeEnum.DeadEnd
                            PlaceJunction(JunctionTypeEnum.DEAD_END, component, ChkImportToNotes.Checked, True)
                        Case PCFObjectTypeEnum.HeatExch
                            PlaceJunction(JunctionTypeEnum.HEAT_EXCH, component, ChkImportToNotes.Checked, True)
                        Case PCFObjectTypeEnum.Pump
                            PlaceJunction(JunctionTypeEnum.PUMP, component, ChkImportToNotes.Checked, True)
                        Case PCFObjectTypeEnum.ReliefValve
                            PlaceJunction(JunctionTypeEnum.RELIEF_VALVE, component, ChkImportToNotes.Checked, True)
                        Case PCFObjectTypeEnum.Spray
                            PlaceJunction(JunctionTypeEnum.SPRAY, component, ChkImportToNotes.Checked, True)
                        Case PCFObjectTypeEnum.Tank
                            PlaceJunction(JunctionTypeEnum.TANK, component, ChkImportToNotes.Checked, True)
                        Case PCFObjectTypeEnum.None
                        Case Else
                            Debugger.Break()
                    End Select
                Else
                    ' In commit mode an override of Unknown means the user chose not to insert the
                    ' component, so nothing is placed.
                    If component.PCFObjectTypeOverride = JunctionTypeEnum.Unknown Then
                        GoTo nextcomponent
                    End If

                    ' The override holds a junction type value and is passed straight to
                    ' PlaceJunction.
                    PlaceJunction(component.PCFObjectTypeOverride, component, ChkImportToNotes.Checked, True)
                End If

' Skips also land here, so the bar reaches the full count. For example, with 40 components the
' seventh pass shows "7 of 40" whether or not it placed anything.
nextcomponent:
                prgStatusForm.UpdateProgressBar(i)
                prgStatusForm.UpdateInfoLabelText("Creating Pipes and Junctions. Please wait..." &
                                                  i & " of " & PCFObjs.Count)
                i = i + 1
            Next

            prgStatusForm.Close()

            ' The placed objects are selected before TempObjectsClear empties their lists: the
            ' change effects below join the selected junctions to their pipes, then the pipes to
            ' their junctions.
            SelectAll()
            TempObjectsClear()

            FORMMDI.Focus()
            FORMMDI.SetActiveForm(FORMWorkspace)

            ' Model, junction and pipe effects run in this order, after the selection has been
            ' built by SelectAll.
            ModelChangeEffect(-1, False, False)
            JctChangeEffect(0, True)
            PipeChangeEffect(0, True)

            FORMWorkspace.UpdateSelectionCount(True, True)
            ' Setting the index to -1 raises lstFiles_SelectedIndexChanged when the index actually
            ' changes. That clears the temporaries again and re-parses, and it skips the zoom
            ' block because the index is -1.
            lstFiles.SelectedIndex = -1

            'check for unknown units and prompt you to add that units
            'just need to call for pipe unit for PCF
            Call CheckModelUnits(strMessage)

            'report if any units are missing
            If String.IsNullOrEmpty(strMessage) = False Then
                Dim sb As New StringBuilder
                sb.AppendLine("The following components had units which were not in your Unit Configuration.")
                sb.AppendLine("The units found were added to your configuration.")
                sb.AppendLine(strMessage)
                ShowMessage(sb.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            End If

        Else

            ' The preview walks every component with no visibility filter and no progress bar. It
            ' differs from the commit in two places: Branch, Filter and Coupling are also skipped
            ' when the bends option is checked and CurrentAppNumber is 9, and an Unknown override
            ' still calls PlaceJunction.
            For Each component As PCFObject In PCFObjs
                If component.PCFObjectTypeOverride = -1 Then
                    Select Case component.PCFObjectType
                        Case PCFObjectTypeEnum.Pipe
                            PlacePipe(component, ChkImportToNotes.Checked, False)
                        Case PCFObjectTypeEnum.Elbow
                            PlaceJunction(JunctionTypeEnum.ELBOW, component, ChkImportToNotes.Checked, False)
                        Case PCFObjectTypeEnum.Bend
                            If chk_ImportBendsAsPipes.Checked Then
                                GoTo nextcomponentinsert
                            Else
                                PlaceJunction(JunctionTypeEnum.ELBOW, component, ChkImportToNotes.Checked, False)
                            End If
                        Case PCFObjectTypeEnum.Reducer
                            PlaceJunction(JunctionTypeEnum.AREA_CHANGE, component, ChkImportToNotes.Checked, False)
                        Case PCFObjectTypeEnum.Tee
                            PlaceJunction(JunctionTypeEnum.TEE_AND_WYE, component, ChkImportToNotes.Checked, False)
                        Case PCFObjectTypeEnum.Valve
                            PlaceJunction(JunctionTypeEnum.VALVE, component, ChkImportToNotes.Checked, False)
                        Case PCFObjectTypeEnum.Instrument
                            PlaceJunction(JunctionTypeEnum.GENCOMP, component, ChkImportToNotes.Checked, False)
                        Case PCFObjectTypeEnum.Outlet
                            PlaceJunction(JunctionTypeEnum.SPRAY, component, ChkImportToNotes.Checked, False)
                        Case PCFObjectTypeEnum.Branch, PCFObjectTypeEnum.Filter, PCFObjectTypeEnum.Coupling
                            If chk_ImportBendsAsPipes.Checked And CurrentAppNumber = 9 Then
                                'only for GC do we really want to lump branches and legs together as pipes,
                                'as branches are real entities
                                GoTo nextcomponentinsert
                            Else
                                PlaceJunction(JunctionTypeEnum.BRANCH, component, ChkImportToNotes.Checked, False)
                            End If

                        Case PCFObjectTypeEnum.DeadEnd
                            PlaceJunction(JunctionTypeEnum.DEAD_END, component, ChkImportToNotes.Checked, False)
                        Case PCFObjectTypeEnum.AssignedPressure
                            PlaceJunction(JunctionTypeEnum.FLOW_KNOWN, component, ChkImportToNotes.Checked, False)
                        Case PCFObjectTypeEnum.HeatExch
                            PlaceJunction(JunctionTypeEnum.HEAT_EXCH, component, ChkImportToNotes.Checked, False)
                        Case PCFObjectTypeEnum.Tank
                            PlaceJunction(JunctionTypeEnum.TANK, component, ChkImportToNotes.Checked, False)
                        Case PCFObjectTypeEnum.ControlValve,
                             PCFObjectTypeEnum.ControlValvePSV,
                             PCFObjectTypeEnum.ControlValveFCV,
                             PCFObjectTypeEnum.ControlValvePRV
                            PlaceJunction(JunctionTypeEnum.CONTROL_VALVE, component, ChkImportToNotes.Checked, False)
                        Case PCFObjectTypeEnum.ReliefValve
                            PlaceJunction(JunctionTypeEnum.RELIEF_VALVE, component, ChkImportToNotes.Checked, False)
                        Case PCFObjectTypeEnum.CheckValve
                            PlaceJunction(JunctionTypeEnum.CHECK_VALVE, component, ChkImportToNotes.Checked, False)
                        Case PCFObjectTypeEnum.Spray
                            PlaceJunction(JunctionTypeEnum.SPRAY, component, ChkImportToNotes.Checked, False)
                        Case PCFObjectTypeEnum.Pump
                            PlaceJunction(JunctionTypeEnum.PUMP, component, ChkImportToNotes.Checked, False)
                        Case PCFObjectTypeEnum.None
                    End Select
                Else
                    If component.PCFObjectTypeOverride = JunctionTypeEnum.Unknown Then
                        'the user decided to not insert this component into the layout.
                        PlaceJunction(JunctionTypeEnum.Unknown, component, ChkImportToNotes.Checked, False)
                        GoTo nextcomponentinsert
                    End If

                    ' Any other override is placed as its junction type, as in the commit.
                    PlaceJunction(component.PCFObjectTypeOverride, component, ChkImportToNotes.Checked, False)
                End If
nextcomponentinsert:
            Next
            ' Every temporary pipe and junction recorded in the group's lists is added as a child
            ' of the group. This lets the single Document.Add below put all of them on the diagram
            ' together.
            For Each item As TempPipe In TempGrp.PipeObjects
                TempGrp.Add(item)
            Next
            For Each item As TempJct In TempGrp.JctObjects
                TempGrp.Add(item)
            Next
            FORMWorkspace.DiagramWS.Document.Add(TempGrp)

            ' The group and its label are moved to Origin before the selection state is refreshed
            ' and the grid repainted.
            PositionTempGroup()
            CheckSelections()
            grdPCFObjects.Invalidate()
            ' The handler is removed before it is added so that repeated previews on the same
            ' group keep a single subscription. In VB, removing a handler that was never attached
            ' does nothing.
            RemoveHandler TempGrp.LocationChanged, AddressOf TempGroupLocationChanged
            AddHandler TempGrp.LocationChanged, AddressOf TempGroupLocationChanged
        End If 'Commit is True

    End Sub

    ''' <summary>
    ''' Dragging the preview group updates Origin, and the next commit shifts PCFObjs by this new
    ''' value.
    ''' </summary>
    Public Sub TempGroupLocationChanged(ByVal loc As System.Drawing.PointF)
        Origin = loc
    End Sub

    ''' <summary>
    ''' The label is set to the same point as the group, so it sits at the group's origin.
    ''' </summary>
    Public Sub PositionTempGroup()
        TempGrp.Position = Origin
        TempGrp.Label.Position = Origin
    End Sub
    ''' <summary>
    ''' A changed option alters what ParseFile produces, so the file is parsed again.
    ''' </summary>
    Private Sub Opt_CheckedChanged(sender As Object, e As EventArgs)
        ParseFile()
    End Sub
    ''' <summary>
    ''' Moves the pending junctions and pipes into the diagram selection and marks each one
    ''' Selected, then rebuilds the selected arrays and the counts. Any exception ends the remaining
    ''' steps without a message.
    ''' </summary>
    Public Sub SelectAll()
        Try
            For Each Jct As CJctCommon In TempSelectedJunctions
                Jct.Selected = True
                FORMWorkspace.DiagramWS.Selection.Add(Jct.GoJunction.Image)
            Next
            ' Each list is cleared only after its loop finishes, because a list cannot change
            ' while For Each is walking it.
            TempSelectedJunctions.Clear()

            For Each Pipe As CPipe In TempSelectedPipes
                Pipe.Selected = True
                FORMWorkspace.DiagramWS.Selection.Add(Pipe.GoPipe)
            Next
            TempSelectedPipes.Clear()

            SetSelectedArrays()
            FORMWorkspace.UpdateSelectionCount(True, True)
        Catch ex As Exception
        End Try
    End Sub


    Private Sub btn_Cancel_Click(sender As Object, e As EventArgs) Handles btn_Cancel.Click

        ' The temporary objects are removed from the diagram before the form closes, so none of
        ' them are left behind.
        TempObjectsClear()
        Close()
    End Sub

    ''' <summary>
    ''' Resets the preview state: the diagram objects, the group, the pending selections, pipemod
    ''' and the statistics fields shown on the form.
    ''' </summary>
    Public Sub TempObjectsClear()
        'Removes the temporary objects from the diagram
        For Each GoObject As GoObject In TempObjects.Values
            FORMWorkspace.DiagramWS.Document.Remove(GoObject)
        Next
        ' The old group is removed and replaced with an empty one. The new group has no
        ' LocationChanged handler until the next preview attaches it.
        FORMWorkspace.DiagramWS.Document.Remove(TempGrp)
        TempGrp = New TempGroup
        TempSelectedJunctions.Clear()
        TempSelectedPipes.Clear()
        TempObjects.Clear()
        pipemod = Nothing
        lstProperties.Items.Clear()
        ' The pipe statistics boxes return to "0" and their unit labels are emptied, ready for the
        ' next parse.
        txtMinPipe.Text = "0"
        txtMaxPipe.Text = "0"
        lblMinMaxPipeUnits.Text = ""
        lblSmallestPipeLengthUnits.Text = ""
        txtIgnoredPipeCount.Text = "0"

    End Sub

    Private Sub btn_CaesarProperties_Click(sender As Object, e As EventArgs) Handles btn_CaesarProperties.Click
        ' The properties dialog is opened only in CNF usage, and it is handed this form's CNF
        ' object.
        If FormUsage = FormUsageEnum.FormUsageENumCNF Then
            Dim frmCNFProps As TransferPipeLayoutCNFProperties
            frmCNFProps = New TransferPipeLayoutCNFProperties
            frmCNFProps.CNF = Me.CNF

            frmCNFProps.ShowDialog()
        End If
    End Sub

    Private Sub btn_Help_Click(sender As Object, e As EventArgs) Handles btn_Help.Click
        ' Each usage opens its own help topic. GIS usage has no case here, so the Help button does
        ' nothing in that mode.
        Select Case FormUsage
            Case FormUsageEnum.FormUsageENumCNF
                Get_Help(10734)
            Case FormUsageEnum.FormUsageENumPCF
                Get_Help(10735)
            Case FormUsageEnum.FormUsageENumEPA
                Get_Help(10736)
        End Select
    End Sub

    Private Sub btn_TroubleShooting_Click(sender As Object, e As EventArgs) Handles btn_TroubleShooting.Click
        ' Opens the online page that matches the current usage through Process.Start.
        Select Case FormUsage
            Case FormUsageEnum.FormUsageENumCNF
                System.Diagnostics.Process.Start("https://www.vendor.example/learning-center/CNF")
            Case FormUsageEnum.FormUsageENumPCF
                System.Diagnostics.Process.Start("https://www.vendor.example/learning-center/PCF")
            Case FormUsageEnum.FormUsageENumEPA
                System.Diagnostics.Process.Start("https://www.vendor.example/learning-center/EPA")
            Case FormUsageEnum.FormUsageENumGIS
                System.Diagnostics.Process.Start("https://www.vendor.example/learning-center/GIS")
        End Select
    End Sub

    ''' <summary>
    ''' This option decides whether bends are skipped both when placing and when drawing the grid,
    ''' so the file is parsed again.
    ''' </summary>
    Private Sub chk_ImportBendsAsPipes_CheckedChanged(sender As Object, e As EventArgs) Handles chk_ImportBendsAsPipes.CheckedChanged
        ParseFile()
    End Sub
    Private Sub lstFiles_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstFiles.SelectedIndexChanged
        'clear the table before loading up the new one
        If FormUsage = FormUsageEnum.FormUsageENumEPA Then
            ChkAutoScale.Checked = False
        Else
            ChkAutoScale.Checked = True
        End If
        ' The smallest-length and smallest-diameter values go back to 0 before the new file is
        ' parsed, so values left over from the previous file do not apply to it.
        txtSmallestPipeLength.Text = 0
        txtSmallestPipeDiameter.Text = 0
        TempObjectsClear()
        ParseFile()


        ' This block runs only when a file is selected and auto-zoom is unchecked. Dividing the
        ' fit scale by 1.1 leaves a margin: a fit scale of 1.1 becomes 1.0. The view then scrolls
        ' to a 100 by 100 area at Origin.
        If lstFiles.SelectedIndex > -1 And chkAutoZoom.Checked = False Then
            FORMMenus.DoZoom("Fit", FORMWorkspace.DiagramWS)
            FORMWorkspace.DiagramWS.DocScale = FORMWorkspace.DiagramWS.DocScale / 1.1
            FORMWorkspace.DiagramWS.ScrollRectangleToVisible(New System.Drawing.RectangleF(Origin.X, Origin.Y, 100, 100))
            btn_CaesarProperties.Enabled = True
        End If

    End Sub

    Private Sub grdPCFObjects_OwnerDrawCell(sender As Object, e As C1.Win.C1FlexGrid.OwnerDrawCellEventArgs) Handles grdPCFObjects.OwnerDrawCell
        DrawCell(grdPCFObjects, e)
    End Sub

    ''' <summary>
    ''' Paints one grid cell. Row 0 and column 0 get the icon brush. In column 2 the current row is
    ''' light green. In other cells a checked row uses the highlight colours, an ignored component
    ''' has grey text, an overridden component has red text, and any other has black text. Any
    ''' exception is swallowed.
    ''' </summary>
    Public Sub DrawCell(grd As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, e As C1.Win.C1FlexGrid.OwnerDrawCellEventArgs)
        Try

            Dim sf As New StringFormat
            sf.LineAlignment = StringAlignment.Center
            If e.Row = 0 Then

                e.Graphics.FillRectangle(brIcon, e.Bounds)
                e.DrawCell(DrawCellFlags.Border)
                e.DrawCell(DrawCellFlags.Content)

            Else
                ' RowData of each data row must hold a PCFObject; the component is read from
                ' grdPCFObjects even when a different grid is passed in.
                Dim component As PCFObject = CType(grdPCFObjects.RowData(e.Row), PCFObject)
                Dim IgnoreComponent As Boolean = False
                Dim InsertedComponent As Boolean = False
                If component.PCFObjectType = PCFObjectTypeEnum.None Then
                    IgnoreComponent = True
                End If
                ' A bend counts as ignored only while the bends option is checked. For example,
                ' original type "BEND" with the box unchecked is drawn in black.
                If component.PCFOriginalType = "BEND" And chk_ImportBendsAsPipes.Checked = True Then
                    IgnoreComponent = True
                End If
                ' Any override value other than -1 marks the row as inserted. For example, a Pipe
                ' overridden to a tee is drawn in red unless the row is checked or is the current
                ' row.
                If component.PCFObjectTypeOverride <> -1 Then
                    InsertedComponent = True
                End If
                Select Case e.Col
                    Case 0
                        e.Graphics.FillRectangle(brIcon, e.Bounds)
                        e.DrawCell(DrawCellFlags.Border)
                        e.DrawCell(DrawCellFlags.Content)
                    Case 2
                        If e.Row = grdPCFObjects.Row Then
                            e.Graphics.FillRectangle(Brushes.LightGreen, e.Bounds)
                            e.DrawCell(C1.Win.C1FlexGrid.DrawCellFlags.Border)
                            e.Graphics.DrawString(e.Text, e.Style.Font, Brushes.Black, e.Bounds, sf)
                        Else
                            If grd.GetCellCheck(e.Row, 0) = CheckEnum.Checked Then

                                e.Graphics.FillRectangle(brHiLite, e.Bounds)
                                e.DrawCell(C1.Win.C1FlexGrid.DrawCellFlags.Border)
                                e.Graphics.DrawString(e.Text, e.Style.Font, brHiLiteText, e.Bounds, sf)
                            Else
                                If IgnoreComponent = True Then
                                    e.Graphics.FillRectangle(Brushes.White, e.Bounds)
                                    e.Graphics.DrawString(e.Text, e.Style.Font, Brushes.LightGray, e.Bounds, sf)
                                Else
                                    If InsertedComponent Then
                                        e.Graphics.FillRectangle(Brushes.White, e.Bounds)
                                        e.Graphics.DrawString(e.Text, e.Style.Font, Brushes.Red, e.Bounds, sf)
                                    Else
                                        e.Graphics.FillRectangle(Brushes.White, e.Bounds)
                                        e.Graphics.DrawString(e.Text, e.Style.Font, Brushes.Black, e.Bounds, sf)
                                    End If

                                End If
                                e.DrawCell(C1.Win.C1FlexGrid.DrawCellFlags.Border)
                            End If

                        End If
                    Case Else
                        If grd.GetCellCheck(e.Row, 0) = CheckEnum.Checked Then

                            e.Graphics.FillRectangle(brHiLite, e.Bounds)
                            e.DrawCell(C1.Win.C1FlexGrid.DrawCellFlags.Border)
                            e.Graphics.DrawString(e.Text, e.Style.Font, brHiLiteText, e.Bounds, sf)
                        Else
                            If IgnoreComponent = True Then
                                e.Graphics.FillRectangle(Brushes.White, e.Bounds)
                                e.Graphics.DrawString(e.Text, e.Style.Font, Brushes.LightGray, e.Bounds, sf)
                            Else
                                If InsertedComponent Then
                                    e.Graphics.FillRectangle(Brushes.White, e.Bounds)
                                    e.Graphics.DrawString(e.Text, e.Style.Font, Brushes.Red, e.Bounds, sf)
                                Else
                                    e.Graphics.FillRectangle(Brushes.White, e.Bounds)
                                    e.Graphics.DrawString(e.Text, e.Style.Font, Brushes.Black, e.Bounds, sf)
                                End If
                            End If
                            e.DrawCell(C1.Win.C1FlexGrid.DrawCellFlags.Border)
                        End If
                End Select

            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub grdPCFObjects_CellButtonClick(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdPCFObjects.CellButtonClick
        ' The clicked cell becomes the current cell, so propsClick works on that row.
        grdPCFObjects.Row = e.Row
        grdPCFObjects.Col = e.Col
        propsClick()

    End Sub

    Private Sub btnProperties_Click(sender As Object, e As EventArgs) Handles btnProperties.Click
        propsClick()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        ' The properties form is hidden rather than closed, so it can be shown again later.
        frmProps.Hide()
    End Sub

    ''' <summary>
    ''' Pressing Enter in any of the three boxes applies the values. Leaving the box applies them
    ''' again.
    ''' </summary>
    Private Sub txtScale_KeyDown(sender As Object, e As KeyEventArgs) Handles txtScale.KeyDown, txtSmallestPipeDiameter.KeyDown, txtSmallestPipeLength.KeyDown
        If e.KeyCode = Keys.Enter Then
            UpdateValues()
        End If
    End Sub
    Private Sub txtScale_Leave(sender As Object, e As EventArgs) Handles txtScale.Leave, txtSmallestPipeDiameter.Leave, txtSmallestPipeLength.Leave
        UpdateValues()
    End Sub
    ''' <summary>
    ''' Length and diameter are held between 0 and 100000, and any non-numeric text becomes 0. Scale
    ''' is capped at 1000, and any value of zero or less or any non-numeric text becomes 100. For
    ''' example, a scale of "-5" becomes 100 and "2500" becomes 1000. After clamping, the file is
    ''' parsed again and the selections are rechecked.
    ''' </summary>
    Public Sub UpdateValues()
        If IsNumeric(txtSmallestPipeLength.Text) Then
            If Val(txtSmallestPipeLength.Text) > 100000 Then
                txtSmallestPipeLength.Text = 100000
            End If
            If Val(txtSmallestPipeLength.Text) < 0 Then
                txtSmallestPipeLength.Text = 0
            End If
        Else
            txtSmallestPipeLength.Text = 0
        End If
        If IsNumeric(txtSmallestPipeDiameter.Text) Then
            If Val(txtSmallestPipeDiameter.Text) > 100000 Then
                txtSmallestPipeDiameter.Text = 100000
            End If
            If Val(txtSmallestPipeDiameter.Text) < 0 Then
                txtSmallestPipeDiameter.Text = 0
            End If
        Else
            txtSmallestPipeDiameter.Text = 0
        End If

        If IsNumeric(txtScale.Text) Then
            If Val(txtScale.Text) > 1000 Then
                txtScale.Text = 1000
            End If
            If Val(txtScale.Text) <= 0 Then
                txtScale.Text = 100
            End If
        Else
            txtScale.Text = 100
        End If
        ParseFile()
        CheckSelections()
    End Sub

    Private Sub btnSelectNone_Click(sender As Object, e As EventArgs) Handles btnSelectNone.Click, mSelectNone.Click
        ' Row 0 is the header, so data rows start at 1. Hidden rows are unchecked as well.
        For i = 1 To grdPCFObjects.Rows - 1
            grdPCFObjects.Cell(CellPropertySettings.flexcpChecked, i, 0) = CellCheckedSettings.flexUnchecked
        Next
        CheckSelections()

    End Sub

    Private Sub btnSelectInvert_Click(sender As Object, e As EventArgs) Handles btnSelectInvert.Click, mSelectInvert.Click
        For i = 1 To grdPCFObjects.Rows - 1
            ' Invert changes only visible rows, while select all and select none also change
            ' hidden rows.
            If grdPCFObjects.RowHidden(i) = True Then
                'skip
            Else
                Dim status As CellCheckedSettings = CType(grdPCFObjects.Cell(CellPropertySettings.flexcpChecked, i, 0), CellCheckedSettings)
                If status = CellCheckedSettings.flexChecked Then
                    grdPCFObjects.Cell(CellPropertySettings.flexcpChecked, i, 0) = CellCheckedSettings.flexUnchecked
                Else
                    grdPCFObjects.Cell(CellPropertySettings.flexcpChecked, i, 0) = CellCheckedSettings.flexChecked
                End If
            End If
        Next i
        CheckSelections()

    End Sub

    Private Sub AftButtonSplit1_Click(sender As Object, e As EventArgs) Handles AftButtonSplit1.Click
        For i = 1 To grdPCFObjects.Rows - 1
            grdPCFObjects.Cell(CellPropertySettings.flexcpChecked, i, 0) = CellCheckedSettings.flexChecked
        Next
        CheckSelections()

    End Sub

    Private Sub Splitter_Paint(sender As Object, e As PaintEventArgs) Handles Splitter1.Paint, Splitter2.Paint
        Dim c As Control = sender
        Dim Angle As Integer
        ' A splitter docked to the top or bottom gets a 90-degree gradient and any other splitter
        ' gets 180 degrees, fading from its back colour to a half-dark shade.
        If c.Dock = DockStyle.Top Or c.Dock = DockStyle.Bottom Then
            Angle = 90
        Else
            Angle = 180
        End If
        ' The method exits before the brush is built, because LinearGradientBrush throws on a
        ' rectangle with no area.
        If e.ClipRectangle.IsEmpty Then Exit Sub
        Dim LGB As New Drawing2D.LinearGradientBrush(e.ClipRectangle, c.BackColor, ControlPaint.Dark(c.BackColor, 0.5), Angle)
        e.Graphics.FillRectangle(LGB, e.ClipRectangle)
        LGB.Dispose()
    End Sub

    ''' <summary>
    ''' Contracting and expanding a panel both pass it to Checkpanels.
    ''' </summary>
    Private Sub PanelContracted(p As AFTPanelXpand) Handles pnl1.PanelContracted, pnl2.PanelContracted, pnl3.PanelContracted
        Checkpanels(p)

    End Sub

    Private Sub PanelExpanded(p As AFTPanelXpand) Handles pnl1.PanelExpanded, pnl2.PanelExpanded, pnl3.PanelExpanded
        Checkpanels(p)
    End Sub

End Class
