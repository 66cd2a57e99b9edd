' Lets the user choose transient output parameters and units for the time-series graph, fills the
' parameter and unit tree, gathers selected pipe or junction identifiers, and plots steady
' solution parameters against the chosen components. The item value selected in cmb_XTSTypes
' decides which COMPDATA transient parameter array is read: pipe, junction, pump, valve, Hex or
' tank. The parameter combos and LoadXTSParameters do nothing until that combo has a selection.
' Edits mark the form's Dirty flags and call ValidateMe so titles, legend and axes are rebuilt.
' Plotting writes series and the x-axis tag list into FORMGraph.
Option Compare Text
Imports DevExpress.Data
Imports DevExpress.ClipboardSource.SpreadsheetML
Imports DevExpress.XtraSpreadsheet.Model.History
Imports DevExpress.XtraSpreadsheet.Model
Imports DevExpress.XtraEditors
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraCharts

Partial Friend Class GraphDataForm
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared handler for both Y parameter combos. It reloads the matching units combo for the
    ''' parameter's unit type, then tries to reselect the unit text shown before the reload.
    ''' </summary>
    Private Sub cmb_XTSParameterY_SelectedIndexChanged(ByVal Sender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_XTSParameterY.SelectedIndexChanged, cmb_XTSParameterY2.SelectedIndexChanged
        Dim TransientOutputParams As COutputParam
        Dim Index As Integer
        Dim ObjType As COMPDATA.objtypesEnum
        Dim UnitTag As String
        Dim ObjCombo As AFTComboBox
        Dim UnitCombo As AFTComboBox

        ' Each parameter combo is paired with its own units combo, so Y and Y2 can carry different
        ' units.
        If Sender Is cmb_XTSParameterY Then
            ObjCombo = cmb_XTSParameterY
            UnitCombo = cmb_XTSYUnits
        Else
            ObjCombo = cmb_XTSParameterY2
            UnitCombo = cmb_XTSY2Units
        End If
        ' The transient type must be known before any parameter index can be mapped to an output
        ' table.
        If cmb_XTSTypes.SelectedIndex < 0 Then Exit Sub

        ObjType = cmb_XTSTypes.Items(cmb_XTSTypes.SelectedIndex).Value
        ' A negative item value in the type combo is not an object type, so nothing is loaded for
        ' it.
        If ObjType < 0 Then Exit Sub

        ' These flags are raised before the parameter combo is checked. An early exit below still
        ' leaves the titles, legend and axis marked for rebuild.
        DirtyLeftTitle = True
        DirtyLegend = True
        DirtyGraphTitle = True
        DirtyYAxis = True

        ' The text is captured now because LoadOutputUnitsCombo repopulates the combo and would
        ' lose the current choice.
        Dim SaveUnitName As String = UnitCombo.Text

        With ObjCombo
            If .SelectedIndex < 0 Then Exit Sub

            ' A selected value of -1 gets an empty bind pass on the units combo. This path exits
            ' before DirtySet and ValidateMe run.
            If .AFTListSelectedValue = -1 Then
                UnitCombo.BindStart()
                UnitCombo.BindEnd()
                Exit Sub
            End If

            ' The item's Value is the parameter index within the type's output array, not the
            ' combo position.
            Index = ObjCombo.Items(.SelectedIndex).Value
            Select Case ObjType
                Case COMPDATA.objtypesEnum.objtypePipeTransient
                    TransientOutputParams = COMPDATA.PipeTransOutputParams(Index)
                Case COMPDATA.objtypesEnum.objtypeJctTransient
                    TransientOutputParams = COMPDATA.JctTransOutputParams(Index)
                Case COMPDATA.objtypesEnum.objtypePumpTransient
                    TransientOutputParams = COMPDATA.PumpTransSumOutputParams(Index)
                Case COMPDATA.objtypesEnum.objtypeValveTransient
                    TransientOutputParams = COMPDATA.ValveTransSumOutputParams(Index)
                Case COMPDATA.objtypesEnum.objtypeHexTransient
                    TransientOutputParams = COMPDATA.HexTransSumOutputParams(Index)
                Case COMPDATA.objtypesEnum.objtypeTankTransient
                    TransientOutputParams = COMPDATA.TankTransSumOutputParams(Index)
            End Select
            With TransientOutputParams
                ' A negative UnitType marks a unitless parameter, so the tag "None" is passed
                ' instead of a preferred unit.
                If .UnitType >= 0 Then
                    UnitTag = COMPDATA.ParameterData.PreferredUnits(.UnitType)
                Else
                    UnitTag = "None"
                End If
            End With
            ' The unit tag is passed so the loader can preselect the preferred unit for this
            ' parameter's unit type.
            OUTPUT.LoadOutputUnitsCombo(UnitCombo, ObjType, Index, UnitTag)
        End With
        ' Attempts to restore the unit that was shown before the reload. If the new unit type
        ' offers the same name, the user's choice survives the parameter change.
        CommonControls.Change_ComboBox_ListIndex(UnitCombo, SaveUnitName, False, False, False)
        ' Drops the reference to the COMPDATA entry once its unit type has been read.
        TransientOutputParams = Nothing
        DirtySet = True
        ValidateMe()
    End Sub
    Private Sub LST_TransientXTSTypes_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_XTSTypes.SelectedIndexChanged
    End Sub
    ''' <summary>
    ''' Rebuilds the parameter tree from the items in cmb and picks one default parameter for every
    ''' row. It then fills the unit list from the tree's ParametersAndUnits table. The type combo
    ''' must already have a selection.
    ''' </summary>
    Public Sub LoadXTSParameters(ByVal cmb As AFTComboBox)
        Dim item As AFTListItem
        Dim Key As Integer
        Dim UnitTypeTag As String
        Dim DefaultParam As Integer = -1
        Dim Param As String
        Dim OutputArray As COutputParam
        Dim ParamNode As DevExpress.XtraTreeList.Nodes.TreeListNode
        Dim ParamUnitRow As DataRow
        Dim XTSBase As COMPDATA.objtypesEnum
        Dim UnitTypeValue As Integer
        Dim ParamUnitDict As New Generic.Dictionary(Of Integer, String)

        If cmb_XTSTypes.SelectedIndex = -1 Then Exit Sub
        XTSBase = cmb_XTSTypes.Items(cmb_XTSTypes.SelectedIndex).Value

        ' Parameters are cleared first so repeated calls do not stack duplicate entries.
        Me.tvw_XTSParameters.ParametersClear()
        For Each item In cmb.Items
            Select Case XTSBase
                Case COMPDATA.objtypesEnum.objtypePipeTransient
                    OutputArray = COMPDATA.PipeTransOutputParams(item.Value)
                    Select Case item.Value
                        ' Fixed priority for pipes: MIN_HGL beats HGL_UPSTREAM, which beats
                        ' HGL_DNSTREAM, which beats MAX_HGL, whatever the list order. Example:
                        ' items Flow, MAX_HGL, HGL_UPSTREAM. Flow sets the default first, MAX_HGL
                        ' overrides it, and HGL_UPSTREAM overrides MAX_HGL. Any HGL entry
                        ' therefore wins over non-HGL entries.
                        Case eTransientPipeOutputParams.HGL_UPSTREAM, eTransientPipeOutputParams.MIN_HGL, eTransientPipeOutputParams.HGL_DNSTREAM, eTransientPipeOutputParams.MAX_HGL
                            If item.Value = eTransientPipeOutputParams.MIN_HGL Then DefaultParam = item.Value
                            If item.Value = eTransientPipeOutputParams.HGL_UPSTREAM And DefaultParam <> eTransientPipeOutputParams.MIN_HGL Then DefaultParam = item.Value
                            If item.Value = eTransientPipeOutputParams.HGL_DNSTREAM And DefaultParam <> eTransientPipeOutputParams.MIN_HGL And DefaultParam <> eTransientPipeOutputParams.HGL_UPSTREAM Then DefaultParam = item.Value
                            If item.Value = eTransientPipeOutputParams.MAX_HGL And DefaultParam <> eTransientPipeOutputParams.MIN_HGL And DefaultParam <> eTransientPipeOutputParams.HGL_DNSTREAM And DefaultParam <> eTransientPipeOutputParams.HGL_UPSTREAM Then DefaultParam = item.Value
                        Case Else
                            ' A non-HGL parameter is taken only while nothing has been chosen, so
                            ' it never displaces an earlier pick.
                            If DefaultParam = -1 Then DefaultParam = item.Value
                    End Select

                Case COMPDATA.objtypesEnum.objtypeJctTransient
                    OutputArray = COMPDATA.JctTransOutputParams(item.Value)
                    ' For junctions, valves, Hex and tanks, the default is the ID of the first
                    ' item's output entry rather than the item value itself.
                    If DefaultParam = -1 Then DefaultParam = OutputArray.ID

                Case COMPDATA.objtypesEnum.objtypePumpTransient
                    OutputArray = COMPDATA.PumpTransSumOutputParams(item.Value)
                    Select Case item.Value
                        ' RPM always becomes the pump default when present, even if another
                        ' parameter was picked earlier.
                        Case eTransientPumpSumOutputs.RPM
                            DefaultParam = item.Value
                        Case Else
                            If DefaultParam = -1 Then DefaultParam = item.Value
                    End Select

                Case COMPDATA.objtypesEnum.objtypeValveTransient
                    OutputArray = COMPDATA.ValveTransSumOutputParams(item.Value)
                    If DefaultParam = -1 Then DefaultParam = OutputArray.ID

                Case COMPDATA.objtypesEnum.objtypeHexTransient
                    OutputArray = COMPDATA.HexTransSumOutputParams(item.Value)
                    If DefaultParam = -1 Then DefaultParam = OutputArray.ID

                Case COMPDATA.objtypesEnum.objtypeTankTransient
                    OutputArray = COMPDATA.TankTransSumOutputParams(item.Value)
                    If DefaultParam = -1 Then DefaultParam = OutputArray.ID
            End Select
            ' The unit type comes from the entry matched in the Select above, and is stored with
            ' each parameter row.
            UnitTypeValue = OutputArray.UnitType
            Param = item.Name
            Me.tvw_XTSParameters.ParametersAdd(Param, item.Value, UnitTypeValue)
        Next item
        ' Only top-level nodes and their first child get the default parameter. Deeper or later
        ' child nodes keep their own value.
        For Each ParamNode In Me.tvw_XTSParameters.tvw_Params.Nodes
            ParamNode.SetValue(Me.tvw_XTSParameters.clParameter, DefaultParam)
            If ParamNode.Nodes.Count > 0 Then
                ParamNode.Nodes(0).SetValue(Me.tvw_XTSParameters.clParameter, DefaultParam)
            End If
        Next
        Me.tvw_XTSParameters.AFTDefaultParameter = DefaultParam

        ' The unit list is rebuilt from the tree's own table, whose column 1 holds the parameter
        ' index used to look up COMPDATA entries.
        Me.tvw_XTSParameters.UnitsClear()
        For Each ParamUnitRow In Me.tvw_XTSParameters.ParametersAndUnits.Tables(0).Rows
            ' Any exception for a row is swallowed, so that row simply contributes no units and
            ' the loop moves on to the next.
            Try
                ' Rows whose index is negative carry no parameter and are skipped.
                If ParamUnitRow.Item(1) > -1 Then
                    Select Case XTSBase
                        Case COMPDATA.objtypesEnum.objtypePipeTransient
                            UnitTypeValue = COMPDATA.PipeTransOutputParams(ParamUnitRow.Item(1)).UnitType
                        Case COMPDATA.objtypesEnum.objtypeJctTransient
                            UnitTypeValue = COMPDATA.JctTransOutputParams(ParamUnitRow.Item(1)).UnitType
                        Case COMPDATA.objtypesEnum.objtypePumpTransient
                            UnitTypeValue = COMPDATA.PumpTransSumOutputParams(ParamUnitRow.Item(1)).UnitType
                        Case COMPDATA.objtypesEnum.objtypeValveTransient
                            UnitTypeValue = COMPDATA.ValveTransSumOutputParams(ParamUnitRow.Item(1)).UnitType
                        Case COMPDATA.objtypesEnum.objtypeHexTransient
                            UnitTypeValue = COMPDATA.HexTransSumOutputParams(ParamUnitRow.Item(1)).UnitType
                        Case COMPDATA.objtypesEnum.objtypeTankTransient
                            UnitTypeValue = COMPDATA.TankTransSumOutputParams(ParamUnitRow.Item(1)).UnitType
                    End Select

                    If UnitTypeValue >= 0 Then
                        UnitTypeTag = COMPDATA.ParameterData.PreferredUnits(UnitTypeValue)
                    Else
                        UnitTypeTag = "None"
                    End If
                    ' A UnitType of -1 leaves the dictionary empty, so no units are added.
                    ' Otherwise the dictionary maps each unit key to its display name for that
                    ' unit type.
                    Select Case XTSBase
                        Case COMPDATA.objtypesEnum.objtypePipeTransient
                            If COMPDATA.PipeTransOutputParams(ParamUnitRow.Item(1)).UnitType = -1 Then
                                ParamUnitDict.Clear()
                            Else
                                ParamUnitDict = UNITS.LoadUnitsInDictionary(COMPDATA.PipeTransOutputParams(ParamUnitRow.Item(1)).UnitType)
                            End If
                        Case COMPDATA.objtypesEnum.objtypeJctTransient
                            If COMPDATA.JctTransOutputParams(ParamUnitRow.Item(1)).UnitType = -1 Then
                                ParamUnitDict.Clear()
                            Else
                                ParamUnitDict = UNITS.LoadUnitsInDictionary(COMPDATA.JctTransOutputParams(ParamUnitRow.Item(1)).UnitType)
                            End If
                        Case COMPDATA.objtypesEnum.objtypePumpTransient
                            If COMPDATA.PumpTransSumOutputParams(ParamUnitRow.Item(1)).UnitType = -1 Then
                                ParamUnitDict.Clear()
                            Else
                                ParamUnitDict = UNITS.LoadUnitsInDictionary(COMPDATA.PumpTransSumOutputParams(ParamUnitRow.Item(1)).UnitType)
                            End If
                        Case COMPDATA.objtypesEnum.objtypeValveTransient
                            If COMPDATA.ValveTransSumOutputParams(ParamUnitRow.Item(1)).UnitType = -1 Then
                                ParamUnitDict.Clear()
                            Else
                                ParamUnitDict = UNITS.LoadUnitsInDictionary(COMPDATA.ValveTransSumOutputParams(ParamUnitRow.Item(1)).UnitType)
                            End If
                        Case COMPDATA.objtypesEnum.objtypeHexTransient
                            If COMPDATA.HexTransSumOutputParams(ParamUnitRow.Item(1)).UnitType = -1 Then
                                ParamUnitDict.Clear()
                            Else
                                ParamUnitDict = UNITS.LoadUnitsInDictionary(COMPDATA.HexTransSumOutputParams(ParamUnitRow.Item(1)).UnitType)
                            End If
                        Case COMPDATA.objtypesEnum.objtypeTankTransient
                            If COMPDATA.TankTransSumOutputParams(ParamUnitRow.Item(1)).UnitType = -1 Then
                                ParamUnitDict.Clear()
                            Else
                                ParamUnitDict = UNITS.LoadUnitsInDictionary(COMPDATA.TankTransSumOutputParams(ParamUnitRow.Item(1)).UnitType)
                            End If
                    End Select
                    ' Each unit is tagged with the parameter's unit type, which ties it to every
                    ' parameter sharing that type.
                    For Each Key In ParamUnitDict.Keys
                        Me.tvw_XTSParameters.UnitsAdd(ParamUnitDict.Item(Key), Key, UnitTypeValue)
                    Next
                End If
            Catch ex As Exception
            End Try
        Next

	    ' The time-series view shows design alerts but hides the maximum, minimum and steady-state
	    ' columns.
	    Me.tvw_XTSParameters.AFTShowMaximum = False
	    Me.tvw_XTSParameters.AFTShowMinimum = False
	    Me.tvw_XTSParameters.AFTShowSteadyState = False
	    Me.tvw_XTSParameters.AFTShowDesignAlerts = True

        ' Runs after both the parameter and unit lists are complete, so the check sees the final
        ' contents.
        Me.tvw_XTSParameters.CheckUnits()
    End Sub
    ''' <summary>
    ''' Selects every item in the list box. An empty list leaves the selection unchanged.
    ''' </summary>
    Private Sub SelectAll(ByRef List1 As AFTListBox)
        Dim Index As Integer
        With List1
            For Index = 0 To .Items.Count - 1
                .SetSelected(Index, True)
            Next Index
        End With
    End Sub
    ''' <summary>
    ''' Returns how many plots the current form usage will draw. Usage types not handled here return
    ''' 0.
    ''' </summary>
    Private Function CalcNumPlots(ByRef ErrorFlag As Boolean) As Integer
        ErrorFlag = False
        Select Case mFormUsageType
            Case formusageEnum.formusageTransientWHPipeData
                CalcNumPlots = lst_TransientPipeSections.Items.Count
            Case formusageEnum.formusageTransientWHJctData
                CalcNumPlots = lst_TransientJunctions.Items.Count
            Case formusageEnum.formusageGraphProfile
                ' ErrorFlag was cleared on entry and nothing sets it in this branch, so profile
                ' graphs always report 10 plots.
                If ErrorFlag Then
                    CalcNumPlots = 0
                Else
                    CalcNumPlots = 10
                End If
            Case formusageEnum.formusageGraphGradeline
                ' This call may raise ErrorFlag, in which case the plot count is 0 instead of the
                ' gradeline object's count.
                Show_TransientGradelineOnPath(ErrorFlag, True)
                If ErrorFlag Then
                    CalcNumPlots = 0
                Else
                    CalcNumPlots = FORMGraph.GraphGrTransObj.NumGradelinePlots
                End If
            Case formusageEnum.formusageTransientXTSData
                CalcNumPlots = chklst_XTSObjects.CheckedItems.Count
            Case formusageEnum.formusageTransientWHForceData
                CalcNumPlots = CommonControls.NumberOfSelectedItemsInGrid(GRD_ForcesGraphData, 0)
        End Select
    End Function
    ''' <summary>
    ''' Builds a 1-based array: slot 0 is unused, so ReDim(NumPipes) yields slots 1..NumPipes. Each
    ''' slot holds PipeObj(Tag).Number for a selected item. For example, two selected items fill
    ''' slots 1 and 2.
    ''' </summary>
    Private Sub GetPipeArrayFromList(ByRef List1 As AFTListBox, ByRef SelectedPipeTags() As Integer, ByRef NumPipes As Integer)
        Dim SelCount As Integer
        Dim Index As Integer
        Dim Tag As Integer

        NumPipes = List1.SelectedItems.Count
        ReDim SelectedPipeTags(NumPipes)

        With List1
            SelCount = 0
            For Index = 0 To .Items.Count - 1
                If .GetSelected(Index) Then
                    SelCount += 1
                    Tag = List1.Items(Index).Value
                    SelectedPipeTags(SelCount) = PipeObj(Tag).Number
                End If
            Next Index
        End With
    End Sub
    ''' <summary>
    ''' Collects the raw item values of checked entries into a 1-based array, growing it one slot
    ''' per item. NumPipes is taken from the final length minus one, so three checked items give
    ''' length 4 and NumPipes 3.
    ''' </summary>
    Private Sub GetPipeArrayFromList(ByRef List1 As AFTCheckedListBox, ByRef SelectedPipeTags() As Integer, ByRef NumPipes As Integer)
        Dim Index As Integer
        Dim i As Integer = 1
        NumPipes = List1.CheckedItems.Count
        For Index = 0 To List1.Items.Count - 1
            ' Only fully checked items count; indeterminate and unchecked ones are skipped.
            If List1.GetItemCheckState(Index) = CheckState.Indeterminate Or List1.GetItemCheckState(Index) = CheckState.Unchecked Then Continue For
            ReDim Preserve SelectedPipeTags(i)
            SelectedPipeTags(i) = List1.Items.Item(Index).Value
            i += 1
        Next Index
        NumPipes = SelectedPipeTags.Length - 1
    End Sub
    ''' <summary>
    ''' Appends checked item values without clearing the list first, so anything the caller already
    ''' placed in it is kept.
    ''' </summary>
    Private Sub GetPipeListFromList(ByRef List1 As AFTCheckedListBox, ByRef SelectedPipeTags As Generic.List(Of Integer))
        Dim Index As Integer

        For Index = 0 To List1.Items.Count - 1
            If List1.GetItemCheckState(Index) = CheckState.Indeterminate Or List1.GetItemCheckState(Index) = CheckState.Unchecked Then Continue For
            SelectedPipeTags.Add(List1.Items.Item(Index).Value)
        Next Index
    End Sub
    ''' <summary>
    ''' Unlike the checked-list overload, this one clears the list first and stores
    ''' PipeObj(Tag).Number instead of the raw item value.
    ''' </summary>
    Private Sub GetPipeListFromList(ByRef List1 As AFTListBox, ByRef SelectedPipeTags As Generic.List(Of Integer))
        Dim Index As Integer
        Dim Tag As Integer

        SelectedPipeTags.Clear()
        With List1
            For Index = 0 To .Items.Count - 1
                If .GetSelected(Index) Then
                    Tag = List1.Items(Index).Value
                    SelectedPipeTags.Add(PipeObj(Tag).Number)
                End If
            Next Index
        End With
    End Sub
    ''' <summary>
    ''' Copies a group's pipe tags into a 1-based array, keeping only tags for which
    ''' PipeIndexFromTag returns a positive index. The array is trimmed to the kept count. For
    ''' example, three tags with one unresolved give NumPipes 2 and slots 1..2. It returns Nothing
    ''' when none remain.
    ''' </summary>
    Private Sub GetPipeTagsFromGroup(ByRef group1 As CGroup, ByRef SelectedPipeTags() As Integer, ByRef NumPipes As Integer)
        Dim index As Integer

        NumPipes = 0
        With group1
            If .NumPipes > 0 Then
                ReDim SelectedPipeTags(.NumPipes)
                For index = 1 To .NumPipes
                    If PipeIndexFromTag(.PipeTag(index)) > 0 Then
                        NumPipes += 1
                        SelectedPipeTags(NumPipes) = .PipeTag(index)
                    End If
                Next index
                If NumPipes > 0 Then
                    ReDim Preserve SelectedPipeTags(NumPipes)
                Else
                    SelectedPipeTags = Nothing
                End If
            Else
                NumPipes = 0
                SelectedPipeTags = Nothing
            End If
        End With
    End Sub
    ''' <summary>
    ''' List form of GetPipeTagsFromGroup. It keeps only tags that resolve to a positive pipe index
    ''' and leaves the list empty when the group has none.
    ''' </summary>
    Private Sub GetPipeTagsListFromGroup(ByRef group1 As CGroup, ByRef SelectedPipeTags As Generic.List(Of Integer))
        Dim index As Integer

        SelectedPipeTags.Clear()
        With group1
            If .NumPipes > 0 Then
                For index = 1 To .NumPipes
                    If PipeIndexFromTag(.PipeTag(index)) > 0 Then
                        SelectedPipeTags.Add(.PipeTag(index))
                    End If
                Next index
            Else
                SelectedPipeTags.Clear()
            End If
        End With
    End Sub
    ''' <summary>
    ''' Adds one chart series per checked parameter, with one point per checked component at x = the
    ''' component's position in the checked list. Values are fetched for every pipe or junction into
    ''' an array and indexed through PipeIndexFromTag or JctIndexFromTag. Text-only parameters are
    ''' converted to numbers before plotting.
    ''' </summary>
    Private Sub Show_SelectedSolutions(ByRef ErrorFlag As Boolean)
        Dim Y As Single
        Dim Plot As Integer
        Dim GroupTitle As String
        Dim DataType As Integer
        Dim Series As DevExpress.XtraCharts.Series
        Dim CompIndex As Integer
        Dim CompTag As Integer
        Dim MaxY As Single
        Dim MinY As Single
        Dim ParamIndex As Integer
        Dim OKToGraph As Boolean
        Dim PlotComponents As Integer
        Dim ParamTitle As String
        Dim OutputIsPipe As Boolean
        Dim PlotAsText As Boolean
        Dim PipeIndex As Integer
        Dim PlotValuesArrSingle() As Double
        Dim PlotValuesArrString() As String

        ' The message wording depends on the filter: index 0 means pipes, any other index means
        ' junctions.
        If chklst_SolutionsComponents.CheckedItems.Count = 0 Then
            If cmb_SolutionsComponentsFilter.SelectedIndex = 0 Then
                ParamTitle = "At least two pipe must be selected. Cannot produce graph."
            Else
                ParamTitle = "At least two junctions must be selected. Cannot produce graph."
            End If
            MsgBoxtoErrorMsg(ParamTitle, vbExclamation, AFTAppName)
            ErrorFlag = True
        ElseIf chklst_SolutionsParameters.CheckedItems.Count = 0 Then
            ParamTitle = "No parameters are specified. Cannot produce graph."
            MsgBoxtoErrorMsg(ParamTitle, vbExclamation, AFTAppName)
            ErrorFlag = True
        Else
            PlotComponents = 0
            PlotComponents = chklst_SolutionsComponents.CheckedItems.Count
            PlotComponents = 0
            DataType = 0
            Plot = 0
            ' Filter index 0 reads pipe tables and index 1 reads junction tables. The arrays are
            ' sized by the highest object index so they can be addressed by object index.
            Select Case cmb_SolutionsComponentsFilter.SelectedIndex
                Case 0
                    OutputIsPipe = True
                    OKToGraph = False
                    ReDim PlotValuesArrSingle(MaxPipeIndex)
                    ReDim PlotValuesArrString(MaxPipeIndex)
                    ' The group title comes from the first checked parameter only.
                    GroupTitle = PipeOutputParams(chklst_SolutionsParameters.CheckedItems(0).Value).OutputCtrlName
                Case 1
                    OutputIsPipe = False
                    OKToGraph = True
                    ReDim PlotValuesArrSingle(MaxJctIndex)
                    ReDim PlotValuesArrString(MaxJctIndex)
                    GroupTitle = JctOutputParams(chklst_SolutionsParameters.CheckedItems(0).Value).OutputCtrlName
            End Select

            SetDefaultLabels()

            ' MinY starts very large so the first ordinary value replaces it. MaxY starts at 0, so
            ' it can only rise above zero.
            MaxY = 0.0#
            MinY = 1.0E+31
            SetDefaultLegend(ErrorFlag)

            With FORMGraph
                For ParamIndex = 0 To (chklst_SolutionsParameters.CheckedItems.Count - 1)
                    ' The x-axis tag list is cleared for each parameter, so after the loop it
                    ' holds the tags of the last series only.
                    FORMGraph.PipeAxisXIndex.Clear()
                    DataType = chklst_SolutionsParameters.CheckedItems(ParamIndex).Value
                    ' The selected unit name is passed to the fetch routines as the output unit.
                    ' It is empty when no unit is selected.
                    If cmb_SolutionsYUnits.SelectedIndex = -1 Then
                        ParamTitle = ""
                    Else
                        ParamTitle = cmb_SolutionsYUnits.SelectedItem.name()
                    End If

                    If OutputIsPipe Then
                        If PipeOutputParams(DataType).TextOnlyOutput Then
                            SolveMod.GetPipeInputVars(PlotValuesArrString, DataType, 0, 0, -1)
                            PlotAsText = True
                        Else
                            SolveMod.GetPipeOutputVars(PlotValuesArrSingle, DataType, ParamTitle, 0, True, True, -1, False, 3)
                            PlotAsText = False
                        End If
                    ElseIf JctOutputParams(DataType).TextOnlyOutput Then
                        SolveMod.GetJctInputVars(PlotValuesArrString, DataType, 0, -1)
                        PlotAsText = True
                    Else
                        SolveMod.GetJctOutputVars(PlotValuesArrSingle, DataType, ParamTitle, 0, True, -1, False, 3)
                        PlotAsText = False
                    End If

                    Plot += 1
                    Series = FORMGraph.GraphSeriesSwiftNew()
                    PlotComponents = 0

                    For CompIndex = 0 To chklst_SolutionsComponents.CheckedItems.Count - 1
                        CompTag = chklst_SolutionsComponents.CheckedItems(CompIndex).value
                        If OutputIsPipe Then
                            PipeIndex = PipeIndexFromTag(CompTag)
                        Else
                            PipeIndex = JctIndexFromTag(CompTag)
                        End If

                        If PlotAsText Then
                            ' Text-only values are parsed to numbers so that they can be drawn
                            ' like numeric output.
                            Y = CommonNumbers.CSingle(PlotValuesArrString(PipeIndex), False, False)
                        Else
                            Y = CType(PlotValuesArrSingle(PipeIndex), Single)
                        End If
                        ' Values at or below the special output flag are still plotted and
                        ' recorded on the axis, but they are left out of PlotComponents and the
                        ' min/max range.
                        If Y <= GetSpecialOutputFlags(0, True) Then
                            FORMGraph.GraphSeriesAddPoint(Series, CompIndex, Y, True)
                            FORMGraph.PipeAxisXIndex.Add(CompTag)
                        Else
                            PlotComponents += 1
                            If Y > MaxY Then MaxY = Y
                            If Y < MinY Then MinY = Y
                            FORMGraph.GraphSeriesAddPoint(Series, CompIndex, Y, True)
                            FORMGraph.PipeAxisXIndex.Add(CompTag)
                        End If
                    Next CompIndex
                    .GRA_Data.Series.Add(Series)
                Next ParamIndex
                ' MinY is clamped up to 0 unless some plotted value was negative.
                If MinY < 0.0# Then
                Else
                    MinY = 0.0#
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Applies an edit in the profile grid to the flow path at the same row. Column 0 toggles
    ''' selection, column 2 can reverse the path, and column 3 moves the common pipe. The grid row
    ''' number is used directly as the index into ProfileFlowPaths.
    ''' </summary>
    Private Sub GRD_PipesProfile_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ProfilePipes.AfterEdit
        Dim FlowPath As cFlowPath
        Dim RowNum As Integer
        Dim ColNum As Integer

        ' Focus markers are reset on every edit, including edits that exit early.
        ColOnFocus = 0
        RowOnFocus = 0

        ' The header row and column 1 are ignored.
        If eventArgs.Col = 1 Or eventArgs.Row = 0 Then Exit Sub

        ColNum = eventArgs.Col
        RowNum = eventArgs.Row
        ' With no profile flow paths, nothing is changed, but the form is still marked dirty and
        ' revalidated.
        If FORMGraph.GraphGrTransObj.NumProfileFlowPaths < 1 Then
        Else
            FlowPath = FORMGraph.GraphGrTransObj.ProfileFlowPaths(RowNum)
            With FlowPath
                Select Case ColNum
                    Case 0
                        If GRD_ProfilePipes.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, RowNum, ColNum, RowNum, ColNum) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then
                            .Selected = True
                        Else
                            .Selected = False
                        End If

                    Case 2
                        ' When both end indexes are known, the cell is compared with the last
                        ' pipe's display label; otherwise it is compared with the raw last tag. A
                        ' match means the user picked the far end, so the path is reversed to make
                        ' that pipe first.
                        If .PipeIndexFirst > 0 And .PipeIndexLast > 0 Then
                            With PipeObj(.PipeIndexLast)
                                If .NumberAndName(False, 1, True) = GRD_ProfilePipes.TextMatrix(RowNum, ColNum) Then FlowPath.ReverseObjects()
                            End With
                        ElseIf .PipeTagLast = GRD_ProfilePipes.TextMatrix(RowNum, ColNum) Then
                            FlowPath.ReverseObjects()
                        End If

                    Case 3
                        ' With a known common index, the common pipe's label is compared with the
                        ' cell. If it differs, the common pipe toggles between the first and last
                        ' ends.
                        If .PipeIndexCommon > 0 Then
                            With PipeObj(FlowPath.PipeIndexCommon)
                                If .NumberAndName(False, 1, True) <> GRD_ProfilePipes.TextMatrix(RowNum, ColNum) Then
                                    If FlowPath.PipeTagFirst = FlowPath.PipeTagCommon Then
                                        FlowPath.PipeTagCommon = FlowPath.PipeTagLast
                                    Else
                                        FlowPath.PipeTagCommon = FlowPath.PipeTagFirst
                                    End If
                                End If
                            End With
                        ' When the path has no common pipe index, the common pipe switches to the
                        ' other end only if the cell no longer matches the current common tag.
                        ElseIf .PipeTagCommon <> GRD_ProfilePipes.TextMatrix(RowNum, ColNum) Then
                            If .PipeTagFirst = .PipeTagCommon Then
                                .PipeTagCommon = .PipeTagLast
                            Else
                                .PipeTagCommon = .PipeTagFirst
                            End If
                        End If
                End Select
            End With
        End If

        ' Every accepted edit marks the form dirty and revalidates, whichever column changed.
        DirtySet = True
        ValidateMe()
    End Sub
End Class
