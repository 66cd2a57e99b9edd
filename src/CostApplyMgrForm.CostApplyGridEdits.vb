' Handles editing in the cost application grid and writes each change back to the pipe, junction
' or pipe size range set that the row belongs to. BeforeEdit decides from the cell's stored type
' integer whether a cell may be edited and which dropdown list it gets. AfterEdit decodes the
' row's RowData ID string into object kind, object index, category and item, and updates that
' object. Click swaps the paired "all" and "select" option rows by changing their pictures and
' stored cell types, then replays AfterEdit so the object follows the new choice. ComboCloseUp
' copies a dropdown choice into the cell as the list closes.
Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1FlexGrid

Partial Friend Class CostApplyMgrForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs after any non-first-column cell is edited, and is also called directly from the Click
    ''' handler for the option rows. The decoded JctType picks the target: 0 means PipeObj, -1 means
    ''' a pipe size range set handled through the RangeSet helpers, and other values mean JctObj.
    ''' Within each category, the row's item string then picks the field to update.
    ''' </summary>
    Private Sub GRD_CostApply_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_CostApply.AfterEdit
        ' When EXE_Mode is True, a runtime error in this handler skips to the next statement
        ' instead of ending the handler, so one failed step still lets the rest of the update run.
        If EXE_Mode = True Then On Error Resume Next
        ' The focus row and column held by the form are reset on every completed edit, including
        ' edits in column 0.
        RowOnFocus = 0
        ColOnFocus = 0
        With GRD_CostApply
            Dim JctType, ObjIndex, i As Integer
            Dim CostCatCat As catEnum
            Dim itemstring As String
            Dim newvalindex As celltypeEnum
            Dim ServiceTemp As Single
            Select Case e.Col

                Case 0

                Case Else
                    ' All four lookups decode the same RowData ID string of the edited row, so a
                    ' row without a valid ID produces meaningless kind, index and item values
                    ' here.
                    JctType = GetPipeOrJctTypeFromID(CType(.RowData(e.Row), String))
                    ObjIndex = GetObjIndexFromID(CType(.RowData(e.Row), String))
                    CostCatCat = GetCategoryFromID(CType(.RowData(e.Row), String))
                    itemstring = GetItemStringFromID(CType(.RowData(e.Row), String))
                    newvalindex = GetGridCellDataInteger(GRD_CostApply, e.Row, e.Col)

                    Select Case CostCatCat

                        ' Item "None" does nothing, "A" stores only the "%ALL%" marker, "S"
                        ' rebuilds the list from the checkboxes below, and any other item is a
                        ' single database checkbox being toggled.
                        Case catEnum.catCostDBs
                            Select Case itemstring
                                Case "None"
                                Case "A"
                                    ' The marker replaces every stored database, so the object's
                                    ' list is cleared before "%ALL%" is added, leaving it as the
                                    ' only entry.
                                    If JctType = 0 Then
                                        PipeObj(ObjIndex).ClearAllCostDBs()
                                        PipeObj(ObjIndex).AddCostDB("%ALL%")
                                    ElseIf JctType = -1 Then
                                        ClearAllRangeSetCostDBs(ObjIndex)
                                        AddRangeSetCostDB(ObjIndex, "%ALL%")
                                    Else
                                        JctObj(ObjIndex).ClearAllCostDBs(False)
                                        JctObj(ObjIndex).AddCostDB("%ALL%", False)
                                    End If
                                ' Rebuilds the list from scratch rather than patching it, so
                                ' leftover entries, such as a previous "%ALL%", cannot survive the
                                ' switch to individual selection.
                                Case "S"

                                    If JctType = 0 Then
                                        PipeObj(ObjIndex).ClearAllCostDBs()
                                        ' Walks down from the select row and stops at the first
                                        ' cell that is not a database-description cell. For
                                        ' example, with the select row at 5, checkbox rows at 6 to
                                        ' 8 and another cell type at row 9, only the checked texts
                                        ' of rows 6 to 8 are added.
                                        For i = e.Row + 1 To .Rows - 1
                                            newvalindex = GetGridCellDataInteger(GRD_CostApply, i, e.Col)
                                            If newvalindex = celltypeEnum.celltypeDBDesc Then
                                                If .Cell(CellPropertySettings.flexcpChecked, i, e.Col) = CellCheckedSettings.flexChecked Then
                                                    ' The cell text is trimmed before being stored, so
                                                    ' stray spaces in the grid do not create a second
                                                    ' entry for the same database.
                                                    PipeObj(ObjIndex).AddCostDB(.TextMatrix(i, e.Col).Trim)
                                                End If
                                            Else
                                                Exit For
                                            End If
                                        Next

                                    ElseIf JctType = -1 Then
                                        ClearAllRangeSetCostDBs(ObjIndex)
                                        For i = e.Row + 1 To .Rows - 1
                                            newvalindex = GetGridCellDataInteger(GRD_CostApply, i, e.Col)
                                            If newvalindex = celltypeEnum.celltypeDBDesc Then
                                                If .Cell(CellPropertySettings.flexcpChecked, i, e.Col) = CellCheckedSettings.flexChecked Then
                                                    AddRangeSetCostDB(ObjIndex, .TextMatrix(i, e.Col).Trim)
                                                End If
                                            Else
                                                Exit For
                                            End If
                                        Next
                                    Else
                                        JctObj(ObjIndex).ClearAllCostDBs(False)
                                        For i = e.Row + 1 To .Rows - 1
                                            newvalindex = GetGridCellDataInteger(GRD_CostApply, i, e.Col)
                                            If newvalindex = celltypeEnum.celltypeDBDesc Then
                                                If .Cell(CellPropertySettings.flexcpChecked, i, e.Col) = CellCheckedSettings.flexChecked Then
                                                    JctObj(ObjIndex).AddCostDB(.TextMatrix(i, e.Col).Trim, False)
                                                End If
                                            Else
                                                Exit For
                                            End If
                                        Next
                                    End If

                                    ' toggles individual database
                                Case Else
                                    ' A single checkbox is only applied while entry 1 of the
                                    ' pipe's list is not "%ALL%". While "all" is chosen, ticking
                                    ' or unticking a box leaves the stored list unchanged.
                                    If JctType = 0 Then
                                        If PipeObj(ObjIndex).CostDBDesc(1) <> "%ALL%" Then
                                            If .Cell(CellPropertySettings.flexcpChecked, e.Row, e.Col) = CellCheckedSettings.flexChecked Then
                                                PipeObj(ObjIndex).AddCostDB(.TextMatrix(e.Row, e.Col).Trim)
                                            Else
                                                PipeObj(ObjIndex).RemoveCostDB(.TextMatrix(e.Row, e.Col).Trim)
                                            End If
                                        End If
                                    ElseIf JctType = -1 Then
                                        ' AllFlag is True when individual toggles may be stored
                                        ' for the range set: either no databases are used yet, or
                                        ' entry 1 is not "%ALL%". Checking the count first avoids
                                        ' reading entry 1 of an empty list.
                                        Dim AllFlag As Boolean = False
                                        If PipeSizeRange(ObjIndex).NumCostDBsUsed = 0 Then
                                            AllFlag = True
                                        ElseIf PipeSizeRange(ObjIndex).CostDBDesc(1) <> "%ALL%" Then
                                            AllFlag = True
                                        End If

                                        If AllFlag = True Then
                                            If .Cell(CellPropertySettings.flexcpChecked, e.Row, e.Col) = CellCheckedSettings.flexChecked Then
                                                AddRangeSetCostDB(ObjIndex, .TextMatrix(e.Row, e.Col).Trim)
                                            Else
                                                RemoveRangeSetCostDB(ObjIndex, .TextMatrix(e.Row, e.Col).Trim)
                                            End If
                                        End If

                                    Else
                                        ' Junctions pass False as the last argument for this
                                        ' category and True for energy cost databases, so both
                                        ' lists are kept per junction through the same methods.
                                        If JctObj(ObjIndex).CostDBDesc(1) <> "%ALL%" Then
                                            If .Cell(CellPropertySettings.flexcpChecked, e.Row, e.Col) = CellCheckedSettings.flexChecked Then
                                                JctObj(ObjIndex).AddCostDB(.TextMatrix(e.Row, e.Col).Trim, False)
                                            Else
                                                JctObj(ObjIndex).RemoveCostDB(.TextMatrix(e.Row, e.Col).Trim, False)
                                            End If
                                        End If
                                    End If
                            End Select

                        ' Energy cost databases exist only for junctions. JctType 0 and -1 rows
                        ' therefore fall through every branch here without changing anything.
                        Case catEnum.catEnergyCostDBs
                            Select Case itemstring
                                Case "None"
                                Case "A"
                                    If JctType > 0 Then
                                        JctObj(ObjIndex).ClearAllCostDBs(True)
                                        JctObj(ObjIndex).AddCostDB("%ALL%", True)
                                    End If
                                Case "S"
                                    If JctType > 0 Then
                                        JctObj(ObjIndex).ClearAllCostDBs(True)
                                        For i = e.Row + 1 To .Rows - 1
                                            newvalindex = GetGridCellDataInteger(GRD_CostApply, i, e.Col)
                                            If newvalindex = celltypeEnum.celltypeDBDesc Then
                                                If .Cell(CellPropertySettings.flexcpChecked, i, e.Col) = CellCheckedSettings.flexChecked Then
                                                    JctObj(ObjIndex).AddCostDB(.TextMatrix(i, e.Col).Trim, True)
                                                End If
                                            Else
                                                Exit For
                                            End If
                                        Next
                                    End If
                                Case Else
                                    If JctType > 0 Then
                                        ' The guard reads EnergyCostDBDesc, not CostDBDesc, so an
                                        ' "all" choice on the ordinary cost list does not block
                                        ' toggles on the energy list.
                                        If JctObj(ObjIndex).EnergyCostDBDesc(1) <> "%ALL%" Then
                                            If .Cell(CellPropertySettings.flexcpChecked, e.Row, e.Col) = CellCheckedSettings.flexChecked Then
                                                JctObj(ObjIndex).AddCostDB(.TextMatrix(e.Row, e.Col).Trim, True)
                                            Else
                                                JctObj(ObjIndex).RemoveCostDB(.TextMatrix(e.Row, e.Col).Trim, True)
                                            End If
                                        End If
                                    End If
                            End Select

                        Case catEnum.catMultipliers
                            Select Case itemstring
                                Case "None"
                                ' Item "U" stores the cell text as the multiplier units, and any
                                ' other item is a number giving the cost type whose multiplier is
                                ' set.
                                Case "U"
                                    If JctType = 0 Then
                                        PipeObj(ObjIndex).CostMultUnits = .TextMatrix(e.Row, e.Col)
                                    Else
                                        JctObj(ObjIndex).CostMultUnits = .TextMatrix(e.Row, e.Col)
                                    End If
                                Case Else
                                    If JctType = 0 Then
                                        ' The item string is converted to an integer and cast to
                                        ' the cost type enum, and the cell text is parsed into a
                                        ' Single through the project's CSingle overload.
                                        PipeObj(ObjIndex).SetCostMult(CType(CInteger(itemstring, False), optobjCostTypeEnum), CSingle(.TextMatrix(e.Row, e.Col), False, False))
                                    Else
                                        JctObj(ObjIndex).SetCostMult(CType(CInteger(itemstring, False), optobjCostTypeEnum), CSingle(.TextMatrix(e.Row, e.Col), False, False))
                                    End If
                            End Select

                        ' Maximum cost groups apply only to junctions, so rows with JctType 0 or
                        ' -1 leave the Select at once.
                        Case catEnum.catMaxCostGroups
                            Select Case itemstring
                                Case "None"
                                Case Else
                                    If JctType <= 0 Then Exit Select
                                    Dim GroupID As String
                                    Dim RetVal As CstGrpChngEnum
                                    Dim ShowStr As String
                                    Dim Response As DialogResult
                                    Dim oldID As String
                                    Dim optobjCostType As optobjCostTypeEnum
                                    optobjCostType = CType(CInteger(itemstring, False), optobjCostTypeEnum)
                                    ' The old group ID must be read before SetMaxCostGroup runs;
                                    ' reading it afterwards would return the new ID and the
                                    ' comparison below would lose the group being left.
                                    oldID = JctObj(ObjIndex).GetMaxCostGroup(optobjCostType)
                                    GroupID = .TextMatrix(e.Row, e.Col).Trim
                                    JctObj(ObjIndex).SetMaxCostGroup(CType(itemstring, optobjCostTypeEnum), GroupID)

                                    ' The group check is skipped when the object index is 0.
                                    If ObjIndex <> 0 Then
                                        ' CheckJctsInMaxCostGroup is called first with False as
                                        ' its last argument. Only a positive result leads to the
                                        ' question, and only a Yes repeats the call with True and
                                        ' then refreshes the group info for this cost type.
                                        RetVal = CheckJctsInMaxCostGroup(ObjIndex, CType(itemstring, GlobalMod.optobjCostTypeEnum), oldID, GroupID, False)
                                        If RetVal > 0 Then
                                            ' The junction type text is lowered so it reads
                                            ' naturally in the middle of the sentence shown to the
                                            ' user.
                                            ShowStr = "Do you want all other " & ToLowerAFT(COMPDATA.JunctionTypeText(JctType)) & " in the group to be included in the new Maximum Cost Group settings?"
                                            Response = COMMON.ShowMessage(ShowStr, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                                            If Response = System.Windows.Forms.DialogResult.Yes Then
                                                RetVal = CheckJctsInMaxCostGroup(ObjIndex, CType(itemstring, optobjCostTypeEnum), oldID, GroupID, True)
                                                UpdateMaxCostGroupInfo(CType(itemstring, optobjCostTypeEnum))
                                            End If
                                        End If
                                    End If

                            End Select

                        Case catEnum.catService
                            Select Case itemstring
                                Case "None"
                                Case "U"
                                    If JctType = 0 Then
                                        PipeObj(ObjIndex).ServiceUnits = .TextMatrix(e.Row, e.Col)
                                    Else
                                        JctObj(ObjIndex).ServiceUnits = .TextMatrix(e.Row, e.Col)
                                    End If
                                ' An empty cell and a value of 0 are both stored as -9999. For
                                ' example, "" and "0" both give -9999, while "5" is stored as 5.
                                Case "S"
                                    If String.IsNullOrEmpty(.TextMatrix(e.Row, e.Col)) = True Then
                                        ServiceTemp = -9999
                                    Else
                                        ServiceTemp = CSingle(.TextMatrix(e.Row, e.Col), False, False)
                                        If ServiceTemp = 0 Then ServiceTemp = -9999
                                    End If
                                    If JctType = 0 Then
                                        PipeObj(ObjIndex).ServiceStart = ServiceTemp
                                    Else
                                        JctObj(ObjIndex).ServiceStart = ServiceTemp
                                    End If
                                ' Uses the same empty-or-zero rule as the start value, so both
                                ' ends of the service period are stored in the same way.
                                Case "E"
                                    If String.IsNullOrEmpty(.TextMatrix(e.Row, e.Col)) = True Then
                                        ServiceTemp = -9999
                                    Else
                                        ServiceTemp = CSingle(.TextMatrix(e.Row, e.Col), False, False)
                                        If ServiceTemp = 0 Then ServiceTemp = -9999
                                    End If
                                    If JctType = 0 Then
                                        PipeObj(ObjIndex).ServiceEnd = ServiceTemp
                                    Else
                                        JctObj(ObjIndex).ServiceEnd = ServiceTemp
                                    End If
                            End Select

                    End Select
            End Select
        End With

    End Sub

    ''' <summary>
    ''' Runs before a cell enters edit mode. Setting e.Cancel blocks the edit, and the ComboList
    ''' chosen here decides whether the cell opens as a dropdown or as plain text.
    ''' </summary>
    Private Sub GRD_CostApply_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_CostApply.BeforeEdit
        If EXE_Mode = True Then On Error Resume Next
        With GRD_CostApply
            ' The combo list is cleared first so a list from the last edited cell is not carried
            ' over. Every path that does not set a new list therefore edits as plain text.
            .ComboList = ""
            ' SetOptionCaptions is called before every edit attempt, whatever cell is about to be
            ' edited.
            SetOptionCaptions()
            Dim newvalindex As Integer
            Dim itemstring As String
            Dim ObjIndex, JctType As Integer
            Dim CostCatCat As catEnum

            Select Case e.Col
                Case 0

                    e.Cancel = True

                Case Else
                    newvalindex = GetGridCellDataInteger(GRD_CostApply, e.Row, e.Col)

                    ' The cell type is read from the integer data stored in the cell itself, not
                    ' from the row's ID, so two cells in one row can behave differently.
                    Select Case newvalindex

                        ' Rows without both a category ID and an item ID carry this type and
                        ' cannot be edited.
                        Case celltypeEnum.celltypeNone 'Is this an unused row?  --Handles any row within the grid w/o both CostCatID & ItemID
                            e.Cancel = True

                        ' not an item row
                        Case celltypeEnum.celltypeDBAll_True, celltypeEnum.celltypeDBAll_False
                            ' The "all" and "select" option rows are never edited in place. The
                            ' Click handler swaps them instead, so typing cannot break the picture
                            ' and cell-type pairing.
                            e.Cancel = True

                        ' not a combo row
                        Case celltypeEnum.celltypeDBSelect_True, celltypeEnum.celltypeDBSelect_False
                            e.Cancel = True
                        ' Checkbox cells are allowed to toggle, and the resulting state is read in
                        ' AfterEdit.
                        Case celltypeEnum.celltypeDBDesc  '-- Checkbox
                            Exit Select
                        ' Multiplier and start/stop cells fall through with an empty combo list
                        ' and open as plain text editors.
                        Case celltypeEnum.celltypeMult
                        Case celltypeEnum.celltypeStartStop
                        ' list of possible options
                        Case celltypeEnum.celltypeDropDown

                            CostCatCat = GetCategoryFromID(CType(.RowData(e.Row), String))
                            Select Case CostCatCat

                                Case catEnum.catMultipliers
                                    ' Multipliers and service rows each get their own unit list
                                    ' from UNITS, selected by a fixed argument passed to
                                    ' GetGridComboUnitString.
                                    .ComboList = UNITS.GetGridComboUnitString(22)

                                Case catEnum.catService
                                    .ComboList = UNITS.GetGridComboUnitString(35)
                                Case catEnum.catMaxCostGroups
                                    JctType = GetPipeOrJctTypeFromID(CType(.RowData(e.Row), String))
                                    ObjIndex = GetObjIndexFromID(CType(.RowData(e.Row), String))
                                    itemstring = GetItemStringFromID(CType(.RowData(e.Row), String))
                                    ' A group list is built only for junction rows with a valid
                                    ' index. Junction types other than 17 and 9, and items other
                                    ' than "1" to "3", keep the empty list and edit as text.
                                    If (JctType > 0) And (ObjIndex >= 0) Then
                                        Dim GroupTypeStr As String
                                        Select Case JctType
                                            Case 17
                                                GroupTypeStr = itemstring
                                                Select Case GroupTypeStr
                                                    Case "1"
                                                        ' For type 17, items "1", "2" and "3" use the
                                                        ' grouptypeMaxCostPump material, install and
                                                        ' maintenance group types. Type 9 below uses the
                                                        ' matching grouptypeMaxCostCV types.
                                                        .ComboList = COMPDATA.WkspGroups.GetGroupComboString(COMPDATA.objtypesEnum.objtypeJct, GlobalMod.JctObj(ObjIndex).Number, JctType, True, CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial)
                                                    Case "2"
                                                        .ComboList = COMPDATA.WkspGroups.GetGroupComboString(COMPDATA.objtypesEnum.objtypeJct, GlobalMod.JctObj(ObjIndex).Number, JctType, True, CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall)
                                                    Case "3"
                                                        .ComboList = COMPDATA.WkspGroups.GetGroupComboString(COMPDATA.objtypesEnum.objtypeJct, GlobalMod.JctObj(ObjIndex).Number, JctType, True, CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint)
                                                End Select
                                            Case 9
                                                GroupTypeStr = itemstring
                                                Select Case GroupTypeStr
                                                    Case "1"
                                                        .ComboList = COMPDATA.WkspGroups.GetGroupComboString(COMPDATA.objtypesEnum.objtypeJct, GlobalMod.JctObj(ObjIndex).Number, JctType, True, CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial)
                                                    Case "2"
                                                        .ComboList = COMPDATA.WkspGroups.GetGroupComboString(COMPDATA.objtypesEnum.objtypeJct, GlobalMod.JctObj(ObjIndex).Number, JctType, True, CGroup.grouptypeEnum.grouptypeMaxCostCVInstall)
                                                    Case "3"
                                                        .ComboList = COMPDATA.WkspGroups.GetGroupComboString(COMPDATA.objtypesEnum.objtypeJct, GlobalMod.JctObj(ObjIndex).Number, JctType, True, CGroup.grouptypeEnum.grouptypeMaxCostCVMaint)
                                                End Select
                                        End Select
                                    End If

                            End Select
                    End Select

            End Select
        End With

    End Sub

    Private Sub GRD_CostApply_OwnerDrawCell(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.OwnerDrawCellEventArgs) Handles GRD_CostApply.OwnerDrawCell
    End Sub

    ''' <summary>
    ''' The option pictures only change when the clicked option is not already selected, so clicking
    ''' a selected option does nothing and does not replay AfterEdit.
    ''' </summary>
    Private Sub GRD_CostApply_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GRD_CostApply.Click
        If EXE_Mode = True Then On Error Resume Next
        With GRD_CostApply
            Dim curRow As Integer
            Dim newvalindex As celltypeEnum
            curRow = .Row
            ' The cell type is read at the current column, but the pictures and stored types below
            ' are always written to column 1, where the option pairs are kept.
            newvalindex = GetGridCellDataInteger(GRD_CostApply, curRow, .Col)
            Select Case newvalindex

                Case celltypeEnum.celltypeDBAll_True

                ' The "all" row sits directly above its "select" row. Choosing it marks curRow as
                ' selected and curRow + 1 as unselected, both in the picture and in the stored
                ' type, so a later click on the select row is seen as a change.
                Case celltypeEnum.celltypeDBAll_False
                    .Cell(CellPropertySettings.flexcpPicture, curRow, 1) = IMG_OptSelected.Image
                    SetGridCellDataInteger(GRD_CostApply, celltypeEnum.celltypeDBAll_True, curRow, 1)
                    .Cell(CellPropertySettings.flexcpPicture, curRow + 1, 1) = IMG_OptUnSelected.Image
                    SetGridCellDataInteger(GRD_CostApply, celltypeEnum.celltypeDBSelect_False, curRow + 1, 1)
                    .Cell(CellPropertySettings.flexcpPicture, curRow + 1, 1) = IMG_OptUnSelected.Image
                    ' AfterEdit is replayed with the clicked row so the object's database list
                    ' follows the new option, for example by storing only "%ALL%" for an "A" row.
                    GRD_CostApply_AfterEdit(GRD_CostApply, New C1.Win.C1FlexGrid.RowColEventArgs(curRow, .Col))

                Case celltypeEnum.celltypeDBSelect_True

                Case celltypeEnum.celltypeDBSelect_False
                    ' Mirror of the "all" case: the "select" row becomes selected and the row
                    ' above it becomes unselected.
                    .Cell(CellPropertySettings.flexcpPicture, curRow, 1) = IMG_OptSelected.Image
                    SetGridCellDataInteger(GRD_CostApply, celltypeEnum.celltypeDBSelect_True, curRow, 1)
                    .Cell(CellPropertySettings.flexcpPicture, curRow - 1, 1) = IMG_OptUnSelected.Image
                    SetGridCellDataInteger(GRD_CostApply, celltypeEnum.celltypeDBAll_False, curRow - 1, 1)

                    ' For a select row, the replayed AfterEdit rebuilds the list from the checked
                    ' boxes below curRow.
                    GRD_CostApply_AfterEdit(GRD_CostApply, New C1.Win.C1FlexGrid.RowColEventArgs(curRow, .Col))

            End Select
        End With
    End Sub

    ''' <summary>
    ''' When the dropdown closes, the chosen text is written straight into the cell instead of
    ''' waiting for the edit to end. When the choice equals the current text, nothing is written.
    ''' </summary>
    Private Sub GRD_CostApply_ComboCloseUp(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_CostApply.ComboCloseUp
        With GRD_CostApply
            If .EditText = .TextMatrix(e.Row, e.Col) Then Exit Sub
            Dim newval As String = .EditText
            .TextMatrix(e.Row, e.Col) = .EditText
        End With

    End Sub

End Class
