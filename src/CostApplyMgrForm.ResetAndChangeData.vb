' Backs the buttons, combo box, keys and load step of the cost-application form, and also checks
' junction membership in max-cost groups. The grid handlers read the focused row's RowData ID and
' decode it into a category, an item, an object type and an object index. Reset writes its new
' values into column 2 and passes each cell to GRD_CostApply_AfterEdit, so those values take the
' same path as a typed edit. Both change-data buttons build a confirmation message, then pass the
' decoded scope to ApplyGlobalGridChanges. CheckJctsInMaxCostGroup reads and updates the shared
' WkspGroups and JctObj collections.
#Region "Imports"
Imports DevExpress.XtraNavBar
Imports DevExpress.XtraSpreadsheet.Model
Imports C1.Win.C1FlexGrid
#End Region

Partial Friend Class CostApplyMgrForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resets the values of the category that holds the current grid row. Any pending edit in the
    ''' focused cell is validated and committed first, so it is not lost or left half-applied.
    ''' </summary>
    Private Sub BTN_ResetCategory_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ResetCategory.Click
        Dim SaveCancel As Boolean
        ' Error suppression applies only when EXE_Mode is set; otherwise runtime errors propagate
        ' normally.
        If EXE_Mode Then On Error Resume Next

        ' RowOnFocus and ColOnFocus are both positive only while a cell edit is in progress;
        ' without this step the reset could overwrite a value the user is still typing.
        If (RowOnFocus > 0) And (ColOnFocus > 0) Then
            Dim ValidateArgs As New ValidateEditEventArgs(RowOnFocus, ColOnFocus, SaveCancel)
            GRD_CostApply_ValidateEdit(GRD_CostApply, ValidateArgs)
            ' ValidateEdit reports rejection through the Cancel property of the args; if the
            ' pending value is invalid, the whole reset is abandoned.
            SaveCancel = ValidateArgs.Cancel

            If SaveCancel = True Then
                Exit Sub
            Else : GRD_CostApply_AfterEdit(GRD_CostApply, New RowColEventArgs(RowOnFocus, ColOnFocus))
            End If
        End If
        With GRD_CostApply
            Dim CatChoice As catEnum
            Dim SelectItemName As String
            Dim TrackCatFirstRow As Integer
            Dim i As Integer
            Dim SelJctIndex As Integer
            ' The category is taken from the grid's current row, so the reset scope follows
            ' whichever row the user last selected.
            SelJctIndex = .Row
            CatChoice = GetCategoryFromID(CStr(.RowData(SelJctIndex)))
            Select Case CatChoice
                Case catEnum.catEnergyCostDBs, catEnum.catCostDBs
                    TrackCatFirstRow = FindFirstRowOfCategory()
                    ' The database categories start the scan at the category's first row, not the
                    ' row after it. The first row whose item is "A" becomes current at column 1,
                    ' and the grid's own click handler then runs on it.
                    For i = TrackCatFirstRow To .Rows - 1
                        SelectItemName = GetItemStringFromID(CStr(.RowData(i)))
                        If SelectItemName = "A" Then
                            .Row = i
                            .Col = 1
                            GRD_CostApply_Click(GRD_CostApply, New System.EventArgs())
                            Exit For
                        End If
                    Next i
                Case catEnum.catMultipliers
                    TrackCatFirstRow = FindFirstRowOfCategory()
                    ' The other categories skip the category's first row. They stop at the first
                    ' "None" item, which marks the end of the category's rows.
                    For i = TrackCatFirstRow + 1 To .Rows - 1
                        SelectItemName = GetItemStringFromID(CStr(.RowData(i)))
                        Select Case SelectItemName
                            Case "None"
                                Exit For
                            Case "U"
                                ' The "U" row holds a unit, so it gets "Percent"; every other
                                ' multiplier row gets "100".
                                .set_TextMatrix(i, 2, "Percent")
                                ' AfterEdit is called after each cell write so the new text
                                ' reaches the data it represents, not just the grid display.
                                GRD_CostApply_AfterEdit(GRD_CostApply, New RowColEventArgs(i, 2))
                            Case Else
                                .set_TextMatrix(i, 2, "100")
                                GRD_CostApply_AfterEdit(GRD_CostApply, New RowColEventArgs(i, 2))
                        End Select
                    Next i
                Case catEnum.catMaxCostGroups
                    TrackCatFirstRow = FindFirstRowOfCategory()
                    For i = TrackCatFirstRow + 1 To .Rows - 1
                        SelectItemName = GetItemStringFromID(CStr(.RowData(i)))
                        Select Case SelectItemName
                            Case "None"
                                Exit For
                            Case Else
                                ' Every max-cost-group row in the category is set to "None" until
                                ' the terminating "None" item is reached.
                                .set_TextMatrix(i, 2, "None")
                                GRD_CostApply_AfterEdit(GRD_CostApply, New RowColEventArgs(i, 2))
                        End Select
                    Next i
                Case catEnum.catService
                    TrackCatFirstRow = FindFirstRowOfCategory()
                    For i = TrackCatFirstRow + 1 To .Rows - 1
                        SelectItemName = GetItemStringFromID(CStr(.RowData(i)))
                        Select Case SelectItemName
                            Case "None"
                                Exit For
                            Case "U"
                                ' In the service category, the "U" row gets the unit "years" and
                                ' every other row is cleared to an empty string.
                                .set_TextMatrix(i, 2, "years")
                                GRD_CostApply_AfterEdit(GRD_CostApply, New RowColEventArgs(i, 2))
                            Case Else
                                .set_TextMatrix(i, 2, "")
                                GRD_CostApply_AfterEdit(GRD_CostApply, New RowColEventArgs(i, 2))
                        End Select
                    Next i
            End Select
        End With
    End Sub

    Private Sub CMB_ExpandCollapse_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_ExpandCollapse.SelectedIndexChanged
        With GRD_CostApply
            ' The outline level is the index that AFTListGetIndex returns for the selected entry's
            ' name. Selecting cell 0,0 afterwards moves the cursor back to the top-left corner.
            .Outline(CMB_ExpandCollapse.AFTListGetIndex(CMB_ExpandCollapse.SelectedItem.Name))
            .Select(0, 0)
        End With
    End Sub


    Private Sub CostApplyMgrForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000

        'CTRL+K
        If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then

            'F1
        ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then 'Help
            ' F1 is routed through the Help button's click handler, so both paths open help the
            ' same way.
            BTN_Help_Click(BTN_Help, New System.EventArgs())
        End If
    End Sub

    Private Sub CostApplyMgrForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        If EXE_Mode Then On Error Resume Next

        ' Fonts are applied before any control state is set below.
        Call SetFonts(Me)

        If Not AFTComboBoxesInitialized Then
        End If
        ' The internal sort mode and its radio button are set together so they start in agreement.
        mvarJctSortType = jctsortEnum.jctsortByType
        OPT_SortJcts_Type.Checked = True

        GRD_CostApply.ShowButtons = ShowButtonsEnum.Always

        ' In the viewer version the form is read-only: OK is disabled and hidden, Cancel becomes
        ' Close, and a read-only label is shown.
        If ViewerVersion = True Then
            With BTN_OK
                .Enabled = False
                .Visible = False
            End With
            BTN_Cancel.Text = "Close"
            LBL_ReadOnly.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Reports whether other junctions' max-cost groups for one cost type would change when the
    ''' current junction moves from OldGroupName to NewGroupName. When UpdateToNewGroup is True, it
    ''' also applies those changes. The group type depends on the current junction's type and on
    ''' CostType.
    ''' </summary>
    Private Function CheckJctsInMaxCostGroup(ByRef CurrentJctIndex As Integer, ByRef CostType As optobjCostTypeEnum, ByRef OldGroupName As String, ByRef NewGroupName As String, ByRef UpdateToNewGroup As Boolean) As CstGrpChngEnum
        Dim i As Integer
        Dim JctIndex As Integer
        Dim OldGroupIndex, NewGroupIndex As Integer

        ' NoChange stays the result unless a scan below finds a junction whose group differs from
        ' NewGroupName.
        CheckJctsInMaxCostGroup = CstGrpChngEnum.CstGrpChngNoChange
        Dim JType As Integer
        ' Only junction types 17 and 9 map to group types (the pump and CV group types). For any
        ' other type both indices stay 0, neither branch below runs, and NoChange is returned.
        JType = JctObj(CurrentJctIndex).JctType
        Select Case JType
            Case 17
                Select Case CostType
                    Case optobjCostTypeEnum.optobjCostTypeMaterial
                        OldGroupIndex = WkspGroups.GetGroupNameIndex(OldGroupName, CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial)
                        NewGroupIndex = WkspGroups.GetGroupNameIndex(NewGroupName, CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial)
                    Case optobjCostTypeEnum.optobjCostTypeInstallation
                        OldGroupIndex = WkspGroups.GetGroupNameIndex(OldGroupName, CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall)
                        NewGroupIndex = WkspGroups.GetGroupNameIndex(NewGroupName, CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall)
                    Case optobjCostTypeEnum.optobjCostTypeMaintenance
                        OldGroupIndex = WkspGroups.GetGroupNameIndex(OldGroupName, CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint)
                        NewGroupIndex = WkspGroups.GetGroupNameIndex(NewGroupName, CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint)
                End Select
            Case 9
                Select Case CostType
                    Case optobjCostTypeEnum.optobjCostTypeMaterial
                        OldGroupIndex = WkspGroups.GetGroupNameIndex(OldGroupName, CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial)
                        NewGroupIndex = WkspGroups.GetGroupNameIndex(NewGroupName, CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial)
                    Case optobjCostTypeEnum.optobjCostTypeInstallation
                        OldGroupIndex = WkspGroups.GetGroupNameIndex(OldGroupName, CGroup.grouptypeEnum.grouptypeMaxCostCVInstall)
                        NewGroupIndex = WkspGroups.GetGroupNameIndex(NewGroupName, CGroup.grouptypeEnum.grouptypeMaxCostCVInstall)
                    Case optobjCostTypeEnum.optobjCostTypeMaintenance
                        OldGroupIndex = WkspGroups.GetGroupNameIndex(OldGroupName, CGroup.grouptypeEnum.grouptypeMaxCostCVMaint)
                        NewGroupIndex = WkspGroups.GetGroupNameIndex(NewGroupName, CGroup.grouptypeEnum.grouptypeMaxCostCVMaint)
                End Select
        End Select

        ' When NewGroupName matches no group but the old group exists, the other members of the
        ' old group are checked. If any of them is not already assigned NewGroupName, the result
        ' is ToNone. For example, if the old group holds J1 (current) and J2, and J2 is still in
        ' the old group, ToNone is returned.
        If (NewGroupIndex = 0) And (OldGroupIndex > 0) Then
            With WkspGroups(OldGroupIndex)
                For i = 1 To .NumJcts()
                    ' Members whose tag resolves to index 0 are skipped, and so is the current
                    ' junction.
                    JctIndex = JctIndexFromTag(.JctTag(i))
                    If (JctIndex <> CurrentJctIndex) And (JctIndex > 0) Then
                        If JctObj(JctIndex).GetMaxCostGroup(CostType) <> NewGroupName Then
                            CheckJctsInMaxCostGroup = CstGrpChngEnum.CstGrpChngToNone
                            If UpdateToNewGroup Then
                                ' Before a member is moved, its OptimizeFlag is raised to the
                                ' current junction's value if it is lower; it is never lowered.
                                If JctObj(JctIndex).SpecificJunctionType.OptimizeFlag < JctObj(CurrentJctIndex).SpecificJunctionType.OptimizeFlag Then
                                    JctObj(JctIndex).SpecificJunctionType.OptimizeFlag = JctObj(CurrentJctIndex).SpecificJunctionType.OptimizeFlag
                                End If
                                JctObj(JctIndex).SetMaxCostGroup(CostType, NewGroupName)
                            End If
                        End If
                    End If
                Next i
            End With
        ElseIf (NewGroupIndex > 0) Then
            ' When the new group exists and updating is requested, every other member of the old
            ' group is reassigned to the new group unconditionally, without the OptimizeFlag
            ' adjustment.
            If (OldGroupIndex > 0) And UpdateToNewGroup Then
                With WkspGroups(OldGroupIndex)
                    For i = 1 To .NumJcts()
                        JctIndex = JctIndexFromTag(.JctTag(i))
                        If (JctIndex <> CurrentJctIndex) And (JctIndex > 0) Then
                            JctObj(JctIndex).SetMaxCostGroup(CostType, NewGroupName)
                        End If
                    Next i
                End With
            End If
            ' The members of the new group are then scanned. Any member whose group for this cost
            ' type differs from NewGroupName makes the result ToNewGroup and, when updating, is
            ' moved with the same OptimizeFlag raise.
            With WkspGroups(NewGroupIndex)
                For i = 1 To .NumJcts()
                    JctIndex = JctIndexFromTag(.JctTag(i))
                    If (JctIndex <> CurrentJctIndex) And (JctIndex > 0) Then
                        If JctObj(JctIndex).GetMaxCostGroup(CostType) <> NewGroupName Then
                            CheckJctsInMaxCostGroup = CstGrpChngEnum.CstGrpChngToNewGroup

                            If UpdateToNewGroup Then
                                If JctObj(JctIndex).SpecificJunctionType.OptimizeFlag < JctObj(CurrentJctIndex).SpecificJunctionType.OptimizeFlag Then
                                    JctObj(JctIndex).SpecificJunctionType.OptimizeFlag = JctObj(CurrentJctIndex).SpecificJunctionType.OptimizeFlag
                                End If
                                JctObj(JctIndex).SetMaxCostGroup(CostType, NewGroupName)
                            End If
                        End If
                    End If
                Next i
            End With
        End If

    End Function

    ''' <summary>
    ''' Applies the current data of the selected row to the scope chosen by the two option groups,
    ''' after a Yes/No confirmation.
    ''' </summary>
    Private Sub BTN_ChangeData_UseCurrent_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_ChangeData_UseCurrent.Click
        Dim UserResponse As System.Windows.Forms.DialogResult
        Dim CatChoice As catEnum
        Dim ItemChoice As String
        Dim ObjType As Integer
        Dim ObjIndex As Integer
        Dim TextStr As String
        Dim ReturnValue As Integer
        With GRD_CostApply
            ' ReturnValue is the row's object index whatever the apply-to option; a value of 0
            ' means the row has no object, and the handler exits below.
            ReturnValue = GetObjIndexFromID(CStr(.RowData(.Row)))

            ' The data scope is either the single item, the whole category (item "None"), or all
            ' cost data (category catNone with item "None").
            If OPT_DataToChange_CurrentItem.Checked = True Then
                CatChoice = GetCategoryFromID(CStr(.RowData(.Row)))
                ItemChoice = GetItemStringFromID(CStr(.RowData(.Row)))
            ElseIf OPT_DataToChange_CurrentCategory.Checked = True Then
                CatChoice = GetCategoryFromID(CStr(.RowData(.Row)))
                ItemChoice = "None"
            ElseIf OPT_DataToChange_AllData.Checked = True Then
                CatChoice = catEnum.catNone
                ItemChoice = "None"
            End If

            ' An ObjIndex of -1 means all objects of ObjType rather than one object.
            If OPT_ApplyTo_ThisObject.Checked = True Then
                ObjType = GetPipeOrJctTypeFromID(CStr(.RowData(.Row)))
                ObjIndex = GetObjIndexFromID(CStr(.RowData(.Row)))
            ElseIf OPT_ApplyTo_AllObjectsInGroup.Checked = True Then
                ObjType = GetPipeOrJctTypeFromID(CStr(.RowData(.Row)))
                ObjIndex = -1
            ElseIf OPT_ApplyTo_AllObjects.Checked = True Then
                ObjType = GetPipeOrJctTypeFromID(CStr(.RowData(.Row)))
                ' Type 0 denotes pipes and stays 0, so the scope becomes all pipes. Any positive
                ' junction type is widened to AllJctFlag, so the scope becomes all junctions.
                If ObjType > 0 Then
                    ObjType = AllJctFlag
                End If
                ObjIndex = -1
            End If
        End With

        If ObjIndex > 0 Then
        Else
            If ReturnValue = 0 Then
                Exit Sub
            Else
                TextStr = "You are about to "
                TextStr = TextStr & "CHANGE "
                TextStr = TextStr & "the following data:"
                TextStr = TextStr & vbCrLf & vbCrLf
                ' The DATA line shows all cost settings, a whole category, or one item's text,
                ' matching the scope chosen above.
                If CatChoice = catEnum.catNone Then
                    TextStr = TextStr & "   DATA: All Cost Settings"
                ElseIf (ItemChoice = "None") Then
                    TextStr = TextStr & "   DATA: All " & GetCatName(CatChoice, True) & "information"
                Else : TextStr = TextStr & "   DATA: The " & GetItemText(CatChoice, ItemChoice)
                End If
                TextStr = TextStr & vbCrLf
                ' The APPLY TO line names all junctions, all pipes, or all junctions of a given
                ' type, with an "s" appended to the type text.
                If ObjIndex < 0 Then
                    If ObjType = AllJctFlag Then
                        TextStr = TextStr & "   APPLY TO: All Junctions"
                    ElseIf ObjType = 0 Then
                        TextStr = TextStr & "   APPLY TO: All Pipes"
                    Else
                        TextStr = TextStr & "   APPLY TO: All " & COMPDATA.JunctionTypeText(ObjType) & "s"
                    End If
                Else
                    If ObjType = 0 Then
                        TextStr = TextStr & "   APPLY TO: Pipe P" & ToSTR(PipeObj(ObjIndex).Number)
                    Else
                        TextStr = TextStr & "   APPLY TO: Junction J" & ToSTR(JctObj(ObjIndex).Number)
                    End If
                End If
                TextStr = TextStr & vbCrLf & vbCrLf & "Do you want to continue?"

                ' Yes is the default button, so pressing Enter confirms the change.
                UserResponse = ShowMessage(TextStr, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
                If UserResponse = Windows.Forms.DialogResult.No Then
                    Exit Sub
                Else
                    ' The change runs only after the user confirms, and passes the whole decoded
                    ' scope with the current-data change type.
                    ApplyGlobalGridChanges(cngtypeEnum.chngtypeCurrentData, ReturnValue, ObjType, ObjIndex, CatChoice, ItemChoice)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resets the chosen scope to default values. Unlike the use-current handler, it does not exit
    ''' when the row has no object index, and the single-object option also reaches the
    ''' confirmation.
    ''' </summary>
    Private Sub BTN_ChangeData_ResetToDefault_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_ChangeData_ResetToDefault.Click
        Dim UserResponse As System.Windows.Forms.DialogResult
        Dim CatChoice As catEnum
        Dim ItemChoice As String
        Dim ObjType As Integer
        Dim ObjIndex As Integer
        Dim TextStr As String
        Dim ReturnValue As Integer

        With GRD_CostApply
            ReturnValue = GetObjIndexFromID(CStr(.RowData(.Row)))

            If OPT_DataToChange_CurrentItem.Checked = True Then
                CatChoice = GetCategoryFromID(CStr(.RowData(.Row)))
                ItemChoice = GetItemStringFromID(CStr(.RowData(.Row)))
            ElseIf OPT_DataToChange_CurrentCategory.Checked = True Then
                CatChoice = GetCategoryFromID(CStr(.RowData(.Row)))
                ItemChoice = "None"
            ElseIf OPT_DataToChange_AllData.Checked = True Then
                CatChoice = catEnum.catNone
                ItemChoice = "None"
            End If

            If OPT_ApplyTo_ThisObject.Checked = True Then
                ObjType = GetPipeOrJctTypeFromID(CStr(.RowData(.Row)))
                ObjIndex = GetObjIndexFromID(CStr(.RowData(.Row)))
            ElseIf OPT_ApplyTo_AllObjectsInGroup.Checked = True Then
                ObjType = GetPipeOrJctTypeFromID(CStr(.RowData(.Row)))
                ObjIndex = -1
            ElseIf OPT_ApplyTo_AllObjects.Checked = True Then
                ObjType = GetPipeOrJctTypeFromID(CStr(.RowData(.Row)))
                If ObjType > 0 Then
                    ObjType = AllJctFlag
                End If
                ObjIndex = -1
            End If
        End With

        ' The database categories are always reset as a whole category: ItemChoice is forced to
        ' "None" even when only the current item was chosen.
        If (CatChoice = catEnum.catCostDBs) Or _
            (CatChoice = catEnum.catEnergyCostDBs) Then
            ItemChoice = "None"
        End If

        TextStr = "You are about to "
        TextStr = TextStr & "RESET "
        TextStr = TextStr & "the following data:"
        TextStr = TextStr & vbCrLf & vbCrLf
        If CatChoice = catEnum.catNone Then
            TextStr = TextStr & "   DATA: All Cost Settings"
        ElseIf ItemChoice = "None" Then
            TextStr = TextStr & "   DATA: All " & GetCatName(CatChoice, True) & "information"
        Else : TextStr = TextStr & "   DATA: The " & GetItemText(CatChoice, ItemChoice)
        End If
        TextStr = TextStr & vbCrLf
        ' A negative ObjIndex produces a type-wide target; otherwise a single pipe or junction is
        ' named by its number.
        If ObjIndex < 0 Then
            If ObjType = AllJctFlag Then
                TextStr = TextStr & "   APPLY TO: All Junctions"
            ElseIf ObjType = 0 Then
                TextStr = TextStr & "   APPLY TO: All Pipes"
            Else
                TextStr = TextStr & "   APPLY TO: All " & COMPDATA.JunctionTypeText(ObjType) & "s"
            End If
        Else
            ' Type 0 names a pipe with a "P" prefix; any other type names a junction with a "J"
            ' prefix.
            If ObjType = 0 Then
                TextStr = TextStr & "   APPLY TO: Pipe P" & ToSTR(PipeObj(ObjIndex).Number)
            Else
                TextStr = TextStr & "   APPLY TO: Junction J" & ToSTR(JctObj(ObjIndex).Number)
            End If
        End If
        TextStr = TextStr & vbCrLf & vbCrLf & "Do you want to continue?"

        UserResponse = ShowMessage(TextStr, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
        If UserResponse = Windows.Forms.DialogResult.No Then
            Exit Sub
        Else
            ' Uses the same entry point as the use-current handler, but with the reset-defaults
            ' change type.
            ApplyGlobalGridChanges(cngtypeEnum.chngtypeResetDefaults, ReturnValue, ObjType, ObjIndex, CatChoice, ItemChoice)
        End If
    End Sub

End Class
