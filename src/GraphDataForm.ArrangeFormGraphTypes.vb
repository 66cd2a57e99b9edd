' Computes and configures the compressor/fan vs. system curve graph on this form, plus the unit
' and time handlers of nearby tabs. FindPumpFlowForGivenDP searches for the flow at which
' SOLVMOD2.CompressorDP meets a target pressure drop, using a damped Newton iteration with
' finite-difference slopes. PumpCurvesExist and CheckEfficiencyCurvesIdentical check the pumps
' picked in the single list or the checked list. The curve-type handler rebuilds those lists from
' PumpData and resets the unit combos, whose handlers load unit lists and refresh the automatic
' flow range. Most handlers set DirtySet and end by calling ValidateMe; under Option Compare Text,
' string equality tests ignore case.
Option Compare Text
Option Strict Off
Option Explicit On

Imports DevExpress.XtraEditors.Controls
Imports EGIS.ShapeFileLib
Imports System.Drawing.Color
Imports System.Windows.Forms
Imports System.Drawing
Imports DevExpress.XtraBars

Partial Friend Class GraphDataForm
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Returns the flow where CompressorDP(flow) - DPTarget is zero. Each pass takes a
    ''' central-difference slope, doubles the flow while that slope is non-negative, then takes a
    ''' damped Newton step. It stops when the relative change falls under 0.001, or after
    ''' MaxIterations + 1 passes. ErrFlag is True after a flat-curve message (return value 0) or
    ''' after running out of iterations (return value FlowGuess).
    ''' </summary>
    Private Function FindPumpFlowForGivenDP(ByRef JctIndex As Integer, ByRef Speed As Single, ByRef DPTarget As Single, ByRef ErrFlag As Boolean, Optional ByRef FlowGuess As Single = 0, Optional ByRef ShowCorrectedCurves As Boolean = False, Optional ByRef PumpStationPipingdP As CRawDataSet = Nothing) As Single
        'Purpose: Find Pump flow rate at head (Head from function call)
        'Checks for error and runaway and sets ErrFlag
        'Also used for generating the composite pump curve.

        Dim MaxIterations As Integer = 5000
        ' Starts far above Tolerance so the loop always runs at least once.
        Dim DeltaError As Single = 1000
        Dim Iteration As Integer
        ' Fraction of each Newton step that is applied. It drops to 0.01 once a step goes negative
        ' and is never raised again.
        Dim Damp As Single = 0.1
        Dim Tolerance As Single = 0.001
        ' Used as the starting flow for a zero or negative guess and as the replacement for a NaN
        ' flow. The flat-curve restart only happens when FlowGuess equals this value.
        Const ZeroTolerance As Double = 0.01
        Dim Flow As Double
        Dim PrevFlow As Single
        Dim FlowHigh As Double, FlowLow As Double, Error_Renamed As Double, dError As Double, G1 As Double, G2 As Double
        Dim i As Integer
        Dim explore As Boolean = False

        'Iteration goes to MaxIterations + 1
        ErrFlag = False
        ' FlowGuess is ByRef, so a zero or negative guess in the caller's variable is overwritten
        ' with 0.01.
        If FlowGuess <= 0 Then
            FlowGuess = ZeroTolerance
        End If
        Flow = FlowGuess
        Iteration = 0
        ' A pass is counted before any work, so hitting the limit leaves Iteration at
        ' MaxIterations + 1, which the check after the loop detects.
        Do While DeltaError >= Tolerance And Iteration <= MaxIterations

            CommonNumbers.Incr(Iteration)
            PrevFlow = Flow
            i = 0
            ' Inner search for the falling side of the curve. It makes up to 101 passes and stops
            ' early once the slope is negative.
            Do
                i = i + 1
                ' Residual at the current flow. Its root is the flow at which the compressor's
                ' pressure drop equals DPTarget.
                Error_Renamed = SOLVMOD2.CompressorDP(JctIndex, Flow, True, Speed, False, False, -1) - DPTarget
                ' Central difference over ±1% of the flow. With Flow = 200 the samples are at 202
                ' and 198, so the slope is the pressure difference divided by 4.
                FlowHigh = Flow * 1.01
                FlowLow = Flow * 0.99
                G1 = SOLVMOD2.CompressorDP(JctIndex, FlowHigh, True, Speed, False, False, -1)
                G2 = SOLVMOD2.CompressorDP(JctIndex, FlowLow, True, Speed, False, False, -1)

                dError = (G1 - G2) / (FlowHigh - FlowLow)

                ' A NaN slope, such as 0/0 when Flow is 0, is treated as zero so the wider ±10%
                ' step is tried next.
                If Double.IsNaN(dError) Then dError = 0
                If CommonNumbers.NearRealNumbers(dError, 0.0, 0.99999) Then
                    'Try a bigger change
                    FlowHigh = Flow * 1.1
                    FlowLow = Flow * 0.9
                    G1 = SOLVMOD2.CompressorDP(JctIndex, FlowHigh, True, Speed, False, False, -1)
                    G2 = SOLVMOD2.CompressorDP(JctIndex, FlowLow, True, Speed, False, False, -1)

                    dError = (G1 - G2) / (FlowHigh - FlowLow)
                    ' Flat curve when starting from the zero default: the search restarts from the
                    ' output flow of the pipe in the junction's second pipe slot, measured with a
                    ' ±10% step.
                    If CommonNumbers.NearRealNumbers(dError, 0.0, 0.99999) And CommonNumbers.NearRealNumbers(FlowGuess, ZeroTolerance, 0.99999) Then
                        'Flatline case 
                        Flow = GlobalMod.PipeObj(GlobalMod.JctObj(JctIndex).PipeIndex(2)).OutputFlowPipe
                        FlowHigh = Flow * 1.1
                        FlowLow = Flow * 0.9
                        G1 = SOLVMOD2.CompressorDP(JctIndex, FlowHigh, True, Speed, False, False, -1)
                        G2 = SOLVMOD2.CompressorDP(JctIndex, FlowLow, True, Speed, False, False, -1)
                        dError = (G1 - G2) / (FlowHigh - FlowLow)

                    End If
                    ' Still flat after every retry. The user is told, and the function exits with
                    ' ErrFlag set and a return value of 0.
                    If CommonNumbers.NearRealNumbers(dError, 0.0, 0.99999) Then
                        Dim ProbMsg As String = "Error calculating composite pump curve for " & JctObj(JctIndex).NumberAndName(True, 1, True) & "."
                        ProbMsg = ProbMsg & " The pump head curve has a region that is flat which cannot be solved with this graphing method."
                        ProbMsg = ProbMsg & " If you change the pump data slghtly to make it sloped it may resolve this error."
                        MsgBoxtoErrorMsg(ProbMsg, MsgBoxStyle.Exclamation, AFTAppName)
                        ErrFlag = True
                        Exit Function
                    End If
                End If
                If dError >= 0 Then
                    ' If the error derivative is positive then we are to the left of the maximum point of the
                    ' pump curve. So move the flow guess to the right.
                    PrevFlow = Flow
                    ' PrevFlow keeps the value from before the doubling, so the damped step below
                    ' is measured from the last flow that still had a non-negative slope. For
                    ' example, 50 doubles to 100, and then PrevFlow is 50.
                    Flow = Flow * 2
                End If

            Loop While dError >= 0 And i <= 100

            ' Newton update using the residual and slope taken at the current Flow.
            Flow = Flow - Error_Renamed / dError

            ' Applies only part of the Newton step. With PrevFlow 100 and a Newton result of 150,
            ' Flow becomes 100 + 0.1 × 50 = 105, a relative change of about 0.048, so iteration
            ' continues.
            Flow = PrevFlow + Damp * (Flow - PrevFlow)

            ' A negative flow is pushed back to 0.1, and later steps are cut to 1% of the Newton
            ' move for the rest of the search.
            If Flow < 0 Then
                Flow = 0.1
                Damp = 0.01
            End If

            If Double.IsNaN(Flow) Then Flow = ZeroTolerance

            ' Convergence uses the relative change, falling back to the absolute change when Flow
            ' is exactly 0 to avoid dividing by zero.
            If Flow <> 0 Then
                DeltaError = System.Math.Abs((Flow - PrevFlow) / Flow)
            Else
                DeltaError = System.Math.Abs(Flow - PrevFlow)
            End If

        Loop

        ' Not converged: the log is written and the caller gets its own guess back (possibly
        ' raised to 0.01) with ErrFlag set.
        If Iteration > MaxIterations Then
            WriteLog()
            FindPumpFlowForGivenDP = FlowGuess
            ErrFlag = True
            Exit Function
        End If

        ' CSng narrows the Double result to the Single return type.
        FindPumpFlowForGivenDP = CSng(Flow)

    End Function
    ''' <summary>
    ''' True when every checked pump has PumpType 0 and a nonzero CurrentConfig, and, when two or
    ''' more are checked, when neighbouring pumps' efficiency data agree at 12 points around their
    ''' average flow. False when nothing is checked.
    ''' </summary>
    Private Function CheckEfficiencyCurvesIdentical() As Boolean
        Dim NumChecked As Integer = chklst_PvSMultiplePumps.CheckedItems.Count
        Dim NumMatching As Integer = 0
        Dim JctArray() As Integer
        Dim AvgPumpFlow As Double
        Dim PipeIndex As Integer

        Select Case NumChecked

            Case 0
                CheckEfficiencyCurvesIdentical = False

            Case 1
                'check that this is a valid curve
                ReDim JctArray(0 To NumChecked)
                NumMatching = 0
                With chklst_PvSMultiplePumps
                    For LBoxCount = 0 To .Items.Count - 1
                        If .GetItemChecked(LBoxCount) Then
                            JctArray(NumMatching) = JctIndexFromTag(chklst_PvSMultiplePumps.Items(LBoxCount).Value)
                            If JctObj(JctArray(NumMatching)).JPump.PumpType <> 0 Or JctObj(JctArray(NumMatching)).JPump.CurrentConfig = 0 Then
                                CheckEfficiencyCurvesIdentical = False
                                Exit Function
                            End If
                            NumMatching = NumMatching + 1
                        End If
                    Next
                End With
                CheckEfficiencyCurvesIdentical = True

            Case Else
                ' From here the array is 1-based, slot 0 unused, so slots 1 to NumChecked line up
                ' with the averaging and comparison loops.
                ReDim JctArray(0 To NumChecked)
                NumMatching = 0
                With chklst_PvSMultiplePumps
                    For LBoxCount = 0 To .Items.Count - 1
                        If .GetItemChecked(LBoxCount) Then
                            NumMatching = NumMatching + 1
                            JctArray(NumMatching) = JctIndexFromTag(chklst_PvSMultiplePumps.Items(LBoxCount).Value)
                            ' A junction index of 0 from the tag counts as not found and makes the
                            ' result False. The single-pump case has no such test.
                            If JctArray(NumMatching) = 0 Then
                                CheckEfficiencyCurvesIdentical = False
                                Exit Function
                            End If
                            If JctObj(JctArray(NumMatching)).JPump.PumpType <> 0 Or JctObj(JctArray(NumMatching)).JPump.CurrentConfig = 0 Then
                                CheckEfficiencyCurvesIdentical = False
                                Exit Function
                            End If
                        End If
                    Next
                End With
                ' we will now see if the efficiency curves are identical. Instead of a full blown point by point check, we will check 12 spread across the flow .
                'Now, compute average flow rate for all the pumps and now loop through and compare corresponding efficiency points
                AvgPumpFlow = 0
                ' Sums the output flow of each pump's first pipe, taking the absolute value of the
                ' stored pipe index. Flows of 100 and 300 give an average of 200.
                For LIndex = 1 To NumChecked
                    PipeIndex = System.Math.Abs(JctObj(JctArray(LIndex)).PipeIndex(1))
                    AvgPumpFlow = AvgPumpFlow + PipeObj(PipeIndex).OutputFlowPipe
                Next
                AvgPumpFlow = AvgPumpFlow / NumChecked
                CheckEfficiencyCurvesIdentical = True
                ' Each pump is compared with the one before it, so a single mismatching pair makes
                ' the result False.
                For LIndex = 2 To NumChecked
                    If PUMPMod.PumpConfigurationEfficiencyDataAreSame(JctArray(LIndex), JctArray(LIndex - 1), AvgPumpFlow, 12) = False Then
                        CheckEfficiencyCurvesIdentical = False
                        Exit For
                    End If
                Next
        End Select
    End Function
    ''' <summary>
    ''' Checks the selected pump (single-pump type 0) or all checked pumps (types 1 and 2) for
    ''' PumpType 0 and a nonzero CurrentConfig. Any other curve type falls through both cases and
    ''' returns the default False.
    ''' </summary>
    Private Function PumpCurvesExist() As Boolean
        'need to look across all the selected pumps in the box to see if their pump curves have been defined
        Dim PipeIndex As Integer
        Dim JctArray() As Integer
        Dim NumMatching As Integer
        Dim NumChecked As Integer

        Select Case cmb_PvSCurveType.SelectedIndex
            Case 0 'single pump
                If lst_PvSSinglePumps.SelectedIndex < 0 Then
                    PumpCurvesExist = False
                    Exit Function
                Else
                    NumChecked = 1
                    ReDim JctArray(0 To NumChecked)
                    With lst_PvSSinglePumps
                        ' The single junction index goes in slot 1, matching the 1-based layout of
                        ' the multi-pump branch.
                        JctArray(1) = JctIndexFromTag(lst_PvSSinglePumps.Items(.SelectedIndex).Value)
                    End With
                    'check that this is a valid curve
                    If JctObj(JctArray(1)).JPump.PumpType <> 0 Or JctObj(JctArray(1)).JPump.CurrentConfig = 0 Then
                        PumpCurvesExist = False
                        Exit Function
                    Else
                        PumpCurvesExist = True
                        Exit Function
                    End If
                End If
            Case 1, 2
                NumChecked = chklst_PvSMultiplePumps.CheckedItems.Count
                Select Case NumChecked
                    Case 0
                        PumpCurvesExist = False
                        Exit Function
                    Case Else
                        ' Set True at the start and cleared at the first checked pump without a
                        ' valid curve.
                        PumpCurvesExist = True
                        ReDim JctArray(0 To NumChecked)
                        NumMatching = 0
                        With chklst_PvSMultiplePumps
                            For LBoxCount = 0 To .Items.Count - 1
                                If .GetItemChecked(LBoxCount) Then
                                    NumMatching = NumMatching + 1
                                    JctArray(NumMatching) = JctIndexFromTag(chklst_PvSMultiplePumps.Items(LBoxCount).Value)
                                    'check that this is a valid curve
                                    If JctObj(JctArray(NumMatching)).JPump.PumpType <> 0 Or JctObj(JctArray(NumMatching)).JPump.CurrentConfig = 0 Then
                                        PumpCurvesExist = False
                                        Exit Function
                                    End If
                                End If
                            Next
                        End With
                End Select
        End Select
    End Function
    ''' <summary>
    ''' Hides tabs 2, 3, 5, 8 and 9 unconditionally, tab 7 when XTSEnabled is False, and tab 6
    ''' unless ShowSolutionsGraph is True. None of them are made visible here. Tab 0 is renamed.
    ''' </summary>
    Private Sub ArrangeForm()
        'determine which tab pages are visible here:
        tab_Specs.TabPages(2).PageVisible = False
        tab_Specs.TabPages(3).PageVisible = False
        tab_Specs.TabPages(9).PageVisible = False
        If XTSEnabled = False Then tab_Specs.TabPages(7).PageVisible = False
        tab_Specs.TabPages(5).PageVisible = False
        tab_Specs.TabPages(8).PageVisible = False

        'rename the compressor curves tab
        tab_Specs.TabPages(0).Text = "  &Compressor/Fan vs. System Curve  "

        If ShowSolutionsGraph = True Then
        Else
            tab_Specs.TabPages(6).PageVisible = False
        End If
    End Sub
    ''' <summary>The compressor/fan vs. system curve graph (tab 0) needs a compressor or fan in the model; without one its tab is hidden.</summary>
    Private Sub InitializeGraphTypes()
        tab_Specs.TabPages(0).PageVisible = (NumberOfComponentTypes(ComponentTypeEnum.JTPUMP) > 0)
    End Sub
    ''' <summary>
    ''' Calls the Add Pipe click handler directly, so the button's Enabled state, set in the
    ''' AfterSelect handler, is not consulted.
    ''' </summary>
    Private Sub TVW_PipeSections_DblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TVW_TransientPipeSelect.NodeMouseDoubleClick
        BTN_AddPipe_Click(btn_TransientPipeSelectAddPipe, New System.EventArgs())
    End Sub
    Private Sub TVW_PipeSections_NodeClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.TreeViewEventArgs) Handles TVW_TransientPipeSelect.AfterSelect
        ' Clears the selected-sections list so only the tree selection drives Add Pipe.
        lst_TransientPipeSections.SelectedIndex = -1
        ' Tag is late-bound under Option Strict Off and must be at least two characters for
        ' Substring(0, 2). Option Compare Text makes "px" also match "PX". Tags starting with
        ' "px", and "po" tags of six characters or fewer (such as "po12"), disable Add Pipe; a
        ' longer "po" tag such as "po1234567" enables it.
        If eventArgs.Node.Tag.Substring(0, 2) = "px" Then
            btn_TransientPipeSelectAddPipe.Enabled = False
        ElseIf eventArgs.Node.Tag.Substring(0, 2) = "po" And eventArgs.Node.Tag.Length <= 6 Then
            btn_TransientPipeSelectAddPipe.Enabled = False
        Else
            btn_TransientPipeSelectAddPipe.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the pump list for the chosen curve type: 0 and 3 use the single-pump list, 1 and 2
    ''' use the checked list. It also forces mass flow and pressure units, with both type combos
    ''' hidden, and resets the option controls before the per-type setup.
    ''' </summary>
    Private Sub cmb_PvSCurveType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_PvSCurveType.SelectedIndexChanged
        'has the pump curve property changed ?
        UpdatePumpListBox()
        cmb_PVSFlowType.Visible = False
        cmb_PVSFlowType.SelectedIndex = 1
        ' Calling the handler directly reloads the mass flow units even if setting the index
        ' raises no change event.
        cmb_PVSFlowType_SelectedIndexChanged(Nothing, Nothing)
        lbl_PvSFlowType.Visible = True
        lbl_PvSFlowType.Text = "Mass Flow Rate Units:"
        cmb_PvSXUnits.Dock = DockStyle.Fill

        cmb_PvSPressureType.Visible = False
        cmb_PvSPressureType.SelectedIndex = 1
        lbl_PvSPressureType.Visible = True
        lbl_PvSPressureType.Text = "Pressure Units:"
        cmb_PvSYUnits.Dock = DockStyle.Fill

        lbl_PvSShowIndividualPumpCurves.Visible = False
        chk_PvSShowIndividualPumpCurves.Visible = False

        lbl_PvSGenerationMethod.Visible = False
        cmb_PvSGenerationMethod.Visible = False

        chk_PvSShowCompositePumpCurves.Visible = False
        chk_PvSShowCompositeEfficiencyCurve.Visible = False
        lbl_PvSShowCompositeEfficiencyCurve.Visible = False

        ' Total head: the generation method is shown and reset, and the checked list is filled
        ' with pumps whose DownstreamJctForTakeoffCalcs is -1, left with nothing selected.
        If cmb_PvSCurveType.SelectedIndex = 1 Then
            'total head
            lbl_PvSGenerationMethod.Visible = True
            cmb_PvSGenerationMethod.Visible = True
            cmb_PvSGenerationMethod.Enabled = True

            lst_PvSSinglePumps.Visible = False

            btn_PvSSelectAllControlValves.Enabled = True
            cmb_PvSGenerationMethod.SelectedIndex = 0
            With chklst_PvSMultiplePumps
                .Visible = True
                .BindStart()
                For PumpCount = 1 To NumPumpsWithFlow
                    If PumpData(PumpCount).DownstreamJctForTakeoffCalcs = -1 Then
                        .AFTListAdd(PumpData(PumpCount).ListString, PumpData(PumpCount).Number)
                    End If
                Next
                .BindEnd()
                .SelectedItems.Clear()
                .SelectedIndex = -1
            End With
            DirtySet = True
        End If

        ' Total efficiency: the individual and composite pump-curve boxes are cleared and
        ' disabled. The composite efficiency box is enabled only when EfficiencyCurveExists is
        ' True, and unchecked when disabled.
        If cmb_PvSCurveType.SelectedIndex = 2 Then
            'total efficiency
            cmb_PvSGenerationMethod.Enabled = False

            lst_PvSSinglePumps.Visible = False

            btn_PvSSelectAllControlValves.Enabled = True
            cmb_PvSGenerationMethod.SelectedIndex = 0

            chk_PvSShowIndividualPumpCurves.CheckState = CheckState.Unchecked
            chk_PvSShowIndividualPumpCurvesEnabled((False))
            chk_PvSShowCompositePumpCurves.CheckState = CheckState.Unchecked
            chk_PvSShowCompositePumpCurvesEnabled((False))

            chk_PvSShowCompositeEfficiencyCurveEnabled(EfficiencyCurveExists())
            If chk_PvSShowCompositeEfficiencyCurve.Enabled = False Then chk_PvSShowCompositeEfficiencyCurve.CheckState = CheckState.Unchecked
            With chklst_PvSMultiplePumps
                .Visible = True
                .BindStart()
                For PumpCount = 1 To NumPumpsWithFlow
                    If PumpData(PumpCount).DownstreamJctForTakeoffCalcs = -1 Then
                        .AFTListAdd(PumpData(PumpCount).ListString, PumpData(PumpCount).Number)
                    End If
                Next
                .BindEnd()
                .SelectedItems.Clear()
                .SelectedIndex = -1
            End With
            DirtySet = True
        End If

        ' Types 0 and 3 use the single-pump list and select its first entry if it has any.
        If cmb_PvSCurveType.SelectedIndex = 0 Or cmb_PvSCurveType.SelectedIndex = 3 Then
            cmb_PvSGenerationMethod.Enabled = False
            chklst_PvSMultiplePumps.Visible = False
            If cmb_PvSCurveType.SelectedIndex = 0 Then
                With lst_PvSSinglePumps
                    .Visible = True
                    .BindStart()
                    For PumpCount = 1 To NumPumpsWithFlow
                        If PumpData(PumpCount).DownstreamJctForTakeoffCalcs = -1 Then
                            .AFTListAdd(PumpData(PumpCount).ListString, PumpData(PumpCount).Number)
                        End If
                    Next
                    .BindEnd()
                    .SelectedItems.Clear()
                    .SelectedIndex = -1
                    If .Items.Count > 0 Then .SelectedIndex = 0
                End With
                DirtySet = True
            Else
                With lst_PvSSinglePumps
                    .Visible = True
                    .BindStart()
                    For PumpCount = 1 To NumPumpsWithFlow
                        ' Type 3 lists only pumps with a positive takeoff junction, shown as
                        ' "pump/junction" text but keyed by the pump number.
                        If PumpData(PumpCount).DownstreamJctForTakeoffCalcs > 0 Then
                            Dim JctIdx As Integer = JctIndexFromTag(PumpData(PumpCount).DownstreamJctForTakeoffCalcs)
                            .AFTListAdd(JctObj(JctIndexFromTag(PumpData(PumpCount).Number)).NumberAndName(True, 1, False) & "/" & JctObj(JctIdx).NumberAndName(True, 1, False), PumpData(PumpCount).Number)
                        End If
                    Next
                    .BindEnd()
                    .SelectedItems.Clear()
                    .SelectedIndex = -1
                    If .Items.Count > 0 Then .SelectedIndex = 0
                End With
                DirtySet = True
            End If
        End If
        tl_PvS.Height = tl_PvS.Height - 1
        ' The list command panel is shown only for the multi-pump types 1 and 2.
        If cmb_PvSCurveType.SelectedIndex = 0 Or cmb_PvSCurveType.SelectedIndex = 3 Then
            pnl_PVSPumpsListCommands.Visible = False
        Else
            pnl_PVSPumpsListCommands.Visible = True

        End If
        ValidateMe()
    End Sub
    ''' <summary>
    ''' Index 0 loads volumetric units, index 1 mass units, into the X combo and copies the unit
    ''' text to the start label. It re-runs the automatic range so the end flow is refilled after a
    ''' unit change.
    ''' </summary>
    Private Sub cmb_PVSFlowType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_PVSFlowType.SelectedIndexChanged
        If cmb_PVSFlowType.SelectedIndex = 0 Then
            Load_VolumetricFlowRate_Units(cmb_PvSXUnits)
            lbl_PvSFlowStartUnits.Text = cmb_PvSXUnits.Text
            If opt_PvSFlowRangeAutomatic.Checked Then Call opt_PvSFlowRangeAutomatic_CheckedChanged(opt_PvSFlowRangeAutomatic, New System.EventArgs())
            DirtySet = True
        End If

        If cmb_PVSFlowType.SelectedIndex = 1 Then
            Load_MassFlowRate_Units(cmb_PvSXUnits)
            lbl_PvSFlowStartUnits.Text = cmb_PvSXUnits.Text
            If opt_PvSFlowRangeAutomatic.Checked Then Call opt_PvSFlowRangeAutomatic_CheckedChanged(opt_PvSFlowRangeAutomatic, New System.EventArgs())
            DirtySet = True
        End If
        ValidateMe()
    End Sub
    ''' <summary>
    ''' Index 1 loads pressure-differential units and index 0 length (head) units into the Y combo.
    ''' </summary>
    Private Sub cmb_PvSPressureType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_PvSPressureType.SelectedIndexChanged
        If cmb_PvSPressureType.SelectedIndex = 1 Then
            Load_PressureDifferential_Units(cmb_PvSYUnits)
            DirtySet = True
        End If
        If cmb_PvSPressureType.SelectedIndex = 0 Then
            Load_Length_Units(cmb_PvSYUnits)
            DirtySet = True
        End If

        ValidateMe()
    End Sub
    ''' <summary>
    ''' When automatic, the start is 0 and the end comes from FlowEndOfCurve of the selected pumps.
    ''' Curve types outside 0 to 3 leave the end at 0. The text boxes are disabled in every branch;
    ''' only the user-range handler enables them.
    ''' </summary>
    Private Sub opt_PvSFlowRangeAutomatic_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles opt_PvSFlowRangeAutomatic.CheckedChanged
        Dim PipeIndex, PumpDataIndex As Integer
        Dim EndFlow As Single
        'Setup the flow automatically based on the various pump curves:
        If opt_PvSFlowRangeAutomatic.Checked = True Then
            txt_PvSFlowStart.Text = "0"
            With txt_PvSFlowEnd
                Select Case cmb_PvSCurveType.SelectedIndex
                    Case 0, 3
                        ' With no pump selected the end box is blanked, and the handler exits
                        ' before ValidateMe.
                        If lst_PvSSinglePumps.SelectedIndex >= 0 Then
                            PumpDataIndex = GetPumpDataIndexFromJctTag(lst_PvSSinglePumps.AFTListSelectedValue)
                            EndFlow = PumpData(PumpDataIndex).FlowEndOfCurve
                        Else
                            .Text = ""
                            txt_PvSFlowStart.Enabled = False
                            txt_PvSFlowEnd.Enabled = False
                            Exit Sub
                        End If
                    Case 1 'total head
                        EndFlow = 0
                        With chklst_PvSMultiplePumps
                            For LBoxCount = 0 To .Items.Count - 1
                                If .GetItemChecked(LBoxCount) Then
                                    ' The checked item's tag is used to find the PumpData
                                    ' index. For total head the end flows are summed, so
                                    ' two pumps ending at 500 and 300 give 800.
                                    PumpDataIndex = GetPumpDataIndexFromJctTag(.Items(LBoxCount).Value)
                                    EndFlow = EndFlow + PumpData(PumpDataIndex).FlowEndOfCurve
                                End If
                            Next
                        End With
                    ' Total efficiency uses only the first checked pump: with pumps ending at 500
                    ' and 300 checked, the end flow is 500.
                    Case 2 'total efficiency
                        EndFlow = 0
                        With chklst_PvSMultiplePumps
                            For LBoxCount = 0 To .Items.Count - 1
                                If .GetItemChecked(LBoxCount) Then
                                    PumpDataIndex = GetPumpDataIndexFromJctTag(.Items(LBoxCount).Value)
                                    EndFlow = EndFlow + PumpData(PumpDataIndex).FlowEndOfCurve
                                    Exit For
                                End If
                            Next
                        End With
                End Select
                .Text = FormattedNumber(EndFlow, EndFlow, EndFlow, 3)
            End With
            txt_PvSFlowStart.Enabled = False
            txt_PvSFlowEnd.Enabled = False
        Else
            txt_PvSFlowStart.Enabled = False
            txt_PvSFlowEnd.Enabled = False
        End If
        ValidateMe()
    End Sub
    Private Sub OPT_FlowRangePumpSystem_User_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opt_PvSFlowRangeUser.CheckedChanged
        If opt_PvSFlowRangeUser.Checked = True Then
            With txt_PvSFlowStart
                ' This test runs before the boxes are enabled below, so focus moves only if the
                ' start box was already enabled.
                If .Visible And .Enabled Then .Focus()
            End With
            txt_PvSFlowStart.Enabled = True
            txt_PvSFlowEnd.Enabled = True
            tl_PvSFlowRateUser.Visible = True
            lbl_PvSFlowRateUser.Visible = True
            ValidateMe()
        End If
    End Sub

    ''' <summary>
    ''' Index 1 loads mass units and index 0 volumetric units. The mass label reads the late-bound
    ''' name of the selected item. Junction flow data is updated before the junction list is
    ''' reloaded from it.
    ''' </summary>
    Private Sub OPT_FlowTypeSystem_Mass_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_SystemFlowType.SelectedIndexChanged
        If cmb_SystemFlowType.SelectedIndex = 1 Then
            Load_MassFlowRate_Units(cmb_SystemXUnits)
            LBL_SystemFlowUnits.Text = CStr(cmb_SystemXUnits.SelectedItem.name)
            UpdateSystemJctFlowData()
            Load_SystemJctsIntoList()
            DirtySet = True
        End If

        If cmb_SystemFlowType.SelectedIndex = 0 Then
            Load_VolumetricFlowRate_Units(cmb_SystemXUnits)
            LBL_SystemFlowUnits.Text = cmb_SystemXUnits.Text
            UpdateSystemJctFlowData()
            Load_SystemJctsIntoList()
            DirtySet = True
        End If
        ValidateMe()
    End Sub
    ''' <summary>
    ''' Index 0 loads length (head) units and index 1 pressure-differential units.
    ''' </summary>
    Private Sub OPT_PressureTypeSystem_Head_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_SystemPressureType.SelectedIndexChanged
        If cmb_SystemPressureType.SelectedIndex = 0 Then
            Load_Length_Units(cmb_SystemYUnits)
            DirtySet = True
        End If
        If cmb_SystemPressureType.SelectedIndex = 1 Then
            Load_PressureDifferential_Units(cmb_SystemYUnits)
            DirtySet = True
        End If
        ValidateMe()
    End Sub
    Private Sub OPT_StartStopTimePipe_AllTimes_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opt_TransientPipeStartStoptimeAllTimes.CheckedChanged
        ' CheckedChanged also fires when the option is cleared, so only the newly checked state
        ' acts.
        If opt_TransientPipeStartStoptimeAllTimes.Checked = False Then Exit Sub
        txt_TransientPipeStartTime.Enabled = False
        txt_TransientPipeStoptime.Enabled = False
        tl_TransientPipeTimes.Visible = False
        lbl_TransientPipeTimes.Visible = False

        ValidateMe()
    End Sub
    ''' <summary>
    ''' Opens the time range as 0 to the transient stop time, converted from
    ''' TransientControl.TimeUnits to the units chosen in the combo. The stop box is filled only
    ''' when those units are recognised by UnitsExist.
    ''' </summary>
    Private Sub OPT_StartStopTimePipe_UserSpecified_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opt_TransientPipeStartStoptimeUserSpecified.CheckedChanged
        If opt_TransientPipeStartStoptimeUserSpecified.Checked = False Then Exit Sub

        txt_TransientPipeStartTime.Enabled = True
        txt_TransientPipeStoptime.Enabled = True
        lbl_TransientPipeTimes.Visible = True
        tl_TransientPipeTimes.Visible = True
        txt_TransientPipeStartTime.Text = 0
        If UnitsExist(cmb_TransientPipeXUnits.Text) Then txt_TransientPipeStoptime.Text = ToSTR(TransientControl.StopTime * GetConversionFactor(Epd24, TransientControl.TimeUnits, cmb_TransientPipeXUnits.Text))

        ValidateMe()

    End Sub
    ''' <summary>
    ''' Same as the pipe version, for the junction time fields.
    ''' </summary>
    Private Sub OPT_StartStopTimeJct_AllTimes_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opt_TransientJunctionsTimeAllTimes.CheckedChanged
        If opt_TransientJunctionsTimeAllTimes.Checked = False Then Exit Sub
        txt_TransientJunctionsStartTime.Enabled = False
        txt_TransientJunctionsStoptime.Enabled = False
        lbl_TransientJunctionTimes.Visible = False
        tl_TransientJunctionTimes.Visible = False
        ValidateMe()

        tl_TransientJctTop.Height = tl_TransientJctTop.Height + 1
    End Sub
    ''' <summary>
    ''' Junction twin of the pipe user-specified handler: start 0, and stop set to the converted
    ''' transient stop time when the units exist.
    ''' </summary>
    Private Sub OPT_StartStopTimeJct_UserSpecified_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opt_TransientJunctionsTimeUserSpecified.CheckedChanged

        If opt_TransientJunctionsTimeUserSpecified.Checked = False Then Exit Sub

        txt_TransientJunctionsStartTime.Enabled = True
        txt_TransientJunctionsStoptime.Enabled = True
        lbl_TransientJunctionTimes.Visible = True
        tl_TransientJunctionTimes.Visible = True
        txt_TransientJunctionsStartTime.Text = 0
        If UnitsExist(cmb_TransientJunctionsXUnits.Text) Then txt_TransientJunctionsStoptime.Text = ToSTR(TransientControl.StopTime * GetConversionFactor(Epd24, TransientControl.TimeUnits, cmb_TransientJunctionsXUnits.Text))
        ValidateMe()

    End Sub

    ''' <summary>
    ''' Index 1 switches to the sequential pipe-group grid and clears design alerts; the grid is
    ''' rebuilt only when WkspGroups reports a change. Index 0 returns to the pipe checklist and
    ''' re-enables design alerts without re-checking them.
    ''' </summary>
    Private Sub cmb_ProfilePathType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_ProfilePathType.SelectedIndexChanged
        If cmb_ProfilePathType.SelectedIndex = 1 Then
            GRD_ProfilePipes.Visible = True
            chklst_ProfilePipes.Visible = False
            btn_ProfilePipesSelectList_Workspace.Visible = False
            btn_ProfilePipesSelectList_Special.Visible = False
            chk_ProfileDesignAlerts.CheckState = CheckState.Unchecked
            lbl_ProfilePipes.Text = "Sequential Pipe Groups:"

            If WkspGroups.Changed Then Call SetupProfileGrid()

            DirtySet = True
        End If

        If cmb_ProfilePathType.SelectedIndex = 0 Then
            GRD_ProfilePipes.Visible = False
            chklst_ProfilePipes.Visible = True
            btn_ProfilePipesSelectList_Workspace.Visible = True
            btn_ProfilePipesSelectList_Special.Visible = True
            chk_ProfileDesignAlerts.Enabled = True
            lbl_ProfilePipes.Text = "Pipes:"
            DirtySet = True
        End If
        ValidateMe()
    End Sub


End Class
