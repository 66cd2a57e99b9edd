' Part of the output form that holds print settings, alert state and read-only grid tag captions,
' resets the output panels, handles events on the junction output grids, and decides which
' context-menu items show for a clicked grid region. Every change to the warning level or
' design-alert flag goes through FORMMDI.DisplayAlerts so the alert display stays in step with
' these fields. Junction grid double-clicks route to a pump diagram, a whole-grid collapse toggle,
' the junction spec window or a unit-change dialog, depending on which header or cell was hit.
' CreateRightClickMenu stores the clicked grid in FORMOutput.QuickGrid before adjusting menu item
' visibility, so later menu actions work on that grid.
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid
Imports System.Diagnostics.Trace
Imports DevExpress.XtraCharts
Imports DevExpress.XtraSpreadsheet.Tables
Imports DevExpress.XtraNavBar
Imports DevExpress.XtraBars

Partial Friend Class OutputForm
	Inherits System.Windows.Forms.Form
#Region "Windows_Designer_added_variables_for_devexpress_forms"
#End Region

#Region "PrintFormat"
	Friend Property PrintFormat() As PrintFormatProps
		Get
			Return _PrintFormat
		End Get
		Set(ByVal value As PrintFormatProps)
			_PrintFormat = value
		End Set
	End Property
#End Region

	''' <summary>
	''' Resets both alert fields and refreshes the alert display; the WarningLevel setter never
	''' lowers the level, so this shown code offers no other way to bring it back to zero.
	''' </summary>
	Friend Sub ClearWarningLevel()
		mvarWarningLevel = 0
		mvarDesignAlertsExist = False
		FORMMDI.DisplayAlerts()
	End Sub

#Region "WarningLevel"
	Friend Property WarningLevel() As Integer
		Get
			Return mvarWarningLevel
		End Get
		Set(ByVal value As Integer)
			' The level only ratchets upward: setting 2 when it is already 3 leaves it at 3,
			' though the alert display is still refreshed.
			If value > mvarWarningLevel Then
				mvarWarningLevel = value
			End If
			FORMMDI.DisplayAlerts()
		End Set
	End Property
#End Region

#Region "DesignAlertsExist"
	Friend Property DesignAlertsExist() As Boolean
		Get
			Return mvarDesignAlertsExist
		End Get
		Set(ByVal value As Boolean)
			mvarDesignAlertsExist = value
			FORMMDI.DisplayAlerts()
		End Set
	End Property
#End Region

#Region "GridTagForceSummary"
	Friend ReadOnly Property GridTagForceSummary() As String
		Get
			Return mvarGridTagForceSummary
		End Get
	End Property
#End Region

#Region "GridTagPipeSlurry"
	Friend ReadOnly Property GridTagPipeSlurry() As String
		Get
			Return mvarGridTagPipeSlurry
		End Get
	End Property
#End Region

#Region "GridTagPipeSlurryTransient"
	Friend ReadOnly Property GridTagPipeSlurryTransient() As String
		Get
			Return mvarGridTagPipeSlurryTransient
		End Get
	End Property
#End Region

#Region "GridTagPipe"
	Friend ReadOnly Property GridTagPipe() As String
		Get
			Return mvarGridTagPipe
		End Get
	End Property
#End Region

#Region "GridTagPipeOptimization"
	Friend ReadOnly Property GridTagPipeOptimization() As String
		Get
			Return mvarGridTagPipeOptimization
		End Get
	End Property
#End Region

#Region "GridTagJctTransient"
	Friend ReadOnly Property GridTagJctTransient() As String
		Get
			Return mvarGridTagJctTransient
		End Get
	End Property
#End Region

#Region "GridTagJctOptimization"
	Friend ReadOnly Property GridTagJctOptimization() As String
		Get
			Return mvarGridTagJctOptimization
		End Get
	End Property
#End Region

#Region "GridTagJctDatabaseSource"
	Friend ReadOnly Property GridTagJctDatabaseSource() As String
		Get
			Return mvarGridTagJctDatabaseSource
		End Get
	End Property
#End Region

#Region "GridTagJctAll"
	Default Friend ReadOnly Property GridTagJctAll(ByVal Index As Integer) As String
		Get
			' Valid indexes are 1 through 29; index 0 or anything outside the range falls through
			' the Get and returns Nothing.
			If Index > 0 And Index <= 29 Then
				Return mvarGridTagJctAll(Index)
			End If
		End Get
	End Property
#End Region

#Region "GridTagJctMultiLoss"
	Friend ReadOnly Property GridTagJctMultiLoss() As String
		Get
			Return mvarGridTagJctMultiLoss
		End Get
	End Property
#End Region

#Region "GridTagSummary"
	Friend ReadOnly Property GridTagSummary(ByVal Index As Integer) As String
		Get
			' Valid indexes are 1 through 11; any other index falls through and returns Nothing.
			If Index >= 1 And Index <= 11 Then
				Return mvarGridTagSummary(Index)
			End If
		End Get
	End Property
#End Region

#Region "GridTagPipeDatabaseSource"
	Friend ReadOnly Property GridTagPipeDatabaseSource() As String
		Get
			Return mvarGridTagPipeDatabaseSource
		End Get
	End Property
#End Region

#Region "GridTagJct"
	Friend ReadOnly Property GridTagJct() As String
		Get
			Return mvarGridTagJct
		End Get
	End Property
#End Region

#Region "GridTagPipeTransient"
	Friend ReadOnly Property GridTagPipeTransient() As String
		Get
			Return mvarGridTagPipeTransient
		End Get
	End Property
#End Region

#Region "GridTagPipeMaxMinSummary"
	Friend ReadOnly Property GridTagPipeMaxMinSummary() As String
		Get
			Return mvarGridTagPipeMaxMinSummary
		End Get
	End Property
#End Region

#Region "GridTagPipeComposition"
	Friend ReadOnly Property GridTagPipeComposition() As String
		Get
			Return mvarGridTagPipeComposition
		End Get
	End Property
#End Region

#Region "GridTagJctComposition"
	Friend ReadOnly Property GridTagJctComposition() As String
		Get
			Return mvarGridTagJctComposition
		End Get
	End Property
#End Region

#Region "GridTagPipeHeatTransfer"
	Friend ReadOnly Property GridTagPipeHeatTransfer() As String
		Get
			Return mvarGridTagPipeHeatTransfer
		End Get
	End Property
#End Region

#Region "GridTagPipeInternal"
	Friend ReadOnly Property GridTagPipeInternal() As String
		Get
			Return mvarGridTagPipeInternal
		End Get
	End Property
#End Region

#Region "GridTagPipeConstraints"
	Friend ReadOnly Property GridTagPipeConstraints() As String
		Get
			Return mvarGridTagPipeConstraints
		End Get
	End Property
#End Region

#Region "GridTagJctConstraints"
	Friend ReadOnly Property GridTagJctConstraints(ByVal JunctionType As JunctionTypeEnum) As String
		Get
			' The dictionary is keyed by the integer value of the junction type; types with no
			' entry get this fixed caption instead of failing the lookup.
			If Not mvarGridTagJctConstraints.ContainsKey(CInt(JunctionType)) Then
				Return "Junction Design Requirements"
			End If
			Return mvarGridTagJctConstraints(CInt(JunctionType))
		End Get
	End Property
#End Region

	Friend Sub ClearAllOutputPrintOptions()
		PrintFormat.PrintReference = False
		PrintFormat.PrintSectionNewPage = False
		PrintFormat.PrintModelDataExtra = False
	End Sub

	''' <summary>
	''' AreaCode 0 clears every area, 1 the general output, 2 the pipe output and 3 the junction
	''' output; any other value skips all three blocks but still runs the common steps at the end.
	''' The tab panel is hidden first and shown again last, so the controls change while it is out
	''' of view.
	''' </summary>
	Friend Sub ClearFormOutputCtrls(Optional ByRef AreaCode As Integer = 0)
		Dim i As Integer
		pnlTabs.Visible = False

		If (AreaCode = 0) Or (AreaCode = 1) Then

			P1.Visible = False
			TAB_GeneralOutput.Visible = False
			LST_GeneralOutput.Items.Clear()
			LST_GeneralOutput.Visible = False
			LST_GeneralWarnings.Visible = False
			LST_GeneralWarnings.Items.Clear()
			LST_SonicChoking.Visible = False
			LST_EventMessagesByJct.Visible = False
			LST_EventMessagesByTime.Visible = False
			LST_EventMessagesByJct.Items.Clear()
			LST_EventMessagesByTime.Items.Clear()
			LST_PFA.Visible = False
			GRD_GSCVariables.Visible = False
			GRD_GSCGoals.Visible = False
			GRD_CostReport.Visible = False
			ShowLabelDirections(True)

		End If

		If (AreaCode = 0) Or (AreaCode = 2) Then

			P2.Visible = False
			TAB_PipeOutput.TabPages.Clear()
			TAB_PipeOutput.Visible = False
			GRD_PipeOutput.Visible = False
			' Cutting the grid to one row leaves only the header row, dropping all pipe data rows.
			GRD_PipeOutput.Rows = 1
			GRD_PipeInternal.Visible = False
			GRD_TransientPipeOutput.Visible = False
			GRD_PipeComposition.Visible = False
			GRD_PipeComposition.Rows = 1
			GRD_PipeHeatTransfer.Visible = False
			GRD_PipeConstraints.Visible = False
			GRD_PipeOptOutput.Visible = False
			GRD_PipeDBSource.Visible = False
			GRD_PipeSlurry.Visible = False
			GRD_PipeSlurryTransient.Visible = False
			GRD_TransientPipeMaxMin.Visible = False
			SLD_TransientGrid.Visible = False
			pnlPipeTimeSlider.Visible = False
			BTN_TransientGrid_BackOne.Visible = False
			BTN_TransientGrid_ForwardOne.Visible = False
			BTN_TransientGrid_ToBeginning.Visible = False
			BTN_TransientGrid_ToEnd.Visible = False

			GRD_ForceSummary.Visible = False
			' The optimization grid's rows are only reset when automated sizing is used anywhere
			' in the model.
			If IsAutomatedSizingUsedAny() Then
				GRD_PipeOptOutput.Rows = 1
			End If

		End If

		If (AreaCode = 0) Or (AreaCode = 3) Then

			P3.Visible = False
			TAB_JunctionOutput.TabPages.Clear()
			TAB_JunctionOutput.Visible = False

			' Index 0 is always handled; indexes 1 through 29 only when IsJctTypeValidForApp
			' accepts that junction type. The Count check skips the loop body when the grid list
			' has not been filled yet.
			For i = 0 To 29
				If (i = 0) Or IsJctTypeValidForApp(i) Then
					If (Me.GRDLST_JunctionOutput.Count > 0) Then
						Me.GRDLST_JunctionOutput.Item(i).Visible = False
						Me.GRDLST_JunctionOutput.Item(i).Rows = 1
					End If
				End If
			Next i

			GRD_JunctionTransient.Visible = False
			GRD_JunctionLoss.Visible = False
			GRD_JctComposition.Visible = False
			If IsAutomatedSizingUsedAny() Then
				' Only the constraint grids at list positions 0, 17 and 9 are hidden, and only
				' under automated sizing with a non-empty list.
				If (Me.GRDLST_JunctionConstraints.Count > 0) Then
					Me.GRDLST_JunctionConstraints.Item(0).Visible = False
					Me.GRDLST_JunctionConstraints.Item(17).Visible = False
					Me.GRDLST_JunctionConstraints.Item(9).Visible = False
				End If
			End If

			GRD_JunctionDBSource.Visible = False

		End If

		' These mirror the panel states, so when AreaCode is 3 they copy whatever P1 and P2
		' currently show rather than False.
		s1.Visible = P1.Visible
		s2.Visible = P2.Visible

		pnlTabs.Visible = True

		PIC_TimeStep.Visible = False
		pnlPipeTimeSlider.Visible = False

	End Sub

	Private Sub JunctionOutputGrid_BeforeCollapse(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs)

		' Resets the junction top-row marker and moves the grid's current column to 0 before
		' redrawing the form.
		FORMOutput.JctTopShow = 0
		Dim GTemp As JunctionOutputGrid = New JunctionOutputGrid()
		GTemp = CType(sender, JunctionOutputGrid)

		GTemp.Col = 0
		Refresh()

	End Sub

	Private Sub JunctionOutputGrid_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)

		Dim iReturn As Boolean
		Dim SNumber As Integer
		Dim ColInd As Integer
		Dim iLocalCol As Integer
		Dim gGrid As JunctionOutputGrid = New JunctionOutputGrid()

		gGrid = CType(sender, JunctionOutputGrid)

		' Which action runs depends on where the double-click landed: a data cell, the top-left
		' corner, a row header or a column header.
		With gGrid
			If (.MouseDownRow > 0) And (.MouseDownCol > 0) Then

				' iLocalCol holds the clicked row here. RowData is taken as an absolute value, so
				' a stored -12 and 12 both select junction 12.
				iLocalCol = .MouseDownRow
				SNumber = Math.Abs(.RowData(iLocalCol))
				Dim objType As JunctionTypeEnum = CType(JctObj(SNumber).JctType, JunctionTypeEnum)
				' Only pump junctions open the results diagram; double-clicking data cells of
				' other junction types does nothing.
				If objType = JunctionTypeEnum.jctTypePUMP Then
					Dim ResultsDiagram As ResultsDiagramForm = New ResultsDiagramForm
					ResultsDiagram.SetupPumpData(SNumber, iLocalCol)
					ResultsDiagram.ShowDialog(FORMOutput)
					ResultsDiagram.Dispose()
				End If

			ElseIf (.MouseDownRow = 0) And (.MouseDownCol = 0) Then
				' The top-left cell toggles the whole grid between fully collapsed and fully
				' expanded, tracked by GridCollapsed, and the selection is put back on that
				' corner.
				If .GridCollapsed Then
					CommonControls.ExpandEntireGrid(gGrid)
					.GridCollapsed = False
				Else
					CommonControls.CollapseEntireGrid(gGrid)
					.GridCollapsed = True
				End If
				.Select(0, 0)

			ElseIf (.MouseDownRow > 0) And (.MouseDownCol = 0) Then
				iLocalCol = .MouseDownRow
				ColInd = .MouseDownCol
				SNumber = Math.Abs(.RowData(iLocalCol))

				' A row whose data resolves to 0 has no junction behind it, so no spec window
				' opens. Otherwise the workspace is pointed at the junction, its pipe index is
				' cleared, and the spec form opens in data-review mode.
				If SNumber > 0 Then
					With FORMWorkspace
						.WorkspaceJctIndex = SNumber
						.WorkspacePipeIndex = 0
					End With
					iReturn = True
					SpecWinSwitchCode = specwinUsageEnum.specwinUsageDataReview
					ShowJctSpecForm(1, iReturn, specwinUsageEnum.specwinUsageDataReview, SNumber)
				End If

			ElseIf (.MouseDownRow = 0) And (.MouseDownCol > 0) Then
				iLocalCol = .MouseDownRow
				ColInd = .MouseDownCol
				Dim Index As Integer
				With FORMOutput
					' Maps the clicked column to an output parameter; -1 means the column has no
					' parameter, and then no unit dialog is shown.
					Index = .GetOutputParameterIndex(objtypesEnum.objtypeJct, ColInd)
				End With

				If Index <> -1 Then
					Dim UnitChangeForm As UnitChangeForm = New UnitChangeForm
					With UnitChangeForm
						.ObjType = VariableTypeEnum.VarTypeUnitsJunctionOutput
						.UsesUnits = JctOutputParams(Index).UsesUnits
						.OutputParameter = Index
						' The dialog is told the parameter, whether it has units, its position in
						' the junction display order, the current junction tab and the column, so
						' it can apply a unit change to that column.
						.DisplayOrderIndex = GetDisplayIndexFromColumn(OutputData.NumJctParamsUsed, OutputData.DisplayOrderJct, ColInd)
						.LocalTabIndex = FORMOutput.TAB_JunctionOutput.SelectedIndex
						.ChangeColumn = ColInd
					End With
					gGrid.Row = 0
					UnitChangeForm.ShowDialog(Me)
					UnitChangeForm.Dispose()
				End If
			End If
		End With

	End Sub

	Private Sub JunctionOutputGrid_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)

		Dim Gtemp As JunctionOutputGrid = New JunctionOutputGrid()
		Gtemp = CType(sender, JunctionOutputGrid)

		If e.KeyCode = Keys.Enter Then

			' Enter moves down one row and stays on the last row at the bottom: with Rows = 10 and
			' Row = 9 the row stays 9. Marking the key handled stops the grid's default Enter
			' behaviour; other keys pass through.
			If Gtemp.Row < Gtemp.Rows - 1 Then
				Gtemp.Row = Gtemp.Row + 1
			Else
				Gtemp.Row = Gtemp.Rows - 1
			End If
			e.Handled = True

		Else
			e.Handled = False
		End If

	End Sub

	Friend Sub JunctionConstraintsGrid_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)

		' Hands the mouse-down to the shared Global_MouseDown handler.
		Global_MouseDown(sender, e)

	End Sub

	''' <summary>
	''' Sets visibility and captions of the existing context-menu items for the clicked region:
	''' Copy, Row, Column, Table or Cell. Items a branch does not touch keep whatever visibility
	''' they already had. The grid is stored in FORMOutput.QuickGrid for the menu actions that
	''' follow.
	''' </summary>
	Private Sub CreateRightClickMenu(ByVal CellType As String, ByVal GridType As String, ByRef grd As RENVEVIAGrid, ByVal MouseLocation As System.Drawing.Point)

		Dim ObjParamIndex As Integer
		Dim ObjType As objtypesEnum
		Dim ObjNumber As Integer
		Dim UsesUnits As Boolean
		Dim Col As Integer
		Dim QuickGraphAllowed As Boolean
		Dim ExcelAllowed As Boolean
		Dim DesignAlertAllowed As Boolean

		' set the global quickgrid object for popping up the menu
		FORMOutput.QuickGrid = grd

		' do different things based on the cell type
		Select Case CellType

			Case "Copy"

				mCopy.Visible = True

			Case "Row"

				' select different ops based on the grid
				Select Case grd.Name

					' The transient pipe output and cost report grids offer no Excel export or
					' find options for a row.
					Case GRD_TransientPipeOutput.Name, GRD_CostReport.Name
						mExcelLinkAdd.Visible = False
						mExcelManage.Visible = False
						mSepFind.Visible = False

					Case Else

						Try
							' When no export wording can be built, the exception is caught and a
							' fixed caption is used, so the menu still opens.
							mExcelLinkAdd.Text = GetWordingForExcelExportMenu(CExcelExportManager.ExportTypeEnum.grdExportTypeRow)
						Catch ex As Exception
							mExcelLinkAdd.Text = "Export Row to Excel..."
						End Try
						mExcelSep.Visible = False
						mExcelLinkAdd.Visible = True
						mExcelManage.Visible = True
						mSepFind.Visible = True

				End Select

				mQuickGraph.Visible = False

				mExcelSep.Visible = False

				mFindOnWorkspace.Visible = True

				mCopySep.Visible = True
				mCopy.Visible = True
				mPropertiesSep.Visible = True
				mProperties.Visible = True

			Case "Column"

				' select different ops based on the grid
				Select Case grd.Name

					Case GRD_TransientPipeOutput.Name, GRD_CostReport.Name
						mExcelSep.Visible = False
						mExcelLinkAdd.Visible = False
						mExcelManage.Visible = False

					Case Else

						Try
							mExcelLinkAdd.Text = GetWordingForExcelExportMenu(CExcelExportManager.ExportTypeEnum.grdExportTypeColumn)
						Catch ex As Exception
							mExcelLinkAdd.Text = "Export Column to Excel..."
						End Try
						mExcelSep.Visible = True
						mExcelLinkAdd.Visible = True
						mExcelManage.Visible = True

				End Select

				mQuickGraph.Visible = False

				' In a transient max/min grid with MaxMinTransientType 1, columns fall into groups
				' of six, and the options depend on Col Mod 6. Col 7 gives 1, so unit change and
				' sort show; Col 8 gives 2, so only sort shows; Col 9 gives 3, which only hides
				' the Excel separator.
				If grd.Tag.ToString.Contains("Transient Max/Min") Then
					If OutputData.MaxMinTransientType = 1 Then
						Select Case grd.Col Mod 6
							Case 1, 4
								mChangeUnits.Visible = True
								MSortSep.Visible = True
								mSort.Visible = True
							Case 2, 5
								mSort.Visible = True
							Case 0, 3
								mExcelSep.Visible = False
						End Select
					Else
						mChangeUnits.Visible = True
					End If
				ElseIf (grd.Tag.ToString.Contains("Pipe Transient")) Then
					mChangeUnits.Visible = True
				Else
					mChangeUnits.Visible = True
					MSortSep.Visible = True
					mSort.Visible = True
				End If


				mCopySep.Visible = True
				mCopy.Visible = True


			Case "Table"

				' select different ops based on the grid
				Select Case grd.Name

					' Only the transient pipe output grid loses export for the whole table; the
					' cost report still offers it here.
					Case GRD_TransientPipeOutput.Name
						mExcelLinkAdd.Visible = False
						mExcelManage.Visible = False
						mCopySep.Visible = False

					Case Else
						Try
							mExcelLinkAdd.Text = GetWordingForExcelExportMenu(CExcelExportManager.ExportTypeEnum.grdExportTypeTable)
						Catch ex As Exception
							mExcelLinkAdd.Text = "Export Table to Excel..."
						End Try
						mExcelLinkAdd.Visible = True
						mExcelManage.Visible = True
						mCopySep.Visible = True

				End Select

				mQuickGraph.Visible = False

				mExcelSep.Visible = False

				mCopy.Visible = True


			Case "Cell"

				SetNoteMenu(grd, MouseLocation)

				' These three flags record which item groups were enabled, so the separators can
				' be set consistently at the end of this case.
				QuickGraphAllowed = False
				ExcelAllowed = False
				DesignAlertAllowed = False

				' A GridType other than these four codes leaves ObjType at its default value.
				Select Case GridType
					Case "P"
						ObjType = objtypesEnum.objtypePipe
					Case "J"
						ObjType = objtypesEnum.objtypeJct
					Case "TMM"
						ObjType = objtypesEnum.objtypePipeTransientMaxMin
					Case "TO"
						ObjType = objtypesEnum.objtypePipeTransient
				End Select

				' get the number of the column clicked
				ObjNumber = GridPipeNumber(grd, MouseLocation.Y)

				' if not on the column label, continue menu selection
				If ObjNumber <> 0 Then

					Col = grd.Col

					' UsesUnits is only read when the parameter index is valid; otherwise it keeps
					' its initial False.
					ObjParamIndex = FORMOutput.GetOutputParameterIndex(ObjType, Col)

					If ObjParamIndex <> -1 Then
						Select Case GridType
							Case "P"
								UsesUnits = PipeOutputParams(ObjParamIndex).UsesUnits
							Case "J"
								UsesUnits = JctOutputParams(ObjParamIndex).UsesUnits
							Case "TMM", "TO"
								UsesUnits = PipeTransOutputParams(ObjParamIndex).UsesUnits
						End Select
					End If

					' check if we can graph this cell
					If (ObjParamIndex <> -1) AndAlso UsesUnits AndAlso FORMOutput.SetupQuickGraph(grd, ObjType, ObjNumber) Then

						' if we turn to use the marked cells during transient, we need to check that it's not a special grid
						If grd.Name = GRD_TransientPipeOutput.Name Then
							mQuickGraph.Visible = True
							QuickGraphAllowed = True
						ElseIf grd.Name = GRD_TransientPipeMaxMin.Name Then
							mQuickGraph.Visible = False
							QuickGraphAllowed = False
						Else
							mQuickGraph.Visible = True
							QuickGraphAllowed = True
						End If
					Else
						mQuickGraph.Visible = False
						QuickGraphAllowed = False
					End If

					' if this is not a valid parameter , don't allow export of this single value
					If (ObjParamIndex <> -1) Then

						' For a valid parameter, single-value export is offered whether or not the
						' parameter uses units, except on the transient pipe output grid.
						If UsesUnits Then
							If grd.Name = GRD_TransientPipeOutput.Name Then
								mExcelLinkAdd.Visible = False
								mExcelManage.Visible = False
							Else
								Try
									mExcelLinkAdd.Text = GetWordingForExcelExportMenu(CExcelExportManager.ExportTypeEnum.grdExportTypeSingleValue)
								Catch ex As Exception
									mExcelLinkAdd.Text = "Export Cell to Excel..."
								End Try
								mExcelLinkAdd.Visible = True
								mExcelManage.Visible = True
								ExcelAllowed = True
							End If
						Else
							If grd.Name = GRD_TransientPipeOutput.Name Then
								mExcelLinkAdd.Visible = False
								mExcelManage.Visible = False
								ExcelAllowed = False
							Else
								Try
									mExcelLinkAdd.Text = GetWordingForExcelExportMenu(CExcelExportManager.ExportTypeEnum.grdExportTypeSingleValue)
								Catch ex As Exception
									mExcelLinkAdd.Text = "Export Cell to Excel..."
								End Try
								mExcelLinkAdd.Visible = True
								mExcelManage.Visible = True
								ExcelAllowed = True
							End If
						End If

						' A design alert can only be created for a parameter that uses units.
						If (ObjParamIndex <> -1) AndAlso UsesUnits Then
							mCreateDesignAlert.Visible = True
							DesignAlertAllowed = True
						Else
							mCreateDesignAlert.Visible = False
							DesignAlertAllowed = False
						End If


						mCopy.Visible = True

					Else
						' can't graph this cell
						If grd.Name = GRD_TransientPipeOutput.Name OrElse grd.Name = GRD_CostReport.Name Then
							mExcelLinkAdd.Visible = False
							mExcelManage.Visible = False
							ExcelAllowed = False
						Else
							mExcelLinkAdd.Visible = True
							mExcelManage.Visible = True
							ExcelAllowed = True
						End If
						mQuickGraph.Visible = False
						mCopy.Visible = True
					End If

				Else
					' ObjNumber 0 means the click was on the label row; only export and copy are
					' considered there, never graphing.
					If grd.Name = GRD_TransientPipeOutput.Name OrElse grd.Name = GRD_CostReport.Name Then
						mExcelSep.Visible = False
						mExcelLinkAdd.Visible = False
						mExcelManage.Visible = False
						ExcelAllowed = False
					Else
						If grd.Name = GRD_TransientPipeMaxMin.Name Then
							mExcelSep.Visible = False
						Else
							mExcelSep.Visible = True
						End If
						mExcelLinkAdd.Visible = True
						mExcelManage.Visible = True
						ExcelAllowed = True
					End If

					mQuickGraph.Visible = False
					mCopySep.Visible = True
					mCopy.Visible = True

				End If

				' These separators are recomputed from the flags and override earlier settings in
				' this case. For example, with a design alert and Excel export but no graph, the
				' Excel separator hides, the design-alert separator shows, and the copy separator
				' shows because at least one group is enabled.
				If QuickGraphAllowed And ExcelAllowed Then
					mExcelSep.Visible = True
				Else
					mExcelSep.Visible = False
				End If

				If DesignAlertAllowed And (QuickGraphAllowed Or ExcelAllowed) Then
					mSepDA.Visible = True
				Else
					mSepDA.Visible = False
				End If

				If Not QuickGraphAllowed AndAlso Not ExcelAllowed AndAlso Not DesignAlertAllowed Then
					mCopySep.Visible = False
				Else
					mCopySep.Visible = True
				End If

		End Select

	End Sub

End Class
