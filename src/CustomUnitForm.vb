Option Strict Off
Option Explicit On

''' <summary>
''' Adds a custom unit to a unit family (UnitIndex 0) or edits one (UnitIndex of the unit). The
''' unit converts to the family's base unit as base = unit x Multiply + Add. Cancel leaves the
''' family as it was.
''' </summary>
Partial Friend Class CustomUnitForm
    Inherits System.Windows.Forms.Form

    ''' <summary>Index of the unit family (UnitFamily) the unit belongs to.</summary>
    Friend FamilyType As Integer
    ''' <summary>Index of the unit being edited in the family, or 0 for a new unit.</summary>
    Friend UnitIndex As Integer

    ''' <summary>Source code of a unit the user made, the only kind that can be edited.</summary>
    Private Const CustomUnitSource As Integer = 1

    Private Sub CustomUnitForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetFonts(Me)

        With UnitFamily(FamilyType)
            LBL_Family.Text = .FamilyName & " (base unit: " & .BaseUnit & ")"
            If UnitIndex > 0 Then
                Me.Text = "Edit Custom Unit"
                With .UnitType(UnitIndex)
                    TXT_Name.Text = .Name
                    TXT_Description.Text = .Description
                    TXT_Multiply.Text = ToSTR(.ConvertMultiply)
                    TXT_Add.Text = ToSTR(.ConvertAdd)
                End With
            Else
                Me.Text = "New Custom Unit"
                TXT_Multiply.Text = "1"
                TXT_Add.Text = "0"
            End If
        End With
        ShowConversion()
    End Sub

    Private Sub ShowConversion()
        Dim Name As String = TXT_Name.Text.Trim
        If Name.Length = 0 Then Name = "unit"
        LBL_Conversion.Text = "1 " & Name & " = " & TXT_Multiply.Text.Trim & " " & UnitFamily(FamilyType).BaseUnit
        If TXT_Add.Text.Trim.Length > 0 AndAlso Val(TXT_Add.Text) <> 0 Then LBL_Conversion.Text &= " + " & TXT_Add.Text.Trim
    End Sub

    Private Sub Inputs_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_Name.TextChanged, TXT_Multiply.TextChanged, TXT_Add.TextChanged
        ShowConversion()
    End Sub

    Private Sub BTN_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_OK.Click
        Dim NewName As String = TXT_Name.Text.Trim
        Dim Multiply As Single
        Dim Add As Single
        Dim Index As Integer

        If NewName.Length = 0 Then
            ShowMessage("Enter a name for the unit.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
            Exit Sub
        End If
        If IsNumeric(TXT_Multiply.Text) Then Multiply = CommonNumbers.CSingle(TXT_Multiply.Text)
        If Multiply = 0 Then
            ShowMessage("The multiplier must be a number other than zero.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
            Exit Sub
        End If
        If TXT_Add.Text.Trim.Length = 0 Then TXT_Add.Text = "0"
        If Not IsNumeric(TXT_Add.Text) Then
            ShowMessage("The value to add must be a number.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
            Exit Sub
        End If
        Add = CommonNumbers.CSingle(TXT_Add.Text)

        With UnitFamily(FamilyType)
            ' A name taken by another unit of the family is refused.
            For i As Integer = 1 To .NumUnits
                If i <> UnitIndex AndAlso String.Compare(.UnitType(i).Name, NewName, True) = 0 Then
                    ShowMessage("The unit " & NewName & " already exists.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
                    Exit Sub
                End If
            Next

            If UnitIndex > 0 Then
                ' A renamed unit is removed and added again so the family stays sorted by name.
                Dim OldUnit As CUnitType = .UnitType(UnitIndex)
                If OldUnit.Name <> NewName Then
                    .DeleteUnitType(OldUnit.Name)
                    .AddUnitType(NewName, OldUnit.UnitSystem, OldUnit.Status, TXT_Description.Text.Trim, CustomUnitSource)
                    Index = .NewUnitTypeIndex
                Else
                    Index = UnitIndex
                End If
            Else
                .AddUnitType(NewName, 2, 1, TXT_Description.Text.Trim, CustomUnitSource)
                Index = .NewUnitTypeIndex
            End If

            With .UnitType(Index)
                .Description = TXT_Description.Text.Trim
                .ConvertMultiply = Multiply
                .ConvertAdd = Add
                .UsesOffset = (Add <> 0)
            End With
        End With

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
