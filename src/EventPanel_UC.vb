' Shows the shared event lists in a read-only tree, reloads the tree each time the event manager
' dialog closes, and lets the user expand or collapse the whole tree or the focused node's
' subtree.
Imports WindowsApplication3.TransientEventMod


Partial Friend Class EventPanel_UC

    Private Sub btn_OpenEvents_Click(sender As Object, e As EventArgs) Handles btn_OpenEvents.Click

        Using frm As New EventManagerForm()
            frm.ShowDialog()
        End Using
        ' This runs only after ShowDialog returns and the form is disposed, so the tree picks up
        ' any changes the dialog made to the shared lists.
        LoadEvents()

    End Sub

    Sub LoadEvents()
        ' The module's current lists are handed to the tree before the reload, and the tree is
        ' then set read-only and shown collapsed.
        Me.EventMultiCondition_UCTree.TransientEventMultiConditionListLocal = TransientEventMultiConditionList
        Me.EventMultiCondition_UCTree.TransientEventSimpleListLocal = TransientEventSimpleList
        Me.EventMultiCondition_UCTree.ReloadMultiConditionEvents(-1)
        Me.EventMultiCondition_UCTree.ReadOnlyTree = True
        Me.EventMultiCondition_UCTree.tvw_Events.CollapseAll()
    End Sub

    Private Sub BTN_ExpandTree_Click(sender As Object, e As EventArgs) Handles BTN_ExpandTree.Click
        Me.EventMultiCondition_UCTree.tvw_Events.ExpandAll()
    End Sub

    Private Sub BTN_ExpandNode_Click(sender As Object, e As EventArgs) Handles BTN_ExpandNode.Click
        ' If no node is focused, the click does nothing.
        If Me.EventMultiCondition_UCTree.tvw_Events.FocusedNode IsNot Nothing Then
            Me.EventMultiCondition_UCTree.tvw_Events.FocusedNode.ExpandAll()
        End If
    End Sub

    Private Sub BTN_CollapseTree_Click(sender As Object, e As EventArgs) Handles BTN_CollapseTree.Click
        Me.EventMultiCondition_UCTree.tvw_Events.CollapseAll()
    End Sub

    Private Sub EventPanel_UC_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CommonControls.SetFonts(Me)
    End Sub

End Class
