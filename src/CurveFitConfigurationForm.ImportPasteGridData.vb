#Region "Compiler Options"
Option Strict On
#End Region

Partial Friend Class CurveFitConfigurationForm
    Inherits System.Windows.Forms.Form

#Region "Form"
    'PURPOSE:                   This form allows the user to edit and perform a curve fit from a set of data points.   
#End Region

#Region "Constant Variable Declarations"

#End Region

#Region "Variable Declarations"

#End Region

#Region "Event Procedures"

    Private Sub BTN_EditGrid_Click(ByVal Sender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_EditGrid.Click
        CurrentEditGrid = EditGridEnum.editgridData
        ' The target grid is recorded before the menu is shown. The menu opens just below the
        ' button.
        mEditGrid.Show(DirectCast(Sender, Control), 0, DirectCast(Sender, Button).Height)
    End Sub

    Private Sub BTN_GraphXYData_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_GraphXYData.Click
        'graph the curve fit data with the fit curve
        'note: Since this point can only be reached if the data is already in the form of y=f(x) (as determined by the enabling function), the x data
        '   is in the first column and the y data in the second column

        Dim ColNum As Integer
        Dim y As Integer

        'find the column that is for the pressure data and check its status.
        For y = 0 To NumDataCols - 1
            If ColDependantType(y) = colDependantTypeEnum.colDependantY Then
                ColNum = y
                Exit For
            End If
        Next y

        ' If no column is marked as the Y column, ColNum stays 0 and the first column is checked
        ' instead.
        If Not Me.DataExistsForColumn(ColNum, 0) Then
            ShowMessage("No data to graph.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
        Else
            ' Graphing is done by running the curve fit handler directly, with the curve fit
            ' button as sender.
            Call BTN_PerformCurveFit_Click(BTN_PerformCurveFit, New EventArgs)
        End If

    End Sub

    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Get_Help(HelpContextID)
    End Sub
#End Region

#Region "Procedures"

    Private Sub ImportFile()
        'Purpose:       Allow user to select file for import into raw data, pump head data or pump efficiency data grid.
        'Tested:        True
        On Error Resume Next
        Dim rv As DialogResult
        Dim IgnoreFirstLine As Boolean
        Dim FileName As String
        Dim msg As String
        Dim Str As System.Text.StringBuilder
        Dim FormatStr As String
        Dim iCancel As Integer
        Dim FileNum As Integer
        Dim DataForm As DataFormatForm
        Dim Separator As Integer

        rv = DisplayOpenFileDialog("Import File", "All (*.*)|*.*|Text (*.txt)|*.txt|Data (*.dat)|*.dat|CSV (*.csv)|*.csv", "*.*", "*.*", Me, Nothing)

        If rv = DialogResult.Cancel Then Exit Sub
        ' On Error Resume Next is in force, so a failure while opening the dialog shows up here in
        ' Err.Number and is not thrown. Cancel is tested first so that it exits without an error
        ' message.
        If Err.Number <> 0 Then
            Str = New Text.StringBuilder
            Str.AppendLine("The following error occurred while opening file:")
            Str.AppendLine()
            Str.Append(" "c, 6)
            Str.AppendLine(CMDialogErrorCheck(Err.Number))
            msg = Str.ToString
            ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Error, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        If GlobalMod.EXE_Mode Then
            On Error Resume Next
        End If

        ' The chosen path is read from the shared open-file dialog on the main MDI form, not from
        ' rv.
        FileName = GlobalMod.FORMMDI.CMDialogOpen.FileName
        FileNum = 0

        'get the file format for importing the file into the grid
        Select Case mvarFormUsageType
            Case formusageEnum.formusagePump
                FormatStr = FlowParameterText(FlowType, 1) & ", " & _
                            PressureParameterText(PressureType, 0, 1, False) & ", " & _
                            EfficiencyParameterText(PowerType, 1)
            Case formusageEnum.formusageNonPumpJct
                FormatStr = FlowParameterText(FlowType, 1) & ", " & _
                            PressureParameterText(PressureType, 0, 1, False)
            Case formusageEnum.formusageFluidProperties
                If mvarFluidObj.IndependentVariableType <> FluidIndependentVariableType.ivtViscosityPressure Then
                    FormatStr = FluidIndVarText(mvarFluidObj.IndependentVariableType, True, 1) & ", " & _
                                GetFluidPropertyText(0, True) & ", " & _
                                GetFluidPropertyText(1, True) & ", " & _
                                GetFluidPropertyText(2, True) & ", " & _
                                GetFluidPropertyText(3, True) & ", " & _
                                GetFluidPropertyText(4, True)
                Else
                    FormatStr = FluidIndVarText(mvarFluidObj.IndependentVariableType, True, 1) & ", " & _
                                GetFluidPropertyText(0, True) & ", " & _
                                GetFluidPropertyText(1, True) & ", " & _
                                GetFluidPropertyText(6, True) & ", " & _
                                GetFluidPropertyText(7, True)
                End If
            Case formusageEnum.formusageInsulationProperties
                FormatStr = FluidIndVarText(FluidIndependentVariableType.ivtTemperature, True, 1) & ", " & _
                            GetInsulationPropertyText(InsulationPropertyEnum.ipThermalConductivity, True)
            Case formusageEnum.formusagePipeProperties
                FormatStr = FluidIndVarText(FluidIndependentVariableType.ivtTemperature, True, 1) & ", " & _
                            GetPipeMaterialPropertyText(PipeMaterialPropertyEnum.pmpYieldStress, True)
            Case formusageEnum.formusageSpecialValve
                FormatStr = "Flow Parameter, Pressure Ratio"
            Case formusageEnum.formusageHexHeatRate
                FormatStr = FlowParameterText(FlowType, 1) & ", Heat Rate"
            Case formusageEnum.formusageReliefValve
                FormatStr = PressureParameterText(PressureType, 0, 1, False) & ", " & "Cv"
            Case formusageEnum.formusageSolidProperties
            Case formusageEnum.formusageNSLPowerLaw
                FormatStr = "Shear Rate, Shear Stress"
            Case formusageEnum.formusageNSLBinghamPlastic
                FormatStr = "Shear Rate, Shear Stress"
        End Select

        DataForm = New DataFormatForm
        Call DataForm.ShowPumpFormat(FileName, FormatStr)
        rv = DataForm.ShowDialog(Me)

        If rv <> DialogResult.OK Then
            DataForm.Dispose()
            Exit Sub
        End If

        ' The grid is cleared only once the format dialog is accepted.
        ClearGrid(EditGridEnum.editgridData)

        Separator = DataForm.Separator
        IgnoreFirstLine = DataForm.IgnoreFirstLine
        DataForm.Dispose()
        ' -1 marks a cancelled import. If it is still -1 after the read, the remembered file name
        ' is cleared below.
        iCancel = -1

        'read the file
        Select Case mvarFormUsageType
            Case formusageEnum.formusagePump
                ImportRawDataFromFile(GRD_Data, FileName, FileNum, CType(Separator, sepTypeEnum), IgnoreFirstLine, iCancel, 3, -1, 3, -1)
            Case formusageEnum.formusageNonPumpJct, formusageEnum.formusageSpecialValve, formusageEnum.formusageHexHeatRate, formusageEnum.formusageReliefValve
                ImportRawDataFromFile(GRD_Data, FileName, FileNum, CType(Separator, sepTypeEnum), IgnoreFirstLine, iCancel, 2, -1, 3, -1)
            Case formusageEnum.formusageFluidProperties
                ' The column count follows the format string above. Without viscosity-pressure
                ' there are 1 independent column and 5 properties, so 6 columns. With it there are
                ' 1 and 4, so 5 columns.
                If mvarFluidObj.IndependentVariableType <> FluidIndependentVariableType.ivtViscosityPressure Then
                    ImportRawDataFromFile(GRD_Data, FileName, FileNum, CType(Separator, sepTypeEnum), IgnoreFirstLine, iCancel, 6, -1, 3, -1)
                Else
                    ImportRawDataFromFile(GRD_Data, FileName, FileNum, CType(Separator, sepTypeEnum), IgnoreFirstLine, iCancel, 5, -1, 3, -1)
                End If
            Case formusageEnum.formusageInsulationProperties
                ImportRawDataFromFile(GRD_Data, FileName, FileNum, CType(Separator, sepTypeEnum), IgnoreFirstLine, iCancel, 2, -1, 3, -1)
            Case formusageEnum.formusagePipeProperties
                ImportRawDataFromFile(GRD_Data, FileName, FileNum, CType(Separator, sepTypeEnum), IgnoreFirstLine, iCancel, 2, -1, 3, -1)
            Case formusageEnum.formusageSolidProperties
                ImportRawDataFromFile(GRD_Data, FileName, FileNum, CType(Separator, sepTypeEnum), IgnoreFirstLine, iCancel, 4, -1, 3, -1)
            Case formusageEnum.formusageCheckValveDecelData
                ImportRawDataFromFile(GRD_Data, FileName, FileNum, CType(Separator, sepTypeEnum), IgnoreFirstLine, iCancel, 2, -1, 2, -1)
            Case formusageEnum.formusageNSLPowerLaw
                ImportRawDataFromFile(GRD_Data, FileName, FileNum, CType(Separator, sepTypeEnum), IgnoreFirstLine, iCancel, 2, -1, 3, -1)
            Case formusageEnum.formusageNSLBinghamPlastic
                ImportRawDataFromFile(GRD_Data, FileName, FileNum, CType(Separator, sepTypeEnum), IgnoreFirstLine, iCancel, 2, -1, 3, -1)
        End Select

        ' Or evaluates both sides. Either an empty name or an untouched iCancel clears the shared
        ' dialog's file name, so it is not offered again.
        If String.IsNullOrEmpty(FileName) Or iCancel = -1 Then
            GlobalMod.FORMMDI.CMDialogOpen.FileName = ""
        Else    'ok
            ' Only a configuration that already holds data is moved to editing. An empty one stays
            ' empty.
            If PumpConfigDataStatus > ConfigStatus.statusEmpty Then _
                PumpConfigDataStatus = ConfigStatus.statusEditing
        End If

        'remove non-numeric text from grid
        RemoveNonNumericInGrid(GRD_Data, 3, -1)

        Call SizeGrid(True, False)

        Call ColorDataGridOptionalColumns()

        Call HideHiddenColumns()

        If PumpConfigDataStatus > ConfigStatus.statusEmpty Then _
            PumpConfigDataStatus = ConfigStatus.statusEditing
    End Sub

    Private Sub PasteFromClipboard(ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic)
        'Purpose:           To paste items from the clipboard into the grid.
        'Tested:            True
        Dim EndCol As Integer
        Dim StartCol As Integer
        Dim NumCols As Integer
        Dim iLength As Integer
        Dim ClipboardText As String
        Dim ClipLine As String
        Dim NumLines As Integer

        Try
            With LocalGrid
                'possible errors are GetText errors and Paste errors

                ClipboardText = My.Computer.Clipboard.GetText
                ' Only CrLf is treated as a line break here. Text that uses bare Lf is read as one
                ' line for counting columns.
                iLength = ClipboardText.IndexOf(ControlChars.CrLf)    'get the length of the first line
                If iLength = -1 Then iLength = ClipboardText.Length 'if no line feed, this is a 1 line paste.

                ClipLine = ClipboardText.Substring(0, iLength) 'copy the first line from the clipboard
                ' Columns come from the first line only. For example "1<Tab>2<Tab>3" gives NumCols
                ' = 3.
                NumCols = CInt(CountCharacterOccurence(ClipLine, ControlChars.Tab) + 1) 'count the number of tabs in the first line
                ' Lines are counted by Cr characters. "1<Tab>2<CrLf>3<Tab>4<CrLf>" gives NumLines
                ' = 2, while the same text without the final CrLf gives 1.
                NumLines = CInt(CountCharacterOccurence(ClipboardText, ControlChars.Cr))    'count the number of lines returns in the clipboard

                ' Column 0 is never pasted into. A paste as wide as the data columns, or wider,
                ' always fills from column 1 to the last column.
                If NumCols >= (.Cols - 1) Then
                    StartCol = 1
                    EndCol = .Cols - 1
                ElseIf NumCols > 0 And (.Col + NumCols - 1) <= .Cols - 1 Then
                    'find out where want to start and end a pasted entry
                    StartCol = .Col
                    ' The paste fits to the right of the current column, so it starts there. For
                    ' example Col = 2 with NumCols = 2 gives columns 2 to 3.
                    EndCol = .Col + NumCols - 1
                ElseIf NumCols > 0 Then
                    ' The paste is too wide to start at the current column, so it is shifted back
                    ' to start at column 1.
                    StartCol = 1
                    EndCol = NumCols
                Else
                    If .Col = 0 Then .Col = 1
                    StartCol = .Col
                    EndCol = .Cols - 1
                End If
                ' Rows up to FrozenRows are header rows. The paste is moved to the first row below
                ' them.
                If .Row < (LocalGrid.FrozenRows + 1) Then .Row = LocalGrid.FrozenRows + 1 'don't allow edits to frozen rows

                ' The grid must be grown before the selection below, because the selection reaches
                ' to the last row. Otherwise pasted lines past the end would be lost.
                If NumLines + .Row > .Rows - 1 Then ResetMaxGridRowsOnDataLoad(LocalGrid, NumLines + .Row - LocalGrid.FrozenRows - 1, LocalGrid.FrozenRows + 1, True)  'make sure the grid is big enough for the pasted item

                ' The selection limits where Clip writes. Clipboard columns beyond EndCol are
                ' dropped.
                .Select(.Row, StartCol, .Rows - 1, EndCol)
                'paste the entry from the clipboard.
                .Clip = ClipboardText

                ' Commits any cell edit in progress before the non-numeric cleanup runs.
                LocalGrid.FinishEditing(True)
                RemoveNonNumericInGrid(LocalGrid, 3, -1)
            End With


            ' As with import, only a non-empty configuration is moved to editing.
            If PumpConfigDataStatus > ConfigStatus.statusEmpty Then _
                PumpConfigDataStatus = ConfigStatus.statusEditing

        Catch ex As Exception
            ' Any clipboard read, paste or resize failure is reported to the user. The grid is
            ' left as far as the paste got.
            ShowMessage(ex, Me, "")
        End Try
    End Sub
#End Region

End Class
