' Loads a .CII neutral file into a CNFObjects collection, computes its point bounds and 2D
' Cartesian points, and lists each object in a grid whose rows carry the object itself in RowData.
' Selecting a row fills the point and property lists from that stored object, and a checkbox hides
' rows whose hidden points column is blank. The place button applies the chosen draw mode, then
' walks the imported objects. Each pipe object becomes a diagram pipe, and each component becomes
' a junction at its center plus one pipe per piece from Split. Placement reads the collection
' built by the last import and grows the shared pipe array and pipe count.
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class TransferCNF
#Region "VARIABLES"
    ''' <summary>
    ''' Holds the objects from the most recent import. It stays Nothing until a file is imported,
    ''' which the place button checks before doing anything.
    ''' </summary>
    Private CNFObjs As CNFObjects
#End Region
#Region "ENUMS"
    ''' <summary>
    ''' Column order of the object grid. CNFObjectMax equals 4 and is used as the column count and
    ''' loop bound, not as a column of its own.
    ''' </summary>
    Friend Enum grdCNFObjectColEnum
        CNFObjectIndex
        CNFObjOriginalType
        CNFObjectType
        CNFObjectPoints
        CNFObjectMax
    End Enum
#End Region
#Region "EVENTS"
    Private Sub CNFTransfer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.GrdCNFObjectsSetup()
        SetFonts(Me)
    End Sub

    Private Sub BTN_BrowseImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_BrowseImport.Click
        Dim strFilterStr As String
        Dim strDialogTitleStr As String
        Dim strDefaultExtension As String
        Dim strDefaultFilter As String

        strFilterStr = "Caesar Neutral Files (*.CII)|*.CII"
        strDialogTitleStr = "Select a Caesar Neutral File to Import"
        strDefaultFilter = "*.CII"
        strDefaultExtension = ".CII"

        If DisplayOpenFileDialog(strDialogTitleStr, strFilterStr, strDefaultExtension, strDefaultFilter, Me, Nothing) = DialogResult.OK Then
            Me.TXT_Path.Text = FORMMDI.CMDialogOpen.FileName
            Me.Import(Me.TXT_Path.Text)

        End If
    End Sub

    ''' <summary>
    ''' Imports the typed path only when that file exists on disk; a missing path does nothing.
    ''' </summary>
    Private Sub BTN_Import_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        'Imports the file if it is there.
        Dim filenum As Integer
        If System.IO.File.Exists(Me.TXT_Path.Text) Then
            Me.Import(Me.TXT_Path.Text)
        End If
        FileClose(filenum)

    End Sub
    ''' <summary>
    ''' Grows the diagram when a placed point falls outside it, adding 10% margin on the axis that
    ''' overflowed. For example, X = 500 against a width of 400 sets the width to CInt(550) and
    ''' keeps the height.
    ''' </summary>
    Public Sub CheckBounds(ByVal pt As PointF)
        If pt.X > FORMWorkspace.DiagramWS.Bounds.Width Then
            FORMWorkspace.DiagramWS.SetBounds(0, 0, CInt(pt.X + 0.1 * pt.X), FORMWorkspace.DiagramWS.Bounds.Height)
        End If

        If pt.Y > FORMWorkspace.DiagramWS.Bounds.Height Then
            FORMWorkspace.DiagramWS.SetBounds(0, 0, FORMWorkspace.DiagramWS.Bounds.Width, CInt(pt.Y + 0.1 * pt.Y))
        End If
    End Sub
#End Region
#Region "CNF OBJECT GRID"
    ''' <summary>
    ''' Resets the grid to a single fixed header row with four columns. The Points column is hidden
    ''' but still filled, because the points filter reads its text.
    ''' </summary>
    Public Sub GrdCNFObjectsSetup()
        Dim i As Integer
        Dim row As Integer

        With Me.grdCNFObjects
            .Rows = 1
            .Cols = grdCNFObjectColEnum.CNFObjectMax
            row = 0
            .TextMatrix(row, grdCNFObjectColEnum.CNFObjectIndex) = "Index"
            .TextMatrix(row, grdCNFObjectColEnum.CNFObjOriginalType) = "Original Type"
            .TextMatrix(row, grdCNFObjectColEnum.CNFObjectType) = "Type"
            .TextMatrix(row, grdCNFObjectColEnum.CNFObjectPoints) = "Points"
            .FixedRows = 1
            ' Runs over columns 0 to 3; CNFObjectMax - 1 is the last real column.
            For i = grdCNFObjectColEnum.CNFObjectIndex To grdCNFObjectColEnum.CNFObjectMax - 1
                .FixedAlignment(i) = AlignmentSettings.flexAlignCenterTop
                .ColAlignment(i) = AlignmentSettings.flexAlignLeftCenter
            Next i
            .ColHidden(grdCNFObjectColEnum.CNFObjectPoints) = True
            .AutoSizeCols(grdCNFObjectColEnum.CNFObjectIndex, grdCNFObjectColEnum.CNFObjectMax - 1, 20)
        End With
    End Sub

    ''' <summary>
    ''' Replaces any earlier import with a new collection read from the file. Row 0 is the header,
    ''' so three objects give Rows = 4 with data in rows 1 to 3.
    ''' </summary>
    Private Sub Import(ByVal file As String)
        Dim Obj As CNFObject
        Dim index As Integer

        'CALCULATIONS
        Me.CNFObjs = New CNFObjects(file)
        ' Cartesian points must exist before the 2D bounds pass and before placement, which reads
        ' pointCartesian.
        With Me.CNFObjs
            .BoundsCalculate3DPoints()
            .MakeCartesianPoints()
            .BoundsCalculate2DPoints()
        End With

        'SET GRID ROWS
        Me.grdCNFObjects.Rows = CNFObjs.Count + 1

        index = 1
        For Each Obj In Me.CNFObjs
            With Me.grdCNFObjects
                ' The Index column numbers rows from 1 in collection order, so the number matches
                ' the grid row.
                .Cell(CellPropertySettings.flexcpText, index, grdCNFObjectColEnum.CNFObjectIndex) = index
                .Cell(CellPropertySettings.flexcpText, index, grdCNFObjectColEnum.CNFObjOriginalType) = Obj.CNFOriginalType
                .Cell(CellPropertySettings.flexcpText, index, grdCNFObjectColEnum.CNFObjectType) = Obj.CNFObjectType.ToString
                .Cell(CellPropertySettings.flexcpText, index, grdCNFObjectColEnum.CNFObjectPoints) = Obj.cnfGetPoints()
                ' Storing the object on the row lets the selection handler get it back without a
                ' second lookup.
                .RowData(index) = Obj
            End With
            index = index + 1
        Next
    End Sub

    ''' <summary>
    ''' Shows the selected object's detail. Row 0 is the header and rows without RowData are
    ''' skipped.
    ''' </summary>
    Private Sub grdCNFObjects_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCNFObjects.RowColChange
        Dim CNFObj As CNFObject
        Dim pt As CNFPoint
        Dim prop As CNFProperty
        If Not Me.grdCNFObjects.Row > 0 Then Exit Sub
        CNFObj = CType(Me.grdCNFObjects.RowData(grdCNFObjects.Row), CNFObject)
        If CNFObj Is Nothing Then Exit Sub

        'POINTS
        lstPoints.Items.Clear()
        ListBox1.Items.Clear()
        For Each pt In CNFObj.CNFPoints
            ' Each entry shows the first character of the point name followed by its X, Y, Z. The
            ' second list shows the matching Cartesian point at the same position.
            Me.lstPoints.Items.Add(pt.PointName.Substring(0, 1) & "(" & pt.X & ", " & pt.Y & ", " & pt.Z & ")")
            Me.ListBox1.Items.Add(pt.pointCartesian.ToString)
        Next

        'PROPERTIES
        Me.lstProperties.Items.Clear()
        For Each prop In CNFObj.CNFProperties
            Me.lstProperties.Items.Add(prop.Name & ": " & prop.Value)
        Next
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkObjsWithPoints.CheckedChanged
        Me.grdCNFObjectsFilterObjectsWithPoints(Me.chkObjsWithPoints.Checked)
    End Sub

    ''' <summary>
    ''' When PointsOnly is True, rows whose Points text is blank after trimming are hidden. When it
    ''' is False, every data row is shown again.
    ''' </summary>
    Public Sub grdCNFObjectsFilterObjectsWithPoints(ByVal PointsOnly As Boolean)
        Dim i As Integer
        Dim result As Boolean

        For i = 1 To Me.grdCNFObjects.Rows - 1
            If Me.grdCNFObjects.Cell(CellPropertySettings.flexcpText, i, grdCNFObjectColEnum.CNFObjectPoints).ToString.Trim = "" Then
                If PointsOnly = True Then
                    result = False
                Else
                    result = True
                End If
            Else
                result = True
            End If
            Me.grdCNFObjects.RowHidden(i) = Not result
        Next
    End Sub

    Private Sub grdCNFObjects_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCNFObjects.Click

    End Sub
#End Region
#Region "PIPE PLACEMENT"
    ''' <summary>
    ''' Index of the pipe most recently created by PlacePipe, passed on to PipeChangeEffect.
    ''' </summary>
    Dim pipeindex As Integer
    ''' <summary>
    ''' Adds one diagram pipe through the points of pobj in order. The first point starts the link
    ''' and each later point extends it, and CheckBounds may widen the diagram at every point.
    ''' Callers pass objects with at least one point.
    ''' </summary>
    Friend Sub PlacePipe(ByVal pobj As CNFObject)

        ' The new pipe takes the next index after MaxPipeIndex. ReDim Preserve extends PipeObj to
        ' that upper bound and keeps the existing pipes.
        MaxPipeIndex = MaxPipeIndex + 1

        pipeindex = MaxPipeIndex

        ReDim Preserve PipeObj(MaxPipeIndex)
        PipeObj(pipeindex) = New CPipe
        PipeObj(pipeindex).PipeIndex = MaxPipeIndex
        ' Links the diagram object back to the pipe that owns it.
        PipeObj(pipeindex).GoPipe.AFTPipe = PipeObj(MaxPipeIndex)
        FORMWorkspace.DiagramWS.AllowSelect = False

        'Initialize the member properties
        PipeObj(pipeindex).ScenarioName = ScenarioMgr.CurrentPathName
        PipeObj(pipeindex).Number = pipeindex
        PipeObj(pipeindex).Name = ""

        FORMWorkspace.GoCurrentPipe = PipeObj(MaxPipeIndex).GoPipe
        FORMWorkspace.DiagramWS.Document.Add(FORMWorkspace.GoCurrentPipe)
        FORMWorkspace.DiagramWS.Document.LinksLayer.MoveBefore(Nothing, FORMWorkspace.GoCurrentPipe)
        Dim pt As PointF

        pt = pobj.CNFPoints.Item(0).pointCartesian
        FORMWorkspace.GoCurrentPipe.RealLink.AddPoint(pt)
        Me.CheckBounds(pt)
        Dim c As Integer
        For c = 1 To pobj.CNFPoints.Count - 1
            pt = pobj.CNFPoints.Item(c).pointCartesian
            FORMWorkspace.GoCurrentPipe.RealLink.AddPoint(pt)
            Me.CheckBounds(pt)
        Next

        ' The pipe is selected only while its label is refreshed, and the selection is cleared
        ' again before the change effects run.
        FORMWorkspace.DiagramWS.Selection.Clear()

        FORMWorkspace.DiagramWS.Selection.Add(FORMWorkspace.GoCurrentPipe)

        With FORMWorkspace.GoCurrentPipe.AFTPipe
            .UpdateLabel(True)
        End With

        UpdateObjectLabel(FORMWorkspace.GoCurrentPipe)

        FORMWorkspace.DiagramWS.Selection.Clear()

        ModelChangeEffect(-1, True, False)

        PipeChangeEffect(Me.pipeindex, True)

        FORMWorkspace.UpdateSelectionCount(True, True)
        ' Zooms to fit after each pipe so the view covers the grown diagram.
        FORMMenus.DoZoom("Fit", FORMWorkspace.DiagramWS)
    End Sub
    ''' <summary>
    ''' Drops one junction of the given type at the object's center point. Type NONE places nothing.
    ''' </summary>
    Friend Sub PlaceJunction(ByVal Junctiontype As JunctionTypeEnum, ByVal pObj As CNFObject)
        Dim pt As PointF
        If Junctiontype = JunctionTypeEnum.AFT_JUNCTION_NONE Then Exit Sub
        pt = pObj.cnfCenter().pointCartesian
        ' PointF.IsEmpty is True when both coordinates are 0, so a center exactly at the origin
        ' also places no junction.
        If pt.IsEmpty Then Exit Sub
        FORMWorkspace.JunctionDragEnd(Junctiontype, pt.X, pt.Y, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")

        ModelChangeEffect(-1, True, False)

        ' Passes MaxJctIndex, the highest junction index after the drop.
        JctChangeEffect(MaxJctIndex, True)

        SetModelStatus(False, False, True)

        FORMWorkspace.UpdateSelectionCount(True, True)
    End Sub
    ''' <summary>
    ''' Sets the workspace to isometric mode with snap and grid on, or to line mode with both off,
    ''' before placing anything. Placement then follows in collection order.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim obj As CNFObject


        If Me.chkIso.Checked Then
            WorkspacePref.PipeDrawMode = PipeDrawModeEnum.Isometric
            FORMMenus.tb_Arrange_SnaptoGrid.Checked = True
            SetSnapToState(True)

            SetIsometricState(True, False)

            SetShowGrid(True, True)
        Else
            WorkspacePref.PipeDrawMode = PipeDrawModeEnum.Line
            FORMMenus.tb_Arrange_SnaptoGrid.Checked = False
            SetSnapToState(False)

            SetIsometricState(False, False)

            SetShowGrid(False, False)
        End If
        UpdateViewSettings(WorkspacePref, FORMWorkspace.DiagramWS, Nothing, True)

        pipeindex = 0

        If CNFObjs Is Nothing Then Exit Sub
        For Each obj In CNFObjs
            Select Case obj.CNFObjectType
                Case CNFObjectTypeEnum.Pipe
                    ' A pipe object needs at least two points to form a link; shorter ones are
                    ' skipped.
                    If obj.CNFPoints.Count > 1 Then
                        Me.PlacePipe(obj)
                    End If
                ' Each component case places its junction first and then a pipe for every piece
                ' returned by Split. Elbow and Bend both map to the elbow junction type.
                Case CNFObjectTypeEnum.Elbow
                    Me.PlaceJunction(JunctionTypeEnum.ELBOW, obj)
                    Dim SubObj As CNFObject
                    For Each SubObj In obj.Split()
                        Me.PlacePipe(SubObj)
                    Next
                Case CNFObjectTypeEnum.Bend
                    Me.PlaceJunction(JunctionTypeEnum.ELBOW, obj)
                    Dim SubObj As CNFObject
                    For Each SubObj In obj.Split()
                        Me.PlacePipe(SubObj)
                    Next
                Case CNFObjectTypeEnum.Reducer
                    Me.PlaceJunction(JunctionTypeEnum.AREA_CHANGE, obj)
                    Dim SubObj As CNFObject
                    For Each SubObj In obj.Split()
                        Me.PlacePipe(SubObj)
                    Next
                Case CNFObjectTypeEnum.Tee
                    Me.PlaceJunction(JunctionTypeEnum.TEE_AND_WYE, obj)
                    Dim SubObj As CNFObject
                    For Each SubObj In obj.Split()
                        Me.PlacePipe(SubObj)
                    Next
                Case CNFObjectTypeEnum.Valve
                    Me.PlaceJunction(JunctionTypeEnum.VALVE, obj)
                    Dim SubObj As CNFObject
                    For Each SubObj In obj.Split()
                        Me.PlacePipe(SubObj)
                    Next
                Case CNFObjectTypeEnum.Instrument
                    Me.PlaceJunction(JunctionTypeEnum.GENCOMP, obj)
                    Dim SubObj As CNFObject
                    For Each SubObj In obj.Split()
                        Me.PlacePipe(SubObj)
                    Next
                Case CNFObjectTypeEnum.Outlet
                    Me.PlaceJunction(JunctionTypeEnum.SPRAY, obj)
                    Dim SubObj As CNFObject
                    For Each SubObj In obj.Split()
                        Me.PlacePipe(SubObj)
                    Next
                ' Branch and Coupling share the branch junction type.
                Case CNFObjectTypeEnum.Branch, CNFObjectTypeEnum.Coupling
                    Me.PlaceJunction(JunctionTypeEnum.BRANCH, obj)
                    Dim SubObj As CNFObject
                    For Each SubObj In obj.Split()
                        Me.PlacePipe(SubObj)
                    Next
                ' Objects of type Other place nothing.
                Case CNFObjectTypeEnum.Other

            End Select

        Next

    End Sub
#End Region

    ''' <summary>
    ''' Scrolls the grid five rows per wheel notch. It moves up only while TopRow is 1 or more, and
    ''' down only while the last row is not yet visible.
    ''' </summary>
    Private Sub grdCNFObjects_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdCNFObjects.MouseWheel
        With Me.grdCNFObjects
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow -= 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow += 5
            End If
        End With
    End Sub
End Class
