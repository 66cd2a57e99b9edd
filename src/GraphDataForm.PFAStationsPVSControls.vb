' Manages a graph-data form's PFA pipe/station picker, its group shortcuts and the PVS pump-curve
' controls. Tree selection sets which Add buttons are enabled. The Add, Add All, double-click and
' group-menu paths all pass tree nodes to AddNode, which fills lst_PFAPipeStationSelected, and
' each path finishes with ValidateMe. CheckMisaVoSetupOK fills the shared PumpCalcList,
' CompositeItem and PumpStationInfo fields, so the AreAny...Shown helpers and GetPumpStationIndex
' depend on it having run first. PumpData is searched through its 1-based indices, and index 0
' means "not found".
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Imports DevExpress.XtraBars
Imports DevExpress.XtraCharts
Imports DevExpress.XtraCharts.Designer
Imports Northwoods.Go.Draw
Imports System.Math
Imports System.Linq

Partial Friend Class GraphDataForm
    Inherits System.Windows.Forms.Form


    Private Sub lbl_Error_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbl_Error.Click

    End Sub

    Private Sub lbl_Error_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles lbl_Error.Paint

    End Sub

    Private Sub lbl_Stacked_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbl_Stacked.Click

    End Sub

    ''' <summary>
    ''' Every path first clears the clip area to white. Red text is drawn only when the label is
    ''' disabled and more than one graph exists.
    ''' </summary>
    Private Sub lbl_Stacked_Paint(sender As Object, e As PaintEventArgs) Handles lbl_Stacked.Paint

        If lbl_Stacked.Enabled Then
            e.Graphics.Clear(Color.White)

        Else

            If FORMGraph.GetGraphs.Count > 1 Then

                e.Graphics.Clear(Color.White)
                Dim rect As New RectangleF(e.ClipRectangle.Location, e.ClipRectangle.Size)
                ' Inflating by -10 moves each edge 10 pixels inward. For example, a 200x50 clip at
                ' (0,0) becomes 180x30 at (10,10), so the wrapped text keeps a margin.
                rect.Inflate(-10, -10)
                e.Graphics.DrawString(lbl_Stacked.Text, lbl_Stacked.Font, Brushes.Red, rect)

            Else

                e.Graphics.Clear(Color.White)

            End If

        End If

    End Sub

    ''' <summary>
    ''' Setting SelectedIndex to -1 clears any list selection. If there was one,
    ''' SelectedIndexChanged fires, which disables Remove before the Add buttons are re-evaluated.
    ''' </summary>
    Private Sub tvw_PFAPipeStationSelect_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvw_PFAPipeStationSelect.AfterSelect

        lst_PFAPipeStationSelected.SelectedIndex = -1

        ' The tag must be a string of at least two characters, or Substring throws. A "px" tag
        ' disables the PFA add button.
        If e.Node.Tag.Substring(0, 2) = "px" Then
            btn_PFAPipeStationSelectAdd.Enabled = False
        Else

            ' Both sides of the And are evaluated, which is harmless because the tag already has
            ' at least two characters. "po12" disables Add, while "po1234567" and any tag not
            ' starting with "px" or "po" enable it.
            If e.Node.Tag.Substring(0, 2) = "po" And e.Node.Tag.Length <= 6 Then
                btn_PFAPipeStationSelectAdd.Enabled = False
            Else
                btn_PFAPipeStationSelectAdd.Enabled = True
            End If


        End If

        ' Add All only works from a root node (level 0), because its handler walks the children of
        ' the selected node's last child.
        If tvw_PFAPipeStationSelect.SelectedNode Is Nothing Then
            btn_PFAPipeStationSelectAddAll.Enabled = False
        Else
            If tvw_PFAPipeStationSelect.SelectedNode.Level = 0 Then
                btn_PFAPipeStationSelectAddAll.Enabled = True
            Else
                btn_PFAPipeStationSelectAddAll.Enabled = False
            End If
        End If


    End Sub

    Private Sub tvw_PFAPipeStationSelect_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvw_PFAPipeStationSelect.DoubleClick

    End Sub

    ''' <summary>
    ''' Calls the Add handler directly, so a double-click adds the node even when the Add button is
    ''' disabled. The handler never reads its sender, so passing another button has no effect.
    ''' </summary>
    Private Sub tvw_PFAPipeStationSelect_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvw_PFAPipeStationSelect.NodeMouseDoubleClick

        btn_PFAPipeStationSelectAdd_Click(btn_TransientPipeSelectAddPipe, New System.EventArgs)

    End Sub

    Private Sub btn_PFAPipeStationSelectAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_PFAPipeStationSelectAdd.Click
        ' Remove is enabled whatever AddNode did, and ValidateMe then re-checks the form state.
        AddNode(tvw_PFAPipeStationSelect.SelectedNode, lst_PFAPipeStationSelected)


        btn_PFAPipeStationSelectRemove.Enabled = True

        ValidateMe()
    End Sub

    Private Sub lst_PFAPipeStationSelected_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst_PFAPipeStationSelected.SelectedIndexChanged

        If lst_PFAPipeStationSelected.SelectedIndex >= 0 Then
            btn_PFAPipeStationSelectRemove.Enabled = True
        Else
            btn_PFAPipeStationSelectRemove.Enabled = False
        End If

        ValidateMe()

    End Sub

    Private Sub btn_PFAPipeStationSelectRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles btn_PFAPipeStationSelectRemove.Click

        ' SelectedIndex is read again after Remove, because the list may have no selection left.
        ' DirtyLegend is set only when an item was actually removed, but DirtySet is set on every
        ' click.
        With lst_PFAPipeStationSelected
            If .SelectedIndex >= 0 Then
                .AFTList.Remove(.SelectedItem)
                DirtyLegend = True
            End If
            If .SelectedIndex < 0 Then
                btn_PFAPipeStationSelectRemove.Enabled = False
            End If
        End With

        ValidateMe()

        DirtySet = True

    End Sub

    Private Sub btn_PFAPipeStationSelectRemoveAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_PFAPipeStationSelectRemoveAll.Click

        ' Unlike single removal, clearing the list leaves DirtyLegend unchanged.
        lst_PFAPipeStationSelected.AFTList.Clear()
        btn_PFAPipeStationSelectRemove.Enabled = False
        DirtySet = True
        ValidateMe()

    End Sub

    Private Sub mnuGenerateToCSVFile_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles mnuGenerateToCSVFile.Click

        ' The save dialog opens only when Generate(True) succeeds. The comma is passed as the
        ' delimiter.
        If Generate(True) Then
            Dialog.SaveGraphDataDialog(",")
        End If

    End Sub

    Private Sub btn_PFAPipeStationSelectAddAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_PFAPipeStationSelectAddAll.Click

        ' Collects the children of the selected node's last child into a separate list before the
        ' loop. Each SelectedNode assignment then fires AfterSelect for that child, so the button
        ' states follow it, and AddNode receives it. The last child stays selected afterwards.
        If tvw_PFAPipeStationSelect.SelectedNode IsNot Nothing Then
            Dim tempnodeList As New List(Of TreeNode)
            For Each child As TreeNode In tvw_PFAPipeStationSelect.SelectedNode.LastNode.Nodes()
                tempnodeList.Add(child)
            Next

            For Each child As TreeNode In tempnodeList
                tvw_PFAPipeStationSelect.SelectedNode = child
                AddNode(tvw_PFAPipeStationSelect.SelectedNode, lst_PFAPipeStationSelected)
            Next
        End If

        btn_PFAPipeStationSelectRemove.Enabled = True
        ValidateMe()

    End Sub

    ''' <summary>
    ''' Rebuilds the group menu on every click. Groups are walked 1 to NumGroups, and only groups
    ''' with at least one pipe are listed. Each item's Tag holds its group index for
    ''' GroupMenuItemClick, and the "&lt;no groups&gt;" placeholder has no handler. The menu opens
    ''' at the button's top-right corner.
    ''' </summary>
    Private Sub btn_PFA_Group_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_PFA_Group.Click

        cmGroups.Items.Clear()

        Dim TSMI As ToolStripMenuItem
        Dim i As Integer
        For i = 1 To WkspGroups.NumGroups
            If WkspGroups(i).NumPipes > 0 Then


                TSMI = New ToolStripMenuItem()
                TSMI.Text = WkspGroups(i).GroupName
                TSMI.Tag = i
                AddHandler TSMI.Click, AddressOf GroupMenuItemClick
                cmGroups.Items.Add(TSMI)

            End If

        Next

        If cmGroups.Items.Count = 0 Then
            cmGroups.Items.Add("<no groups>")
        End If

        cmGroups.Show(btn_PFA_Group.PointToScreen(New Point(0 + btn_PFA_Group.Width, 0)))


    End Sub

    ''' <summary>
    ''' Every root node's text must start with a number followed by a space: "12 Pipe A" yields 12,
    ''' and CInt throws otherwise. Roots are matched against each pipe tag in group order, so a root
    ''' that matches twice is collected twice. For each matched root, the children under its last
    ''' child are added just as Add All does.
    ''' </summary>
    Private Sub GroupMenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim TSMI As ToolStripMenuItem
        TSMI = CType(sender, ToolStripMenuItem)

        Dim tempnodeList As New List(Of TreeNode)

        For i As Integer = 1 To WkspGroups(CInt(TSMI.Tag)).NumPipes
            For Each node As TreeNode In tvw_PFAPipeStationSelect.Nodes()

                If CInt(node.Text.Split(" ")(0)) = WkspGroups(CInt(TSMI.Tag)).PipeTag(i) Then
                    tempnodeList.Add(node)
                End If

            Next

        Next

        For Each child As TreeNode In tempnodeList
            For Each subnode As TreeNode In child.LastNode.Nodes()
                tvw_PFAPipeStationSelect.SelectedNode = subnode
                AddNode(tvw_PFAPipeStationSelect.SelectedNode, lst_PFAPipeStationSelected)
            Next

        Next

        btn_PFAPipeStationSelectRemove.Enabled = True
        ValidateMe()


    End Sub

    ''' <summary>
    ''' The menu item's Tag must be a PumpData index. The item's text becomes that pump's selected
    ''' group name.
    ''' </summary>
    Public Sub GroupMenuItemClickBC(ByVal o As Object, ByVal e As System.EventArgs)

        Dim TSMI As ToolStripMenuItem
        TSMI = CType(o, ToolStripMenuItem)

        Dim int As Integer = CInt(TSMI.Tag)
        PumpData(int).GroupSelected = TSMI.Text

        ValidateMe()


    End Sub

    Public Function CheckGroupStatus(ByVal tag As Integer) As Boolean

        ' An unknown tag resolves to index 0, so PumpData(0) is tested. An empty group name counts
        ' as no group.
        If PumpData(GetPumpDataIndexFromJctTag(tag)).GroupSelected = "" Then
            CheckGroupStatus = False
        Else
            CheckGroupStatus = True
        End If

    End Function

    ''' <summary>
    ''' Linear search over 1 to NumPumpsWithFlow. Returning 0 signals "not found", which works
    ''' because real indices start at 1.
    ''' </summary>
    Private Function GetPumpDataIndexFromJctTag(ByVal JctTag As Integer) As Integer

        For i As Integer = 1 To NumPumpsWithFlow
            If PumpData(i).Number = JctTag Then
                Return i
            End If
        Next

        Return 0

    End Function

    ''' <summary>
    ''' Returns the 0-based position in PumpStationInfo. A miss also returns 0, so callers cannot
    ''' tell a miss from the first station.
    ''' </summary>
    Private Function GetPumpStationIndex(ByVal PumpJctIndex As Integer) As Integer

        Dim ctr As Integer = -1
        For Each item As PumpStationClass In PumpStationInfo
            ctr += 1
            If item.PumpJctIndex = PumpJctIndex Then Return ctr
        Next
        Return 0

    End Function


    ''' <summary>
    ''' Writes one header line per station field, then one comma-separated row per flow point
    ''' (1-based). When ShowRawData is set, it adds the raw piping flow/dP pairs. Output goes to the
    ''' debug file only when SaveToFile is True.
    ''' </summary>
    Private Sub dbgPrintPumpStationInfo(ByVal PumpStationIndex As Integer, ByVal SaveToFile As Boolean, ByVal ShowRawData As Boolean)

        With PumpStationInfo(PumpStationIndex)

            Dim OutputString As String = "PumpJctIndex =" + .PumpJctIndex.ToString
            OutputString += vbNewLine + "GroupIndex  =" + .GroupIndex.ToString
            OutputString += vbNewLine + "InletJctIndex   =" + .InletJctIndex.ToString
            OutputString += vbNewLine + "OutletJctIndex   =" + .OutletJctIndex.ToString
            OutputString += vbNewLine + "NumFlowPoints   =" + .NumFlowPoints.ToString
            OutputString += vbNewLine + "Flow, PipingdH, dEGL, PumpdH, SystemdH"

            For i As Integer = 1 To .NumFlowPoints
                OutputString += vbNewLine + .FlowPoint(i).ToString
                OutputString += "," & .PipingdH(i).ToString
                OutputString += "," & .dEGL(i).ToString
                OutputString += "," & .PumpdH(i).ToString
                OutputString += "," & .SystemdH(i).ToString
            Next

            If ShowRawData Then
                OutputString += vbNewLine + "Flow (lbm/sec), dP (psid)"
                For i As Integer = 1 To .PumpStationPipingdP.NumDataPoints
                    OutputString += vbNewLine + .PumpStationPipingdP.XValue(i).ToString
                    OutputString += "," & .PumpStationPipingdP.YValue(i, 1).ToString
                Next
            End If

            OutputString += vbNewLine

            If SaveToFile Then
                WriteDebugLineToFile("======", 0, "", 1, 0, False)
                WriteDebugLineToFile(OutputString, 0, "", 1, 0, False)
            End If

        End With

    End Sub


    ''' <summary>
    ''' These option checkboxes only trigger revalidation. The curve data itself is read elsewhere,
    ''' when graphs are generated.
    ''' </summary>
    Private Sub chk_PVSShowUnCorrectedCurves_CheckedChanged(sender As Object, e As EventArgs)

        ValidateMe()

    End Sub

    Private Sub chk_PVSShowPumpCurveAtFullSpeed_CheckedChanged(sender As Object, e As EventArgs)

        ValidateMe()

    End Sub

    Private Sub chk_PVSShowPOR_CheckedChanged(sender As Object, e As EventArgs)

        ValidateMe()

    End Sub

    Private Sub chk_PVSShowAOR_CheckedChanged(sender As Object, e As EventArgs)

        ValidateMe()

    End Sub

    ''' <summary>
    ''' Makes each option's visibility follow its Enabled state. The empty If branches leave
    ''' controls that are already visible untouched, and hidden checkboxes are also unchecked. The
    ''' whole block is skipped while the form is disabled, but the POR/AOR reset at the end always
    ''' runs.
    ''' </summary>
    Private Sub ShowOrHidePVSControls()

        If Me.Enabled Then

            UpdateControlValveListBox()
            If pnl_PVSControlValves.Enabled Then
                If pnl_PvSControlValvesDDLeft.Visible Then
                Else
                    pnl_PvSControlValvesDDLeft.Visible = True
                    pnl_PVSControlValves.Visible = True
                End If
            Else
                If pnl_PvSControlValvesDDLeft.Visible Then
                    pnl_PvSControlValvesDDLeft.Visible = False
                    pnl_PVSControlValves.Visible = False
                End If
            End If

            If chk_PvSValveStateChanges.Enabled Then
                If chk_PvSValveStateChanges.Visible Then
                Else
                    chk_PvSValveStateChanges.Visible = True
                    lbl_PvSValveStateChanges.Visible = True
                End If
            Else
                If chk_PvSValveStateChanges.Visible Then
                    chk_PvSValveStateChanges.Visible = False
                    lbl_PvSValveStateChanges.Visible = False
                End If
            End If


            If Not EnableMisaVoFeatures Then
                ' Curve types 0 and 3 force both pump-curve checkboxes off before the visibility
                ' sync below, so those boxes end up hidden and unchecked.
                If cmb_PvSCurveType.SelectedIndex = 0 Or cmb_PvSCurveType.SelectedIndex = 3 Then        'system curve or H vs Q OM
                    chk_PvSShowIndividualPumpCurves.Enabled = False
                    chk_PvSShowCompositePumpCurves.Enabled = False
                End If

                If chk_PvSShowIndividualPumpCurves.Enabled Then
                    If chk_PvSShowIndividualPumpCurves.Visible Then
                    Else
                        chk_PvSShowIndividualPumpCurves.Visible = True
                        lbl_PvSShowIndividualPumpCurves.Visible = True
                    End If
                Else
                    If chk_PvSShowIndividualPumpCurves.Visible Then
                        chk_PvSShowIndividualPumpCurves.Visible = False
                        lbl_PvSShowIndividualPumpCurves.Visible = False
                        chk_PvSShowIndividualPumpCurves.Checked = False
                    End If
                End If

                If chk_PvSShowCompositePumpCurves.Enabled Then                                          'composite curve only available if more than one pump is shown
                    chk_PvSShowCompositePumpCurves.Visible = True
                    lbl_PvSShowCompositePumpCurves.Visible = True
                Else
                    chk_PvSShowCompositePumpCurves.Visible = False
                    lbl_PvSShowCompositePumpCurves.Visible = False
                    chk_PvSShowCompositePumpCurves.Checked = False
                End If


                If lst_PvSSinglePumps.Visible Then
                    Dim thisJct As CJctCommon
                    ' The selected list value is a junction tag, converted to a JctObj index. AOR
                    ' is enabled only when the current config's AORHighFlowFullSpeed is above 0,
                    ' and POR only when its PORUpper is above 0.
                    Dim pumpselected As Integer = lst_PvSSinglePumps.AFTListSelectedValue()
                    thisJct = JctObj(WORKMOD.JctIndexFromTag(pumpselected))

                    If thisJct IsNot Nothing Then
                        chk_PVSAOR.Enabled = False
                        chk_PVSPOR.Enabled = False
                        If thisJct.JPump IsNot Nothing AndAlso thisJct.JPump.PumpConfig(thisJct.JPump.CurrentConfig) IsNot Nothing Then
                            If thisJct.JPump.PumpConfig(thisJct.JPump.CurrentConfig).AORHighFlowFullSpeed > 0 Then chk_PVSAOR.Enabled = True
                            If thisJct.JPump.PumpConfig(thisJct.JPump.CurrentConfig).PORUpper > 0 Then chk_PVSPOR.Enabled = True
                        End If
                    End If

                ElseIf chk_PvSShowIndividualPumpCurves.Visible And chk_PvSShowIndividualPumpCurves.Checked And Not chk_PvSShowCompositePumpCurves.Checked Then

                    ' With several individual pumps and no composite curve, AOR or POR is enabled
                    ' if any checked pump's current config qualifies. Pumps without a current
                    ' config are skipped.
                    chk_PVSAOR.Enabled = False
                    chk_PVSPOR.Enabled = False
                    Dim JctPumpTag As Integer
                    Dim JctPump As CJctCommon

                    For Each item As AFTListItem In chklst_PvSMultiplePumps.CheckedItems
                        JctPumpTag = item.Value
                        JctPump = JctObj(WORKMOD.JctIndexFromTag(JctPumpTag))
                        If JctPump.JPump.PumpConfig(JctPump.JPump.CurrentConfig) Is Nothing Then Continue For


                        If JctPump.JPump.PumpConfig(JctPump.JPump.CurrentConfig).AORHighFlowFullSpeed > 0 Then
                            chk_PVSAOR.Enabled = True
                        End If

                        If JctPump.JPump.PumpConfig(JctPump.JPump.CurrentConfig).PORUpper > 0 Then
                            chk_PVSPOR.Enabled = True
                        End If

                    Next
                End If
            End If

            If cmb_PvSGenerationMethod.Enabled Then         'pump generation method
                If cmb_PvSGenerationMethod.Visible Then
                Else
                    cmb_PvSGenerationMethod.Visible = True
                    lbl_PvSGenerationMethod.Visible = True
                End If
            Else
                If cmb_PvSGenerationMethod.Visible Then
                    cmb_PvSGenerationMethod.Visible = False
                    lbl_PvSGenerationMethod.Visible = False
                End If
            End If

            ' The composite efficiency checkbox is always disabled, hidden and unchecked here.
            If (chk_PvSShowCompositeEfficiencyCurve.Enabled = True) Then
                chk_PvSShowCompositeEfficiencyCurve.Enabled = False
            End If

            If chk_PvSShowCompositeEfficiencyCurve.Visible Then
                chk_PvSShowCompositeEfficiencyCurve.Visible = False
                lbl_PvSShowCompositeEfficiencyCurve.Visible = False
                chk_PvSShowCompositeEfficiencyCurve.Checked = False
            End If

            ' In MisaVo mode the individual and composite checkboxes are always hidden and
            ' cleared. Per-pump choices then come from the GraphMultiPump flags that
            ' AreAnyIndividualPumpsShown reads.
            If EnableMisaVoFeatures Then
                lbl_PvSShowIndividualPumpCurves.Visible = False
                chk_PvSShowIndividualPumpCurves.Visible = False
                chk_PvSShowCompositePumpCurves.Visible = False
                lbl_PvSShowCompositePumpCurves.Visible = False
                chk_PvSShowIndividualPumpCurves.Checked = False
                chk_PvSShowCompositePumpCurves.Checked = False
            End If


        End If

        ' Runs last, so whatever AOR/POR enabling happened above, the label and panel end up
        ' hidden and both boxes unchecked. PerformLayout reflows the layout after the visibility
        ' changes.
        lbl_PVSPORAOR.Visible = False
        pnl_PVSPORAORChecks.Visible = False
        chk_PVSAOR.Checked = False
        chk_PVSPOR.Checked = False
        tl_PvS.PerformLayout()


    End Sub

    Private Sub cmb_PVSFlowType_SelectedIndexChanged_1(sender As Object, e As EventArgs)

    End Sub

    Private Sub cmb_PvSXUnits_SelectedIndexChanged(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' In multi-select mode the tree's checked pumps are compared with the checked-list items in
    ''' both directions. The list is rebuilt only on a mismatch, so a tree change that already
    ''' matches causes no list churn.
    ''' </summary>
    Private Sub tvw_PVSMultiPump_Changed() Handles tvw_PVSMultiPump.Changed

        If tvw_PVSMultiPump.SelectMultiple Then

            Dim pumpsAreDifferent As Boolean = False

            ' First check that the checklistbox and the treeview have the same contents
            ' that is, they both have the same selected pumps
            Dim PumpsAreSelected As GraphMultiPumps
            PumpsAreSelected = tvw_PVSMultiPump.GetPumps(GraphDatMultiPump.GetPumpsEnum.Checked, True)
            ' Get the checked pumps from the tree view
            For Each item As AFTListItem In chklst_PvSMultiplePumps.CheckedItems
                If PumpsAreSelected.ContainsTag(item.Value) Then
                    'pump is in both lists; do nothing
                Else
                    'pump in listbox but not in treeview
                    pumpsAreDifferent = True
                End If
            Next
            For Each item As GraphMultiPump In PumpsAreSelected
                If chklst_PvSMultiplePumps.AFTListItemDataIsChecked(item.Tag) Then
                Else
                    ' this pump is in the treeview but not in the listbox.  They are different.
                    pumpsAreDifferent = True
                End If
            Next


            If pumpsAreDifferent Then
                ' Unchecks every item first, then checks only the pumps whose show flag is set.
                ' The MouseUp handler is then called with Nothing arguments so it runs its usual
                ' follow-up.
                For i As Integer = 0 To chklst_PvSMultiplePumps.Items.Count - 1
                    chklst_PvSMultiplePumps.SetItemCheckState(i, CheckState.Unchecked)
                Next

                For Each pmp As GraphMultiPump In tvw_PVSMultiPump.GetPumps(GraphDatMultiPump.GetPumpsEnum.All, False)
                    If pmp.show Then chklst_PvSMultiplePumps.AFTListSetCheckedItem(pmp.Tag)
                Next
                chklst_PvSMultiplePumps_MouseUp(Nothing, Nothing)

            End If

        Else
            ' A tag of 0 or less means no pump is selected. The list is changed only when it
            ' differs, so an unchanged selection fires no selection events.
            Dim singlePump As Integer = tvw_PVSMultiPump.SelectedPumpTag()
            If singlePump > 0 AndAlso singlePump <> lst_PvSSinglePumps.AFTListSelectedValue Then
                lst_PvSSinglePumps.AFTListSetSelectedItem(singlePump, True)

            End If

        End If


    End Sub

    Private Sub txt_PvSFlowStart_TextChanged_1(sender As Object, e As EventArgs) Handles txt_PvSFlowStart.TextChanged
    End Sub

    Private Sub txt_PvSFlowEnd_TextChanged_1(sender As Object, e As EventArgs) Handles txt_PvSFlowEnd.TextChanged
    End Sub

    ''' <summary>
    ''' Curve type 0 takes the tree's selected pumps and reads only PumpCalcList(0), so at least one
    ''' pump must be selected. Types 1 and 2 take the checked pumps plus the composite item, and
    ''' other types keep the previous PumpCalcList. When no corrected curve is shown, the method
    ''' returns True without rebuilding PumpStationInfo.
    ''' </summary>
    Private Function CheckMisaVoSetupOK() As Boolean
        ' checks that stations have been created for all group on the pump stations
        ' creates the pumpstationclass structures

        Dim ErrorString As String = ""
        Dim pumpgroup As Integer
        Dim pstn As PumpStationClass
        Dim NumberOfCorrectedPumps As Integer = 0
        Dim PumpDataIndex As Integer

        Select Case cmb_PvSCurveType.SelectedIndex
            Case 0
                PumpCalcList = tvw_PVSMultiPump.GetPumps(GraphDatMultiPump.GetPumpsEnum.Selected, False)
                ''------ check if the selected pump has a full speed corrected curve
                pumpgroup = PumpCalcList(0).index
                If PumpCalcList(0).showCorrected Then
                    NumberOfCorrectedPumps += 1
                End If

            Case 1, 2 '1 = Composite pump curve, 2 = composite pump and control valve curve, plus selected pump curves for OM

                PumpCalcList = tvw_PVSMultiPump.GetPumps(GraphDatMultiPump.GetPumpsEnum.Checked, True)
                CompositeItem = tvw_PVSMultiPump.GetCompositeItem

                ''------ count how many pumps have full-speed, corrected active

                For Each item As GraphMultiPump In PumpCalcList
                    pumpgroup = item.index
                    If item.showCorrected Then
                        NumberOfCorrectedPumps += 1
                    End If
                Next

                ''------- Composite pump curve shows corrected, full speed pump curve
                If CompositeItem.showCorrected Then
                    NumberOfCorrectedPumps += 1
                End If


        End Select

        If NumberOfCorrectedPumps > 0 Then

            '------- make sure all pumps have the group selected

            For Each item As GraphMultiPump In PumpCalcList
                ' A pump missing from PumpData, or whose group name resolves to index 0, counts as
                ' not in a group.
                PumpDataIndex = GetPumpDataIndexFromJctTag(item.Tag)
                If PumpDataIndex > 0 Then
                    pumpgroup = WkspGroups.GetGroupNameIndex(PumpData(PumpDataIndex).GroupSelected, CGroup.grouptypeEnum.grouptypeGeneral)
                Else
                    pumpgroup = 0
                End If
                If pumpgroup = 0 Then
                    ' The heading is added only once, before the first pump. Each pump then goes
                    ' on its own vbCr-separated line.
                    If ErrorString.Length = 0 Then ErrorString = "The following pumps are not in a group:"
                    ErrorString &= vbCr & JctObj(item.index).NumberAndName(True, 1, False)
                End If
            Next

            If Not String.IsNullOrEmpty(ErrorString) Then
                Dim sb As New Text.StringBuilder
                sb.AppendLine(ErrorString)
                sb.AppendLine()
                sb.AppendLine("Please select a group on the Pump Model tab of the Pump Properties window for each pump.")
                sb.AppendLine()
                sb.AppendLine("Groups are created by selecting the pipes and junctions associated with the pump. Then choose Groups from the Edit menu, then select Create to give the group a name.")
                COMMON.ShowMessage(sb.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, "Pump System Curve Error")
                Return False
            End If


            ''--- Create a new list of pump station info
            PumpStationInfo = New List(Of PumpStationClass)

            '----------- Fill in additional pump station information here, based on the current pump selection
            ' get groupindex and juncindex from the tag on the list box
            Dim ErrorMessage As Integer

            For Each item As GraphMultiPump In PumpCalcList
                pstn = New PumpStationClass
                ' The loop above returned False for any pump with a missing PumpData entry or a
                ' zero group. So here PumpDataIndex and pumpgroup are nonzero for every pump. A
                ' station whose setup reports a nonzero ErrorMessage is left out silently.
                PumpDataIndex = GetPumpDataIndexFromJctTag(item.Tag)
                pumpgroup = WkspGroups.GetGroupNameIndex(PumpData(PumpDataIndex).GroupSelected, CGroup.grouptypeEnum.grouptypeGeneral)
                SetPumpStationClassObj(pumpgroup, item.index, pstn, ErrorMessage)

                If ErrorMessage = 0 Then
                    PumpStationInfo.Add(pstn)
                End If

            Next
        End If
        Return True

    End Function

    ''' <summary>
    ''' In MisaVo mode the per-pump showCorrected or showCatalog flags decide the result. Otherwise
    ''' the individual-curves checkbox counts only for catalog curves, so a request for corrected
    ''' curves returns False.
    ''' </summary>
    Private Function AreAnyIndividualPumpsShown(ByVal CheckCorrected As Boolean) As Boolean

        If EnableMisaVoFeatures Then
            For Each item As GraphMultiPump In PumpCalcList
                If CheckCorrected Then
                    If item.showCorrected Then Return True
                Else
                    If item.showCatalog Then Return True
                End If
            Next
        Else
            If chk_PvSShowIndividualPumpCurves.CheckState = CheckState.Checked Then
                If CheckCorrected Then Return False Else Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' True as soon as any pump in PumpCalcList has showFull set. An empty list gives False.
    ''' </summary>
    Private Function AreAnyFullSpeedPumpsShown() As Boolean

        For Each item As GraphMultiPump In PumpCalcList
            If item.showFull Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Same scan as the full-speed check, but on the ShowMin flag.
    ''' </summary>
    Private Function AreAnyMinSpeedPumpsShown() As Boolean

        For Each item As GraphMultiPump In PumpCalcList
            If item.ShowMin Then Return True
        Next
        Return False
    End Function

    Private Function IsJctTransWHParamOKForJunction(JctIndex As Integer, ByVal JctTransParam As transJctOutEnum) As Boolean

        Dim returnval As Boolean = True
        '------- if Junctype < 0 then must not be that Jct type; if > 0 then must be that JctType
        If COMPDATA.JctTransGraphOutputParams(JctTransParam).JctType < 0 And -COMPDATA.JctTransGraphOutputParams(JctTransParam).JctType = JctObj(JctIndex).JctType Then
            Return False
        ElseIf COMPDATA.JctTransGraphOutputParams(JctTransParam).JctType > 0 And COMPDATA.JctTransGraphOutputParams(JctTransParam).JctType <> JctObj(JctIndex).JctType Then
            Return False
        ElseIf COMPDATA.JctTransGraphOutputParams(JctTransParam).DisplayStatus < 0 Then
            Return False
        ElseIf COMPDATA.JctTransGraphOutputParams(JctTransParam).JctType <= 0 Then
            ' General parameters (JctType 0 or below) are refused for the listed junction types.
            ' Surge tanks accept only transJctOutAllPStaticIn and transJctOutAllPStagIn. Any other
            ' junction type accepts them.
            Select Case JctObj(JctIndex).JctType
                Case JctTypeEnum.jctBasic
                    Return False
                Case JctTypeEnum.jctTransientReservoir
                    Return False
                Case JctTypeEnum.jctHydraulicTank
                    Return False
                Case JctTypeEnum.jctTransientTank
                    Return False
                Case JctTypeEnum.jctHydraulicReservoirTransient
                    Return False
                Case JctTypeEnum.jctHydropneumaticTank
                    Return False
                Case JctTypeEnum.jctSurgeTank
                    Select Case JctTransParam
                        Case GlobalMod.transJctOutEnum.transJctOutAllPStaticIn, transJctOutEnum.transJctOutAllPStagIn
                            Return True
                        Case Else
                            Return False
                    End Select
                Case JctTypeEnum.jctMOV
                    Return False
                Case JctTypeEnum.jctHydraulicStandpipe
                    Return False
                Case JctTypeEnum.jctPSV
                    Return False
                Case JctTypeEnum.jctDistributedIntake
                    Return False
                Case JctTypeEnum.jctDistributedLeak
                    Return False

                Case JctTypeEnum.jctUserDefinedJunction
                    Return False

                Case JctTypeEnum.jctSinkSource
                    Return False

                Case Else
                    Return returnval

            End Select

        End If

        Return returnval

    End Function

    Private Sub btn_ProfileScenario_Click(sender As Object, e As EventArgs) Handles btn_ProfileScenario.Click

        ' Opens the scenario selector in profile-graph mode.
        ShowSelectScenarioForm(formusageEnum.formusageGraphProfile)

    End Sub

    Private Sub btn_TransientPipeScenarios_Click(sender As Object, e As EventArgs) Handles btn_TransientPipeScenarios.Click

        ' Opens the same selector in transient pipe-data mode.
        ShowSelectScenarioForm(formusageEnum.formusageTransientWHPipeData)

    End Sub



End Class
