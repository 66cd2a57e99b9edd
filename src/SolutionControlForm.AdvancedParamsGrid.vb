' Builds and runs an advanced solver-settings grid, where each parameter row pairs a "Use Default"
' checkbox in column 1 with a value in column 2. FillAdvancedGrid lays out the rows, tags each one
' through RowData with a grdAdvancedEnum value, and copies the current SolutionData into them. The
' edit handlers keep one rule on every row: a checked box goes with a greyed, locked value cell.
' BeforeEdit decides what may be edited, AfterEdit reacts to checkbox toggles, ValidateEdit checks
' numeric entries, and Click shows a description. Two buttons reset the grid, one to built-in
' defaults and one from the INI file.
Option Compare Text
Imports EngineeringMathLib.CommonNumbers
Imports System.Math
Imports EngineeringMathLib
Imports CodeBase.UnitsNumericUpDown
Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid.Classic
Partial Friend Class SolutionControlForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the grid from scratch and then loads SolutionData into it. Column 0 holds the
    ''' label, column 1 the Use Default checkbox and column 2 the value. Every handler below tells
    ''' rows apart by their RowData tag rather than by position. Wherever a box is checked, column 2
    ''' is also set to ButtonFace, the same state BeforeEdit treats as locked.
    ''' </summary>
    Private Sub FillAdvancedGrid()

        With GRD_AdvancedParams
            ' Clear followed by Rows = 1 leaves only the header row, so calling this again does
            ' not duplicate rows.
            .Clear()
            .Rows = 1
            .Cols = 3

            .FixedRows = 1
            .FixedCols = 1

            .TextMatrix(0, 0) = "Parameter"
            .TextMatrix(0, 1) = "Use" & vbCrLf & "Default"
            .TextMatrix(0, 2) = "Value"


            ' The header row is made taller because the caption of column 1 contains a line break.
            .RowHeight(0) = 450

            ' Each AddItem string ends with two tabs, so the text lands in column 0 and columns 1
            ' and 2 start empty; .Rows - 1 then addresses the row just added.
            .AddItem("Resistance Parameters ---" & vbTab & vbTab)
            .Cell(CellPropertySettings.flexcpBackColor, .Rows - 1, 0, .Rows - 1, .Cols - 1) = Color.LightSteelBlue
            ' Header rows get the grdAdvHeader tag, which makes BeforeEdit cancel any edit on them
            ' and makes every other Select Case fall through.
            .RowData(.Rows - 1) = grdAdvancedEnum.grdAdvHeader

            .AddItem("  Check Relaxation" & vbTab & vbTab)
            .RowData(.Rows - 1) = grdAdvancedEnum.grdAdvCheckResRelax
            .Cell(CellPropertySettings.flexcpChecked, .Rows - 1, 1) = CellCheckedSettings.flexUnchecked
            ' Only the Yes/No rows receive cell data of 1 in column 2; the two numeric rows
            ' (tolerance and minimum pressure) get none.
            .Cell(CellPropertySettings.flexcpData, .Rows - 1, 2, .Rows - 1, 2) = 1

            .AddItem("  Relative Tolerance" & vbTab & vbTab)
            .RowData(.Rows - 1) = grdAdvancedEnum.grdAdvResRelTol
            .Cell(CellPropertySettings.flexcpChecked, .Rows - 1, 1) = CellCheckedSettings.flexUnchecked

            .AddItem("Other Calculation Parameters ---" & vbTab & vbTab)
            .Cell(CellPropertySettings.flexcpBackColor, .Rows - 1, 0, .Rows - 1, .Cols - 1) = Color.LightSteelBlue
            .RowData(.Rows - 1) = grdAdvancedEnum.grdAdvHeader

            .AddItem("  Disable Global Mass Balance" & vbTab & vbTab)
            .RowData(.Rows - 1) = grdAdvancedEnum.grdAdvDisableMassBal
            .Cell(CellPropertySettings.flexcpChecked, .Rows - 1, 1) = CellCheckedSettings.flexUnchecked
            .Cell(CellPropertySettings.flexcpData, .Rows - 1, 2, .Rows - 1, 2) = 1

            .AddItem("  Disable Global Energy Balance" & vbTab & vbTab)
            .RowData(.Rows - 1) = grdAdvancedEnum.grdAdvDisableEnergyBal
            .Cell(CellPropertySettings.flexcpChecked, .Rows - 1, 1) = CellCheckedSettings.flexUnchecked
            .Cell(CellPropertySettings.flexcpData, .Rows - 1, 2, .Rows - 1, 2) = 1

            .AddItem("  Disable Enthalpy Match Logic" & vbTab & vbTab)
            .RowData(.Rows - 1) = grdAdvancedEnum.grdAdvDisableEnthalpyMatch
            .Cell(CellPropertySettings.flexcpChecked, .Rows - 1, 1) = CellCheckedSettings.flexUnchecked
            .Cell(CellPropertySettings.flexcpData, .Rows - 1, 2, .Rows - 1, 2) = 1

            .AddItem("  Use Improved Stag/Static Method" & vbTab & vbTab)
            .RowData(.Rows - 1) = grdAdvancedEnum.grdAdvUseImprovedStagStatic
            .Cell(CellPropertySettings.flexcpChecked, .Rows - 1, 1) = CellCheckedSettings.flexUnchecked
            .Cell(CellPropertySettings.flexcpData, .Rows - 1, 2, .Rows - 1, 2) = 1

            .AddItem("  Minimum Pressure Allowed" & vbTab & vbTab)
            .RowData(.Rows - 1) = grdAdvancedEnum.grdAdvMinPressure
            .Cell(CellPropertySettings.flexcpChecked, .Rows - 1, 1) = CellCheckedSettings.flexUnchecked
            ' Sizing runs once all rows exist, and column 2 is then given a fixed width of 80 that
            ' overrides whatever the sizing chose.
            CommonControls.SizeGridGeneric(GRD_AdvancedParams, 10, 0, False, False)

            .ColWidth(2) = 80

            .FixedAlignment(0) = AlignmentSettings.flexAlignLeftCenter
            .ColAlignment(1) = AlignmentSettings.flexAlignCenterCenter
            .FixedAlignment(1) = AlignmentSettings.flexAlignCenterCenter
            ' Checkbox pictures are centred for rows 1 through the last row, which covers the
            ' whole body of the grid.
            .Cell(CellPropertySettings.flexcpPictureAlignment, 1, 1, .Rows - 1, 1) = AlignmentSettings.flexAlignCenterCenter

            .ColAlignment(2) = AlignmentSettings.flexAlignLeftCenter
            .FixedAlignment(2) = AlignmentSettings.flexAlignCenterCenter
            .Cell(CellPropertySettings.flexcpAlignment, 0, 0, 0, .Cols - 1) = AlignmentSettings.flexAlignCenterCenter
        End With

        Dim iRow As Integer
        ' Rows are looked up by their enum tag instead of a fixed index, so adding or reordering
        ' rows above does not break these lookups.
        iRow = CommonControls.GridRowForObjIndex(GRD_AdvancedParams, grdAdvancedEnum.grdAdvCheckResRelax, 1)
        ' For this row the default is "Yes". True shows as the default (checked, greyed, "Yes"),
        ' while False stays unchecked and shows "No".
        If SolutionData.CheckRelaxResistance = True Then
            GRD_AdvancedParams.Cell(CellPropertySettings.flexcpChecked, iRow, 1) = CellCheckedSettings.flexChecked
            GRD_AdvancedParams.Cell(CellPropertySettings.flexcpBackColor, iRow, 2) = SystemColors.ButtonFace
            GRD_AdvancedParams.TextMatrix(iRow, 2) = "Yes"
        Else
            GRD_AdvancedParams.TextMatrix(iRow, 2) = "No"
        End If

        iRow = CommonControls.GridRowForObjIndex(GRD_AdvancedParams, grdAdvancedEnum.grdAdvResRelTol, 1)
        ' A tolerance counts as user-set only when it lies in (0, 1] and NearRealNumbers does not
        ' match it against 0.001. Anything else is shown as the default: box checked, cell greyed,
        ' text left empty. For example, 0.01 is shown as editable text, while 0 or 2 falls back to
        ' the default.
        If SolutionData.ResistanceTol > 0.0! And SolutionData.ResistanceTol <= 1.0! _
            And Not NearRealNumbers(SolutionData.ResistanceTol, 0.001, 0.99999) Then
            GRD_AdvancedParams.TextMatrix(iRow, 2) = SolutionData.ResistanceTol.ToString
        Else
            GRD_AdvancedParams.Cell(CellPropertySettings.flexcpChecked, iRow, 1) = CellCheckedSettings.flexChecked
            GRD_AdvancedParams.Cell(CellPropertySettings.flexcpBackColor, iRow, 2) = SystemColors.ButtonFace
        End If

        ' The row is labelled "Disable" but the field is FlowBalance, so the meaning is inverted.
        ' FlowBalance = False shows "Yes" as a non-default, and True is the default "No". The
        ' energy-balance row below follows the same inversion.
        iRow = CommonControls.GridRowForObjIndex(GRD_AdvancedParams, grdAdvancedEnum.grdAdvDisableMassBal, 1)
        If Not SolutionData.FlowBalance Then
            GRD_AdvancedParams.TextMatrix(iRow, 2) = "Yes"
        Else
            GRD_AdvancedParams.Cell(CellPropertySettings.flexcpChecked, iRow, 1) = CellCheckedSettings.flexChecked
            GRD_AdvancedParams.Cell(CellPropertySettings.flexcpBackColor, iRow, 2) = SystemColors.ButtonFace
            GRD_AdvancedParams.TextMatrix(iRow, 2) = "No"
        End If

        iRow = CommonControls.GridRowForObjIndex(GRD_AdvancedParams, grdAdvancedEnum.grdAdvDisableEnergyBal, 1)
        If Not SolutionData.EnergyBalance Then
            GRD_AdvancedParams.TextMatrix(iRow, 2) = "Yes"
        Else
            GRD_AdvancedParams.TextMatrix(iRow, 2) = "No"
            GRD_AdvancedParams.Cell(CellPropertySettings.flexcpChecked, iRow, 1) = CellCheckedSettings.flexChecked
            GRD_AdvancedParams.Cell(CellPropertySettings.flexcpBackColor, iRow, 2) = SystemColors.ButtonFace
        End If

        ' This flag and the stag/static flag below map directly: True shows "Yes" as a
        ' non-default, and False is the default "No".
        iRow = CommonControls.GridRowForObjIndex(GRD_AdvancedParams, grdAdvancedEnum.grdAdvDisableEnthalpyMatch, 1)
        If SolutionData.DisableEnthalpyMatchLogic = True Then
            GRD_AdvancedParams.TextMatrix(iRow, 2) = "Yes"
        Else
            GRD_AdvancedParams.TextMatrix(iRow, 2) = "No"
            GRD_AdvancedParams.Cell(CellPropertySettings.flexcpChecked, iRow, 1) = CellCheckedSettings.flexChecked
            GRD_AdvancedParams.Cell(CellPropertySettings.flexcpBackColor, iRow, 2) = SystemColors.ButtonFace
        End If

        iRow = CommonControls.GridRowForObjIndex(GRD_AdvancedParams, grdAdvancedEnum.grdAdvUseImprovedStagStatic, 1)
        If SolutionData.UseImprovedStagStaticMethod Then
            GRD_AdvancedParams.TextMatrix(iRow, 2) = "Yes"
        Else
            GRD_AdvancedParams.TextMatrix(iRow, 2) = "No"
            GRD_AdvancedParams.Cell(CellPropertySettings.flexcpChecked, iRow, 1) = CellCheckedSettings.flexChecked
            GRD_AdvancedParams.Cell(CellPropertySettings.flexcpBackColor, iRow, 2) = SystemColors.ButtonFace
        End If

        iRow = CommonControls.GridRowForObjIndex(GRD_AdvancedParams, grdAdvancedEnum.grdAdvMinPressure, 1)
        ' A minimum pressure counts as user-set when it is positive and NearRealNumbers does not
        ' match it against 0.0001. There is no upper bound, which matches ValidateEdit.
        If SolutionData.PressureMinAllowed > 0.0! _
            And Not NearRealNumbers(SolutionData.PressureMinAllowed, 0.0001, 0.99999) Then
            GRD_AdvancedParams.TextMatrix(iRow, 2) = SolutionData.PressureMinAllowed.ToString
        Else
            GRD_AdvancedParams.Cell(CellPropertySettings.flexcpChecked, iRow, 1) = CellCheckedSettings.flexChecked
            GRD_AdvancedParams.Cell(CellPropertySettings.flexcpBackColor, iRow, 2) = SystemColors.ButtonFace
        End If

    End Sub

    ''' <summary>
    ''' Handles only toggles of the checkbox in column 1. When the box ends up unchecked, the user
    ''' has opted out of the default, so column 2 is seeded with the default value and turned white
    ''' so it looks editable. For example, unticking the tolerance row shows 0.001, ready to change.
    ''' </summary>
    Private Sub GRD_AdvancedParams_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) _
    Handles GRD_AdvancedParams.AfterEdit

        With GRD_AdvancedParams
            If e.Col = 1 Then
                If .Cell(CellPropertySettings.flexcpChecked, e.Row, 1) = CellCheckedSettings.flexUnchecked Then
                    Select Case .RowData(e.Row)
                        Case grdAdvancedEnum.grdAdvCheckResRelax
                            .TextMatrix(e.Row, 2) = "Yes"
                        Case grdAdvancedEnum.grdAdvResRelTol
                            .TextMatrix(e.Row, 2) = CDecimalRead("0.001")
                        Case grdAdvancedEnum.grdAdvDisableMassBal
                            .TextMatrix(e.Row, 2) = "No"
                        Case grdAdvancedEnum.grdAdvDisableEnergyBal
                            .TextMatrix(e.Row, 2) = "No"
                        Case grdAdvancedEnum.grdAdvDisableEnthalpyMatch
                            .TextMatrix(e.Row, 2) = "No"
                        Case grdAdvancedEnum.grdAdvUseImprovedStagStatic
                            .TextMatrix(e.Row, 2) = "No"
                        Case grdAdvancedEnum.grdAdvMinPressure
                            .TextMatrix(e.Row, 2) = CDecimalRead("0.0001")
                        Case Else
                            .TextMatrix(e.Row, 2) = ""
                    End Select
                    .Cell(CellPropertySettings.flexcpBackColor, e.Row, 2) = SystemColors.Window
                Else
                    ' When the box is ticked again, the default text is restored. The numeric rows
                    ' fall to Case Else and are blanked, which matches how FillAdvancedGrid shows
                    ' a default tolerance or minimum pressure, and any typed value is discarded.
                    Select Case .RowData(e.Row)
                        Case grdAdvancedEnum.grdAdvCheckResRelax
                            .TextMatrix(e.Row, 2) = "Yes"
                        Case grdAdvancedEnum.grdAdvDisableMassBal
                            .TextMatrix(e.Row, 2) = "No"
                        Case grdAdvancedEnum.grdAdvDisableEnergyBal
                            .TextMatrix(e.Row, 2) = "No"
                        Case grdAdvancedEnum.grdAdvDisableEnthalpyMatch
                            .TextMatrix(e.Row, 2) = "No"
                        Case grdAdvancedEnum.grdAdvUseImprovedStagStatic
                            .TextMatrix(e.Row, 2) = "No"
                        Case Else
                            .TextMatrix(e.Row, 2) = ""
                    End Select
                    .Cell(CellPropertySettings.flexcpBackColor, e.Row, 2) = SystemColors.ButtonFace
                End If

            End If
        End With
    End Sub

    ''' <summary>
    ''' Gates every edit. Column 1 of parameter rows passes through untouched, so the checkbox can
    ''' be toggled there.
    ''' </summary>
    Private Sub GRD_AdvancedParams_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) _
    Handles GRD_AdvancedParams.BeforeEdit
        If e.Row = 0 Then
            e.Cancel = True
            Return
        End If
        With GRD_AdvancedParams
            ' ComboList is reset before each edit so that a Yes/No list set for an earlier cell
            ' does not carry over; the numeric rows then get a plain text editor.
            .ComboList = ""
            If e.Col = 0 Then
                e.Cancel = True
            ElseIf .RowData(e.Row) = grdAdvancedEnum.grdAdvHeader Then
                e.Cancel = True
            Else
                If e.Col = 2 Then
                    ' A checked Use Default box locks the value cell, which keeps the rule that a
                    ' default row shows no user value.
                    If .Cell(CellPropertySettings.flexcpChecked, e.Row, 1) = CellCheckedSettings.flexChecked Then
                        e.Cancel = True
                    Else 'need to fill in a combo
                        Select Case .RowData(e.Row)

                            Case grdAdvancedEnum.grdAdvCheckResRelax _
                            , grdAdvancedEnum.grdAdvDisableMassBal _
                            , grdAdvancedEnum.grdAdvDisableEnergyBal _
                            , grdAdvancedEnum.grdAdvDisableEnthalpyMatch _
                            , grdAdvancedEnum.grdAdvUseImprovedStagStatic

                                ' The dropdown offers only the same two strings that
                                ' FillAdvancedGrid, AfterEdit and the reset button write.
                                .ComboList = "No|Yes"

                        End Select
                    End If
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' The label is first reset to the bare "Description:", so header rows and any untagged row
    ''' show only that text.
    ''' </summary>
    Private Sub GRD_AdvancedParams_Click(sender As Object, e As EventArgs) _
    Handles GRD_AdvancedParams.Click
        LBL_Description.Text = "Description:"
        Select Case GRD_AdvancedParams.RowData(GRD_AdvancedParams.Row)
            Case grdAdvancedEnum.grdAdvCheckResRelax
                LBL_Description.Text = "Description: ."
            Case grdAdvancedEnum.grdAdvResRelTol
                LBL_Description.Text = "Description: ."
            Case grdAdvancedEnum.grdAdvDisableMassBal
                LBL_Description.Text = "Description: Disables the mass/flow balance in the system. ONLY to be used for troublesooting the model convergence."
            Case grdAdvancedEnum.grdAdvDisableEnergyBal
                LBL_Description.Text = "Description:Disables the energy balance in the system. ONLY to be used for troublesooting the model convergence."
            Case grdAdvancedEnum.grdAdvDisableEnthalpyMatch
                LBL_Description.Text = "Description: ."
            Case grdAdvancedEnum.grdAdvUseImprovedStagStatic
                LBL_Description.Text = "Description: ."
            Case grdAdvancedEnum.grdAdvMinPressure
                LBL_Description.Text = "Description: ."
        End Select
    End Sub

    ''' <summary>
    ''' Only column 2 is checked, and only for the two numeric rows; the Yes/No rows are already
    ''' limited by their combo list. Each failure shows a message, sets e.Cancel and returns, so at
    ''' most one message appears per attempt.
    ''' </summary>
    Private Sub GRD_AdvancedParams_ValidateEdit(sender As Object, e As C1.Win.C1FlexGrid.ValidateEditEventArgs) _
    Handles GRD_AdvancedParams.ValidateEdit
        Dim sMsg As String
        Dim sValue As Single
        With GRD_AdvancedParams
            If e.Col = 2 Then
                Select Case .RowData(e.Row)
                    Case grdAdvancedEnum.grdAdvResRelTol
                        ' An empty entry passes without checks. A non-number, a value of 0 or
                        ' below, or a value above 1 keeps the editor open through e.Cancel.
                        If Not (String.IsNullOrEmpty(.EditText)) Then
                            ' Single.TryParse uses the current culture. For example, "abc" fails
                            ' to parse, "0" fails the check for greater than 0, and "1.5" parses
                            ' but fails the upper limit of 1.
                            If Not Single.TryParse(.EditText, sValue) Then
                                sMsg = "Only real numbers are allowed for the tolerance. Please enter a new tolerance."
                                ShowMessage(sMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                                e.Cancel = True
                                Return
                            ElseIf sValue <= 0 Then
                                sMsg = "The tolerance must be greater than 0. Please enter a new tolerance."
                                ShowMessage(sMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                                e.Cancel = True
                                Return
                            ElseIf sValue > 1 Then
                                sMsg = "The tolerance must not be greater than 1. Please enter a new tolerance."
                                ShowMessage(sMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                                e.Cancel = True
                                Return
                            End If
                        End If
                    ' Minimum pressure follows the same pattern but has only a lower bound: 50
                    ' passes, while 0 or -1 is rejected.
                    Case grdAdvancedEnum.grdAdvMinPressure
                        If Not (String.IsNullOrEmpty(.EditText)) Then
                            If Not Single.TryParse(.EditText, sValue) Then
                                sMsg = "Only real numbers are allowed for the minimum pressure. Please enter a new pressure."
                                ShowMessage(sMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                                e.Cancel = True
                                Return
                            ElseIf sValue <= 0 Then
                                sMsg = "The minimum pressure must be greater than 0. Please enter a new pressure."
                                ShowMessage(sMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                                e.Cancel = True
                                Return
                            End If
                        End If
                End Select
            End If
        End With
    End Sub

    ''' <summary>
    ''' Resets the grid to built-in defaults without touching SolutionData. Every parameter row gets
    ''' a checked box and a greyed value cell. The loop starts at 1 to skip the fixed header, and
    ''' header rows match no case, so they are left alone. The text written matches what
    ''' FillAdvancedGrid shows for default values: blank for numeric rows, "Yes" for the relaxation
    ''' check and "No" for the other flags.
    ''' </summary>
    Private Sub BTN_Defaults_Click(sender As Object, e As EventArgs) _
    Handles BTN_AdvDefaults.Click
        With GRD_AdvancedParams
            For iRow As Integer = 1 To .Rows - 1
                Select Case .RowData(iRow)

                    Case grdAdvancedEnum.grdAdvResRelTol, grdAdvancedEnum.grdAdvMinPressure
                        .Cell(CellPropertySettings.flexcpChecked, iRow, 1) = CellCheckedSettings.flexChecked
                        .Cell(CellPropertySettings.flexcpBackColor, iRow, 2) = SystemColors.ButtonFace
                        .TextMatrix(iRow, 2) = ""
                    Case grdAdvancedEnum.grdAdvCheckResRelax
                        .Cell(CellPropertySettings.flexcpChecked, iRow, 1) = CellCheckedSettings.flexChecked
                        .Cell(CellPropertySettings.flexcpBackColor, iRow, 2) = SystemColors.ButtonFace
                        .TextMatrix(iRow, 2) = "Yes"
                    Case grdAdvancedEnum.grdAdvDisableMassBal _
                    , grdAdvancedEnum.grdAdvDisableEnergyBal _
                    , grdAdvancedEnum.grdAdvDisableEnthalpyMatch _
                    , grdAdvancedEnum.grdAdvUseImprovedStagStatic
                        .Cell(CellPropertySettings.flexcpChecked, iRow, 1) = CellCheckedSettings.flexChecked
                        .Cell(CellPropertySettings.flexcpBackColor, iRow, 2) = SystemColors.ButtonFace
                        .TextMatrix(iRow, 2) = "No"

                End Select
            Next iRow
        End With

    End Sub

    ''' <summary>
    ''' Pulls the advanced parameters from the INI file. In EXE_Mode, On Error Resume Next makes any
    ''' runtime error continue with the next statement instead of stopping the handler.
    ''' </summary>
    Private Sub BTN_AdvUserDefault_Click(sender As Object, e As EventArgs) Handles BTN_AdvUserDefault.Click
        If EXE_Mode Then On Error Resume Next
        Dim FromINI As SolutionInfo
        Dim bINI_Exists As Integer
        CheckINIFile(bINI_Exists)
        ' A result of -1 from CheckINIFile ends the handler before the cursor changes or any data
        ' is read.
        If bINI_Exists = -1 Then Return

        Cursor.Current = Cursors.WaitCursor

        ' The order of these steps matters. The current SolutionData is held in FromINI, the INI
        ' read then fills SolutionData, and Load_SolutionData runs while SolutionData holds that
        ' result. Only after that is FromINI assigned back.
        FromINI = SolutionData
        IOFILES.Read_INI_AdvancedSolutionParameters(SolutionData)
        Load_SolutionData()
        SolutionData = FromINI

        Cursor.Current = Cursors.Default

        With BTN_OK
            ' Focus moves to BTN_OK only when that button is both visible and enabled.
            If .Visible And .Enabled Then .Focus()
        End With

    End Sub

End Class
