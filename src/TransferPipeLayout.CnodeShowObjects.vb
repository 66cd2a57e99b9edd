' Holds part of the TransferPipeLayout form: enums for grid columns, usage modes and units, a
' small Cnode record, panel docking, and the option check box handlers. Options that affect only
' display call ShowObjects. ShowObjects sets the visibility of every diagram object in TempObjects
' and hides grid rows whose PCFObject should not be listed. Options that change how the file is
' read (auto scale, auto zoom, combining pipes, ignoring fitting lengths) rerun ParseFile instead.
Imports C1.Win.C1FlexGrid

Partial Friend Class TransferPipeLayout
    Inherits System.Windows.Forms.Form

    Friend Enum EPA_UnitType
        Imperial
        Metric
    End Enum
    ''' <summary>
    ''' Members double as grid column indexes in this order; the last one equals the column count,
    ''' 7.
    ''' </summary>
    Friend Enum grdPCFObjectColEnum
        PCFObjectCheck
        PCFObjectIndex
        PCFObjOriginalType
        PCFObjectType
        PCFObjectPoints
        PCFObjectFromNode
        PCFObjectToNode
        PCFObjectMax
    End Enum
    ''' <summary>
    ''' Links a start and end node number with their points and an offset point; ToNodes starts
    ''' empty and collects following nodes.
    ''' </summary>
    Friend Class Cnode
        Friend Property FromNode As Integer
        Friend Property ToNode As Integer
        Friend Property PointStart As PCFPoint
        Friend Property PointEnd As PCFPoint
        Friend Property PointDelta As PCFPoint
        Friend Property ToNodes As New List(Of Cnode)
    End Class

    Friend Enum FormUsageEnum
        FormUsageENumPCF
        FormUsageENumCNF
        FormUsageENumEPA
        FormUsageENumGIS
    End Enum

    ''' <summary>
    ''' When pnl2 is expanded it fills the middle between pnl1 at the top and pnl3 at the bottom;
    ''' otherwise all three stack at the top. WinForms docks controls in reverse z-order, so the
    ''' SendToBack sequence sets the stacking. The argument is not read.
    ''' </summary>
    Public Sub Checkpanels(p As AFTPanelXpand)
        If pnl2.IsExpanded Then
            pnl1.Dock = DockStyle.Top
            Splitter1.Dock = DockStyle.Top
            pnl2.Dock = DockStyle.Fill
            Splitter2.Dock = DockStyle.Bottom
            pnl3.Dock = DockStyle.Bottom
            Splitter1.SendToBack()
            pnl1.SendToBack()
            Splitter2.SendToBack()
            pnl3.SendToBack()
            pnl2.BringToFront()
        Else
            pnl1.Dock = DockStyle.Top
            Splitter1.Dock = DockStyle.Top
            pnl2.Dock = DockStyle.Top
            Splitter2.Dock = DockStyle.Top
            pnl3.Dock = DockStyle.Top
            pnl3.SendToBack()
            Splitter2.SendToBack()
            pnl2.SendToBack()
            Splitter1.SendToBack()
            pnl1.SendToBack()
        End If
        ' A splitter shows only when the panel above it is expanded, since a collapsed panel has
        ' nothing to resize.
        If pnl1.IsExpanded Then
            Splitter1.Visible = True
        Else
            Splitter1.Visible = False
        End If
        If pnl2.IsExpanded Then
            Splitter2.Visible = True
        Else
            Splitter2.Visible = False
        End If
    End Sub

    Private Sub chkShow_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowJunctions.CheckedChanged, chkShowPipes.CheckedChanged
        ShowObjects()
    End Sub
    Friend Sub ShowObjects()
        ' With no objects the grid rows are also left as they are.
        If TempObjects.Count = 0 Then Exit Sub
        For Each obj In TempObjects.Values
            If TypeOf obj Is TempPipe Then
                ' Pipes follow chkShowPipes, and every other object follows chkShowJunctions.
                obj.Visible = chkShowPipes.Checked
            Else
                obj.Visible = chkShowJunctions.Checked
            End If
            If TypeOf obj Is TempPipe Then
                DirectCast(obj, TempPipe).VisibleText = chkShowText.Checked
            End If
        Next

        ' Row 0 is the header, so data rows start at 1.
        For i = 1 To grdPCFObjects.Rows - 1
            Dim PCFObj = DirectCast(grdPCFObjects.RowData(i), PCFObject)
            Dim checked As Boolean = True
            ' Later rules override earlier ones; e.g. a None-type object with no points is still
            ' shown when chkShowIgnored is checked.
            If PCFObj.PCFPoints.Count = 0 Then checked = False
            If PCFObj.PCFObjectType = PCFObjectTypeEnum.None Then checked = chkShowIgnored.Checked
            ' Bends imported as pipes count as ignored for listing purposes.
            If PCFObj.PCFOriginalType.ToUpper = "BEND" And chk_ImportBendsAsPipes.Checked Then checked = chkShowIgnored.Checked
            grdPCFObjects.RowHidden(i) = Not checked
        Next

        ' Clears the grid's current row so no stale row stays selected after rows are hidden.
        grdPCFObjects.Row = -1
        FORMWorkspace.DiagramWS.Invalidate()
        grdPCFObjects.Invalidate()
    End Sub

    Private Sub chkAutoScale_CheckedChanged(sender As Object, e As EventArgs) Handles chkAutoScale.CheckedChanged
        If chkAutoScale.Checked = True Then
            txtScale.Enabled = False
        Else
            txtScale.Enabled = True
            ' Manual scaling restarts from 100.
            txtScale.Text = 100
        End If
        ParseFile()
    End Sub

    Private Sub chkAutoZoom_CheckedChanged(sender As Object, e As EventArgs) Handles chkAutoZoom.CheckedChanged
        ParseFile()
    End Sub
    Private Sub chkCombinePipes_CheckedChanged(sender As Object, e As EventArgs) Handles chkCombinePipes.CheckedChanged
        ParseFile()
    End Sub

    Private Sub chkShowIgnored_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowIgnored.CheckedChanged
        ShowObjects()
        ' Rows may have just been hidden, so selections are checked again.
        CheckSelections()
    End Sub

    Private Sub btn_copy_Click(sender As Object, e As EventArgs) Handles btn_copy.Click
        Dim str As String
        ' Items are joined with no separator; if the list is empty the string stays Nothing and
        ' the copy is skipped.
        For Each s As String In lstProperties.Items
            str = str & s
        Next
        If String.IsNullOrEmpty(str) Then Exit Sub
        Clipboard.SetText(str)
        COMMON.ShowMessage("Information copied to clipboard.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

    End Sub

    Private Sub chkAdvanced_CheckedChanged(sender As Object, e As EventArgs) Handles chkAdvanced.CheckedChanged
        ' Reruns the row-change handler with no arguments so the properties list is rebuilt for
        ' the current row.
        grdPCFObjects_RowColChange(Nothing, Nothing)
    End Sub

    Private Sub chkShowText_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowText.CheckedChanged
        ShowObjects()
    End Sub

    Private Sub chkIgnoreFittingLengths_CheckedChanged(sender As Object, e As EventArgs) Handles chkIgnoreFittingLengths.CheckedChanged
        ParseFile()
    End Sub

    Private Sub grdPCFObjects_MouseWheel(sender As Object, e As MouseEventArgs) Handles grdPCFObjects.MouseWheel

        With grdPCFObjects
            ' Each wheel notch scrolls 5 rows, upward only when not already at the first row,
            ' downward only while the last row is below the view.
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow -= 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow += 5
            End If
        End With

    End Sub
End Class
