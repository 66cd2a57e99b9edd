' Keeps the override controls and the header rows of four transient-data grids in step with the
' form's option buttons and combo boxes. Choosing an override function relabels and enables the
' shared override controls and restores the saved head/pressure or volumetric/mass choice from
' ParameterData. It then rebuilds the grid headers, and picking an override unit rebuilds them
' too. LoadTransientGridHeaders keeps no state of its own: it reads the transient-parameter,
' absolute/relative, valve-type and loss-model options plus the unit combos, rewrites each grid's
' column count and header text, and sizes all four grids. The headers match the controls only as
' they were at the last call, so any handler that changes one of those controls must call it
' again.
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class ControlValveForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm, JUNCTION.iCommonJunctionTransientform

    ''' <summary>
    ''' The same two option buttons, label, value box and unit combo serve every override function,
    ''' and only their captions change, so what OPT_OverrideType_Head and OPT_OverrideType_Pressure
    ''' mean depends on the function chosen here. Column 3 of the first control-transient grid is
    ''' titled from this same selection, so the method ends by rebuilding the headers.
    ''' </summary>
    Private Sub CMB_OverrideFunction_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_OverrideFunction.SelectedIndexChanged
        If EXE_Mode Then
            ' In EXE_Mode any error raised later in this handler is skipped and execution moves on
            ' to the next statement.
            On Error Resume Next
        End If

        ' AFTListSelectedValue yields the enum value of the chosen override function. The two
        ' pressure-based functions share one branch because they use identical controls and
        ' captions.
        Select Case CMB_OverrideFunction.AFTListSelectedValue()
            Case cvoverrideFunctionEnum.cvoverrideFunctionLowInletPressure, cvoverrideFunctionEnum.cvoverrideFunctionHighOutletPressure
                OPT_OverrideType_Head.Enabled = True
                OPT_OverrideType_Pressure.Enabled = True
                LBL_OverrideSetting.Enabled = True
                TXT_OverrideValue.Enabled = True
                CMB_OverrideUnits.Enabled = True
                ' The ampersands mark each caption's keyboard access character. In this branch the
                ' Head button means head (EGL/HGL) and the Pressure button means pressure.
                OPT_OverrideType_Head.Text = "Hea&d (EGL/HGL)"
                OPT_OverrideType_Pressure.Text = "P&ressure"
                LBL_OverrideSetting.Text = "Pressure &Setpoint:"
                ' The saved choice is applied after ClearOptions on the frame. A PressureType
                ' other than 0 or 1 matches no case, so neither button is checked here.
                ClearOptions(FRM_Override)
                Select Case ParameterData.PressureType
                    Case 0
                        OPT_OverrideType_Head.Checked = True
                    Case 1
                        OPT_OverrideType_Pressure.Checked = True
                End Select

                ' Only the pressure-based functions pass True as the third argument for the
                ' stagnation frame. The flow branch and the Else branch pass False.
                EnableControlsInContainer(Me, FRM_OverrideStagnation, True, False, True)
                CHK_OverrideAtSteady.Enabled = True
            Case cvoverrideFunctionEnum.cvoverrideFunctionHighFlow
                OPT_OverrideType_Head.Enabled = True
                OPT_OverrideType_Pressure.Enabled = True
                LBL_OverrideSetting.Enabled = True
                TXT_OverrideValue.Enabled = True
                CMB_OverrideUnits.Enabled = True
                ' For high flow the same buttons are reused: the Head button stands for volumetric
                ' flow and the Pressure button for mass flow. The header code relies on this to
                ' tell 'Ovrd Vol. Flow' from 'Ovrd Mass Flow'.
                OPT_OverrideType_Head.Text = "Volumetric Flow &Rate"
                OPT_OverrideType_Pressure.Text = "Ma&ss Flow Rate"
                LBL_OverrideSetting.Text = "Flo&w Setpoint:"
                ClearOptions(FRM_Override)

                ' FlowType 0 checks the volumetric (Head) button and 1 checks the mass (Pressure)
                ' button. Any other value leaves both unchecked after ClearOptions.
                Select Case ParameterData.FlowType
                    Case 0
                        OPT_OverrideType_Head.Checked = True
                    Case 1
                        OPT_OverrideType_Pressure.Checked = True
                End Select
                EnableControlsInContainer(Me, FRM_OverrideStagnation, False, False, True)
                CHK_OverrideAtSteady.Enabled = True
            Case Else
                ' Any other function, including none, disables the override inputs. ClearOptions
                ' is not called here, so the option buttons keep their captions and checked
                ' states.
                OPT_OverrideType_Head.Enabled = False
                OPT_OverrideType_Pressure.Enabled = False
                LBL_OverrideSetting.Enabled = False
                EnableControlsInContainer(Me, FRM_OverrideStagnation, False, False, True)
                TXT_OverrideValue.Enabled = False
                CMB_OverrideUnits.Enabled = False
                ' The checkbox is unchecked as well as disabled, so the at-steady setting does not
                ' stay ticked while no override function applies.
                CHK_OverrideAtSteady.CheckState = System.Windows.Forms.CheckState.Unchecked
                CHK_OverrideAtSteady.Enabled = False

        End Select

        ' Highlighting is refreshed only when it is already on, and only after the enabled states
        ' above have changed.
        If HighlightOn Then
            ToggleHighlightTwice()
        End If

        ' Column 3 of the first control-transient grid depends on the function just chosen and on
        ' which option button is checked. The headers are therefore rebuilt last, once both are
        ' settled.
        LoadTransientGridHeaders()

    End Sub
    ''' <summary>
    ''' The override unit text appears in the absolute column 3 header. Headers are rebuilt only
    ''' when SelectedIndex is 0 or more, so a text change while no list item is selected (index -1)
    ''' leaves them untouched.
    ''' </summary>
    Private Sub CMB_OverrideUnits_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_OverrideUnits.TextChanged
        If CMB_OverrideUnits.SelectedIndex >= 0 Then
            LoadTransientGridHeaders()
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the header row of the two control-transient grids and the two failure-transient
    ''' grids from the form's current control state. Each pass of the loop handles one grid: con 0
    ''' and 1 are the first and second control transients, and 2 and 3 are the failure closing and
    ''' opening transients. Every header is recomputed on each call, so the result depends only on
    ''' the controls at call time.
    ''' </summary>
    Private Sub LoadTransientGridHeaders()
        Dim row As Integer
        Dim con As Integer

        ' LOOP AROUND ONCE FOR FIRST TRANSIENT, ONCE FOR SECOND TRANSIENT
        ' THEN CLOSING TRANSIENT AND OPENING TRANSIENT
        For con = 0 To 3

            ' SET COLUMN HEADER DEPENDING ON WHICH
            ' VALVE PARAMATER IS BEING ALTERED
            Select Case con
                Case 0  'first transient
                    ' SetGridMaxRows is called with 1 before the columns and headers are set. The
                    ' row numbering below then uses whatever .Rows the grid holds afterwards.
                    SetGridMaxRows(GRD_ControlTransientData_FirstTransient, 1)
                    With GRD_ControlTransientData_FirstTransient
                        If OPT_TransientParameter_SetPoint.Checked Then
                            ' Only this grid can get a fourth, override column, and only when
                            ' UseControlValveOverrides is set. Otherwise it has three columns:
                            ' data point, time, and the set-point or loss value.
                            If con = 0 And UseControlValveOverrides Then .Cols = 4 Else .Cols = 3
                            .set_TextMatrix(0, 0, "Data" & vbCrLf & "Point")
                            ' Column 1 is the time column. Its unit text comes from
                            ' ParameterData.PreferredUnits(24) in all four grids.
                            .set_TextMatrix(0, 1, "Time" & vbCrLf & "(" & ParameterData.PreferredUnits(24) & ")")
                            ' Absolute set-point data show units from CMB_ControlUnits in the
                            ' header. The relative branch below shows percentages of steady state
                            ' with no unit.
                            If OPT_AbsoluteTransient_Absolute.Checked Then
                                ' The column 2 caption follows the valve type: PRV and PSV share
                                ' the control-pressure caption, FCV gets mass flow and PDCV gets
                                ' DP. If none of these four is checked, column 2 keeps whatever
                                ' text it had before this call.
                                If OPT_ValveType_PRV.Checked Or OPT_ValveType_PSV.Checked Then
                                    .set_TextMatrix(0, 2, "Ctrl Press. " & vbCrLf & "(" & CMB_ControlUnits.Text & ")")
                                ElseIf OPT_ValveType_FCV.Checked Then
                                    .set_TextMatrix(0, 2, "Mass Flow " & vbCrLf & "(" & CMB_ControlUnits.Text & ")")
                                ElseIf OPT_ValveType_PDCV.Checked Then
                                    .Set_TextMatrix(0, 2, "DP " & vbCrLf & "(" & CMB_ControlUnits.Text & ")")
                                End If
                                ' The .Cols = 4 check stops column 3 being written when the grid
                                ' was just given three columns. For example, with
                                ' UseControlValveOverrides False, Cols is 3 and this block is
                                ' skipped.
                                If UseControlValveOverrides And .Cols = 4 Then
                                    ' Column 3 is titled from the override function and the shared
                                    ' option button. With High Outlet Pressure and the Head button
                                    ' checked it reads 'Ovrd Head' plus the override unit. With
                                    ' High Flow, the same button means volumetric flow. A function
                                    ' matching none of these cases leaves column 3's text
                                    ' unchanged.
                                    Select Case CMB_OverrideFunction.AFTListSelectedValue()
                                        Case cvoverrideFunctionEnum.cvoverrideFunctionLowInletPressure, cvoverrideFunctionEnum.cvoverrideFunctionHighOutletPressure
                                            If OPT_OverrideType_Head.Checked Then
                                                .set_TextMatrix(0, 3, "Ovrd Head " & vbCrLf & "(" & CMB_OverrideUnits.Text & ")")
                                            Else
                                                .set_TextMatrix(0, 3, "Ovrd Press. " & vbCrLf & "(" & CMB_OverrideUnits.Text & ")")
                                            End If
                                        Case cvoverrideFunctionEnum.cvoverrideFunctionHighFlow
                                            If OPT_OverrideType_Head.Checked Then
                                                .set_TextMatrix(0, 3, "Ovrd Vol. Flow" & vbCrLf & "(" & CMB_OverrideUnits.Text & ")")
                                            Else
                                                .set_TextMatrix(0, 3, "Ovrd Mass Flow" & vbCrLf & "(" & CMB_OverrideUnits.Text & ")")
                                            End If
                                        ' With overrides enabled but no function chosen, the
                                        ' fourth column still exists and is labelled as unused
                                        ' rather than removed.
                                        Case cvoverrideFunctionEnum.cvoverrideFunctionNone
                                            .set_TextMatrix(0, 3, "Override" & vbCrLf & "Not Used")
                                    End Select
                                End If
                            Else
                                ' Relative mode uses the same valve-type and override choices as
                                ' the absolute branch, but each caption is a percentage of steady
                                ' state with no unit text.
                                If OPT_ValveType_PRV.Checked Or OPT_ValveType_PSV.Checked Then
                                    .set_TextMatrix(0, 2, "% Ctrl Press. " & vbCrLf & "of Steady State")
                                ElseIf OPT_ValveType_FCV.Checked Then
                                    .set_TextMatrix(0, 2, "% Mass Flow " & vbCrLf & "of Steady State")
                                ElseIf OPT_ValveType_PDCV.Checked Then
                                    .Set_TextMatrix(0, 2, "% DP " & vbCrLf & "of Steady State")
                                End If
                                If UseControlValveOverrides And .Cols = 4 Then
                                    Select Case CMB_OverrideFunction.AFTListSelectedValue()
                                        Case cvoverrideFunctionEnum.cvoverrideFunctionLowInletPressure, cvoverrideFunctionEnum.cvoverrideFunctionHighOutletPressure
                                            If OPT_OverrideType_Head.Checked Then
                                                .set_TextMatrix(0, 3, "% Ovrd Head " & vbCrLf & "of Steady State")
                                            Else
                                                .set_TextMatrix(0, 3, "% Ovrd Press. " & vbCrLf & "of Steady State")
                                            End If
                                        Case cvoverrideFunctionEnum.cvoverrideFunctionHighFlow
                                            If OPT_OverrideType_Head.Checked Then
                                                .set_TextMatrix(0, 3, "% Ovrd Vol. Flow" & vbCrLf & "of Steady State")
                                            Else
                                                .set_TextMatrix(0, 3, "% Ovrd Mass Flow" & vbCrLf & "of Steady State")
                                            End If
                                        Case cvoverrideFunctionEnum.cvoverrideFunctionNone
                                            .set_TextMatrix(0, 3, "Override" & vbCrLf & "Not Used")
                                    End Select
                                End If
                            End If
                        Else
                            ' When the transient varies the valve's loss value rather than its set
                            ' point, column 2 shows the loss coefficient name. Column 3, if
                            ' present, gets no caption from this method.
                            If con = 0 And UseControlValveOverrides Then .Cols = 4 Else .Cols = 3
                            .set_TextMatrix(0, 0, "Data" & vbCrLf & "Point")
                            .set_TextMatrix(0, 1, "Time" & vbCrLf & "(" & ParameterData.PreferredUnits(24) & ")")
                            ' None and Cv both give 'Cv', and KvConstant gives 'Kv'. Any other
                            ' state, including no loss option checked, falls to the final Else and
                            ' gives 'K'.
                            If OPT_Loss_None.Checked Then
                                .set_TextMatrix(0, 2, "Cv")
                            ElseIf OPT_Loss_Cv.Checked Then
                                .set_TextMatrix(0, 2, "Cv")
                            ElseIf OPT_Loss_KvConstant.Checked Then
                                .set_TextMatrix(0, 2, "Kv")
                            Else
                                .set_TextMatrix(0, 2, "K")
                            End If
                        End If
                        ' Data rows are numbered from 1 in the fixed first column. For example,
                        ' with .Rows = 4, rows 1, 2 and 3 are labelled 1, 2 and 3. With .Rows = 1
                        ' only the header row exists and the loop body never runs.
                        For row = 1 To .Rows - 1
                            .set_TextMatrix(row, 0, ToSTR(row))
                        Next row

                        ' The header row of each column is centred at the bottom, which suits the
                        ' two-line captions built with vbCrLf. Data in column 0 is centred, while
                        ' the time and value columns are right-aligned.
                        .set_FixedAlignment(0, AlignmentSettings.flexAlignCenterBottom)
                        .set_FixedAlignment(1, AlignmentSettings.flexAlignCenterBottom)
                        .set_FixedAlignment(2, AlignmentSettings.flexAlignCenterBottom)
                        .set_ColAlignment(0, AlignmentSettings.flexAlignCenterBottom)
                        .set_ColAlignment(1, AlignmentSettings.flexAlignRightBottom)
                        .set_ColAlignment(2, AlignmentSettings.flexAlignRightBottom)

                        ' Column 3 alignment is set only when the grid was given four columns,
                        ' since index 3 does not exist in a three-column grid.
                        If .Cols = 4 Then
                            .set_FixedAlignment(3, AlignmentSettings.flexAlignCenterBottom)
                            .set_ColAlignment(3, AlignmentSettings.flexAlignRightBottom)
                        End If

                    End With
                Case 1  'second transient
                    ' The second control transient follows the same steps as the first, applied to
                    ' GRD_ControlTransientData_SecondTransient.
                    SetGridMaxRows(GRD_ControlTransientData_SecondTransient, 1)
                    With GRD_ControlTransientData_SecondTransient
                        If OPT_TransientParameter_SetPoint.Checked Then
                            ' con is 1 in this branch, so the test is false and this grid gets 3
                            ' columns. The .Cols = 4 override blocks below therefore do not run
                            ' for it.
                            If con = 0 And UseControlValveOverrides Then .Cols = 4 Else .Cols = 3
                            .set_TextMatrix(0, 0, "Data" & vbCrLf & "Point")
                            .set_TextMatrix(0, 1, "Time" & vbCrLf & "(" & ParameterData.PreferredUnits(24) & ")")
                            If OPT_AbsoluteTransient_Absolute.Checked Then
                                If OPT_ValveType_PRV.Checked Or OPT_ValveType_PSV.Checked Then
                                    .set_TextMatrix(0, 2, "Ctrl Press. " & vbCrLf & "(" & CMB_ControlUnits.Text & ")")
                                ElseIf OPT_ValveType_FCV.Checked Then
                                    .set_TextMatrix(0, 2, "Mass Flow " & vbCrLf & "(" & CMB_ControlUnits.Text & ")")
                                ElseIf OPT_ValveType_PDCV.Checked Then
                                    .Set_TextMatrix(0, 2, "DP " & vbCrLf & "(" & CMB_ControlUnits.Text & ")")
                                End If
                                If UseControlValveOverrides And .Cols = 4 Then
                                    Select Case CMB_OverrideFunction.AFTListSelectedValue()
                                        Case cvoverrideFunctionEnum.cvoverrideFunctionLowInletPressure, cvoverrideFunctionEnum.cvoverrideFunctionHighOutletPressure
                                            If OPT_OverrideType_Head.Checked Then
                                                .set_TextMatrix(0, 3, "Ovrd Head " & vbCrLf & "(" & CMB_OverrideUnits.Text & ")")
                                            Else
                                                .set_TextMatrix(0, 3, "Ovrd Press. " & vbCrLf & "(" & CMB_OverrideUnits.Text & ")")
                                            End If
                                        Case cvoverrideFunctionEnum.cvoverrideFunctionHighFlow
                                            If OPT_OverrideType_Head.Checked Then
                                                .set_TextMatrix(0, 3, "Ovrd Vol. Flow" & vbCrLf & "(" & CMB_OverrideUnits.Text & ")")
                                            Else
                                                .set_TextMatrix(0, 3, "Ovrd Mass Flow" & vbCrLf & "(" & CMB_OverrideUnits.Text & ")")
                                            End If
                                        Case cvoverrideFunctionEnum.cvoverrideFunctionNone
                                            .set_TextMatrix(0, 3, "Override" & vbCrLf & "Not Used")
                                    End Select
                                End If
                            Else
                                If OPT_ValveType_PRV.Checked Or OPT_ValveType_PSV.Checked Then
                                    .set_TextMatrix(0, 2, "% Ctrl Press. " & vbCrLf & "of Steady State")
                                ElseIf OPT_ValveType_FCV.Checked Then
                                    .set_TextMatrix(0, 2, "% Mass Flow " & vbCrLf & "of Steady State")
                                ElseIf OPT_ValveType_PDCV.Checked Then
                                    .Set_TextMatrix(0, 2, "% DP " & vbCrLf & "of Steady State")
                                End If
                                If UseControlValveOverrides And .Cols = 4 Then
                                    Select Case CMB_OverrideFunction.AFTListSelectedValue()
                                        Case cvoverrideFunctionEnum.cvoverrideFunctionLowInletPressure, cvoverrideFunctionEnum.cvoverrideFunctionHighOutletPressure
                                            If OPT_OverrideType_Head.Checked Then
                                                .set_TextMatrix(0, 3, "% Ovrd Head " & vbCrLf & "of Steady State")
                                            Else
                                                .set_TextMatrix(0, 3, "% Ovrd Press. " & vbCrLf & "of Steady State")
                                            End If
                                        Case cvoverrideFunctionEnum.cvoverrideFunctionHighFlow
                                            If OPT_OverrideType_Head.Checked Then
                                                .set_TextMatrix(0, 3, "% Ovrd Vol. Flow" & vbCrLf & "of Steady State")
                                            Else
                                                .set_TextMatrix(0, 3, "% Ovrd Mass Flow" & vbCrLf & "of Steady State")
                                            End If
                                        Case cvoverrideFunctionEnum.cvoverrideFunctionNone
                                            .set_TextMatrix(0, 3, "Override" & vbCrLf & "Not Used")
                                    End Select
                                End If
                            End If
                        Else
                            If con = 0 And UseControlValveOverrides Then .Cols = 4 Else .Cols = 3
                            .set_TextMatrix(0, 0, "Data" & vbCrLf & "Point")
                            .set_TextMatrix(0, 1, "Time" & vbCrLf & "(" & ParameterData.PreferredUnits(24) & ")")
                            If OPT_Loss_None.Checked Then
                                .set_TextMatrix(0, 2, "Cv")
                            ElseIf OPT_Loss_Cv.Checked Then
                                .set_TextMatrix(0, 2, "Cv")
                            ElseIf OPT_Loss_KvConstant.Checked Then
                                .set_TextMatrix(0, 2, "Kv")
                            ElseIf OPT_Loss_K.Checked Then
                                .set_TextMatrix(0, 2, "K")
                            End If
                        End If
                        For row = 1 To .Rows - 1
                            .set_TextMatrix(row, 0, ToSTR(row))
                        Next row

                        .set_FixedAlignment(0, AlignmentSettings.flexAlignCenterBottom)
                        .set_FixedAlignment(1, AlignmentSettings.flexAlignCenterBottom)
                        .set_FixedAlignment(2, AlignmentSettings.flexAlignCenterBottom)
                        .set_ColAlignment(0, AlignmentSettings.flexAlignCenterBottom)
                        .set_ColAlignment(1, AlignmentSettings.flexAlignRightBottom)
                        .set_ColAlignment(2, AlignmentSettings.flexAlignRightBottom)

                        If .Cols = 4 Then
                            .set_FixedAlignment(3, AlignmentSettings.flexAlignCenterBottom)
                            .set_ColAlignment(3, AlignmentSettings.flexAlignRightBottom)
                        End If

                    End With
                Case 2  'failure closing transient
                    ' The failure-transient grids have no set-point mode, so column 2 describes
                    ' the loss coefficient. Whether it is absolute or a percentage of steady state
                    ' is chosen by OPT_AbsoluteTransientFailure_Absolute, not by the
                    ' control-transient option.
                    SetGridMaxRows(GRD_FailureTransientData_ClosingTransient, 1)
                    With GRD_FailureTransientData_ClosingTransient
                        ' con is 2 here, so this sets 3 columns and the column 3 alignment at the
                        ' end of this branch is skipped.
                        If con = 0 And UseControlValveOverrides Then .Cols = 4 Else .Cols = 3
                        .set_TextMatrix(0, 0, "Data" & vbCrLf & "Point")
                        .set_TextMatrix(0, 1, "Time" & vbCrLf & "(" & ParameterData.PreferredUnits(24) & ")")
                        If OPT_AbsoluteTransientFailure_Absolute.Checked Then
                            If OPT_Loss_None.Checked Then
                                .set_TextMatrix(0, 2, "Cv")
                            ElseIf OPT_Loss_Cv.Checked Then
                                .set_TextMatrix(0, 2, "Cv")
                            ElseIf OPT_Loss_KvConstant.Checked Then
                                .set_TextMatrix(0, 2, "Kv")
                            ElseIf OPT_Loss_K.Checked Then
                                .set_TextMatrix(0, 2, "K")
                            End If
                        Else
                            ' Relative failure data: for example, with OPT_Loss_KvConstant checked
                            ' the header reads '% Kv of' over 'Steady State'.
                            If OPT_Loss_None.Checked Then
                                .set_TextMatrix(0, 2, "% Cv of " & vbCrLf & "Steady State")
                            ElseIf OPT_Loss_Cv.Checked Then
                                .set_TextMatrix(0, 2, "% Cv of " & vbCrLf & "Steady State")
                            ElseIf OPT_Loss_KvConstant.Checked Then
                                .set_TextMatrix(0, 2, "% Kv of " & vbCrLf & "Steady State")
                            ElseIf OPT_Loss_K.Checked Then
                                .set_TextMatrix(0, 2, "% K of " & vbCrLf & "Steady State")
                            End If
                        End If
                        For row = 1 To .Rows - 1
                            .set_TextMatrix(row, 0, ToSTR(row))
                        Next row

                        .set_FixedAlignment(0, AlignmentSettings.flexAlignCenterBottom)
                        .set_FixedAlignment(1, AlignmentSettings.flexAlignCenterBottom)
                        .set_FixedAlignment(2, AlignmentSettings.flexAlignCenterBottom)
                        .set_ColAlignment(0, AlignmentSettings.flexAlignCenterBottom)
                        .set_ColAlignment(1, AlignmentSettings.flexAlignRightBottom)
                        .set_ColAlignment(2, AlignmentSettings.flexAlignRightBottom)

                        If .Cols = 4 Then
                            .set_FixedAlignment(3, AlignmentSettings.flexAlignCenterBottom)
                            .set_ColAlignment(3, AlignmentSettings.flexAlignRightBottom)
                        End If

                    End With
                Case 3  'failure opening transient
                    ' The opening-transient grid uses the same layout and loss-coefficient rules
                    ' as the closing transient.
                    SetGridMaxRows(GRD_FailureTransientData_OpeningTransient, 1)
                    With GRD_FailureTransientData_OpeningTransient
                        ' con is 3 here, so the grid gets 3 columns.
                        If con = 0 And UseControlValveOverrides Then .Cols = 4 Else .Cols = 3
                        .set_TextMatrix(0, 0, "Data" & vbCrLf & "Point")
                        .set_TextMatrix(0, 1, "Time" & vbCrLf & "(" & ParameterData.PreferredUnits(24) & ")")
                        If OPT_AbsoluteTransientFailure_Absolute.Checked Then
                            If OPT_Loss_None.Checked Then
                                .set_TextMatrix(0, 2, "Cv")
                            ElseIf OPT_Loss_Cv.Checked Then
                                .set_TextMatrix(0, 2, "Cv")
                            ElseIf OPT_Loss_KvConstant.Checked Then
                                .set_TextMatrix(0, 2, "Kv")
                            ElseIf OPT_Loss_K.Checked Then
                                .set_TextMatrix(0, 2, "K")
                            End If
                        Else
                            If OPT_Loss_None.Checked Then
                                .set_TextMatrix(0, 2, "% Cv of " & vbCrLf & "Steady State")
                            ElseIf OPT_Loss_Cv.Checked Then
                                .set_TextMatrix(0, 2, "% Cv of " & vbCrLf & "Steady State")
                            ElseIf OPT_Loss_KvConstant.Checked Then
                                .set_TextMatrix(0, 2, "% Kv of " & vbCrLf & "Steady State")
                            ElseIf OPT_Loss_K.Checked Then
                                .set_TextMatrix(0, 2, "% K of " & vbCrLf & "Steady State")
                            End If
                        End If
                        For row = 1 To .Rows - 1
                            .set_TextMatrix(row, 0, ToSTR(row))
                        Next row

                        .set_FixedAlignment(0, AlignmentSettings.flexAlignCenterBottom)
                        .set_FixedAlignment(1, AlignmentSettings.flexAlignCenterBottom)
                        .set_FixedAlignment(2, AlignmentSettings.flexAlignCenterBottom)
                        .set_ColAlignment(0, AlignmentSettings.flexAlignCenterBottom)
                        .set_ColAlignment(1, AlignmentSettings.flexAlignRightBottom)
                        .set_ColAlignment(2, AlignmentSettings.flexAlignRightBottom)

                        If .Cols = 4 Then
                            .set_FixedAlignment(3, AlignmentSettings.flexAlignCenterBottom)
                            .set_ColAlignment(3, AlignmentSettings.flexAlignRightBottom)
                        End If

                    End With
            End Select

        Next con

        ' Sizing runs once per grid after the loop, when all four have their final column count
        ' and header text. The same 10 and 0 arguments are passed to each grid.
        SizeGridGenericTopBottomRowsOnly(GRD_ControlTransientData_FirstTransient, 10, 0)
        SizeGridGenericTopBottomRowsOnly(GRD_ControlTransientData_SecondTransient, 10, 0)
        SizeGridGenericTopBottomRowsOnly(GRD_FailureTransientData_ClosingTransient, 10, 0)
        SizeGridGenericTopBottomRowsOnly(GRD_FailureTransientData_OpeningTransient, 10, 0)

    End Sub
End Class
