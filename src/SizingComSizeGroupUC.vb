' Lets the user choose how common size groups are formed for optimization: all the same, separate,
' or custom groups. Each radio handler writes its choice into the shared
' Optimization.OptimizationData, calls Optimization.ResetLinksFromCustomSizeGroups, and enables
' the create and edit buttons and the link tree only for custom groups. On load, the control fills
' the icon list once and checks the button that matches the stored type. That raises the button's
' handler when its state changes. The create and edit buttons open a group manager dialog and
' reset links only when it returns OK.
Option Strict On
Option Explicit On
Partial Friend Class SizingComSizeGroupUC
    ''' <summary>
    ''' Values count from 0 in this order, so each one lines up with the image index added in Load:
    ''' linkPipes is 0 (pipe icon) and LinkErr is 5 (error icon).
    ''' </summary>
    Private Enum linkEnum
        linkPipes
        linkBasis
        linkNone
        linkRegular
        linkDependent
        LinkErr
    End Enum

    Private LinkingIcons As New ImageList    ' the images for the link tree

    Private Sub BTN_CreateCSG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_CreateCSG.Click
        Dim GroupManager As New GroupManagerForm
        ' The dialog opens only when the two maximum indexes sum to a nonzero value. With both at
        ' 0, the message is shown instead.
        If GlobalMod.MaxPipeIndex + GlobalMod.MaxJctIndex = 0 Then
            COMMON.ShowMessage("There are no pipes or junctions for a group.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
        Call GroupManager.SetUpGroupManagerForm(True, CGroup.grouptypeEnum.grouptypeCommonSize)
        ' A cancelled dialog leaves the links untouched.
        If GroupManager.DialogResult <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        Call Optimization.ResetLinksFromCustomSizeGroups(False, -1, -1, -1, False)
    End Sub

    Private Sub BTN_EditCSG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_EditCSG.Click
        Dim GroupManager As New GroupManagerForm
        Call GroupManager.SetUpGroupManagerForm(False, CGroup.grouptypeEnum.grouptypeCommonSize)
        If GroupManager.DialogResult <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        Call Optimization.ResetLinksFromCustomSizeGroups(False, -1, -1, -1, False)
    End Sub

    Private Sub LoadCommonSizeGroupTree_DEAD()
    End Sub

    Private Sub SizingComSizeGroupUC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With Me.LinkingIcons
            ' The count check keeps a repeated Load from adding the icons twice, which would throw
            ' off the index match with linkEnum.
            If .Images.Count = 0 Then
                .Images.Add(My.Resources.COSTDB_Pipe)
                .Images.Add(My.Resources.COSTDB_LinkBasis)
                .Images.Add(My.Resources.COSTDB_LinkError)
                .Images.Add(My.Resources.COSTDB_LinkedPipe)
                .Images.Add(My.Resources.COSTDB_DependentDesign)
                .Images.Add(My.Resources.COSTDB_LinkError)
            End If
        End With
        '
        Select Case Optimization.OptimizationData.CommonSizeGroupType
            Case Optimization.comsizegroupEnum.comsizegroupAllSame
                Me.OPT_AllSameCSG.Checked = True
            Case Optimization.comsizegroupEnum.comsizegroupSeparate
                Me.OPT_SeparateCSG.Checked = True
            Case Optimization.comsizegroupEnum.comsizegroupCustomGroups
                Me.OPT_CustomCSG.Checked = True
        End Select
    End Sub

    Private Sub OPT_AllSameCSG_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_AllSameCSG.CheckedChanged

        ' CheckedChanged also fires on the button being unchecked. Exiting then means only the
        ' newly selected button writes the type and resets the links.
        If Me.OPT_AllSameCSG.Checked = False Then Exit Sub
        Optimization.OptimizationData.CommonSizeGroupType = Optimization.comsizegroupEnum.comsizegroupAllSame
        Call Optimization.ResetLinksFromCustomSizeGroups(False, -1, -1, -1, False)
        Me.BTN_CreateCSG.Enabled = False
        Me.BTN_EditCSG.Enabled = False
        Me.TVW_Links.Enabled = False
    End Sub

    Private Sub OPT_SeparateCSG_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_SeparateCSG.CheckedChanged

        If Me.OPT_SeparateCSG.Checked = False Then Exit Sub
        Optimization.OptimizationData.CommonSizeGroupType = Optimization.comsizegroupEnum.comsizegroupSeparate
        Call Optimization.ResetLinksFromCustomSizeGroups(False, -1, -1, -1, False)
        Me.BTN_CreateCSG.Enabled = False
        Me.BTN_EditCSG.Enabled = False
        Me.TVW_Links.Enabled = False
    End Sub

    Private Sub OPT_CustomCSG_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_CustomCSG.CheckedChanged

        If Me.OPT_CustomCSG.Checked = False Then Exit Sub
        Optimization.OptimizationData.CommonSizeGroupType = Optimization.comsizegroupEnum.comsizegroupCustomGroups
        Call Optimization.ResetLinksFromCustomSizeGroups(False, -1, -1, -1, False)
        ' Only custom mode allows creating or editing groups and viewing the link tree.
        Me.BTN_CreateCSG.Enabled = True
        Me.BTN_EditCSG.Enabled = True
        Me.TVW_Links.Enabled = True
    End Sub
End Class
