' Builds the two pipe-group selection grids of the graph form, one for profile plots and one for
' gradeline plots, along with the matching flow-path lists on FORMGraph.GraphGrTransObj. Each
' rebuild first cuts its grid back to the header row and clears its path list. It then walks every
' general group that holds pipes and asks FindFlowPath to order that group's pipes and junctions.
' For each group that yields no error, one grid row and one flow path are added together. Both
' routines end by clearing the groups' change flag.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports ArrowGlobals.UnitsConversion
Imports DevExpress.XtraCharts
Imports DevExpress.XtraTab
Imports System.Data.OleDb

Partial Friend Class GraphDataForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the profile grid. It returns at once when there is no output or no group
    ''' collection, so in that case the grid and the profile paths keep their previous contents.
    ''' </summary>
    Private Sub SetupProfileGrid()


        If COMPDATA.OutputData.IsThereOutput = 0 Then Exit Sub

        If COMPDATA.WkspGroups Is Nothing Then Exit Sub

        Dim PTagList As New List(Of Integer)
        Dim PTStack As List(Of Integer)
        Dim JctStack As List(Of Integer)
        Dim i As Integer
        Dim j As Integer
        Dim ErrMsg As String
        Dim Animate As Boolean
        Dim col As Integer
        Dim row As Integer


        PTStack = New List(Of Integer)
        JctStack = New List(Of Integer)

        ' The grid is reset to the header row alone with four columns: check box, group name,
        ' start pipe and common pipe. Only the name column is read-only.
        With GRD_ProfilePipes
            row = 0
            .Rows = 1
            .Cols = 4

            ' Profile paths are cleared before any rows are added, so each row added in the loop
            ' gets its own newly appended path.
            FORMGraph.GraphGrTransObj.ClearProfileFlowPaths(False)
            .ShowButtons = ShowButtonsEnum.WhenEditing
            .TextMatrix(row, 0) = ""
            .TextMatrix(row, 1) = "Pipe Group"
            .TextMatrix(row, 2) = "Start Pipe"
            .TextMatrix(row, 3) = "Common"
            .ColumnCollection(0).AllowEditing = True
            .ColumnCollection(1).AllowEditing = False
            .ColumnCollection(2).AllowEditing = True
            .ColumnCollection(3).AllowEditing = True

            ' Groups are indexed from 1 through NumGroups, and only general groups with at least
            ' one pipe are considered.
            For i = 1 To COMPDATA.WkspGroups.NumGroups
                If COMPDATA.WkspGroups(i).NumPipes > 0 And COMPDATA.WkspGroups(i).GroupType = CGroup.grouptypeEnum.grouptypeGeneral Then
                    ' PTagList receives the group's pipe tags. FindFlowPath then fills PTStack
                    ' with the pipes in path order and JctStack with the junctions, or sets
                    ' ErrMsg.
                    GetPipeTagsListFromGroup(COMPDATA.WkspGroups(i), PTagList)
                    Try
                        ' Animation is requested from FindFlowPath only for a transient
                        ' water-hammer analysis with the animate option checked.
                        If FORMMDI.AnalysisType = AnalysisTypeEnum.analysisTypeTransientWH Then
                            If Opt_ProfileAnimateOutput.Checked Then
                                Animate = True
                            End If
                            FindFlowPath(PTagList, PTStack, JctStack, ErrMsg, Animate, Nothing)
                        Else
                            FindFlowPath(PTagList, PTStack, JctStack, ErrMsg, False, Nothing)
                        End If
                    Catch ex As Exception
                        ' Any exception from path finding becomes an error message, so that group
                        ' is skipped instead of stopping the whole rebuild.
                        ErrMsg = ex.Message
                    End Try

                    If String.IsNullOrEmpty(ErrMsg) Then
                        .Rows = .Rows + 1
                        row = .Rows - 1
                        .TextMatrix(row, 1) = COMPDATA.WkspGroups(i).GroupName
                        .Cell(CellPropertySettings.flexcpChecked, row, 0, row, 0) = CellCheckedSettings.flexUnchecked
                        ' RowData holds the group's index in WkspGroups, not its row position,
                        ' because skipped groups leave gaps. For example, if group 2 fails, group
                        ' 3 lands in row 2 with RowData 3.
                        .RowData(row) = i

                        FORMGraph.GraphGrTransObj.AddProfileFlowPath()

                        For j = 1 To PTagList.Count
                            ' NumProfileFlowPaths indexes the path just added. Pipes are copied
                            ' from PTStack positions 1 through the pipe count.
                            FORMGraph.GraphGrTransObj.ProfileFlowPaths(FORMGraph.GraphGrTransObj.NumProfileFlowPaths).AddPipe(PTStack(j))
                        Next

                        ' When PipeIndexFirst is positive, the start pipe is shown by number and
                        ' name; otherwise the raw tag from PTStack(1) is shown. The common column
                        ' always starts equal to the start pipe.
                        If FORMGraph.GraphGrTransObj.ProfileFlowPaths(FORMGraph.GraphGrTransObj.NumProfileFlowPaths).PipeIndexFirst > 0 Then
                            .TextMatrix(row, 2) = PipeObj(FORMGraph.GraphGrTransObj.ProfileFlowPaths(FORMGraph.GraphGrTransObj.NumProfileFlowPaths).PipeIndexFirst).NumberAndName(False, 1, True)
                            .TextMatrix(row, 3) = .TextMatrix(row, 2)
                        Else
                            .TextMatrix(row, 2) = PTStack(1)
                            .TextMatrix(row, 3) = .TextMatrix(row, 2)
                        End If

                        FORMGraph.GraphGrTransObj.ProfileFlowPaths(FORMGraph.GraphGrTransObj.NumProfileFlowPaths).PipeTagCommon() = PTStack(1)      'for reverse flow

                        ' A path of N pipes is given N+1 junctions, so JctStack is read from 1 to
                        ' Count+1. For example, 3 pipes give junctions 1 through 4.
                        For j = 1 To PTagList.Count + 1
                            FORMGraph.GraphGrTransObj.ProfileFlowPaths(FORMGraph.GraphGrTransObj.NumProfileFlowPaths).AddJct(JctStack(j))
                        Next

                        FORMGraph.GraphGrTransObj.ProfileFlowPaths(FORMGraph.GraphGrTransObj.NumProfileFlowPaths).GroupName = .TextMatrix(row, 1)

                        ' lock the box if there is more than 1 pipe in the path
                        If PTagList.Count > 1 Then
                            ' The flag is stored as cell data on both the start and common
                            ' columns: 1 for a multi-pipe path, 0 for a single-pipe path.
                            .Cell(CellPropertySettings.flexcpData, row, 2, row, 2) = 1
                            .Cell(CellPropertySettings.flexcpData, row, 3, row, 3) = 1
                        Else
                            .Cell(CellPropertySettings.flexcpData, row, 2, row, 2) = 0
                            .Cell(CellPropertySettings.flexcpData, row, 3, row, 3) = 0
                        End If

                    End If
                End If
            Next

            ' Formatting is applied only when at least one path was built. Column 0 also centres
            ' its check-box picture over data rows 1 to Rows-1.
            If FORMGraph.GraphGrTransObj.NumProfileFlowPaths > 0 Then
                col = 0
                .ColAlignment(col) = AlignmentSettings.flexAlignCenterCenter
                .Cell(CellPropertySettings.flexcpPictureAlignment, 1, col, .Rows - 1, col) = PictureAlignmentSettings.flexPicAlignCenterCenter
                .FixedAlignment(col) = AlignmentSettings.flexAlignCenterCenter
                .AutoSize(col)

                col = 1
                .ColAlignment(col) = AlignmentSettings.flexAlignLeftCenter
                .FixedAlignment(col) = AlignmentSettings.flexAlignCenterCenter

                col = 2
                .ColAlignment(col) = AlignmentSettings.flexAlignLeftCenter
                .FixedAlignment(col) = AlignmentSettings.flexAlignCenterCenter

                col = 3
                .ColAlignment(col) = AlignmentSettings.flexAlignLeftCenter
                .FixedAlignment(col) = AlignmentSettings.flexAlignCenterCenter

            Else
                ' With no path built, the path-type selector is moved off index 1 back to index 0.
                If cmb_ProfilePathType.SelectedIndex = 1 Then cmb_ProfilePathType.SelectedIndex = 0
            End If
            ' The profile grid autosizes all of its columns after every rebuild, whether or not
            ' any rows were added.
            .AutoSizeCols()
        End With

        ' The group collection's change flag is cleared only after the grid has been rebuilt from
        ' it.
        COMPDATA.WkspGroups.ClearChangeFlag()

    End Sub

    ''' <summary>
    ''' Rebuilds the gradeline grid and gradeline flow paths in the same way as the profile grid,
    ''' with three differences. There is no early exit for missing output or a missing group
    ''' collection, animation is never requested, and the columns are not autosized at the end.
    ''' </summary>
    Private Sub SetupGradelineGrid(Optional ByRef AllTransientDataRequired As Boolean = False)


        Dim PTagList As New List(Of Integer)
        Dim PTStack As List(Of Integer)
        Dim JctStack As List(Of Integer)
        Dim i As Integer
        Dim j As Integer
        Dim ErrMsg As String
        Dim col As Integer
        Dim row As Integer

        PTStack = New List(Of Integer)
        JctStack = New List(Of Integer)

        With GRD_GradelinePipes
            row = 0
            .Rows = 1
            .Cols = 4

            ' Gradeline paths are cleared here so that each grid row added below pairs with a
            ' newly appended gradeline path.
            FORMGraph.GraphGrTransObj.ClearGradelineFlowPaths(False)
            .TextMatrix(row, 0) = ""
            .TextMatrix(row, 1) = "Pipe Group"
            .TextMatrix(row, 2) = "Start Pipe"
            .TextMatrix(row, 3) = "Common"
            .ColumnCollection(0).AllowEditing = True
            .ColumnCollection(1).AllowEditing = False
            .ColumnCollection(2).AllowEditing = True
            .ColumnCollection(3).AllowEditing = True

            .ShowButtons = ShowButtonsEnum.WhenEditing
            For i = 1 To COMPDATA.WkspGroups.NumGroups
                If COMPDATA.WkspGroups(i).NumPipes > 0 And COMPDATA.WkspGroups(i).GroupType = CGroup.grouptypeEnum.grouptypeGeneral Then
                    GetPipeTagsListFromGroup(COMPDATA.WkspGroups(i), PTagList)
                    Try
                        ' False is always passed for animation here, whatever the analysis type.
                        FindFlowPath(PTagList, PTStack, JctStack, ErrMsg, False, Nothing)
                    Catch ex As Exception
                        ErrMsg = ex.Message
                    End Try

                    If String.IsNullOrEmpty(ErrMsg) Then
                        .Rows = .Rows + 1
                        row = .Rows - 1
                        .TextMatrix(row, 1) = COMPDATA.WkspGroups(i).GroupName
                        .Cell(CellPropertySettings.flexcpChecked, row, 0, row, 0) = CellCheckedSettings.flexUnchecked
                        ' As in the profile grid, RowData keeps the group index, which can differ
                        ' from the row number when groups are skipped.
                        .RowData(row) = i

                        FORMGraph.GraphGrTransObj.AddGradelineFlowPath()

                        For j = 1 To PTagList.Count
                            FORMGraph.GraphGrTransObj.GradelineFlowPaths(FORMGraph.GraphGrTransObj.NumGradelineFlowPaths).AddPipe(PTStack(j))
                        Next

                        If FORMGraph.GraphGrTransObj.GradelineFlowPaths(FORMGraph.GraphGrTransObj.NumGradelineFlowPaths).PipeIndexFirst > 0 Then
                            .TextMatrix(row, 2) = PipeObj(FORMGraph.GraphGrTransObj.GradelineFlowPaths(FORMGraph.GraphGrTransObj.NumGradelineFlowPaths).PipeIndexFirst).NumberAndName(False, 1, True)
                            .TextMatrix(row, 3) = .TextMatrix(row, 2)
                        Else
                            .TextMatrix(row, 2) = PTStack(1)
                            .TextMatrix(row, 3) = .TextMatrix(row, 2)
                        End If

                        FORMGraph.GraphGrTransObj.GradelineFlowPaths(FORMGraph.GraphGrTransObj.NumGradelineFlowPaths).PipeTagCommon() = PTStack(1)   'for reverse flow direction

                        ' This uses the same N pipes to N+1 junctions reading of JctStack as the
                        ' profile path.
                        For j = 1 To PTagList.Count + 1
                            FORMGraph.GraphGrTransObj.GradelineFlowPaths(FORMGraph.GraphGrTransObj.NumGradelineFlowPaths).AddJct(JctStack(j))
                        Next

                        FORMGraph.GraphGrTransObj.GradelineFlowPaths(FORMGraph.GraphGrTransObj.NumGradelineFlowPaths).GroupName = .TextMatrix(row, 1)

                        'lock the box if there is more than 1 pipe in the path
                        If PTagList.Count > 1 Then
                            ' A value of 1 on both the start and common cells marks a path of more
                            ' than one pipe; 0 marks a single pipe.
                            .Cell(CellPropertySettings.flexcpData, row, 2, row, 2) = 1
                            .Cell(CellPropertySettings.flexcpData, row, 3, row, 3) = 1
                        Else
                            .Cell(CellPropertySettings.flexcpData, row, 2, row, 2) = 0
                            .Cell(CellPropertySettings.flexcpData, row, 3, row, 3) = 0
                        End If

                    End If

                End If
            Next

            ' When no gradeline path exists, the same profile path-type selector is reset from
            ' index 1 to 0.
            If FORMGraph.GraphGrTransObj.NumGradelineFlowPaths > 0 Then
                col = 0
                .ColAlignment(col) = AlignmentSettings.flexAlignCenterCenter
                .Cell(CellPropertySettings.flexcpPictureAlignment, 1, col, .Rows - 1, col) = PictureAlignmentSettings.flexPicAlignCenterCenter
                .FixedAlignment(col) = AlignmentSettings.flexAlignCenterCenter
                .AutoSize(col)

                col = 1
                .ColAlignment(col) = AlignmentSettings.flexAlignLeftCenter
                .FixedAlignment(col) = AlignmentSettings.flexAlignCenterCenter

                col = 2
                .ColAlignment(col) = AlignmentSettings.flexAlignLeftCenter
                .FixedAlignment(col) = AlignmentSettings.flexAlignCenterCenter

                col = 3
                .ColAlignment(col) = AlignmentSettings.flexAlignLeftCenter
                .FixedAlignment(col) = AlignmentSettings.flexAlignCenterCenter

            Else
                If cmb_ProfilePathType.SelectedIndex = 1 Then cmb_ProfilePathType.SelectedIndex = 0
            End If
        End With
        ' The change flag is cleared here as well, so whichever grid rebuilds last leaves the flag
        ' cleared.
        COMPDATA.WkspGroups.ClearChangeFlag()
    End Sub

    ''' <summary>
    ''' Reads and writes the _AutoRun field directly, with no other logic.
    ''' </summary>
    Friend Property AutoRun() As Boolean
        Get
            AutoRun = _AutoRun
        End Get
        Set(ByVal Value As Boolean)
            _AutoRun = Value
        End Set
    End Property

    Public Sub PageVisibleChanged(ByVal o As Object, ByVal e As EventArgs)
        ' CType raises InvalidCastException if the sender is not an XtraTabPage.
        Dim tabPage As XtraTabPage = CType(o, XtraTabPage)
    End Sub
End Class
