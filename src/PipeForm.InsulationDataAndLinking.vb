' Moves insulation settings between the insulation row (row 4) of GRD_HeatTransfer and the
' insulation editing controls, and handles the sizing tab's constraint, cost inclusion and pipe
' linking options. TransferInsulationDataFromHTGrid reads the row and fills the controls through
' LoadInsulationDataSources and LoadInsulationDataNames. TransferInsulationDataToHTGrid writes the
' controls back, falling back to a default or to the None source when the chosen name cannot be
' found. The two transfers share HoldHTConductivity, which is captured on the way in and restored
' on the way out when the source is None. With Option Compare Text, string equality here ignores
' case, which matters when names are matched against list entries.
Option Compare Text

Imports C1.Win.C1FlexGrid.Classic
Imports System.Math
Imports DevExpress.Utils.Frames
Imports DevExpress.XtraEditors
Imports System.Windows.Forms.LinkLabel

Partial Friend Class PipeForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Selects the entry of CMB_InsulationDataSource that matches DataSource, but only when that
    ''' source is usable for the current pipe. Standard needs a pipe type with insulation data sets,
    ''' and Custom needs at least one custom insulation. A request for an unavailable source, for
    ''' example DataSource_Custom when no custom insulations exist, matches no case and leaves the
    ''' selection unchanged. None of the ByRef arguments are modified.
    ''' </summary>
    Private Sub LoadInsulationDataSources(ByRef DataSource As Integer, ByRef MaterialIndex As Integer, ByRef SizeIndex As Integer, ByRef TypeIndex As Integer)

        Dim isstd, iscst, itios As Boolean

        ' Only a positive TypeIndex reaches the pipe material list. A TypeIndex of -1 (nothing
        ' selected in CMB_Type) skips the lookup and treats standard data as unavailable.
        If TypeIndex > 0 Then
            If COMPDATA.PipeMaterialList(MaterialIndex).PipeSize(SizeIndex).PipeType(TypeIndex).NumInsulationDataSets > 0 Then itios = True Else itios = False
        Else
            itios = False
        End If

        If COMPDATA.NumCustomInsulations > 0 Then iscst = True Else iscst = False

        With CMB_InsulationDataSource
            If itios And iscst Then
                Select Case DataSource
                    Case DataSource_Standard
                        .AFTListSetSelectedItem(DataSource_Standard)
                    Case DataSource_Custom
                        .AFTListSetSelectedItem(DataSource_Custom)
                    Case DataSource_None
                        .AFTListSetSelectedItem(DataSource_None)
                End Select
            ElseIf itios Then
                Select Case DataSource
                    Case DataSource_Standard
                        .AFTListSetSelectedItem(DataSource_Standard)
                    Case DataSource_None
                        .AFTListSetSelectedItem(DataSource_None)

                End Select
            ElseIf iscst Then
                Select Case DataSource
                    Case DataSource_Custom
                        .AFTListSetSelectedItem(DataSource_Custom)
                    Case DataSource_None
                        .AFTListSetSelectedItem(DataSource_None)
                End Select
            Else
                ' With neither source available, the first list entry is selected whatever
                ' DataSource asked for.
                .SelectedItem = .AFTList(0)
            End If
        End With

    End Sub
    ''' <summary>
    ''' Fills CMB_InsulationDataName with sorted names from the chosen source and selects the one
    ''' equal to NameDataSource. Items is sized for the custom count and indexed from 1, with slot 0
    ''' unused; the standard branch enlarges it when needed. HoldIndex converts the 1-based array
    ''' position to the 0-based list position. If no name matches, it stays 0 and the first entry is
    ''' selected; if a name repeats, the last match wins.
    ''' </summary>
    Private Sub LoadInsulationDataNames(ByRef DataSource As Integer, ByRef NameDataSource As String, ByRef MaterialIndex As Integer, ByRef SizeIndex As Integer, ByRef TypeIndex As Integer)

        Dim Cnt1, NumDBItems, HoldIndex As Integer
        Dim Items(COMPDATA.NumCustomInsulations) As String

        With CMB_InsulationDataName
            HoldIndex = 0
            ' Entries are added between BindStart and BindEnd, and the selection is set only after
            ' BindEnd.
            .BindStart()
            Select Case DataSource
                Case DataSource_Standard
                    'Load the listbox with Data Base Data set names.
                    With COMPDATA.PipeMaterialList(MaterialIndex).PipeSize(SizeIndex).PipeType(TypeIndex)
                        NumDBItems = .NumInsulationDataSets
                        ' Example: with 2 custom insulations, Items has bounds 0 to 2, so a pipe
                        ' type with 5 data sets triggers ReDim Items(5) and slots 1 to 5 become
                        ' writable.
                        If NumDBItems > UBound(Items) Then ReDim Items(NumDBItems)
                        For Cnt1 = 1 To NumDBItems
                            ' Each displayed name is the description followed by its database name
                            ' suffix, so NameDataSource must match this combined text to be found.
                            Items(Cnt1) = .InsulationDescription(Cnt1) & .InsulationDatabaseNameAppend(Cnt1)
                        Next Cnt1
                    End With
                    ' The sort is given the item count, and only slots 1 to NumDBItems are listed
                    ' afterwards.
                    Call Sort_String_Array(Items, NumDBItems)
                    If NumDBItems <= 0 Then
                        ' An empty source still gets one blank entry, so AFTList(0) exists for the
                        ' selection below.
                        .AFTListAdd("")
                    Else
                        For Cnt1 = 1 To NumDBItems
                            .AFTListAdd(Items(Cnt1))
                            ' Under Option Compare Text this match ignores case. Example: for the
                            ' sorted list A, B, C and NameDataSource b, HoldIndex becomes 1 and B
                            ' is selected.
                            If Items(Cnt1) = NameDataSource Then
                                HoldIndex = Cnt1 - 1
                            End If
                        Next Cnt1
                    End If
                    .BindEnd()
                    .SelectedItem = .AFTList(HoldIndex)
                Case DataSource_Custom
                    ' No ReDim is needed here because Items was declared with exactly
                    ' NumCustomInsulations as its upper bound.
                    NumDBItems = COMPDATA.NumCustomInsulations
                    For Cnt1 = 1 To NumDBItems
                        With COMPDATA.CustomInsulationObj(Cnt1)
                            Items(Cnt1) = .Name
                        End With
                    Next Cnt1
                    Call Sort_String_Array(Items, NumDBItems)
                    If NumDBItems <= 0 Then
                        .AFTListAdd("")
                    Else
                        For Cnt1 = 1 To NumDBItems
                            .AFTListAdd(Items(Cnt1))
                            If Items(Cnt1) = NameDataSource Then
                                HoldIndex = Cnt1 - 1
                            End If
                        Next Cnt1
                    End If
                    .BindEnd()
                    .SelectedItem = .AFTList(HoldIndex)
                ' The None source lists only a blank entry and sets no selection.
                Case DataSource_None
                    .AFTListAdd("")
                    .BindEnd()
            End Select
        End With

    End Sub
    ''' <summary>
    ''' Copies the insulation row of GRD_HeatTransfer into the insulation controls. A checked row
    ''' fills the type, source, name, thickness and units controls and remembers the insulation
    ''' column text in HoldHTConductivity. An unchecked row resets the type to index 0 and clears
    ''' and disables the other insulation controls.
    ''' </summary>
    Private Sub TransferInsulationDataFromHTGrid()


        Dim MatIndex, TypeIndex, SizeIndex, Cnt1, Ret1 As Integer
        Dim ret As Boolean
        MatIndex = CMB_Material.AFTListSelectedValue
        ' A combo with no selected item yields -1, which LoadInsulationDataSources treats as
        ' having no standard data when it is the type index.
        If CMB_Size.SelectedItem Is Nothing Then SizeIndex = -1 Else SizeIndex = CMB_Size.AFTListSelectedValue
        If CMB_Type.SelectedItem Is Nothing Then TypeIndex = -1 Else TypeIndex = CMB_Type.AFTListSelectedValue

        ' LoadInsulationTypes runs before CMB_InsulationType.SelectedIndex is assigned below.
        Call LoadInsulationTypes()

        With GRD_HeatTransfer
            'Transferring from line 4 in the heat transfer grid. -- Insulation.
            Cnt1 = 4
            ' Row 4 columns read here are 1 for the check box, 2 for the source text, 3 for the
            ' insulation name and 4 for the thickness. RowData -1 marks the value form and any
            ' other value the thickness form, mirroring what TransferInsulationDataToHTGrid
            ' writes.
            If .Cell(CellPropertySettings.flexcpChecked, Cnt1, 1) = CellCheckedSettings.flexChecked Then
                'Transfer data to the insulation controls. Note that box must be checked on the model screen for this procedure to be used!
                If .RowData(Cnt1) = -1 Then
                    'Transfer for the u-value case.
                    CMB_InsulationType.SelectedIndex = INSULATION_VALUE
                Else
                    'Transfer for the R-value case.
                    CMB_InsulationType.SelectedIndex = INSULATION_THICKNESS
                End If
                ' KSourceIndex turns the source text in column 2 into one of the DataSource
                ' constants used by both loaders.
                Ret1 = KSourceIndex(.Cell(CellPropertySettings.flexcpText, Cnt1, 2))
                Call LoadInsulationDataSources(Ret1, MatIndex, SizeIndex, TypeIndex)
                Ret1 = KSourceIndex(.Cell(CellPropertySettings.flexcpText, Cnt1, 2))
                ' The grid's name in column 3 is passed as NameDataSource so the loader can
                ' preselect it.
                Call LoadInsulationDataNames(Ret1, .TextMatrix(Cnt1, 3), MatIndex, SizeIndex, TypeIndex)
                ' Assigning Text afterwards shows the stored name even when it is not among the
                ' loaded entries.
                CMB_InsulationDataName.Text = .TextMatrix(Cnt1, 3)
                ' A blank thickness stays blank; otherwise the text is converted to Single and
                ' formatted back through ToSTR before display.
                If EmptyString(.Cell(CellPropertySettings.flexcpText, Cnt1, 4)) Then
                    TXT_InsulationThickness.Text = ""
                Else
                    TXT_InsulationThickness.Text = ToSTR(CSingle(.Cell(CellPropertySettings.flexcpText, Cnt1, 4), False, False))
                End If
                ' The units combo is matched to the unit text held in the grid's units row under
                ' the thickness column; the Boolean result is not used.
                ret = Change_ComboBox_ListIndex(CMB_InsulationThicknessUnits, GRD_HeatTransfer.TextMatrix(Row_Number_Units, Col_HT_Thickness), False, False, False)
                'Store the conductivity to know if the "custom" fields were modified.
                HoldHTConductivity = GRD_HeatTransfer.TextMatrix(4, Col_HT_Insulation)
            Else
                ' For an unchecked row, the source and name lists are rebound with no entries
                ' added between BindStart and BindEnd, and the thickness controls are cleared and
                ' disabled.
                CMB_InsulationType.SelectedIndex = 0
                LBL_InsulationDataSource.Enabled = False
                CMB_InsulationDataSource.BindStart()
                CMB_InsulationDataSource.BindEnd()
                CMB_InsulationDataSource.Enabled = False
                LBL_InsulationDataName.Enabled = False
                CMB_InsulationDataName.Enabled = False
                CMB_InsulationDataName.BindStart()
                CMB_InsulationDataName.BindEnd()
                LBL_InsulationThickness.Enabled = False
                TXT_InsulationThickness.Text = ""
                TXT_InsulationThickness.Enabled = False
                CMB_InsulationThicknessUnits.Enabled = False
            End If
        End With
    End Sub
    ''' <summary>
    ''' Writes the insulation controls back to row 4 of GRD_HeatTransfer, the reverse of
    ''' TransferInsulationDataFromHTGrid. When the chosen standard or custom name cannot be
    ''' resolved, the source cell is switched to the None entry and the insulation cell is blanked
    ''' rather than keeping the unmatched name.
    ''' </summary>
    Private Sub TransferInsulationDataToHTGrid()

        Dim Ret1, MatIndex, TypeIndex, SizeIndex As Integer
        Dim buf As String
        Dim ret As Boolean
        MatIndex = CMB_Material.AFTListSelectedValue
        If CMB_Size.SelectedItem Is Nothing Then SizeIndex = -1 Else SizeIndex = CMB_Size.AFTListSelectedValue
        If CMB_Type.SelectedItem Is Nothing Then TypeIndex = -1 Else TypeIndex = CMB_Type.AFTListSelectedValue

        With GRD_HeatTransfer
            ' With no insulation chosen, only the thickness units are reset to the preferred
            ' thickness unit; row 4, including its check box, is left as it was.
            If CMB_InsulationType.SelectedIndex = CMB_InsulationType.AFTListGetIndex(INSULATION_NONE) Then
                'Must reset the units back if the insulation is not required.
                ret = Change_ComboBox_ListIndex(CMB_InsulationThicknessUnits, COMPDATA.ParameterData.PreferredUnits(Parameter_Thickness), False, False, False)
            Else
                'Transferring to line 4 in the heat transfer grid.
                .Cell(CellPropertySettings.flexcpChecked, 4, 1) = CellCheckedSettings.flexChecked
                ' The units row under the thickness column takes the selected unit text, which
                ' TransferInsulationDataFromHTGrid reads back into the same combo.
                .TextMatrix(Row_Number_Units, Col_HT_Thickness) = CMB_InsulationThicknessUnits.Text

                ' RowData -1 marks the value form and 0 the thickness form; any other selection
                ' leaves RowData unchanged.
                Select Case CMB_InsulationType.AFTListSelectedValue
                    Case INSULATION_VALUE
                        GRD_HeatTransfer.RowData(4) = -1
                    Case INSULATION_THICKNESS
                        GRD_HeatTransfer.RowData(4) = 0
                End Select
                ' The source text is written first and may be overwritten below with the None
                ' entry's name.
                GRD_HeatTransfer.TextMatrix(4, Col_HT_Source) = CMB_InsulationDataSource.Text
                ' For None, the insulation cell gets back the text saved in HoldHTConductivity
                ' when the controls were last loaded from the grid.
                Select Case KSourceIndex(CMB_InsulationDataSource.Text)
                    Case DataSource_None
                        'Fill in from something from a previous state that may have been altered and their is now no connection.
                        GRD_HeatTransfer.TextMatrix(4, Col_HT_Insulation) = HoldHTConductivity
                    Case DataSource_Standard
                        If Not EmptyString(CMB_InsulationDataName.Text) Then
                            If TypeIndex > 0 Then
                                ' A positive result is treated as a match. A name that is not
                                ' found falls back to InsulationDataSetDefault if the pipe type
                                ' has any data sets.
                                Ret1 = COMPDATA.PipeMaterialList(MatIndex).PipeSize(SizeIndex).PipeType(TypeIndex).InsulationDataSetIndex(CMB_InsulationDataName.Text, -1, True)
                                If Ret1 > 0 Then
                                    GRD_HeatTransfer.TextMatrix(4, Col_HT_Insulation) = CMB_InsulationDataName.Text
                                Else
                                    'Instead of assuming the 1st item when available even when the 2nd will always be none, check if and use the first available.
                                    If COMPDATA.PipeMaterialList(MatIndex).PipeSize(SizeIndex).PipeType(TypeIndex).NumInsulationDataSets > 0 Then
                                        'Use the first available, exclude the "None"
                                        GRD_HeatTransfer.TextMatrix(4, Col_HT_Insulation) = COMPDATA.PipeMaterialList(MatIndex).PipeSize(SizeIndex).PipeType(TypeIndex).InsulationDataSetDefault
                                    Else
                                        ' The None name comes from the source list entry at
                                        ' position DataSource_None, which relies on the list order
                                        ' matching the DataSource constants.
                                        GRD_HeatTransfer.TextMatrix(4, Col_HT_Source) = CMB_InsulationDataSource.AFTList(DataSource_None).Name
                                        GRD_HeatTransfer.TextMatrix(4, Col_HT_Insulation) = ""
                                    End If
                                End If
                            Else
                                ' Without a selected pipe type (TypeIndex -1 or 0), standard data
                                ' cannot be checked, so the row is switched to None.
                                GRD_HeatTransfer.TextMatrix(4, Col_HT_Source) = CMB_InsulationDataSource.AFTList(DataSource_None).Name
                                GRD_HeatTransfer.TextMatrix(4, Col_HT_Insulation) = ""
                            End If
                        Else
                            ' An empty name blanks the insulation cell but keeps the chosen source
                            ' text.
                            GRD_HeatTransfer.TextMatrix(4, Col_HT_Insulation) = ""
                        End If
                    Case DataSource_Custom
                        If Not EmptyString(CMB_InsulationDataName.Text) Then
                            ' GetCustomInsulationIndex counts as found only when positive;
                            ' otherwise the row falls back to None, as in the standard case.
                            Ret1 = GetCustomInsulationIndex(CMB_InsulationDataName.Text)
                            If Ret1 > 0 Then
                                GRD_HeatTransfer.TextMatrix(4, Col_HT_Insulation) = CMB_InsulationDataName.Text
                            Else
                                GRD_HeatTransfer.TextMatrix(4, Col_HT_Source) = CMB_InsulationDataSource.AFTList(DataSource_None).Name
                                GRD_HeatTransfer.TextMatrix(4, Col_HT_Insulation) = ""
                            End If
                        Else
                            GRD_HeatTransfer.TextMatrix(4, Col_HT_Insulation) = ""
                        End If

                End Select
                buf = TXT_InsulationThickness.Text
                ' Only a positive thickness is stored, as the text typed. Example: 2.5 is written
                ' as entered, while 0 or a negative value leaves the cell blank.
                If CSingle(buf, False, False) > 0 Then
                    GRD_HeatTransfer.TextMatrix(4, Col_HT_Thickness) = TXT_InsulationThickness.Text
                Else
                    GRD_HeatTransfer.TextMatrix(4, Col_HT_Thickness) = ""
                End If

                ' Row visibility and background colours are refreshed only after every cell of row
                ' 4 has been written.
                Call SetVisibleHTGridRows()

                Call SetGridBackColors()

            End If
        End With
    End Sub
    ''' <summary>
    ''' Trims the alerts tab caption and shows image 3 on it while at least one design alert is
    ''' checked, or no image (-1) when none are.
    ''' </summary>
    Friend Sub CheckDesignAlertsOnTab()
        With TAB_DesignAlerts
            .Text = TAB_DesignAlerts.Text.Trim
            If LST_DesignAlerts.CheckedItems.Count > 0 Then
                .ImageIndex = 3
            Else
                .ImageIndex = -1
            End If
        End With
    End Sub
#Region "Constraint Buttons Click"
    ''' <summary>
    ''' Passes -1 to ListSelect for the All button, then reports the optimize choice (0 do not
    ''' optimize, 1 optimize), the cost choice (0 do not include, 1 report only, 2 all) and the
    ''' selected constraint count to CheckOptimizationOnTab. Example: Optimize, Report only and 3
    ''' selected constraints give (TAB_Sizing, 1, 1, 3).
    ''' </summary>
    Private Sub BTN_SelectConstraint_All_Click(sender As Object, e As EventArgs) Handles BTN_SelectConstraint_All.Click
        Call ListSelect(-1, LST_Constraints, True)
        ' If no optimize option or no cost option is checked, CheckOptimizationOnTab is not
        ' called.
        If OPT_Optimize_DoNotOptimize.Checked Then
            If OPT_IncludeCost_DoNotInclude.Checked Then
                Call CheckOptimizationOnTab(TAB_Sizing, 0, 0, LST_Constraints.SelectedIndices.Count)
            ElseIf OPT_IncludeCost_ReportOnly.Checked Then
                Call CheckOptimizationOnTab(TAB_Sizing, 0, 1, LST_Constraints.SelectedIndices.Count)
            ElseIf OPT_IncludeCost_All.Checked Then
                Call CheckOptimizationOnTab(TAB_Sizing, 0, 2, LST_Constraints.SelectedIndices.Count)
            End If
        ElseIf OPT_Optimize_Optimize.Checked Then
            If OPT_IncludeCost_DoNotInclude.Checked Then
                Call CheckOptimizationOnTab(TAB_Sizing, 1, 0, LST_Constraints.SelectedIndices.Count)
            ElseIf OPT_IncludeCost_ReportOnly.Checked Then
                Call CheckOptimizationOnTab(TAB_Sizing, 1, 1, LST_Constraints.SelectedIndices.Count)
            ElseIf OPT_IncludeCost_All.Checked Then
                Call CheckOptimizationOnTab(TAB_Sizing, 1, 2, LST_Constraints.SelectedIndices.Count)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mode 0 is passed to ListSelect for this button; the tab refresh that follows uses the same
    ''' codes as the All button.
    ''' </summary>
    Private Sub BTN_SelectConstraint_None_Click(sender As Object, e As EventArgs) Handles BTN_SelectConstraint_None.Click
        Call ListSelect(0, LST_Constraints, True)
        If OPT_Optimize_DoNotOptimize.Checked Then
            If OPT_IncludeCost_DoNotInclude.Checked Then
                Call CheckOptimizationOnTab(TAB_Sizing, 0, 0, LST_Constraints.SelectedIndices.Count)
            ElseIf OPT_IncludeCost_ReportOnly.Checked Then
                Call CheckOptimizationOnTab(TAB_Sizing, 0, 1, LST_Constraints.SelectedIndices.Count)
            ElseIf OPT_IncludeCost_All.Checked Then
                Call CheckOptimizationOnTab(TAB_Sizing, 0, 2, LST_Constraints.SelectedIndices.Count)
            End If
        ElseIf OPT_Optimize_Optimize.Checked Then
            If OPT_IncludeCost_DoNotInclude.Checked Then
                Call CheckOptimizationOnTab(TAB_Sizing, 1, 0, LST_Constraints.SelectedIndices.Count)
            ElseIf OPT_IncludeCost_ReportOnly.Checked Then
                Call CheckOptimizationOnTab(TAB_Sizing, 1, 1, LST_Constraints.SelectedIndices.Count)
            ElseIf OPT_IncludeCost_All.Checked Then
                Call CheckOptimizationOnTab(TAB_Sizing, 1, 2, LST_Constraints.SelectedIndices.Count)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mode 1 is passed for Invert, so the count sent to CheckOptimizationOnTab depends on the
    ''' selection that existed before the click.
    ''' </summary>
    Private Sub BTN_SelectConstraint_Invert_Click(sender As Object, e As EventArgs) Handles BTN_SelectConstraint_Invert.Click
        Call ListSelect(1, LST_Constraints, True)
        If OPT_Optimize_DoNotOptimize.Checked Then
            If OPT_IncludeCost_DoNotInclude.Checked Then
                Call CheckOptimizationOnTab(TAB_Sizing, 0, 0, LST_Constraints.SelectedIndices.Count)
            ElseIf OPT_IncludeCost_ReportOnly.Checked Then
                Call CheckOptimizationOnTab(TAB_Sizing, 0, 1, LST_Constraints.SelectedIndices.Count)
            ElseIf OPT_IncludeCost_All.Checked Then
                Call CheckOptimizationOnTab(TAB_Sizing, 0, 2, LST_Constraints.SelectedIndices.Count)
            End If
        ElseIf OPT_Optimize_Optimize.Checked Then
            If OPT_IncludeCost_DoNotInclude.Checked Then
                Call CheckOptimizationOnTab(TAB_Sizing, 1, 0, LST_Constraints.SelectedIndices.Count)
            ElseIf OPT_IncludeCost_ReportOnly.Checked Then
                Call CheckOptimizationOnTab(TAB_Sizing, 1, 1, LST_Constraints.SelectedIndices.Count)
            ElseIf OPT_IncludeCost_All.Checked Then
                Call CheckOptimizationOnTab(TAB_Sizing, 1, 2, LST_Constraints.SelectedIndices.Count)
            End If
        End If
    End Sub
#End Region
#Region "Pipe Optimization"
    ''' <summary>
    ''' SetupCostDBAndSizeRangeSet runs first, and then the sizing tab is refreshed with the same
    ''' 0/1 and 0/1/2 codes used by the constraint buttons.
    ''' </summary>
    Private Sub OPT_IncludeCost_All_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_IncludeCost_All.CheckedChanged
        If OPT_IncludeCost_All.Checked = False Then Exit Sub 'This event can be fired twice. Once for the radio button becoming checked and again for it becoming unchecked.

        Call SetupCostDBAndSizeRangeSet()

        If OPT_Optimize_DoNotOptimize.Checked Then
            If OPT_IncludeCost_DoNotInclude.Checked Then
                Call CheckOptimizationOnTab(TAB_Sizing, 0, 0, LST_Constraints.SelectedIndices.Count)
            ElseIf OPT_IncludeCost_ReportOnly.Checked Then
                Call CheckOptimizationOnTab(TAB_Sizing, 0, 1, LST_Constraints.SelectedIndices.Count)
            ElseIf OPT_IncludeCost_All.Checked Then
                Call CheckOptimizationOnTab(TAB_Sizing, 0, 2, LST_Constraints.SelectedIndices.Count)
            End If
        ElseIf OPT_Optimize_Optimize.Checked Then
            If OPT_IncludeCost_DoNotInclude.Checked Then
                Call CheckOptimizationOnTab(TAB_Sizing, 1, 0, LST_Constraints.SelectedIndices.Count)
            ElseIf OPT_IncludeCost_ReportOnly.Checked Then
                Call CheckOptimizationOnTab(TAB_Sizing, 1, 1, LST_Constraints.SelectedIndices.Count)
            ElseIf OPT_IncludeCost_All.Checked Then
                Call CheckOptimizationOnTab(TAB_Sizing, 1, 2, LST_Constraints.SelectedIndices.Count)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same sequence as the All cost option: cost setup first, then the sizing tab refresh.
    ''' </summary>
    Private Sub OPT_IncludeCost_DoNotInclude_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_IncludeCost_DoNotInclude.CheckedChanged
        If OPT_IncludeCost_DoNotInclude.Checked = False Then Exit Sub 'This event can be fired twice. Once for the radio button becoming checked and again for it becoming unchecked.

        Call SetupCostDBAndSizeRangeSet()

        If OPT_Optimize_DoNotOptimize.Checked Then
            If OPT_IncludeCost_DoNotInclude.Checked Then
                Call CheckOptimizationOnTab(TAB_Sizing, 0, 0, LST_Constraints.SelectedIndices.Count)
            ElseIf OPT_IncludeCost_ReportOnly.Checked Then
                Call CheckOptimizationOnTab(TAB_Sizing, 0, 1, LST_Constraints.SelectedIndices.Count)
            ElseIf OPT_IncludeCost_All.Checked Then
                Call CheckOptimizationOnTab(TAB_Sizing, 0, 2, LST_Constraints.SelectedIndices.Count)
            End If
        ElseIf OPT_Optimize_Optimize.Checked Then
            If OPT_IncludeCost_DoNotInclude.Checked Then
                Call CheckOptimizationOnTab(TAB_Sizing, 1, 0, LST_Constraints.SelectedIndices.Count)
            ElseIf OPT_IncludeCost_ReportOnly.Checked Then
                Call CheckOptimizationOnTab(TAB_Sizing, 1, 1, LST_Constraints.SelectedIndices.Count)
            ElseIf OPT_IncludeCost_All.Checked Then
                Call CheckOptimizationOnTab(TAB_Sizing, 1, 2, LST_Constraints.SelectedIndices.Count)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same sequence for Report only: cost setup first, then the sizing tab refresh.
    ''' </summary>
    Private Sub OPT_IncludeCost_ReportOnly_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_IncludeCost_ReportOnly.CheckedChanged
        If OPT_IncludeCost_ReportOnly.Checked = False Then Exit Sub 'This event can be fired twice. Once for the radio button becoming checked and again for it becoming unchecked.

        Call SetupCostDBAndSizeRangeSet()

        If OPT_Optimize_DoNotOptimize.Checked Then
            If OPT_IncludeCost_DoNotInclude.Checked Then
                Call CheckOptimizationOnTab(TAB_Sizing, 0, 0, LST_Constraints.SelectedIndices.Count)
            ElseIf OPT_IncludeCost_ReportOnly.Checked Then
                Call CheckOptimizationOnTab(TAB_Sizing, 0, 1, LST_Constraints.SelectedIndices.Count)
            ElseIf OPT_IncludeCost_All.Checked Then
                Call CheckOptimizationOnTab(TAB_Sizing, 0, 2, LST_Constraints.SelectedIndices.Count)
            End If
        ElseIf OPT_Optimize_Optimize.Checked Then
            If OPT_IncludeCost_DoNotInclude.Checked Then
                Call CheckOptimizationOnTab(TAB_Sizing, 1, 0, LST_Constraints.SelectedIndices.Count)
            ElseIf OPT_IncludeCost_ReportOnly.Checked Then
                Call CheckOptimizationOnTab(TAB_Sizing, 1, 1, LST_Constraints.SelectedIndices.Count)
            ElseIf OPT_IncludeCost_All.Checked Then
                Call CheckOptimizationOnTab(TAB_Sizing, 1, 2, LST_Constraints.SelectedIndices.Count)
            End If
        End If
    End Sub
#End Region
#Region "Pipe Linking"
    ''' <summary>
    ''' Unlike the other linking handlers, this one does nothing while LoadFlag is False. Choosing
    ''' no link disables both link combos and re-enables the size range list.
    ''' </summary>
    Private Sub OPT_Linking_NoLink_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_Linking_NoLink.CheckedChanged
        If LoadFlag = False Then Exit Sub
        If OPT_Linking_NoLink.Checked = False Then Exit Sub 'May fire twice (checked and unchecked). We want the checked state!

        CMB_LinkToPipe.Enabled = False
        CMB_LinkDependentToPipe.Enabled = False
        LBL_SizeRange.Enabled = True
        LST_SizeRanges.Enabled = True

        Call SetOptControls()
    End Sub
    ''' <summary>
    ''' Link basis gives the same control states as no link, but without the LoadFlag check.
    ''' </summary>
    Private Sub OPT_Linking_LinkBasis_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_Linking_LinkBasis.CheckedChanged
        If OPT_Linking_LinkBasis.Checked = False Then Exit Sub 'May fire twice (checked and unchecked). We want the checked state!

        CMB_LinkToPipe.Enabled = False
        CMB_LinkDependentToPipe.Enabled = False
        LBL_SizeRange.Enabled = True
        LST_SizeRanges.Enabled = True

        Call SetOptControls()
    End Sub
    ''' <summary>
    ''' Linking to a pipe enables only CMB_LinkToPipe, disables the size range list, and preselects
    ''' the first pipe when the list has any entries.
    ''' </summary>
    Private Sub OPT_Linking_LinkToPipe_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_Linking_LinkToPipe.CheckedChanged
        If OPT_Linking_LinkToPipe.Checked = False Then Exit Sub 'May fire twice (checked and unchecked). We want the checked state!

        CMB_LinkToPipe.Enabled = True
        CMB_LinkDependentToPipe.Enabled = False
        LBL_SizeRange.Enabled = False
        LST_SizeRanges.Enabled = False
        If CMB_LinkToPipe.AFTList.Count > 0 Then CMB_LinkToPipe.SelectedIndex = 0

        Call SetOptControls()
    End Sub

    ''' <summary>
    ''' Mirrors the link-to-pipe case for CMB_LinkDependentToPipe; SetOptControls runs after the
    ''' enabled states are set.
    ''' </summary>
    Private Sub OPT_Linking_DependentDesignCase_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_Linking_DependentDesignCase.CheckedChanged
        If OPT_Linking_DependentDesignCase.Checked = False Then Exit Sub 'May fire twice (checked and unchecked). We want the checked state!


        CMB_LinkDependentToPipe.Enabled = True
        CMB_LinkToPipe.Enabled = False
        LBL_SizeRange.Enabled = False
        LST_SizeRanges.Enabled = False
        If CMB_LinkDependentToPipe.AFTList.Count > 0 Then CMB_LinkDependentToPipe.SelectedIndex = 0

        Call SetOptControls()
    End Sub
#End Region
End Class
