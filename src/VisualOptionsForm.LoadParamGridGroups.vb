' Builds the checkbox parameter lists in the pipe and junction results grids, and loads and edits
' the color map table of the visual options form. Each loader adds an outline header and then one
' row per parameter or design requirement. Each row is tagged with a "group|index" string, and its
' check is set from the stored visual settings in OUTPUT. At the end, the loader syncs the header
' checkbox from its children. Rows are always appended at the end of the grid, and
' Initialize_GRD_Results empties a grid so a load can start over. The color map code copies stored
' maps into the 1-based arrays ColorMapValue, ColorMapOperator and ColorMapColor, and the grid
' edit handlers keep those arrays and the grid rows in step through SortGridAndArrays. Option
' Compare Text makes the string = and Select Case comparisons below ignore case.
Option Compare Text

#Region "Imports"
Imports C1.Win.C1FlexGrid.Classic
#End Region

Friend Partial Class VisualOptionsForm
    Inherits System.Windows.Forms.Form

#Region "Memeber Variables"

#End Region

#Region "Load Map Options Form"
#Region "Load Form Option Grid Methods"

    ''' <summary>
    ''' Adds one group of parameters to the pipe grid when isPipe is True, and to the junction grid
    ''' otherwise, taking names straight from ParamGroup in index order. Rows come out sorted by
    ''' control name because they pass through a SortedList. Each row's tag keeps the group number
    ''' and the ParamGroup index so that the check state can be looked up again.
    ''' </summary>
    Private Sub LoadParamGridGroupFromParamObject(ByVal GroupName As String,
                                               ByVal GroupEnum As OutputParamGroupEnum,
                                               ByVal NumParams As Integer,
                                               ByVal ParamGroup() As COutputParam,
                                               ByVal isInputParam As Boolean,
                                               ByVal isPipe As Boolean)
        'This subroutine works fine for the green connection input, green pipe input, and green pressure output fields
        'This subroutine will NOT work for the square output data fields.
        Dim GridRowCount As Integer
        ' Keyed by OutputCtrlName. Add throws on a repeated name and nothing here catches it, so
        ' names within one group must differ.
        Dim ItemDictionary As SortedList(Of String, String)
        Dim KVP As KeyValuePair(Of String, String)

        ' A group with no objects of its type adds nothing, not even a header.
        If GetNumObjType(GroupEnum) = 0 Then Exit Sub

        If NumParams > 0 Then
            CommonControls.AddCheckBoxGridHeaderSection(If(isPipe, GRD_PipeResults, GRD_JctResults), GroupName, 0, 0, True)
        End If
        ItemDictionary = New SortedList(Of String, String)
        ' ParamGroup is read from index 1 to NumParams, so it needs at least NumParams + 1 slots;
        ' slot 0 is never read.
        For GridRowCount = 1 To NumParams
            With ParamGroup(GridRowCount)
                ' Parameters with a negative DisplayStatus are skipped. When isInputParam is True,
                ' only parameters whose InputType equals True pass; when it is False, every
                ' parameter with a non-negative DisplayStatus passes.
                If (.DisplayStatus >= 0) And (.InputType = isInputParam Or isInputParam = False) Then
                    If isInputParam Then
                        ' Tag example: a group value of 5 and index 12 give "5|12", and the part
                        ' after the bar is parsed back when the check is set.
                        ItemDictionary.Add(.OutputCtrlName, CInt(GroupEnum).ToString & "|" & GridRowCount.ToString)
                    Else
                        If isPipe Then
                            Select Case GridRowCount
                                Case 56, 57, 114
                                    'These are not needed at this time because we aren't allowing the coloring by these parameters
                                Case Else
                                    ItemDictionary.Add(.OutputCtrlName, CInt(GroupEnum).ToString & "|" & GridRowCount.ToString)
                            End Select
                        Else
                            Select Case GridRowCount
                                Case 31, 32, 40
                                    'These are not needed at this time, as they can be displayed in the legend, but not colored or listed on the map
                                Case Else
                                    ItemDictionary.Add(.OutputCtrlName, CInt(GroupEnum).ToString & "|" & GridRowCount.ToString)
                            End Select
                        End If


                    End If
                End If
            End With

        Next
        ' Each KVP becomes the grid's last row, so Rows - 1 addresses the row just added.
        For Each KVP In ItemDictionary
            CommonControls.AddCheckBoxGridRow(If(isPipe, GRD_PipeResults, GRD_JctResults), KVP.Key, 0, 0, 0, "", True, KVP.Value)
            With If(isPipe, GRD_PipeResults, GRD_JctResults)
                ' The second argument is 0 when the output-control filter option is checked and 1
                ' otherwise. The index comes from the tag, not from the row position, because
                ' sorting by name changes the order.
                .SetCellCheck(.Rows - 1, 0, OUTPUT.GetVRParameterCheckEnum(InOutType, If(OPT_FilterParams_OutputControl.Checked, 0, 1), GroupEnum, ParamGroup, CInt(KVP.Value.Split("|"c)(1)), 0, Nothing))
            End With
        Next
        ' The group header is found from the last row added, so its checkbox reflects the rows
        ' just loaded.
        SetGroupHeaderCheckBox(If(isPipe, GRD_PipeResults, GRD_JctResults), GetGroupHeaderRowFromChildRow(If(isPipe, GRD_PipeResults, GRD_JctResults), If(isPipe, GRD_PipeResults, GRD_JctResults).Rows - 1))
    End Sub
    ''' <summary>
    ''' Empty body, so calls leave the grid unchanged.
    ''' </summary>
    Private Sub LoadParamGridGroupFromParamObjectTransient(ByVal GroupName As String, ByVal GroupEnum As OutputParamGroupEnum,
                                                      ByVal NumParams As Integer, ByVal ParamGroup() As COutputParam, ByVal isPipe As Boolean)

    End Sub
    ''' <summary>
    ''' Works like LoadParamGridGroupFromParamObject but walks DisplayOrderGroup, whose ParamID
    ''' picks the ParamGroup entry, and builds labels that can carry a units suffix. A control name
    ''' already seen in this call is skipped, and an exception while adding one entry drops only
    ''' that entry.
    ''' </summary>
    Private Sub LoadParamGridGroupFromOutputDataObject(ByVal GroupName As String,
                                ByVal GroupEnum As OutputParamGroupEnum,
                                ByVal NumParams As Integer,
                                ByVal DisplayOrderGroup() As COMPDATA.OutputDisplayStruct,
                                ByVal ParamGroup() As COutputParam,
                              ByVal isPipe As Boolean)

        If GetNumObjType(GroupEnum) = 0 Then Exit Sub
        Dim GridRowCount As Integer
        Dim KeyIDHasher As New Generic.Dictionary(Of Integer, Integer) 'Some variables contain 2 or more params that have the same ID number. For adding them we need to differentiate by a key.
        ' Keyed by the display label, which may include the units suffix.
        Dim ItemDictionary As SortedList(Of String, String)
        Dim KVP As KeyValuePair(Of String, String)
        Dim CtrlName As String
        Dim Units As String
        Dim ParamGridCount As Integer
        ' Control names already handled in this call. A later display entry with a seen name is
        ' ignored, so the first entry in display order wins.
        Dim ParamDupeCheck As New List(Of String)
        If NumParams > 0 Then
            CommonControls.AddCheckBoxGridHeaderSection(If(isPipe, GRD_PipeResults, GRD_JctResults), GroupName, 0, 0, True)
        End If
        ItemDictionary = New SortedList(Of String, String)
        For GridRowCount = 1 To NumParams
            ' GridRowCount is the display position and ParamGridCount is the ParamGroup index. The
            ' tag stores the position, and KeyIDHasher maps it back to the index. Example:
            ' position 4 with ParamID 12 stores "g|4", and KeyIDHasher(4) = 12.
            ParamGridCount = DisplayOrderGroup(GridRowCount).ParamID
            If isPipe Then 'Pipe Parameters
                Select Case ParamGridCount
                    Case 56, 57, 114
                        'These are not needed currently because we aren't allowing the colors to be determined by there values.
                    Case Else
                        ' A ParamID outside ParamGroup or a label already in ItemDictionary
                        ' throws, and the entry then gets no row. KeyIDHasher.Add runs only after
                        ' ItemDictionary.Add succeeds, so a failed add leaves no mapping behind.
                        Try
                            CtrlName = ParamGroup(ParamGridCount).OutputCtrlName
                            Units = CtrlName
                            If Not ParamDupeCheck.Contains(CtrlName) Then
                                ParamDupeCheck.Add(CtrlName)
                                ' Units are appended only when the parameter uses units and the
                                ' display entry's unit string exists, giving "Name (units)".
                                If ParamGroup(ParamGridCount).UsesUnits Then
                                    If CommonStrings.UnitsExist(DisplayOrderGroup(GridRowCount).OutputDisplayUnits) Then Units &= " (" & DisplayOrderGroup(GridRowCount).OutputDisplayUnits & ")"
                                End If
                                If Not ItemDictionary.ContainsKey(CtrlName) Then
                                    ItemDictionary.Add(Units, CInt(GroupEnum).ToString & "|" & GridRowCount.ToString)
                                    KeyIDHasher.Add(GridRowCount, ParamGridCount)
                                End If
                            End If
                        Catch e As Exception

                        End Try
                End Select

            Else
                Select Case ParamGridCount
                    ' Junction entries with these ParamIDs get no row, in the same way that 56, 57
                    ' and 114 are left out for pipes.
                    Case 31, 32, 40
                    Case Else
                        ' Same steps as the pipe branch, feeding the same lists.
                        Try
                            CtrlName = ParamGroup(ParamGridCount).OutputCtrlName
                            Units = CtrlName
                            If Not ParamDupeCheck.Contains(CtrlName) Then
                                ParamDupeCheck.Add(CtrlName)
                                If ParamGroup(ParamGridCount).UsesUnits Then
                                    If CommonStrings.UnitsExist(DisplayOrderGroup(GridRowCount).OutputDisplayUnits) Then Units &= " (" & DisplayOrderGroup(GridRowCount).OutputDisplayUnits & ")"
                                End If
                                If Not ItemDictionary.ContainsKey(CtrlName) Then
                                    ItemDictionary.Add(Units, CInt(GroupEnum).ToString & "|" & GridRowCount.ToString)
                                    KeyIDHasher.Add(GridRowCount, ParamGridCount)
                                End If
                            End If
                        Catch e As Exception

                        End Try
                End Select
            End If



        Next
        For Each KVP In ItemDictionary
            CommonControls.AddCheckBoxGridRow(If(isPipe, GRD_PipeResults, GRD_JctResults), KVP.Key, 0, 0, 0, "", True, KVP.Value)
            With If(isPipe, GRD_PipeResults, GRD_JctResults)
                ' Both the ParamGroup index from KeyIDHasher and the display position from the tag
                ' are passed, together with DisplayOrderGroup.
                .SetCellCheck(.Rows - 1, 0, OUTPUT.GetVRParameterCheckEnum(InOutType, If(OPT_FilterParams_OutputControl.Checked, 0, 1), GroupEnum, ParamGroup, KeyIDHasher(CInt(KVP.Value.Split("|"c)(1))), CInt(KVP.Value.Split("|"c)(1)), DisplayOrderGroup))
            End With
        Next
        SetGroupHeaderCheckBox(If(isPipe, GRD_PipeResults, GRD_JctResults), GetGroupHeaderRowFromChildRow(If(isPipe, GRD_PipeResults, GRD_JctResults), If(isPipe, GRD_PipeResults, GRD_JctResults).Rows - 1))
    End Sub
    ''' <summary>
    ''' Returns at once, so calls add nothing.
    ''' </summary>
    Private Sub LoadParamGridGroupFromOutputDataObjectTransient(ByVal GroupName As String, ByVal GroupEnum As OutputParamGroupEnum,
                            ByVal NumParams As Integer, ByVal DisplayOrderGroup() As COMPDATA.OutputDisplayStruct, ByVal ParamGroup() As COutputParam, ByVal isPipe As Boolean)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Adds a "Pipe Design Requirements" section that lists only the constraint sets used by at
    ''' least one pipe. The header is added before the first listed set, so no header appears when
    ''' no pipe uses any set.
    ''' </summary>
    Private Sub LoadPipeDesignRequirementsIntoParamGrid()

        Dim ConstraintSetIndex As Integer
        Dim FoundSet As Boolean
        Dim PipeIndex As Integer
        Dim HeaderAdded As Boolean
        If PipeConstraints.NumConstraintSets = 0 Then Exit Sub
        HeaderAdded = False
        For ConstraintSetIndex = 1 To PipeConstraints.NumConstraintSets
            FoundSet = False
            ' The scan stops at the first pipe that holds the set by name; PipeObj is read from 1
            ' to MaxPipeIndex.
            For PipeIndex = 1 To MaxPipeIndex
                If PipeObj(PipeIndex).FindConstraint(PipeConstraints.ConstraintSet(ConstraintSetIndex).SetName, 0) Then
                    FoundSet = True
                    Exit For
                End If
            Next
            If FoundSet Then
                If HeaderAdded = False Then
                    CommonControls.AddCheckBoxGridHeaderSection(GRD_PipeResults, "Pipe Design Requirements", 0, 0, True)
                    HeaderAdded = True
                End If
                ' The tag pairs the pipe design-requirement group number with the set's 1-based
                ' index, in the same "group|index" form as parameter rows.
                CommonControls.AddCheckBoxGridRow(GRD_PipeResults, PipeConstraints.ConstraintSet(ConstraintSetIndex).SetName, 0, 0, 0, "", True, CStr(OutputParamGroupEnum.paramGroupPipeDR) & "|" & CStr(ConstraintSetIndex))

                ' The check comes from the stored design-requirement settings for this InOutType
                ' rather than from parameter settings.
                GRD_PipeResults.SetCellCheck(GRD_PipeResults.Rows - 1, 0, OUTPUT.GetVRParameterDesignRequirementCheckEnum(InOutType, DesignRequirementTypeEnum.DesReqsPipes, ConstraintSetIndex))

            End If
        Next
        SetGroupHeaderCheckBox(GRD_PipeResults, GetGroupHeaderRowFromChildRow(GRD_PipeResults, GRD_PipeResults.Rows - 1))
    End Sub

    ''' <summary>
    ''' Same pattern for junction, pump and control-valve constraint sets, all placed in the
    ''' junction grid. DRType must be one of the three cases below; otherwise JunctionDRs stays
    ''' Nothing and reading NumConstraintSets throws.
    ''' </summary>
    Private Sub LoadJunctionDesignRequirementsIntoParamGrid(ByVal DRType As DesignRequirementTypeEnum)
        Dim JunctionDRs As CConstraintManager
        Dim DR_JunctionType As JunctionTypeEnum
        Dim JunctionTypeLabel As String
        Dim DRGroupEnum As OutputParamGroupEnum

        Dim ConstraintSetIndex As Integer
        Dim FoundSet As Boolean
        Dim JctIndex As Integer
        Dim HeaderAdded As Boolean

        ' Picks the constraint manager, the header label prefix and the row group number.
        ' DR_JunctionType is set only for pumps and valves, because common junctions are matched
        ' by a flag instead.
        Select Case DRType
            Case DesignRequirementTypeEnum.DesReqsJcts
                JunctionDRs = JctConstraints
                JunctionTypeLabel = "Common Junction "
                DRGroupEnum = OutputParamGroupEnum.paramGroupJctDR
            Case DesignRequirementTypeEnum.DesReqsPmps
                JunctionDRs = PumpConstraints
                DR_JunctionType = JunctionTypeEnum.PUMP
                JunctionTypeLabel = "Comp./Fan "
                DRGroupEnum = OutputParamGroupEnum.paramGroupPmpDR
            Case DesignRequirementTypeEnum.DesReqsValves
                JunctionDRs = CVConstraints
                DR_JunctionType = JunctionTypeEnum.CONTROL_VALVE
                JunctionTypeLabel = "Control Valve "
                DRGroupEnum = OutputParamGroupEnum.paramGroupVlvDR
        End Select

        If JunctionDRs.NumConstraintSets = 0 Then Exit Sub
        HeaderAdded = False
        For ConstraintSetIndex = 1 To JunctionDRs.NumConstraintSets
            FoundSet = False
            For JctIndex = 1 To MaxJctIndex
                Select Case DRType
                    Case DesignRequirementTypeEnum.DesReqsJcts
                        ' Common junction sets count only on junctions flagged as using general
                        ' constraints, whatever their type.
                        If JctObj(JctIndex).JctUsesGeneralConstraints Then
                            If JctObj(JctIndex).SpecificJunctionType.FindConstraint(JunctionDRs.ConstraintSet(ConstraintSetIndex).SetName) Then
                                FoundSet = True
                                Exit For
                            End If
                        End If
                    Case Else
                        ' Pump and valve sets count only on junctions of the matching JctType.
                        If JctObj(JctIndex).JctType = DR_JunctionType Then
                            If JctObj(JctIndex).SpecificJunctionType.FindConstraint(JunctionDRs.ConstraintSet(ConstraintSetIndex).SetName) Then
                                FoundSet = True
                                Exit For
                            End If
                        End If
                End Select
            Next
            If FoundSet Then
                If HeaderAdded = False Then
                    CommonControls.AddCheckBoxGridHeaderSection(GRD_JctResults, JunctionTypeLabel & "Design Requirements", 0, 0, True)
                    HeaderAdded = True
                End If
                CommonControls.AddCheckBoxGridRow(GRD_JctResults, JunctionDRs.ConstraintSet(ConstraintSetIndex).SetName, 0, 0, 0, "", True, CStr(DRGroupEnum) & "|" & CStr(ConstraintSetIndex))

                GRD_JctResults.SetCellCheck(GRD_JctResults.Rows - 1, 0, OUTPUT.GetVRParameterDesignRequirementCheckEnum(InOutType, DRType, ConstraintSetIndex))

            End If
        Next
        SetGroupHeaderCheckBox(GRD_JctResults, GetGroupHeaderRowFromChildRow(GRD_JctResults, GRD_JctResults.Rows - 1))
    End Sub


#End Region

    ''' <summary>
    ''' Resets a results grid to an empty two-column outline. Column 0 holds the tree symbols and
    ''' the checkboxes that the loaders set, and with no fixed rows the first header lands at row 0.
    ''' </summary>
    Private Sub Initialize_GRD_Results(ByVal GRD As RENVEVIAGrid)
        With GRD
            .Clear()
            .FixedCols = 0
            .FixedRows = 0
            .Rows = 0
            .Cols = 2
            .ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
            .MergeCells = C1.Win.C1FlexGrid.Classic.MergeSettings.flexMergeOutline
            .GridLines = C1.Win.C1FlexGrid.Classic.GridStyleSettings.flexGridFlatHorz
            .OutlineCol = 0
            .OutlineBar = C1.Win.C1FlexGrid.Classic.OutlineBarSettings.flexOutlineBarSymbols
        End With
    End Sub

#End Region


#Region "Load Tab 6 Color Map"

    ''' <summary>
    ''' Loads the color map tab from the stored settings for the current InOutType. It selects the
    ''' parameter, sets the absolute box, copies the stored maps into the arrays and the grid, and
    ''' sets the four option boxes from bits 1 to 4 of VRColorMapOptions.
    ''' </summary>
    Private Sub LoadColorMap()
        Dim ListCount As Integer

        LoadColorMapList()

        ' A stored parameter of 0 means none was chosen, so a default item is picked for InOutType
        ' 0, 1 or 2; any other InOutType leaves nothing selected.
        If GRAPHICS.VisualOutput.VRColorMapParam(InOutType) = 0 Then
            CMB_Parameter.SelectedIndex = -1
            Select Case InOutType
                Case 0
                    CMB_Parameter.AFTListSetSelectedItem(102, True)
                Case 1
                    CMB_Parameter.AFTListSetSelectedItem(14, True)
                Case 2
                    CMB_Parameter.AFTListSetSelectedItem(2, True)
            End Select
        Else
            ' Selects the list item whose Value matches the stored parameter. If none matches, the
            ' selection stays as LoadColorMapList left it.
            For ListCount = 0 To CMB_Parameter.AFTList.Count - 1
                If CMB_Parameter.AFTList(ListCount).Value = GRAPHICS.VisualOutput.VRColorMapParam(InOutType) Then
                    CMB_Parameter.SelectedItem = CMB_Parameter.AFTList(ListCount)
                    Exit For
                End If
            Next
        End If
        ' The stored flag uses -1, the Visual Basic value of True, for on.
        If GRAPHICS.VisualOutput.VRColorMapAbs(InOutType) = -1 Then
            CHK_Absolute.CheckState = CheckState.Checked
        Else
            CHK_Absolute.CheckState = CheckState.Unchecked
        End If
        ' When nothing ended up selected, the stored parameter is reset to 0 so that it agrees
        ' with the empty combo.
        If CMB_Parameter.SelectedIndex = -1 Then GRAPHICS.VisualOutput.VRColorMapParam(InOutType) = 0
        TXT_Value.Text = ""
        SetupColorMapGrid()
        NumMaps = GRAPHICS.VisualOutput.VRColorMaps(InOutType)
        ' The arrays are sized 0 to NumMaps and filled from 1, leaving slot 0 unused. With NumMaps
        ' of zero, the arrays keep their old contents and the loop is skipped.
        If NumMaps > 0 Then
            ReDim ColorMapValue(0 To NumMaps)
            ReDim ColorMapOperator(0 To NumMaps)
            ReDim ColorMapColor(0 To NumMaps)
        End If
        For ListCount = 1 To NumMaps
            ColorMapValue(ListCount) = GRAPHICS.VisualOutput.VRColorMapValue(InOutType, ListCount)
            ColorMapOperator(ListCount) = GRAPHICS.VisualOutput.VRColorMapOper(InOutType, ListCount)
            ColorMapColor(ListCount) = GRAPHICS.VisualOutput.VRColorMapColor(InOutType, ListCount)
            AddColorMapToGrid(ListCount, 0)
        Next
        CHK_MapOptions_ColorPipes.CheckState = CommonNumbers.GetBit(1, GRAPHICS.VisualOutput.VRColorMapOptions)
        CHK_MapOptions_ColorPipeLabels.CheckState = CommonNumbers.GetBit(2, GRAPHICS.VisualOutput.VRColorMapOptions)
        CHK_MapOptions_DisplayInLegend.CheckState = CommonNumbers.GetBit(3, GRAPHICS.VisualOutput.VRColorMapOptions)
        CHK_MapOptions_PrintBW.CheckState = CommonNumbers.GetBit(4, GRAPHICS.VisualOutput.VRColorMapOptions)
    End Sub

    ''' <summary>
    ''' Prepares the in-cell editor. Row 0 is the header and gets no list, and ActiveMap records the
    ''' edited row in a shared field.
    ''' </summary>
    Private Sub GRD_ColorMap_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ColorMap.BeforeEdit
        If e.Row = 0 Then
            GRD_ColorMap.ComboList = ""
            Exit Sub
        End If
        ActiveMap = e.Row
        Select Case e.Col
            ' Column 1 is the operator. Every row except the last offers only >, >= and =, while
            ' the last row also offers <= and <.
            Case 1
                If e.Row < GRD_ColorMap.Rows - 1 Then
                    GRD_ColorMap.ComboList = ">|>=|="
                    GRD_ColorMap.ComboItem(0)
                Else
                    GRD_ColorMap.ComboList = ">|>=|=|<=|<"
                    GRD_ColorMap.ComboItem(0)
                End If
            ' The "..." list setting makes FlexGrid show a button in the cell instead of a
            ' drop-down.
            Case 3
                GRD_ColorMap.ComboList = "..."
            Case Else
                GRD_ColorMap.ComboList = ""
        End Select
    End Sub
    ''' <summary>
    ''' Checks an operator edit in column 1 or a value edit in column 2 before it is committed. A
    ''' rejected edit sets e.Cancel, and an accepted one re-sorts the arrays and rebuilds the grid.
    ''' </summary>
    Private Sub GRD_ColorMap_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_ColorMap.ValidateEdit
        Dim NewValue As Single
        Dim NewOperator As Integer


        Select Case e.Col
            Case 1
                ' Unchanged text, compared ignoring case, needs no work.
                If GRD_ColorMap.Editor.Text = GRD_ColorMap.Cell(CellPropertySettings.flexcpText, e.Row, 1) Then Exit Sub
                NewOperator = DetermineOperatorInteger(GRD_ColorMap.Editor.Text)
                NewValue = GRD_ColorMap.Cell(CellPropertySettings.flexcpText, e.Row, 2)
                ' A pair that ValueIsDuplicate reports as already present is refused, and the cell
                ' keeps its old operator.
                If ValueIsDuplicate(NewValue, NewOperator) Then
                    e.Cancel = True
                    Exit Sub
                End If
                ColorMapOperator(e.Row) = NewOperator
                SortGridAndArrays(e.Row, NewOperator, NewValue)
                ' The grid was rebuilt, so the editor commits the text now shown in this row.
                GRD_ColorMap.Editor.Text = GRD_ColorMap.Cell(CellPropertySettings.flexcpText, e.Row, e.Col)
            Case 2

                If GRD_ColorMap.Editor.Text = GRD_ColorMap.Cell(CellPropertySettings.flexcpText, e.Row, 2) Then Exit Sub
                ' Text that is not a valid Single shows a message, puts the old cell text back in
                ' the editor and cancels, leaving the arrays untouched.
                If Not Single.TryParse(GRD_ColorMap.Editor.Text, NewValue) Then
                    COMMON.ShowMessage("You must input a valid number.", MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    GRD_ColorMap.Editor.Text = GRD_ColorMap.Cell(CellPropertySettings.flexcpText, e.Row, e.Col)
                    e.Cancel = True
                    Exit Sub
                End If
                ' The row's current operator is paired with the new value for the duplicate check.
                NewOperator = DetermineOperatorInteger(GRD_ColorMap.Cell(CellPropertySettings.flexcpText, e.Row, 1))
                If ValueIsDuplicate(NewValue, NewOperator) Then
                    e.Cancel = True
                    Exit Sub
                End If
                SortGridAndArrays(e.Row, NewOperator, NewValue)
                GRD_ColorMap.Editor.Text = GRD_ColorMap.Cell(CellPropertySettings.flexcpText, e.Row, e.Col)
        End Select
    End Sub
    ''' <summary>
    ''' Turns an operator symbol into its code, ordered from 0 for &lt; up to 4 for &gt;.
    ''' </summary>
    Private Function DetermineOperatorInteger(ByVal OperatorString As String) As Integer
        Dim ReturnValue As Integer
        Select Case OperatorString
            Case "<"
                ReturnValue = 0
            Case "<="
                ReturnValue = 1
            Case "="
                ReturnValue = 2
            Case ">="
                ReturnValue = 3
            Case ">"
                ReturnValue = 4
            ' Any other text, including an empty string, also gives 0, the same code as <.
            Case Else
                ReturnValue = 0
        End Select
        Return ReturnValue
    End Function

    ''' <summary>
    ''' Moves an edited entry to its new place. It removes the entry at EditedRowNumber from the
    ''' three arrays, lets AddConditionToArrays add it back with the edited value and operator, and
    ''' then rebuilds every grid row from the arrays.
    ''' </summary>
    Private Sub SortGridAndArrays(ByVal EditedRowNumber As Integer, ByVal EditedOperator As Integer, ByVal EditedValue As Single)
        Dim RowCount As Integer
        Dim X As Integer
        ' Copies of the arrays are taken before anything moves; only the color copy is read back
        ' below.
        Dim CM_Value(0 To ColorMapValue.Length - 1) As Single
        Dim CM_Color(0 To ColorMapColor.Length - 1) As Integer
        Dim CM_Operator(0 To ColorMapOperator.Length - 1) As Integer

        Dim ValueToMove As Single
        Dim ColorToMove As Integer
        Dim OperatorToMove As Integer

        ValueToMove = ColorMapValue(EditedRowNumber)
        ColorToMove = ColorMapColor(EditedRowNumber)
        OperatorToMove = ColorMapOperator(EditedRowNumber)

        ColorMapValue.CopyTo(CM_Value, 0)
        ColorMapColor.CopyTo(CM_Color, 0)
        ColorMapOperator.CopyTo(CM_Operator, 0)

        ' Removes the data rows from the bottom up, keeping header row 0, so the grid can be
        ' refilled in array order.
        For X = GRD_ColorMap.Rows - 1 To 1 Step -1
            GRD_ColorMap.RemoveItem(X)
        Next

        ' Shifts each later entry down over the edited one. Example: with entries 1 to 3 and row 2
        ' edited, slot 2 takes entry 3, and slot 3 is then dropped by the ReDim below.
        For RowCount = EditedRowNumber + 1 To ColorMapValue.Length - 1
            ColorMapValue(RowCount - 1) = ColorMapValue(RowCount)
            ColorMapColor(RowCount - 1) = ColorMapColor(RowCount)
            ColorMapOperator(RowCount - 1) = ColorMapOperator(RowCount)
        Next
        ReDim Preserve ColorMapValue(0 To ColorMapValue.Length - 2)
        ReDim Preserve ColorMapColor(0 To ColorMapColor.Length - 2)
        ReDim Preserve ColorMapOperator(0 To ColorMapOperator.Length - 2)
        ' NumMaps drops by one to match the shortened arrays before the entry is added back.
        NumMaps = NumMaps - 1
        X = AddConditionToArrays(EditedValue, EditedOperator, True)

        ' Colors are restored position by position from the saved copy, so each row keeps its old
        ' color while its value and operator may change. Example: colors A, B and C in rows 1 to 3
        ' stay A, B and C even if the edited entry moves from row 1 to row 3.
        CM_Color.CopyTo(ColorMapColor, 0)

        ' ActiveColor is set to each row's color just before that row is added to the grid.
        For RowCount = 1 To NumMaps
            ActiveColor = ColorMapColor(RowCount)
            AddColorMapToGrid(RowCount, RowCount)
        Next
    End Sub


#End Region

End Class
