Option Strict Off
Option Explicit On

''' <summary>
''' Puts the pipes selected on the workspace in a new Common Size Group: the pipe picked in the
''' list is the one the others follow. The links of the sizing are then rebuilt from the groups.
''' </summary>
Partial Friend Class LinkPipes
    Inherits System.Windows.Forms.Form

    Private Sub LinkPipes_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Count As Integer
        Dim List(1) As Integer
        Dim i As Integer

        SetFonts(Me)

        Call SortedObjects(COMPDATA.objtypesEnum.objtypePipe, CommonSort.sortsetEnum.sortsetWSSelect, Count, List, 0)
        LST_Pipes.BindStart()
        For i = 1 To Count
            LST_Pipes.AFTListAdd(PipeObj(List(i)).NumberAndName(False, 1, False), List(i))
        Next
        LST_Pipes.BindEnd()
        If LST_Pipes.Items.Count > 0 Then LST_Pipes.SelectedIndex = 0

        ' The proposed name is the first "Link n" not used by a common size group.
        i = 1
        While WkspGroups.GetGroupNameIndex("Link " & ToSTR(i), CGroup.grouptypeEnum.grouptypeCommonSize) > 0
            i += 1
        End While
        TXT_GroupName.Text = "Link " & ToSTR(i)

        BTN_OK.Enabled = (LST_Pipes.Items.Count > 1)
    End Sub

    Private Sub BTN_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_OK.Click
        Dim GroupName As String = TXT_GroupName.Text.Trim
        Dim Grp As CGroup
        Dim LeadIndex As Integer

        If GroupName.Length = 0 Then
            ShowMessage("Enter a name for the group.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
            Exit Sub
        End If
        If Not WkspGroups.AddGroup(GroupName, CGroup.grouptypeEnum.grouptypeCommonSize, True) Then
            ShowMessage("A group named " & GroupName & " already exists.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
            Exit Sub
        End If

        Grp = WkspGroups.Item(WkspGroups.GetGroupNameIndex(GroupName, CGroup.grouptypeEnum.grouptypeCommonSize))
        For Each Item As AFTListItem In LST_Pipes.AFTList
            Grp.AddPipe(PipeObj(CInt(Item.Value)).Number)
        Next
        If LST_Pipes.SelectedIndex >= 0 Then LeadIndex = CInt(LST_Pipes.AFTListSelectedValue) Else LeadIndex = CInt(LST_Pipes.AFTList(0).Value)
        Grp.SizeGroupPipeLinkTag = PipeObj(LeadIndex).Number
        Grp.SetObjectIndices()

        Call Optimization.ResetLinksFromCustomSizeGroups(False, -1, -1, -1, False)
        ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedEraseOutputRequired

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
