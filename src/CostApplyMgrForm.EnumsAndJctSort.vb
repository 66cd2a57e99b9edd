' Defines the form's private enumerations and handles two kinds of grid interaction. Edits in the
' cost-application grid are checked by cell type: multiplier cells must hold a non-negative
' number, and start/stop cells must also keep each start time before the paired end time in the
' adjacent row. The two junction-sort options store the chosen order, rebuild the grid and then
' re-run the expand/collapse handler so the current outline choice applies to the new rows.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid

Partial Friend Class CostApplyMgrForm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' catService takes the value 5 after catMaxCostGroups, and catMax equals it, so catMax marks
	''' the last category.
	''' </summary>
	Private Enum catEnum
		catNone = 0
		catCostDBs = 1
		catEnergyCostDBs = 2
		catMultipliers = 3
		catMaxCostGroups = 4
		catService
		catMax = catService
	End Enum
	
    Private Enum cngtypeEnum
        chngtypeCurrentData
        chngtypeResetDefaults
    End Enum
	
	''' <summary>
	''' Starting at -5, the database column types run -5 through -1, celltypeNone is 0, and
	''' celltypeStartStop ends the list at 3.
	''' </summary>
	Private Enum celltypeEnum
        celltypeDBSelect_True = -5
        celltypeDBSelect_False
        celltypeDBAll_True
        celltypeDBAll_False
        celltypeDBDesc
        celltypeNone
        celltypeDropDown
        celltypeMult
        celltypeStartStop
	End Enum
	
	Private Enum CstGrpChngEnum
		CstGrpChngNoChange
		CstGrpChngToNewGroup
		CstGrpChngToNone
	End Enum
	
	Private Enum jctsortEnum
		jctsortByType
		jctsortByNumber
	End Enum
	
	''' <summary>
	''' A failed check shows a warning and sets e.Cancel, so the grid rejects the edit.
	''' </summary>
	Private Sub GRD_CostApply_ValidateEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_CostApply.ValidateEdit
		' With EXE_Mode set, runtime errors in this handler are skipped rather than raised.
		If EXE_Mode Then On Error Resume Next
		
		Dim strMsg As String
		strMsg = ""
		
		Dim celltype As celltypeEnum
		' The cell's stored integer data, not its text, decides which rule applies.
		celltype = GetGridCellDataInteger(GRD_CostApply, e.Row, e.Col)
		Select Case celltype
			Case celltypeEnum.celltypeMult
				Dim stringVal As String
				stringVal = GRD_CostApply.EditText
				If Not IsNumeric(stringVal) Then
					strMsg = "Only real values are allowed for a cost multiplier."
				ElseIf Val(stringVal) < 0# Then 
					strMsg = "Only positive values are allowed for a cost multiplier."
				End If
			Case celltypeEnum.celltypeStartStop
				Dim stringVal As String
				Dim cellvalOtherEnd As String
				Dim singleVal As Single
				Dim singleValOtherEnd As Single
				Dim itemstring As String
				stringVal = GRD_CostApply.EditText
				' An empty start/stop time is accepted without further checks.
				If stringVal = vbNullString Then
                ElseIf Not IsNumeric(stringVal) Then
					strMsg = "Only real values are allowed for a start/stop time."
                ElseIf Val(stringVal) < 0.0! Then
                    strMsg = "Only positive values are allowed for a start/stop time."
                Else
					' A start row ("S") is compared with the row below it and an end row ("E")
					' with the row above; equal times fail both checks, e.g. a start of 5 against
					' an end of 5.
					itemstring = GetItemStringFromID(GRD_CostApply.RowData(e.Row))
					Select Case itemstring
						Case "S"
                            cellvalOtherEnd = GRD_CostApply.TextMatrix(e.Row + 1, e.Col)
							If cellvalOtherEnd <> vbNullString Then
                                singleValOtherEnd = CSingle(cellvalOtherEnd, False, False)
                                If CSingle(stringVal, False, False) >= singleValOtherEnd Then
                                    strMsg = "The starting time must be before the ending time."
                                End If
                            End If
                        Case "E"
                            cellvalOtherEnd = GRD_CostApply.TextMatrix(e.Row - 1, e.Col)
                            If cellvalOtherEnd <> vbNullString Then
                                singleValOtherEnd = CSingle(cellvalOtherEnd, False, False)
                                If CSingle(stringVal, False, False) <= singleValOtherEnd Then
                                    strMsg = "The ending time must be after the starting time."
                                End If
                            End If
                    End Select
				End If
		End Select
		If Not String.IsNullOrEmpty(strMsg) Then
			ShowMessage(strMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
			e.Cancel = True
        End If
	End Sub
	
    Private Sub OPT_SortJcts_Type_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_SortJcts_Type.Click
        mvarJctSortType = jctsortEnum.jctsortByType
        FillCostApplyGrid()
		' The handler is called directly with a new empty EventArgs, since no combo box change
		' raised it.
		CMB_ExpandCollapse_SelectedIndexChanged(CMB_ExpandCollapse, New System.EventArgs())
	End Sub
	
    Private Sub OPT_SortJcts_Number_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_SortJcts_Number.Click
        mvarJctSortType = jctsortEnum.jctsortByNumber
		FillCostApplyGrid()
		CMB_ExpandCollapse_SelectedIndexChanged(CMB_ExpandCollapse, New System.EventArgs())
	End Sub
	
End Class
