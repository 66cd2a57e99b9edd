' Lets the user browse custom insulation records, view their temperature limits and property curve
' fits, and plot one property against temperature. The records can also be added, edited, renamed
' and deleted through buttons that start out hidden. The form-level CurrentInsulationObj is the
' shared working copy. LST_Insulation_SelectedIndexChanged rebuilds it from the database for
' whichever name is selected. Most button handlers call that handler first, so they act on the
' current selection. The add, edit, rename and delete paths write through CUSTOM and then reload
' or extend LST_Insulation, whose item values are indexes into CustomInsulationObj.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class InsulationEditListForm
	Inherits System.Windows.Forms.Form


	'DATABASE ADDITIONS
	Friend CurrentInsulationObj As CInsulation


	''' <summary>
	''' Creates a new insulation record. A blank CInsulation is filled by the curve-fit dialog and,
	''' only when OK is returned, stored and appended to the list.
	''' </summary>
	Private Sub BTN_AddInsulation_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_AddInsulation.Click

		' When EXE_Mode is set, run-time errors in this handler are skipped line by line rather
		' than raised.
		If EXE_Mode Then On Error Resume Next

		Dim RetVal As System.Windows.Forms.DialogResult
		Dim xferForm As CurveFitConfigurationForm

		'CREATE NEW STRUCTURE
		CurrentInsulationObj = Nothing
		' A fresh object is needed so that values from a previously viewed insulation do not leak
		' into the new one.
		CurrentInsulationObj = New CInsulation

		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

		'ENTER DATA ON INSULATION
		xferForm = New CurveFitConfigurationForm
		' False selects the dialog's new-entry mode; the edit handler passes True with a loaded
		' object.
		Call xferForm.ShowInsulationPropertyData(Me, CurrentInsulationObj, False)
		RetVal = xferForm.ShowDialog(Me)
		Me.BringToFront()

		' Any result other than OK, such as Cancel or closing the dialog, leaves the database and
		' list untouched; the dialog is still disposed.
		If RetVal <> System.Windows.Forms.DialogResult.OK Then
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			Call CommonControls.DisposeControls(xferForm)

			Exit Sub
		End If

		' The dialog's entries are copied back only after OK, so nothing from a cancelled dialog
		' is ever saved.
		Call xferForm.XferInsulationDataFromForm(Me)

		'Add new insulation to user database
		Call CUSTOM.AddCustomInsulation(CurrentInsulationObj)
		'Add insulation to list
		Call LST_Insulation.AFTListAdd(CurrentInsulationObj.Name, COMPDATA.NumCustomInsulations)
		' The item's value is NumCustomInsulations, which makes it the last index in
		' CustomInsulationObj, matching the 1-based Cnt values used by Load_User_Insulations. The
		' selection is then found by name so the new entry is highlighted.
		LST_Insulation.SelectedIndex = CommonControls.Find_ListBox_ListIndex(LST_Insulation, CurrentInsulationObj.Name, False, False)

		' Refreshes the program's insulation name list after the addition.
		CUSTOM.ReadInsulationNames()

		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

		Call CommonControls.DisposeControls(xferForm)

	End Sub

	''' <summary>
	''' Fills CMB_GraphPropertyTypes with the property slots that take a polynomial fit. A throwaway
	''' CInsulation is asked about slots 0 to 2. Each combo item's value is the slot number, which
	''' BTN_Graph_Click later reads back as PropertyIndex.
	''' </summary>
	Private Sub LoadPhysicalPropertyTypes()

		Dim PhysicalPropertyIndex As Integer
		Dim tmpIn As CInsulation
		Dim WithCombo As AFTComboBox


		tmpIn = New CInsulation

		WithCombo = CMB_GraphPropertyTypes

		' BindStart and BindEnd bracket the additions, the same pattern used for every list refill
		' in this form.
		WithCombo.BindStart()

		For PhysicalPropertyIndex = 0 To 2

			If tmpIn.PhysicalPropertyIsPolynomial(PhysicalPropertyIndex) Then
				WithCombo.AFTListAdd(PIPEMod.GetInsulationPropertyText(PhysicalPropertyIndex, False), PhysicalPropertyIndex)
			End If

		Next PhysicalPropertyIndex

		WithCombo.BindEnd()

		' If at least one slot qualified and nothing is selected, the first entry is chosen so the
		' graph button always has a property to use; with no qualifying slots the combo stays
		' empty.
		If WithCombo.AFTList.Count > 0 And WithCombo.SelectedIndex < 0 Then
			WithCombo.SelectedIndex = 0
		End If

		WithCombo = Nothing


		tmpIn = Nothing

	End Sub

	''' <summary>
	''' Edits the constants of the selected insulation through the same dialog used for adding, then
	''' writes the changes to its database source.
	''' </summary>
	Private Sub BTN_ChangeInsulationConstants_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ChangeInsulationConstants.Click

		Dim RetVal As System.Windows.Forms.DialogResult
		Dim OldName As String
		Dim InsulationNum As Integer
		Dim xferForm As CurveFitConfigurationForm

		If EXE_Mode Then On Error Resume Next

		' Rejects the click when nothing is selected. The read-only check below applies only in
		' EXE_Mode; outside it, a read-only record can still reach the dialog.
		If LST_Insulation.SelectedIndex < 0 Then
			Call COMMON.ShowMessage("No Insulation is currently selected.", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation, Me, -1, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
		ElseIf CustomInsulationObj(LST_Insulation.SelectedItem.Value).InsulationReadOnly And EXE_Mode Then
			Call COMMON.ShowMessage("Data for this Insulation cannot be changed because it is in a read-only file.", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation, Me, -1, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)

		Else
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ' Reloads CurrentInsulationObj from the database so the dialog starts from the stored
            ' values of the selected item.
            Call LST_Insulation_SelectedIndexChanged(LST_Insulation, New System.EventArgs())
            ' The name is captured before the dialog runs, because the dialog works on
            ' CurrentInsulationObj and its edits could change the name held there.
            OldName = LST_Insulation.Text 'Save old Insulation name

			'ENTER DATA ON INSULATION
			xferForm = New CurveFitConfigurationForm
			Call xferForm.ShowInsulationPropertyData(Me, CurrentInsulationObj, True)
			RetVal = xferForm.ShowDialog(Me)
			Me.BringToFront()

			If RetVal <> System.Windows.Forms.DialogResult.OK Then
				System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
				Call CommonControls.DisposeControls(xferForm)
				Exit Sub
			End If

			Call xferForm.XferInsulationDataFromForm(Me)

			' DBSourceNum identifies which database the record lives in; the list item's value
			' indexes CustomInsulationObj.
			InsulationNum = CustomInsulationObj(LST_Insulation.SelectedItem.Value).DBSourceNum

			Call CUSTOM.ChangeCustomInsulationData(InsulationNum, CurrentInsulationObj, OldName)

			' Running the selection handler again reloads the record as stored and redraws the
			' property list with the new values.
			Call LST_Insulation_SelectedIndexChanged(LST_Insulation, New System.EventArgs())
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			Call CommonControls.DisposeControls(xferForm)
		End If

		' Focus returns to Close only when that button can take it; calling Focus on a hidden or
		' disabled button would have no effect.
		If BTN_Close.Enabled And BTN_Close.Visible Then BTN_Close.Focus()

	End Sub

	''' <summary>
	''' Renames the selected insulation. The new name is cleaned and checked, and then the list is
	''' rebuilt and the renamed entry is reselected.
	''' </summary>
	Private Sub BTN_ChangeInsulationName_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ChangeInsulationName.Click

		Dim RetVal As System.Windows.Forms.DialogResult
		Dim Cnt As Integer
        Dim NewName As String
        Dim OldName As String
        Dim InsulationNum As Integer
		Dim WithForm As NameForm

		If EXE_Mode Then On Error Resume Next

		If LST_Insulation.SelectedIndex < 0 Then
			Call COMMON.ShowMessage("No Insulation is currently selected.", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation, Me, -1, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
		ElseIf CustomInsulationObj(LST_Insulation.SelectedItem.Value).InsulationReadOnly = True Then
			Call COMMON.ShowMessage("Data for this Insulation cannot be changed because it is in a read-only file.", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation, Me, -1, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)

		Else
			Call LST_Insulation_SelectedIndexChanged(LST_Insulation, New System.EventArgs())
			WithForm = New NameForm
			WithForm.Text = "Custom Insulation Name"
			WithForm.TXT_Name.Text = LST_Insulation.Text
			RetVal = WithForm.ShowDialog()

			If RetVal = System.Windows.Forms.DialogResult.OK Then
				System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
				' The typed name is trimmed and then passed through Clean_String before any
				' comparison, so the duplicate test below sees the stored form of the name.
				NewName = CommonStrings.Clean_String(WithForm.TXT_Name.Text.Trim)
                ' An unchanged name skips all database work and jumps straight to disposing the
                ' name dialog.
                If NewName = LST_Insulation.Text Then GoTo Exit_Button
                ' List values start at 1, so an index above 0 means another record already uses
                ' the name and the rename is refused. An empty name falls through both branches
                ' and does nothing.
                If GetCustomInsulationIndex(NewName) > 0 Then
					Call COMMON.ShowMessage("That name is already being used for a Insulation.", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation, Me, -1, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
					System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

				ElseIf NewName.Length > 0 Then
					OldName = CustomInsulationObj(LST_Insulation.SelectedItem.Value).Name
					InsulationNum = CustomInsulationObj(LST_Insulation.SelectedItem.Value).DBSourceNum
					' OldName and InsulationNum come from CustomInsulationObj, not the list text,
					' so the database lookup uses the stored name.
					Call ChngCstmInsulationName(InsulationNum, OldName, NewName, Cnt)
					' The list is rebuilt so the new name appears, and the working object's name
					' is updated to match before reselecting by name.
					Call Load_User_Insulations()
					CurrentInsulationObj.Name = NewName
					LST_Insulation.SelectedIndex = CommonControls.Find_ListBox_ListIndex(LST_Insulation, NewName, False, False)
					System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
				End If
			End If
' Target of the unchanged-name GoTo; the name dialog is disposed on every path that created it.
Exit_Button: 
			Call CommonControls.DisposeControls(WithForm)
		End If

		' Restores the cursor on every path, including the message-only branches that never set
		' the wait cursor.
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

	End Sub

	Private Sub BTN_Close_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Close.Click

	End Sub

	''' <summary>
	''' Deletes the selected insulation after a Yes/No confirmation that names it, then resets the
	''' working object and rebuilds the list.
	''' </summary>
	Private Sub BTN_DeleteInsulation_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DeleteInsulation.Click

		Dim InsulationNum As Integer
		Dim Ans As Integer
		Dim Msg As String
        Dim Tmp As System.Text.StringBuilder

		If EXE_Mode Then On Error Resume Next

		If LST_Insulation.SelectedIndex < 0 Then
			Call COMMON.ShowMessage("No Insulation is currently selected.", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation, Me, -1, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
		ElseIf CustomInsulationObj(LST_Insulation.SelectedItem.Value).InsulationReadOnly = True Then
			Call COMMON.ShowMessage("This Insulation cannot be deleted because it is in a read-only file.", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation, Me, -1, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
		Else

            'BUG 4183
            Tmp = New System.Text.StringBuilder
            ' The message embeds the current list text so the user sees exactly which record will
            ' be removed.
            Tmp.Append("Deleting Insulation '").Append(LST_Insulation.Text).Append("' will remove from the user data file all data on this Insulation. Are sure you want to delete this Insulation?")
			Msg = Tmp.ToString()
			Ans = COMMON.ShowMessage(Msg, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Exclamation, Me, -1, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
            Tmp = Nothing
            ' Answering No returns focus to Close and leaves everything as it was, including the
            ' property list.
            If Ans = MsgBoxResult.No Then
                If BTN_Close.Enabled And BTN_Close.Visible Then BTN_Close.Focus()
                Exit Sub
            End If
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

			' The record is located by its database source number and name, both taken before the
			' list is rebuilt and the selection is lost.
			InsulationNum = CustomInsulationObj(LST_Insulation.SelectedItem.Value).DBSourceNum
			Call CUSTOM.DelCstmInsulation(InsulationNum, LST_Insulation.Text)
			CurrentInsulationObj = Nothing
			' A blank object replaces the deleted record so that later handlers never work with
			' data that is no longer in the database.
			CurrentInsulationObj = New CInsulation
			Call Load_User_Insulations()
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		End If

		' An empty BindStart/BindEnd pair clears the property list. It runs after a deletion and
		' also after either refusal message, but not after a No answer, which has already exited.
		LST_Properties.BindStart()
		LST_Properties.BindEnd()

	End Sub


	''' <summary>
	''' Plots one property of the selected insulation against temperature in a QuickGraphForm.
	''' Polynomial constants are evaluated at evenly spaced temperatures, or the raw data set is
	''' interpolated, between MinTemp and MaxTemp.
	''' </summary>
	Private Sub BTN_Graph_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Graph.Click

        ' Holds polynomial constants a to e for GetCstmFluidProp; unused entries stay at zero.
        Dim PropertyArrayPrev(4) As Single
        Dim MaxT, MinT As Single
		Dim DataString As String
        Dim CurveFitType As Integer
        Dim i As Integer
        Dim PropertyIndex As Integer
		Dim WithForm As QuickGraphForm
		Dim tmpString As String
		Dim WithRawDataSet As CRawDataSet
        Dim PropertyValue As Single
		Dim Temperature As Single
        Dim TemperatureStep As Single
        Dim ClrIndex As Integer
        Dim WithSeries As DevExpress.XtraCharts.Series
        Dim WithPoint As DevExpress.XtraCharts.SeriesPoint
        If EXE_Mode Then On Error Resume Next

        If LST_Insulation.SelectedIndex < 0 Then
            Dim msg As String = "No Insulation is currently selected."
            Call COMMON.ShowMessage(msg, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation, Me, -1, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        ' The combo value is the property slot number stored by LoadPhysicalPropertyTypes.
        PropertyIndex = CMB_GraphPropertyTypes.AFTListSelectedValue()

		WithForm = New QuickGraphForm

		With WithForm
            ' The working object is reloaded for the current selection before any of its fields
            ' are read for the graph.
            Call LST_Insulation_SelectedIndexChanged(LST_Insulation, New System.EventArgs())
            .LBL_Text_0.Text = CurrentInsulationObj.Name
            .GRA_Curve.Series.Clear()
			' The fit type decides which branch fills the labels and which evaluator the sampling
			' loop below uses.
			CurveFitType = CurrentInsulationObj.CurveFitType(PropertyIndex)

			DataString = FluidIndVarText(0, True, 0) & " (" & CurrentInsulationObj.TemperatureUnits & ")"

			Select Case CurveFitType

				Case CurveFitTypes.fitPolynomial
					.LBL_Text_1.Text = "Polynomial, " & GetInsulationPropertyText(PropertyIndex, True) & " (" & CurrentInsulationObj.PropertyUnits(PropertyIndex) & ") vs. " & DataString
                    ' The formula label shows the general quartic; only the constants the record
                    ' actually has are filled in below.
                    .LBL_Text_2.Text = GetInsulationPropertyText(PropertyIndex, True) & "(T) = a + bT + cT^2 + dT^3 + eT^4"
                    For i = 0 To CurrentInsulationObj.NumCurveFitConsts(PropertyIndex) - 1

                        Select Case i + 3
                            Case 3
                                ' 97 is the character 'a', so i = 0 gives 'a'. Constants 0 to 4
                                ' fill labels 3 to 7.
                                .LBL_Text_3.Text = Convert.ToChar(97 + i) & ": " & CommonStrings.ToSTR(CurrentInsulationObj.CurveFitConstant(PropertyIndex, i))
                            Case 4
                                .LBL_Text_4.Text = Convert.ToChar(97 + i) & ": " & CommonStrings.ToSTR(CurrentInsulationObj.CurveFitConstant(PropertyIndex, i))
                            Case 5
                                .LBL_Text_5.Text = Convert.ToChar(97 + i) & ": " & CommonStrings.ToSTR(CurrentInsulationObj.CurveFitConstant(PropertyIndex, i))
                            Case 6
                                .LBL_Text_6.Text = Convert.ToChar(97 + i) & ": " & CommonStrings.ToSTR(CurrentInsulationObj.CurveFitConstant(PropertyIndex, i))
                            Case 7
                                .LBL_Text_7.Text = Convert.ToChar(97 + i) & ": " & CommonStrings.ToSTR(CurrentInsulationObj.CurveFitConstant(PropertyIndex, i))
                        End Select

                        ' The constants are also copied into PropertyArrayPrev so the sampling
                        ' loop can evaluate the polynomial.
                        PropertyArrayPrev(i) = CurrentInsulationObj.CurveFitConstant(PropertyIndex, i)
                    Next i

				Case CurveFitTypes.fitInterpData
					.LBL_Text_1.Text = "X-Y Interpolated Data, " & GetInsulationPropertyText(PropertyIndex, True) & " (" & CurrentInsulationObj.PropertyUnits(PropertyIndex) & ") vs. " & DataString
					' For interpolated data, the raw data set and the column holding this property
					' are kept for the sampling loop instead of constants.
					WithRawDataSet = CurrentInsulationObj.RawDataSet
					ClrIndex = CurrentInsulationObj.InterpolatedColumn(PropertyIndex)

			End Select

            MaxT = CurrentInsulationObj.MaxTemp
            MinT = CurrentInsulationObj.MinTemp
            ' The temperature range is divided into MaxDataPointsInTables steps, with the span
            ' shrunk slightly to absorb rounding. For example, MinT 0, MaxT 100 and 50 points give
            ' a step just under 2, so about 51 points run from 0 up to near 100.
            TemperatureStep = (MaxT - MinT - 0.000001) / GeneralPref.MaxDataPointsInTables

            .GRA_Curve.AxisX.WholeRange.SetMinMaxValues(MinT, MaxT)

            WithSeries = New DevExpress.XtraCharts.Series("Curve Fit", DevExpress.XtraCharts.ViewType.Line)
			' The loop variable is a Single, so each step adds to the previous temperature rather
			' than being recomputed from MinT.
			For Temperature = MinT To MaxT Step TemperatureStep


				If CurveFitType <> CurveFitTypes.fitInterpData Then
					PropertyValue = GetCstmFluidProp(CurveFitType, Temperature, PropertyArrayPrev, tmpString)
				Else
					PropertyValue = WithRawDataSet.GetInterpolatedValue(Temperature, ClrIndex, True, False, 0)
				End If

                ' A value below -9999 ends the sampling; the points collected up to then remain in
                ' the series.
                If PropertyValue < -9999 Then Exit For
                WithPoint = New DevExpress.XtraCharts.SeriesPoint(Temperature, New Double() {PropertyValue})
                WithSeries.Points.Add(WithPoint)
            Next Temperature


			' The graph is shown only if the last computed value is above -9999; otherwise the
			' form is closed without display. Because that value comes from the final sample, a
			' stop at -9999 exactly also prevents display.
			If PropertyValue > -9999 Then
				.GRA_Curve.Series.Add(WithSeries)

                'BUG 5473 - Apply Dark theme to the graph control rather than the form.
                .GRA_Curve.SetDefaultStyle(True, Nothing, Nothing)

                With WithForm
                    Call CommonControls.FormatGraphVisuals(.GRA_Curve, True, True)
                End With

                ' Series 0 is the curve just added, since the series collection was cleared
                ' earlier in this handler.
                .GRA_Curve(0).MarkerVisibility = DevExpress.Utils.DefaultBoolean.False
                .GRA_Curve(0).LineStyle.Thickness = 2
                .GRA_Curve(0).Color = Color.DarkBlue

                .GRA_Curve.AxisX.Title.Visibility = DevExpress.Utils.DefaultBoolean.True
                .GRA_Curve.AxisY.Title.Visibility = DevExpress.Utils.DefaultBoolean.True
                .GRA_Curve.AxisX.Title.Text = DataString
                .GRA_Curve.AxisY.Title.Text = GetInsulationPropertyText(PropertyIndex, True) & " (" & CurrentInsulationObj.PropertyUnits(PropertyIndex) & ")"

				' The graph is shown modally and its controls are disposed once it returns.
				.ShowDialog()
				Call CommonControls.DisposeControls(WithForm)
			Else
				.Close()
			End If

		End With

        'BUG 4796
        If Not WithRawDataSet Is Nothing Then
            ' Clears the local reference to the record's raw data set once plotting is finished.
            WithRawDataSet = Nothing
        End If

    End Sub

    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click

        ' Opens the help topic registered under this number.
        Call Get_Help(526)

	End Sub

	''' <summary>
	''' Keyboard shortcuts: Ctrl+K is swallowed, F10 toggles the constants-edit button when EXE_Mode
	''' is off, and F1 opens help.
	''' </summary>
	Private Sub InsulationEditListForm_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

		Dim KeyAscii As Integer = CInt(eventArgs.KeyCode)
		' Shift is taken from the high word of KeyData, where the modifier flags sit.
		Dim Shift As Integer = CInt(eventArgs.KeyData \ &H10000)
		If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then
			'do nothing
		ElseIf KeyAscii = 121 And EXE_Mode = False Then 'F10
			BTN_ChangeInsulationConstants.Enabled = Not BTN_ChangeInsulationConstants.Enabled
		ElseIf KeyAscii = 112 Then 'F1
			Call BTN_Help_Click(BTN_Help, New System.EventArgs())
			KeyAscii = 0
		End If

	End Sub

	''' <summary>
	''' Prepares the form. It creates a blank working object, fills the graph-property combo and the
	''' insulation list, and sets a tab stop for the list.
	''' </summary>
	Private Sub InsulationEditListForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Call CommonControls.SetFonts(Me)
		Me.ForeColor = System.Drawing.SystemColors.WindowText

		'CREATE NEW INSULATION STRUCTURE
		CurrentInsulationObj = Nothing
		CurrentInsulationObj = New CInsulation

		' The property combo is filled before the list, so a default property is already chosen
		' before any insulation is selected.
		Call LoadPhysicalPropertyTypes()
		Call Load_User_Insulations()

		Call CommonControls.SetTabStopsInAFTListBox(LST_Insulation, New Integer() {80})

		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

		' All four editing buttons start hidden, so the form opens for viewing and graphing only.
		BTN_AddInsulation.Visible = False
		BTN_ChangeInsulationConstants.Visible = False
		BTN_ChangeInsulationName.Visible = False
		BTN_DeleteInsulation.Visible = False

	End Sub

	''' <summary>
	''' Rebuilds LST_Insulation from CustomInsulationObj entries 1 to NumCustomInsulations, giving
	''' each item its array index as value. The other handlers depend on that value to reach the
	''' record.
	''' </summary>
	Private Sub Load_User_Insulations()

		If EXE_Mode Then On Error Resume Next

        ' With mask at -1 (True), the Or in the loop test is always true, so every custom
        ' insulation is listed whatever its database source type.
        Dim mask As Integer = -1

        Call LST_Insulation.BindStart()

		For Cnt As Integer = 1 To NumCustomInsulations
			If Not (DatabaseObj(CustomInsulationObj(Cnt).DBSourceNum).DBSourceType = DatabaseTypes.DBSourceBuiltIn) Or mask Then
				Call LST_Insulation.AFTListAdd(CustomInsulationObj(Cnt).Name, Cnt)
			End If
		Next Cnt

        Call LST_Insulation.BindEnd()

	End Sub

	Private Sub InsulationEditListForm_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
	End Sub

	''' <summary>
	''' Reloads CurrentInsulationObj for the selected name and redraws LST_Properties with the
	''' temperature limits and, for each of slots 0 to 2, either its curve fit or its single value.
	''' It also enables or disables the editing buttons according to whether the record is
	''' read-only.
	''' </summary>
	Private Sub LST_Insulation_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles LST_Insulation.SelectedIndexChanged

		Dim DataString As String
		Dim DataString2 As String
		Dim I, K, J As Integer
        Dim tmpStr As String
        Dim ErrorNumber As Integer

        '* The CurrentInsulationObj used here is the shared Form-level Object for this Form.......
        '*     *** And can be changed internally by the CUSTOM.SetUpCustomInsulationData(...) routine.
		CurrentInsulationObj = Nothing
		CurrentInsulationObj = New CInsulation
        ' SetUpCustomInsulationData fills the fresh object by name. A nonzero ErrorNumber means it
        ' was not found; the handler then warns and exits, leaving the object blank and the
        ' property list as it was.
        Call CUSTOM.SetUpCustomInsulationData(LST_Insulation.Text, CurrentInsulationObj, 0, ErrorNumber)

        If ErrorNumber <> 0 Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Dim msg As String = "Could not find Insulation in database."
            Call COMMON.ShowMessage(msg, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation, Me, -1, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        With CurrentInsulationObj
            Call LST_Properties.BindStart()
            ' Read-only records show the label and lock delete, edit and rename. Each later
            ' selection re-evaluates this, so the F10 toggle lasts only until the selection
            ' changes.
            If .InsulationReadOnly Then
                LBL_ReadOnly.Visible = True
                BTN_DeleteInsulation.Enabled = False
                BTN_ChangeInsulationConstants.Enabled = False
                BTN_ChangeInsulationName.Enabled = False
            Else
                LBL_ReadOnly.Visible = False
                BTN_DeleteInsulation.Enabled = True
                BTN_ChangeInsulationConstants.Enabled = True
                BTN_ChangeInsulationName.Enabled = True
            End If

            DataString = FluidIndVarText(0, True, 0) & " (" & .TemperatureUnits & ")"
            DataString2 = "T"

            Call LST_Properties.AFTListAdd("Max Temperature= " & CommonStrings.ToSTR(.MaxTemp) & " (" & .TemperatureUnits & ")")
            Call LST_Properties.AFTListAdd("Min Temperature= " & CommonStrings.ToSTR(.MinTemp) & " (" & .TemperatureUnits & ")")

            For J = 0 To 2

                ' Polynomial-capable slots list their fit. Other slots appear only if used, and
                ' only slot 0 prints a single constant value, taken from constant index 0.
                If .PhysicalPropertyIsPolynomial(J) Then
                    LST_Properties.AFTListAdd("================================")
                    LST_Properties.AFTListAdd(GetInsulationPropertyText(J, False) & ":")

                    Select Case .CurveFitType(J)
                        Case CurveFitTypes.fitPolynomial

                            ' A polynomial with zero constants is reported as not defined instead
                            ' of printing an empty formula.
                            If .NumCurveFitConsts(J) = 0 Then
                                Call LST_Properties.AFTListAdd("Not defined")
                            Else
                                Call LST_Properties.AFTListAdd("Polynomial")
                                Call LST_Properties.AFTListAdd(GetInsulationPropertyText(J, True) & " (" & .PropertyUnits(J) & ") vs. " & DataString)
                                Call LST_Properties.AFTListAdd(GetInsulationPropertyText(J, True) & "(" & DataString2 & ") = a + b" & DataString2 & " + c" & DataString2 & "^2 + d" & DataString2 & "^3 + e" & DataString2 & "^4")
                                For K = 0 To .NumCurveFitConsts(J) - 1
                                    ' 97 + K gives the letters a, b, c and so on, matching the
                                    ' formula line above.
                                    Call LST_Properties.AFTListAdd(Convert.ToChar(97 + K) & "= " & vbTab & CommonStrings.ToSTR(.CurveFitConstant(J, K)))
                                Next K
                            End If

                        Case CurveFitTypes.fitInterpData

                            ' The interpolated branch checks the shared raw data set's point
                            ' count, not the individual column, to decide whether the data is
                            ' defined.
                            If .RawDataSet.NumDataPoints = 0 Then
                                Call LST_Properties.AFTListAdd("Not defined")
                            Else
                                I = .InterpolatedColumn(J)
                                Call LST_Properties.AFTListAdd("X-Y Interpolated Data")
                                Call LST_Properties.AFTListAdd(GetInsulationPropertyText(J, True) & " (" & .PropertyUnits(J) & ") vs. " & DataString)

                                Call LST_Properties.AFTListAdd("Num" & vbTab & "X Data" & vbTab & "Y Data")
                                ' DataList returns the chosen column as tab-separated text, which
                                ' AddStringArrayToListBox splits into list rows under the Num/X/Y
                                ' header.
                                tmpStr = .RawDataSet.DataList(I, True, GlobalMod.sepTypeEnum.sepTypeTab, True, False, False)
                                Call AddStringArrayToListBox(LST_Properties, tmpStr, True)
							End If
					End Select

				ElseIf .PhysicalPropertyIsUsed(J) Then

                    LST_Properties.AFTListAdd("================================")
                    LST_Properties.AFTListAdd(GetInsulationPropertyText(J, False) & ":")

                    Select Case J
                        Case 0
                            LST_Properties.AFTListAdd(GetInsulationPropertyText(J, True) & " = " & CommonStrings.ToSTR(.CurveFitConstant(J, 0)) & " (" & .PropertyUnits(J) & ")")
                    End Select
                End If
            Next J
        End With

		Call LST_Properties.BindEnd()
	End Sub


End Class
