' Handles the junction form's design-alert buttons, its heat-type options and mouse-wheel
' scrolling on its two transient grids. The manager button opens a modal dialog and then refills
' the checked alert list. It then re-checks the current junction's stored alerts, and both alert
' buttons end by refreshing the tab's alert state. The heat-type handlers stop once their option
' is cleared, and each grid scrolls five rows per wheel event.
Partial Class FlowJctForm
    Inherits System.Windows.Forms.Form

    Private Sub BTN_DAInvert_Click(sender As Object, e As EventArgs) Handles BTN_DAInvert.Click
        ListSelect(1, LST_DesignAlerts, True)
        CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DAManager_Click(sender As Object, e As EventArgs) Handles BTN_DAManager.Click
        Dim i As Integer
        Dim TempInteger As Integer
        Dim TempDA As New DesignAlertMgrFrm
        TempDA.HideObjectList = True
        TempDA.ShowDialog(Me)
        ' ShowDialog does not dispose the form on close, so it is disposed here once its result is
        ' no longer needed.
        TempDA.Dispose()
        ' Refilling clears every check, so the loop below restores the junction's saved alert IDs;
        ' with an index of zero or less, nothing is re-checked.
        DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 1, False)
        If CurrentJctIndex > 0 Then
            For i = 1 To JctObj(CurrentJctIndex).NumDesignAlerts
                TempInteger = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, JctObj(CurrentJctIndex).DesignAlertSetID(i))
                ' An ID that is not in the list gives a negative index and is skipped.
                If TempInteger >= 0 Then
                    LST_DesignAlerts.SetItemChecked(TempInteger, True)
                End If
            Next i
        End If
        CheckDesignAlertsOnTab()
    End Sub

    Private Sub OPT_HeatType_Temperature_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_HeatType_Temperature.CheckedChanged
        ' CheckedChanged also fires on the option being cleared, so only the newly checked one
        ' continues.
        If OPT_HeatType_Temperature.Checked = False Then Exit Sub

    End Sub

    Private Sub OPT_HeatType_Enthalpy_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_HeatType_Enthalpy.CheckedChanged
        If OPT_HeatType_Enthalpy.Checked = False Then Exit Sub

    End Sub

    Private Sub GRD_TransientData_FirstTransient_MouseWheel(sender As Object, e As MouseEventArgs) Handles GRD_TransientData_FirstTransient.MouseWheel
        With GRD_TransientData_FirstTransient
            ' Each wheel event moves five rows. Scrolling up happens only while TopRow is 1 or
            ' more, and scrolling down only while the last visible row is above the last row.
            If e.Delta > 0 And .TopRow >= 1 Then .TopRow -= 5 _
            Else If e.Delta < 0 And .BottomRow < .Rows - 1 Then .TopRow += 5
        End With
    End Sub

    Private Sub GRD_TransientData_SecondTransient_MouseWheel(sender As Object, e As MouseEventArgs) Handles GRD_TransientData_SecondTransient.MouseWheel
        With GRD_TransientData_SecondTransient
            If e.Delta > 0 And .TopRow >= 1 Then .TopRow -= 5 _
            Else If e.Delta < 0 And .BottomRow < .Rows - 1 Then .TopRow += 5
        End With
    End Sub
End Class
