' Sets up and lays out the transfer pipe form's object grid and a floating properties window, and
' places pipe nodes in 3D space. Grid setup picks header text and visible columns from the form's
' usage mode. SetCnodePoints walks the shared nodes collection through FindNextNodes and
' FindNextNodeOrphans and gives each connected Cnode start and end points. Each node is placed
' from a neighbour's point plus or minus its own PointDelta. CheckBounds widens the diagram
' workspace when a point falls outside it.
Imports EGIS.ShapeFileLib
Imports DevExpress.XtraEditors
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports DevExpress.XtraPrinting

Partial Class TransferPipeLayout
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Toggles the properties window: a second call while it is showing hides it and returns.
    ''' Otherwise it hosts pnlProps, docked to fill, and is placed beside this form.
    ''' </summary>
    Private Sub propsClick()
        If frmProps Is Nothing Then
            frmProps = New Form
        End If
        If frmProps.Visible = True Then
            frmProps.Hide()
            Exit Sub
        End If

        frmProps.Padding = New System.Windows.Forms.Padding(1)

        frmProps.Controls.Add(pnlProps)
        pnlProps.Visible = True
        pnlProps.Dock = DockStyle.Fill

        frmProps.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
        frmProps.MinimizeBox = False
        frmProps.MaximizeBox = False
        frmProps.ControlBox = False

        ' Height runs from the grid's top on screen down to this form's bottom edge, so the window
        ' lines up with the grid.
        frmProps.Height = Me.PointToScreen(New Drawing.Point(0, 0)).Y + Me.Height - grdPCFObjects.PointToScreen(New Drawing.Point(0, 0)).Y
        If frmProps.Width < 400 Then
            frmProps.Width = 400
        End If
        frmProps.StartPosition = FormStartPosition.Manual
        frmProps.TopMost = True
        frmProps.Top = grdPCFObjects.PointToScreen(New Drawing.Point(0, 0)).Y
        ' The window's right edge meets this form's left edge on screen, so the window sits just
        ' outside the form.
        frmProps.Left = Me.PointToScreen(New Drawing.Point(0, 0)).X - frmProps.Width
        frmProps.ShowInTaskbar = False
        frmProps.Show()

    End Sub


    ''' <summary>
    ''' Grows the diagram workspace to 110% of an out-of-range coordinate. For example, a point with
    ''' X = 500 on a 400-wide workspace sets the width to 550. Each call also moves the workspace to
    ''' 0,0.
    ''' </summary>
    Sub CheckBounds(pt As PointF)
        If pt.X > FORMWorkspace.DiagramWS.Bounds.Width Then
            FORMWorkspace.DiagramWS.SetBounds(0, 0, CInt(pt.X + 0.1 * pt.X), FORMWorkspace.DiagramWS.Bounds.Height)
        End If
        If pt.Y > FORMWorkspace.DiagramWS.Bounds.Height Then
            FORMWorkspace.DiagramWS.SetBounds(0, 0, FORMWorkspace.DiagramWS.Bounds.Width, CInt(pt.Y + 0.1 * pt.Y))
        End If
    End Sub

    ''' <summary>
    ''' Resets the grid to a single fixed header row with 7 columns. Only columns 0 and 3 can be
    ''' edited.
    ''' </summary>
    Sub GrdPCFObjectsSetup()
        Dim i As Integer

        With Me.grdPCFObjects
            .Rows = 1
            .Cols = 7
            i = 0
            .TextMatrix(i, 0) = ""
            .TextMatrix(i, 1) = ""

            ' The header of column 2 names the source format of the current usage mode. Any other
            ' mode leaves it blank.
            Select Case Me.FormUsage
                Case FormUsageEnum.FormUsageENumCNF
                    .TextMatrix(i, 2) = "CAESAR II Object"
                Case FormUsageEnum.FormUsageENumPCF
                    .TextMatrix(i, 2) = "PCF Object"
                Case FormUsageEnum.FormUsageENumEPA
                    .TextMatrix(i, 2) = "EPA Net Object"
                Case FormUsageEnum.FormUsageENumGIS
                    .TextMatrix(i, 2) = "GIS Object"
            End Select


            .TextMatrix(i, 3) = "AFT Object"
            .TextMatrix(i, 4) = "Points"
            .TextMatrix(i, 5) = "Node"
            .TextMatrix(i, 6) = "To Node"
            grdPCFObjects.ColumnCollection(0).AllowEditing = True
            grdPCFObjects.ColumnCollection(1).AllowEditing = False
            grdPCFObjects.ColumnCollection(2).AllowEditing = False
            grdPCFObjects.ColumnCollection(3).AllowEditing = True
            grdPCFObjects.ColumnCollection(4).AllowEditing = False
            grdPCFObjects.ColumnCollection(5).AllowEditing = False
            grdPCFObjects.ColumnCollection(6).AllowEditing = False
            .FixedRows = 1
            .FixedCols = 0

            For i = 0 To 6
                .FixedAlignment(i) = AlignmentSettings.flexAlignCenterTop
                .ColAlignment(i) = AlignmentSettings.flexAlignLeftCenter

            Next i

            .ColAlignment(0) = AlignmentSettings.flexAlignCenterCenter

            .ColWidth(0) = 18
            .ColWidth(0) = 18
            .ColWidth(1) = 30
            .ColHidden(1) = True
            .ColHidden(4) = True
            ' Columns 1 and 4 are always hidden. The CNF mode still shows column 5 (Node), and the
            ' PCF, EPA and GIS modes hide both node columns.
            Select Case Me.FormUsage
                Case FormUsageEnum.FormUsageENumCNF
                    .ColHidden(6) = True
                Case FormUsageEnum.FormUsageENumPCF
                    .ColHidden(5) = True
                    .ColHidden(6) = True
                Case FormUsageEnum.FormUsageENumEPA
                    .ColHidden(5) = True
                    .ColHidden(6) = True
                Case FormUsageEnum.FormUsageENumGIS
                    .ColHidden(5) = True
                    .ColHidden(6) = True

            End Select
            .ColWidth(2) = 200

            .AutoSizeCols(3, 7, 20)
            .SelectionMode = SelModeSettings.flexSelectionByRow
        End With

    End Sub

    ''' <summary>
    ''' Recursively gives 3D points to nd and every node reachable from it. A node with no start
    ''' point is placed at the origin, and its end is start plus delta. For example, start (0,0,0)
    ''' with delta (10,0,5) gives an end of (10,0,5).
    ''' </summary>
    Friend Sub SetCnodePoints(nd As Cnode)

        If nd.PointStart Is Nothing Then
            nd.PointStart = New PCFPoint("END-POINT", 0, 0, 0, 0, nd.FromNode)
        End If

        If nd.PointEnd Is Nothing Then
            nd.PointEnd = New PCFPoint("END-POINT", nd.PointStart.X + nd.PointDelta.X, nd.PointStart.Y + nd.PointDelta.Y, nd.PointStart.Z + nd.PointDelta.Z, 0, nd.ToNode)
        End If


        ' For each following node whose start point has not been set, set it and continue from that node
        For Each nd2 In FindNextNodes(nd)
            ' Only nodes that still lack a point are visited. This stops the recursion from
            ' looping on cycles and keeps points that are already set.
            If nd2.PointStart Is Nothing Then
                nd2.PointStart = New PCFPoint("END-POINT", nd.PointEnd.X, nd.PointEnd.Y, nd.PointEnd.Z, 0, nd.ToNode)
                SetCnodePoints(nd2)
            End If
        Next

        ' For each node sharing this end node whose end point has not been set, set its end and start points and continue from that node
        For Each nd2 In FindNextNodeOrphans(nd)
            If nd2.PointEnd Is Nothing Then
                nd2.PointEnd = New PCFPoint("END-POINT", nd.PointEnd.X, nd.PointEnd.Y, nd.PointEnd.Z, 0, nd.ToNode)
                ' The start point is worked back from the shared end. For example, end (10,0,5)
                ' with delta (4,0,0) gives a start of (6,0,5).
                nd2.PointStart = New PCFPoint("END-POINT", nd2.PointEnd.X - nd2.PointDelta.X, nd2.PointEnd.Y - nd2.PointDelta.Y, nd2.PointEnd.Z - nd2.PointDelta.Z, 0, nd2.FromNode)
                SetCnodePoints(nd2)
            End If
        Next


    End Sub

    ''' <summary>
    ''' Scans every node linearly and returns those whose FromNode equals nd's ToNode. The list is
    ''' empty when there are none.
    ''' </summary>
    Friend Function FindNextNodes(nd As Cnode) As List(Of Cnode)
        Dim reslts As New List(Of Cnode)
        For Each nd2 In nodes.Values
            If nd.ToNode = nd2.FromNode Then
                reslts.Add(nd2)
            End If
        Next
        Return reslts
    End Function

    ''' <summary>
    ''' Returns the other nodes that end at the same ToNode as nd. The check uses reference identity
    ''' so that nd itself is skipped.
    ''' </summary>
    Friend Function FindNextNodeOrphans(nd As Cnode) As List(Of Cnode)
        Dim reslts As New List(Of Cnode)
        For Each nd2 In nodes.Values
            If nd Is nd2 Then
                Continue For
            End If
            If nd.ToNode = nd2.ToNode Then
                reslts.Add(nd2)
            End If
        Next
        Return reslts
    End Function

End Class
