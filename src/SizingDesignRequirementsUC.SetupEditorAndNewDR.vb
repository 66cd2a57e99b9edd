' Drives the design requirements grid and its application grid for whichever object type
' ActiveDesignReqObjType selects: pipes, pumps, control valves or junctions, each with its own
' constraint manager. When a grid cell's editor opens, the row is highlighted and the one shared
' combo editor is refilled with choices for that column. The new-requirement button asks for a
' unique name, creates a constraint set, adds a row to the requirements grid and appends a column
' at the far right of the application grid. Pipe set deletion strips the set from every pipe, from
' the manager and from the application grid, then restores each remaining column's data. Small
' converters map location and max/min enums to and from the text shown in the grid.
Option Strict Off
Option Explicit On

Imports System.Drawing.Drawing2D
Imports DevExpress.Utils
Imports System.Runtime.InteropServices
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports DevExpress.XtraEditors

Partial Friend Class SizingDesignRequirementsUC
	Inherits System.Windows.Forms.UserControl
	
	''' <summary>
	''' Runs before the grid opens an editor. It moves the selection highlight, records the cell in
	''' FilledRow/FilledCol, and when the column uses CMB_DesignReqEditor, rebuilds that combo's
	''' items, selects the current cell value and sizes the dropdown.
	''' </summary>
	Private Sub GRD_DesignRequirements_SetupEditor(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_DesignRequirements.SetupEditor
        Dim ConstraintTypeText As String
        Dim ValueUnitsType As String
		Dim MatchIndex As Integer
        Dim PreviousMousePointer As System.Windows.Forms.Cursor
        Dim TempGraphicsObject As System.Drawing.Graphics
        Dim LongestNameLength As Single
        Dim TempCurrentValue As String

		'--- if new screen is being filled, then do nothing here
		If LoadFlag Then
			Exit Sub
		End If
		
        ' When PanelLockStatus(3) is set, no highlight or editor setup happens; this check comes
        ' before the cursor change, so the cursor is left untouched.
        If OptimizationData.PanelLockStatus(3) Then Exit Sub

        ' The cursor in effect before this call is kept so it can be restored at the end of the
        ' method.
        PreviousMousePointer = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' The Select below switches on FilledCol, and the value-units, location and max/min list
        ' builders are passed FilledRow.
        FilledRow = e.Row
        FilledCol = e.Col

		With GRD_DesignRequirements
			' The old row is unselected and recolored first so only one row shows as selected; a
			' value of 0 or less means no row was selected before.
			If PreviouslySelectedRow > 0 Then
				.IsSelected(PreviouslySelectedRow) = False
                SetDRGridRowColors(PreviouslySelectedRow)
			End If
			.IsSelected(e.Row) = True
            SetDRGridRowColors(e.Row)
            PreviouslySelectedRow = e.Row
		End With
		
		
		'--- if editor is the combo box for constraint types
        If GRD_DesignRequirements.ColumnCollection(e.Col).Editor Is CMB_DesignReqEditor Then

            ' One combo serves several columns, so the items from the last column edited must be
            ' cleared before the new list is built.
            CMB_DesignReqEditor.Items.Clear()
 
            Select Case FilledCol

                Case 2  'constraint parameter
                    For Each ConstraintTypeText In ConstraintFamilyNameList.Keys
                        ' For junctions each family name gets the junction type of the first
                        ' constraint type whose family name matches. For example, a match at index
                        ' k gives "Name (type of k)"; with no match the plain name is added.
                        If ActiveDesignReqObjType = constraintTypeEnum.constraintJcts Then
                            'To select a particular junction constraint, one must choose a junction type and a family constraint type.
                            'Within the context of this routine, junctions are the only object who's constraint setup is not of the cparamLocstruct type.
                            ValueUnitsType = ConstraintTypeText '--- constraint type text
                            'Junctions have constraints that can be used with any one of many Junction Types.  Here we add the junction type to the constraint name.
                            For MatchIndex = 1 To JctConstraints.NumConstraintTypes
                                If ConstraintTypeText = JctConstraints.ConstraintTypeFamilyName(MatchIndex) Then
                                    ValueUnitsType = ConstraintTypeText & " (" & JctConstraints.ValidJunctionType(JctConstraints.ConstraintType(MatchIndex)) & ")"
                                    Exit For
                                End If
                            Next
                            CMB_DesignReqEditor.Items.Add(ValueUnitsType)
                        Else    'Pipes, pumps, cv's
                            CMB_DesignReqEditor.Items.Add(ConstraintTypeText)
                        End If
                    Next
                ' Columns 6, 3 and 4 fill the combo through their own list builders for the row
                ' being edited.
                Case 6  'Value units column
                    SetValueUnitList(FilledRow, False)
                Case 3  'Location column
                    SetLocationComboList(FilledRow, False)
                Case 4  'Max min column
                    SetMaxMinComboList(FilledRow, False)
                ' Any other column needs no list, so the method leaves here.
                Case Else
                    Exit Sub
            End Select
			
            '--- set current value in combo box
            TempCurrentValue = GRD_DesignRequirements(e.Row, e.Col).ToString()
            ' The cell's text is selected only if it appears exactly in the new list; otherwise
            ' the first item is selected.
            If CMB_DesignReqEditor.Items.Contains(TempCurrentValue) Then
                CMB_DesignReqEditor.SelectedItem = TempCurrentValue
            Else
                CMB_DesignReqEditor.SelectedIndex = 0
            End If

            '--- Set the combo dropdown width to the max of all the items in the list.
            If CMB_DesignReqEditor.Items.Count > 0 Then
                ' DropDownWidth is reset to 1 so it can shrink after a wider list. Each item is
                ' measured in the combo's font, with 10 pixels of padding, and the widest wins.
                ' For example, items measuring 80 and 120 pixels give a width of 130.
                TempGraphicsObject = CMB_DesignReqEditor.CreateGraphics()
                CMB_DesignReqEditor.DropDownWidth = 1
                For Each TempCurrentValue In CMB_DesignReqEditor.Items
                    LongestNameLength = TempGraphicsObject.MeasureString(TempCurrentValue, CMB_DesignReqEditor.Font).Width + 10
                    If CMB_DesignReqEditor.DropDownWidth < LongestNameLength Then CMB_DesignReqEditor.DropDownWidth = CInt(LongestNameLength)
                Next
                ' The Graphics object from CreateGraphics is released here, once the measuring is
                ' done.
                TempGraphicsObject.Dispose()
            End If

		End If

        System.Windows.Forms.Cursor.Current = PreviousMousePointer
		
	End Sub

    ''' <summary>
    ''' Inverse of GetConstraintMaxMinValueFromText. Any value other than max or min returns
    ''' Nothing, because no branch assigns the result.
    ''' </summary>
    Private Function GetMaxMinText(ByRef MaxMinFlag As ConstraintMinMaxEnum) As String
        Select Case MaxMinFlag
            Case Is = ConstraintMinMaxEnum.ConstraintMax : GetMaxMinText = "Maximum"
            Case Is = ConstraintMinMaxEnum.ConstraintMin : GetMaxMinText = "Minimum"
        End Select
    End Function

    ''' <summary>
    ''' Maps "Maximum" or "Minimum" back to the enum. Any other text gets no assignment and returns
    ''' the enum's zero value.
    ''' </summary>
    Private Function GetConstraintMaxMinValueFromText(ByRef ParamLocationText As String) As ConstraintMinMaxEnum
        Select Case ParamLocationText
            Case Is = "Maximum" : GetConstraintMaxMinValueFromText = ConstraintMinMaxEnum.ConstraintMax
            Case Is = "Minimum" : GetConstraintMaxMinValueFromText = ConstraintMinMaxEnum.ConstraintMin
        End Select

    End Function

    ''' <summary>
    ''' Inverse of GetConstraintLocationValueFromText, so grid text read back with that function
    ''' gives the same enum. An unmatched value returns Nothing.
    ''' </summary>
    Private Function GetParamLocationText(ByRef ParamLocation As ParamLocationEnum) As String
        Select Case ParamLocation
            Case Is = ParamLocationEnum.NA : GetParamLocationText = NAConstant
            Case Is = ParamLocationEnum.Inlet : GetParamLocationText = "Inlet"
            Case Is = ParamLocationEnum.Outlet : GetParamLocationText = "Outlet"
            Case Is = ParamLocationEnum.Overall : GetParamLocationText = "Overall"
        End Select

    End Function

    ''' <summary>
    ''' The text must match exactly, including NAConstant for NA; unmatched text returns the enum's
    ''' zero value.
    ''' </summary>
    Private Function GetConstraintLocationValueFromText(ByRef ParamLocationText As String) As ParamLocationEnum
        Select Case ParamLocationText
            Case Is = NAConstant : GetConstraintLocationValueFromText = ParamLocationEnum.NA
            Case Is = "Inlet" : GetConstraintLocationValueFromText = ParamLocationEnum.Inlet
            Case Is = "Outlet" : GetConstraintLocationValueFromText = ParamLocationEnum.Outlet
            Case Is = "Overall" : GetConstraintLocationValueFromText = ParamLocationEnum.Overall
        End Select

    End Function

	Private Sub CMB_DRValueUnitsEditor_DropDownClosed_DEAD(ByVal sender As Object, ByVal e As System.EventArgs) 
		
	End Sub
	
    Private Sub CMB_DRValueUnitsEditor_KeyPress_DEAD(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

    End Sub

	''' <summary>
	''' Creates a design requirement for the active object type. The name dialog repeats until the
	''' user cancels or enters a name that is not taken. The new set then gets a row in the
	''' requirements grid and a bold column at the right of the application grid, and focus moves to
	''' the new row's value cell.
	''' </summary>
	Private Sub BTN_NewDR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_NewDR.Click

		Dim ConstraintSetName As String
		Dim ConstraintSetIndex As Integer
        Dim NameForm As New NameForm
		Dim DialogResult As System.Windows.Forms.DialogResult
		Dim SetNameNum As Integer
		Dim GridRow As Integer
        Dim LocalConstraintObj As CConstraintManager
        Dim IsValid As Boolean
		
        Try

            IsValid = False

            ' Each pass proposes a fresh default name and reshows the dialog, so a duplicate name
            ' sends the user back with a new suggestion.
            Do

                With NameForm
                    .Text = "New Design Requirement Name"
                    .LBL_Header.Text = "Design Requirement Name:"

                    '--- get a supposedly new constraint set name
                    SetNameNum = 1
                    ' Picks the manager used only to build the default name; the duplicate check
                    ' below selects its manager again.
                    Select Case ActiveDesignReqObjType
                        Case Is = constraintTypeEnum.constraintPipes : LocalConstraintObj = PipeConstraints
                        Case Is = constraintTypeEnum.constraintPumps : LocalConstraintObj = PumpConstraints
                        Case Is = constraintTypeEnum.constraintCVs : LocalConstraintObj = CVConstraints
                        Case Is = constraintTypeEnum.constraintJcts : LocalConstraintObj = JctConstraints
                    End Select
                    ' Finds the smallest N of at least 1 whose "Design Requirement N" has no set
                    ' index of 1 or more. For example, if names 1 and 2 exist, the suggestion is
                    ' "Design Requirement 3".
                    While LocalConstraintObj.GetConstraintSetIndex("Design Requirement " & SetNameNum) >= 1
                        SetNameNum = SetNameNum + 1
                    End While
                    .TXT_Name.Text = "Design Requirement " & SetNameNum

                    '--- Display the form to user
                    DialogResult = .ShowDialog(Me)
                End With
                ' Cancel leaves before anything is created; the Finally block still disposes
                ' NameForm.
                If DialogResult = System.Windows.Forms.DialogResult.Cancel Then Exit Sub

                '--- create the constraint set name
                ConstraintSetName = NameForm.TXT_Name.Text.Trim()

                '--- check for an existing design requirement with the same name
                Select Case ActiveDesignReqObjType
                    ' The entered name is trimmed before the duplicate check. The index from
                    ' CreateConstraintSet is also used as the row number by AddDRItemToGrid, so
                    ' AddNewRow is True to append that row.
                    Case Is = constraintTypeEnum.constraintPipes
                        If PipeConstraints.CheckDupConstraintSetName(ConstraintSetName) Then
                            ShowMessage("Design Requirement name """ & ConstraintSetName & """ already exists. Please enter a new name.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                            IsValid = False
                        Else
                            IsValid = True
                            ConstraintSetIndex = PipeConstraints.CreateConstraintSet(ConstraintSetName)
                            AddDRItemToGrid(PipeConstraints, ConstraintSetIndex, True, False)
                        End If
                    Case Is = constraintTypeEnum.constraintPumps
                        If PumpConstraints.CheckDupConstraintSetName(ConstraintSetName) Then
                            ShowMessage("Design Requirement name """ & ConstraintSetName & """ already exists. Please enter a new name.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                            IsValid = False
                        Else
                            IsValid = True
                            ConstraintSetIndex = PumpConstraints.CreateConstraintSet(ConstraintSetName)
                            AddDRItemToGrid(PumpConstraints, ConstraintSetIndex, True, False)
                        End If
                    Case Is = constraintTypeEnum.constraintCVs
                        If CVConstraints.CheckDupConstraintSetName(ConstraintSetName) Then
                            ShowMessage("Design Requirement name """ & ConstraintSetName & """ already exists. Please enter a new name.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                            IsValid = False
                        Else
                            IsValid = True
                            ConstraintSetIndex = CVConstraints.CreateConstraintSet(ConstraintSetName)
                            AddDRItemToGrid(CVConstraints, ConstraintSetIndex, True, False)
                        End If
                    ' Only junctions pass ThisIsGenJctType as True, so their parameter cell also
                    ' shows the junction type.
                    Case Is = constraintTypeEnum.constraintJcts
                        If JctConstraints.CheckDupConstraintSetName(ConstraintSetName) Then
                            ShowMessage("Design Requirement name """ & ConstraintSetName & """ already exists. Please enter a new name.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                            IsValid = False
                        Else
                            IsValid = True
                            ConstraintSetIndex = JctConstraints.CreateConstraintSet(ConstraintSetName)
                            AddDRItemToGrid(JctConstraints, ConstraintSetIndex, True, True)
                        End If
                End Select
            Loop Until IsValid

            '------------------------------------------------------------------------------------------
            ' Add a new column to the application grid
            '       - always add to far right column
            '------------------------------------------------------------------------------------------

            '--- indicate model has been changed with flag
            FORMSizingPanel.SetModelSaveFlag()

            Call SetDRGridAlignment()

            ' The new column is always the last one (Cols - 1), which keeps application grid
            ' column numbers in step with the set indexes that DeletePipeConstraintSet removes by.
            With GRD_DesignReqApplication
                ' The grid is hidden while columns and formats change, and shown again after the
                ' refresh below.
                .Visible = False
                .Cols += 1
                .RowHeight(0) = 40
                ' The header text holds the set name, and the header cell data holds the column's
                ' own index.
                .Cell(CellPropertySettings.flexcpText, 0, .Cols - 1) = ConstraintSetName
                SetGridCellDataInteger(GRD_DesignReqApplication, (.Cols - 1), 0, (.Cols - 1))

                .FixedAlignment(.Cols - 1) = AlignmentSettings.flexAlignCenterCenter
                .ColAlignment(.Cols - 1) = AlignmentSettings.flexAlignLeftBottom
                .Cell(CellPropertySettings.flexcpFontBold, 0, .Cols - 1) = True
                ' Every data row of the new column is made bold, not just the header.
                For GridRow = 1 To .Rows - 1
                    .Cell(CellPropertySettings.flexcpFontBold, GridRow, .Cols - 1) = True
                Next
                '--- new column in design requirement object is added - need to set header text format since
                '--- AddDRItemToGrid routine sets the text to the value and units with no format
                UpdateDRApplicationGridHeaders()

                ' Rows whose RowData is 0 get header formatting for the new column; for pipes,
                ' SetDRApplicationGridColors treats these same rows as group rows.
                Call ShowHideCheckboxes(.Cols - 1, False)
                For GridRow = 1 To .Rows - 1
                    If .RowData(GridRow) = 0 Then Call SetHeaderRowByColumn(GRD_DesignReqApplication, GridRow, .Cols - 1)
                Next GridRow
                .AutoSizeCol(.Cols - 1)
                .Refresh()
                .Visible = True
            End With


            '--- return the focus
            GRD_DesignRequirements.Row = GRD_DesignRequirements.Rows - 1
            ' Column 5 holds the constraint value, so the user lands on the value cell of the last
            ' row.
            GRD_DesignRequirements.Col = 5
            GRD_DesignRequirements.Focus()
        Catch ex As Exception
            ' Any exception is shown to the user; whatever was created before it stays in place.
            ShowMessage(ex, Me, "")
        Finally
            ' Runs on every path, including cancel, so the dialog is always disposed.
            NameForm.Dispose()
        End Try
    End Sub

	''' <summary>
	''' Colors and bolds the application grid rows for the active object type. For pipes only
	''' RowData-0 rows are styled: "Not in Group" rows take the not-in-group color, and other rows
	''' take a lightened CSG color unless their column-0 data is "DDC". For other types, column 0 is
	''' bolded, and for junctions column 1 too.
	''' </summary>
	Private Sub SetDRApplicationGridColors()

		Dim Grid As RENVEVIAGrid
		Dim GridRow As Integer
		
		Grid = GRD_DesignReqApplication
		
		With Grid
			For GridRow = 1 To .Rows - 1
				If ActiveDesignReqObjType = constraintTypeEnum.constraintPipes Then 'pipes
					If .RowData(GridRow) = 0 Then
						' Matches only this exact text, including the eight leading spaces.
						If .TextMatrix(GridRow, 0) = "        Not in Group" Then
							.Cell(CellPropertySettings.flexcpBackColor, GridRow, 0, GridRow, .Cols - 1) = COMPDATA.SizingPrefs.SizingColors(sizingColorsEnum.sizingColorNotInGroup)
							.Cell(CellPropertySettings.flexcpFontBold, GridRow, 0, GridRow, .Cols - 1) = True
                            SetGridCellColor(GRD_DesignReqApplication, COMPDATA.SizingPrefs.SizingColors.Item(sizingColorsEnum.sizingColorNotInGroup), GridRow, 0, GridRow, .Cols - 1)
                        Else
                            ' Rows whose column-0 cell data is "DDC" keep their colors and weight.
                            If GetGridCellDataString(GRD_DesignReqApplication, GridRow, 0) <> "DDC" Then
                                .Cell(CellPropertySettings.flexcpBackColor, GridRow, 0, GridRow, .Cols - 1) = System.Windows.Forms.ControlPaint.Light(COMPDATA.SizingPrefs.SizingColors(sizingColorsEnum.sizingColorCSG))
                                .Cell(CellPropertySettings.flexcpFontBold, GridRow, 0, GridRow, .Cols - 1) = True
                                SetGridCellColor(GRD_DesignReqApplication, COMPDATA.SizingPrefs.SizingColors.Item(sizingColorsEnum.sizingColorCSG), GridRow, 0, GridRow, .Cols - 1)
                            End If
						End If
					End If
				Else 'pumps, cvs, junctions
					' For pumps, control valves and junctions, every row is bolded whatever its
					' RowData.
					.Cell(CellPropertySettings.flexcpFontBold, GridRow, 0) = True
					If ActiveDesignReqObjType = constraintTypeEnum.constraintJcts Then
						.Cell(CellPropertySettings.flexcpFontBold, GridRow, 1) = True
					End If
				End If
			Next GridRow
		End With
		
	End Sub

    ''' <summary>
    ''' Writes one constraint set into row DRIndex, so the set index and the grid row must match.
    ''' Columns: 0 index, 1 name, 2 parameter, 3 location, 4 max/min, 5 value, 6 units; only the
    ''' first constraint parameter is shown. A set with no parameters shows "&lt;select
    ''' parameter&gt;" and blank cells.
    ''' </summary>
    Private Sub AddDRItemToGrid(ByRef LocalConstraintObj As CConstraintManager, ByVal DRIndex As Integer, ByVal AddNewRow As Boolean, ByVal ThisIsGenJctType As Boolean)
        Dim JunctionTypeText As String
        Dim ParameterText As String

        With GRD_DesignRequirements
            If AddNewRow Then
                ' AddItem appends at the bottom, and the rest of the method writes to row DRIndex,
                ' so a new set's index must equal the appended row's number.
                .AddItem("")
                .InitCellDataStructForRow(DRIndex)
            End If
            .Cell(CellPropertySettings.flexcpText, DRIndex, 0) = DRIndex.ToString()
            .Cell(CellPropertySettings.flexcpText, DRIndex, 1) = LocalConstraintObj.ConstraintSet(DRIndex).SetName
            If LocalConstraintObj.ConstraintSet(DRIndex).NumConstraintParams > 0 Then
                If ThisIsGenJctType Then
                    '--- junctions show the junction type along with the constraint name
                    ParameterText = LocalConstraintObj.ConstraintTypeFamilyName(LocalConstraintObj.ConstraintSet(DRIndex)(1))
                    ' For junctions the parameter text becomes "family name (junction type)",
                    ' built the same way as the combo items in GRD_DesignRequirements_SetupEditor,
                    ' so the editor can find and select it.
                    JunctionTypeText = LocalConstraintObj.ValidJunctionType(LocalConstraintObj.ConstraintSet(DRIndex).ConstraintType(1))
                    ParameterText = ParameterText & " (" & JunctionTypeText & ")"
                    .Cell(CellPropertySettings.flexcpText, DRIndex, 2) = ParameterText
                Else
                    .Cell(CellPropertySettings.flexcpText, DRIndex, 2) = LocalConstraintObj.ConstraintTypeFamilyName(LocalConstraintObj.ConstraintSet(DRIndex)(1))
                End If
                ' Column 2's cell data keeps the first parameter's constraint type id next to its
                ' display text.
                SetGridCellDataInteger(GRD_DesignRequirements, LocalConstraintObj.ConstraintSet(DRIndex)(1), DRIndex, 2)
                .Cell(CellPropertySettings.flexcpText, DRIndex, 3) = GetParamLocationText(CType(LocalConstraintObj.ConstraintTypeLocation(LocalConstraintObj.ConstraintSet(DRIndex)(1)), ParamLocationEnum))
                .Cell(CellPropertySettings.flexcpText, DRIndex, 4) = GetConstraintMaxMinText(CType(LocalConstraintObj(LocalConstraintObj.ConstraintSet(DRIndex)(1)), ConstraintMinMaxEnum))
                ' Single.MinValue marks a value that has not been entered, and it shows as a blank
                ' cell instead of a number.
                If Single.MinValue <> LocalConstraintObj.ConstraintSet(DRIndex).ConstraintValue(1) Then
                    .Cell(CellPropertySettings.flexcpText, DRIndex, 5) = CStr(LocalConstraintObj.ConstraintSet(DRIndex).ConstraintValue(1))
                Else
                    .Cell(CellPropertySettings.flexcpText, DRIndex, 5) = ""
                End If
                ' When the units fail UnitsExist, NAConstant is shown in their place.
                If UnitsExist(LocalConstraintObj.ConstraintSet(DRIndex).ConstraintUnits(1)) Then
                    .Cell(CellPropertySettings.flexcpText, DRIndex, 6) = LocalConstraintObj.ConstraintSet(DRIndex).ConstraintUnits(1)
                Else
                    .Cell(CellPropertySettings.flexcpText, DRIndex, 6) = NAConstant
                End If
            Else
                .Cell(CellPropertySettings.flexcpText, DRIndex, 2) = "<select parameter>"
                .Cell(CellPropertySettings.flexcpText, DRIndex, 3) = ""
                .Cell(CellPropertySettings.flexcpText, DRIndex, 4) = ""
                .Cell(CellPropertySettings.flexcpText, DRIndex, 5) = ""
                .Cell(CellPropertySettings.flexcpText, DRIndex, 6) = ""
            End If
            ' Alignment and row colors are reapplied after each row is written, so both new rows
            ' and rewritten rows are styled.
            SetDRGridAlignment()
            SetDRGridRowColors(DRIndex)
        End With

    End Sub

    ''' <summary>
    ''' Deletes pipe design requirement DRIndex and returns True, or False if the user cancels the
    ''' confirmation. When ConfirmDeletion is set, the pipes that use it are listed first. The
    ''' constraint is then removed from each pipe, the set is deleted from PipeConstraints,
    ''' application column DRIndex is removed, and each remaining column's header data is reset.
    ''' </summary>
    Private Function DeletePipeConstraintSet(ByVal DRIndex As Integer, ByVal ConfirmDeletion As Boolean) As Boolean
        Dim PipeConstraintIndex As Integer
        Dim PipeIndex As Integer
        Dim ConstraintSetName As String
        Dim ColIndex As Integer
        Dim NewConstraintId As Integer
        Dim RetVal As Integer
        Dim Response As System.Windows.Forms.DialogResult
        Dim InfoExampleForm As InfoForm
        Dim ListOfPipesThatUseDR() As String
        Dim NumberOfPipes As Integer

        ' When EXE_Mode is set, runtime errors are skipped and execution goes on with the next
        ' statement.
        If EXE_Mode Then On Error Resume Next

        ConstraintSetName = PipeConstraints.ConstraintSet(DRIndex).SetName

        '------------------------------------------------------------------------------------------------------------------
        ' Find any pipes that use this constraint.
        '------------------------------------------------------------------------------------------------------------------
        If ConfirmDeletion Then
            ' PipeIndex counts the pipes found here. The list is filled from element 1, so three
            ' pipes give an array sized 0 to 3 with entries 1 to 3 used.
            PipeIndex = 0
            For PipeConstraintIndex = 1 To MaxPipeIndex
                If PipeObj(PipeConstraintIndex).GetConstraintIndexForPipe(ConstraintSetName) > 0 Then
                    PipeIndex = PipeIndex + 1
                    ReDim Preserve ListOfPipesThatUseDR(PipeIndex)
                    ListOfPipesThatUseDR(PipeIndex) = PipeObj(PipeConstraintIndex).NumberAndName(True, 1, False)
                End If
            Next PipeConstraintIndex

            InfoExampleForm = New InfoForm
            With InfoExampleForm
                ' A help topic is assigned only when the form has none yet.
                If .HelpTopic = 0 Then .HelpTopic = 2521
                .Text = "Delete Design Requirement"
                .LBL_Header.Text = "Design Requirement Info:"
                .LBL_Question.Text = "Are you sure you want to delete the design requirement: " & ConstraintSetName & "?"
                If PipeIndex > 0 Then
                    With .LST_Info
                        ' The count wording switches between singular and plural.
                        If PipeIndex = 1 Then
                            .AFTListAdd("This design requirement is being used by 1 pipe.")
                        Else
                            .AFTListAdd("This design requirement is being used by " & PipeIndex & " pipes.")
                        End If
                        .AFTListAdd("If you delete this design requirement, the pipes listed below will no longer have this design requirement.")
                        .AFTListAdd("")
                    End With
                    ' The array and the count of used entries go to the form together, since
                    ' element 0 of the list is empty.
                    .ShowOKCancelWithArray(ListOfPipesThatUseDR, PipeIndex, False, False)
                Else
                    .LST_Info.AFTListAdd("No pipes are using this design requirement.")
                    .ShowOKCancel()
                End If

                Response = .ShowDialog(Me)
            End With

            ' Cancel returns False before any pipe, set or column is changed.
            If Response = System.Windows.Forms.DialogResult.Cancel Then
                DeletePipeConstraintSet = False
                Exit Function
            End If
        End If

        '------------------------------------------------------------------------------------------------------------------
        ' Remove the pipes from all constraint sets first.
        '------------------------------------------------------------------------------------------------------------------
        For PipeIndex = 1 To MaxPipeIndex
            ' Runs whether or not the user was asked. Each pipe that holds the set by name has it
            ' removed, using the position returned for that pipe.
            PipeConstraintIndex = PipeObj(PipeIndex).GetConstraintIndexForPipe(ConstraintSetName)
            If PipeConstraintIndex > 0 Then
                Call PipeObj(PipeIndex).RemoveConstraint(ConstraintSetName, PipeConstraintIndex)
                RetVal = CInt(PipeObj(PipeIndex).IsPipeDefined(True))
            End If
        Next

        '------------------------------------------------------------------------------------------------------------------
        ' Delete the design requirement.
        '------------------------------------------------------------------------------------------------------------------

        PipeConstraints.DeleteConstraintSet(DRIndex)

        '------------------------------------------------------------------------------------------------------------------
        ' Since grids are sorted by index value, deleting out of order screws up the grid columns.
        ' So, just 'reset' all index values to their original values.
        '------------------------------------------------------------------------------------------------------------------
        With GRD_DesignReqApplication
            .Visible = False
            ' Removes application grid column DRIndex. This relies on column numbers matching set
            ' indexes, as kept by BTN_NewDR_Click appending each new column last.
            Call .ColumnCollection.RemoveRange(DRIndex, 1)

            '-------------------------------------------------------------------------------------------------------
            ' Reset any column values to their original value (The value BEFORE the one that was deleted).
            '-------------------------------------------------------------------------------------------------------
            For ColIndex = 1 To .Cols - 1

                '--- get the constraint object with the new correct constraint object index
                NewConstraintId = PipeConstraints.GetConstraintTypeFromText(.TextMatrix(0, ColIndex))
                ' Each header cell's data is replaced with the id that GetConstraintTypeFromText
                ' returns for the header text.
                SetGridCellDataInteger(GRD_DesignReqApplication, NewConstraintId, 0, ColIndex)
            Next ColIndex

            ' The grid is shown again only after all header data is rewritten.
            .Visible = True
        End With

        '------------------------------------------------------------------------------------------------------------------
        ' We did it! Return true
        '------------------------------------------------------------------------------------------------------------------
        DeletePipeConstraintSet = True
        Exit Function

    End Function


End Class
