Option Strict Off
Option Explicit On

''' <summary>
''' Lets the user tick junctions and pipes from lists of every object in the model. Each item's
''' Value is the object's index (JctObj or PipeObj); the lists are filled when the form is
''' created, so callers can set the ticks before showing it and read them back after OK.
''' AllowOnlyObjType limits the dialog to one list.
''' </summary>
Partial Friend Class SelectSpecialForm
    Inherits System.Windows.Forms.Form

    Friend Enum allowWhichEnum
        allowAll = 0
        allowJctsOnly = 1
        allowPipesOnly = 2
    End Enum

    ''' <summary>
    ''' 0 shows both lists, 1 junctions only, 2 pipes only. Some callers pass
    ''' eObjectType.JctType (3), which also means junctions only.
    ''' </summary>
    Friend AllowOnlyObjType As allowWhichEnum = allowWhichEnum.allowAll

    Friend Cancelled As Boolean = True

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        LoadLists()
    End Sub

    ''' <summary>
    ''' Lists every junction and pipe in number order, shown as its number and name.
    ''' </summary>
    Private Sub LoadLists()
        Dim Sorted As New SortedList(Of Integer, Integer)

        For i As Integer = 1 To MaxJctIndex
            If Not Sorted.ContainsKey(JctObj(i).Number) Then Sorted.Add(JctObj(i).Number, i)
        Next
        For Each kv As KeyValuePair(Of Integer, Integer) In Sorted
            LST_ShowJcts.AFTListAdd("J" & ToSTR(kv.Key) & " (" & JctObj(kv.Value).Name & ")", kv.Value)
        Next

        Sorted.Clear()
        For i As Integer = 1 To MaxPipeIndex
            If Not Sorted.ContainsKey(PipeObj(i).Number) Then Sorted.Add(PipeObj(i).Number, i)
        Next
        For Each kv As KeyValuePair(Of Integer, Integer) In Sorted
            LST_ShowPipes.AFTListAdd("P" & ToSTR(kv.Key) & " (" & PipeObj(kv.Value).Name & ")", kv.Value)
        Next
    End Sub

    Private Sub SelectSpecialForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetFonts(Me)

        Select Case AllowOnlyObjType
            Case allowWhichEnum.allowPipesOnly
                FRM_Jcts.Visible = False
                FRM_Pipes.Left = FRM_Jcts.Left
                Me.Width = Me.Width - (FRM_Pipes.Width + 8)
            Case allowWhichEnum.allowAll
            Case Else
                FRM_Pipes.Visible = False
                Me.Width = Me.Width - (FRM_Pipes.Width + 8)
        End Select
        BTN_Cancel.Left = Me.ClientSize.Width - BTN_Cancel.Width - 8
        BTN_OK.Left = BTN_Cancel.Left - BTN_OK.Width - 8

        ShowCounts()
    End Sub

    Private Sub ShowCounts()
        LBL_JctCount.Text = ToSTR(LST_ShowJcts.CheckedItems.Count) & " of " & ToSTR(LST_ShowJcts.Items.Count) & " selected"
        LBL_PipeCount.Text = ToSTR(LST_ShowPipes.CheckedItems.Count) & " of " & ToSTR(LST_ShowPipes.Items.Count) & " selected"
    End Sub

    Private Sub SetAll(ByVal List As CheckedListBox, ByVal Mode As Integer)
        ' Mode 1 ticks all, 0 clears all, -1 inverts.
        For i As Integer = 0 To List.Items.Count - 1
            Select Case Mode
                Case 1 : List.SetItemChecked(i, True)
                Case 0 : List.SetItemChecked(i, False)
                Case Else : List.SetItemChecked(i, Not List.GetItemChecked(i))
            End Select
        Next
        ShowCounts()
    End Sub

    Private Sub BTN_Jcts_All_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_Jcts_All.Click
        SetAll(LST_ShowJcts, 1)
    End Sub

    Private Sub BTN_Jcts_None_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_Jcts_None.Click
        SetAll(LST_ShowJcts, 0)
    End Sub

    Private Sub BTN_Jcts_Invert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_Jcts_Invert.Click
        SetAll(LST_ShowJcts, -1)
    End Sub

    Private Sub BTN_Pipes_All_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_Pipes_All.Click
        SetAll(LST_ShowPipes, 1)
    End Sub

    Private Sub BTN_Pipes_None_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_Pipes_None.Click
        SetAll(LST_ShowPipes, 0)
    End Sub

    Private Sub BTN_Pipes_Invert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_Pipes_Invert.Click
        SetAll(LST_ShowPipes, -1)
    End Sub

    Private Sub List_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles LST_ShowJcts.ItemCheck, LST_ShowPipes.ItemCheck
        ' The new state is applied after this event, so the counts are refreshed afterwards
        ' (before the window shows, its Load counts them).
        If Me.IsHandleCreated Then Me.BeginInvoke(New MethodInvoker(AddressOf ShowCounts))
    End Sub

    Private Sub BTN_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_OK.Click
        Cancelled = False
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub BTN_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Cancel.Click
        Cancelled = True
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
