' Lists the workspace groups of one type and, for the selected group, its pipe and junction
' members, then edits both through WkspGroups. GroupType and CreateOnLoad must be set before the
' form loads, by SetUpGroupManagerForm or DoCreateFromMenu, because the Load handler reads them.
' Every edit changes WkspGroups first and then rebuilds the lists from it: LoadGroups sets a
' selection, which raises SelectedIndexChanged and so LoadMembers. Membership edits set
' WkspGroups.Changed, and OK turns that into the model's not-saved flag.
Option Strict Off
Option Explicit On

''' <summary>
''' Creates, renames and deletes workspace groups (WkspGroups) of one type, and adds the objects
''' selected on the workspace to a group or removes members. SetUpGroupManagerForm shows it
''' modally; with CreateNew a group is first made from the current selection.
''' </summary>
Partial Friend Class GroupManagerForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Filters every group listed and every name lookup, so all actions on one form only see groups
    ''' of this type.
    ''' </summary>
    Private GroupType As CGroup.grouptypeEnum = CGroup.grouptypeEnum.grouptypeGeneral
    Private CreateOnLoad As Boolean

    ''' <summary>Members listed for the selected group: pipe (True) or junction, and tag.</summary>
    Private ReadOnly MemberIsPipe As New List(Of Boolean)
    ''' <summary>
    ''' Both lists hold one entry per row of LST_Members, in the same order: all pipes first, then
    ''' all junctions. BTN_RemoveMembers_Click reads them by the list's row index.
    ''' </summary>
    Private ReadOnly MemberTag As New List(Of Integer)

    ''' <summary>
    ''' Shows the manager modally for groups of LocalGroupType (-1 for general groups). With
    ''' CreateNew a new group is made from the workspace selection as the form opens.
    ''' </summary>
    Friend Sub SetUpGroupManagerForm(ByVal CreateNew As Boolean, ByVal LocalGroupType As Integer)
        ' Any negative value maps to general groups; other values are cast straight to the enum.
        If LocalGroupType < 0 Then
            GroupType = CGroup.grouptypeEnum.grouptypeGeneral
        Else
            GroupType = CType(LocalGroupType, CGroup.grouptypeEnum)
        End If
        CreateOnLoad = CreateNew
        ' Blocks until the form closes.
        ShowDialog(FORMMDI)
    End Sub

    ''' <summary>
    ''' Sets the form to make a general group from the workspace selection when it opens; the
    ''' caller then shows it.
    ''' </summary>
    Friend Sub DoCreateFromMenu()
        GroupType = CGroup.grouptypeEnum.grouptypeGeneral
        CreateOnLoad = True
    End Sub

    Private Sub GroupManagerForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetFonts(Me)
        If GroupType = CGroup.grouptypeEnum.grouptypeCommonSize Then Me.Text = "Common Size Group Manager"
        ' An empty name selects the first group of the type, if there is one.
        LoadGroups("")
        ' Runs after LoadGroups so the new group is added to a list already filled.
        If CreateOnLoad Then CreateGroup()
    End Sub

    Private Sub LoadGroups(ByVal SelectName As String)
        LST_Groups.Items.Clear()
        For i As Integer = 1 To WkspGroups.NumGroups
            If WkspGroups.Item(i).GroupType = GroupType Then LST_Groups.Items.Add(WkspGroups.Item(i).GroupName)
        Next
        ' With no group there is no selection change to raise LoadMembers, so it is called
        ' directly to empty the member list and both parallel lists.
        If LST_Groups.Items.Count = 0 Then
            LoadMembers()
        ElseIf Not EmptyString(SelectName) AndAlso LST_Groups.Items.Contains(SelectName) Then
            LST_Groups.SelectedItem = SelectName
        Else
            ' Items.Clear reset the selection to -1, so this always raises SelectedIndexChanged
            ' and reloads the members.
            LST_Groups.SelectedIndex = 0
        End If
    End Sub

    Private Function SelectedGroup() As CGroup
        If LST_Groups.SelectedIndex < 0 Then Return Nothing
        Dim Index As Integer = WkspGroups.GetGroupNameIndex(CStr(LST_Groups.SelectedItem), GroupType)
        ' An index of 0 means no group of this type has that name; the group items are used from
        ' index 1.
        If Index = 0 Then Return Nothing
        Return WkspGroups.Item(Index)
    End Function

    Private Sub LoadMembers()
        Dim Grp As CGroup = SelectedGroup()
        Dim ObjIndex As Integer

        LST_Members.Items.Clear()
        MemberIsPipe.Clear()
        MemberTag.Clear()
        If Grp Is Nothing Then Exit Sub

        For i As Integer = 1 To Grp.NumPipes
            ObjIndex = PipeIndexFromTag(Grp.PipeTag(i))
            ' A tag that matches no pipe is still listed, as the tag alone; a tag of 12 gives
            ' "P12" instead of "P12 (name)".
            If ObjIndex > 0 Then
                LST_Members.Items.Add("P" & ToSTR(Grp.PipeTag(i)) & " (" & PipeObj(ObjIndex).Name & ")")
            Else
                LST_Members.Items.Add("P" & ToSTR(Grp.PipeTag(i)))
            End If
            MemberIsPipe.Add(True)
            MemberTag.Add(Grp.PipeTag(i))
        Next
        For i As Integer = 1 To Grp.NumJcts
            ObjIndex = JctIndexFromTag(Grp.JctTag(i))
            If ObjIndex > 0 Then
                LST_Members.Items.Add("J" & ToSTR(Grp.JctTag(i)) & " (" & JctObj(ObjIndex).Name & ")")
            Else
                LST_Members.Items.Add("J" & ToSTR(Grp.JctTag(i)))
            End If
            MemberIsPipe.Add(False)
            MemberTag.Add(Grp.JctTag(i))
        Next
    End Sub

    Private Sub LST_Groups_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LST_Groups.SelectedIndexChanged
        LoadMembers()
    End Sub

    Private Function AskGroupName(ByVal Title As String, ByVal StartName As String) As String
        Dim NameEntry As New NameForm
        With NameEntry
            .Text = Title
            .LBL_Header.Text = "Group Name"
            .TXT_Name.Text = StartName
            ' A cancel gives an empty name, which every caller treats as doing nothing.
            If .ShowDialog(Me) <> DialogResult.OK Then Return ""
            Return .TXT_Name.Text.Trim
        End With
    End Function

    ''' <summary>
    ''' Makes a new group holding the pipes and junctions selected on the workspace.
    ''' </summary>
    Private Sub CreateGroup()
        Dim NewName As String = AskGroupName("New Group", "")
        If EmptyString(NewName) Then Exit Sub

        ' A False result means the name is taken, and nothing is changed.
        If Not WkspGroups.AddGroup(NewName, GroupType, True) Then
            ShowMessage("A group named " & NewName & " already exists.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
            Exit Sub
        End If
        ' Selecting the new group by name makes SelectedGroup return it in AddSelectedObjects.
        LoadGroups(NewName)
        AddSelectedObjects()
    End Sub

    Private Sub AddSelectedObjects()
        Dim Grp As CGroup = SelectedGroup()
        Dim ObjIndex As Integer
        If Grp Is Nothing Then Exit Sub

        For i As Integer = 1 To SelectedObjs.NumSelectedPipes
            ObjIndex = SelectedObjs.GetSelectedPipe(i)
            ' Members are stored by the object's Number, not its index, and a number already in
            ' the group is skipped, so adding twice leaves no duplicates.
            If ObjIndex > 0 AndAlso Not Grp.IsPipeInGroup(PipeObj(ObjIndex).Number) Then Grp.AddPipe(PipeObj(ObjIndex).Number)
        Next
        ' Common size groups hold pipes only.
        If GroupType <> CGroup.grouptypeEnum.grouptypeCommonSize Then
            For i As Integer = 1 To SelectedObjs.NumSelectedJcts
                ObjIndex = SelectedObjs.GetSelectedJct(i)
                If ObjIndex > 0 AndAlso Not Grp.IsJctInGroup(JctObj(ObjIndex).Number) Then Grp.AddJct(JctObj(ObjIndex).Number)
            Next
        End If
        Grp.SetObjectIndices()
        WkspGroups.Changed = True
        LoadMembers()
    End Sub

    Private Sub BTN_New_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_New.Click
        CreateGroup()
    End Sub

    Private Sub BTN_Rename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Rename.Click
        If LST_Groups.SelectedIndex < 0 Then Exit Sub
        Dim OldName As String = CStr(LST_Groups.SelectedItem)
        Dim NewName As String = AskGroupName("Rename Group", OldName)
        ' Leaving the name unchanged skips the rename, so it is never reported as a duplicate.
        If EmptyString(NewName) Or NewName = OldName Then Exit Sub
        If Not WkspGroups.RenameGroup(OldName, NewName, GroupType) Then
            ShowMessage("A group named " & NewName & " already exists.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
            Exit Sub
        End If
        LoadGroups(NewName)
    End Sub

    Private Sub BTN_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Delete.Click
        If LST_Groups.SelectedIndex < 0 Then Exit Sub
        Dim GroupName As String = CStr(LST_Groups.SelectedItem)
        ' The default button is No, so pressing Enter keeps the group.
        If ShowMessage("Delete the group " & GroupName & "?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, Me, , MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then Exit Sub
        WkspGroups.DeleteGroup(GroupName, GroupType)
        LoadGroups("")
    End Sub

    Private Sub BTN_AddSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_AddSelected.Click
        AddSelectedObjects()
    End Sub

    Private Sub BTN_RemoveMembers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_RemoveMembers.Click
        Dim Grp As CGroup = SelectedGroup()
        If Grp Is Nothing Then Exit Sub
        ' Members are removed by the tags saved in MemberTag. The lists are rebuilt only after the
        ' loop, so each selected index still points to the same member.
        For Each i As Integer In LST_Members.SelectedIndices
            If MemberIsPipe(i) Then
                Grp.RemovePipe(MemberTag(i), False)
            Else
                Grp.RemoveJct(MemberTag(i), False)
            End If
        Next
        WkspGroups.Changed = True
        LoadMembers()
    End Sub

    Private Sub BTN_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_OK.Click
        ' Any group change marks the model as not saved, without erasing its output.
        If WkspGroups.Changed Then ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
