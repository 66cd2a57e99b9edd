Option Compare Text
Option Strict Off
Option Explicit On
Partial Module SolveMod

    Public Sub DispStockData()
    End Sub

    Private Sub DispJctTransientData()
        'This procedure is complicated by the fact that the transient flag changes with time

        Dim i As Integer
        Dim JCol As Integer
        Dim JNum As Integer
        Dim CurFlag As Integer
        Dim tstep As Integer
        Dim RowNum As Integer
        Dim CurrentRow As Integer
        Dim StartRow As Integer
        Dim ClosedArray(MaxJctIndex) As Integer
        Dim ClosedArrayJct(MaxJctIndex) As String
        Dim NumClosed As Integer
        Dim NumOpen As Integer
        Dim FlaggedArray() As Integer
        Dim NumFlagged As Integer

        Dim Col() As Integer
        Dim Str() As String
        Dim i2 As Integer
        Dim ColCount As Integer
        Dim JCount As Integer
        Dim ExtraArrayNumbers() As Double 'Used like a pointer to order the columns correctly and for debugging.
        Dim ExtraArrayText() As String
        Dim MinVal As Single
        Dim MaxVal As Single
        Dim TextLine() As String
        Dim str_Renamed As String
        Dim WidthwithHeader As Integer
        Dim WidthHeaderOnly As Integer
        Dim ColData As Integer

        ColCount = 0

        'Select all jcts with data selected.
        If OutputData.NumJctTransParamsUsed = 0 Then
            Exit Sub
        End If

        ReDim Col(OutputData.NumJctTransParamsUsed)
        ReDim Str(OutputData.NumJctTransParamsUsed)

        'Only need the column and the unit type.
        For i2 = 1 To OutputData.NumJctTransParamsUsed
            'Find out how many columns are needed and load up values.
            ColCount = ColCount + 1
            Col(ColCount) = OutputData.DisplayOrderJctTrans(i2).ParamID
            Str(ColCount) = OutputData.DisplayOrderJctTrans(i2).OutputDisplayUnits
            ' Records which grid column each parameter landed in, in display order.
            OutputData.DisplayOrderJctTrans(i2).GridColumn = ColCount
        Next
        NumClosed = 0
        For i = 1 To MaxJctIndex
            JNum = JctIndexFromRow(i)

            ' Only junctions with a nonzero ShowInOutput get rows. The others are collected in
            ' FlaggedArray so their values can be overwritten in the numeric pass.
            If JctObj(JNum).ShowInOutput <> 0 Then
                NumClosed = NumClosed + 1
                ClosedArray(NumClosed) = JctTagArray(i)
                ' The tag is formatted without thousands separators and becomes the junction label
                ' in column 0.
                ClosedArrayJct(NumClosed) = Format(ClosedArray(NumClosed), "###0")
            Else ' keep track of flagged lines that we should not show
                NumFlagged = NumFlagged + 1
                ReDim Preserve FlaggedArray(NumFlagged)
                FlaggedArray(NumFlagged) = JNum 'Array of flagged JctNumbers
            End If
        Next
        ' NumClosed now counts the header row as well, so the number of shown junctions is
        ' NumClosed - 1 (NumOpen below).
        NumClosed = NumClosed + 1 'Extra row for the header

        'Are any present?
        If ColCount = 0 Then
            'Don't show it if there are no data columns.
            Exit Sub
        End If


        FORMMDI.displayStatus("Preparing Output -- Junction Transient Results")
        ' Lets the status text paint before the long fill starts.
        System.Windows.Forms.Application.DoEvents()

        'initialize the grid to overwrite the grid, correctly setup in case there're no rows.
        With FORMOutput.GRD_JunctionTransient
            ' Dropping to the header row removes rows left from a previous run, and keeps the grid
            ' valid if no data rows follow.
            .Rows = 1
            ' The grid is hidden while it is filled and shown again at the end. Drawing is also
            ' suppressed below so the bulk fill is not repainted row by row.
            .Visible = False
            .Tag = FORMOutput.GridTagJctTransient
            .Dock = DockStyle.Fill
            .InitRENVEVIAGrid(FORMOutput.Name, True)
        End With


        'If there are no items to display, then suppress this tab.
        If NumClosed = 1 Then
            'There is only the header.
            'NO CASES WITH NO JUNCTIONS PRESENT WOULD GET THIS FAR !!!
            FORMOutput.GRD_JunctionTransient.Enabled = False
        Else
            'Find how many transient lines are in the data
            RowNum = TransientControl.TotalTimeSteps \ TransientControl.Frequency + 1 ' Rows per junction.
            NumOpen = NumClosed - 1
            ' Sized for NumOpen * RowNum + 1 entries. Index 0 is left unused so that text rows
            ' match grid rows, where row 0 is the header.
            TextLine = New String((NumOpen * RowNum)) {}

            FORMOutput.GRD_JunctionTransient.Cols = ColCount + 1 'One in front for Jct ID.
            FORMOutput.GRD_JunctionTransient.Enabled = True

            'Make a tab page for it.
            With FORMOutput.TAB_JunctionOutput
                Dim TabPage As New RENVEVIATabPage
                With TabPage
                    .Name = "Junction_Transient_Data"
                    .Text = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Transient", "", "", "", "")
                    .Tag = ToSTR(-7)
                    .Controls.Add(FORMOutput.GRD_JunctionTransient)
                    .BackColor = SystemColors.Control
                End With
                .TabPages.Add(TabPage)
            End With

            'Store the first row# for each jct to make formatting simpler
            JCount = 0
            For i = 1 To MaxJctIndex
                JNum = JctIndexFromRow(i)
                'True if included in output.
                If JctObj(JNum).ShowInOutput <> 0 Then
                    JCount = JCount + 1
                    StartRow = ((JCount - 1) * RowNum) + 1
                    ' Hidden junctions get start row 0, meaning they have no block in this grid.
                    JctObj(JNum).OutputTransGridStartRow = StartRow
                Else
                    JctObj(JNum).OutputTransGridStartRow = 0
                End If
            Next

            'Putting up the table
            For tstep = 0 To TransientControl.TotalTimeSteps Step TransientControl.Frequency
                For i2 = 1 To ColCount
                    If JctTransOutputParams(Col(i2)).TextOnlyOutput = True Then
                        ReDim ExtraArrayText(MaxJctIndex)
                        GetJctInputVars(ExtraArrayText, Col(i2), 0, -1)

                        JCount = 0
                        For i = 1 To MaxJctIndex
                            JNum = JctIndexFromRow(i)

                            'True if included in output.
                            If JctObj(JNum).ShowInOutput <> 0 Then
                                JCount = JCount + 1
                                ' Each junction owns a block of RowNum consecutive rows, and the
                                ' time step selects the row inside that block. Example: with
                                ' RowNum = 11 and Frequency = 10, the second shown junction at
                                ' tstep 30 goes to row 11 + 1 + 3 = 15. JCount only lines up with
                                ' the start rows set above because every loop walks
                                ' JctIndexFromRow in the same order and skips the same hidden
                                ' junctions.
                                CurrentRow = ((JCount - 1) * RowNum) + 1 + tstep \ TransientControl.Frequency
                                TextLine(CurrentRow) = TextLine(CurrentRow) & ExtraArrayText(JNum) & vbTab
                            End If
                        Next i

                    Else
                        ReDim ExtraArrayNumbers(MaxJctIndex)
                        GetJctOutputVars(ExtraArrayNumbers, Col(i2), Str(i2), 0, True, tstep, False, 3)

                        For i = 1 To NumFlagged
                            ' Hidden junctions never get a grid row. This only changes the numbers
                            ' that reach the min/max scan used to format the shown values.
                            ExtraArrayNumbers(FlaggedArray(i)) = -1.0E+30
                        Next i
                        Find_MaxMin_AbsoluteValues_In_Array(ExtraArrayNumbers, MaxJctIndex, MinVal, MaxVal)

                        JCount = 0
                        For i = 1 To MaxJctIndex
                            JNum = JctIndexFromRow(i)

                            'True if included in output.
                            If JctObj(JNum).ShowInOutput <> 0 Then
                                JCount = JCount + 1
                                CurrentRow = ((JCount - 1) * RowNum) + 1 + tstep \ TransientControl.Frequency

                                ' Values above the special-flag threshold are real numbers and are
                                ' formatted. Anything at or below it is a flag: it shows "No
                                ' Solution" when the junction has no normal solution, and
                                ' otherwise the text for that flag.
                                If ExtraArrayNumbers(JNum) > GetSpecialOutputFlags(0, True) Then
                                    TextLine(CurrentRow) = TextLine(CurrentRow) & FormattedNumber(ExtraArrayNumbers(JNum), MinVal, MaxVal, OutputData.Digits) & vbTab
                                Else
                                    If JctObj(JNum).SolutionStatus <> SolutionStatusEnum.solstatusNormal Then
                                        TextLine(CurrentRow) = TextLine(CurrentRow) & LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_STATUS, "No Solution", "", "", "", "") & vbTab
                                    Else
                                        TextLine(CurrentRow) = TextLine(CurrentRow) & GetSpecialOutputText(ExtraArrayNumbers(JNum)) & vbTab
                                    End If
                                End If
                            End If
                        Next i
                    End If
                Next i2
            Next tstep

            'Setup the grid itself and format it.
            Err.Clear()
            With FORMOutput.GRD_JunctionTransient
                .SupressDrawing = True ' So it draws nice and fast.

                .Rows = (NumOpen * RowNum) + 1
                .Cols = ColCount + 1 ' Allows for the header row

                .OutlineCol = 0
                .OutlineBar = C1.Win.C1FlexGrid.Classic.OutlineBarSettings.flexOutlineBarSimple

                'This puts the text into the JctTable array, but skips the header which is done manually below
                For CurrentRow = 1 To (NumOpen * RowNum)
                    .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, CurrentRow, 1, CurrentRow, .Cols - 1) = TextLine(CurrentRow)
                    .InitCellDataStructForRow(CurrentRow)
                    ' Only the first row of each junction block is marked as a subtotal (outline)
                    ' row. That lets CollapseEntireGrid fold each junction's time rows under it.
                    ' When RowNum is 1, Mod gives 0, so no row is marked.
                    If (CurrentRow Mod RowNum) = 1 Then
                        .IsSubtotal(CurrentRow) = True
                    Else
                        .IsSubtotal(CurrentRow) = False
                    End If
                Next CurrentRow

                'Draw lines between junctions.
                .DrawTopBorder(1, 0, 1, ColCount, 1)
                ' Borders go at rows RowNum + 1, 2 * RowNum + 1, and so on, which are the first
                ' rows of the second and later junction blocks. Row 1 is handled just above.
                For i = RowNum To (NumOpen - 1) * RowNum Step RowNum
                    .DrawTopBorder(i + 1, 0, i + 1, ColCount, 1)
                Next i

                'format the headers
                .Row = 0
                .Col = 0
                str_Renamed = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Jct", "", "", "", "") & vbCrLf & AddParen(LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Time", "", "", "", ""), False)
                .Text = str_Renamed

                For JCol = 1 To ColCount
                    .Col = JCol
                    .Row = 0
                    ' With wrapping on, the header is auto-sized twice, once blank and once with
                    ' the name only. If the name alone needs more width than the data, the
                    ' three-line header is used.
                    If OutputData.WrapHeaders = 0 Then
                        .Text = JctTransOutputParams(Col(JCol)).HeaderText(Str(JCol))
                    Else
                        'Test the three line header for fit (careful, may have wrap on auto size)
                        .Text = ""
                        .AutoSizeCol(JCol)
                        WidthwithHeader = FORMOutput.GRD_JunctionTransient.ColumnCollection(.Col).Width

                        .Text = JctTransOutputParams(Col(JCol)).HeaderNoUnits
                        .AutoSizeCol(JCol)
                        WidthHeaderOnly = FORMOutput.GRD_JunctionTransient.ColumnCollection(.Col).Width

                        'Find the shortest (the header widths may be over by one pixel)
                        If WidthHeaderOnly > WidthwithHeader Then
                            .Text = JctTransOutputParams(Col(JCol)).HeaderText3Lines(Str(JCol))
                        Else
                            .Text = JctTransOutputParams(Col(JCol))(Str(JCol))
                        End If
                    End If
                    .AutoSizeCol(JCol)
                Next JCol

                'add the data and remember the row number for each junction
                For JNum = 1 To NumClosed - 1
                    For tstep = 0 To TransientControl.TotalTimeSteps Step TransientControl.Frequency
                        CurrentRow = ((JNum - 1) * RowNum) + 1 + tstep \ TransientControl.Frequency
                        Dim TimeText As String
                        TimeText = FORMOutput.CurrentTimeText(tstep, False)
                        ' The closed symbol is chosen per time step, because a junction can close
                        ' and reopen during the transient.
                        CurFlag = GetSpecCondAndStatus(objtypesEnum.objtypeJct, JctIndexFromTag(ClosedArray(JNum)), 61, tstep)
                        Dim ClosedSymbol As String
                        If CurFlag = SolverStatEnum.solverstatusJunctionManuallyClosed Or CurFlag = SolverStatEnum.solverstatusJunctionAutoClosed Then
                            ClosedSymbol = WorkspacePref.ClosedJctSymbol.ToString.Trim
                        Else
                            ClosedSymbol = ""
                        End If
                        ' The fixed indent keeps labels aligned whether or not the closed symbol
                        ' is present.
                        ClosedSymbol = "    " & ClosedSymbol
                        .TextMatrix(CurrentRow, 0) = ClosedSymbol & ClosedArrayJct(JNum) & " " & AddParen(TimeText, False)
                        ' RowData maps each grid row back to its junction index, so later
                        ' formatting can find the junction from the row.
                        .RowData(CurrentRow) = JctIndexFromTag(ClosedArray(JNum))
                    Next tstep
                Next JNum

                'center the Jct names
                CommonControls.SetGridColAlignment(FORMOutput.GRD_JunctionTransient, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, 0, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)

                'autosize columns
                .AutoSizeCol(0)
                .ColWidth(0) = .ColWidth(0) + AutoDetectCount
                For JCol = 1 To ColCount
                    If JctTransOutputParams(Col(JCol)).TextOnlyOutput = False Then
                        CommonControls.SetGridColAlignment(FORMOutput.GRD_JunctionTransient, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, JCol, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
                    Else
                        CommonControls.SetGridColAlignment(FORMOutput.GRD_JunctionTransient, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, JCol, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
                    End If

                    With JctTransOutputParams(Col(JCol))
                        ' A negative unit type means the column has no units, and ColData -1 marks
                        ' that.
                        If .UnitType >= 0 Then 'change units for display.
                            ColData = UNITS.GetUnitIndex(.UnitType, Str(JCol))
                        Else
                            ColData = -1
                        End If
                    End With
                    .ColData(JCol) = ColData
                Next JCol
                CommonControls.CollapseEntireGrid(FORMOutput.GRD_JunctionTransient)
                ' Clears the current selection and scrolls back to the first data cell.
                .Row = -1
                .Col = -1
                .TopRow = 1
                .LeftCol = 1

                .SupressDrawing = False
                .Visible = True
            End With
        End If
    End Sub
    Public Function DP_FCV_or_PumpFlow(ByRef jct As Integer, Optional ByVal IncludeHydoPressure As Boolean = True) As Single
        'Returns the pressure difference between a FCV and a *typically submerged* pump.
        Dim PipeIndex As Integer
        Dim DP As Single
        With JctObj(jct)
            'FCV is always opposite the pipe index 2.
            PipeIndex = .PipeIndex(2)
            ' The junction's stagnation pressure minus the stagnation pressure at end 1 of the
            ' pipe in slot 2.
            DP = .OutputPressureStag - PipeObj(PipeIndex).OutputPressureStag(1)
        End With
        Return DP
    End Function
    Friend Function DP_Jct(ByRef JctIndex As Integer) As Single
        'Calc from upstream end to downstream end

        Dim BegP As Integer '  Beginning pipe
        Dim EndP As Integer '  Ending pipe
        Dim EndingPipeIndex As Integer '  Going to find this last
        Dim BeginningPipeIndex As Integer ' Going to find this first
        Dim x As Single

        With JctObj(JctIndex)
            ' Flag 4 is returned for subcritical or worse status, and flag 3 for a closed valve.
            ' Callers must treat these returns as flags, not as pressure drops.
            If .SolutionStatus >= SolutionStatusEnum.solstatus_Subcritical Then
                Return GetSpecialOutputFlags(4, False)
            ElseIf ((.JctType = JunctionTypeEnum.jTypeAutomatic_Pressure_Valve) And (.SpecialConditionSolver = SpecialConditionSolverEnum.speccondalwaysclosed)) Or (.JctClosedBy <> gcEmptyString And Not .SolutionStatus = SolutionStatusEnum.solstatusNormal) Then
                Return GetSpecialOutputFlags(3, False)
            End If

            'DP calc for everything except     VDC,  Tee/Wye,  GPV,  FPV,  APV,  TCV,  MCV,  Relief,   Sudden,   Exit,       Choking Restriction
            If .JctType = JunctionTypeEnum.jTypeVacuum_Breaker_Check Then
                x = 0.0#
            ElseIf .JctType <> JunctionTypeEnum.jTypeSudden_Chng_Diam And .JctType <> JunctionTypeEnum.jTypePipe_Entrance And .JctType <> JunctionTypeEnum.jTypeReducer And .JctType <> JunctionTypeEnum.jTypeWye_Or_Tee And .JctType <> JunctionTypeEnum.jTypeUnion_Coupling And .JctType <> JunctionTypeEnum.jTypeChoking_Restriction And .JctType _
            <> JunctionTypeEnum.jTypeGeneral_Pressure_Valve And .JctType <> JunctionTypeEnum.jTypeFlow_Balancing_Valve And .JctType <> JunctionTypeEnum.jTypeControlling And .JctType <> JunctionTypeEnum.jTypeMotor_Control_Valve And .JctType <> JunctionTypeEnum.jTypeCheck_Valve And .JctType <> JunctionTypeEnum.jTypeNotLabeled _
            And Not (ReliefValveType(JctIndex) = ReliefValveTypeEnum.Pressure_Relief_Valve And .GetJctState = jctstatusEnum.jctstatusOpen) And Not (ReliefValveType(JctIndex) = ReliefValveTypeEnum.Vacuum_Relief_Valve And .GetJctState = jctstatusEnum.jctstatusOpen) And Not Is_Exit_Type(JctIndex) _
            And Not IsSubmergedPump(JctIndex) Then
                With JctObj(JctIndex)
                    ' The sign of the first pipe's index decides which pipe is the beginning. DP
                    ' is the beginning pipe's stagnation pressure minus the ending pipe's, each
                    ' taken at the end that touches this junction.
                    If .PipeIndexSigned(1) > 0 Then 'Then pipe is downstream of JCT
                        BeginningPipeIndex = .PipeIndex(1)
                        EndingPipeIndex = .PipeIndex(2)
                    Else
                        BeginningPipeIndex = .PipeIndex(2)
                        EndingPipeIndex = .PipeIndex(1)
                    End If
                End With

                BegP = FindPipeEndpoint(BeginningPipeIndex, JctIndex)
                EndP = FindPipeEndpoint(EndingPipeIndex, JctIndex)

                x = PipeObj(BeginningPipeIndex).OutputPressureStag(BegP) - PipeObj(EndingPipeIndex).OutputPressureStag(EndP)
            ' A two-pipe tee adds each pipe's stored junction-side drop: DP_Out for a positive
            ' index, DP_In for a negative one. A pipe whose signed index is 0 adds nothing.
            ElseIf .JctType = JunctionTypeEnum.jTypeWye_Or_Tee And JctObj(JctIndex).NumberOfPipes = 2 Then
                'Tee.   Both pipes are handled the same as check valves since the internal tee losses are assumed to be zero since Tee's should not be assembled on eqnjuncts
                If .PipeIndexSigned(1) > 0 Then 'This is the case where you can have flow going in two directions.
                    BeginningPipeIndex = .PipeIndex(1)
                    x = DP_Out(BeginningPipeIndex)
                ElseIf .PipeIndexSigned(1) < 0 Then
                    BeginningPipeIndex = .PipeIndex(1)
                    x = DP_In(BeginningPipeIndex)
                End If
                If .PipeIndexSigned(2) > 0 Then
                    BeginningPipeIndex = .PipeIndex(2)
                    x += DP_Out(BeginningPipeIndex)
                ElseIf .PipeIndexSigned(2) < 0 Then
                    BeginningPipeIndex = .PipeIndex(2)
                    x += DP_In(BeginningPipeIndex)
                End If
            ElseIf .JctType = JunctionTypeEnum.jTypeChoking_Restriction And .JctEqnNumber = 0 And .SpecialCondition = SpecialConditionSolverEnum.speccondothFixedDP Then 'A Choking Junction
                'DP calc for Choking Junctions
                'Calc from upstream end to downstream end
                BeginningPipeIndex = JctObj(JctIndex).GetFirstOpenUpstreamPipeIndex(False)
                BegP = FindPipeEndpoint(BeginningPipeIndex, JctIndex)
                ' When choked, the drop is taken against the exit pressure P_Exit rather than
                ' computed from the spray resistance.
                If .JSpray.IsChoked Then
                    'The pressures here are gauge, the y values are absolute.
                    x = PipeObj(BeginningPipeIndex).OutputPressureStag(BegP) - P_Exit(JctIndex)
                Else
                    ' A non-positive resistance has no meaningful K loss, so flag 3 is returned
                    ' instead. Otherwise DP = R * Q^2; for example, R 2 and Q 3 give 18.
                    If .JSpray.RSpray <= 0.0# Then
                        x = GetSpecialOutputFlags(3, False)
                    Else 'Applying the spray's K value
                        x = (CSng(.JSpray.RSpray) * PipeObj(BeginningPipeIndex).OutputFlowPipe ^ 2)
                    End If
                End If
            ElseIf .JctType = JunctionTypeEnum.jTypeChoking_Restriction And .SpecialCondition = SpecialConditionSolverEnum.speccondothCloseValve Then
                x = GetSpecialOutputFlags(3, False)
            ElseIf .JctType = JunctionTypeEnum.jTypeChoking_Restriction And ((.NumberOfPipes > 1)) Then
                'Valve with spill line is 'open' approaching 1
                If ((.SpecialCondition = .SpecialCondition)) = 0 Then
                    x = GetSpecialOutputFlags(3, False)
                End If
            ElseIf ReliefValveType(JctIndex) = ReliefValveTypeEnum.Pressure_Relief_Valve And .GetJctState = jctstatusEnum.jctstatusOpen And .NumberOfPipes = 1 Then
                x = JctObj(JctIndex).OutputPressureStag - P_Exit(JctIndex)
            ElseIf Not IsSubmergedPump(JctIndex) Then
                If (.JctType = JunctionTypeEnum.jTypeSudden_Chng_Diam Or .JctType = JunctionTypeEnum.jTypePipe_Entrance Or .JctType = JunctionTypeEnum.jTypeReducer Or .JctType = JunctionTypeEnum.jTypeExit Or .JctType = JunctionTypeEnum.jTypeRelief Or .JctType _
                = JunctionTypeEnum.jTypeFlow_Balancing_Valve Or .JctType = JunctionTypeEnum.jTypeGeneral_User_Specified Or .JctType = JunctionTypeEnum.jTypeNotLabeled) And .NumberOfPipes = 1 Then 'one pipe.Special case of a sudden change in diameter
                    If .PipeIndexSigned(1) > 0 Then 'Then pipe is downstream of JCT
                        BeginningPipeIndex = .PipeIndex(1)
                        x = DP_Out(BeginningPipeIndex)
                    ElseIf .PipeIndexSigned(1) < 0 Then 'Then pipe is upstream of JCT
                        BeginningPipeIndex = .PipeIndex(1)
                        x = DP_In(BeginningPipeIndex)
                    End If
                ElseIf ((.JctType = JunctionTypeEnum.jTypeWye_Or_Tee And .NumberOfPipes > 2)) Or ((.JctType = JunctionTypeEnum.jTypeSudden_Chng_Diam Or .JctType = JunctionTypeEnum.jTypePipe_Entrance Or .JctType = JunctionTypeEnum.jTypeReducer Or .JctType = JunctionTypeEnum.jTypeFlow_Balancing_Valve) And .NumberOfPipes > 1) Then
                    'one pipe of Tee is checked for 0 critical losses
                    If Not AllZeroK(JctIndex) Then
                        Return GetSpecialOutputFlags(2, False)
                    Else
                        x = 0.0#
                    End If
                ElseIf .JctType = JunctionTypeEnum.jTypeUnion_Coupling Then
                    If .JTeeWye.LossType = TeeWyeLossTypeEnum.teeloss_IndividualLegK Then
                        x = 0.0#
                    ElseIf Not AllZeroK(JctIndex) Then
                        Return GetSpecialOutputFlags(2, False)
                    Else
                        x = 0.0#
                    End If ' error    note that we are checking here only if all k's are zero
                ElseIf .JctType = JunctionTypeEnum.jTypeCheck_Valve Then
                    Return GetSpecialOutputFlags(2, False)
                ElseIf .JctType = JunctionTypeEnum.jTypeGeneral_Pressure_Valve Or .JctType = JunctionTypeEnum.jTypeFlow_Balancing_Valve Or .JctType = JunctionTypeEnum.jTypeControlling Or .JctType = JunctionTypeEnum.jTypeMotor_Control_Valve Or .JctType = JunctionTypeEnum.jTypeNotLabeled Then
                    x = 0.0#
                Else
                    Return GetSpecialOutputFlags(2, False)
                End If
            End If
        End With
        ' Branches that assign nothing, such as a submerged pump, return 0.
        Return x
    End Function
    Private Function GetReliefValveDP(ByRef JctIndex As Integer, ByRef DPType As Integer, Optional ByRef UpdatePressures As Boolean = True) As Single
        'DPType: See table XuRelief in XuMainModule.frm
        Dim DP As Single
        Dim PipeIndex As Integer
        Dim BeginningPipeIndex As Integer ' Going to find this first
        Dim BegP As Integer

        DP = 0.0#
        'The major part of this subroutine is to determine the state of the relief valve
        'which is repeated 4 times

        With JctObj(JctIndex)
            If .JctType <> JunctionTypeEnum.jTypeRelief Then
                Exit Function
            End If

            Select Case .JReliefValve.LossType
                Case ReliefValveLossTypeEnum.Pipe_LD_from_Celerity_Change
                Case ReliefValveLossTypeEnum.Pipe_LD_under_Surge_Conditions
                Case Else
                    'Abort and exit function if no pipe LD.
                Exit Function
            End Select

            'Abort and exit function for closed or automatically closed JCT
            If .SpecialCondition = SpecialConditionSolverEnum.speccondothCloseValve Then
                Exit Function
            ElseIf Not ReliefValveJctIsOpen(JctIndex) Then
                Exit Function
            End If

            Select Case .JReliefValve.ValveType
                Case ReliefValveTypeEnum.Vacuum_Relief_Valve
                    PipeIndex = .PipeIndex(1)
                    BegP = FindPipeEndpoint(PipeIndex, JctIndex)
                    DP = PipeObj(PipeIndex).OutputPressureStag(BegP) - P_Exit(JctIndex)
                Case ReliefValveTypeEnum.Surge_Pressure_Relief_Valve
                    ' The loss-type test always holds here, because the Select above already exits
                    ' for every other loss type. Only UpdatePressures picks between the
                    ' pipe-pressure difference and the stored DPValve.
                    If UpdatePressures And (.JReliefValve.LossType = ReliefValveLossTypeEnum.Pipe_LD_from_Celerity_Change Or .JReliefValve.LossType = ReliefValveLossTypeEnum.Pipe_LD_under_Surge_Conditions) Then
                        'Temporary solution of combination of K and LD
                        PipeIndex = .PipeIndex(1)
                        BegP = FindPipeEndpoint(PipeIndex, JctIndex)
                        BeginningPipeIndex = .PipeIndex(2)
                        Dim P1 As Integer = FindPipeEndpoint(BeginningPipeIndex, JctIndex)
                        'Both pipes, the one with LD is downstream
                        DP = PipeObj(PipeIndex).OutputPressureStag(BegP) - PipeObj(BeginningPipeIndex).OutputPressureStag(P1)
                    Else
                        DP = .JReliefValve.DPValve
                    End If
                Case ReliefValveTypeEnum.Pressure_Relief_Valve
                    PipeIndex = .PipeIndex(1)
                    BegP = FindPipeEndpoint(PipeIndex, JctIndex)
                    DP = PipeObj(PipeIndex).OutputPressureStag(BegP) - P_Exit(JctIndex)
            End Select
        End With
        Return DP
    End Function
    Private Function ReliefValveJctIsOpen(ByRef JctIndex As Integer) As Boolean
        Dim ReturnValue As Boolean
        'This check needed to be looser for when there's a relief JCT can go above PrSet
        ReturnValue = True  'Assume it is open.

        With JctObj(JctIndex)
            ' The always-open condition is tested first. It overrides a closed state and any
            ' JctClosedBy entry.
            If .SpecialConditionSolver = SpecialConditionSolverEnum.speccondalwaysopen Then
                ReturnValue = True 'Fully open
            ElseIf .SpecialConditionSolver = SpecialConditionSolverEnum.speccondalwaysclosed Then
                ReturnValue = False 'Closed.
            ElseIf .GetJctState = jctstatusEnum.jctstatusClosed Then
                ReturnValue = False
            ElseIf .JctClosedBy <> gcEmptyString Then
                ReturnValue = False
            End If
        End With
        ReliefValveJctIsOpen = ReturnValue
    End Function
    Friend Function ReliefValveType(ByRef JctIndex As Integer) As Integer
        ' Non-relief junctions return -1, so comparisons against relief valve types are always
        ' false for them.
        ReliefValveType = -1
        If JctObj(JctIndex).JctType = JunctionTypeEnum.jTypeRelief Then
            ReliefValveType = JctObj(JctIndex).JReliefValve.ValveType
        End If
    End Function
    ' *******************************************************************
    ' * Finds the pressure drop across the pipe between its two         *
    ' * assigned junctions
    ' *******************************************************************
    Friend Function DP_PipeFriction(ByRef PipeIndex As Integer) As Single 'Returns the friction pressure drop (includes minor loss coeffs
    End Function
    Friend Function DP_PipeHydro(ByRef PipeIndex As Integer) As Single 'Returns the hydrostatic pressure drop
    End Function
    Friend Function DP_PipeTotal(ByRef PipeIndex As Integer) As Single
    End Function
    Private Function DP_PRV(ByRef jct As Integer) As Single
        ' Positive when the junction pressure is above the valve set pressure.
        Return JctObj(jct).OutputPressureStag - JctObj(jct).JControlValve.PrSet
    End Function
    Public Function DP_PSV(ByRef jct As Integer, ByRef Leg As Integer) As Single
        'Returns the pressure difference between the valve and the connected leg.
        Dim FromJct As Integer 'This is the unvalved node that is connected to the leg.
        Dim TempDP As Single
        'This gets tricky with a third leg joining this up.
        With SolverLegObj(Leg)
            ' FromJct is the leg's other end. Its pressure, not this valve's, is compared against
            ' the set point.
            FromJct = .GetOtherJctIndex(jct)
            'Normal operation and low inlet pressure priority.
            If JctObj(jct).JControlValve.OverrideState = cvoverrideStateEnum.cvoverrideStateNormal Then
                'Updated DP calc.                         Valve set pressure.                - pressure at the outlet of the JCT.           + pressure boost that may be across a pump leg + nodal pressure difference
                TempDP = CSng(JctObj(jct).JControlValve.PrSet - JctObj(FromJct).OutputPressureStag + .dPAddLeg - .RLeg * Math.Abs(.FlowLeg) ^ 2.0#)
            ElseIf JctObj(jct).JControlValve.OverrideFunction = cvoverrideFunctionEnum.cvoverrideFunctionLowInletPressure Then
                'Updated DP calc.                         Valve setting                      - pressure at the outlet of the JCT.           + pressure boost that may be across a pump leg + nodal pressure difference
                TempDP = CSng(JctObj(jct).JControlValve.OverrideControlSolver - JctObj(FromJct).OutputPressureStag + .dPAddLeg - .RLeg * Math.Abs(.FlowLeg) ^ 2.0#)
            Else
                'This is added in the pipe matrix as Pb - Pa= K*V*|V| therefore:
                TempDP = 0.0#
            End If
        End With
        Return TempDP
    End Function

    Public Sub EraseSolverArrays()
        ' Erase any matrices that SOLVER redimmed and set a flag for
        ' the next SOLVE run to redimension them.

        Erase History
        Erase JctConstant
        Erase JctIndexFromRow
        Erase JctNumOfEqn
        Erase JctTagArray
        Erase KLJ_DownJctFlowNegative
        Erase KLJ_DownJctFlowPositive
        Erase KLJ_UpJctFlowPositive
        Erase KLJ_UpJctFlowNegative
        Erase PipeIndexFromRow
        Erase PipeTagArray

        Erase FlowAtEqnJct
        Erase P_Exit
        Erase SpecialValveChange
        Erase JctFluidSource
        Erase DT_In
        Erase DT_Out

        'This should cause the updating of the solverlegobj(cleg) on each new solve.
        ClearSolverLegObjs()

        For i As Integer = 1 To MaxJctIndex
            With JctObj(i)
                .ClearTransientMessages()
                .ClearOutput()
                ' This resets the solver's working condition to the user's condition, so valves
                ' closed or opened during the last run start the next run in their input state.
                .SpecialConditionSolver = .SpecialCondition
            End With
        Next i

        For i As Integer = 1 To MaxPipeIndex
            PipeObj(i).ClearOutput()
            PipeObj(i).SpecialConditionSolver = PipeObj(i).SpecialCondition
        Next i
        If IsAutomatedSizingUsedAny() Then
            Call EraseOptParameters()
        End If
        'Keep the display time in sync.
        LastDisplayTime = 0.0#
        NumStoredWarnings = 0
        ' This leaves a one-element array, index 0, with the warning count at zero.
        ReDim StoredWarnings(NumStoredWarnings)
        VacValveMgsShown = False
    End Sub
End Module
