' Runs the check valve junction window. Load_CheckValveData fills the unit lists, loss option and
' valve values from FormJctObj.JCheckValve, then picks a read-only or no-jump layout from
' FormUsage and the active scenario. UnloadJctData writes the form back into FormJctObj, copies it
' into JctObj(CurrentJctIndex) and signals a model change. OK and Jump both run UnloadJctData
' before closing with an OK result, while Cancel closes without writing. Load sets
' SuppressClearOutput, and only Cancel clears it.
Option Strict Off
Option Explicit On

' The check valve window's load, valve data, read-only view and OK, Cancel and Jump buttons.
Partial Friend Class CheckValveForm

    Private Sub CheckValveForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call SetFonts(Me)
        SuppressClearOutput = True
    End Sub

    ''' <summary>Fills the connected pipes and the valve fields from FormJctObj; a review is read-only.</summary>
    Private Sub Load_CheckValveData()
        ' In EXE_Mode, an error in any step below is skipped and loading goes on with the next
        ' statement.
        If EXE_Mode Then On Error Resume Next
        ' The unit lists must be filled before Change_ComboBox_ListIndex below selects a stored
        ' unit within them.
        Load_Velocity_Units(CMB_CloseVelocityUnits)
        Load_PressureDifferential_Units(CMB_DeltaPressureUnits)
        Load_Area_Units(CMB_RestrictedAreaUnits)
        Load_Diameter_Units(CMB_IDUnits)
        LoadUserBaseAreaTypes(CMB_BaseAreaType, FormJctObj.JCheckValve.BaseAreaType, False)
        ' Pipe labels are set only for a junction index above zero.
        If CurrentJctIndex > 0 Then JUNCTION.SetPipeLabels(CType(Me, JUNCTION.iCommonJunctionForm), True)

        With FormJctObj.JCheckValve
            ' A LossType outside these four cases leaves every loss option as it was.
            Select Case .LossType
                Case checkvalveLossTypeOptions.CVConstant : OPT_Loss_Cv.Checked = True
                Case checkvalveLossTypeOptions.KVConstant : OPT_Loss_KvConstant.Checked = True
                Case checkvalveLossTypeOptions.KConstant : OPT_Loss_KConstant.Checked = True
                Case checkvalveLossTypeOptions.ResistanceCurve : OPT_Loss_ResistanceCurve.Checked = True
            End Select
            TXT_Loss.Text = ToSTR(.LossValueUser)
            ' Each value shows only under units its combo holds, as ValveForm shows them.
            If Change_ComboBox_ListIndex(CMB_CloseVelocityUnits, .CloseVelocityUnits) Then TXT_CloseVelocity.Text = ToSTR(.CloseVelocity)
            If Change_ComboBox_ListIndex(CMB_DeltaPressureUnits, .DeltaPressureUnits) Then TXT_DeltaPressure.Text = ToSTR(.DeltaPressure)
            If Change_ComboBox_ListIndex(CMB_RestrictedAreaUnits, .RestrictedAreaUnits) Then TXT_RestrictedArea.Text = ToSTR(.RestrictedArea)
            If Change_ComboBox_ListIndex(CMB_IDUnits, .IDUnits) Then TXT_ID.Text = ToSTR(.ID)
        End With

        ' Any review usage, or a scenario read-only flag above zero, gives the read-only layout,
        ' which also disables Jump.
        If FormUsage = specwinUsageEnum.specwinUsageDataReview Or FormUsage = specwinUsageEnum.specwinUsageCustomJctReview Or ScenarioMgr.ActiveScenario.ReadOnlyScenarioFlag > 0 Then
            SetupReadOnly()
        ElseIf FormUsage = specwinUsageEnum.specwinUsageNormalNoJump Then
            BTN_Jump.Enabled = False
        End If
    End Sub

    Private Sub SetupReadOnly()
        ' The OK button gives way to the read-only label; the renamed Cancel button closes.
        BTN_OK.Visible = False
        BTN_Cancel.Text = "Close"
        BTN_Jump.Enabled = False
        CMB_SameAs.Enabled = False
        CMB_CustomList.Enabled = False
        LBL_SameAs.Enabled = False
        LBL_CustomList.Enabled = False
        With LBL_ReadOnly
            ' The label takes the hidden OK button's place.
            .Left = BTN_OK.Left
            .Top = BTN_OK.Top
            .Visible = True
        End With
    End Sub

    ''' <summary>Takes the form's values into FormJctObj and the junction, as ValveForm's UnloadJctData does.</summary>
    Private Sub UnloadJctData()
        If EXE_Mode Then On Error Resume Next
        ' The common junction data goes in first, and the valve fields below are set on top of it
        ' before the copy.
        JUNCTION.XferCommonJctData(Me, True)
        With FormJctObj.JCheckValve
            ' If no option is checked, LossType keeps its old value; if several are checked, the
            ' last one in this order wins.
            If OPT_Loss_Cv.Checked Then .LossType = checkvalveLossTypeOptions.CVConstant
            If OPT_Loss_KvConstant.Checked Then .LossType = checkvalveLossTypeOptions.KVConstant
            If OPT_Loss_KConstant.Checked Then .LossType = checkvalveLossTypeOptions.KConstant
            If OPT_Loss_ResistanceCurve.Checked Then .LossType = checkvalveLossTypeOptions.ResistanceCurve
            If Len(TXT_Loss.Text) > 0 Then .LossValueUser = CSingle(TXT_Loss.Text, False, False)
            ' The colon-joined statements all belong to the single-line If, so a blank box keeps
            ' both the stored value and its units.
            If Len(TXT_CloseVelocity.Text) > 0 Then .CloseVelocity = CSingle(TXT_CloseVelocity.Text, False, False) : .CloseVelocityUnits = CMB_CloseVelocityUnits.Text
            If Len(TXT_DeltaPressure.Text) > 0 Then .DeltaPressure = CSingle(TXT_DeltaPressure.Text, False, False) : .DeltaPressureUnits = CMB_DeltaPressureUnits.Text
            If Len(TXT_RestrictedArea.Text) > 0 Then .RestrictedArea = CSingle(TXT_RestrictedArea.Text, False, False) : .RestrictedAreaUnits = CMB_RestrictedAreaUnits.Text
            If Len(TXT_ID.Text) > 0 Then .ID = CSingle(TXT_ID.Text, False, False) : .IDUnits = CMB_IDUnits.Text
        End With
        ' This copy runs after every field is set, so the model junction ends up matching the
        ' form.
        JctObj(CurrentJctIndex).CopyMeFrom(FormJctObj, 2)
        ' The final spec transfer runs only for specwinUsageNormal.
        If FormUsage = specwinUsageEnum.specwinUsageNormal Then JUNCTION.DoFinalJctSpecXfer(CurrentJctIndex)
        ModelChangeEffect(0)
    End Sub

    Private Sub BTN_OK_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
        UnloadJctData()
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub BTN_Cancel_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        SuppressClearOutput = False
        Me.Close()
    End Sub

    ''' <summary>Keeps the edits and closes towards the object picked in the find window; the caller jumps.</summary>
    Private Sub BTN_Jump_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles BTN_Jump.Click
        ' The edits are written before the find window opens, so they are kept even if no jump
        ' follows.
        UnloadJctData()
        Dim JumpFrm As New FindFrm
        JumpFrm.ShowJump(Me)
        JumpFrm.ShowDialog(Me)
        ' Cancelling the find window, or picking this same junction, keeps the form open with
        ' Cancel disabled, because its edits are already written.
        If JumpFrm.DialogResult = System.Windows.Forms.DialogResult.Cancel Or JumpFrm.JumpToJctIndex = CurrentJctIndex Then
            BTN_Cancel.Enabled = False
            JumpFrm.Dispose()
            Exit Sub
        End If
        ' These indexes are set before Close, so they are in place when the OK result returns.
        JumpToJctIndex = JumpFrm.JumpToJctIndex
        JumpToPipeIndex = JumpFrm.JumpToPipeIndex
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
        JumpFrm.Dispose()
    End Sub

End Class
