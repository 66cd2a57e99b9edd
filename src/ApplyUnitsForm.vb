Option Strict Off
Option Explicit On

''' <summary>
''' Asks which unit families the output parameters should be switched to the preferred units
''' for. LoadPreferredUnits lists the families, all ticked; ChangeOutputControl reads the ticks
''' (LST_Units.AFTListItemDataIsChecked with the family index) after OK.
''' </summary>
Partial Friend Class ApplyUnitsForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lists each unit family in use with its preferred unit; the item value is the family index.
    ''' </summary>
    Friend Sub LoadPreferredUnits()
        Dim Sorted As New SortedList(Of String, Integer)(StringComparer.OrdinalIgnoreCase)

        For i As Integer = 0 To 43
            If UnitFamily(i).FamilyStatus = 1 Then
                Dim Name As String = UnitFamily(i).FamilyName.Replace(" Units", "")
                If Not Sorted.ContainsKey(Name) Then Sorted.Add(Name, i)
            End If
        Next

        LST_Units.BindStart()
        For Each kv As KeyValuePair(Of String, Integer) In Sorted
            LST_Units.AFTListAdd(kv.Key & " (" & ParameterData.PreferredUnits(kv.Value) & ")", kv.Value)
        Next
        LST_Units.BindEnd()
        For i As Integer = 0 To LST_Units.Items.Count - 1
            LST_Units.SetItemChecked(i, True)
        Next
    End Sub

    Private Sub ApplyUnitsForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetFonts(Me)
    End Sub

    Private Sub BTN_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_All.Click
        For i As Integer = 0 To LST_Units.Items.Count - 1
            LST_Units.SetItemChecked(i, True)
        Next
    End Sub

    Private Sub BTN_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_None.Click
        For i As Integer = 0 To LST_Units.Items.Count - 1
            LST_Units.SetItemChecked(i, False)
        Next
    End Sub

    Private Sub BTN_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_OK.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
