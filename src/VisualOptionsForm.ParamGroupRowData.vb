Option Compare Text

Partial Friend Class VisualOptionsForm
    Inherits System.Windows.Forms.Form

#Region "Results Grids"

    ''' <summary>
    ''' Handles a click on a results grid cell. The CheckSelect column toggles a check box and, for
    ''' an item, also shows its description. The NameText column only updates the description.
    ''' Clicks in any other column do nothing.
    ''' </summary>
    Private Sub Grid_Results_Clicked(ByVal GRD As RENVEVIAGrid, ByVal Row As Integer, ByVal Col As Integer)
        'We are no longer concerned whether the user has checked either a group header 
        'or individual parameter - either way the corresponding description will be shown.
        'To do this - we simply look at the column that we have clicked on and update the 
        'description list view:
        '1. Checkbox - then this means we clicked on the check box.
        '2. Name text - then either we clicked on a group header or an individual parameter.
        '   We determine this by looking at the row that we have clicked on.  If it
        '   is a group header, then we will clear the lvw_paramsdescriptions box

        If Col = GRDDisplayColumns.CheckSelect Then
            'The rowdata is "0" whenever the row is a group header.
            Dim RowData As String = GRD.RowData(Row)
            If RowData = "0" Then
                ' Header rows stand for a whole group, not one parameter, so there is no
                ' description to show.
                Me.LVW_OutParamDescription.Items.Clear()
                'Flip the entire checkbox state of the group
                Dim Cbstate As C1.Win.C1FlexGrid.CheckEnum
                'If the header row is all checked, then the subrows will be unchecked:
                If GRD.GetCellCheck(Row, 0) = 4 Or GRD.GetCellCheck(Row, 0) = 6 Then
                    ' A header that is checked (4) or partly checked (6) unchecks the whole group.
                    ' So clicking a partial header clears every item rather than completing the
                    ' group.
                    Cbstate = 5
                Else
                    ' Any other header state, normally unchecked (5), checks every item in the
                    ' group.
                    Cbstate = 4
                End If
                'Uncheck or check the group rows first:
                GRD.SetCellCheck(Row, 0, Cbstate)
                'Proceed through the subrows
                For Rgrd As Integer = Row + 1 To GRD.Rows - 1
                    ' Items run from the row below the header until the next header row or the end
                    ' of the grid. Only that group is changed.
                    If GRD.RowData(Rgrd) <> "0" Then
                        GRD.SetCellCheck(Rgrd, 0, Cbstate)
                    Else
                        Exit For
                    End If
                Next
            Else
                'So we have clicked on an item.  In any case we either show the description if we have not selected the 
                'design requirements group (where we do not have descriptions) or we just clear the lvw.
                If GRD.TextMatrix(GetGroupHeaderRowFromChildRow(GRD, Row), 0).Contains("Design Requirement") Then
                    ' Design requirement groups have no descriptions, and their group numbers fall
                    ' to the case that returns an empty parameter array. So the box is only
                    ' cleared.
                    Me.LVW_OutParamDescription.Items.Clear()
                Else
                    'If this not a design requirement, then we show the information for this row in the 
                    'descriptions lvw
                    Me.UpdateParamDescription(GetIndividualParamObjFromRowData(GRD, Row))
                End If
                'And we then change the checkbox state:
                If GRD.GetCellCheck(Row, 0) = 4 Then
                    ' Any state other than checked (4) becomes checked. The header is recomputed
                    ' after this toggle, because its state is derived from the current item
                    ' states.
                    GRD.SetCellCheck(Row, 0, 5)
                Else
                    GRD.SetCellCheck(Row, 0, 4)
                End If
                'We then need to check or uncheck the group header:
                Me.SetGroupHeaderCheckBox(GRD, Me.GetGroupHeaderRowFromChildRow(GRD, Row))
            End If
        ElseIf Col = GRDDisplayColumns.NameText Then
            'If we click on a group header then the row data is the string "0"
            Dim RowData As String = GRD.RowData(Row)
            If RowData = "0" Then 'We clicked on a group header:
                ' A header click in the name column only clears the description. No check box
                ' changes here.
                Me.LVW_OutParamDescription.Items.Clear()
            Else
                'If we have clicked on any design requirement
                'then we will clear the box:
                If GRD.TextMatrix(GetGroupHeaderRowFromChildRow(GRD, Row), 0).Contains("Design Requirement") Then
                    Me.LVW_OutParamDescription.Items.Clear()
                Else
                    Me.UpdateParamDescription(GetIndividualParamObjFromRowData(GRD, Row))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Precondition: some row above ChildRow has row data "0". The walk starts at ChildRow - 1, so
    ''' passing a header row returns the header of the group above it.
    ''' </summary>
    Private Function GetGroupHeaderRowFromChildRow(ByVal GRD As RENVEVIAGrid, ByVal ChildRow As Integer) As Integer
        'Loops up to the first rowdata that is equal to "0" - this means that the
        'row belongs to a group header
        Dim Rr As Integer = ChildRow - 1
        Do While GRD.RowData(Rr) <> "0"
            Rr -= 1
        Loop
        GetGroupHeaderRowFromChildRow = Rr
    End Function

    ''' <summary>
    ''' Derives the header state from its items. Example: items 4,5,4 give 6; items 4,4 give 4;
    ''' items 5,5 give 5. A header with no items keeps ThisChecked True and becomes checked.
    ''' </summary>
    Private Sub SetGroupHeaderCheckBox(ByVal GRD As RENVEVIAGrid, ByVal GroupHeaderRow As Integer)
        'We need to check the items in the group - if all of the items 
        'in the group are checked, we will check the group header
        'if some items are checked, then we will put an asterisk next to the group header
        'If no items are checked, then we will trip the checkbox to unchecked
        Dim ThisChecked As Boolean = True
        Dim AreCheckedBoxes As Boolean = False
        For Rg As Integer = GroupHeaderRow + 1 To GRD.Rows - 1
            If GRD.RowData(Rg) <> "0" Then
                '4 = flex grid checked
                If GRD.GetCellCheck(Rg, 0) = 4 Then
                    AreCheckedBoxes = True
                Else
                    ThisChecked = False
                End If
            Else
                Exit For
            End If
        Next
        'Determine the group header desired state:
        If AreCheckedBoxes = True And ThisChecked = False Then
            '6 = flex grid asteriskchecked
            GRD.SetCellCheck(GroupHeaderRow, 0, 6)
        ElseIf ThisChecked Then
            '4 = flexgrid checked
            GRD.SetCellCheck(GroupHeaderRow, 0, 4)
        Else
            '5 = flexgrid unchecked
            GRD.SetCellCheck(GroupHeaderRow, 0, 5)
        End If
    End Sub

    ''' <summary>
    ''' Maps a clicked item row back to its parameter. The meaning of the second row data number
    ''' depends on the OutputControl filter option at the time of the click. So the option must
    ''' match the one the grid was filled under.
    ''' </summary>
    Private Function GetIndividualParamObjFromRowData(ByVal GRD As RENVEVIAGrid, ByVal Row As Integer) As COutputParam
        'The first number in the rowdata is the output parameter group
        Dim OutputParamGroup As OutputParamGroupEnum = CType(GetParamGroupEnumFromRowData(GRD, Row), OutputParamGroupEnum)
        Dim OutParam As COutputParam
        'If the output control filter is selected, then the second number refers to the display order
        'index - otherwise it refers to the parameter ID
        If OPT_FilterParams_OutputControl.Checked Then
            'Then we look by the OutputDataDisplayOrderIndex
            Dim DisplayOrderGroup() As COMPDATA.OutputDisplayStruct
            Dim ParamGroup() As COutputParam = GetOutputParamGroupFromGroupNumber(OutputParamGroup)
            DisplayOrderGroup = GetOutputDisplayOrderGroupFromGroupNumber(OutputParamGroup)
            ' Two lookups are made: display order index to ParamID, then ParamID to parameter.
            ' Example: row data "0|2" with the filter on reads DisplayOrderPipe(2).ParamID, say 5,
            ' and returns PipeOutputParams(5).
            Dim ParamID As Integer = DisplayOrderGroup(System.Math.Abs(GetOutputDataDisplayOrderIndexFromRowData(GRD, Row))).ParamID
            OutParam = ParamGroup(ParamID)
        Else
            'Then we look by group and paramid:
            OutParam = GetOutputParamGroupFromGroupNumber(OutputParamGroup)(System.Math.Abs(GetParamIDFromRowData(GRD, Row)))
        End If
        Return OutParam
    End Function

    ''' <summary>
    ''' Group numbers are stored as integers in row data and turned back with CType. The member
    ''' order therefore fixes their meaning: paramGroupPipe is 0 and paramGroupForces is 19.
    ''' Inserting or reordering members changes which group an existing row refers to.
    ''' </summary>
    Friend Enum OutputParamGroupEnum
        paramGroupPipe
        paramGroupPipeTransient
        paramGroupSlurry
        paramGroupSlurryTransient
        paramGroupPipeSizing
        paramGroupJct
        paramGroupJctTransient
        paramGroupPmpSmry
        paramGroupPmpTransient
        paramGroupHexSmry
        paramGroupHexTransient
        paramGroupValveSmry
        paramGroupValveTransient
        paramGroupTankSmry
        paramGroupTankTransient
        paramGroupPipeDR
        paramGroupJctDR
        paramGroupPmpDR
        paramGroupVlvDR
        paramGroupForces
    End Enum

    ''' <summary>
    ''' CheckSelect is 0, the same column passed as a literal 0 to GetCellCheck, SetCellCheck and
    ''' TextMatrix. Reordering members breaks that match.
    ''' </summary>
    Friend Enum GRDDisplayColumns
        CheckSelect
        NameText
        CheckNumber
        CheckName
        CheckData
        CheckIcon
        MaxCol
    End Enum

    ''' <summary>
    ''' The design requirement groups, and any value not listed, get an empty array. Indexing into
    ''' that result throws.
    ''' </summary>
    Friend Function GetOutputParamGroupFromGroupNumber(ByVal OutputParamGroup As OutputParamGroupEnum) As COutputParam()
        Select Case OutputParamGroup
            Case OutputParamGroupEnum.paramGroupPipe
                Return COMPDATA.PipeOutputParams
            Case OutputParamGroupEnum.paramGroupPipeTransient
                Return COMPDATA.PipeTransOutputParams
            Case OutputParamGroupEnum.paramGroupPipeSizing
                Return COMPDATA.PipeOptOutputParams
            Case OutputParamGroupEnum.paramGroupSlurry
                Return COMPDATA.SlurryOutputParams
            Case OutputParamGroupEnum.paramGroupSlurryTransient
                Return COMPDATA.SlurryTransOutputParams
            Case OutputParamGroupEnum.paramGroupForces
                Return COMPDATA.ForceSumOutputParams
            Case OutputParamGroupEnum.paramGroupJct
                Return COMPDATA.JctOutputParams
            Case OutputParamGroupEnum.paramGroupJctTransient
                Return COMPDATA.JctTransOutputParams
            Case OutputParamGroupEnum.paramGroupPmpSmry
                Return COMPDATA.PumpSumOutputParams
            Case OutputParamGroupEnum.paramGroupPmpTransient
                Return COMPDATA.PumpTransSumOutputParams
            Case OutputParamGroupEnum.paramGroupValveSmry
                Return COMPDATA.ValveSumOutputParams
            Case OutputParamGroupEnum.paramGroupValveTransient
                Return COMPDATA.ValveTransSumOutputParams
            Case OutputParamGroupEnum.paramGroupHexSmry
                Return COMPDATA.HexSumOutputParams
            Case OutputParamGroupEnum.paramGroupHexTransient
                Return COMPDATA.HexTransSumOutputParams
            Case OutputParamGroupEnum.paramGroupTankSmry
                Return COMPDATA.TankSumOutputParams
            Case OutputParamGroupEnum.paramGroupTankTransient
                Return COMPDATA.TankTransSumOutputParams
            Case Else 'paramGroupDR
                Return New COutputParam() {}
        End Select
    End Function

    ''' <summary>
    ''' Design requirement groups get an empty array here as well, so both lookups in
    ''' GetIndividualParamObjFromRowData fail together for them.
    ''' </summary>
    Private Function GetOutputDisplayOrderGroupFromGroupNumber(ByVal OutputParamGroup As OutputParamGroupEnum) As COMPDATA.OutputDisplayStruct()
        Select Case OutputParamGroup
            Case OutputParamGroupEnum.paramGroupPipe
                Return COMPDATA.OutputData.DisplayOrderPipe
            Case OutputParamGroupEnum.paramGroupPipeTransient
                Return COMPDATA.OutputData.DisplayOrderPipeTrans
            Case OutputParamGroupEnum.paramGroupPipeSizing
                Return COMPDATA.OutputData.DisplayOrderPipeOpt
            Case OutputParamGroupEnum.paramGroupSlurry
                Return COMPDATA.OutputData.DisplayOrderSlurry
            Case OutputParamGroupEnum.paramGroupSlurryTransient
                Return COMPDATA.OutputData.DisplayOrderSlurryTrans
            Case OutputParamGroupEnum.paramGroupForces
                Return COMPDATA.OutputData.DisplayOrderForceSum
            Case OutputParamGroupEnum.paramGroupJct
                Return COMPDATA.OutputData.DisplayOrderJct
            Case OutputParamGroupEnum.paramGroupJctTransient
                Return COMPDATA.OutputData.DisplayOrderJctTrans
            Case OutputParamGroupEnum.paramGroupPmpSmry
                Return COMPDATA.OutputData.DisplayOrderPumpSum
            Case OutputParamGroupEnum.paramGroupPmpTransient
                Return COMPDATA.OutputData.DisplayOrderPumpTrans
            Case OutputParamGroupEnum.paramGroupValveSmry
                Return COMPDATA.OutputData.DisplayOrderValveSum
            Case OutputParamGroupEnum.paramGroupValveTransient
                Return COMPDATA.OutputData.DisplayOrderValveTrans
            Case OutputParamGroupEnum.paramGroupHexSmry
                Return COMPDATA.OutputData.DisplayOrderHexSum
            Case OutputParamGroupEnum.paramGroupHexTransient
                Return COMPDATA.OutputData.DisplayOrderHexTrans
            Case OutputParamGroupEnum.paramGroupTankSmry
                Return COMPDATA.OutputData.DisplayOrderTankSum
            Case OutputParamGroupEnum.paramGroupTankTransient
                Return COMPDATA.OutputData.DisplayOrderTankTrans
            Case Else 'paramGroupDR
                Return New COMPDATA.OutputDisplayStruct() {}
        End Select
    End Function

    ''' <summary>
    ''' A header's "0" has one part, so this returns 0 and reads as paramGroupPipe. Callers must
    ''' rule out header rows first. CInt throws on a part that is not numeric.
    ''' </summary>
    Private Function GetParamGroupEnumFromRowData(ByVal GRD As RENVEVIAGrid, ByVal Row As Integer) As Integer
        'RowData returns as "ParamGroupEnum|ParamID" or "GroupEnum|OutputDisplayGroupIndex"
        'Return the first number in the row
        Dim RowDataSt() As String = CType(GRD.RowData(Row), String).Split("|"c)
        If RowDataSt.Length <> 2 Then Return 0
        Return CInt(RowDataSt(0))
    End Function
    ''' <summary>
    ''' Same parsing and 0 fallback as the group number. A header row therefore gives ParamID 0.
    ''' </summary>
    Private Function GetParamIDFromRowData(ByVal GRD As RENVEVIAGrid, ByVal Row As Integer) As Integer
        'RowData returns as "ParamGroupEnum|ParamID" or "GroupEnum|OutputDisplayGroupIndex"
        'Return the second number in the row
        Dim RowDataSt() As String = CType(GRD.RowData(Row), String).Split("|"c)
        If RowDataSt.Length <> 2 Then Return 0
        Return CInt(RowDataSt(1))
    End Function
    Private Function GetOutputDataDisplayOrderIndexFromRowData(ByVal GRD As RENVEVIAGrid, ByVal Row As Integer) As Integer
        'RowData returns as "ParamGroupEnum|ParamID" or "GroupEnum|OutputDisplayGroupIndex"
        'Return the second number in the row
        Dim RowDataSt() As String = CType(GRD.RowData(Row), String).Split("|"c)
        If RowDataSt.Length <> 2 Then Return 0
        Return CInt(RowDataSt(1))
    End Function

    ''' <summary>
    ''' Expands every header and unhides every item. The handler does not read Checked, so it also
    ''' runs when this option is cleared.
    ''' </summary>
    Private Sub OPT_ShowAllPipeResults_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_ShowAllPipeResults.CheckedChanged
        For Rgrd As Integer = 0 To GRD_PipeResults.Rows - 1
            If GRD_PipeResults.RowData(Rgrd) = "0" Then
                GRD_PipeResults.IsCollapsed(Rgrd) = False
            Else
                GRD_PipeResults.RowHidden(Rgrd) = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Only items checked (4) stay visible. Partly checked state applies only to headers, so every
    ''' unchecked item is hidden. Headers are expanded so the visible items can be seen.
    ''' </summary>
    Private Sub OPT_ShowSelectedPipeResults_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_ShowSelectedPipeResults.CheckedChanged
        For Rgrd As Integer = 0 To GRD_PipeResults.Rows - 1
            If GRD_PipeResults.RowData(Rgrd) = "0" Then
                GRD_PipeResults.IsCollapsed(Rgrd) = False
            ElseIf GRD_PipeResults.GetCellCheck(Rgrd, 0) = 4 Then
                GRD_PipeResults.RowHidden(Rgrd) = False
            Else
                GRD_PipeResults.RowHidden(Rgrd) = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' Collapsing works through the headers while RowHidden is cleared on the items. Expanding a
    ''' header later shows all its items, not only the ticked ones.
    ''' </summary>
    Private Sub OPT_CollapsePipeResults_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_CollapsePipeResults.CheckedChanged
        For Rgrd As Integer = 0 To GRD_PipeResults.Rows - 1
            If GRD_PipeResults.RowData(Rgrd) = "0" Then
                GRD_PipeResults.IsCollapsed(Rgrd) = True
            Else
                GRD_PipeResults.RowHidden(Rgrd) = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Junction grid counterpart of the pipe show-all handler, with the same rules.
    ''' </summary>
    Private Sub OPT_ShowAllJctResults_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_ShowAllJctResults.CheckedChanged
        For Rgrd As Integer = 0 To GRD_JctResults.Rows - 1
            If GRD_JctResults.RowData(Rgrd) = "0" Then
                GRD_JctResults.IsCollapsed(Rgrd) = False
            Else
                GRD_JctResults.RowHidden(Rgrd) = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Junction grid counterpart of show-selected. Only items checked (4) stay visible.
    ''' </summary>
    Private Sub OPT_ShowSelectedJctResults_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_ShowSelectedJctResults.CheckedChanged
        For Rgrd As Integer = 0 To GRD_JctResults.Rows - 1
            If GRD_JctResults.RowData(Rgrd) = "0" Then
                GRD_JctResults.IsCollapsed(Rgrd) = False
            ElseIf GRD_JctResults.GetCellCheck(Rgrd, 0) = 4 Then
                GRD_JctResults.RowHidden(Rgrd) = False
            Else
                GRD_JctResults.RowHidden(Rgrd) = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' Junction grid counterpart of collapse. Items are unhidden so that expanding a header shows
    ''' all of them.
    ''' </summary>
    Private Sub OPT_CollapseJctResults_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_CollapseJctResults.CheckedChanged
        For Rgrd As Integer = 0 To GRD_JctResults.Rows - 1
            If GRD_JctResults.RowData(Rgrd) = "0" Then
                GRD_JctResults.IsCollapsed(Rgrd) = True
            Else
                GRD_JctResults.RowHidden(Rgrd) = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the number of objects behind a group, boxed as Object. Junction counts scan indices
    ''' 1 to MaxJctIndex, so index 0 is never counted. Forces and design requirement groups match no
    ''' case and return Nothing.
    ''' </summary>
    Private Function GetNumObjType(ByVal GroupEnum As OutputParamGroupEnum) As Object
        Select Case GroupEnum
            Case OutputParamGroupEnum.paramGroupPipe, OutputParamGroupEnum.paramGroupPipeTransient, OutputParamGroupEnum.paramGroupSlurry, OutputParamGroupEnum.paramGroupSlurryTransient, OutputParamGroupEnum.paramGroupPipeSizing
                Return MaxPipeIndex
            Case OutputParamGroupEnum.paramGroupJct, OutputParamGroupEnum.paramGroupJctTransient
                Return MaxJctIndex
            Case OutputParamGroupEnum.paramGroupPmpSmry, OutputParamGroupEnum.paramGroupPmpTransient
                'We need to count the number of pump results present
                Dim PPumpsCount As Integer = 0
                For Cj As Integer = 1 To MaxJctIndex
                    If JctObj(Cj).JctType = COMPDATA.JunctionType.PUMPJCT Then PPumpsCount += 1
                Next
                Return PPumpsCount
            Case OutputParamGroupEnum.paramGroupValveSmry, OutputParamGroupEnum.paramGroupValveTransient
                'We need to count the number of valves present
                '(Valve Types include PRVJCT, FCVJCT, TCVJCT, PSVJCT, MCVJCT, REGJCT) this corresponds to 
                'Junction type enumeration values of 8, 9, 10, 21, 27, 25 respectively
                Dim PValvesCount As Integer = 0
                For Cj As Integer = 1 To MaxJctIndex
                    ' Or is used, so each junction is counted at most once even though six types
                    ' are tested.
                    If JctObj(Cj).JctType = COMPDATA.JunctionType.PRVJCT Or JctObj(Cj).JctType = COMPDATA.JunctionType.FCVJCT Or JctObj(Cj).JctType = COMPDATA.JunctionType.TCVJCT Or JctObj(Cj).JctType = COMPDATA.JunctionType.PSVJCT Or JctObj(Cj).JctType = COMPDATA.JunctionType.MCVJCT Or JctObj(Cj).JctType = COMPDATA.JunctionType.REGJCT Then PValvesCount += 1
                Next
                Return PValvesCount
            Case OutputParamGroupEnum.paramGroupHexSmry, OutputParamGroupEnum.paramGroupHexTransient
                'We need to total the number of heat exchangers present
                Dim PHexCount As Integer = 0
                For Cj As Integer = 1 To MaxJctIndex
                    If JctObj(Cj).JctType = COMPDATA.JunctionType.HEATEXJCT Then PHexCount += 1
                Next
                Return PHexCount
            Case OutputParamGroupEnum.paramGroupTankSmry, OutputParamGroupEnum.paramGroupTankTransient
                'We need to total the number of tanks:
                Dim PtanksCount As Integer = 0
                For Cj As Integer = 1 To MaxJctIndex
                    If JctObj(Cj).JctType = COMPDATA.JunctionType.TANKJCT Then PtanksCount += 1
                Next
                Return PtanksCount
        End Select

        'We should not get to this situation though
    End Function
#End Region

    Private Enum textoptEnum
        textoptTitle
        textoptFileName
        textoptComment
        textoptLegendUnits
        textoptScenarioName
        textoptGrid
        textoptBackPicture
        textoptClosedSymbols
        textoptClosedStyle
        textoptXTSTime
        textoptLinkedPipes
        textoptWkspcSymbols
    End Enum

    'This seems not to be required
    Friend Enum DesignRequirementTypeEnum
        DesReqsPipes
        DesReqsJcts
        DesReqsPmps
        DesReqsValves
    End Enum

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Size = New System.Drawing.Size(Me.Size.Width + 200, Me.Size.Height)
    End Sub

    'Implement Mouse Wheel Functionality for the Grids
    Private Sub GRD_ColorMap_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_ColorMap.MouseWheel
        ' Each wheel event moves TopRow by five rows, whatever the size of Delta. Moving up needs
        ' TopRow to be at least 1.
        With GRD_ColorMap
            'Up movement
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow -= 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow += 5
            End If
        End With
    End Sub

    Private Sub GRD_DisplayJunctions_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_DisplayJunctions.MouseWheel
        ' Same five-row wheel scrolling as the color map grid.
        With GRD_DisplayJunctions
            'Up movement
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow -= 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow += 5
            End If
        End With
    End Sub

    Private Sub GRD_DisplayPipes_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_DisplayPipes.MouseWheel
        ' Same five-row wheel scrolling as the color map grid.
        With GRD_DisplayPipes
            'Up movement
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow -= 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow += 5
            End If
        End With
    End Sub


    Private Sub GRD_JctResults_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_JctResults.MouseWheel
        ' Same five-row wheel scrolling as the color map grid.
        With GRD_JctResults
            'Up movement
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow -= 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow += 5
            End If
        End With
    End Sub

    Private Sub GRD_PipeResults_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_PipeResults.MouseWheel
        ' Same five-row wheel scrolling as the color map grid.
        With GRD_PipeResults
            'Up movement
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow -= 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow += 5
            End If
        End With
    End Sub


End Class
