' Sets up and runs part of the pipe-editing form. It fills the fittings grid, then hides, moves or
' repurposes controls and tabs depending on whether automated sizing is used anywhere, the cost
' calculation mode and the complexity level. It also marks the optional tab with an icon when
' inputs differ from their defaults. The click handlers copy the working pipe object FormPipeObj
' into slot 0 of PipeObj for the cost dialog and copy it back on OK, and they sort the elevation
' grid and plot it between the junction elevations. The check box handlers enable related inputs
' and give them starting values. Option Compare Text makes the string comparisons here ignore
' case.
Option Compare Text
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid.Classic
Imports DevExpress.Utils.VisualEffects
Imports DevExpress.XtraCharts
Imports DevExpress.XtraCharts.Wizard
Imports System.Windows.Forms.ComboBox.ObjectCollection
Imports System.Text

Partial Friend Class PipeForm
    Inherits System.Windows.Forms.Form

	Public WithEvents TXT_TracingPower As System.Windows.Forms.TextBox
	Public WithEvents TXT_TracingFluxTurns As System.Windows.Forms.TextBox
	''' <summary>
	''' Writes a header row, then seven fitting rows: three elbows, one tee and three valves. Each
	''' row is identified by its fitting group in RowData plus its index within that group in the
	''' column 1 cell data, not by its row position.
	''' </summary>
	Private Sub SetupPipeEquivLengthGrid()
		'this sets up the equivalent length grid for the fittings of the pipe.

		'   ---------------------------------------------------------------------
		With GRD_Equivalent_Lengths

			Dim i As Integer
			Dim j As Integer
			Dim k As Integer

			' Row 0 is the header, and each loop adds 1 before writing. So elbows fill rows 1 to
			' 3, the tee fills row 4 and valves fill rows 5 to 7.
			Dim currentRow As Integer = 0
			.Cell(CellPropertySettings.flexcpText, currentRow, 0) = "Fitting Type"
			.Cell(CellPropertySettings.flexcpText, currentRow, 1) = "Quantity"

			.Cell(CellPropertySettings.flexcpText, currentRow, 2) = "Equivalent Length" & vbCrLf & "(Table)"
			.Cell(CellPropertySettings.flexcpText, currentRow, 3) = "Equivalent Length" & vbCrLf & "(Adjusted)"
            .Cell(CellPropertySettings.flexcpText, currentRow, 4) = "Equivalent Length" & vbCrLf & "(Adjusted, Total)"

            'rows ---------
            For i = 0 To 2
                currentRow = currentRow + 1

                .Cell(CellPropertySettings.flexcpText, currentRow, 0) = JUNCTION.EquivLengthLossTypeText_Elbows(i)
                ' Stores the index within the group, so the third valve, on row 7, holds 2 and not
                ' 6.
                .Cell(CellPropertySettings.flexcpData, currentRow, 1) = i
				.set_RowData(currentRow, GlobalMod.equivLengthFittingTypeEnum.equivLengthFittingTypeElbow)
				.Cell(CellPropertySettings.flexcpBackColor, currentRow, 0) = System.Drawing.Color.LightGoldenrodYellow

			Next i

			' This loop runs once and gives the single tee index 0, keeping the same pattern as
			' the other groups.
			For j = 0 To 0
				currentRow = currentRow + 1

				.Cell(CellPropertySettings.flexcpText, currentRow, 0) = JUNCTION.EquivLengthLossTypeText_Tees(j)
                .Cell(CellPropertySettings.flexcpData, currentRow, 1) = j
                .set_RowData(currentRow, GlobalMod.equivLengthFittingTypeEnum.equivLengthFittingTypeTee)
				.Cell(CellPropertySettings.flexcpBackColor, currentRow, 0) = System.Drawing.Color.LightGreen

			Next j

			For k = 0 To 2
				currentRow = currentRow + 1

				.Cell(CellPropertySettings.flexcpText, currentRow, 0) = JUNCTION.EquivLengthLossTypeText_Valves(k)
                .Cell(CellPropertySettings.flexcpData, currentRow, 1) = k
                .set_RowData(currentRow, GlobalMod.equivLengthFittingTypeEnum.equivLengthFittingTypeValve)
				.Cell(CellPropertySettings.flexcpBackColor, currentRow, 0) = System.Drawing.Color.LightSkyBlue

			Next k

			.Cell(CellPropertySettings.flexcpBackColor, 0, 0) = System.Drawing.Color.Wheat

			' Header cells in columns 1 to 4 are gray, while the header of column 0 keeps the
			' wheat color set just above.
			.Cell(CellPropertySettings.flexcpBackColor, 0, 1, 0, 4) = System.Drawing.Color.LightGray
			.set_FixedAlignment(0, AlignmentSettings.flexAlignLeftCenter)
			.set_FixedAlignment(1, AlignmentSettings.flexAlignCenterCenter)
			.set_FixedAlignment(2, AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(3, AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(4, AlignmentSettings.flexAlignCenterCenter)

            .set_ColAlignment(1, AlignmentSettings.flexAlignCenterBottom)
			.set_ColAlignment(2, AlignmentSettings.flexAlignCenterBottom)
			.set_ColAlignment(3, AlignmentSettings.flexAlignCenterBottom)
            .set_ColAlignment(4, AlignmentSettings.flexAlignCenterBottom)


            ' Rows 1 to 7 match the 3 + 1 + 3 fitting rows written above. If a group gains or
            ' loses entries, this row bound and the loop bounds must change together.
            .Cell(CellPropertySettings.flexcpBackColor, 1, 2, 7, 4) = System.Drawing.SystemColors.ControlLight

            ' Runs last, after every cell has its text, including the two-line headers.
            CommonControls.SizeGridGeneric(GRD_Equivalent_Lengths, 10, 0, False, False)


        End With

    End Sub
    ''' <summary>
    ''' Fixes the form size and hides the wave speed, equivalent length, elevation, partially full
    ''' and reference pressure controls. When no automated sizing is used, the sizing tab either
    ''' becomes a cost-only report tab (in full cost mode) or is hidden. The complexity check runs
    ''' after that, so it can hide a tab that the cost branch made visible.
    ''' </summary>
    Private Sub ArrangeForm()
        CommonControls.SetFormStyles(Me, 0)
        Me.Width = 888
        Me.Height = 587
        ' A CheckState of 0 means unchecked.
        CHK_UsePipeElev.CheckState = 0

        LBL_WallThickness.Visible = False
        TXT_WallThickness.Visible = False
        CMB_WallThicknessUnits.Visible = False
        LBL_ModulusElasticity.Visible = False
        TXT_ModulusElasticity.Visible = False
        CMB_ModulusElasticityUnits.Visible = False
        LBL_PoissonRatio.Visible = False
        TXT_PoissonRatio.Visible = False
        FRM_Wavespeed.Visible = False

        ' Shrinks the size frame to close the space left by the hidden wave speed frame.
        FRM_Size.Height = 229
        LBL_PlusDynamicLosses.Visible = False

        GRD_Equivalent_Lengths.Visible = False

        LBL_EquivLength_Units.Visible = False
        LBL_EquivLength_Units.Visible = False
        LBL_AdditionalEquivLength_Units.Visible = False
        LBL_TotalEquivLength_Units.Visible = False

        BTN_ClearAllEquivLength.Visible = False
        TXT_EquivLength_User.Visible = False
        LBL_EquivLength_User.Visible = False
        TXT_EquivLength_Total.Visible = False
        LBL_EquivLength_Total.Visible = False
        CMB_FlowParameterType.Visible = False
        FRM_PipeElev.Visible = False

        CHK_UsePipeElev.Visible = False

        FRM_PartiallyFull.Visible = False
        CHK_PartiallyFull.Visible = False

        FRM_RefPressure.Visible = False

        TXT_InitialFlow.Top = 33
        CMB_InitialFlowUnits.Top = 33

        If PipeStaticPressureBoundaryAvailable = True Then
            FRM_SpecialLoss.Visible = True
        End If

        SetListTabs()

        Dim JUSTREALLYUSINGTHEFIRSTTAB As Integer

        ' Passes a single tab stop of 55 for the costs list.
        JUSTREALLYUSINGTHEFIRSTTAB = CommonControls.SetTabStopsInAFTListBox(LST_CostsInfo, {55})

        TAB_FluidProperties.TabVisible = False
        TAB_HeatTransfer.Text = " Heat Trans&fer "

        ' Every control hidden in this block belongs to sizing or constraints, and these only
        ' apply when automated sizing is in use.
        If Not IsAutomatedSizingUsedAny() Then
            If FORMMDI.costcalcMode = GlobalMod.costcalcmodeEnum.costcalcFullCost Then
                TAB_Sizing.Text = "  Cost  "
                PNL_SizeLineGraphic.Visible = False
                OPT_IncludeCost_DoNotInclude.Text = "Do Not Inclu&de Cost in &Report"

                ' Moves both remaining options up 2 pixels to fill the space left by the hidden
                ' "include all" option.
                OPT_IncludeCost_DoNotInclude.Top -= 2
                OPT_IncludeCost_ReportOnly.Text = "Include Cost in &Report"
                OPT_IncludeCost_ReportOnly.Top -= 2
                OPT_IncludeCost_All.Visible = False

                FRM_Sizing.Height = 70
                FRM_Sizing.Text = "Cost Report"
                FRM_Cost.Top = 12
                FRM_Cost.Left = 2

                ' Fits the cost frame inside the sizing frame, leaving room for the caption. With
                ' a height of 70 this gives 52, and the width is 4 less than the outer frame.
                FRM_Cost.Height = FRM_Sizing.Height - 18
                FRM_Cost.Width = FRM_Sizing.Width - 4

                OPT_Optimize_DoNotOptimize.Visible = False
                OPT_Optimize_Optimize.Visible = False
                TAB_Sizing.TabVisible = True
            Else
                TAB_Sizing.TabVisible = False
            End If

            LST_Constraints.Visible = False
            LBL_Constraints.Visible = False

            BTN_SizingSummary.Visible = False

            BTN_Constraints.Visible = False
            BTN_SelectConstraint_All.Visible = False
            BTN_SelectConstraint_None.Visible = False
            BTN_SelectConstraint_Invert.Visible = False
            LST_CostsInfo.Height = 212
            ' Places the button 6 pixels below the enlarged list, at its top plus 212 plus 6.
            BTN_SetPipeCost.Top = LST_CostsInfo.Top + LST_CostsInfo.Height + 6
            LST_SizeRanges.Visible = False
            LBL_SizeRange.Visible = False

            FRM_Linking.Visible = False
            CHK_ZeroInitialCost.Visible = False
        End If

        ' Runs after the sizing block, so a complexity of 100 or more hides the sizing tab even in
        ' full cost mode.
        If ComplexityLevel >= 100 Then
            TAB_FluidProperties.TabVisible = False
            TAB_DesignAlerts.TabVisible = False
            TAB_Sizing.TabVisible = False
        End If

        CommonControls.EnableTextBox(TXT_ViscosityData, False, False, False)

        ' The copy button is enabled only when a previous pipe tag exists and it is not this same
        ' pipe.
        If PreviousPipeTag > 0 And PreviousPipeTag <> FormPipeObj.Number Then
            BTN_SameAsPrev.Enabled = True
            ToolTip1.SetToolTip(BTN_SameAsPrev, "Copy Data From Previous Pipe " & CStr(PreviousPipeTag))
        Else
            BTN_SameAsPrev.Enabled = False

        End If

    End Sub
    ''' <summary>
    ''' Does nothing when automated sizing is used. Otherwise OptimizeFlag is 0 only when both "do
    ''' not" options are checked, and every other combination gives 2.
    ''' </summary>
    Private Sub TransferOptimizationData()
        With FormPipeObj
            If IsAutomatedSizingUsedAny() Then
            Else
                If OPT_Optimize_DoNotOptimize.Checked And OPT_IncludeCost_DoNotInclude.Checked Then
                    .OptimizeFlag = 0
                ElseIf OPT_Optimize_DoNotOptimize.Checked And OPT_IncludeCost_ReportOnly.Checked Then
                    .OptimizeFlag = 2
                Else
                    .OptimizeFlag = 2
                End If
            End If
        End With
    End Sub
    ''' <summary>
    ''' Trims the tab caption, then sets image 4 at the first optional input found away from its
    ''' default, or clears the image with -1. The factor checks compare text, so "1.0" counts as
    ''' changed even though it equals 1. The heat transfer factor only counts when heat transfer is
    ''' modeled.
    ''' </summary>
    Private Sub CheckOptionalDataOnTab()

        With TAB_Optional
            .Text = TAB_Optional.Text.Trim

            If TXT_DesignFactorPipe.Text <> "1" Then
                .ImageIndex = 4
            ElseIf TXT_DesignFactorPipeLosses.Text <> "1" Then
                .ImageIndex = 4
            ElseIf Not (TXT_DesignFactorHeatTransfer.Text = "1") And OUTPUT.IsHeatTransferModeled() Then
                .ImageIndex = 4
            ElseIf OPT_SpecialCondition_Closed.Checked Then
                .ImageIndex = 4
            ElseIf CommonNumbers.CInteger(TXT_ParallelPipes.Text, False) > 1 Then
                .ImageIndex = 4
            ElseIf CHK_UsePipeElev.CheckState = 1 Then
                .ImageIndex = 4
            Else
                .ImageIndex = -1

            End If
        End With

    End Sub
    ''' <summary>
    ''' The cost dialog is told to work on index 0, so the working pipe is staged in PipeObj(0), but
    ''' only when CurrentPipeIndex is above 0. On OK the edited slot is copied back into FormPipeObj
    ''' and the cost list is refilled.
    ''' </summary>
    Private Sub BTN_SetPipeCost_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles BTN_SetPipeCost.Click


        Dim myAnswer As System.Windows.Forms.DialogResult

        'this performs the necessary calls and manipulations for the pipe component data

        If CurrentPipeIndex > 0 Then

            ' A new CPipe means nothing from an earlier use of slot 0 carries over.
            PipeObj(0) = Nothing
            PipeObj(0) = New CPipe
            If Not IsAutomatedSizingUsedAny() Then
                ' Runs before the copy, so the staged pipe has the OptimizeFlag that matches the
                ' current option buttons.
                TransferOptimizationData()
            End If
            PipeObj(0).CopyMeFrom(FormPipeObj, 2)
        End If
        Dim FormCost As New CostApplyMgrForm
        FormCost.SetupForm(COMPDATA.objtypesEnum.objtypePipe, 0)

        myAnswer = FormCost.ShowDialog(Me)

        If myAnswer = Windows.Forms.DialogResult.OK Then
            FormPipeObj.CopyMeFrom(PipeObj(0), 2)
            FillPipeCostInfo(LST_CostsInfo, FormPipeObj)

        End If
        ' The dialog is disposed whether it closed with OK or not.
        FormCost.Dispose()

    End Sub
    ''' <summary>
    ''' In length-along-pipe mode, the grid is first rewritten in order of distance. Blank rows,
    ''' repeated distances and distances past the pipe length are dropped. The graph then runs from
    ''' the upstream junction elevation at distance 0, through each grid point with a positive
    ''' distance, to the final distance at the downstream junction elevation. In point-to-point
    ''' mode, distances are added up along the way.
    ''' </summary>
    Private Sub BTN_ShowElevGraph_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles BTN_ShowElevGraph.Click

        Dim JunctionIndex As Integer

        Dim Distance As Single
        Dim Elevation As Single

        Dim JctElevationFeet As Single
        Dim i As Integer
        Dim ElevFromEnd As Single

        Dim PipeLength As Single

        'length comes from what was entered, not what was computed

        If OPT_LengthAlongPipe.Checked Then


            Dim alphabeticallysortedlist As Object

            ' The SortedList keeps its keys in ascending distance order, whatever order the rows
            ' were entered in.
            alphabeticallysortedlist = New System.Collections.Generic.SortedList(Of Single, Single)


            ' The pipe length is the distance entered in the last grid row.
            PipeLength = CommonNumbers.CSingle(GRD_PipeElev.TextMatrix(GRD_PipeElev.Rows - 1, 1), False, False)

            Dim TestJunctionLoc As Single

            ' Fix 'dup entry error' by adding and checking for containsKey
            'also,sort on the distance from upstream, not just on input order
            For i = 1 To CommonNumbers.CInteger(CMB_NumIntermediateElevations.Text, False) + 1

                ' Reads rows 1 to N+1, where N is the number of intermediate elevations, skipping
                ' rows with no distance.
                If GRD_PipeElev.TextMatrix(i, 1).Length > 0 Then
                    TestJunctionLoc = CommonNumbers.CSingle(GRD_PipeElev.TextMatrix(i, 1), False, False)

                    ' Add would throw on a key that already exists, so repeats are skipped. For
                    ' example, distances 50, 20, 20 and 120 with a length of 100 keep only 20 and
                    ' 50.
                    If TestJunctionLoc <= PipeLength AndAlso Not alphabeticallysortedlist.containskey(TestJunctionLoc) Then
                        alphabeticallysortedlist.Add(TestJunctionLoc, CommonNumbers.CSingle(GRD_PipeElev.TextMatrix(i, 2), False, False))
                    End If

                End If

            Next i

            With GRD_PipeElev
                ' Writes back every entry except the largest. With keys 20, 50 and 100, rows 1 and
                ' 2 get 20 and 50.
                For i = 0 To alphabeticallysortedlist.count - 2
                    .TextMatrix(i + 1, 1) = alphabeticallysortedlist.keys(i).ToString()
                    .TextMatrix(i + 1, 2) = alphabeticallysortedlist.values(i).ToString()

                Next i


                ' Blanks rows from the entry count to Rows - 2. In the example above, row 3 onward
                ' is cleared and the last row, which supplied PipeLength, is left alone.
                For i = CInt(alphabeticallysortedlist.count) To .Rows - 2
                    .TextMatrix(i, 1) = ""
                    .TextMatrix(i, 2) = ""
                Next i
            End With


        End If

        Dim RawDataObj As New CRawDataSet

        With RawDataObj

            Distance = 0
            ' A label of 0 means no upstream junction, so the start elevation is 0.
            If FormPipeObj.UpstreamJctLabel > 0 Then
                JunctionIndex = JctIndexFromTag(FormPipeObj.UpstreamJctLabel)
                JctElevationFeet = JctObj(JunctionIndex).PipeElevationFeet(FormPipeObj.Number)
                ' Junction elevations are kept in feet, so they are converted into the unit shown
                ' in the elevation combo box.
                Elevation = JctElevationFeet * UNITS.Convert_From_Feet(CMB_ElevationUnits.Text)
            Else
                Elevation = 0
            End If

            .AddXYData(Distance, Elevation, 1, 0, False)

            ' Rows with a distance of 0 or less are skipped so the start point is not repeated. In
            ' point-to-point mode, entries of 30 and 40 are plotted at x = 30 and x = 70.
            For i = 1 To GRD_PipeElev.Rows - 2 'This changed from 3 to 2 to include the Pipe Exit Elevation

                If GRD_PipeElev.TextMatrix(i, 1).Length > 0 Then

                    ElevFromEnd = CommonNumbers.CSingle(GRD_PipeElev.TextMatrix(i, 1), False, False)
                    If ElevFromEnd > 0 Then
                        If OPT_PointToPoint.Checked Then
                            Distance = Distance + ElevFromEnd
                        Else
                            Distance = ElevFromEnd
                        End If

                        .AddXYData(Distance, CommonNumbers.CSingle(GRD_PipeElev.TextMatrix(i, 2), False, False), 1, 0, False)

                    End If

                End If

            Next i

            If OPT_PointToPoint.Checked Then
                ' The final x comes from row N+1, so it follows the intermediate count in the
                ' combo box and not the number of grid rows.
                Distance = Distance + CommonNumbers.CSingle(GRD_PipeElev.TextMatrix(CommonNumbers.CInteger(CMB_NumIntermediateElevations.Text, False) + 1, 1), False, False)
            Else
                Distance = CommonNumbers.CSingle(GRD_PipeElev.TextMatrix(CommonNumbers.CInteger(CMB_NumIntermediateElevations.Text, False) + 1, 1), False, False)
            End If

            If FormPipeObj.DownstreamJctLabel > 0 Then
                JunctionIndex = JctIndexFromTag(FormPipeObj.DownstreamJctLabel)
                JctElevationFeet = JctObj(JunctionIndex).PipeElevationFeet(FormPipeObj.Number)
                Elevation = JctElevationFeet * UNITS.Convert_From_Feet(CMB_ElevationUnits.Text)
            Else
                Elevation = 0
            End If
            ' The end point takes the downstream junction's elevation, not the elevation typed in
            ' the grid.
            .AddXYData(Distance, Elevation, 1, 0, False)

            .XUnits = "Length Along Pipe (" & CMB_Length.Text & ")"
            .YUnits(1) = "Elevation (" & CMB_ElevationUnits.Text & ")"


        End With

        ' The graph title includes the pipe number.
        CommonControls.DisplayQuickGraphData(Me, RawDataObj, "", "", "Pipe P" & ToSTR(FormPipeObj.Number) & " Elevation Along Length", 0, "", "", "", 1.0F, -1.0F, 100000.0F, -1.0F, -1.0F)


    End Sub
    ''' <summary>
    ''' Only shows an explanation of the zero initial cost option and changes no data.
    ''' </summary>
    Private Sub BTN_ZeroCostInfo_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles BTN_ZeroCostInfo.Click

        Dim Msg As New StringBuilder

        Msg.AppendLine("This feature should only be used if the pipe being modeled currently exists" &
            " and the option of either leaving the pipe as is or replacing it with a new pipe is being considered.")
        Msg.AppendLine()
        Msg.AppendLine("When this option is selected, the sizing calculation will not" &
            " include any material or installation costs associated with the" &
            " material, size and type/schedule selected in the Pipe Model tab." &
            " This pipe specification is considered the initial or existing pipe's properties." &
            " Maintenance costs will still be calculated.")
        COMMON.ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

    End Sub
    Private Sub CHK_PartiallyFull_CheckStateChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles CHK_PartiallyFull.CheckStateChanged


        ' Enables the frame's controls only while the box is checked.
        CommonControls.EnableControlsInContainer(Me, FRM_PartiallyFull, CHK_PartiallyFull.CheckState = System.Windows.Forms.CheckState.Checked, False, True)

        ' When the box is checked, the percentage is reset to 100 and all of it is selected, so
        ' typing replaces it.
        If CHK_PartiallyFull.CheckState = 1 Then
            With TXT_PartiallyFull
                .Text = "100"
                .SelectionStart = 0
                .SelectionLength = .Text.Length
                'set focus only if visible and enabled
                If .Visible And .Enabled Then .Focus()
            End With
        End If


        Me.ToggleHighlightTwice()


    End Sub
    ''' <summary>
    ''' Errors are skipped only when EXE_Mode is set. Checking the box resets the factor to "0" and
    ''' focuses it, but only when the form is not loading.
    ''' </summary>
    Private Sub CHK_Scaling_CheckStateChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles CHK_Scaling.CheckStateChanged
        If EXE_Mode Then On Error Resume Next

        If CHK_Scaling.CheckState = System.Windows.Forms.CheckState.Checked Then
            CommonControls.EnableTextBox(TXT_ScalingFactor, True, False, False)
            LBL_Scaling2.Enabled = True
            With TXT_ScalingFactor
                .Text = "0"
                If LoadFlag = False Then
                    If .Visible And .Enabled Then .Focus()
                End If
            End With
        Else
            ' Unchecking disables the scaling factor box and its label.
            CommonControls.EnableTextBox(TXT_ScalingFactor, False, True, True)
            LBL_Scaling2.Enabled = False
        End If

    End Sub
    Private Sub CHK_UseStaticDownstream_CheckStateChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles CHK_UseStaticDownstream.CheckStateChanged

        ' Only Checked (1) and Unchecked (0) are handled, and an indeterminate state leaves the
        ' controls as they are.
        Select Case CHK_UseStaticDownstream.CheckState
            Case 1
                LBL_AngleDownstream.Enabled = True
                With TXT_AngleDownstream
                    .Enabled = True
                    ' 90 is filled in as the starting angle when static pressure is used
                    ' downstream.
                    .Text = "90"
                    'set focus only if visible and enabled
                    If TXT_AngleDownstream.Visible And TXT_AngleDownstream.Enabled Then
                        .Focus()
                        .SelectionStart = 0
                        .SelectionLength = TXT_AngleDownstream.Text.Length
                    End If
                End With
            Case 0
                LBL_AngleDownstream.Enabled = False
                TXT_AngleDownstream.Enabled = False
                ' Unchecking clears the angle so no old value stays behind.
                TXT_AngleDownstream.Text = ""
        End Select
    End Sub

End Class
