' Handles the visual report options form's mode switches, its reset-to-parent menu, color map
' reversal, and the pipe and junction display grids with their search and bulk-check buttons. Each
' mode handler first writes the form's current edits back under the old InOutType, then switches
' InOutType and reloads the grids and color map while LoadFlag is held True. LoadFlag, InOutType,
' ColorMapColor and the two display grids are shared by all these handlers. In both display grids,
' rows 0 and 1 are skipped as headers, RowData holds the pipe or junction index, column 0 is the
' selection check, column 1 the searchable name, and columns 2 to 5 show the display flags. Option
' Compare Text makes the = and Select Case string comparisons here case-insensitive.
Option Compare Text
#Region "Imports"
Imports System.Text
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
#End Region 'Imports

Partial Friend Class VisualOptionsForm
    Inherits System.Windows.Forms.Form
#Region "Private Methods"
    ''' <summary>
    ''' Runs only when Output becomes checked; the unchecking event is ignored, so the newly
    ''' selected mode's handler alone does the switch.
    ''' </summary>
    Private Sub OPT_InputOutput_Output_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_InputOutput_Output.CheckedChanged

        ' In EXE_Mode any error in the rest of this handler is skipped over; otherwise errors
        ' propagate normally.
        If EXE_Mode Then On Error Resume Next
        If Not OPT_InputOutput_Output.Checked Then Exit Sub

        ' While LoadFlag is False, the current edits are saved before InOutType changes, so they
        ' are stored under the previous mode rather than lost.
        If Not LoadFlag Then
            'If the form is already loaded, transfer the current info in the form
            'To the visual preferences object.
            TransferSelectedParametersToVisualPreferencesObject()
            TransferColorMap()
        End If
        ' InOutType indexes per-mode settings such as VRParamFilter; output mode uses 1.
        InOutType = 1
        ' LoadFlag is held True during the grid reload so that handlers checking it, such as
        ' CMB_Digits, skip the events the reload raises. Restoring the saved value keeps a switch
        ' made during the form's own load from clearing the flag early.
        Dim SaveLoadFlag As Boolean = LoadFlag
        LoadFlag = True

        OPT_FilterParams_OutputControl.Enabled = True
        ' Restores this mode's filter radio; any other filter value leaves both radios as they
        ' were.
        Select Case VisualOutput.VRParamFilter(InOutType)
            Case eVRFilter.FilterUsingOutputControl : OPT_FilterParams_OutputControl.Checked = True
            Case eVRFilter.ShowAllAvailable : OPT_FilterParams_AllAvailable.Checked = True
        End Select

        Load_ParamGrids()
        LoadFlag = SaveLoadFlag
        LoadColorMap()
        ' Both are reset to -1 after the color map is rebuilt, so an index chosen under the
        ' previous mode does not carry over.
        ActiveColor = -1
        ActiveMap = -1
        ' Called directly so LBL_Operation is refreshed with Oper(4) whichever operation radio is
        ' checked.
        OPT_Operation_GreaterThan_CheckedChanged(OPT_Operation_GreaterThan, New System.EventArgs())

        ' For analysisTypeTransientWH this mode is captioned as steady output, keeping it distinct
        ' from the transient output mode.
        If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Then
            Text = "Visual Report Control - Steady Output Mode"
            LBL_InOutDescription_DisplayParameters.Text = "The features on this tab are specified for the steady output mode only."
            LBL_InOutDescription_ColorMap.Text = LBL_InOutDescription_DisplayParameters.Text
        Else
            Text = "Visual Report Control - Output Mode"
            LBL_InOutDescription_DisplayParameters.Text = "The features on this tab are specified for the output mode only."
            LBL_InOutDescription_ColorMap.Text = LBL_InOutDescription_DisplayParameters.Text
        End If
        ' Output modes re-enable the color map tab and show both result frames, undoing what the
        ' Animate handler hides.
        TAB_ColorMap.PageEnabled = True
        FRM_Animate.Visible = False
        FRM_JctResults.Visible = True
        FRM_PipeResults.Visible = True

        LVW_OutParamDescription.Visible = True

    End Sub

    ''' <summary>
    ''' Same sequence as the output handler, with InOutType 2 and fixed transient captions.
    ''' </summary>
    Private Sub OPT_InputOutput_TransientOutput_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_InputOutput_TransientOutput.CheckedChanged

        If EXE_Mode Then On Error Resume Next
        If Not OPT_InputOutput_TransientOutput.Checked Then Exit Sub

        If Not LoadFlag Then
            'If the form is already loaded, transfer the current info in the form
            'To the visual preferences object.
            TransferSelectedParametersToVisualPreferencesObject()
            TransferColorMap()
        End If
        InOutType = 2
        Dim SaveLoadFlag As Boolean = LoadFlag
        LoadFlag = True

        OPT_FilterParams_OutputControl.Enabled = True
        Select Case VisualOutput.VRParamFilter(InOutType)
            Case eVRFilter.FilterUsingOutputControl : OPT_FilterParams_OutputControl.Checked = True
            Case eVRFilter.ShowAllAvailable : OPT_FilterParams_AllAvailable.Checked = True
        End Select

        Load_ParamGrids()
        LoadFlag = SaveLoadFlag
        LoadColorMap()
        ActiveColor = -1
        ActiveMap = -1
        OPT_Operation_GreaterThan_CheckedChanged(OPT_Operation_GreaterThan, New EventArgs)

        Text = "Visual Report Control - Transient Output Mode"
        LBL_InOutDescription_DisplayParameters.Text = "The features on this tab folder are specified for the transient output mode only."
        LBL_InOutDescription_ColorMap.Text = LBL_InOutDescription_DisplayParameters.Text

        TAB_ColorMap.PageEnabled = True
        FRM_Animate.Visible = False
        FRM_JctResults.Visible = True
        FRM_PipeResults.Visible = True

        LVW_OutParamDescription.Visible = True

    End Sub

    ''' <summary>
    ''' Animate shares InOutType 2 with transient output, so the two modes read and write the same
    ''' per-mode settings.
    ''' </summary>
    Private Sub OPT_InputOutput_Animate_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_InputOutput_Animate.CheckedChanged

        If EXE_Mode Then On Error Resume Next
        If Not OPT_InputOutput_Animate.Checked Then Exit Sub

        If Not LoadFlag Then
            'If the form is already loaded, transfer the current info in the form
            'To the visual preferences object.
            TransferSelectedParametersToVisualPreferencesObject()
            TransferColorMap()
        End If
        InOutType = 2
        Dim SaveLoadFlag As Boolean = LoadFlag
        LoadFlag = True

        OPT_FilterParams_OutputControl.Enabled = True
        ' The literal 2 matches the InOutType just set.
        Select Case VisualOutput.VRParamFilter(2)
            Case eVRFilter.FilterUsingOutputControl : OPT_FilterParams_OutputControl.Checked = True
            Case eVRFilter.ShowAllAvailable : OPT_FilterParams_AllAvailable.Checked = True
        End Select

        EnableControlsInContainer(Me, FRM_JctResults, False, False, True)

        Load_ParamGrids()
        LoadFlag = SaveLoadFlag
        LoadColorMap()
        ActiveColor = -1
        ActiveMap = -1

        LBL_InOutDescription_DisplayParameters.Text = "The features on this tab folder are specified for the animate output mode only."
        LBL_InOutDescription_ColorMap.Text = LBL_InOutDescription_DisplayParameters.Text

        Text = "Visual Report Control - Animate Mode"
        ' Animate mode has no color map, so its tab is disabled and, further down, the selection
        ' is moved off it if it was showing.
        TAB_ColorMap.PageEnabled = False
        FRM_Animate.Visible = True
        FRM_JctResults.Visible = False
        FRM_PipeResults.Visible = False

        ' The animate frame takes the horizontal place of the result frames that were just hidden.
        FRM_Animate.Left = FRM_PipeResults.Left
        FRM_Animate.Top = 5
        FRM_Animate.Height = 325

        If TAB_Output.SelectedTab Is TAB_ColorMap Then TAB_Output.SelectedTab = TAB_DisplayParameters
        LVW_OutParamDescription.Visible = False

    End Sub
    ''' <summary>
    ''' Each operation radio shows one Oper entry: 0 less than, 1 less than or equal, 2 equal, 3
    ''' greater than or equal, 4 greater than. A null or empty entry shows a blank label; others are
    ''' trimmed.
    ''' </summary>
    Private Sub OPT_Operation_Equal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Operation_Equal.CheckedChanged
        LBL_Operation.Text = If(String.IsNullOrEmpty(Oper(2)), "", Oper(2).Trim)
    End Sub

    Private Sub OPT_Operation_GreaterThan_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Operation_GreaterThan.CheckedChanged
        LBL_Operation.Text = If(String.IsNullOrEmpty(Oper(4)), "", Oper(4).Trim)
    End Sub
    Private Sub OPT_Operation_GreaterThanEqualTo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Operation_GreaterThanEqualTo.CheckedChanged
        LBL_Operation.Text = If(String.IsNullOrEmpty(Oper(3)), "", Oper(3).Trim)
    End Sub

    Private Sub OPT_Operation_LessThan_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Operation_LessThan.CheckedChanged
        LBL_Operation.Text = If(String.IsNullOrEmpty(Oper(0)), "", Oper(0).Trim)
    End Sub
    Private Sub OPT_Operation_LessThanEqualTo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Operation_LessThanEqualTo.CheckedChanged
        LBL_Operation.Text = If(String.IsNullOrEmpty(Oper(1)), "", Oper(1).Trim)
    End Sub

    ''' <summary>
    ''' Resets one section of the scenario's visual report data to its parent's values. An item name
    ''' matching none of the cases leaves selector at 0, which is treated as all data.
    ''' </summary>
    Private Sub cmParams_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles cmParams.ItemClicked

        Dim selector As Integer
        Dim i As Integer, j As Integer
        Dim tempShowOnPipeVR() As Integer, tempShowOnJctVR() As Integer
        Dim tempVisOpt As VisualPrefInfo
        Me.Cursor = Cursors.WaitCursor

        Select Case e.ClickedItem.Name
            Case mPipeParameters.Name : selector = 1
            Case mJunctionParameters.Name : selector = 2
            Case mGeneralDisplay.Name : selector = 3
            Case mPipeDisplayOptions.Name : selector = 4
            Case mJunctionDisplayOptions.Name : selector = 5
            Case mColorMap.Name : selector = 6
            Case mLabelLocations.Name : selector = 7
            Case mAllData.Name : selector = 0
        End Select

        'Save values if required so as not to overwrite the reset values
        If selector = 4 Or selector = 0 Then
            ReDim tempShowOnPipeVR(MaxPipeIndex)
            For i = 1 To MaxPipeIndex
                tempShowOnPipeVR(i) = PipeObj(i).ShowOnVR
            Next
        End If
        If selector = 5 Or selector = 0 Then
            ReDim tempShowOnJctVR(MaxJctIndex)
            For j = 1 To MaxJctIndex
                tempShowOnJctVR(j) = JctObj(j).ShowOnVR
            Next
        End If

        ' Snapshot of VisualOutput taken before on-screen values are written into it. It is
        ' restored at the end, so the reset changes what the form shows, not the stored
        ' preferences.
        tempVisOpt.CopyMeFrom(VisualOutput)

        ' The current edits are pushed out before the reset, so sections not being reset keep
        ' their on-screen values when the form is reloaded below.
        TransferVisOpt(True) 'Copy On-Screen parameters to the visual preferences object

        TransferSelectedParametersToVisualPreferencesObject()
        TransferColorMap()

        Select Case selector
            Case 0
                ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).SetVRDataSameAsParent(0, InOutType)

            Case 1, 2, 3, 4, 5, 6
                ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).SetVRDataSameAsParent(selector, InOutType)
            ' Label locations need confirmation, with No as the default button. Declining restores
            ' the cursor and returns without resetting or reloading anything.
            Case 7
                Dim msg As New System.Text.StringBuilder
                msg.AppendLine("All current text locations will be reset to the parent locations.")
                msg.AppendLine("Do you want to continue?")
                If ShowMessage(msg, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1,
                               MessageBoxDefaultButton.Button2, Nothing) = Windows.Forms.DialogResult.No Then
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
                ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).SetVRDataSameAsParent(7, InOutType)
        End Select
        ' Refills the form's controls from the data just reset.
        LoadVisualControlOptions()

        ' Setting and then clearing LoadFlag leaves it False, whatever the reload left it as, so
        ' later events are handled normally.
        LoadFlag = True
        LoadFlag = False
        'Pipe Variables reset here.

        If selector = 4 Or selector = 0 Then
            ' An argument of 0 makes each row use the object's ShowOnVR unless it is -1. The saved
            ' pre-reset values are written back only after the grid is filled.
            SetPipeGrid(0)
            For i = 1 To MaxPipeIndex
                PipeObj(i).ShowOnVR = tempShowOnPipeVR(i)
            Next
        End If
        If selector = 5 Or selector = 0 Then
            SetJctGrid(0)
            For j = 1 To MaxJctIndex
                JctObj(j).ShowOnVR = tempShowOnJctVR(j)
            Next
        End If

        ' The parameter grids are rebuilt from the reset data before VisualOutput gets its
        ' snapshot back.
        Load_ParamGrids()
        VisualOutput.CopyMeFrom(tempVisOpt) 'Restore values in visual preferences object
        Me.Cursor = Cursors.Default

    End Sub


    ''' <summary>
    ''' The user-defined parameter frame is usable only while this radio is checked.
    ''' </summary>
    Private Sub RadioBtnUserColorMap_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioBtnUserColorMap.CheckedChanged
        If Not RadioBtnUserColorMap.Checked Then
            FRM_Parameters.Enabled = False
        Else
            FRM_Parameters.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The automatic color map settings are usable only while this radio is checked.
    ''' </summary>
    Private Sub RadioBtnAutoColorMap_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioBtnAutoColorMap.CheckedChanged
        If Not RadioBtnAutoColorMap.Checked Then
            GrpBoxAutoColorMap.Enabled = False
        Else
            GrpBoxAutoColorMap.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Reverses the color order. Grid rows are removed from the bottom up so the remaining indices
    ''' stay valid, and row 0 is kept.
    ''' </summary>
    Private Sub ButtonReverseColorSpread_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonReverseColorSpread.Click

        Dim tempColorVals(ColorMapColor.Length - 1) As Integer
        Dim i As Integer

        For i = (GRD_ColorMap.Rows - 1) To 1 Step -1
            GRD_ColorMap.RemoveItem(i)
        Next i

        ColorMapColor.CopyTo(tempColorVals, 0)
        ' ReDim without Preserve clears the array, so index 0 becomes 0; colors live in indices 1
        ' and up.
        ReDim ColorMapColor(ColorMapColor.Length - 1)
        ' Element i takes element Length-i. With Length 4, the new 1, 2, 3 get the old 3, 2, 1.
        ' The old index 0 is not copied.
        For i = 1 To tempColorVals.Length - 1
            ColorMapColor(i) = tempColorVals(tempColorVals.Length - i)
            AddColorMapToGrid(i, i)
        Next i

        ' Puts the cursor back at the top-left cell after the rows are rebuilt.
        GRD_ColorMap.Select(0, 0)
    End Sub

    ''' <summary>
    ''' Ignored while LoadFlag is set; otherwise the min/max text is reformatted for the new digit
    ''' count.
    ''' </summary>
    Private Sub CMB_Digits_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMB_Digits.SelectedIndexChanged
        If LoadFlag Then Exit Sub
        UpdateMinMaxText()
    End Sub

    ''' <summary>
    ''' One handler serves both grids. A sender name containing PIPE in any case selects the pipe
    ''' grid. Only rows not hidden by a search are checked, and CheckGrdChecks then runs on the
    ''' updated checks.
    ''' </summary>
    Private Sub btnSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectAllPipes.Click, btnSelectAllJcts.Click
        Dim grd As C1FlexGridClassic
        If DirectCast(sender, Button).Name.ToUpper.Contains("PIPE") Then
            grd = GRD_DisplayPipes
        Else
            grd = GRD_DisplayJunctions
        End If
        For i As Integer = 2 To grd.Rows - 1
            If Not grd.RowHidden(i) Then grd.SetCellCheck(i, 0, CheckEnum.Checked)
        Next
        CheckGrdChecks(grd)
        grd.Invalidate()
    End Sub

    ''' <summary>
    ''' Clears only visible rows, so rows hidden by a search keep their checks.
    ''' </summary>
    Private Sub btnSelectNonePipes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectNonePipes.Click, btnSelectNoneJcts.Click
        Dim grd As C1FlexGridClassic
        If DirectCast(sender, Button).Name.ToUpper.Contains("PIPE") Then
            grd = GRD_DisplayPipes
        Else
            grd = GRD_DisplayJunctions
        End If
        For i As Integer = 2 To grd.Rows - 1
            If Not grd.RowHidden(i) Then grd.SetCellCheck(i, 0, CheckEnum.Unchecked)
        Next
        CheckGrdChecks(grd)
        grd.Invalidate()
    End Sub

    ''' <summary>
    ''' Flips each visible row's check; anything not Checked becomes Checked.
    ''' </summary>
    Private Sub btnSelectInvertPipes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectInvertPipes.Click, btnSelectInvertJcts.Click
        Dim grd As C1FlexGridClassic
        If DirectCast(sender, Button).Name.ToUpper.Contains("PIPE") Then
            grd = GRD_DisplayPipes
        Else
            grd = GRD_DisplayJunctions
        End If
        For i As Integer = 2 To grd.Rows - 1
            If Not grd.RowHidden(i) Then
                If grd.GetCellCheck(i, 0) = CheckEnum.Checked Then
                    grd.SetCellCheck(i, 0, CheckEnum.Unchecked)
                Else
                    grd.SetCellCheck(i, 0, CheckEnum.Checked)
                End If
            End If
        Next
        CheckGrdChecks(grd)
        grd.Invalidate()

    End Sub

    ''' <summary>
    ''' Copies the workspace selection into the check column. Unlike the other bulk buttons it
    ''' includes hidden rows, and it picks the object array by whether the grid's name contains
    ''' Junctions.
    ''' </summary>
    Private Sub btnSelectWrkPipes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectWrkPipes.Click, btnSelectWrkJcts.Click
        Dim grd As C1FlexGridClassic
        If DirectCast(sender, Button).Name.ToUpper.Contains("PIPE") Then
            grd = GRD_DisplayPipes
        Else
            grd = GRD_DisplayJunctions
        End If
        Dim objnum As Integer
        For i As Integer = 2 To grd.Rows - 1
            objnum = CInt(grd.RowData(i))
            If grd.Name.Contains("Junctions") Then
                If JctObj(objnum).Selected Then grd.SetCellCheck(i, 0, CheckEnum.Checked) Else grd.SetCellCheck(i, 0, CheckEnum.Unchecked)
            Else
                If PipeObj(objnum).Selected Then grd.SetCellCheck(i, 0, CheckEnum.Checked) Else grd.SetCellCheck(i, 0, CheckEnum.Unchecked)
            End If
        Next
        CheckGrdChecks(grd)
        grd.Invalidate()
    End Sub


    ''' <summary>
    ''' Runs on every cell move in either grid and keeps the name column from being edited.
    ''' </summary>
    Private Sub GRD_DisplayJunctions_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) _
                Handles GRD_DisplayJunctions.RowColChange, GRD_DisplayPipes.RowColChange
        With DirectCast(sender, C1FlexGridClassic)
            .ColumnCollection(1).AllowEditing = False
        End With
    End Sub


    ''' <summary>
    ''' When a junction type is chosen in the combo, the type found through JCTTypes is used and the
    ''' typed text is ignored; with no selection the text filter is used.
    ''' </summary>
    Private Sub txtSearchJ_RENVEVIASeachTextChanged(ByVal textSearch As String) Handles txtSearchJ.RENVEVIASearchTextChanged

        If txtSearchJ.ComboBox1.SelectedIndex = -1 Then
            SearchGrid(GRD_DisplayJunctions, textSearch)
        Else
            SearchGrid(GRD_DisplayJunctions, JCTTypes(txtSearchJ.ComboBox1.SelectedItem.ToString))
        End If

    End Sub

    Private Sub txtSearchP_RENVEVIASeachTextChanged(ByVal textSearch As String) Handles txtSearchP.RENVEVIASeachTextChanged

        ' Removes the <Search> prompt when typed characters sit beside it; text that is exactly
        ' the prompt is left alone. The = test is case-insensitive under Option Compare Text.
        If (Not txtSearchP.Text = "<Search>") AndAlso txtSearchP.Text.IndexOf("<Search>") >= 0 Then  'this fixes the search control's cheesy code to set the text cue and then NOT have the extra characters (just <Search> is ok)
            txtSearchP.Text = txtSearchP.Text.Replace("<Search>", "")
            txtSearchP.Select(2, 2) 'put cursor at end
        End If

        SearchGrid(GRD_DisplayPipes, textSearch)

    End Sub

    ''' <summary>
    ''' An empty text shows every row. Otherwise a row stays visible only if its column 1 text
    ''' contains the search text, with both upper-cased: p1 matches Pipe P12. BeginUpdate and
    ''' EndUpdate hold repaints until the loop ends.
    ''' </summary>
    Private Sub SearchGrid(ByVal grd As C1FlexGridClassic, ByVal txt As String)

        grd.BeginUpdate()
        If txt = "" Then
            For i As Integer = 2 To grd.Rows - 1
                grd.RowHidden(i) = False
            Next
        Else
            For i As Integer = 2 To grd.Rows - 1
                If grd.Cell(CellPropertySettings.flexcpText, i, 1).ToString.ToUpper.Contains(txt.ToUpper) Then
                    grd.RowHidden(i) = False
                Else
                    grd.RowHidden(i) = True
                End If
            Next
        End If
        grd.EndUpdate()

        CheckGrdChecks(grd)

    End Sub

    ''' <summary>
    ''' A type of -1 shows every row; otherwise a row is shown only if its junction's JctType equals
    ''' the given type. Any exception is swallowed, so EndUpdate and CheckGrdChecks still run, and
    ''' rows handled before the error keep their new state.
    ''' </summary>
    Private Sub SearchGrid(ByVal grd As C1FlexGridClassic, ByVal jcttype As JunctionTypeEnum)

        grd.BeginUpdate()
        Try

            If jcttype = -1 Then
                For i As Integer = 2 To grd.Rows - 1
                    grd.RowHidden(i) = False
                Next
            Else
                For i As Integer = 2 To grd.Rows - 1
                    If JctObj(grd.RowData(i)).JctType = jcttype Then
                        grd.RowHidden(i) = False
                    Else
                        grd.RowHidden(i) = True
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
        grd.EndUpdate()

        CheckGrdChecks(grd)

    End Sub

    ''' <summary>
    ''' Fills display columns 2 to 5 from a flag value built per row, using bit numbers as passed to
    ''' PutBit and GetBit.
    ''' </summary>
    Private Sub SetJctGrid(ByRef ResetToWorkspace As Integer)
        With GRD_DisplayJunctions
            Dim ln As Integer, i As Integer, Row As Integer
            Dim tempon As Integer
            Dim temp As String

            For Row = 2 To .Rows - 1
                i = CInt(.RowData(Row))
                ' Or here combines a Boolean with an Integer, so any nonzero ResetToWorkspace
                ' rebuilds the flags from workspace settings. Otherwise the stored ShowOnVR is
                ' used as is.
                If JctObj(i).ShowOnVR = -1 Or ResetToWorkspace Then
                    If JctObj(i).ShowOnVR = -1 Then
                        PutBit(1, 4, tempon)
                    Else
                        temp = ""
                        ' The current checks in columns 1 to 4 become an x/. string for
                        ' GetShowValue. Only bit 4 of the result is kept, and bits 1, 2 and 5 are
                        ' rebuilt from the junction's own settings.
                        For ln = 1 To 4
                            temp &= If(GRD_DisplayJunctions.GetCellCheck(Row, ln) = CheckEnum.Checked, "x", ".")
                        Next
                        tempon = GetShowValue(temp)
                        If GetBit(4, tempon) = 1 Then
                            tempon = 0
                            PutBit(1, 4, tempon)
                        Else
                            tempon = 0
                        End If
                    End If
                    ' ShowOnWorkspace 5 sets bit 5. ShowNameNum 1 sets bit 1, 2 sets bit 2, and 3
                    ' sets both.
                    If JctObj(i).ShowOnWorkspace = 5 Then PutBit(1, 5, tempon)
                    If JctObj(i).ShowNameNum = 1 Then PutBit(1, 1, tempon) Else If JctObj(i).ShowNameNum = 2 Then PutBit(1, 2, tempon) Else If JctObj(i).ShowNameNum = 3 Then PutBit(1, 1, tempon) : PutBit(1, 2, tempon)
                Else
                    tempon = JctObj(i).ShowOnVR
                End If
                ' Bits map to columns: 5 to column 5, 1 to column 2, 2 to column 3, 4 to column 4.
                ' For example, ShowOnVR -1 with ShowNameNum 3 and ShowOnWorkspace 5 checks all
                ' four columns.
                If GetBit(5, tempon) = 1 Then .SetCellCheck(Row, 5, CheckEnum.Checked) Else .SetCellCheck(Row, 5, CheckEnum.Unchecked)
                temp &= " "
                If GetBit(1, tempon) = 1 Then .SetCellCheck(Row, 2, CheckEnum.Checked) Else .SetCellCheck(Row, 2, CheckEnum.Unchecked)
                temp &= " "
                If GetBit(2, tempon) = 1 Then .SetCellCheck(Row, 3, CheckEnum.Checked) Else .SetCellCheck(Row, 3, CheckEnum.Unchecked)
                temp &= " "
                If GetBit(4, tempon) = 1 Then .SetCellCheck(Row, 4, CheckEnum.Checked) Else .SetCellCheck(Row, 4, CheckEnum.Unchecked)
            Next Row
        End With
        CheckGrdChecks(GRD_DisplayJunctions)
    End Sub
    ''' <summary>
    ''' Pipe version of SetJctGrid, using the same bit-to-column mapping and the same workspace
    ''' rebuild rules on GRD_DisplayPipes and PipeObj.
    ''' </summary>
    Private Sub SetPipeGrid(ByRef ResetToWorkspace As Integer)
        With GRD_DisplayPipes
            Dim ln As Integer, i As Integer, Row As Integer
            Dim tempon As Integer
            Dim temp As String

            For Row = 2 To .Rows - 1
                i = CInt(.RowData(Row))
                If PipeObj(i).ShowOnVR = -1 Or ResetToWorkspace Then
                    If PipeObj(i).ShowOnVR = -1 Then
                        PutBit(1, 4, tempon)
                    Else
                        temp = ""
                        For ln = 1 To 4
                            temp &= If(GRD_DisplayPipes.GetCellCheck(Row, ln) = CheckEnum.Checked, "x", ".")
                        Next
                        tempon = GetShowValue(temp)
                        If GetBit(4, tempon) = 1 Then
                            tempon = 0
                            PutBit(1, 4, tempon)
                        Else
                            tempon = 0
                        End If
                    End If
                    ' ShowOnWorkspace 5 sets bit 5, and ShowNameNum 1, 2 or 3 sets bit 1, bit 2 or
                    ' both, as for junctions.
                    If PipeObj(i).ShowOnWorkspace = 5 Then PutBit(1, 5, tempon)
                    If PipeObj(i).ShowNameNum = 1 Then PutBit(1, 1, tempon) Else If PipeObj(i).ShowNameNum = 2 Then PutBit(1, 2, tempon) Else If PipeObj(i).ShowNameNum = 3 Then PutBit(1, 1, tempon) : PutBit(1, 2, tempon)
                Else
                    tempon = PipeObj(i).ShowOnVR
                End If
                If GetBit(5, tempon) = 1 Then .SetCellCheck(Row, 5, CheckEnum.Checked) Else .SetCellCheck(Row, 5, CheckEnum.Unchecked)
                temp &= " "
                If GetBit(1, tempon) = 1 Then .SetCellCheck(Row, 2, CheckEnum.Checked) Else .SetCellCheck(Row, 2, CheckEnum.Unchecked)
                temp &= " "
                If GetBit(2, tempon) = 1 Then .SetCellCheck(Row, 3, CheckEnum.Checked) Else .SetCellCheck(Row, 3, CheckEnum.Unchecked)
                temp &= " "
                If GetBit(4, tempon) = 1 Then .SetCellCheck(Row, 4, CheckEnum.Checked) Else .SetCellCheck(Row, 4, CheckEnum.Unchecked)
            Next Row
        End With
        CheckGrdChecks(GRD_DisplayPipes)
    End Sub
#End Region 'Private Methods


End Class
