' Fills the modify grid with one row per sizable object of the chosen kind, taking each row's
' name, cost multipliers and service start and end years from the shared PipeObj and JctObj
' collections. Pipes are grouped under outline header rows per common-size group when optimization
' is not at system level, and listed flat otherwise. Pumps, control valves and other junctions are
' always listed flat, and each kind uses its own column layout. After the rows are added, the grid
' is sized and SetModifyGridDisableState is called, so it sees the finished row set.
Option Compare Text
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class SizingCostDatabaseUC
	Inherits System.Windows.Forms.UserControl
	
	''' <summary>
	''' Appends rows to GRD_DBModify through the pGrid reference and never clears it first, so it
	''' expects a grid already reset to its header rows. Column positions differ by object type:
	''' pipes put the service start and end years in columns 9 and 10, pumps in 8 and 9, and control
	''' valves and junctions in 7 and 8.
	''' </summary>
	Private Sub Setup_ModifyGrid_Objects(ByVal objectType As dbObjectTypeEnum)
		
		' Indexed by pipe index from 0 to MaxPipeIndex. It marks each pipe already placed under a
		' common-size group, so the "Not in Group" pass can skip it.
		Dim GroupArray() As Boolean
		Dim NotInGroupFlag As Boolean
        Dim iGrp As Integer
        Dim I As Integer
		Dim LVL As Integer
		Dim GroupFoundFlag As Boolean
		Dim PipeArray() As Integer
		Dim NumPipes As Integer
		Dim P As Integer
		' In the grouped pipe branch, counts the groups seen so far that are not common-size
		' groups. It is reused as a loop variable before that.
		Dim c As Integer
		Dim Jct As CJCtCommon
		Dim JctArray() As Integer
		Dim NumJcts As Integer
		Dim J2 As Integer
		Dim pGrid As RENVEVIAGrid
		
		pGrid = GRD_DBModify
		
		Select Case objectType
			
			Case dbObjectTypeEnum.dbPipes
				
				' ReDim already gives False elements, so the loop below only restates the start
				' state.
				ReDim GroupArray(MaxPipeIndex)
				
				For c = 0 To GroupArray.Length - 1
                    GroupArray(c) = False
				Next c
				
				
				
				pGrid.AllowDragging = AllowDraggingEnum.None
				
				' At system level, pipes get a flat list with no group headers. At any other
				' level, they are shown under common-size group headers.
				If OptimizationData.OptimizeLevel <> OptimizeLevelEnum.LevelSystem Then
					
					c = 0
					
					For iGrp = 1 To WkspGroups.NumGroups
						
						' Only common-size groups get a header. Any other group just adds 1 to c,
						' which keeps the header numbering contiguous.
						If WkspGroups.Item(iGrp).GroupType = CGroup.grouptypeEnum.grouptypeCommonSize Then
							
							
							pGrid.AddItem("")
							
							pGrid.InitCellDataStructForRow(pGrid.Rows - 1)
							' Header rows are subtotal rows, and their children sit at outline
							' level 1, so the outline bar can collapse each group.
							pGrid.IsSubtotal(pGrid.Rows - 1) = True
							pGrid.RowOutlineLevel(pGrid.Rows - 1) = -1
							pGrid.TextMatrix(pGrid.Rows - 1, 0) = "        " & WkspGroups.Item(iGrp).GroupName
							pGrid.RowData(pGrid.Rows - 1) = dbGRDModifyPipeRowTypeEnum.rowCostGroup
							
							' Stores the header's zero-based position among common-size groups.
							' For example, with groups 1 common, 2 other and 3 common, group 1
							' gets 1-1-0=0, and group 3 gets 3-1-1=1.
							SetGridCellDataInteger(GRD_DBModify, iGrp - 1 - c, pGrid.Rows - 1, 0)
							
							' Headers start with columns 1 and 6 checked and radio 7 selected over
							' 8. The collapse pass near the end of this branch reads columns 1 and
							' 6.
							pGrid.Cell(CellPropertySettings.flexcpChecked, pGrid.Rows - 1, 1) = CellCheckedSettings.flexChecked
							pGrid.Cell(CellPropertySettings.flexcpChecked, pGrid.Rows - 1, 6) = CellCheckedSettings.flexChecked
							SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexChecked, pGrid.Rows - 1, 7)
							SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexUnchecked, pGrid.Rows - 1, 8)
							
							' Remembers the header row so SetModifyGridGroupRowFields can be given
							' it after the child rows are added.
							LVL = pGrid.Rows - 1
							GroupFoundFlag = False
							
							For iPipe As Integer = 1 To WkspGroups.Item(iGrp).NumPipes
								
								' In this grouped view, only pipes with OptimizeFlag above 1 are
								' listed. The flat system-level list accepts anything above 0.
								If PipeObj(WkspGroups(iGrp).PipeIndex(iPipe)).OptimizeFlag > 1 Then
									
									
									' Marks the pipe as listed, so it will not appear again under
									' "Not in Group".
									GroupArray(WkspGroups(iGrp).PipeIndex(iPipe)) = True
									GroupFoundFlag = True
									
									pGrid.AddItem("")
									
									pGrid.InitCellDataStructForRow(pGrid.Rows - 1)
									pGrid.IsSubtotal(pGrid.Rows - 1) = False
									pGrid.RowOutlineLevel(pGrid.Rows - 1) = 1
									pGrid.TextMatrix(pGrid.Rows - 1, 0) = "        " & PipeObj(WkspGroups(iGrp).PipeIndex(iPipe)).NumberAndName(True, 1, True)
									pGrid.RowData(pGrid.Rows - 1) = WkspGroups(iGrp).PipeIndex(iPipe)
									pGrid.TextMatrix(pGrid.Rows - 1, 2) = PipeObj(WkspGroups(iGrp).PipeIndex(iPipe)).GetCostMult(optobjCostTypeEnum.optobjCostTypeMaterial).ToString
									pGrid.TextMatrix(pGrid.Rows - 1, 3) = PipeObj(WkspGroups(iGrp).PipeIndex(iPipe)).GetCostMult(optobjCostTypeEnum.optobjCostTypeInstallation).ToString
									pGrid.TextMatrix(pGrid.Rows - 1, 4) = PipeObj(WkspGroups(iGrp).PipeIndex(iPipe)).GetCostMult(optobjCostTypeEnum.optobjCostTypeMaintenance).ToString
									pGrid.TextMatrix(pGrid.Rows - 1, 5) = PipeObj(WkspGroups(iGrp).PipeIndex(iPipe)).GetCostMult().ToString
									SetGridCellColor(GRD_DBModify, System.Drawing.SystemColors.ControlLight, pGrid.Rows - 1, 7, pGrid.Rows - 1, 8)
									' A ServiceStart at or below -9999 is shown as 0, and a
									' ServiceEnd at or below -9999 falls back to
									' CostSettings.SystemLife.
									If PipeObj(WkspGroups(iGrp).PipeIndex(iPipe)).ServiceStart > -9999 Then
										pGrid.TextMatrix(pGrid.Rows - 1, 9) = PipeObj(WkspGroups(iGrp).PipeIndex(iPipe)).ServiceStart.ToString
									Else
										pGrid.TextMatrix(pGrid.Rows - 1, 9) = "0"
									End If
									If PipeObj(WkspGroups(iGrp).PipeIndex(iPipe)).ServiceEnd > -9999 Then
										pGrid.TextMatrix(pGrid.Rows - 1, 10) = PipeObj(WkspGroups(iGrp).PipeIndex(iPipe)).ServiceEnd.ToString
									Else
										pGrid.TextMatrix(pGrid.Rows - 1, 10) = CostSettings.SystemLife.ToString
									End If
								End If
							Next iPipe
							
							' A group with no qualifying pipes still gets one child row, so the
							' header has something beneath it. The child is greyed, hidden, and
							' tagged with RowData -2 so it cannot be mistaken for a pipe index.
							If Not GroupFoundFlag Then
								
								
								pGrid.AddItem("")
								
								pGrid.InitCellDataStructForRow(pGrid.Rows - 1)
								pGrid.IsSubtotal(pGrid.Rows - 1) = False
								pGrid.TextMatrix(pGrid.Rows - 1, 0) = "        No pipes in group"
								pGrid.RowData(pGrid.Rows - 1) = -2
								SetGridCellColor(GRD_DBModify, System.Drawing.SystemColors.ControlLight, pGrid.Rows - 1, 0, pGrid.Rows - 1, pGrid.Cols - 1)
								
								pGrid.RowHidden(pGrid.Rows - 1) = True
							End If
							
							' Called once per header, after all of that header's child rows exist.
							SetModifyGridGroupRowFields(LVL)
						Else
							c = c + 1
						End If
					Next iGrp
					
					' Scans for any qualifying pipe left unmarked by the group pass and stops at
					' the first one. The "Not in Group" header is added only if such a pipe
					' exists.
					NotInGroupFlag = False
					For iPipe As Integer = 1 To MaxPipeIndex
						If GroupArray(iPipe) = False Then
							If PipeObj(iPipe).OptimizeFlag > 1 Then
								NotInGroupFlag = True
								Exit For
							End If
						End If
					Next iPipe
					If NotInGroupFlag Then
						
						pGrid.AddItem("")
						
						pGrid.InitCellDataStructForRow(pGrid.Rows - 1)
						pGrid.IsSubtotal(pGrid.Rows - 1) = True
						pGrid.RowOutlineLevel(pGrid.Rows - 1) = -1
						pGrid.Cell(CellPropertySettings.flexcpText, pGrid.Rows - 1, 0) = "        Not in Group"
						pGrid.RowData(pGrid.Rows - 1) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup
						
						' NumGroups - c equals the number of common-size groups, so this header's
						' number follows the last group header's. For example, with two
						' common-size groups numbered 0 and 1, it gets 2.
						SetGridCellDataInteger(GRD_DBModify, WkspGroups.NumGroups - c, pGrid.Rows - 1, 0)
						
						pGrid.Cell(CellPropertySettings.flexcpChecked, pGrid.Rows - 1, 1) = CellCheckedSettings.flexChecked
						pGrid.Cell(CellPropertySettings.flexcpChecked, pGrid.Rows - 1, 6) = CellCheckedSettings.flexChecked
						SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexChecked, pGrid.Rows - 1, 7)
						SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexUnchecked, pGrid.Rows - 1, 8)
						
						LVL = pGrid.Rows - 1
						
						For pipeindex As Integer = 1 To MaxPipeIndex
							If GroupArray(pipeindex) = False Then
								If PipeObj(pipeindex).OptimizeFlag > 1 Then
									
									
									pGrid.AddItem("")
									
									pGrid.InitCellDataStructForRow(pGrid.Rows - 1)
									pGrid.IsSubtotal(pGrid.Rows - 1) = False
									pGrid.RowOutlineLevel(pGrid.Rows - 1) = 1
									pGrid.TextMatrix(pGrid.Rows - 1, 0) = "        " & PipeObj(pipeindex).NumberAndName(True, 1, True)
									pGrid.RowData(pGrid.Rows - 1) = pipeindex
									pGrid.TextMatrix(pGrid.Rows - 1, 2) = PipeObj(pipeindex).GetCostMult(optobjCostTypeEnum.optobjCostTypeMaterial).ToString
									pGrid.TextMatrix(pGrid.Rows - 1, 3) = PipeObj(pipeindex).GetCostMult(optobjCostTypeEnum.optobjCostTypeInstallation).ToString
									pGrid.TextMatrix(pGrid.Rows - 1, 4) = PipeObj(pipeindex).GetCostMult(optobjCostTypeEnum.optobjCostTypeMaintenance).ToString
									pGrid.TextMatrix(pGrid.Rows - 1, 5) = PipeObj(pipeindex).GetCostMult().ToString
									' Rows without a group also get italic text in radio columns 7
									' and 8, which sets them apart from grouped rows.
									SetGridCellItalic(GRD_DBModify, True, pGrid.Rows - 1, 7, pGrid.Rows - 1, 8)
									SetGridCellColor(GRD_DBModify, System.Drawing.SystemColors.ControlLight, pGrid.Rows - 1, 7, pGrid.Rows - 1, 8)
									If PipeObj(pipeindex).ServiceStart > -9999 Then
										pGrid.TextMatrix(pGrid.Rows - 1, 9) = PipeObj(pipeindex).ServiceStart.ToString
									Else
										pGrid.TextMatrix(pGrid.Rows - 1, 9) = "0"
									End If
									If PipeObj(pipeindex).ServiceEnd > -9999 Then
										pGrid.TextMatrix(pGrid.Rows - 1, 10) = PipeObj(pipeindex).ServiceEnd.ToString
									Else
										pGrid.TextMatrix(pGrid.Rows - 1, 10) = CostSettings.SystemLife.ToString
									End If
								End If
							End If
							
						Next pipeindex
						
						SetModifyGridGroupRowFields(LVL)
					End If
					
					' The outline tree is built on column 0, where the indented names were
					' written.
					pGrid.OutlineCol = 0
					
					pGrid.OutlineBar = OutlineBarSettings.flexOutlineBarSymbols
					' Rows before 3 are not examined. Only header rows with both columns 1 and 6
					' still checked start collapsed. Every header was created in that state, so
					' headers collapse unless something has since cleared one of those cells.
					For iRow As Integer = 3 To pGrid.Rows - 1
						If pGrid.RowData(iRow) = dbGRDModifyPipeRowTypeEnum.rowCostGroup Or pGrid.RowData(iRow) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup Then
							If pGrid.GetCellCheck(iRow, 1) = CheckEnum.Checked And pGrid.GetCellCheck(iRow, 6) = CheckEnum.Checked Then
								pGrid.IsCollapsed(iRow) = True
							End If
						End If
					Next iRow
				Else
					
					
					' The flat view has no group headers, so the group-level columns 1 and 6 and
					' the group button frame are hidden.
					pGrid.ColHidden(1) = True
					pGrid.ColHidden(6) = True
					FRM_DBModify_Buttons.Visible = False
					
					For I = 1 To MaxPipeIndex
						If PipeObj(I).OptimizeFlag > 0 Then
							
							
							pGrid.AddItem("")
							
							pGrid.InitCellDataStructForRow(pGrid.Rows - 1)
							pGrid.TextMatrix(pGrid.Rows - 1, 0) = PipeObj(I).NumberAndName(True, 1, True)
							pGrid.RowData(pGrid.Rows - 1) = I
							pGrid.TextMatrix(pGrid.Rows - 1, 2) = PipeObj(I).GetCostMult(optobjCostTypeEnum.optobjCostTypeMaterial).ToString
							pGrid.TextMatrix(pGrid.Rows - 1, 3) = PipeObj(I).GetCostMult(optobjCostTypeEnum.optobjCostTypeInstallation).ToString
							pGrid.TextMatrix(pGrid.Rows - 1, 4) = PipeObj(I).GetCostMult(optobjCostTypeEnum.optobjCostTypeMaintenance).ToString
							pGrid.TextMatrix(pGrid.Rows - 1, 5) = PipeObj(I).GetCostMult().ToString
							If PipeObj(I).ServiceStart > -9999 Then
								pGrid.TextMatrix(pGrid.Rows - 1, 9) = PipeObj(I).ServiceStart.ToString
								' Here each pipe gets its own radio pair. Column 8 is selected
								' when a service start year is set, and column 7 when it is not.
								SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexUnchecked, pGrid.Rows - 1, 7)
								SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexChecked, pGrid.Rows - 1, 8)
							Else
								pGrid.TextMatrix(pGrid.Rows - 1, 9) = "0"
								SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexChecked, pGrid.Rows - 1, 7)
								SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexUnchecked, pGrid.Rows - 1, 8)
							End If
							If PipeObj(I).ServiceEnd > -9999 Then
								pGrid.TextMatrix(pGrid.Rows - 1, 10) = PipeObj(I).ServiceEnd.ToString
							Else
								pGrid.TextMatrix(pGrid.Rows - 1, 10) = CostSettings.SystemLife.ToString
							End If
						End If
					Next I
				End If
				
			Case dbObjectTypeEnum.dbPumps
				
				
				' FillJctArray fills PipeArray from position 1 with the indices of pump-class
				' junctions and sets NumPipes to their count. The pipe-named variables are reused
				' to hold junction indices.
				ReDim PipeArray(MaxJctIndex)
				FillJctArray(ObjSelectEnum.ObjSelectAll, PipeArray, NumPipes, True, -1, eJctClass.PumpClass)
				
				For P = 1 To NumPipes
					
					Jct = JctObj(PipeArray(P))
					
					' Only junctions optimized beyond OptimizeNoSize get a row.
					If Jct.JctOptimizationLevel > eJctOptimizationLevel.OptimizeNoSize Then
						
						
						pGrid.AddItem("")
						
						pGrid.InitCellDataStructForRow(pGrid.Rows - 1)
						' Pump and control-valve rows set no RowData, unlike pipe and junction
						' rows.
						pGrid.TextMatrix(pGrid.Rows - 1, 0) = JctObj(PipeArray(P)).NumberAndName(True, 1, True)
						pGrid.TextMatrix(pGrid.Rows - 1, 2) = Jct.GetCostMult(optobjCostTypeEnum.optobjCostTypeMaterial).ToString
						pGrid.TextMatrix(pGrid.Rows - 1, 3) = Jct.GetCostMult(optobjCostTypeEnum.optobjCostTypeInstallation).ToString
						pGrid.TextMatrix(pGrid.Rows - 1, 4) = Jct.GetCostMult(optobjCostTypeEnum.optobjCostTypeMaintenance).ToString
						' Pumps alone have a fourth multiplier, for operation cost, in column 5.
						' This moves their radio pair to columns 6 and 7 and their years to
						' columns 8 and 9.
						pGrid.TextMatrix(pGrid.Rows - 1, 5) = Jct.GetCostMult(optobjCostTypeEnum.optobjCostTypeOperation).ToString
						If JctObj(PipeArray(P)).ServiceStart > -9999 Then
							pGrid.TextMatrix(pGrid.Rows - 1, 8) = JctObj(PipeArray(P)).ServiceStart.ToString
							SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexUnchecked, pGrid.Rows - 1, 6)
							SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexChecked, pGrid.Rows - 1, 7)
						Else
							pGrid.TextMatrix(pGrid.Rows - 1, 8) = "0"
							SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexChecked, pGrid.Rows - 1, 6)
							SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexUnchecked, pGrid.Rows - 1, 7)
						End If
						If JctObj(PipeArray(P)).ServiceEnd > -9999 Then
							pGrid.TextMatrix(pGrid.Rows - 1, 9) = JctObj(PipeArray(P)).ServiceEnd.ToString
						Else
							pGrid.TextMatrix(pGrid.Rows - 1, 9) = CostSettings.SystemLife.ToString
						End If
					End If
				Next P
				
			Case dbObjectTypeEnum.dbCVs
				
				
				ReDim PipeArray(MaxJctIndex)
				' Control valves have only three multipliers, so columns 5 and 6 hold the radio
				' pair and columns 7 and 8 hold the years.
				FillJctArray(ObjSelectEnum.ObjSelectAll, PipeArray, NumPipes, True, -1, eJctClass.CvClass)
				
				For P = 1 To NumPipes
					
					Jct = JctObj(PipeArray(P))
					
					If Jct.JctOptimizationLevel > eJctOptimizationLevel.OptimizeNoSize Then
						
						
						pGrid.AddItem("")
						
						pGrid.InitCellDataStructForRow(pGrid.Rows - 1)
						pGrid.TextMatrix(pGrid.Rows - 1, 0) = JctObj(PipeArray(P)).NumberAndName(True, 1, True)
						pGrid.TextMatrix(pGrid.Rows - 1, 2) = Jct.GetCostMult(optobjCostTypeEnum.optobjCostTypeMaterial).ToString
						pGrid.TextMatrix(pGrid.Rows - 1, 3) = Jct.GetCostMult(optobjCostTypeEnum.optobjCostTypeInstallation).ToString
						pGrid.TextMatrix(pGrid.Rows - 1, 4) = Jct.GetCostMult(optobjCostTypeEnum.optobjCostTypeMaintenance).ToString
						If JctObj(PipeArray(P)).ServiceStart > -9999 Then
							pGrid.TextMatrix(pGrid.Rows - 1, 7) = JctObj(PipeArray(P)).ServiceStart.ToString
							SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexUnchecked, pGrid.Rows - 1, 5)
							SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexChecked, pGrid.Rows - 1, 6)
						Else
							pGrid.TextMatrix(pGrid.Rows - 1, 7) = "0"
							SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexChecked, pGrid.Rows - 1, 5)
							SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexUnchecked, pGrid.Rows - 1, 6)
						End If
						If JctObj(PipeArray(P)).ServiceEnd > -9999 Then
							pGrid.TextMatrix(pGrid.Rows - 1, 8) = JctObj(PipeArray(P)).ServiceEnd.ToString
						Else
							pGrid.TextMatrix(pGrid.Rows - 1, 8) = CostSettings.SystemLife.ToString
						End If
					End If
				Next P
				
			Case dbObjectTypeEnum.dbJcts
				
				
				ReDim JctArray(MaxJctIndex)
				' Passing class 0 collects junctions of every class. The Select Case below then
				' drops the kinds that have their own lists.
				FillJctArray(ObjSelectEnum.ObjSelectAll, JctArray, NumJcts, True, -1, 0)
				
				For J2 = 1 To NumJcts
					
					Select Case JctObj(JctArray(J2)).JctType
						
						' An empty Case skips VFDs, control valves, flow control valves and pumps.
						Case GlobalMod.eJunctionType.VFD, eJunctionType.CV, eJunctionType.FCV, eJunctionType.Pump
					Case Else
						
						
						If JctObj(JctArray(J2)).JctOptimizationLevel > eJctOptimizationLevel.OptimizeNoSize Then
							
							
							pGrid.AddItem("")
							
							pGrid.InitCellDataStructForRow(pGrid.Rows - 1)
                            pGrid.TextMatrix(pGrid.Rows - 1, 0) = JctObj(JctArray(J2)).NumberAndName(True, 1, True)
							' Column 1 shows the junction type as text, since this list mixes
							' several junction types.
							pGrid.TextMatrix(pGrid.Rows - 1, 1) = JunctionTypeText(JctObj(JctArray(J2)).JctType)
							pGrid.TextMatrix(pGrid.Rows - 1, 2) = JctObj(JctArray(J2)).GetCostMult(optobjCostTypeEnum.optobjCostTypeMaterial).ToString
							pGrid.TextMatrix(pGrid.Rows - 1, 3) = JctObj(JctArray(J2)).GetCostMult(optobjCostTypeEnum.optobjCostTypeInstallation).ToString
							pGrid.TextMatrix(pGrid.Rows - 1, 4) = JctObj(JctArray(J2)).GetCostMult(optobjCostTypeEnum.optobjCostTypeMaintenance).ToString
							If JctObj(JctArray(J2)).ServiceStart > -9999 Then
								pGrid.TextMatrix(pGrid.Rows - 1, 7) = JctObj(JctArray(J2)).ServiceStart.ToString
								SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexUnchecked, pGrid.Rows - 1, 5)
								SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexChecked, pGrid.Rows - 1, 6)
							Else
								pGrid.TextMatrix(pGrid.Rows - 1, 7) = "0"
								SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexChecked, pGrid.Rows - 1, 5)
								SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexUnchecked, pGrid.Rows - 1, 6)
							End If
							If JctObj(JctArray(J2)).ServiceEnd > -9999 Then
								pGrid.TextMatrix(pGrid.Rows - 1, 8) = JctObj(JctArray(J2)).ServiceEnd.ToString
							Else
								pGrid.TextMatrix(pGrid.Rows - 1, 8) = CostSettings.SystemLife.ToString
							End If
							' RowData holds the position in JctArray, not the junction index
							' itself. Code reading it back must map it through JctArray.
							pGrid.RowData(pGrid.Rows - 1) = J2
						End If
				End Select
				Next J2
		End Select
		
		' Runs for every object type, after all rows are added, so sizing and the disable state
		' reflect the finished grid.
		pGrid.GridLines = GridStyleSettings.flexGridFlatHorz
		SizeGridGeneric(GRD_DBModify, 10, 0, False, False)
        SetModifyGridDisableState()
		
		' Pump and control-valve lists use nothing in column 1, so it is collapsed to zero width.
		If objectType = dbObjectTypeEnum.dbCVs Or objectType = dbObjectTypeEnum.dbPumps Then
			pGrid.ColWidth(1) = 0
		ElseIf objectType = dbObjectTypeEnum.dbPipes Then
			
			
		End If
		
		' Only drops the local reference. The grid keeps everything written to it through
		' GRD_DBModify.
		pGrid = Nothing
	End Sub
End Class
