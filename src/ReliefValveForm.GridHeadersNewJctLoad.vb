' Sets up the relief valve form's data grids, unit lists and initial junction state from the
' current radio-button options and junction data. New_JctLoad is the load path. It copies the
' junction into FormJctObj, fills unit and list combos, calls Load_ReliefValveData, applies
' read-only or jump-button rules, picks the curve tab, then sends one synthetic F2 key press.
' LoadFlag stays True for the whole load, so ToggleHighlightTwice returns at once until loading
' ends. The grid header routines read option state only when they are called, so their header text
' reflects the options at that moment.
Option Strict Off
Option Explicit On

Partial Friend Class ReliefValveForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData     'Added to allow curve display
    Implements JUNCTION.iSpecWinOptimization

    ''' <summary>
    ''' Filled with the numbers 1 through GeneralPref.MaxDataPointsInTables by Load_Units.
    ''' </summary>
    Public WithEvents CMB_NumRatePoints As AFTComboBox
    Public WithEvents CMB_OrificeEffArea_Units As AFTComboBox
    Public WithEvents OPT_Loss_CdAConstant As System.Windows.Forms.RadioButton
    Public WithEvents TXT_CheckCvXt As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Holds Cv or Kv against Xt. LoadCvXtGridHeaders also creates Open Pct. and Flow Area columns
    ''' but gives them zero width.
    ''' </summary>
    Public WithEvents GRD_Cv_Xt As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents LBL_OpenPctOptionalData As System.Windows.Forms.Label


    ''' <summary>
    ''' Both transient grids get the same layout: the loop's first pass sets up the opening grid and
    ''' its second pass the closing grid. Only column 2's header changes with the options, and it
    ''' follows absolute versus percent-of-steady-state mode and the chosen loss type. If no loss
    ''' option is checked, column 2 keeps whatever header it already had.
    ''' </summary>
    Private Sub LoadTransientGridHeaders()
        Dim Row As Integer
        For J As Integer = 0 To 1
            Select Case J
                Case 0
                    With GRD_TransientData_OpeningTransient
                        .Cols = 3
                        SetGridMaxRows(GRD_TransientData_OpeningTransient, 1)
                        .TextMatrix(0, 0) = "Data" & vbCrLf & "Point"
                        .TextMatrix(0, 1) = "Time" & vbCrLf & "(" & COMPDATA.ParameterData.PreferredUnits(24) & ")"

                        ' In absolute mode, constant Cv and Kv headers show no unit. The variable
                        ' forms show the base unit of unit families 31 and 40, and CdA shows the
                        ' unit currently selected in the effective area combo.
                        If OPT_AbsoluteTransient_Absolute.Checked Then
                            ' Data is absolute
                            If OPT_Loss_CvConstant.Checked Then
                                .TextMatrix(0, 2) = "Cv"
                            ElseIf OPT_Loss_KvConstant.Checked Then
                                .TextMatrix(0, 2) = "Kv"
                            ElseIf OPT_Loss_KConstant.Checked Then
                                .TextMatrix(0, 2) = "K"
                            ElseIf OPT_Loss_CvVariable.Checked Then
                                .TextMatrix(0, 2) = "Cv" & vbCrLf & "(" & UnitFamily(31).BaseUnit & ")"
                            ElseIf OPT_Loss_KvVariable.Checked Then
                                .TextMatrix(0, 2) = "Kv" & vbCrLf & "(" & UnitFamily(40).BaseUnit & ")"
                            ElseIf OPT_Loss_CdAConstant.Checked Then
                                .TextMatrix(0, 2) = "Area" & vbCrLf & "(" & CMB_OrificeEffArea_Units.Text & ")"
                            End If

                        Else
                            ' Data is percent of ss
                            If OPT_Loss_CvConstant.Checked Or OPT_Loss_CvVariable.Checked Then
                                .TextMatrix(0, 2) = "% Cv of " & vbCrLf & "Steady State"
                            ElseIf OPT_Loss_KvConstant.Checked Or OPT_Loss_KvVariable.Checked Then
                                .TextMatrix(0, 2) = "% Kv of " & vbCrLf & "Steady State"
                            ElseIf OPT_Loss_KConstant.Checked Then
                                .TextMatrix(0, 2) = "% K of " & vbCrLf & "Steady State"
                            ElseIf OPT_Loss_CdAConstant.Checked Then
                                .TextMatrix(0, 2) = "% Area of " & vbCrLf & "Steady State"
                            End If

                        End If

                        ' Row 0 is the header, so numbering starts at row 1. For example, a grid
                        ' with 4 rows gets the labels 1, 2 and 3.
                        For Row = 1 To .Rows - 1 'LOAD THE ROW HEADERS
                            .TextMatrix(Row, 0) = ToSTR(Row)
                        Next Row
                        .FixedAlignment(0) = 5
                        .FixedAlignment(1) = 5
                        .FixedAlignment(2) = 5

                        .ColAlignment(0) = 5
                        .ColAlignment(1) = 8
                        .ColAlignment(2) = 8

                    End With
                ' Same steps as the opening grid. Any change to headers or alignment has to be
                ' made in both branches.
                Case 1
                    With GRD_TransientData_ClosingTransient
                        .Cols = 3
                        SetGridMaxRows(GRD_TransientData_ClosingTransient, 1)
                        .TextMatrix(0, 0) = "Data" & vbCrLf & "Point"
                        .TextMatrix(0, 1) = "Time" & vbCrLf & "(" & COMPDATA.ParameterData.PreferredUnits(24) & ")"

                        If OPT_AbsoluteTransient_Absolute.Checked Then
                            ' Data is absolute
                            If OPT_Loss_CvConstant.Checked Then
                                .TextMatrix(0, 2) = "Cv"
                            ElseIf OPT_Loss_KvConstant.Checked Then
                                .TextMatrix(0, 2) = "Kv"
                            ElseIf OPT_Loss_KConstant.Checked Then
                                .TextMatrix(0, 2) = "K"
                            ElseIf OPT_Loss_CvVariable.Checked Then
                                .TextMatrix(0, 2) = "Cv" & vbCrLf & "(" & UnitFamily(31).BaseUnit & ")"
                            ElseIf OPT_Loss_KvVariable.Checked Then
                                .TextMatrix(0, 2) = "Kv" & vbCrLf & "(" & UnitFamily(40).BaseUnit & ")"
                            ElseIf OPT_Loss_CdAConstant.Checked Then
                                .TextMatrix(0, 2) = "Area" & vbCrLf & "(" & CMB_OrificeEffArea_Units.Text & ")"
                            End If

                        Else
                            ' Data is percent of ss
                            If OPT_Loss_CvConstant.Checked Or OPT_Loss_CvVariable.Checked Then
                                .TextMatrix(0, 2) = "% Cv of " & vbCrLf & "Steady State"
                            ElseIf OPT_Loss_KvConstant.Checked Or OPT_Loss_KvVariable.Checked Then
                                .TextMatrix(0, 2) = "% Kv of " & vbCrLf & "Steady State"
                            ElseIf OPT_Loss_KConstant.Checked Then
                                .TextMatrix(0, 2) = "% K of " & vbCrLf & "Steady State"
                            ElseIf OPT_Loss_CdAConstant.Checked Then
                                .TextMatrix(0, 2) = "% Area of " & vbCrLf & "Steady State"
                            End If

                        End If

                        For Row = 1 To .Rows - 1 'LOAD THE ROW HEADERS
                            .TextMatrix(Row, 0) = ToSTR(Row)
                        Next Row
                        .FixedAlignment(0) = 5
                        .FixedAlignment(1) = 5
                        .FixedAlignment(2) = 5

                        .ColAlignment(0) = 5
                        .ColAlignment(1) = 8
                        .ColAlignment(2) = 8

                    End With
            End Select
        Next J
        ' Row sizing runs only after both grids have their headers and row labels, closing grid
        ' first.
        SizeGridGenericTopBottomRowsOnly(GRD_TransientData_ClosingTransient, 10, 0)
        SizeGridGenericTopBottomRowsOnly(GRD_TransientData_OpeningTransient, 10, 0)
    End Sub

    ''' <summary>
    ''' The Cv/Kv column reads Kv when either Kv option is checked and Cv in every other case,
    ''' including the K and CdA options. Rows are sized before the column widths and the fixed 230
    ''' width are applied. The check textbox and optional-data label are hidden each time this runs.
    ''' </summary>
    Private Sub LoadCvXtGridHeaders()
        Dim Row As Integer
        SetGridMaxRows(GRD_Cv_Xt, 1)
        With GRD_Cv_Xt
            .Cols = 5
            .TextMatrix(0, 0) = ""
            If OPT_Loss_KvConstant.Checked Or OPT_Loss_KvVariable.Checked Then
                .TextMatrix(0, 1) = "Kv"
            Else
                .TextMatrix(0, 1) = "Cv"
            End If
            .TextMatrix(0, 2) = "Xt"
            .TextMatrix(0, 3) = "Open Pct."
            .TextMatrix(0, 4) = "Flow Area"

            ' Row labels are numbered the same way as in the transient grids, starting at 1 below
            ' the header row.
            For Row = 1 To .Rows - 1 'LOAD THE ROW HEADERS
                .TextMatrix(Row, 0) = ToSTR(Row)
            Next Row

            SizeGridGenericTopBottomRowsOnly(GRD_Cv_Xt, 10, 0)

            .ColWidth(1) = 85
            .ColWidth(2) = 85
            ' A width of zero hides the Open Pct. and Flow Area columns while keeping them in the
            ' grid.
            .ColWidth(3) = 0
            .ColWidth(4) = 0

            .FixedAlignment(0) = 5
            .FixedAlignment(1) = 5
            .FixedAlignment(2) = 5
            .FixedAlignment(3) = 5
            .FixedAlignment(4) = 5
            .Width = 230
            TXT_CheckCvXt.Visible = False
            LBL_OpenPctOptionalData.Visible = False
        End With

    End Sub

    Private Sub Load_Units()
        ' Only in EXE_Mode does a failing unit loader get skipped so the rest still load.
        ' Otherwise an error leaves this routine at the failing call.
        If EXE_Mode Then
            On Error Resume Next
        End If
        Load_Area_Units(CMB_RestrictedAreaUnits)
        Load_Temperature_Units(CMB_InitialTemperatureUnits)
        Load_Diameter_Units(CMB_MultiplierDiameterUnits)

        ' Back pressure takes absolute pressure units. The set pressure, overpressure and blowdown
        ' combos take differential units.
        Load_Pressure_Units(CMB_BackPressureUnits) 'absolute pressure units
        Load_PressureDifferential_Units(CMB_PressureUnits)
        Load_PressureDifferential_Units(CMB_OverpressureUnits)
        Load_PressureDifferential_Units(CMB_BlowdownPressureUnits)
        Load_Diameter_Units(CMB_IDUnits)

        ' Lists 1 up to the table maximum in steps of 1.
        FillComboNumbers(CMB_NumRatePoints, 1, COMPDATA.GeneralPref.MaxDataPointsInTables, 1, "", True)
    End Sub

    ''' <summary>
    ''' CurrentJctIndex = 0 means a global edit. In that case number and pipe fields are cleared,
    ''' and only the custom-review and global-edit usages copy all of JctObj(0). Other usages copy
    ''' just the icon index and rotation.
    ''' </summary>
    Private Sub New_JctLoad()
        Dim Jct_ConnectedPipes As Integer
        Dim GlblIndex As Integer
        BTN_Cancel.Enabled = True
        LoadFlag = True

        If CurrentJctIndex = 0 Then 'global edit
            SetGlblEdt()
            If FormUsage = specwinUsageEnum.specwinUsageCustomJctReview Then
                FormJctObj.CopyMeFrom(JctObj(0), 1)
            Else
                With FormJctObj
                    .IconIndex = JctObj(0).IconIndex
                    .IconRotation = JctObj(0).IconRotation
                End With
            End If
            If FormUsage = specwinUsageEnum.specwinUsageGlobalEdit Then
                FormJctObj.CopyMeFrom(JctObj(0), 1)
            End If
        Else 'specific junction load
            ' The connected pipes are set on the source junction before its data is copied into
            ' FormJctObj.
            Jct_ConnectedPipes = JctObj(CurrentJctIndex).SetConnectedPipes(True)
            FormJctObj.CopyMeFrom(JctObj(CurrentJctIndex), 1)
            TXT_JctNumber.Text = ToSTR(FormJctObj.Number)
            FormJctObj.JctIndex = CurrentJctIndex
            ' The index is stored as a negative number, so junction index 7 is stored as -7.
            FormJctObj.SpecificJunctionType.ParentJctIndex = 0 - CurrentJctIndex 'for underlying scenario data
        End If

        Load_Units()
        LoadCustomData(CMB_CustomList, 21)
        LoadPipeListCombo(CMB_RemotePipe) 'Will add variables or pressure vessels depending on junction type
        LoadJctsIntoCombo(CMB_SameAs, 21, 0, FormJctObj.Number, 0, 0, 1, 0)
        LoadUserBaseAreaTypes(CMB_BaseAreaType, 0, False) 'Need to add this for specific cases like this where base areas might be deleted while form is active

        ' In a global edit this looks up JctObj(0). A positive result puts a "Parent Junction
        ' Data" entry carrying that index at the top of the Same As list. Clearing the selection
        ' means nothing is picked when the form opens.
        GlblIndex = COMPDATA.ScenarioMgr.FindParentArrayIndex(1, JctObj(CurrentJctIndex).Number) 'this is used for parent data
        If GlblIndex > 0 Then
            CMB_SameAs.AFTListInsert(0, "Parent Junction Data", GlblIndex)
            CMB_SameAs.SelectedIndex = -1
        End If

        Load_ReliefValveData()

        ' The review usages are tested first, so they go read-only whatever the scenario flag
        ' says. NoJump only disables the jump button and leaves the form editable.
        If FormUsage = specwinUsageEnum.specwinUsageDataReview Or FormUsage = specwinUsageEnum.specwinUsageCustomJctReview Then 'GlobalEdit is a special case
            SetupReadOnly()
            'Force a read only scenario to have a read only jump button
            'Do not remove the NoJump usage if jump button needs to function
        ElseIf COMPDATA.ScenarioMgr.ActiveScenario.ReadOnlyScenarioFlag > 0 Then
            SetupReadOnly()
        ElseIf FormUsage = specwinUsageEnum.specwinUsageNormalNoJump Then
            BTN_Jump.Enabled = False
        End If


        ' With no loss multiplier points and the graph tab visible, the form opens on tab 1
        ' instead of tab 0.
        If FormJctObj.JReliefValve.LossMultipliers.NumDataPoints = 0 And TAB_Curve_Graph.TabVisible = True Then 'Go to the Kmult graph
            TAB_Curve.SelectedIndex = 1 'if there is no data
        Else
            TAB_Curve.SelectedIndex = 0
        End If

        HighlightOn = CheckHighlight()
        ' The F2 press runs while LoadFlag is still True. LoadFlag is cleared right after it, so
        ' later calls to ToggleHighlightTwice are no longer blocked.
        ReliefValveForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(Keys.F2))
        LoadFlag = False
        'If last elevation data is empty, take it here

        If String.IsNullOrEmpty(TXT_Elevation.Text) Then
            ' The last-used elevation is only applied when Load_ReliefValveData left the elevation
            ' box empty.
            SetLastElevationData(CMB_ElevationUnits, TXT_Elevation)
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        'Load Show Me defaults
        Me.SetProfileDefaultSettings = False
        ' SetProfileDefaultSettings is False only for this call and is set back to True right
        ' after.
        Me.ConfigureReliefValveControls(False)
        Me.SetProfileDefaultSettings = True

        Exit Sub
        Stop
        Resume Next
    End Sub

    ''' <summary>
    ''' An exit-type valve has no downstream pipe, so its downstream label is forced to "None" and
    ''' disabled. For other types the labels are re-enabled but keep the text SetPipeLabels gave
    ''' them.
    ''' </summary>
    Private Sub SetConnectedPipeLabels()
        SetPipeLabels(Me, True)

        If OPT_ValveType_Exit.Checked Then
            LBL_ConnectedPipe_Downstream.Text = "None"
            LBL_ConnectedPipe_Downstream.Enabled = False
            LBL_DownstreamPipe.Enabled = False
        Else
            LBL_ConnectedPipe_Downstream.Enabled = True
            LBL_DownstreamPipe.Enabled = True
        End If


    End Sub

    ''' <summary>
    ''' A global edit spans several junctions, so there is no single number, jump target or
    ''' connected pipe to show.
    ''' </summary>
    Private Sub SetGlblEdt()
        TXT_JctNumber.Text = ""
        TXT_JctNumber.Enabled = False
        LBL_JctNumber.Enabled = False
        BTN_Jump.Enabled = False

        LBL_UpstreamPipe.Enabled = False
        LBL_DownstreamPipe.Enabled = False

        LBL_ConnectedPipe_Upstream.Text = "None"
        LBL_ConnectedPipe_Upstream.Enabled = False
        LBL_ConnectedPipe_Downstream.Text = "None"
        LBL_ConnectedPipe_Downstream.Enabled = False

    End Sub
    ''' <summary>
    ''' Returns at once during a load. Sending F2 twice runs the key handler two times, so any state
    ''' one press flips ends as it started while the form is redrawn.
    ''' </summary>
    Private Sub ToggleHighlightTwice() 'This subroutine solves problems with control arrays showing units and colors incorrectly in a form
        If LoadFlag = True Then Exit Sub
        ReliefValveForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(Keys.F2))
        ReliefValveForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(Keys.F2))
    End Sub
End Class
