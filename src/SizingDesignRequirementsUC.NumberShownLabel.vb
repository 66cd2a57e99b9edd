' Keeps the design requirement grid's "Showing: X of Y" label in step with the selected object tab
' and display option, and handles focus loss and right-clicks on that grid. DRA_MouseCol and
' DRA_MouseRow are shared state: focus loss resets them to zero, and a click reads them. A
' right-click in row 0 of a pipe column puts the matching constraint set name into the pipe color
' menu's text and Tag before showing the menu, and SetPipeColorsOnWorkspaceByDR colors the
' workspace by a set chosen by that name.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic
Imports CodeBase.Optimization

Partial Class SizingDesignRequirementsUC
	Inherits UserControl

	''' <summary>
	''' Builds a total and a shown count from grid rows and writes them to LBL_ShownDRCount; it
	''' always returns True.
	''' </summary>
	Private Function UpdateNumberShownLabel() As Boolean

		'update the number of pipes, pumps, valves, and junctions shown
		'with a design reqt applied

		Dim ObjName As String
		Dim c As Integer
		Dim r As Integer
		Dim colNumber As Integer
		Dim rowNumber As Integer
		Dim objDesignRComps As Integer
		Dim DRCount As Integer = 0
		Dim DRAppCount As Integer = 0
		Dim DefaultShowing As Boolean = False
		Dim objType As Integer
		Dim i As Integer
		Dim j As Integer
		Dim ddcCount As Integer

SetObject:
		' Each matched tab jumps to SetGridByType; an unmatched tab falls through to the same
		' label without setting ObjName.
		Select Case TBS_DesignRequirementType.SelectedTab.Name
			Case TAB_Pipes.Name
				ObjName = "Pipes"
				GoTo SetGridByType
			Case TAB_Pumps.Name
				ObjName = "Comp/Fans"
				GoTo SetGridByType
			Case TAB_ControlValves.Name
				ObjName = "Control Valves"
				GoTo SetGridByType
			Case TAB_GeneralJunctions.Name
				ObjName = "General Junctions"
				GoTo SetGridByType
			Case Else

		End Select

SetGridByType:
		With GRD_DesignReqApplication

			Select Case ActiveDesignReqObjType
				Case constraintTypeEnum.constraintPipes

					objType = 0
					' For pipes, the total leaves out common-size group rows, "DDC" rows and,
					' below, one more row. Example: 10 rows including the header, 2 common-size
					' groups and 1 DDC row give 10-1-2-1 = 6, then 5.
					For c = 1 To WkspGroups.NumGroups
						If WkspGroups(c).GroupType = CGroup.grouptypeEnum.grouptypeCommonSize Then
							objType = objType + 1
						End If
					Next
					ddcCount = 0
					For c = 1 To .Rows - 1
						If GetGridCellDataString(GRD_DesignReqApplication, c, 0) = "DDC" Then ddcCount = ddcCount + 1
					Next
					DRCount = .Rows - 1 - objType - ddcCount
					DRAppCount = 0

					'count only design reqts that are checked
					If OPT_DisplayDRApplication_Selected.Checked Then
						For r = 1 To .Rows - 1
							For c = 1 To .Cols - 1
								' Exit For counts a row once, even if several of its cells are
								' checked.
								If .Cell(CellPropertySettings.flexcpChecked, r, c, r, c) = CellCheckedSettings.flexChecked Then
									DRAppCount = DRAppCount + 1
									Exit For
								End If
							Next
						Next
					Else
						For r = 1 To .Rows - 1
							' Without the checked-only option, a row counts when its RowData is
							' nonzero and it is visible; pipe rows must also not be collapsed.
							If .RowData(r) <> 0 AndAlso (.IsCollapsed(r) = False And .RowHidden(r) = False) Then DRAppCount = DRAppCount + 1
						Next
					End If

				Case Else

					objType = 0
					For c = 1 To .Rows - 1
						If GetGridCellDataString(GRD_DesignReqApplication, c, 0) = "DDC" Then objType = objType + 1
					Next
					DRCount = .Rows - 1 - objType
					DRAppCount = 0
					'count only design reqts that are checked
					If OPT_DisplayDRApplication_Selected.Checked Then
						For r = 1 To .Rows - 1
							For c = 1 To .Cols - 1
								If .Cell(CellPropertySettings.flexcpChecked, r, c, r, c) = CellCheckedSettings.flexChecked Then
									DRAppCount = DRAppCount + 1
									Exit For
								End If
							Next
						Next
					Else
						For r = 1 To .Rows - 1
							If .RowData(r) <> 0 AndAlso .RowHidden(r) = False Then DRAppCount = DRAppCount + 1
						Next
					End If

			End Select

			If ActiveDesignReqObjType = constraintTypeEnum.constraintPipes Then DRCount = DRCount - 1 'pipe workspace

			If OPT_DisplayDRApplication_Selected.Checked Then
				LBL_ShownDRCount.Text = "Showing: " & ToSTR(DRAppCount) & " of " & ToSTR(DRCount) & " " & ObjName & " (With assigned Design Requirements only)"
			ElseIf DRAppCount = DRCount Then
				LBL_ShownDRCount.Text = "Showing: " & ToSTR(DRAppCount) & " of " & ToSTR(DRCount) & " " & ObjName & " (All)"
			Else
				LBL_ShownDRCount.Text = "Showing: " & ToSTR(DRAppCount) & " of " & ToSTR(DRCount) & " " & ObjName
			End If

		End With

		UpdateNumberShownLabel = True
		DefaultShowing = True

		UpdateNumberShownLabel = DefaultShowing

	End Function

	Private Sub GRD_DesignReqApplication_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles GRD_DesignReqApplication.LostFocus
		' Clearing the stored mouse cell stops a later click from using a stale column.
		DRA_MouseCol = 0
		DRA_MouseRow = 0
		TT_DisableInfo.Active = False
	End Sub

	Private Sub GRD_DesignReqApplication_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_DesignReqApplication.MouseClick

		Dim clrName As Object

		If (ActiveDesignReqObjType = constraintTypeEnum.constraintPipes) Then
			' The column number is used directly as the constraint set index, so this needs pipe
			' mode, row 0, a column above 0 and the right button.
			If DRA_MouseCol > 0 And DRA_MouseRow = 0 And e.Button = Windows.Forms.MouseButtons.Right Then
				clrName = PipeConstraints.ConstraintSet(DRA_MouseCol).SetName
				mColorPipes.Text = "Color Pipes with " & clrName & " Design Requirement"
				mColorPipes.Tag = clrName
				mColorDRPipes.Show(CType(sender, Control), e.X, e.Y)
			End If
		End If

	End Sub

	Private Sub SetPipeColorsOnWorkspaceByDR(ByVal name As String)
		' The first set whose name matches is used; if no name matches, nothing happens and the
		' workspace is not activated.
		For index As Integer = 1 To PipeConstraints.NumConstraintSets
			If PipeConstraints.ConstraintSet(index).SetName = name Then
				ShowPipeDesignReqsInColor(index, False, False)
				FORMMDI.SetActiveForm(FORMWorkspace)
				Exit For
			End If
		Next
	End Sub

End Class
