' Lets the user pick a unit family, check or uncheck which of its units are in use, and see the
' selected unit's description, with the family's preferred unit marked by a star. Choosing a
' family refills the unit list through UNITS.FillAndSelectUnits, then StarPreferredUnit, then
' UpdateUnitDescription, and that order recurs after every bulk change and custom-unit edit.
' Checking or unchecking a unit calls EnableUnits or DisableUnits for the family and unit values.
' The shared LoadFlag field and the unit list's Visible state keep refills from being handled as
' user clicks. Custom units are created, edited or deleted from a context menu whose button is
' enabled only for family value 20.
Imports System.ComponentModel
Imports System.Text

Partial Class OptionsUnitItems
    ''' <summary>
    ''' True while lists are refilled in code; UpdateUnitDescription and the unit list's selection
    ''' handler return at once while it is set, so a refill neither toggles units nor rewrites the
    ''' description.
    ''' </summary>
    Dim LoadFlag As Boolean

    Private Sub OptionsUnitItems_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CommonControls.SetFonts(Me)
        LoadOptionsUnitItems()
    End Sub

    Private Sub LoadOptionsUnitItems()
        ' The family handler does not check LoadFlag, but the description update it calls does, so
        ' selection events raised during the fill leave the label alone.
        LoadFlag = True
        UNITS.FillFamilyTypes(LST_UnitFamily, False, True)
        LoadFlag = False
    End Sub

    Private Sub LST_UnitFamily_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LST_UnitFamily.SelectedIndexChanged
        ' In EXE_Mode, runtime errors skip to the next statement instead of being raised.
        If EXE_Mode Then On Error Resume Next

        ' Get the family type number
        If LST_UnitFamily.SelectedIndex = -1 Then
            LST_UnitsUsed.BindStart()
            LST_UnitsUsed.BindEnd()
            Return
        End If

        ' A value taken from the list item, not its position; it indexes UnitFamily and is passed
        ' on as the family type.
        Dim FamType As Integer = LST_UnitFamily.AFTListSelectedValue

        ' Hiding the list hides the refill from the user, and LST_UnitsUsed_SelectedIndexChanged
        ' acts only while the list is visible, so selections raised by the refill are not treated
        ' as check changes.
        LST_UnitsUsed.Visible = False
        UNITS.FillAndSelectUnits(LST_UnitsUsed, FamType)
        ' Must follow the refill, since the refill rewrites the item names that get the star.
        StarPreferredUnit(FamType)
        LST_UnitsUsed.Visible = True
        UpdateUnitDescription(False)

        If FamType = 20 Then
            BTN_CustomUnits.Enabled = True
        Else
            BTN_CustomUnits.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Finds the preferred unit name for the family and appends " (*)" to the first item whose name
    ''' matches it exactly, e.g. "ft" becomes "ft (*)". If no preference is stored, nothing changes.
    ''' A starred name no longer matches, so a second call without a refill adds no second star.
    ''' </summary>
    Private Sub StarPreferredUnit(ByRef FamilyType As Integer)
        ' If any unit is preferred, display it with a star
        Dim PreferredUnit As String = ""
        PreferredUnit = ParameterData.PreferredUnits(FamilyType)
        If String.IsNullOrEmpty(PreferredUnit) Then Exit Sub

        With LST_UnitsUsed
            Dim j As Integer
            For j = 0 To .AFTList.Count - 1
                If LST_UnitsUsed.AFTList(j).Name = PreferredUnit Then
                    LST_UnitsUsed.AFTList(j).Name += " (*)"
                    ' Clearing the selection means the next UpdateUnitDescription finds no unit
                    ' selected and blanks the label.
                    .SelectedIndex = -1
                    Exit For
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Shows the description of the selected unit, or blanks the label when ClearList is True or
    ''' when either list has no selection. Example: a family selected but no unit gives UnitIndex
    ''' -1, so the label is cleared.
    ''' </summary>
    Private Sub UpdateUnitDescription(ByRef ClearList As Boolean)

        If GlobalMod.EXE_Mode Then On Error Resume Next

        If LoadFlag Then Exit Sub
        Dim FamilyIndex As Integer
        Dim UnitIndex As Integer
        Dim ClearDescription As Boolean

        If ClearList Then
            ClearDescription = True
        Else
            ' Update unit description label
            If LST_UnitFamily.SelectedIndex >= 0 Then
                FamilyIndex = LST_UnitFamily.AFTListSelectedValue
            Else
                FamilyIndex = -1
                ClearDescription = True
            End If

            ' When no family is selected, ClearDescription is already set, so the unit list is not
            ' read.
            If FamilyIndex >= 0 Then
                If LST_UnitsUsed.SelectedIndex >= 0 Then
                    UnitIndex = LST_UnitsUsed.AFTListSelectedValue
                Else
                    UnitIndex = -1
                    ClearDescription = True
                End If
            End If
        End If

        If ClearDescription Then
            LBL_UnitDescription.Text = ""
        Else
            With LBL_UnitDescription
                .ForeColor = Color.Blue
                ' Both indexes are list values from AFTListSelectedValue, not positions in the
                ' lists.
                .Text = UnitFamily(FamilyIndex).UnitType(UnitIndex).Description
            End With
        End If
    End Sub

    ''' <summary>
    ''' Treats a selection in the unit list as a click on its check box: the item's checked state
    ''' decides whether the unit is enabled or disabled in the model.
    ''' </summary>
    Private Sub LST_UnitsUsed_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LST_UnitsUsed.SelectedIndexChanged

        If GlobalMod.EXE_Mode Then On Error Resume Next

        If LoadFlag Then Return
        If LST_UnitFamily.SelectedIndex = -1 Then Return

        ' Get the unit type number
        Dim FamilyIndex As Integer = LST_UnitFamily.AFTListSelectedValue
        Dim UnitIndex As Integer

        With LST_UnitsUsed
            If .SelectedIndex >= 0 And .Visible = True Then
                UnitIndex = LST_UnitsUsed.AFTListSelectedValue

                ' A checked item enables the unit; an unchecked one disables it.
                If .GetItemChecked(.SelectedIndex) = True Then
                    ' Something clicked; that value corresponds to LST_UnitsUsed.SelectedIndex
                    EnableUnits(FamilyIndex, UnitIndex, False)
                Else
                    ' Disable FamilyIndex & UnitIndex
                    DisableUnits(FamilyIndex, UnitIndex)
                End If
            End If
        End With

        ' Refreshed after every handled click, even when no unit was toggled.
        UpdateUnitDescription(False)
    End Sub

    ''' <summary>
    ''' Changes the model for the whole family first, then rebuilds the list from it. LoadFlag stays
    ''' set across the refill so its selection events do not toggle units again.
    ''' </summary>
    Private Sub BTN_AddAllUS_Click(sender As Object, e As EventArgs) Handles BTN_AddAllUS.Click

        If GlobalMod.EXE_Mode Then On Error Resume Next
        If LST_UnitFamily.SelectedIndex < 0 Then Exit Sub
        Dim FamilyIndex As Integer = LST_UnitFamily.AFTListSelectedValue

        LoadFlag = True
        SelectEnglishUnits(FamilyIndex)
        UNITS.FillAndSelectUnits(LST_UnitsUsed, FamilyIndex)
        StarPreferredUnit(FamilyIndex)
        LoadFlag = False
    End Sub

    ''' <summary>
    ''' Same sequence as the US button, but selecting the SI units.
    ''' </summary>
    Private Sub BTN_AddAllMetric_Click(sender As Object, e As EventArgs) Handles BTN_AddAllMetric.Click

        If GlobalMod.EXE_Mode Then On Error Resume Next
        If LST_UnitFamily.SelectedIndex < 0 Then Exit Sub
        Dim FamilyIndex As Integer = LST_UnitFamily.AFTListSelectedValue

        LoadFlag = True
        SelectSIUnits(FamilyIndex)
        UNITS.FillAndSelectUnits(LST_UnitsUsed, FamilyIndex)
        StarPreferredUnit(FamilyIndex)
        LoadFlag = False
    End Sub

    ''' <summary>
    ''' Same sequence, but deselecting every unit in the family.
    ''' </summary>
    Private Sub BTN_ClearAll_Click(sender As Object, e As EventArgs) Handles BTN_ClearAll.Click

        If GlobalMod.EXE_Mode Then On Error Resume Next
        If LST_UnitFamily.SelectedIndex < 0 Then Exit Sub
        Dim FamilyIndex As Integer = LST_UnitFamily.AFTListSelectedValue

        LoadFlag = True
        DeselectAllUnits(FamilyIndex)
        UNITS.FillAndSelectUnits(LST_UnitsUsed, FamilyIndex)
        StarPreferredUnit(FamilyIndex)
        LoadFlag = False
    End Sub

    ''' <summary>
    ''' Menu items are matched by their Name, not by reference.
    ''' </summary>
    Private Sub mCustomUnit_ItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mCustomUnit.ItemClicked
        Select Case e.ClickedItem.Name
            Case mCustomUnitEdit.Name
                EditCustomUnit(CreateNewCustom:=False)
            Case mCustomUnitNew.Name
                EditCustomUnit(CreateNewCustom:=True)
            Case mCustomUnitDelete.Name
                DeleteCustomUnit()
        End Select
    End Sub
    ''' <summary>
    ''' Opens CustomUnitForm for a new unit, with UnitIndex 0, or for the selected unit, which must
    ''' have Source 1. The list is refilled and restarred after any result other than Cancel.
    ''' </summary>
    Private Sub EditCustomUnit(CreateNewCustom As Boolean)
        If GlobalMod.EXE_Mode Then On Error Resume Next

        If LST_UnitFamily.SelectedIndex = -1 Then
            ShowMessage("No unit type/family selected.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation,
                        Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        Else
            Dim ft As Integer = LST_UnitFamily.AFTListSelectedValue

            Dim ut As Integer
            If Not CreateNewCustom Then
                If LST_UnitsUsed.SelectedIndex = -1 Then
                    ShowMessage("No unit selected.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation,
                        Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    Exit Sub
                End If
                ut = LST_UnitsUsed.AFTListSelectedValue
                ' Only units whose Source is 1 are custom and may be edited; all others are
                ' refused as read-only.
                If UnitFamily(ft).UnitType(ut).Source <> 1 Then
                    ShowMessage("Cannot edit an internal, read-only unit.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation,
                            Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    Exit Sub
                End If

            Else
                ut = 0
            End If

            With New CustomUnitForm With {
                    .FamilyType = ft,
                    .UnitIndex = ut
                }
                .ShowDialog()
                ' Any result other than Cancel is taken as a possible change, so the list is
                ' rebuilt from the model.
                If .DialogResult <> DialogResult.Cancel Then
                    LST_UnitsUsed.Visible = False
                    FillAndSelectUnits(LST_UnitsUsed, ft)
                    StarPreferredUnit(ft)
                    LST_UnitsUsed.Visible = True

                    ' Update unit description label
                    UpdateUnitDescription(False)
                End If
                ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
                ' here.
                .Dispose()
            End With
        End If
    End Sub

    ''' <summary>
    ''' Applies the same checks as editing, asks for confirmation, then removes the unit from the
    ''' family by name and rebuilds the list.
    ''' </summary>
    Private Sub DeleteCustomUnit()
        Dim sMsg As New StringBuilder
        Dim Answer As DialogResult

        If GlobalMod.EXE_Mode Then On Error Resume Next

        If LST_UnitFamily.SelectedIndex = -1 Then
            ShowMessage("No unit type/family selected.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation,
                        Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        Else
            Dim ft As Integer = LST_UnitFamily.AFTListSelectedValue

            If LST_UnitsUsed.SelectedIndex = -1 Then
                ShowMessage("No unit selected.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation,
                        Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            Dim ut As Integer = LST_UnitsUsed.AFTListSelectedValue
            If UnitFamily(ft).UnitType(ut).Source <> 1 Then
                ShowMessage("Cannot delete an internal, read-only unit.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation,
                            Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If

            sMsg.Append("If you delete this custom unit from the model and it is used in this or other scenarios, error messages " &
                "will be generated and the results may not be correct. Do you want to delete '").Append(UnitFamily(ft).UnitType(ut).Name).AppendLine("'?")
            Answer = ShowMessage(sMsg, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            If Answer = DialogResult.Yes Then
                ' The delete is keyed by the unit's name, read from the model before it is
                ' removed.
                UnitFamily(ft).DeleteUnitType(UnitFamily(ft).UnitType(ut).Name)
                LST_UnitsUsed.Visible = False
                FillAndSelectUnits(LST_UnitsUsed, ft)
                StarPreferredUnit(ft)
                LST_UnitsUsed.Visible = True

                ' Update unit description label
                UpdateUnitDescription(False)
            End If
        End If
    End Sub
    Private Sub BTN_CustomUnits_Click(sender As Object, e As EventArgs) Handles BTN_CustomUnits.Click
        ' Opens the menu just below the button: the vertical offset equals the button's height.
        mCustomUnit.Show(CType(sender, Control), 0, CType(sender, Button).Height)
    End Sub
End Class
