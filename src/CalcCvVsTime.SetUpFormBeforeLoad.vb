' Sets up and runs a dialog that builds a Cv (or Kv) versus open-percent table and, unless it is
' in open-percent-only mode, turns that table into a Cv versus time table for an opening or
' closing transient. SetUpFormBeforeLoad must run before the form is shown. It stores the Cv/Kv
' choice and the mode in LocalCvOrKv and LocalOpenPctOnly, clears and heads both grids, and copies
' any supplied profile into LocalPctOpen and GRD_CvVsOpenPercent. It then sets the option buttons,
' with LoadFlag held True until it finishes. After that, grid edits rebuild LocalPctOpen, text-box
' events validate input and clear the time grid, and BTN_CreateCvVsTime samples LocalPctOpen at
' each time step into LocalCvVsTime, rewrites both grids and enables BTN_Transfer.
Partial Friend Class CalcCvVsTime
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Numbers each data row (1 to Rows-1) in the fixed column 0, so the grid's row count must
    ''' already be set. Columns 1 and 2 are fixed at width 70 after the generic sizing. The Cv/Kv
    ''' header is written only when LocalCvOrKv is 0 or 7; any other value leaves column 2's header
    ''' as it was.
    ''' </summary>
    Friend Function SetCvVsTimeGridHeaders()

        With GRD_CvVsTime
            'limit to current number of rows
            For nRow = 1 To (.Rows - 1)
                .TextMatrix(nRow, 0) = nRow
            Next
            CommonControls.SizeGridGeneric(GRD_CvVsTime, 10, 0, False, False) 'accurately size the grid
            .ColWidth(1) = 70
            .ColWidth(2) = 70
            .FixedAlignment(0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
            .FixedAlignment(1) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
            .FixedAlignment(2) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
            .ColAlignment(0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
            .ColAlignment(1) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightBottom
            .ColAlignment(2) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightBottom
            .TextMatrix(0, 0) = "Data" & vbCrLf & "Point"
            ' The time header takes its unit text from PreferredUnits(24), the same entry used for
            ' LBL_TimeUnits and LBL_TimeIncUnits, so the column and the input labels always show
            ' the same unit.
            .TextMatrix(0, 1) = "Time" & vbCrLf & "(" & COMPDATA.ParameterData.PreferredUnits(24) & ")"
            Select Case LocalCvOrKv
                Case 0
                    .TextMatrix(0, 2) = "Cv"
                Case 7
                    .TextMatrix(0, 2) = "Kv"
            End Select
        End With

        CommonControls.SizeGridGeneric(GRD_CvVsTime, 10, 0, False, False) 'accurately size the grid

    End Function
    ''' <summary>
    ''' Same layout as SetCvVsTimeGridHeaders, except column 1 holds open percent, which has no
    ''' unit.
    ''' </summary>
    Friend Function SetCvVsOpenPercentGridHeaders()

        With GRD_CvVsOpenPercent
            'limit to current number of rows
            For nRow = 1 To (.Rows - 1)
                .TextMatrix(nRow, 0) = nRow
            Next
            CommonControls.SizeGridGeneric(GRD_CvVsOpenPercent, 10, 0, False, False) 'accurately size the grid
            .ColWidth(1) = 70
            .ColWidth(2) = 70
            .FixedAlignment(0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
            .FixedAlignment(1) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
            .FixedAlignment(2) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
            .ColAlignment(0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
            .ColAlignment(1) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightBottom
            .ColAlignment(2) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightBottom
            .TextMatrix(0, 0) = "Data" & vbCrLf & "Point"
            .TextMatrix(0, 1) = "Open Pct."
            Select Case LocalCvOrKv
                Case 0
                    .TextMatrix(0, 2) = "Cv"
                Case 7
                    .TextMatrix(0, 2) = "Kv"
            End Select
        End With

        CommonControls.SizeGridGeneric(GRD_CvVsOpenPercent, 10, 0, False, False) 'accurately size the grid

    End Function


    ''' <summary>
    ''' Must be called before the form is shown, because CalcCvVsTime_Load chooses which control
    ''' gets focus from the option buttons set here. OpenPctOnly selects the reduced layout with no
    ''' time controls. OriginalPctOpen, when given, is copied into LocalPctOpen and never modified.
    ''' OpenPctProf picks the starting profile option, and its default of -1 hides the predefined
    ''' option.
    ''' </summary>
    Friend Sub SetUpFormBeforeLoad(ByRef CvOrKv As Integer,
                                   Optional ByRef OriginalPctOpen As CRawDataSet = Nothing,
                                   Optional ByRef OpenPctOnly As Boolean = False,
                                   Optional TransientType As cvtimeTypeEnum = cvtimeTypeEnum.cvtimeBoth,
                                   Optional OpenPctProf As GlobalMod.OpenPctProfileEnum = -1)

        LoadFlag = True

        ' Stored before the grids are headed, because both header functions read LocalCvOrKv to
        ' choose between "Cv" and "Kv".
        LocalCvOrKv = CvOrKv
        LocalOpenPctOnly = OpenPctOnly

        With GRD_CvVsOpenPercent
            .Clear()
            .Cols = 3
            CommonControls.SetGridMaxRows(GRD_CvVsOpenPercent, 1) 'set slight bigger than 1 to always have 1 blank row
            Call SetCvVsOpenPercentGridHeaders()

        End With
        ' Full mode shows both grids and the transient controls. The Else branch hides everything
        ' to do with time and narrows the form.
        If OpenPctOnly = False Then 'NOT JUST OPEN PERCENT
            Text = "Create Cv vs. Time From Open Percent"

            With GRD_CvVsTime
                .Clear()
                .Cols = 3
                CommonControls.SetGridMaxRows(GRD_CvVsTime, 1) 'set slight bigger than 1 to always have 1 blank row
                Call SetCvVsTimeGridHeaders()


            End With

            LBL_TimeUnits.Text = "(" & COMPDATA.ParameterData.PreferredUnits(24) & ")"
            LBL_TimeIncUnits.Text = "(" & COMPDATA.ParameterData.PreferredUnits(24) & ")"

            'properly control the Transient Options
            If TransientType = cvtimeTypeEnum.cvtimeClosing Then
                OPT_Transient_Closing.Checked = True
                OPT_Transient_Opening.Enabled = False
            ElseIf TransientType = cvtimeTypeEnum.cvtimeOpening Then
                OPT_Transient_Opening.Checked = True
                OPT_Transient_Closing.Enabled = False
            Else
                OPT_Transient_Opening.Checked = True
            End If

            FRM_CvTimeControls.Visible = True

            'since we already have an Open Percent Profile, lets fill the grid, otherwise wait until user tabs out of grid
            If OriginalPctOpen Is Nothing Then
                PercentDataImported = False
                BTN_EditPctOpenGrid.Enabled = True
                OPT_Type_Transferred.Enabled = False
                OPT_Type_Linear.Enabled = True
                OPT_Type_EqualPercentage.Enabled = True
                OPT_Type_UserDefined.Checked = True
                OPT_Type_UserDefined.Enabled = True
            Else
                PercentDataImported = True
                LocalPctOpen.CopyMeFrom(OriginalPctOpen)

                OPT_Type_Transferred.Enabled = True
                OPT_Type_Transferred.Checked = True
                OPT_Type_Linear.Enabled = False
                OPT_Type_EqualPercentage.Enabled = False
                OPT_Type_UserDefined.Enabled = False


                ' Disabling the predefined option here also makes the later predefined block at
                ' the end of the method skip this path.
                OPT_Type_PreDefined.Enabled = False
                ' Rows-1 excludes header row 0. For example, 12 points with 6 grid rows (5 data
                ' rows) makes the grid grow before the points are written.
                If LocalPctOpen.NumDataPoints > GRD_CvVsOpenPercent.Rows - 1 Then
                    CommonControls.ResetMaxGridRowsOnDataLoad(GRD_CvVsOpenPercent, LocalPctOpen.NumDataPoints, 1, False)
                End If
                With LocalPctOpen

                    ' MaxPercent ends up holding the last row's X value, which is the largest only
                    ' when the X values are ascending. FullOpenCv ends up holding the last Y value
                    ' that passes the special-code check.
                    For n = 1 To .NumDataPoints

                        GRD_CvVsOpenPercent.TextMatrix(n, 1) = CommonStrings.ToSTR(.XValue(n))
                        'save max value of percent open for use with percent open controls
                        MaxPercent = CommonNumbers.CSingle(GRD_CvVsOpenPercent.TextMatrix(n, 1), False, False)

                        If .YValue(n, 1) > COMMON.GetSpecialOutputFlags(0, True) Then 'only over range conditions are < special codes
                            GRD_CvVsOpenPercent.TextMatrix(n, 2) = CommonStrings.ToSTR(.YValue(n, 1))
                            FullOpenCv = CommonNumbers.CSingle(GRD_CvVsOpenPercent.TextMatrix(n, 2), False, False)
                        Else
                            GRD_CvVsOpenPercent.TextMatrix(n, 2) = ""
                            'do nothing with FullOpenCv; this is valid for SPCLVALUE_VC_OVERRANGE = 1 or SPCLVALUE_VC_CHOKE = 2
                        End If

                    Next

                End With

                ' If the last X is treated as 100 by NearRealNumbers with the tolerance shown,
                ' that point's Cv is the full-open value. If the last X is below 100, the value at
                ' 100 is taken from GetInterpolatedValue. If it is above 100 but not near it,
                ' TXT_FullOpenLoss is left unchanged.
                If CommonNumbers.NearRealNumbers(MaxPercent, 100.0#, 1 - 0.00001) = True Then
                    TXT_FullOpenLoss.Text = FullOpenCv
                ElseIf MaxPercent < 100 Then
                    TXT_FullOpenLoss.Text = CommonStrings.FormatStandard(LocalPctOpen.GetInterpolatedValue(100, 1, True, False, 0), True)
                End If

                BTN_EditPctOpenGrid.Enabled = False
            End If

            'initialize and set other elements
            TXT_FullOpenLoss.BackColor = SystemColors.Control
            ' Both action buttons start disabled. The KeyUp handlers enable creation once all
            ' three inputs have text, and a successful creation enables transfer.
            BTN_CreateCvVsTime.Enabled = False
            BTN_Transfer.Enabled = False

        Else 'JUST OPEN PERCENT
            Text = "Create Cv vs. Open Percent"
            PercentDataImported = False
            FRM_CvTimeControls.Visible = False
            LBL_FullOpenLoss.Visible = False
            TXT_FullOpenLoss.Visible = False
            LBL_CvTimeCalcInfo.Visible = False
            LBL_CvVsTime.Visible = False
            GRD_CvVsTime.Visible = False
            BTN_EditCVTimeGrid.Visible = False
            BTN_ShowGraph_CvVsTime.Visible = False
            BTN_EditPctOpenGrid.Enabled = True
            OPT_Type_Transferred.Enabled = False
            OPT_Type_Linear.Enabled = True
            OPT_Type_EqualPercentage.Enabled = True
            OPT_Type_UserDefined.Checked = True
            OPT_Type_UserDefined.Enabled = True

            ' With the time controls hidden, the form is cut down to end 35 past the profile-type
            ' frame. Cancel is placed 15 in from the right edge of the client area, and Transfer 5
            ' to its left.
            Width = (FRM_OpenPercentType.Left + FRM_OpenPercentType.Width) + 35
            BTN_Cancel.Left = ClientRectangle.Width - BTN_Cancel.Width - 15
            BTN_Transfer.Left = BTN_Cancel.Left - BTN_Transfer.Width - 5
        End If

        ' Runs after Text has been set in either branch, so the window title also gets "Cv"
        ' replaced by "Kv" when needed.
        SetTitles(LocalCvOrKv) 'set Cv or Kv as appropriate

        ' Handles the requested starting profile and, in open-percent-only mode, fills the grid
        ' from any supplied profile. It runs only while OPT_Type_PreDefined is still enabled.
        If OPT_Type_PreDefined.Enabled = True Then
            'load the combo box with previously defined Constants by calling the IO module
            PredefinedCVVsOpenPctValuesLoad()

            'activate the proper radio button and the proper value in the combo box
            Select Case OpenPctProf
                Case OpenPctProfileEnum.OpenPctProfileOptionEqualPercentage
                    OPT_Type_EqualPercentage.Checked = True
                    ' The handler is called directly because setting Checked to a value it already
                    ' has does not raise CheckedChanged, and its setup must run either way.
                    OPT_Type_EqualPercentage_CheckedChanged(Nothing, Nothing)
                Case OpenPctProfileEnum.OpenPctProfileOptionLinear
                    OPT_Type_Linear.Checked = True
                    OPT_Type_Linear_CheckedChanged(Nothing, Nothing)
                Case OpenPctProfileEnum.OpenPctProfileOptionUserDefined
                    OPT_Type_UserDefined.Checked = True
                    OPT_Type_UserDefined_CheckedChanged(Nothing, Nothing)
                Case OpenPctProfileEnum.OpenPctProfileOptionPreDefined, OpenPctProfileEnum.OpenPctProfilePreDefinedEqual, OpenPctProfileEnum.OpenPctProfilePreDefinedBall,
                 OpenPctProfileEnum.OpenPctProfilePreDefinedButterfly, OpenPctProfileEnum.OpenPctProfilePreDefinedPlug, OpenPctProfileEnum.OpenPctProfilePreDefinedGlobe,
                 OpenPctProfileEnum.OpenPctProfilePreDefinedQuick
                    OPT_Type_PreDefined.Checked = True
                    OPT_TypePreDefined_CheckedChanged(Nothing, Nothing)
                    ' Selects the combo entry matching the requested predefined profile, after the
                    ' predefined handler has prepared the combo.
                    cmb_PreDefinedValues.AFTListSetSelectedItem(OpenPctProf, True)
                ' The default -1 hides the predefined option and leaves early. LoadFlag is cleared
                ' here because the normal reset at the end of the method is never reached.
                Case -1
                    OPT_Type_PreDefined.Visible = False
                    OPT_Type_PreDefined.Visible = False
                    LoadFlag = False
                    Exit Sub
            End Select

            ' A non-null profile only reaches this point in open-percent-only mode. This copy
            ' replaces whatever LocalPctOpen held after the option handler above ran, and the grid
            ' fill repeats the logic used in full mode.
            If OriginalPctOpen Is Nothing Then

            Else
                LocalPctOpen.CopyMeFrom(OriginalPctOpen)

                If LocalPctOpen.NumDataPoints > GRD_CvVsOpenPercent.Rows - 1 Then
                    CommonControls.ResetMaxGridRowsOnDataLoad(GRD_CvVsOpenPercent, LocalPctOpen.NumDataPoints, 1, False)
                End If

                With LocalPctOpen

                    For n = 1 To .NumDataPoints

                        GRD_CvVsOpenPercent.TextMatrix(n, 1) = CommonStrings.ToSTR(.XValue(n))
                        'save max value of percent open for use with percent open controls
                        MaxPercent = CommonNumbers.CSingle(GRD_CvVsOpenPercent.TextMatrix(n, 1), False, False)

                        If .YValue(n, 1) > COMMON.GetSpecialOutputFlags(0, True) Then 'only over range conditions are < special codes
                            GRD_CvVsOpenPercent.TextMatrix(n, 2) = CommonStrings.ToSTR(.YValue(n, 1))
                            FullOpenCv = CommonNumbers.CSingle(GRD_CvVsOpenPercent.TextMatrix(n, 2), False, False)
                        Else
                            GRD_CvVsOpenPercent.TextMatrix(n, 2) = ""
                            'do nothing with FullOpenCv; this is valid for SPCLVALUE_VC_OVERRANGE = 1 or SPCLVALUE_VC_CHOKE = 2
                        End If

                    Next

                End With

                ' Same full-open rule as the earlier fill, and the predefined combo is enabled as
                ' well. When the last X is above 100 and not near it, the combo's state is left
                ' unchanged.
                If CommonNumbers.NearRealNumbers(MaxPercent, 100.0#, 1 - 0.00001) = True Then
                    TXT_FullOpenLoss.Text = FullOpenCv
                    cmb_PreDefinedValues.Enabled = True
                ElseIf MaxPercent < 100 Then
                    TXT_FullOpenLoss.Text = CommonStrings.FormatStandard(LocalPctOpen.GetInterpolatedValue(100, 1, True, False, 0), True)
                    cmb_PreDefinedValues.Enabled = True
                End If

            End If
        End If


        ' Lowered only after every control change above, so it stays True for the whole setup
        ' sequence.
        LoadFlag = False

    End Sub
    ''' <summary>
    ''' Any value above zero (for example 7) swaps every "Cv" in these captions for "Kv", and zero
    ''' leaves them unchanged. Because the change is done by text replacement, calling it twice does
    ''' no harm, but it cannot switch the captions back to Cv.
    ''' </summary>
    Friend Function SetTitles(nCvOrKv As Integer)

        If nCvOrKv > 0 Then 'must make name changes
            Text = Text.Replace("Cv", "Kv")
            LBL_CvTimeCalcInfo.Text = LBL_CvTimeCalcInfo.Text.Replace("Cv", "Kv")
            LBL_UserDefinedInfo.Text = LBL_UserDefinedInfo.Text.Replace("Cv", "Kv")
            BTN_CreateCvVsTime.Text = BTN_CreateCvVsTime.Text.Replace("Cv", "Kv")
            LBL_CvVsTime.Text = LBL_CvVsTime.Text.Replace("Cv", "Kv")
            LBL_CvVsOpenPercent.Text = LBL_CvVsOpenPercent.Text.Replace("Cv", "Kv")
            LBL_FullOpenLoss.Text = LBL_FullOpenLoss.Text.Replace("Cv", "Kv")
            FRM_OpenPercentType.Text = FRM_OpenPercentType.Text.Replace("Cv", "Kv")
        End If

    End Function

    Private Sub CalcCvVsTime_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CommonControls.SetFonts(Me)
        CommonControls.SetFormStyles(Me, 0)

        ' Puts focus where input is expected first: the duration box when the data was
        ' transferred, or the first data cell of the open-percent grid for user-defined entry.
        ' Other profile types set no focus here.
        If OPT_Type_Transferred.Checked = True Then
            TXT_TransientDuration.Focus()
        ElseIf OPT_Type_UserDefined.Checked = True Then
            GRD_CvVsOpenPercent.Focus()
            GRD_CvVsOpenPercent.Col = 1
            GRD_CvVsOpenPercent.Row = 1
        End If
    End Sub

    Private Sub BTN_Cancel_Click(sender As Object, e As EventArgs) Handles BTN_Cancel.Click

        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

    ''' <summary>
    ''' Keeps TXT_FullOpenLoss read-only in transferred and user-defined modes, where its value
    ''' comes from the profile or the grid. Each key is replaced with character 0 and marked
    ''' handled. In the other modes, typing is allowed.
    ''' </summary>
    Private Sub TXT_FullOpenLoss_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TXT_FullOpenLoss.KeyPress
        Dim keychar As Integer
        keychar = Convert.ToInt32(e.KeyChar)

        If OPT_Type_Transferred.Checked Or OPT_Type_UserDefined.Checked Then
            'Read only
            keychar = 0
            e.KeyChar = Convert.ToChar(keychar)
            If keychar = 0 Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds LocalPctOpen from the whole grid after every edit, so the profile always matches
    ''' the grid. Rows where either cell is not numeric are skipped. FullOpenCv becomes the largest
    ''' Cv among the accepted rows, or 0 if none are accepted, which differs from the last-row rule
    ''' used when loading.
    ''' </summary>
    Private Sub GRD_CvVsOpenPercent_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_CvVsOpenPercent.AfterEdit

        If OPT_Type_UserDefined.Checked Then
            LocalPctOpen.ClearAllXYData()
            LocalPctOpen.ResetNumYGroups(1)
            FullOpenCv = 0
            With GRD_CvVsOpenPercent
                For nRow = 1 To .Rows - 1
                    'clean up grid and add values to database
                    If IsNumeric(.TextMatrix(nRow, 1)) Then
                        If IsNumeric(.TextMatrix(nRow, 2)) Then
                            LocalPctOpen.AddXYData(CommonNumbers.CSingle(.TextMatrix(nRow, 1), False, False), CommonNumbers.CSingle(.TextMatrix(nRow, 2), False, False), 1, 0, False)
                            If CommonNumbers.CSingle(.TextMatrix(nRow, 2), False, False) > FullOpenCv Then
                                FullOpenCv = CommonNumbers.CSingle(.TextMatrix(nRow, 2), False, False)
                            End If
                        End If
                    End If
                Next

                TXT_FullOpenLoss.Text = FullOpenCv
            End With
        End If
    End Sub

    ''' <summary>
    ''' Only user-defined data may be typed into the grid. In every other mode the grid shows data
    ''' supplied or generated elsewhere, so edits are cancelled.
    ''' </summary>
    Private Sub GRD_CvVsOpenPercent_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_CvVsOpenPercent.BeforeEdit
        If OPT_Type_UserDefined.Checked = False Then
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Enables creation only when the full-open, duration and increment boxes all contain text.
    ''' Whether that text is numeric and positive is checked by the Leave handlers, not here.
    ''' </summary>
    Private Sub TXT_TimeIncrement_KeyUp(sender As Object, e As KeyEventArgs) Handles TXT_TimeIncrement.KeyUp
        If String.IsNullOrEmpty(TXT_FullOpenLoss.Text) = False And String.IsNullOrEmpty(TXT_TransientDuration.Text) = False And String.IsNullOrEmpty(TXT_TimeIncrement.Text) = False Then
            BTN_CreateCvVsTime.Enabled = True
        Else
            BTN_CreateCvVsTime.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Rejects an increment at or above the duration, since that would give a single step. When the
    ''' increment box is empty, this check is skipped.
    ''' </summary>
    Private Sub BTN_CreateCvVsTime_Click(sender As Object, e As EventArgs) Handles BTN_CreateCvVsTime.Click
        Dim strMessage As String
        If Not String.IsNullOrEmpty(TXT_TimeIncrement.Text) Then
            If CommonNumbers.CSingle(TXT_TimeIncrement.Text, False, False) >= CommonNumbers.CSingle(TXT_TransientDuration.Text, False, False) Then
                strMessage = "The Time Increment must be less than the Transient Duration."
                COMMON.ShowMessage(strMessage, 0, 48, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                TXT_TimeIncrement.Text = ""
                TXT_TimeIncrement.Focus()
                Exit Sub
            End If
        End If

        ' The old time results are cleared before new points are calculated.
        ClearCvVsTimeGrid()

        Dim nTempPctTotalDuration As Single
        Dim nTempTimeToDuration As Single
        Dim nTempFullTransientDuration As Single
        Dim nTempCurrentTime As Single

        Dim nTempPercent As Single

        Dim nTempCv As Single

        'calculate percent open at which to get Cv for every time increment

        nTempPctTotalDuration = 100.0# / CommonNumbers.CSingle(TXT_TransientDuration.Text, False, False)
        nTempFullTransientDuration = CommonNumbers.CSingle(TXT_TransientDuration.Text, False, False)
        nTempTimeToDuration = CommonNumbers.CSingle(TXT_TimeIncrement.Text, False, False)

        ' nTempPctTotalDuration is the percent of travel per time unit. For example, a duration of
        ' 10 with an increment of 2 gives 10 percent per unit. The loop then samples times 0, 2,
        ' 4, 6 and 8, which are 0, 20, 40, 60 and 80 percent when opening, or 100, 80, 60, 40 and
        ' 20 percent when closing.
        nTempCurrentTime = 0
        Do While nTempCurrentTime < nTempFullTransientDuration
            If OPT_Transient_Opening.Checked Then
                'For OPENING Transient
                nTempPercent = (nTempCurrentTime * nTempPctTotalDuration)
            Else
                'For CLOSING Transient
                nTempPercent = 100 - (nTempCurrentTime * nTempPctTotalDuration)
            End If

            With LocalPctOpen
                ' Each Cv is read from the open-percent profile at that percent through
                ' GetInterpolatedValue, using the first Y group.
                nTempCv = .GetInterpolatedValue(nTempPercent, 1, True, False, 0)
            End With

            LocalCvVsTime.AddXYData(nTempCurrentTime, nTempCv, 1, -3, False)

            ' The loop stops once the time reaches or passes the duration, so the end point at
            ' exactly the duration is added after the loop and is never produced inside it.
            nTempCurrentTime = nTempCurrentTime + nTempTimeToDuration
        Loop

        ' Opening ends at duration × (100 / duration), which is 100 percent, with its interpolated
        ' Cv. Closing ends at 0 percent with Cv forced to 0 rather than interpolated.
        If OPT_Transient_Opening.Checked Then
            'do final point @ 100%
            nTempPercent = nTempFullTransientDuration * nTempPctTotalDuration
            With LocalPctOpen
                nTempCv = .GetInterpolatedValue(nTempPercent, 1, True, False, 0)
            End With


            LocalCvVsTime.AddXYData(nTempFullTransientDuration, nTempCv, 1, -3, False)
        Else
            'do final point @ 0%
            nTempPercent = 0
            nTempCv = 0
            LocalCvVsTime.AddXYData(nTempFullTransientDuration, nTempCv, 1, -3, False)
        End If


        ''reset max number of rows required by datapoints
        If LocalPctOpen.NumDataPoints > GRD_CvVsOpenPercent.Rows - 1 Then
            ' The open-percent grid is rewritten from LocalPctOpen, so its values pass through the
            ' same standard formatting as the new time table.
            CommonControls.ResetMaxGridRowsOnDataLoad(GRD_CvVsOpenPercent, LocalPctOpen.NumDataPoints, 1, False)
        End If

        ''update grid to points that make up the curve
        With LocalPctOpen

            For n = 1 To .NumDataPoints

                GRD_CvVsOpenPercent.TextMatrix(n, 1) = CommonStrings.FormatStandard(CSng(CommonStrings.ToSTR(.XValue(n))), True) 'GASLib returns a double, want a single

                If .YValue(n, 1) > COMMON.GetSpecialOutputFlags(0, True) Then 'only over range conditions are < special codes
                    GRD_CvVsOpenPercent.TextMatrix(n, 2) = CommonStrings.FormatStandard(CSng(CommonStrings.ToSTR(.YValue(n, 1))), True) 'GASLib returns a double, want a single
                Else
                    GRD_CvVsOpenPercent.TextMatrix(n, 2) = ""
                End If

            Next

        End With

        ''reset max number of rows required by datapoints
        If LocalCvVsTime.NumDataPoints > GRD_CvVsTime.Rows - 1 Then
            ' The time grid grows when needed. In the duration 10, increment 2 example there are 6
            ' points, so at least 6 data rows are needed.
            CommonControls.ResetMaxGridRowsOnDataLoad(GRD_CvVsTime, LocalCvVsTime.NumDataPoints, 1, False)
        End If

        ''update grid to points that make up the curve
        With LocalCvVsTime

            For n = 1 To .NumDataPoints

                GRD_CvVsTime.TextMatrix(n, 1) = CommonStrings.FormatStandard(CSng(CommonStrings.ToSTR(.XValue(n))), True) 'GASLib returns a double, want a single

                If .YValue(n, 1) > COMMON.GetSpecialOutputFlags(0, True) Then 'only over range conditions are < special codes
                    GRD_CvVsTime.TextMatrix(n, 2) = CommonStrings.FormatStandard(CSng(CommonStrings.ToSTR(.YValue(n, 1))), True) 'GASLib returns a double, want a single
                Else
                    GRD_CvVsTime.TextMatrix(n, 2) = ""
                End If

            Next

        End With

        ' Transfer becomes possible only after a time table has been built. Changing either time
        ' input clears that table again.
        BTN_Transfer.Enabled = True

    End Sub

    ''' <summary>
    ''' An empty entry is allowed. Non-numeric text or a value of zero or less is reported, cleared,
    ''' and focus is returned to the box.
    ''' </summary>
    Private Sub TXT_TimeIncrement_Leave(sender As Object, e As EventArgs) Handles TXT_TimeIncrement.Leave
        If Not String.IsNullOrEmpty(TXT_TimeIncrement.Text) Then
            If IsNumeric(TXT_TimeIncrement.Text) = False Then 'Valid NUMBER - NOT STRING
                Dim strMessage As String
                strMessage = "Only real numbers are allowed."
                strMessage = strMessage & vbCrLf & "Please enter a numeric value."
                COMMON.ShowMessage(strMessage, 0, 48, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                Me.TXT_TimeIncrement.Text = ""
                TXT_TimeIncrement.Focus()
            ElseIf CommonNumbers.CSingle(TXT_TimeIncrement.Text, False, False) <= 0 Then
                Dim strMessage As String
                strMessage = "Only positive numbers are allowed."
                strMessage = strMessage & vbCrLf & "Please enter a value greater than zero."
                COMMON.ShowMessage(strMessage, 0, 48, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                Me.TXT_TimeIncrement.Text = ""
                TXT_TimeIncrement.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any change to the increment clears the time table, so results built from earlier inputs are
    ''' not left showing.
    ''' </summary>
    Private Sub TXT_TimeIncrement_TextChanged(sender As Object, e As EventArgs) Handles TXT_TimeIncrement.TextChanged
        ClearCvVsTimeGrid()
    End Sub

    ''' <summary>
    ''' Same three-box rule as TXT_TimeIncrement_KeyUp, so creation is enabled correctly whichever
    ''' box is typed in last.
    ''' </summary>
    Private Sub TXT_TransientDuration_KeyUp(sender As Object, e As KeyEventArgs) Handles TXT_TransientDuration.KeyUp
        If String.IsNullOrEmpty(TXT_FullOpenLoss.Text) = False And String.IsNullOrEmpty(TXT_TransientDuration.Text) = False And String.IsNullOrEmpty(TXT_TimeIncrement.Text) = False Then
            BTN_CreateCvVsTime.Enabled = True
        Else
            BTN_CreateCvVsTime.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Same checks as the increment box: the entry must be numeric and greater than zero. A
    ''' positive duration is also what keeps the percent-per-time division in
    ''' BTN_CreateCvVsTime_Click away from division by zero.
    ''' </summary>
    Private Sub TXT_TransientDuration_Leave(sender As Object, e As EventArgs) Handles TXT_TransientDuration.Leave
        If Not String.IsNullOrEmpty(TXT_TransientDuration.Text) Then
            If IsNumeric(TXT_TransientDuration.Text) = False Then 'Valid NUMBER - NOT STRING
                Dim strMessage As String
                strMessage = "Only real numbers are allowed."
                strMessage = strMessage & vbCrLf & "Please enter a numeric value."
                COMMON.ShowMessage(strMessage, 0, 48, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                Me.TXT_TransientDuration.Text = ""
                TXT_TransientDuration.Focus()
            ElseIf CommonNumbers.CSingle(TXT_TransientDuration.Text, False, False) <= 0 Then

                Dim strMessage As String
                strMessage = "Only positive numbers are allowed."
                strMessage = strMessage & vbCrLf & "Please enter a value greater than zero."
                COMMON.ShowMessage(strMessage, 0, 48, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                Me.TXT_TransientDuration.Text = ""
                TXT_TransientDuration.Focus()
            End If
        End If

    End Sub

    ''' <summary>
    ''' A change in duration alters every time step, so the existing time table is cleared.
    ''' </summary>
    Private Sub TXT_TransientDuration_TextChanged(sender As Object, e As EventArgs) Handles TXT_TransientDuration.TextChanged
        ClearCvVsTimeGrid()
    End Sub


End Class
