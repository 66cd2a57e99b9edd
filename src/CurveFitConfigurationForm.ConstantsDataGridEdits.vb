' Handles cell editing in the constants grid and the data grid of the curve-fit configuration
' form. It also switches the form between a single-configuration layout and a
' multiple-configuration layout, and loads configurations picked from a tree. BeforeEdit handlers
' decide whether a cell may be edited and, for the header rows, prepare combo lists. ValidateEdit
' handlers reject non-numeric text before it is stored. Constant edits are written back into
' ColCurveFitConstants. Edits and name changes advance PumpConfigDataStatus, which the switch to
' multiple configurations checks before it leaves the current data.
Partial Friend Class CurveFitConfigurationForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Widths applied when the layout changes; the multiple layout is wider because PNL_PumpConfigs
    ''' is shown beside the tabs.
    ''' </summary>
    Private Const SinglePumpFormWidth As Integer = 700
    Private Const MultiplePumpFormWidth As Integer = 900

    ''' <summary>
    ''' Only cells in column 1 or later, on rows whose RowData is a positive code, may be edited;
    ''' ValidateEdit below decodes that code to find the constant to update.
    ''' </summary>
    Private Sub GRD_Constants_BeforeEdit(eventSender As Object, eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Constants.BeforeEdit

        With GRD_Constants
            If eventArgs.Col < 1 Or .RowData(eventArgs.Row) <= 0 Then
                eventArgs.Cancel = True
            End If
        End With

    End Sub

    Private Sub GRD_Constants_ValidateEdit(eventSender As Object, eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_Constants.ValidateEdit

        Dim ThisSubCase As Integer
        Dim ThisRowCase As Integer
        Dim Msg As String
        Dim SngValue As Single

        With GRD_Constants

            ' Empty text is committed as zero instead of being rejected.
            If String.IsNullOrEmpty(.EditText) Then
                .EditText = "0"
            Else
                ' Text that does not parse as Single shows a warning and cancels the edit, so
                ' nothing is written to the constants.
                If Single.TryParse(.EditText, SngValue) = False Then
                    Msg = "Only real numbers are allowed for loss factors. Please select a loss factor."
                    COMMON.ShowMessage(Msg, 0, 48, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    eventArgs.Cancel = True
                    Exit Sub
                End If
            End If

            ' RowData packs the row case times 100 plus the sub case; for example, 305 gives 305 /
            ' 100 = 3.05, CInt gives 3, and 305 - 300 leaves sub case 5.
            ThisSubCase = .RowData(eventArgs.Row)
            ThisRowCase = CInt(ThisSubCase / 100)
            ThisSubCase = ThisSubCase - ThisRowCase * 100

            ' The validated text is converted with CommonNumbers.CSingle and stored in the
            ' matching constant slot of that row case.
            ColCurveFitConstants(ThisRowCase).ConstVal(ThisSubCase) = CommonNumbers.CSingle(.EditText, False, False)

            ' Any accepted constant edit marks the curve as done.
            PumpConfigDataStatus = ConfigStatus.statusCurveDone

            eventArgs.Cancel = False

        End With

    End Sub

    ''' <summary>
    ''' Data rows below the frozen rows are always editable from column 1 on. Row 1 (units) and row
    ''' 2 (data) get their combo lists or are locked, depending on the form usage and the column's
    ''' data type.
    ''' </summary>
    Private Sub GRD_Data_BeforeEdit(eventSender As Object, eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Data.BeforeEdit

        Dim ThisDataType As colDataTypeEnum
        ' In EXE mode, runtime errors in this handler are skipped instead of raised.
        If EXE_Mode = True Then
            On Error Resume Next
        End If

        With GRD_Data

            eventArgs.Cancel = False
            ' Clearing ComboList first keeps the list of a previously edited cell from appearing
            ' in this one.
            .ComboList = ""

            If eventArgs.Col < 1 Then
                eventArgs.Cancel = True
                Exit Sub
            End If

            If eventArgs.Row > .FrozenRows Then
                'do nothing
            Else
                Select Case eventArgs.Row
                    Case 1    'units row
                        ' Usages with fixed parameters lock the units row; other usages lock
                        ' K-variable columns and build the parameter list for the rest.
                        Select Case mvarFormUsageType
                            Case formusageEnum.formusageFluidProperties, formusageEnum.formusagePipeProperties, formusageEnum.formusageInsulationProperties, formusageEnum.formusageSpecialValve, formusageEnum.formusageSolidProperties, formusageEnum.formusageNSLPowerLaw, formusageEnum.formusageNSLBinghamPlastic
                                eventArgs.Cancel = True
                            Case Else
                                Select Case ColDataType(eventArgs.Col)
                                    Case colDataTypeEnum.colDataTypeKVariable
                                        eventArgs.Cancel = True
                                    Case Else
                                        SetGridParameterComboBoxLists(eventArgs.Col, eventArgs.Cancel)
                                End Select
                        End Select
                        If eventArgs.Cancel = True Then Exit Sub

                    Case 2    'data row
                        Select Case mvarFormUsageType
                            ' For pipe, insulation and solid usages, a column gets a units list if
                            ' it is tied to a property object (index 0 or more) or holds
                            ' temperature; any other column is locked.
                            Case formusageEnum.formusagePipeProperties, formusageEnum.formusageInsulationProperties, formusageEnum.formusageSolidProperties 'pipe roughness
                                If ColPropertyObjIndex(eventArgs.Col) >= 0 Then
                                    SetGridParameterUnitsComboBoxLists(eventArgs.Col, eventArgs.Cancel)
                                Else
                                    If ColDataType(eventArgs.Col) = colDataTypeEnum.colDataTypeTemperature Then
                                        SetGridParameterUnitsComboBoxLists(eventArgs.Col, eventArgs.Cancel)
                                    Else
                                        eventArgs.Cancel = True
                                    End If
                                End If

                            Case formusageEnum.formusageFluidProperties   'fluid properties uses properties
                                If ColPropertyObjIndex(eventArgs.Col) >= 0 Then
                                    SetGridParameterUnitsComboBoxLists(eventArgs.Col, eventArgs.Cancel)
                                Else
                                    If ColDataType(eventArgs.Col) = colDataTypeEnum.colDataTypeTemperature Then
                                        SetGridParameterUnitsComboBoxLists(eventArgs.Col, eventArgs.Cancel)
                                    Else
                                        eventArgs.Cancel = True
                                    End If
                                End If

                            ' The special valve form never lets row 2 be edited.
                            Case formusageEnum.formusageSpecialValve
                                eventArgs.Cancel = True

                            Case Else
                                ' For all remaining usages, only K-variable columns are locked in
                                ' row 2; every other column gets a units list.
                                ThisDataType = ColDataType(eventArgs.Col)
                                Select Case ThisDataType
                                    Case colDataTypeEnum.colDataTypeKVariable
                                        eventArgs.Cancel = True
                                    Case Else
                                        SetGridParameterUnitsComboBoxLists(eventArgs.Col, eventArgs.Cancel)
                                End Select
                        End Select
                        If eventArgs.Cancel = True Then Exit Sub
                End Select
            End If
        End With

    End Sub

    Private Sub GRD_Data_KeyDownEdit(eventSender As Object, eventArgs As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_Data.KeyDownEdit

        Dim Buffer As String

        ' Ctrl+Shift+F fills sample pump data; Ctrl+V pastes the clipboard into the grid.
        If eventArgs.KeyCode = Keys.F And eventArgs.Shift And eventArgs.Control Then
            'Autotmust match to PUMPRNG
            With GRD_Data

                ' Text in row 3, column 1 means raw data is present and only that is cleared;
                ' otherwise the whole grid is cleared.
                If Not String.IsNullOrEmpty(.TextMatrix(3, 1)) Then
                    ClearRawData(EditGridEnum.editgridData) 'in this form, constants are replaced
                    'all the time.
                Else
                    ClearGrid(EditGridEnum.editgridData)
                End If

                ' Any error while filling the sample data is swallowed, so the keystroke never
                ' raises.
                Try
                    If mvarFormUsageType = formusageEnum.formusagePump Then
                        ' Three lines of three tab-separated values fill the 3 x 3 selection of
                        ' rows 3 to 5 and columns 1 to 3 when assigned to Clip.
                        Buffer = "0" & ControlChars.Tab & "100" & ControlChars.Tab & "70"
                        Buffer = Buffer & vbCrLf & "100" & ControlChars.Tab & "90" & ControlChars.Tab & "85"
                        Buffer = Buffer & vbCrLf & "200" & ControlChars.Tab & "70" & ControlChars.Tab & "40"

                        .Select(3, 1, 5, 3)
                        .Clip = Buffer
                        ' Closes the cell editor that was open when the shortcut was pressed.
                        GRD_Data.FinishEditing(True)
                    End If
                Catch
                End Try

            End With

        ElseIf eventArgs.Modifiers = Keys.Control And eventArgs.KeyCode = Keys.V Then

            ' After pasting, the cursor returns to row 3, column 1, the first data cell.
            PasteFromClipboard(GRD_Data)
            GRD_Data.Select(3, 1)

        End If

    End Sub

    ''' <summary>
    ''' Header rows are not checked here, since their values come from combo lists. Empty text is
    ''' accepted. Non-numeric text is rejected with a message that depends on the form usage and,
    ''' for pumps, on the component type.
    ''' </summary>
    Private Sub GRD_Data_ValidateEdit(eventSender As Object, eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_Data.ValidateEdit

        Dim Msg As String
        Dim SngValue As Single

        With GRD_Data

            If eventArgs.Row <= .FrozenRows Then
                Exit Sub
            End If
            If String.IsNullOrEmpty(.EditText) = False Then
                If Single.TryParse(.EditText, SngValue) = False Then
                    Select Case mvarFormUsageType
                        Case formusageEnum.formusagePump
                            Select Case PumpCompType
                                Case pumpcomptypeEnum.pumpcomptypePump
                                    Msg = "Only real numbers are allowed for pump data. Please enter a new value."
                                Case pumpcomptypeEnum.pumpcomptypeCompressor
                                    Msg = "Only real numbers are allowed for compressorn data. Please enter a new value."
                                Case pumpcomptypeEnum.pumpcomptypeFan
                                    Msg = "Only real numbers are allowed for fan data. Please enter a new value."
                            End Select
                        Case formusageEnum.formusageNonPumpJct
                            Msg = "Only real numbers are allowed for loss factors. Please enter a new loss factor."
                        Case formusageEnum.formusageFluidProperties, formusageEnum.formusagePipeProperties, formusageEnum.formusageInsulationProperties, formusageEnum.formusageSolidProperties, formusageEnum.formusageCheckValveDecelData
                            Msg = "Only real numbers are allowed. Please enter a new value."
                        Case formusageEnum.formusageSpecialValve
                            Msg = "Only real numbers are allowed. Please enter a new value."
                        Case formusageEnum.formusageHexHeatRate
                            Msg = "Only real numbers are allowed. Please enter a new value."
                        Case formusageEnum.formusageNSLPowerLaw, formusageEnum.formusageNSLBinghamPlastic
                            Msg = "Only real numbers are allowed. Please enter a new value."
                        Case formusageEnum.formusageReliefValve
                            Msg = "Only real numbers are allowed. Please enter a new value."
                        Case Else
                            Msg = "Only real numbers are allowed. Please enter a new value."
                    End Select
                    COMMON.ShowMessage(Msg, 0, 48, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    ' Cancelling leaves the cell value unchanged.
                    eventArgs.Cancel = True
                    Exit Sub
                End If
            End If
            eventArgs.Cancel = False
        End With

    End Sub

    ''' <summary>
    ''' Both radio buttons share this handler. It acts only for the button that became checked, so
    ''' the uncheck event of the other button does nothing.
    ''' </summary>
    Private Sub OPT_ConfigurationMethod_CheckedChanged(eventSender As Object, eventArgs As EventArgs) Handles OPT_ConfigurationMethod_Simple.CheckedChanged, OPT_ConfigurationMethod_Multiple.CheckedChanged

        Dim RadioName As String

        If CType(eventSender, RadioButton).Checked = True Then
            RadioName = CType(eventSender, RadioButton).Name
            Select Case RadioName
                Case OPT_ConfigurationMethod_Simple.Name
                    PNL_PumpConfigs.Hide()
                    Me.MinimumSize = New System.Drawing.Size(New Point(610, 430))
                    Me.Width = SinglePumpFormWidth
                    EnableTabs(True)
                    ' A configOther type is kept when returning to the simple layout; any other
                    ' type becomes configSimple.
                    If mvarConfigType <> pumpconfigtype.configOther Then
                        mvarConfigType = pumpconfigtype.configSimple
                    End If
                    LBL_RefDensityAllConfigs.Visible = False
                Case OPT_ConfigurationMethod_Multiple.Name
                    ' Pending data is first submitted through the accept button. If the status is
                    ' still not NONE afterwards, the simple option is re-checked, which runs this
                    ' handler again through the simple branch and aborts the switch.
                    If PumpConfigDataStatus <> ConfigStatus.statusNONE Then
                        BTN_Accept_Click(BTN_Accept, New EventArgs())
                        If PumpConfigDataStatus <> ConfigStatus.statusNONE Then
                            OPT_ConfigurationMethod_Simple.Checked = True
                            Exit Sub
                        End If
                    End If
                    PNL_PumpConfigs.Show()
                    Me.MinimumSize = New System.Drawing.Size(New Point(795, 520))
                    Me.Width = MultiplePumpFormWidth
                    ' With exactly one configuration it becomes current and the tabs stay usable;
                    ' otherwise no configuration is current and the tabs stay disabled until one
                    ' is picked in the tree.
                    If mvarNumPumpConfigs = 1 Then
                        mvarCurrentConfig = 1
                        EnableTabs(True)
                    Else
                        mvarCurrentConfig = 0
                        EnableTabs(False)
                    End If
                    mvarConfigType = pumpconfigtype.configMultiple
                    ' The tree is rebuilt before the current configuration is highlighted, so the
                    ' highlight applies to the new nodes.
                    BuildConfigTree()
                    HighlightCurrentConfig(True)
                    LBL_RefDensityAllConfigs.Visible = True
                    ' The button flash runs only when the form is not loading.
                    If LoadFlag = False Then ButtonFlash(True) 'left over from 5.3 program - not labeled
            End Select
        End If

    End Sub

    Private Sub TAB_Data_SelectedIndexChanged(eventSender As Object, eventArgs As EventArgs) Handles TAB_Data.SelectedPageChanged
        ' Static keeps LastTab across calls; it is initialised once from the current tab index,
        ' then updated on every page change.
        Static LastTab As Integer = TAB_Data.SelectedIndex
        LastTab = TAB_Data.SelectedIndex
    End Sub

    ''' <summary>
    ''' Selecting the root or a node with children clears the configuration fields, leaves no
    ''' current configuration, and disables the tabs and Delete. Selecting a leaf takes the
    ''' configuration number from its Tag, loads that data and sets the status to view.
    ''' </summary>
    Private Sub TVW_PumpConfigs_ClickEvent(eventSender As Object, eventArgs As EventArgs) Handles TVW_PumpConfigs.AfterSelect

        If EXE_Mode = True Then
            On Error Resume Next
        End If

        If TVW_PumpConfigs.SelectedNode.Nodes.Count > 0 Or TVW_PumpConfigs.SelectedNode.Parent Is Nothing Then
            ClearPumpConfig()
            mvarCurrentConfig = 0
            EnableTabs(False)
            BTN_Delete.Enabled = False
        Else
            BTN_Delete.Enabled = True
            mvarCurrentConfig = CInt(TVW_PumpConfigs.SelectedNode.Tag)
            LoadConfigData()
            PumpConfigDataStatus = ConfigStatus.statusView
        End If

    End Sub

    Private Sub TXT_ConfigName_TextChanged(eventSender As Object, eventArgs As EventArgs) Handles TXT_ConfigName.TextChanged
        ' Any status up to editing becomes editing; curve-done or view becomes other-data; any
        ' other status is left as it is.
        Select Case PumpConfigDataStatus
            Case Is <= ConfigStatus.statusEditing
                PumpConfigDataStatus = ConfigStatus.statusEditing
            Case ConfigStatus.statusCurveDone, ConfigStatus.statusView
                PumpConfigDataStatus = ConfigStatus.statusOtherData
        End Select
    End Sub


End Class
