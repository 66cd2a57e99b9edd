' Resets or copies cost settings across every grid row that passes a set of masks. Rows are also
' given string IDs here. ApplyGlobalGridChanges reads each row's RowData ID through the Get*FromID
' helpers and keeps the row only if its object type, object index, category and item all pass
' their masks. For each kept row it writes a default value or the working object's value into the
' grid. It then calls the grid's Click or AfterEdit handler so that in-memory object data follows
' the grid. BuildRowID produces the kind of ID string those helpers take apart, in the order type
' prefix, object index, category symbol, item.
Imports MLArrowVB.WaterChlorModule
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class CostApplyMgrForm
	Inherits System.Windows.Forms.Form

#Region "Declarations"
	''' <summary>
	''' BuildRowID writes this prefix and then the junction type number, so the ID of a type-3
	''' junction row starts with JT and the text of 3.
	''' </summary>
	Private Const JctTypeFlag As String = "JT" ' used to distinquish JctType (* not JctIndex or JunctionNum *) in ObjID field of grid row
	''' <summary>
	''' BuildRowID uses this prefix on its own when it is passed a type of -1.
	''' </summary>
	Private Const RangeSetFlag As String = "RS" ' used to distinquish RangeSetIndex in ObjID field of grid row
	''' <summary>
	''' Only the MaskObjType test in ApplyGlobalGridChanges reads this; as a mask, it keeps every
	''' row whose type number is above zero.
	''' </summary>
	Private Const AllJctFlag As Integer = 9999 ' used to distinquish any type JctType (* not JctIndex or JunctionNum *) in ObjID field of grid row

#End Region

#Region "GlobalChangesMethods"
	''' <summary>
	''' MaskObjIndex -1, MaskCat catNone and MaskItemDesc "None" each act as wildcards. MaskObjType
	''' -1 accepts every row, and AllJctFlag accepts any positive type number. ChangeType
	''' chngtypeResetDefaults writes defaults; any other value copies settings from PipeObj or
	''' JctObj at WorkingObjIndex. Which array is used depends only on whether MaskObjType equals
	''' PIPE. For example, with MaskObjType AllJctFlag, JctObj is read even if a pipe row were to
	''' match.
	''' </summary>
	Private Sub ApplyGlobalGridChanges(ByRef ChangeType As cngtypeEnum, ByRef WorkingObjIndex As Integer, ByRef MaskObjType As Integer, ByRef MaskObjIndex As Integer, ByRef MaskCat As catEnum, ByRef MaskItemDesc As String)
		'---------------------------------------------------------------------
		' "Sweep" through the current grid CostApply Categories & CostApply items applicable to this object
		'  mask based on the current masking & reset the selected items to either the defaults or to the same
		'  setting order to the one selected by user for the current object.
		' Triggers updating of any related memory data.
		'---------------------------------------------------------------------
		Dim Cat As catEnum
		' Cat and ItemString are set only once a row has passed the earlier masks, so by the time
		' ObjIsMatch is True they always belong to the current row.
		Dim ItemString As String
		Dim i As Integer
		Dim ObjIsMatch As Boolean
		' Turns True at the first matching row and never turns back. The early exit below uses it
		' to tell "matches not reached yet" from "matches already passed".
		Dim ClearWorkingObjChanged As Boolean = False
        Dim ObjIndex As Integer
		Dim JctTypeNum As Integer

        With GRD_CostApply
            ' Starts at row 1, so row 0 never takes part in the sweep.
            For i = 1 To .Rows - 1
                ObjIsMatch = False

				'-------------------------------------------------------
                ' Set test masks
				'-------------------------------------------------------
                JctTypeNum = GetPipeOrJctTypeFromID(.RowData(i))
                Select Case MaskObjType
                    ' A range-set mask places no limit on type, so the index, category and item
                    ' masks alone decide the match.
                    Case -1	'Range Set Mask
                        ObjIsMatch = True
                    Case AllJctFlag ' any type of Junction mask
                        ' Type numbers of zero or less are left out by this mask; BuildRowID gives
                        ' type 0 the pipe prefix P.
                        If JctTypeNum > 0 Then
                            ObjIsMatch = True
                        End If
					' Exact match. For example, MaskObjType 3 keeps only rows whose ID gives type
					' number 3.
					Case Else	'Type mask only
                        If JctTypeNum = MaskObjType Then
                            ObjIsMatch = True
                        End If
                End Select
                If ObjIsMatch Then
                    ' The index test runs only on rows that passed the type test, so the same
                    ' index on a different type never matches.
                    ObjIndex = GetObjIndexFromID(.RowData(i))
                    Select Case MaskObjIndex
                        Case -1 ' all objects
                        Case Else
                            If MaskObjIndex <> ObjIndex Then
                                ObjIsMatch = False
                            End If
                    End Select
                End If
                If ObjIsMatch Then
                    ' A category of catNone in the mask skips this test, so rows of any category
                    ' pass.
                    Cat = GetCategoryFromID(.RowData(i))
                    Select Case MaskCat
                        Case catEnum.catNone
                        Case Else
                            If MaskCat <> Cat Then
                                ObjIsMatch = False
                            End If
                    End Select
                End If
                If ObjIsMatch Then
                    ItemString = GetItemStringFromID(.RowData(i))
                    ' Rows whose item is "None" are always left out, even under the wildcard item
                    ' mask. This is because the ItemString check runs before MaskItemDesc is
                    ' looked at.
                    If ItemString = "None" Then
                        ObjIsMatch = False
                    Else
                        Select Case MaskItemDesc
                            Case "None"
                            Case Else
                                If MaskItemDesc <> ItemString Then
                                    ObjIsMatch = False
                                End If
                        End Select
                    End If
                End If

				'---------------------------------------------------------------'
				' check for exit condition no other matches
				'---------------------------------------------------------------'
                If ObjIsMatch = False And MaskObjIndex >= 0 And ClearWorkingObjChanged Then
                    Exit For		'|---> EXIT EYED EYE-----
                End If

				'---------------------------------------------------------------'
				' Check for matching item to be cleared
				'---------------------------------------------------------------'
                If ObjIsMatch Then
                    ' From here the row is known to match, and the action depends on the category
                    ' and item code.
                    ClearWorkingObjChanged = True	' set to remove change flag from working object when grid cell cleared

						'-------------------------------------------------------
                        ' Select given item in grid & update related memory
						'-------------------------------------------------------
                        Select Case Cat

                            ' Cost DB rows use item "A" and "S" for the two selection-mode rows.
                            ' Any other item is a numeric DB number.
                            Case catEnum.catCostDBs, catEnum.catEnergyCostDBs
                                ' On reset, only the "A" row is acted on. The method sets the
                                ' current cell to that row's CostDBCol and runs the grid's click
                                ' handler, so the handler works on this row as if the user had
                                ' clicked it. "S" and numbered DB rows are left as they are.
                                If ChangeType = cngtypeEnum.chngtypeResetDefaults Then
                                    ' cost DBs reset to same as working object
                                    If ItemString = "A" Then
                                        .Row = i
                                        ' The click handler reads the grid's current Row and Col,
                                        ' so both must be set before it is called.
                                        .Col = CostDBCol ' force update of user object DBstring using new grid data
                                        GRD_CostApply_Click(GRD_CostApply, New System.EventArgs)
                                    End If
                                Else
                                    ' update grid & memory for currently selected cost db string to same as current working object
                                    Select Case ItemString
                                        Case "None"
                                        ' Clicks "A" only when the working object has all cost DBs
                                        ' selected, so the target row ends up in the same mode as
                                        ' the working object.
                                        Case "A"
                                            If MaskObjType = PIPE Then
                                                ' Pipes call IsAllCostDBsSelected with no argument,
                                                ' while junctions pass False.
                                                If PipeObj(WorkingObjIndex).IsAllCostDBsSelected() Then
                                                    ' force update of user object DBstring using new grid data
                                                    .Row = i
                                                    .Col = CostDBCol
                                                    GRD_CostApply_Click(GRD_CostApply, New System.EventArgs)
                                                End If
                                            Else
                                                If JctObj(WorkingObjIndex).IsAllCostDBsSelected(False) Then
                                                    ' force update of user object DBstring using new grid data
                                                    .Row = i
                                                    .Col = CostDBCol
                                                    GRD_CostApply_Click(GRD_CostApply, New System.EventArgs)
                                                End If
                                            End If
                                        ' This is the reverse of the "A" case: "S" is clicked only
                                        ' when the working object does not have all DBs selected.
                                        Case "S"
                                            If MaskObjType = PIPE Then
                                                If PipeObj(WorkingObjIndex).IsAllCostDBsSelected() = False Then
                                                    ' force update of user object DBstring using new grid data
                                                    .Row = i
                                                    .Col = CostDBCol
                                                    GRD_CostApply_Click(GRD_CostApply, New System.EventArgs)
                                                End If
                                            Else
                                                If JctObj(WorkingObjIndex).IsAllCostDBsSelected(False) = False Then
                                                    ' force update of user object DBstring using new grid data
                                                    .Row = i
                                                    .Col = CostDBCol
                                                    GRD_CostApply_Click(GRD_CostApply, New System.EventArgs)
                                                End If
                                            End If
                                        ' A numbered DB. CInt turns the item text into the DB
                                        ' number and then looks up its description. Non-numeric
                                        ' text other than "None", "A" and "S" would make CInt
                                        ' throw.
                                        Case Else
                                            Dim CostDBDesc As String
                                            ' The row's own type (JctTypeNum) picks the pipe or
                                            ' junction DB list. Energy cost rows always use the
                                            ' energy list, whatever the row's type.
                                            If Cat = catEnum.catCostDBs Then
                                                If JctTypeNum = PIPE Then
                                                    CostDBDesc = GetGridCostDBDesc(COMPDATA.objtypesEnum.objtypePipe, CInt(ItemString))
                                                Else
                                                    CostDBDesc = GetGridCostDBDesc(COMPDATA.objtypesEnum.objtypeJct, CInt(ItemString))
                                                End If
                                            Else
                                                CostDBDesc = GetGridCostDBDesc(COMPDATA.objtypesEnum.objtypeEnergy, CInt(ItemString))
                                            End If
                                            ' The working object, not the row's object, decides
                                            ' whether the box is checked. This copies that
                                            ' object's DB choice onto every matching row.
                                            If MaskObjType = PIPE Then
                                                If PipeObj(WorkingObjIndex).IsCostDBUsed(CostDBDesc) Then
                                                    ' The check box sits in grid column 1, so the
                                                    ' RowColEventArgs below name column 1 as the edited
                                                    ' cell.
                                                    .Cell(CellPropertySettings.flexcpChecked, i, 1) = CellCheckedSettings.flexChecked
                                                Else
                                                    .Cell(CellPropertySettings.flexcpChecked, i, 1) = CellCheckedSettings.flexUnchecked
                                                End If
                                            Else
                                                If JctObj(WorkingObjIndex).IsCostDBUsed(CostDBDesc) Then
                                                    .Cell(CellPropertySettings.flexcpChecked, i, 1) = CellCheckedSettings.flexChecked
                                                Else
                                                    .Cell(CellPropertySettings.flexcpChecked, i, 1) = CellCheckedSettings.flexUnchecked
                                                End If
                                            End If
                                            ' update any memory
                                            Dim RowChng As New C1.Win.C1FlexGrid.RowColEventArgs(i, 1)
                                            ' Calls the AfterEdit handler directly so the memory
                                            ' update runs as if the user had edited the check box.
                                            GRD_CostApply_AfterEdit(GRD_CostApply, RowChng)
                                    End Select
                                End If
                            ' Multiplier rows: "U" holds the units text; any other item is a cost
                            ' type code whose multiplier value is written to CostMultUnitsCol.
                            Case catEnum.catMultipliers
                                ' update grid & memory 
                                Select Case ItemString
                                    Case "None"
                                    Case "U" ' user cost multiplier
                                        If ChangeType = cngtypeEnum.chngtypeResetDefaults Then
                                            ' The default units are "Percent", which go with the
                                            ' default multiplier of "100" set below.
                                            .TextMatrix(i, CostMultUnitsCol) = "Percent"
                                            ' update any memory
                                            Dim RowChng As New C1.Win.C1FlexGrid.RowColEventArgs(i, 2)
                                            ' This handler and the ones below receive column 2 in
                                            ' their event args, while the value itself goes to
                                            ' CostMultUnitsCol.
                                            GRD_CostApply_AfterEdit(GRD_CostApply, RowChng)
                                        ElseIf MaskObjType = PIPE Then
                                            ' keep current working obj user mult units
                                            .TextMatrix(i, CostMultUnitsCol) = PipeObj(WorkingObjIndex).CostMultUnits
                                            ' update any memory
                                            Dim RowChng As New C1.Win.C1FlexGrid.RowColEventArgs(i, 2)
                                            GRD_CostApply_AfterEdit(GRD_CostApply, RowChng)
                                        Else
                                            ' keep current working obj user mult units
                                            .TextMatrix(i, CostMultUnitsCol) = JctObj(WorkingObjIndex).CostMultUnits
                                            ' update any memory
                                            Dim RowChng As New C1.Win.C1FlexGrid.RowColEventArgs(i, 2)
                                            GRD_CostApply_AfterEdit(GRD_CostApply, RowChng)
                                        End If
                                    ' The item text is converted to an optobjCostTypeEnum member
                                    ' to read the working object's multiplier for that cost type.
                                    ' On reset, every cost type gets "100".
                                    Case Else
                                        If ChangeType = cngtypeEnum.chngtypeResetDefaults Then
                                            ' default mult
                                            .TextMatrix(i, CostMultUnitsCol) = "100"
                                            ' update any memory
                                            Dim RowChng As New C1.Win.C1FlexGrid.RowColEventArgs(i, 2)
                                            GRD_CostApply_AfterEdit(GRD_CostApply, RowChng)
                                        ElseIf MaskObjType = PIPE Then
                                            ' keep current working obj user mult value
                                            .TextMatrix(i, CostMultUnitsCol) = CStr(PipeObj(WorkingObjIndex).GetCostMult(CType(ItemString, optobjCostTypeEnum)))
                                            ' update any memory
                                            Dim RowChng As New C1.Win.C1FlexGrid.RowColEventArgs(i, 2)
                                            GRD_CostApply_AfterEdit(GRD_CostApply, RowChng)
                                        Else
                                            ' keep current working obj user mult value
                                            .TextMatrix(i, CostMultUnitsCol) = CStr(JctObj(WorkingObjIndex).GetCostMult(CType(ItemString, optobjCostTypeEnum)))
                                            ' update any memory
                                            Dim RowChng As New C1.Win.C1FlexGrid.RowColEventArgs(i, 2)
                                            GRD_CostApply_AfterEdit(GRD_CostApply, RowChng)
                                        End If
                                End Select
                            ' Max cost group rows always read JctObj, whatever MaskObjType holds,
                            ' because this branch has no pipe path.
                            Case catEnum.catMaxCostGroups
                                ' update grid & memory 
                                Select Case ItemString
                                    Case "None"
                                    Case Else
                                        ' On reset the cell gets EMPTY_VALUE instead of a number.
                                        If ChangeType = cngtypeEnum.chngtypeResetDefaults Then
                                            ' default max cost group
                                            .TextMatrix(i, CostMultUnitsCol) = EMPTY_VALUE
                                            ' update any memory
                                            Dim RowChng As New C1.Win.C1FlexGrid.RowColEventArgs(i, 2)
                                            GRD_CostApply_AfterEdit(GRD_CostApply, RowChng)
                                        Else
                                            ' keep current working obj max cost group
                                            .TextMatrix(i, CostMultUnitsCol) = JctObj(WorkingObjIndex).GetMaxCostGroup(CType(ItemString, optobjCostTypeEnum))
                                            ' update any memory
                                            Dim RowChng As New C1.Win.C1FlexGrid.RowColEventArgs(i, 2)
                                            GRD_CostApply_AfterEdit(GRD_CostApply, RowChng)
                                        End If
                                End Select
                            ' Service rows: "U" holds the year units, and "S" and "E" hold the
                            ' start and end years.
                            Case catEnum.catService
                                ' update grid & memory 
                                Select Case ItemString
                                    Case "None"
                                    Case "U" ' year units
                                        If ChangeType = cngtypeEnum.chngtypeResetDefaults Then
                                            ' On reset the units become "years", while start and
                                            ' end are cleared to empty text below.
                                            .TextMatrix(i, CostMultUnitsCol) = "years"
                                            ' update any memory
                                            Dim RowChng As New C1.Win.C1FlexGrid.RowColEventArgs(i, 2)
                                            GRD_CostApply_AfterEdit(GRD_CostApply, RowChng)
                                        ElseIf MaskObjType = PIPE Then
                                            ' keep current working obj year units
                                            .TextMatrix(i, CostMultUnitsCol) = PipeObj(WorkingObjIndex).ServiceUnits
                                            ' update any memory
                                            Dim RowChng As New C1.Win.C1FlexGrid.RowColEventArgs(i, 2)
                                            GRD_CostApply_AfterEdit(GRD_CostApply, RowChng)
                                        Else
                                            ' keep current working obj year units
                                            .TextMatrix(i, CostMultUnitsCol) = JctObj(WorkingObjIndex).ServiceUnits
                                            ' update any memory
                                            Dim RowChng As New C1.Win.C1FlexGrid.RowColEventArgs(i, 2)
                                            GRD_CostApply_AfterEdit(GRD_CostApply, RowChng)
                                        End If
                                    ' On reset the start year is blanked. Otherwise the working
                                    ' object's ServiceStart is copied as text.
                                    Case "S" ' yr start
                                        If ChangeType = cngtypeEnum.chngtypeResetDefaults Then
                                            ' default yr start
                                            .TextMatrix(i, CostMultUnitsCol) = ""
                                            ' update any memory
                                            Dim RowChng As New C1.Win.C1FlexGrid.RowColEventArgs(i, 2)
                                            GRD_CostApply_AfterEdit(GRD_CostApply, RowChng)
                                        ElseIf MaskObjType = PIPE Then
                                            ' keep current working obj yr start
                                            .TextMatrix(i, CostMultUnitsCol) = CStr(PipeObj(WorkingObjIndex).ServiceStart)
                                            ' update any memory
                                            Dim RowChng As New C1.Win.C1FlexGrid.RowColEventArgs(i, 2)
                                            GRD_CostApply_AfterEdit(GRD_CostApply, RowChng)
                                        Else
                                            ' keep current working obj yr start
                                            .TextMatrix(i, CostMultUnitsCol) = CStr(JctObj(WorkingObjIndex).ServiceStart)
                                            ' update any memory
                                            Dim RowChng As New C1.Win.C1FlexGrid.RowColEventArgs(i, 2)
                                            GRD_CostApply_AfterEdit(GRD_CostApply, RowChng)
                                        End If
                                    ' The end year follows the same pattern as the start year, but
                                    ' reads ServiceEnd.
                                    Case "E" ' yr end
                                        If ChangeType = cngtypeEnum.chngtypeResetDefaults Then
                                            ' default yr end
                                            .TextMatrix(i, CostMultUnitsCol) = ""
                                            ' update any memory
                                            Dim RowChng As New C1.Win.C1FlexGrid.RowColEventArgs(i, 2)
                                            GRD_CostApply_AfterEdit(GRD_CostApply, RowChng)
                                        ElseIf MaskObjType = PIPE Then
                                            ' keep current working obj yr end
                                            .TextMatrix(i, CostMultUnitsCol) = CStr(PipeObj(WorkingObjIndex).ServiceEnd)
                                            ' update any memory
                                            Dim RowChng As New C1.Win.C1FlexGrid.RowColEventArgs(i, 2)
                                            GRD_CostApply_AfterEdit(GRD_CostApply, RowChng)
                                        Else
                                            ' keep current working obj yr end
                                            .TextMatrix(i, CostMultUnitsCol) = CStr(JctObj(WorkingObjIndex).ServiceEnd)

                                            ' update any memory
                                            Dim RowChng As New C1.Win.C1FlexGrid.RowColEventArgs(i, 2)
                                            GRD_CostApply_AfterEdit(GRD_CostApply, RowChng)
                                        End If
                                End Select
                            ' Other categories are matched but left as they are.
                            Case Else
                        End Select
                    End If
            Next
        End With
	End Sub

	''' <summary>
	''' ObjIndex -1, CatType catNone, CatItemNum -9999 and an empty CatItemString each mean "leave
	''' this part out". Each later part is added only if the earlier ones were: for example, a
	''' category without an object index is ignored.
	''' </summary>
	Private Function BuildRowID(ByRef PipeOrJctType As Integer, Optional ByRef ObjIndex As Integer = -1, Optional ByRef CatType As catEnum = catEnum.catNone, Optional ByRef CatItemNum As Integer = -9999, Optional ByRef CatItemString As String = "") As String
		Dim PipeOrJct As String
		Dim RowID As String

		' Type 0 gives "P" and -1 gives RangeSetFlag. Every other value, including negatives below
		' -1, is treated as a junction type number after JctTypeFlag.
		If PipeOrJctType = 0 Then ' Pipe
			PipeOrJct = "P"
		ElseIf PipeOrJctType = -1 Then ' RangeSet
			PipeOrJct = RangeSetFlag
		Else
			PipeOrJct = JctTypeFlag & CommonStrings.ToSTR(PipeOrJctType)
		End If
		' With a negative index the ID is only the type prefix. In that case the category and item
		' arguments are not used at all.
		If ObjIndex >= 0 Then
			RowID = PipeOrJct & "-" & CommonStrings.ToSTR(ObjIndex)
			If CatType <> catEnum.catNone Then
				' GetCatSymbol supplies the category's text, which comes after a hyphen. For
				' example, type 0, index 5 with a category gives P, a hyphen, the text of 5, a
				' hyphen, then that symbol.
				RowID = RowID & "-" & GetCatSymbol(CatType)
				' A number above the -9999 sentinel takes priority over CatItemString, so if both
				' are passed only the number appears. A number of -9999 or lower counts as absent.
				If CatItemNum > -9999 Then
					RowID = RowID & "-" & CommonStrings.ToSTR(CatItemNum)
				ElseIf Not String.IsNullOrEmpty(CatItemString) Then
					RowID = RowID & "-" & CatItemString
				End If
			End If
		Else
			RowID = PipeOrJct
		End If
		' Assigning to the function name sets the return value. The ID is built up from left to
		' right, so the type prefix always comes first.
		BuildRowID = RowID
	End Function
#End Region

End Class
