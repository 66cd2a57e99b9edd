' Keeps a valve form's transient grids, event controls and percent-open table in step with the
' valve object behind FormJctObj.JValve. LoadTransientGridHeaders builds the headers of the two
' transient grids for the selected loss type and value mode. TransferTransientData reads those
' grids and the event controls back into the valve, and UpdateTransGraph does the same for one
' grid before plotting it. TransferOpenPctData copies GRD_PctOpen into the valve's open-percent
' data, and TXT_PctOpen_Leave relies on that copy to interpolate a loss and xt. Because of Option
' Compare Text, string comparisons in this file ignore case.
Option Compare Text

#Region "Imports"

Imports System.Convert
Imports System.Math
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports DevExpress.Data.Filtering.Helpers
Imports DevExpress.XtraCharts
Imports DevExpress.XtraEditors
Imports DevExpress.XtraBars.Bar
Imports DevExpress.XtraEditors.Mask
Imports DevExpress.XtraEditors.Controls
Imports VB = Microsoft.VisualBasic
Imports DevExpress.XtraPrinting
Imports DevExpress.Utils
Imports CodeBase.CommonJunctionForm
Imports DevExpress.Office.CustomXmlSchemaCollection
Imports DevExpress.XtraTreeList.Columns
Imports System.Drawing.Drawing2D
#End Region


Partial Friend Class ValveForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iCommonJunctionTransientform
    Implements JUNCTION.iSpecWinOptimization

    ''' <summary>
    ''' Rebuilds the header row, the row numbers and the alignments of both transient grids. The
    ''' value column title depends on the constant loss option and on whether transients are
    ''' absolute or relative.
    ''' </summary>
    Private Sub LoadTransientGridHeaders()

        Dim Index As Integer
        Dim i As Integer

        ' The three constant loss options enable all three transient frames, while the resistance
        ' curve option disables them. If no loss option is checked, neither branch runs and the
        ' headers are still rebuilt, with the value column title left as it was.
        If OPT_Loss_CvConstant.Checked Or OPT_Loss_KvConstant.Checked Or OPT_Loss_KConstant.Checked Then
            CommonControls.EnableControlsInContainer(Me, FRM_ApplyTransient, True, True, True)
            CommonControls.EnableControlsInContainer(Me, FRM_Event, True, True, False)
            CommonControls.EnableControlsInContainer(Me, FRM_TransientData, True, True, True)
        ElseIf OPT_Loss_ResistanceCurve.Checked = True Then
            ' With a resistance curve there is no constant coefficient to vary, so the frames are
            ' disabled and the headers are not touched.
            CommonControls.EnableControlsInContainer(Me, FRM_ApplyTransient, False, True, True)
            CommonControls.EnableControlsInContainer(Me, FRM_Event, False, False, True)
            CommonControls.EnableControlsInContainer(Me, FRM_TransientData, False, True, True)
            Exit Sub
        End If

        ' Both passes do the same work, one on each grid, so any header change has to be made in
        ' both cases.
        For Index = 0 To 1

            Select Case Index

                Case 0
                    CommonControls.SetGridMaxRows(GRD_TransientData_FirstTransient, 1)
                    With GRD_TransientData_FirstTransient
                        .Cols = 3

                        .set_TextMatrix(0, 0, "Data" & vbCrLf & "Point")
                        ' The time column title comes from the preferred unit in
                        ' PreferredUnits(24). UpdateTransGraph later copies this header text as
                        ' the X units.
                        .set_TextMatrix(0, 1, "Time" & vbCrLf & "(" & COMPDATA.ParameterData.PreferredUnits(24) & ")")

                        ' For example, Cv constant with relative transients gives the title "% Cv
                        ' of" over "Steady State", and the same choice with absolute transients
                        ' gives "Cv".
                        If OPT_AbsoluteTransient_Absolute.Checked Then
                            If OPT_Loss_CvConstant.Checked Then
                                .set_TextMatrix(0, 2, "Cv")
                            ElseIf OPT_Loss_KvConstant.Checked Then
                                .set_TextMatrix(0, 2, "Kv")
                            ElseIf OPT_Loss_KConstant.Checked Then
                                .set_TextMatrix(0, 2, "K")
                            End If
                        Else
                            If OPT_Loss_CvConstant.Checked Then
                                .set_TextMatrix(0, 2, "% Cv of" & vbCrLf & "Steady State")
                            ElseIf OPT_Loss_KvConstant.Checked Then
                                .set_TextMatrix(0, 2, "% Kv of" & vbCrLf & "Steady State")
                            ElseIf OPT_Loss_KConstant.Checked Then
                                .set_TextMatrix(0, 2, "% K of " & vbCrLf & "Steady State")
                            End If
                        End If

                        ' Row 0 is the header, so data rows are numbered from 1 in the fixed first
                        ' column.
                        For i = 1 To .Rows - 1
                            .set_TextMatrix(i, 0, ToSTR(i))
                        Next i

                        ' Header cells are centred, the row number column is centred, and the time
                        ' and value columns are right-aligned.
                        .set_FixedAlignment(0, AlignmentSettings.flexAlignCenterCenter)
                        .set_FixedAlignment(1, AlignmentSettings.flexAlignCenterCenter)
                        .set_FixedAlignment(2, AlignmentSettings.flexAlignCenterCenter)
                        .set_ColAlignment(0, AlignmentSettings.flexAlignCenterCenter)
                        .set_ColAlignment(1, AlignmentSettings.flexAlignRightCenter)
                        .set_ColAlignment(2, AlignmentSettings.flexAlignRightCenter)
                    End With

                Case 1
                    CommonControls.SetGridMaxRows(GRD_TransientData_SecondTransient, 1)
                    With GRD_TransientData_SecondTransient
                        .Cols = 3

                        .set_TextMatrix(0, 0, "Data" & vbCrLf & "Point")
                        .set_TextMatrix(0, 1, "Time" & vbCrLf & "(" & COMPDATA.ParameterData.PreferredUnits(24) & ")")

                        If OPT_AbsoluteTransient_Absolute.Checked Then
                            If OPT_Loss_CvConstant.Checked Then
                                .set_TextMatrix(0, 2, "Cv")
                            ElseIf OPT_Loss_KvConstant.Checked Then
                                .set_TextMatrix(0, 2, "Kv")
                            ElseIf OPT_Loss_KConstant.Checked Then
                                .set_TextMatrix(0, 2, "K")
                            End If
                        Else
                            If OPT_Loss_CvConstant.Checked Then
                                .set_TextMatrix(0, 2, "% Cv of" & vbCrLf & "Steady State")
                            ElseIf OPT_Loss_KvConstant.Checked Then
                                .set_TextMatrix(0, 2, "% Kv of" & vbCrLf & "Steady State")
                            ElseIf OPT_Loss_KConstant.Checked Then
                                .set_TextMatrix(0, 2, "% K of " & vbCrLf & "Steady State")
                            End If
                        End If

                        For i = 1 To .Rows - 1
                            .set_TextMatrix(i, 0, ToSTR(i))
                        Next i

                        .set_FixedAlignment(0, AlignmentSettings.flexAlignCenterCenter)
                        .set_FixedAlignment(1, AlignmentSettings.flexAlignCenterCenter)
                        .set_FixedAlignment(2, AlignmentSettings.flexAlignCenterCenter)
                        .set_ColAlignment(0, AlignmentSettings.flexAlignCenterCenter)
                        .set_ColAlignment(1, AlignmentSettings.flexAlignRightCenter)
                        .set_ColAlignment(2, AlignmentSettings.flexAlignRightCenter)
                    End With

            End Select
        Next Index

        ' Sizing runs once, after both grids have their final headers.
        CommonControls.SizeGridGenericTopBottomRowsOnly(GRD_TransientData_FirstTransient, 10, 0)
        CommonControls.SizeGridGenericTopBottomRowsOnly(GRD_TransientData_SecondTransient, 10, 0)

    End Sub

    ''' <summary>
    ''' Shows an icon on the Design Alerts tab when at least one alert in LST_DesignAlerts is
    ''' checked, and clears the icon otherwise.
    ''' </summary>
    Private Sub CheckDesignAlertsOnTab()
        With TAB_DesignAlerts

            ' A null or empty tab text becomes an empty string, and any other text is trimmed.
            .Text = If(String.IsNullOrEmpty(TAB_DesignAlerts.Text), "", TAB_DesignAlerts.Text.Trim)

            ' Does it have any of the required item checked
            If LST_DesignAlerts.CheckedItems.Count > 0 Then
                ' Image index 3 is the marker icon, and -1 removes the image.
                .ImageIndex = 3
            Else
                .ImageIndex = -1
            End If
        End With
    End Sub

    ''' <summary>
    ''' Lets the user pick a new icon for the junction. Both the image control and the junction
    ''' object are passed to the shared helper.
    ''' </summary>
    Private Sub BTN_ChangeIcon_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles BTN_ChangeIcon.Click
        ChangeJctIcon(IMG_Icon, FormJctObj)
    End Sub

    ''' <summary>
    ''' Runs on every page change. The status list is rebuilt only when the status page is the one
    ''' now shown, and then the icons of the transient, optional and design alert tabs are
    ''' refreshed.
    ''' </summary>
    Private Sub TAB_Specs_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles TAB_Specs.SelectedPageChanged
        If TAB_Status.IsSelected Then
            UpdateStatusList()
        End If
        ' Check Transient Tab
        CheckTransientOnTab()
        ' Check Optional Tab
        CheckOptionalDataOnTab()
        ' Check DisgnAlertsTab
        CheckDesignAlertsOnTab()
    End Sub

    Private Sub LST_Undefined_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles LST_Undefined.SelectedIndexChanged
        With LST_Undefined
            ' Any selection is cleared as soon as it is made, so the list only displays its
            ' entries. With an empty list the selection is left alone.
            If .AFTList.Count > 0 Then .SelectedIndex = -1
        End With
    End Sub

    ''' <summary>
    ''' Blocks typed characters in the loss box unless the chosen data source allows editing.
    ''' Handbook never allows it and User Specified always does. Darby 3-K allows it only when
    ''' CMB_AltLoss holds value 11, and Equivalent Length only when it holds 3. If no source option
    ''' is checked, keys pass through.
    ''' </summary>
    Private Sub TXT_Loss_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TXT_Loss.KeyPress
        Dim KeyAscii As Integer = System.Convert.ToInt32(eventArgs.KeyChar)
        If OPT_ValveSource_Handbook.Checked Then
            ' do not allow for editing when valve type is Handbook
            ShowMessage("Handbook losses cannot be modified. To enter a custom loss coefficient select the User Specified option in Valve Data Source.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            KeyAscii = 0
        ElseIf OPT_ValveSource_User.Checked Then
            ' Leave it alone.

        ElseIf OPT_ValveSource_Darby3K.Checked Then
            ' For Darby 3-K make sure that the UserDefined Type is selected
            ' Otherwise, do not allow editing of parameters
            If CMB_AltLoss.AFTListSelectedValue <> 11 Then
                ' The warning is shown each time a key is pressed while editing is blocked.
                ShowMessage("3-K valve losses cannot be modified. To enter custom loss coefficients select the User Defined 3-K type.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                KeyAscii = 0
            End If

        ElseIf OPT_ValveSource_EquivLength.Checked Then
            ' For equivalent length make sure that the UserDefined type is selected.
            ' otherwise, do not allow editing of parameters.
            If CMB_AltLoss.AFTListSelectedValue <> 3 Then
                ShowMessage("Equivalent Length valve losses cannot be modified. To enter custom equivalent length value select the User Defined Equivalent Loss type.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                KeyAscii = 0
            End If
        End If

        ' A blocked key becomes character zero and is marked handled, so the text box inserts
        ' nothing. An allowed key is written back unchanged.
        eventArgs.KeyChar = System.Convert.ToChar(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub



    ''' <summary>
    ''' Delete (46) and Insert (45) do not raise KeyPress, so the same source rules are applied here
    ''' for those two keys. Other keys, including the arrow keys, pass with no message.
    ''' </summary>
    Private Sub TXT_Loss_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles TXT_Loss.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        If OPT_ValveSource_Handbook.Checked Then
            ' Unlike the other sources, Handbook blocks Delete and Insert whatever the CMB_AltLoss
            ' selection is.
            If KeyCode = 46 Or KeyCode = 45 Then 'Delete key was pressed
                ' do not allow for editing when valve type is Handbook
                ShowMessage("Handbook losses cannot be modified. To enter a custom loss coefficient " & _
                    "select the User Specified option in Valve Data Source.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                KeyCode = 0
            End If
        ElseIf OPT_ValveSource_User.Checked Then

        ElseIf OPT_ValveSource_Darby3K.Checked Then
            'if there is an attempt just to call up/down arrow no message is issued
            If (KeyCode = 46 Or KeyCode = 45) AndAlso CMB_AltLoss.AFTListSelectedValue <> 11 Then 'Delete key was pressed
                ' Darby3K Valve type must be UserDefined
                ShowMessage("3-K valve losses cannot be modified. To enter custom loss coefficients select the User Defined 3-K type.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                KeyCode = 0
            End If
        ElseIf OPT_ValveSource_EquivLength.Checked Then
            ' equivalent length value cannot be modified with delete button
            ' and cannot be changed with all arrow buttons for user defined NOT selection
            If (KeyCode = 46 Or KeyCode = 45) AndAlso CMB_AltLoss.AFTListSelectedValue <> 3 Then 'Delete key was pressed
                ShowMessage("Equivalent Length valve losses cannot be modified. To enter custom equivalent length value " & _
                            "select the User Defined Equivalent Loss type.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                KeyCode = 0
            End If
        End If

        ' SuppressKeyPress stops the key from reaching the text box and also stops KeyPress from
        ' firing, so the user sees only one warning.
        If KeyCode = 0 Then
            eventArgs.SuppressKeyPress = True
        End If

    End Sub

    ''' <summary>
    ''' Every edit stores the parsed value in MaxGraphX at once. It also enables the update button,
    ''' so the graph is redrawn only when the user asks for it.
    ''' </summary>
    Private Sub TXT_MaxAxisValue_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_MaxAxisValue.TextChanged
        FormJctObj.SpecificJunctionType.MaxGraphX = CSingle(TXT_MaxAxisValue.Text, False, False)
        BTN_UpdateGraph.Enabled = True
    End Sub

    ''' <summary>
    ''' On leaving the percent open box, fills the loss and xt boxes by interpolating the
    ''' open-percent table at the entered percentage. This applies only to Cv or Kv constant losses
    ''' with the From Open Percent Table option checked.
    ''' </summary>
    Private Sub TXT_PctOpen_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_PctOpen.Leave

        Dim OutStr As String
        Dim Values(9) As Single

        If OPT_Loss_CvConstant.Checked Or OPT_Loss_KvConstant.Checked Then
            If OPT_FromOpenPctTable.Checked Then
                ' The table is treated as empty only when the valve holds no points and the first
                ' grid row's percent cell is blank. So a grid that has been filled in but not yet
                ' transferred still counts as having data.
                If FormJctObj.JValve.OpenPctInfo.NumDataPoints = 0 And EmptyString(GRD_PctOpen.get_TextMatrix(1, 1)) Then
                    If Not String.IsNullOrEmpty(TXT_PctOpen.Text) Then
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                        If OPT_Loss_CvConstant.Checked Then
                            OutStr = "You must enter a Cv vs. Percent Open profile on the Optional Tab."
                        Else
                            OutStr = "You must enter a Kv vs. Percent Open profile on the Optional Tab."
                        End If
                        ShowMessage(OutStr, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                        ' Both boxes are cleared, so a loss is never left that does not match a
                        ' table.
                        TXT_PctOpen.Text = ""
                        TXT_Loss.Text = ""
                        Exit Sub
                    End If
                Else
                    ' The grid is copied into the valve first, so that the interpolation sees the
                    ' user's latest edits and not older stored data.
                    TransferOpenPctData()
                    If Not EmptyString(TXT_PctOpen.Text) Then
                        ' Series 1 of the open-percent data supplies the loss coefficient, and
                        ' series 3 supplies xt. Both are read at the same percentage.
                        TXT_Loss.Text = FormatStandard(FormJctObj.JValve.OpenPctInfo.GetInterpolatedValue(CSingle(TXT_PctOpen.Text, False, False), 1, True, False, 0), True)
                        TXT_xt.Text = FormatStandard(FormJctObj.JValve.OpenPctInfo.GetInterpolatedValue(CSingle(TXT_PctOpen.Text, False, False), 3, True, False, 0), True)
                        ' An interpolated xt outside the range (0, 1] is blanked. For example, 0.7
                        ' is kept, while 0 or 1.2 leave the box empty.
                        If CSingle(TXT_xt.Text, False, False) <= 0 Or CSingle(TXT_xt.Text, False, False) > 1 Then
                            TXT_xt.Text = ""
                        End If
                    Else
                        TXT_Loss.Text = ""
                        TXT_xt.Text = ""
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns the first positive value in column 2 of GRD_PctOpen on a row whose percent column
    ''' reads "100" after RemoveDecimalZeroes. It returns -1 when no row matches. For example, with
    ''' rows (50, 20), (100, 0) and (100, 45) the result is 45, because the zero is skipped and the
    ''' search goes on.
    ''' </summary>
    Private Function GetMaxCvFromTable() As Single

        Dim Index As Integer
        Dim TempVal As Single
        Dim MaxCvCol As Integer
        Dim OpenPctCol As Integer

        OpenPctCol = 1
        GetMaxCvFromTable = -1

        With GRD_PctOpen

            MaxCvCol = OpenPctCol + 1
            For Index = 1 To .Rows - 1

                ' The percent cell is compared as text, so a cell the helper does not reduce to
                ' exactly "100" never matches.
                If RemoveDecimalZeroes(.get_TextMatrix(Index, OpenPctCol), True) = "100" Then

                    TempVal = CSingle(.get_TextMatrix(Index, MaxCvCol), False, False)
                    If TempVal > 0 Then
                        GetMaxCvFromTable = TempVal
                        Exit For
                    End If
                End If

            Next Index

        End With

    End Function

    ''' <summary>
    ''' Leaving the user base area box reprocesses the valve through ProcessPipeValve.
    ''' </summary>
    Private Sub TXT_UserBaseArea_Leave(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles TXT_UserBaseArea.Leave
        ProcessPipeValve()
    End Sub

    ''' <summary>
    ''' Reloads one transient, 0 or 1, from its grid into the valve and shows a quick graph when the
    ''' grid holds any points. Index is passed ByRef but is only read.
    ''' </summary>
    Private Sub UpdateTransGraph(ByRef Index As Integer)
        Select Case Index
            Case 0
                With GRD_TransientData_FirstTransient
                    ' The stored transient is cleared before loading, so points removed from the
                    ' grid do not survive in the valve.
                    FormJctObj.JValve.ClearAllTransientData(Index, False, 1)
                    FormJctObj.JValve(Index).TransferDataFromGrid(GRD_TransientData_FirstTransient, 1, 1, 1, 0)
                End With

                With FormJctObj.JValve(Index)
                    If .NumDataPoints > 0 Then
                        ' The units are the header texts themselves, so a change to the header
                        ' wording in LoadTransientGridHeaders changes the labels of the graph.
                        .XUnits = GRD_TransientData_FirstTransient.get_TextMatrix(0, 1)
                        .set_YUnits(1, GRD_TransientData_FirstTransient.get_TextMatrix(0, 2))
                        DisplayQuickGraphData(Me, FormJctObj.JValve(Index), "", "", "Junction J" & ToSTR(FormJctObj.Number) & " Transient Data", 0, "", "", "", 1.0F, -1.0F, 100000.0F, -1.0F, -1.0F)
                    End If
                End With
            Case 1
                With GRD_TransientData_SecondTransient
                    FormJctObj.JValve.ClearAllTransientData(Index, False, 1)
                    FormJctObj.JValve(Index).TransferDataFromGrid(GRD_TransientData_SecondTransient, 1, 1, 1, 0)
                End With

                With FormJctObj.JValve(Index)
                    If .NumDataPoints > 0 Then
                        .XUnits = GRD_TransientData_SecondTransient.get_TextMatrix(0, 1)
                        .set_YUnits(1, GRD_TransientData_SecondTransient.get_TextMatrix(0, 2))
                        DisplayQuickGraphData(Me, FormJctObj.JValve(Index), "", "", "Junction J" & ToSTR(FormJctObj.Number) & " Transient Data", 0, "", "", "", 1.0F, -1.0F, 100000.0F, -1.0F, -1.0F)
                    End If
                End With
        End Select
    End Sub

    ''' <summary>
    ''' Copies every row of GRD_PctOpen whose percent cell is numeric into the valve's open-percent
    ''' data, with columns 2 to 4 as that row's three values. Rows with a blank or non-numeric
    ''' percent are skipped.
    ''' </summary>
    Private Sub TransferOpenPctData()

        Dim NumCols As Integer
        Dim List As Integer
        Dim i, j As Integer
        Dim Values(9) As Single
        Dim IgnoreFlag As Boolean
        Dim CriticalFlag As Boolean
        Dim VariableFlowArea As Boolean

        NumCols = 4

        With GRD_PctOpen
            ' Existing open-percent points are cleared first, so the valve holds exactly the rows
            ' that now pass the numeric test.
            FormJctObj.JValve.ClearAllOpenPctData(False)
            ' Series 2 takes its units from the flow area units combo.
            FormJctObj.JValve.OpenPctInfo.set_YUnits(2, CMB_FlowAreaUnits.Text)
            For i = 1 To .Rows - 1
                If IsNumeric(.get_TextMatrix(i, 1)) Then
                    For j = 2 To NumCols
                        If Not IsNumeric(.get_TextMatrix(i, j)) Then
                            ' A non-numeric cell in columns 2 to 4 is stored as the special flag
                            ' value from GetSpecialOutputFlags(3, False), turned into text and
                            ' back. A partly filled row is therefore still added.
                            Values(j) = CSingle(ToSTR(GetSpecialOutputFlags(3, False)), False, False)
                        Else
                            Values(j) = CSingle(.get_TextMatrix(i, j), False, False)
                        End If
                    Next j
                    ' Only entries 2 to 4 of Values are used. They are filled again on every
                    ' numeric row, so no value carries over from one row to the next.
                    FormJctObj.JValve.AddOpenPct_Arrow(CSingle(.get_TextMatrix(i, 1), False, False), Values(2), Values(3), Values(4))
                End If
            Next i

        End With


    End Sub

    ' Transfers Qvt, Pvt, Gvt and sets the label in the tab
    Private Sub TransferTransientData()

        ' Writes both transient grids, their repeat flags, the value and start modes, the units
        ' and the event conditions into the valve. It does nothing when XTSEnabled is False.
        Dim TransientIndex As Integer

        If XTSEnabled = False Then Exit Sub

        With FormJctObj.JValve
            ' The flag is reset before the transfer. It is then read below to choose the X units
            ' of the second transient.
            .GroveFlexflowUsed = False
            For TransientIndex = 0 To 1

                Select Case TransientIndex
                    Case 0
                        ' Each transient is cleared before it is loaded from its grid, so the
                        ' valve ends up matching the grids exactly.
                        .ClearAllTransientData(TransientIndex, False, 1)
                        .TransientData(TransientIndex).TransferDataFromGrid(GRD_TransientData_FirstTransient, 1, 1, 1, 0)
                        ' The checkbox CheckState is stored as a number: 0 for unchecked, 1 for
                        ' checked and 2 for indeterminate.
                        .RepeatTransient(TransientIndex) = CHK_RepeatTransient_FirstTransient.CheckState
                    Case 1
                        .ClearAllTransientData(TransientIndex, False, 1)
                        .TransientData(TransientIndex).TransferDataFromGrid(GRD_TransientData_SecondTransient, 1, 1, 1, 0)
                        .RepeatTransient(TransientIndex) = CHK_RepeatTransient_SecondTransient.CheckState
                End Select
            Next

            ' Valve Transient has 2 set of data, percentage or absolute.
            If OPT_AbsoluteTransient_Absolute.Checked Then
                ' 0 means absolute values and 1 means values relative to steady state. If neither
                ' option is checked, the previous setting is kept.
                .PctDependentValues = 0
            ElseIf OPT_AbsoluteTransient_Relative.Checked Then
                .PctDependentValues = 1
            End If

            If OPT_StartTransient_Time.Checked Then
                ' 0 starts at a user time, 1 at a single event, 2 at dual cyclic events and 3 at
                ' dual sequential events. The event reading below depends on this value, so it has
                ' to be set first.
                .AbsoluteTime = 0
            ElseIf OPT_StartTransient_Single.Checked Then
                .AbsoluteTime = 1
            ElseIf OPT_StartTransient_DualCyclic.Checked Then
                .AbsoluteTime = 2
            ElseIf OPT_StartTransient_DualSequential.Checked Then
                .AbsoluteTime = 3
            End If

            ' The Y units are set from PctDependentValues just assigned above. Absolute values are
            ' stored with units "None" and relative values with "Percent".
            If .PctDependentValues = 0 Then
                ' then use the y units for both
                .TransientData(0).set_YUnits(1, "None")
                .TransientData(1).set_YUnits(1, "None")
            Else
                ' here always use percent
                .TransientData(0).set_YUnits(1, "Percent")
                .TransientData(1).set_YUnits(1, "Percent")
            End If

            ' Always make the second transient units in terms of time
            ' for the duration of the transient
            If .GroveFlexflowUsed = True Then
                ' Just added X units for second transient if Grovewalla used equation
                .TransientData(1).XUnits = CMB_GroveFlexFloUnits.Text
            Else
                ' The second transient's X units take the preferred time unit, unless the
                ' GroveFlexflow flag selects the units from its own combo.
                .TransientData(1).XUnits = COMPDATA.ParameterData.PreferredUnits(24)
            End If

            For TransientIndex = 0 To 1
                Select Case TransientIndex
                    Case 0 'First Transient

                        ' only get this stuff if we aren't using a fixed start
                        ' at a user specified time
                        If .AbsoluteTime >= 1 Then
                            ' The first event is read for any event-based start (AbsoluteTime 1 to
                            ' 3). For example, a single event start (1) reads the first event and
                            ' leaves the second event's stored fields as they were.
                            .EventParameter(TransientIndex) = CMB_EventParameter_FirstEvent.AFTListSelectedValue
                            ' For parameter 31 the operator comes from the multi-condition control
                            ' stored in the frame's Tag. Its current ID is converted to an integer
                            ' after dropping the first character, the units are forced to "sec",
                            ' and EventValue is left unchanged.
                            If .EventParameter(TransientIndex) = 31 Then
                                .EventOperator(TransientIndex) = CInteger(CType(FRM_EventTab_FirstEvent.Tag, EventMultiCondition_UC).EventMultiConditionCurrentID.Substring(1), False)
                                .EventValueUnits(TransientIndex) = "sec"
                                .EventFirstLocation(TransientIndex) = 0
                                .EventFirstObject(TransientIndex) = 0
                                .EventSecondLocation(TransientIndex) = -1
                                .EventSecondObject(TransientIndex) = -1
                            Else
                                .EventOperator(TransientIndex) = CMB_EventOperator_FirstEvent.AFTListSelectedValue
                                ' A blank event value is stored as 0 with units "None", so a
                                ' missing entry never fails to parse.
                                If Not String.IsNullOrEmpty(TXT_EventValue_FirstEvent.Text) Then
                                    .EventValue(TransientIndex) = CSingle(TXT_EventValue_FirstEvent.Text, False, False)
                                    .EventValueUnits(TransientIndex) = CMB_EventValueUnits_FirstEvent.Text.Trim()
                                Else
                                    .EventValue(TransientIndex) = 0
                                    .EventValueUnits(TransientIndex) = "None"
                                End If

                                ' A combo with no selection leaves the matching stored location or
                                ' object unchanged, instead of writing a default.
                                If CMB_EventFirstLocation_FirstEvent.SelectedIndex >= 0 Then
                                    .EventFirstLocation(TransientIndex) = CMB_EventFirstLocation_FirstEvent.AFTListSelectedValue
                                End If
                                If CMB_EventFirstObject_FirstEvent.SelectedIndex >= 0 Then
                                    .EventFirstObject(TransientIndex) = CMB_EventFirstObject_FirstEvent.AFTListSelectedValue
                                End If
                                If CMB_EventSecondLocation_FirstEvent.SelectedIndex >= 0 Then
                                    .EventSecondLocation(TransientIndex) = CMB_EventSecondLocation_FirstEvent.AFTListSelectedValue
                                End If
                                If CMB_EventSecondObject_FirstEvent.SelectedIndex >= 0 Then
                                    .EventSecondObject(TransientIndex) = CMB_EventSecondObject_FirstEvent.AFTListSelectedValue
                                End If
                            End If
                        End If
                    Case 1 ' Second Transient
                        ' only get this stuff if we aren't using a fixed start
                        ' at a user specified time
                        If .AbsoluteTime >= 2 Then
                            ' The second event is read only for the two dual modes (AbsoluteTime 2
                            ' or 3).
                            .EventParameter(TransientIndex) = CMB_EventParameter_SecondEvent.AFTListSelectedValue
                            If .EventParameter(TransientIndex) = 31 Then
                                .EventOperator(TransientIndex) = CInteger(CType(FRM_EventTab_SecondEvent.Tag, EventMultiCondition_UC).EventMultiConditionCurrentID.Substring(1), False)
                                .EventValueUnits(TransientIndex) = "sec"
                                ' For the second event's multi-condition case, all four location
                                ' and object fields are set to -1. The first event's case sets its
                                ' first pair to 0 instead.
                                .EventFirstLocation(TransientIndex) = -1
                                .EventFirstObject(TransientIndex) = -1
                                .EventSecondLocation(TransientIndex) = -1
                                .EventSecondObject(TransientIndex) = -1
                            Else
                                .EventOperator(TransientIndex) = CMB_EventOperator_SecondEvent.AFTListSelectedValue
                                If Not String.IsNullOrEmpty(TXT_EventValue_SecondEvent.Text) Then
                                    .EventValue(TransientIndex) = CSingle(TXT_EventValue_SecondEvent.Text, False, False)
                                    .EventValueUnits(TransientIndex) = CMB_EventValueUnits_SecondEvent.Text.Trim()
                                Else
                                    .EventValue(TransientIndex) = 0
                                    .EventValueUnits(TransientIndex) = "None"
                                End If

                                If CMB_EventFirstLocation_SecondEvent.SelectedIndex >= 0 Then
                                    .EventFirstLocation(TransientIndex) = CMB_EventFirstLocation_SecondEvent.AFTListSelectedValue
                                End If
                                If CMB_EventFirstObject_SecondEvent.SelectedIndex >= 0 Then
                                    .EventFirstObject(TransientIndex) = CMB_EventFirstObject_SecondEvent.AFTListSelectedValue
                                End If
                                If CMB_EventSecondLocation_SecondEvent.SelectedIndex >= 0 Then
                                    .EventSecondLocation(TransientIndex) = CMB_EventSecondLocation_SecondEvent.AFTListSelectedValue
                                End If
                                If CMB_EventSecondObject_SecondEvent.SelectedIndex >= 0 Then
                                    .EventSecondObject(TransientIndex) = CMB_EventSecondObject_SecondEvent.AFTListSelectedValue
                                End If
                            End If
                        End If
                End Select
            Next TransientIndex

            ' If we are in the global edit mode, allowable transient will not work
            Select Case mvarFormUsage
                ' In global edit mode the special condition is left as it is, even when both
                ' transients are empty.
                Case specwinUsageEnum.specwinUsageGlobalEdit
                    'do nothing
                Case Else
                    ' A special condition is cleared when neither transient has any points,
                    ' because it has no data to act on.
                    If .TransientSpecialCondition > 0 AndAlso (.TransientData(0).NumDataPoints = 0 And .TransientData(1).NumDataPoints = 0) Then
                        .TransientSpecialCondition = 0
                    End If

            End Select

        End With

    End Sub


End Class
