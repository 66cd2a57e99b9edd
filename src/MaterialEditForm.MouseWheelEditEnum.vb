' Scrolls the physical properties grid a fixed number of rows per mouse wheel event and declares a
' private enumeration of edit modes numbered 0 to 9.
Partial Class MaterialEditForm
    Inherits System.Windows.Forms.Form

    Private Sub GRD_PhysicalProperties_MouseWheel(sender As Object, e As Windows.Forms.MouseEventArgs) Handles GRD_PhysicalProperties.MouseWheel

        With GRD_PhysicalProperties
            ' Each wheel event moves five rows, whatever the size of Delta; positive Delta scrolls
            ' up.
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow = .TopRow - 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                ' Scrolling down stops once the grid's bottom visible row reaches the last row
                ' index, Rows - 1.
                .TopRow = .TopRow + 5
            End If
        End With

    End Sub

    ''' <summary>
    ''' Each value is set explicitly, so reordering or adding members does not change the existing
    ''' numbers.
    ''' </summary>
    Private Enum editEnum
        editMaterial = 0
        EditSize = 1
        EditType = 2
        editDiameter = 3
        editFriction = 4
        editInsulation = 5
        editall = 6
        editNewMaterial = 7
        editNewSize = 8
        editNewType = 9
    End Enum
End Class
