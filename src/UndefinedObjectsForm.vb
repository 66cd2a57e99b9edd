' Lists the pipes and junctions whose Defined flag is off, and on a double-click makes the chosen
' one the workspace's current object before opening its spec window. LoadListBoxes fills both
' lists and their frame captions. SetStatusGroupHeights lays out the two frames and the directions
' label by entry count. Each double-click ends by reloading the lists, so entries and counts
' reflect the Defined flags as they stand when the spec window call returns.
Option Strict Off
Option Explicit On

''' <summary>
''' The panel beside the workspace listing the pipes and junctions not yet defined. A
''' double-clicked entry is selected on the workspace and its spec window opens.
''' </summary>
Partial Friend Class UndefinedObjectsForm
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Fills both lists, in number order, with the objects whose Defined flag is off.
    ''' </summary>
    Friend Sub LoadListBoxes()
        ' Keys are object numbers and values are array indexes, so the sorted keys give the list
        ' order. A number seen twice keeps only its lowest index: pipes 3 and 7 both numbered 12
        ' show once, pointing at 3.
        Dim Sorted As New SortedList(Of Integer, Integer)

        ' Errors are skipped line by line only in EXE_Mode; otherwise an error goes up to the
        ' caller.
        If EXE_Mode Then On Error Resume Next

        LST_UndefinedPipes.BindStart()
        For i As Integer = 1 To MaxPipeIndex
            If Not PipeObj(i).Defined AndAlso Not Sorted.ContainsKey(PipeObj(i).Number) Then Sorted.Add(PipeObj(i).Number, i)
        Next
        For Each kv As KeyValuePair(Of Integer, Integer) In Sorted
            LST_UndefinedPipes.AFTListAdd("P" & ToSTR(kv.Key) & " (" & PipeObj(kv.Value).Name & ")", kv.Value)
        Next
        LST_UndefinedPipes.BindEnd()

        ' The same list is reused for junctions, so it must be emptied first or pipe entries would
        ' appear in the junction list.
        Sorted.Clear()
        LST_UndefinedJcts.BindStart()
        For i As Integer = 1 To MaxJctIndex
            If Not JctObj(i).Defined AndAlso Not Sorted.ContainsKey(JctObj(i).Number) Then Sorted.Add(JctObj(i).Number, i)
        Next
        For Each kv As KeyValuePair(Of Integer, Integer) In Sorted
            LST_UndefinedJcts.AFTListAdd("J" & ToSTR(kv.Key) & " (" & JctObj(kv.Value).Name & ")", kv.Value)
        Next
        LST_UndefinedJcts.BindEnd()

        FRM_Pipes.Text = "Undefined Pipes (" & ToSTR(LST_UndefinedPipes.Items.Count) & ")"
        FRM_Jcts.Text = "Undefined Junctions (" & ToSTR(LST_UndefinedJcts.Items.Count) & ")"
    End Sub

    ''' <summary>
    ''' Shares the height between the two lists in proportion to their entries, each list getting
    ''' at least a quarter.
    ''' </summary>
    Friend Sub SetStatusGroupHeights()
        Dim Avail As Integer = Me.ClientSize.Height - LBL_Directions.Height - 16
        ' Counts of zero are raised to one so the division never divides by zero; with both lists
        ' empty the height is split evenly.
        Dim NumPipes As Integer = Math.Max(1, LST_UndefinedPipes.Items.Count)
        Dim NumJcts As Integer = Math.Max(1, LST_UndefinedJcts.Items.Count)
        Dim PipeHeight As Integer = CInt(Avail * NumPipes / (NumPipes + NumJcts))

        ' Clamped to between a quarter and three quarters of Avail. With Avail 400, 10 pipes and
        ' no junctions, 400*10/11 rounds to 364 and is cut to 300, leaving 100 for junctions.
        PipeHeight = Math.Max(Avail \ 4, Math.Min(Avail - Avail \ 4, PipeHeight))
        FRM_Pipes.SetBounds(4, 4, Me.ClientSize.Width - 8, PipeHeight)
        FRM_Jcts.SetBounds(4, FRM_Pipes.Bottom + 4, Me.ClientSize.Width - 8, Avail - PipeHeight)
        LBL_Directions.SetBounds(4, FRM_Jcts.Bottom + 4, Me.ClientSize.Width - 8, LBL_Directions.Height)
    End Sub

    Private Sub UndefinedObjectsForm_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        SetStatusGroupHeights()
    End Sub

    Private Sub LST_UndefinedPipes_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LST_UndefinedPipes.DoubleClick
        If LST_UndefinedPipes.SelectedIndex < 0 Then Exit Sub
        Dim PipeIndex As Integer = CInt(LST_UndefinedPipes.AFTListSelectedValue)
        ' Zeroing the junction index leaves the pipe as the only current object when the spec
        ' window opens.
        FORMWorkspace.WorkspaceJctIndex = 0
        FORMWorkspace.WorkspacePipeIndex = PipeIndex
        OpenObject()
    End Sub

    Private Sub LST_UndefinedJcts_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LST_UndefinedJcts.DoubleClick
        If LST_UndefinedJcts.SelectedIndex < 0 Then Exit Sub
        Dim JctIndex As Integer = CInt(LST_UndefinedJcts.AFTListSelectedValue)
        FORMWorkspace.WorkspacePipeIndex = 0
        FORMWorkspace.WorkspaceJctIndex = JctIndex
        OpenObject()
    End Sub

    Private Sub OpenObject()
        If Not ViewerVersion Then
            OpenSpecWindow(-1, -1, specwinUsageEnum.specwinUsageNormal)
        Else
            OpenSpecWindow(-1, -1, specwinUsageEnum.specwinUsageDataReview)
        End If
        LoadListBoxes()
    End Sub

End Class
