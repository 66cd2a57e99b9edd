' Builds the transient tank summary grid on the output form and supplies helpers that collect
' pipe, junction and tank output values across transient time steps. DispGenTankTransientData
' gathers the shown tank junctions and fills one text buffer row per tank per reported step. It
' then adds the grid to a new tab and writes the rows, headers and column alignment. The
' time-range helpers all call the per-step output getters at multiples of
' TransientControl.Frequency and store each result at the index equal to the time step number.
' Only those columns are filled; the rest stay zero.
Option Strict Off
Option Explicit On

Partial Module SolveMod

    Private Sub DispGenTankTransientData()
        Dim TransientTankParamIndex() As Integer
        Dim TransientTankParamUnits() As String
        Dim ScenIndex As Integer
        Dim NumScen As Integer
        Dim T As Integer
        Dim P As Integer
        Dim RowIndex As Integer
        Dim ScenTankRow As Integer
        Dim LastValue As Integer
        Dim LastCol As Integer
        Dim JctID As Integer
        Dim TransientTankParamCountUsed As Integer
        Dim c As Integer
        Dim ArrayMax As Double
        Dim ArrayMin As Double
        Dim ValueString As String
        Dim NumberOfTankJunctions As Integer
        Dim TankCount As Integer
        Dim TankJctNum() As Integer
        Dim TankJctNumber() As Integer
        Dim TankJctName() As String
        Dim TankRowTagIndex() As Integer
        Dim GridText1() As String
        Dim TextWidth1 As Integer
        Dim TextWidth2 As Integer
        NumScen = COMPDATA.NumberOfComponentTypes(2)
        If NumScen = 0 Then Exit Sub
        ' Both arrays are 1-based with upper bound NumTankTransSumParamsUsed, so element 0 is
        ' unused. Since c advances with P, grid column c holds display-order parameter P, and
        ' GridColumn records that mapping for later lookups.
        TransientTankParamIndex = New Integer(COMPDATA.OutputData.NumTankTransSumParamsUsed) {}
        TransientTankParamUnits = New String(COMPDATA.OutputData.NumTankTransSumParamsUsed) {}
        c = 0
        For P = 1 To COMPDATA.OutputData.NumTankTransSumParamsUsed
            c = c + 1
            TransientTankParamIndex(c) = COMPDATA.OutputData.DisplayOrderTankTrans(P).ParamID
            TransientTankParamUnits(c) = COMPDATA.OutputData.DisplayOrderTankTrans(P).OutputDisplayUnits
            COMPDATA.OutputData.DisplayOrderTankTrans(P).GridColumn = c
        Next P
        TransientTankParamCountUsed = c
        ScenTankRow = 0
        ' Each tank array is sized from the component-type count, while ScenTankRow counts
        ' junctions found in row order. The two must agree for the indexing below to stay in
        ' range.
        ReDim TankJctNum(NumScen)
        ReDim TankJctNumber(NumScen)
        ReDim TankJctName(NumScen)
        ReDim TankRowTagIndex(NumScen)
        For RowIndex = 1 To GlobalMod.MaxJctIndex
            JctID = JctIndexFromRow(RowIndex)
            ' Only junctions flagged for output with JctType 2 are collected. TankRowTagIndex
            ' keeps each tank's summary row tag for the current scenario; the status lookups below
            ' use it.
            If GlobalMod.JctObj(JctID).ShowInOutput And GlobalMod.JctObj(JctID).JctType = 2 Then
                ScenTankRow = ScenTankRow + 1
                TankJctNum(ScenTankRow) = JctID
                TankJctNumber(ScenTankRow) = GlobalMod.JctObj(JctID).Number
                TankJctName(ScenTankRow) = Format(TankJctNumber(ScenTankRow), "###0")
                TankRowTagIndex(ScenTankRow) = MSTankSumOutput.GetRowFromTag(GlobalMod.JctObj(JctID).Number, COMPDATA.ScenarioMgr.CurrentNumber)
            End If
        Next RowIndex
        ' With no qualifying tanks the grid and tab are never built.
        If ScenTankRow = 0 Then Exit Sub
        With GlobalMod.FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridTankTrans)
            .Visible = False
            .Clear()
            .Tag = GlobalMod.FORMOutput.GridTagSummary(OutputForm.summarygridEnum.summarygridTankTrans)
            .Dock = DockStyle.Fill
            .InitRENVEVIAGrid(GlobalMod.FORMOutput.Name, True)
            ' Despite the name, this is the number of reported time rows per tank. The integer
            ' division counts steps 0, Frequency, 2*Frequency and so on up to TotalTimeSteps.
            ' Example: TotalTimeSteps 20, Frequency 5 gives 20\5+1 = 5 rows per tank.
            NumberOfTankJunctions = COMPDATA.TransientControl.TotalTimeSteps \ COMPDATA.TransientControl.Frequency + 1
            TankCount = ScenTankRow
            ' One tab-separated text buffer per grid data row, indexed from 1. Each tank owns a
            ' contiguous block of rows.
            GridText1 = New String(TankCount * NumberOfTankJunctions) {}
            .Cols = TransientTankParamCountUsed + 1
            .Enabled = True
        End With
        ' Records the first grid row of each tank's block, e.g. with 5 rows per tank, tank 3
        ' starts at row 11.
        For ScenIndex = 1 To ScenTankRow
            GlobalMod.JctObj(System.Math.Abs(TankJctNum(ScenIndex))).OutputSumTransGridStartRow = (ScenIndex - 1) * NumberOfTankJunctions + 1
        Next ScenIndex
        LastCol = 0
        ' Outer loop over reported time steps. LastCol counts them but is not read afterwards.
        For T = 0 To COMPDATA.TransientControl.TotalTimeSteps Step COMPDATA.TransientControl.Frequency
            LastCol = LastCol + 1
            For ScenIndex = 1 To ScenTankRow
                ' Status is refreshed per tank for this step before the parameter values are
                ' formatted. The ElseIf below reads it to choose the "No Solution" text.
                GlobalMod.JctObj(System.Math.Abs(TankJctNum(ScenIndex))).SolutionStatus = GetSpecCondAndStatus(COMPDATA.objtypesEnum.objtypeTankSummary, TankRowTagIndex(ScenIndex), 60, T)
            Next ScenIndex
            For P = 1 To TransientTankParamCountUsed
                If COMPDATA.TankTransSumOutputParams(TransientTankParamIndex(P)).TextOnlyOutput Then
                    ' Declared inside the loop, so each text-only parameter gets a fresh array
                    ' sized to the tank count.
                    Dim GetTankSumTextOnlyValues(ScenTankRow) As String
                    GetTankSumTextOnlyVars(ScenTankRow, TankJctNum, GetTankSumTextOnlyValues, TransientTankParamIndex(P), 0)
                    For ScenIndex = 1 To ScenTankRow
                        ' Maps tank and step to its buffer row. Example: 5 rows per tank,
                        ' Frequency 5, tank 2 at T=10 gives (2-1)*5+1+10\5 = 8.
                        RowIndex = (ScenIndex - 1) * NumberOfTankJunctions + 1 + (T \ COMPDATA.TransientControl.Frequency)
                        GridText1(RowIndex) = GridText1(RowIndex) & GetTankSumTextOnlyValues(ScenIndex) & vbTab
                    Next ScenIndex
                Else
                    Dim GetTankSumValues(ScenTankRow) As Double
                    ' Values for all tanks at step T are fetched together. The min/max of their
                    ' absolute values then sets a shared number format for this parameter column
                    ' at this step.
                    GetTankSumOutputVars(ScenTankRow, TankJctNum, GetTankSumValues, TransientTankParamIndex(P), TransientTankParamUnits(P), 0, True, T, False)
                    Find_MaxMin_AbsoluteValues_In_Array(GetTankSumValues, ScenTankRow, ArrayMin, ArrayMax)
                    For ScenIndex = 1 To ScenTankRow
                        JctID = TankJctNum(ScenIndex)
                        RowIndex = (ScenIndex - 1) * NumberOfTankJunctions + 1 + (T \ COMPDATA.TransientControl.Frequency)
                        ' Values above the special-flag threshold are real numbers and are
                        ' formatted. Otherwise a failed solution status shows localized "No
                        ' Solution", and any remaining value is turned into its special marker
                        ' text.
                        If GetTankSumValues(ScenIndex) > GetSpecialOutputFlags(0, True) Then
                            GridText1(RowIndex) = GridText1(RowIndex) & FormattedNumber(GetTankSumValues(ScenIndex), ArrayMin, ArrayMax, COMPDATA.OutputData.Digits) & vbTab
                        ElseIf GlobalMod.JctObj(JctID).SolutionStatus Then
                            GridText1(RowIndex) = GridText1(RowIndex) & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_STATUS, "No Solution", "", "", "", "") & vbTab
                        Else
                            GridText1(RowIndex) = GridText1(RowIndex) & GetSpecialOutputText(GetTankSumValues(ScenIndex)) & vbTab
                        End If
                    Next ScenIndex
                End If
            Next P
        Next T
        ' Resets the VB Err object so later checks do not see an error left over from the filling
        ' above.
        Err.Clear()

        With GlobalMod.FORMOutput.TAB_GeneralOutput
            ' The grid is moved onto a newly created tab page named "Tank_Transient". The Rows = 1
            ' check further down removes that tab again by this name.
            Dim TankTransientSummaryPage As New RENVEVIATabPage
            With TankTransientSummaryPage
                .Name = "Tank_Transient"
                .Text = GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupTANK_INFO, "Tank Transient", "", "", "", "")
                .Tag = GlobalMod.FORMOutput.GridTagSummary(OutputForm.summarygridEnum.summarygridTankTrans)
                .Controls.Add(GlobalMod.FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridTankTrans))
            End With
            .TabPages.Add(TankTransientSummaryPage)
        End With

        With GlobalMod.FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridTankTrans)
            ' Keeps only the header row, so each AddItem appends a data row at index Rows-1. That
            ' row index matches RowIndex because rows are added in the same tank-then-step order
            ' as the buffers.
            .Rows = 1
            .Cols = TransientTankParamCountUsed + 1
            .OutlineCol = 0
            .OutlineBar = 2
            For ScenIndex = 1 To ScenTankRow
                ' T is reused here as the time value for each row, starting at 0 for every tank
                ' and advancing by Frequency per row.
                T = 0
                For RowIndex = 1 + (ScenIndex - 1) * NumberOfTankJunctions To ScenIndex * NumberOfTankJunctions
                    LastValue = GetSpecCondAndStatus(COMPDATA.objtypesEnum.objtypeTankSummary, TankRowTagIndex(ScenIndex), 61, T)
                    ' Status codes 1 and 2 prefix the tank label with the workspace's
                    ' closed-junction symbol. Every label is then indented by four spaces.
                    If LastValue = 1 Or LastValue = 2 Then
                        ValueString = COMPDATA.WorkspacePref.ClosedJctSymbol.ToString.Trim
                    Else
                        ValueString = ""
                    End If
                    ValueString = "    " & ValueString
                    .AddItem(ValueString & TankJctName(ScenIndex) & " " & AddParen(GlobalMod.FORMOutput.CurrentTimeText(T, False), False) & vbTab & GridText1(RowIndex))
                    .InitCellDataStructForRow(RowIndex)
                    .RowData(.Rows - 1) = TankJctNum(ScenIndex)

                    ' The first, time-zero row of each tank is the subtotal row for outline column
                    ' 0. The tank's later rows sit under it when CollapseEntireGrid runs.
                    If T = 0 Then
                        .IsSubtotal(.Rows - 1) = True
                    Else
                        .IsSubtotal(.Rows - 1) = False
                    End If
                    T = T + COMPDATA.TransientControl.Frequency
                Next RowIndex
            Next ScenIndex
            ' Draws a border above the first data row. The loop below adds one above the first row
            ' of every later tank block; with 5 rows and 3 tanks, T is 5 and 10, so borders go
            ' above rows 6 and 11.
            .DrawTopBorder(1, 0, 1, TransientTankParamCountUsed, 1)
            For T = NumberOfTankJunctions To (TankCount - 1) * NumberOfTankJunctions Step NumberOfTankJunctions
                .DrawTopBorder(T + 1, 0, T + 1, TransientTankParamCountUsed, 1)
            Next T
            ' No data rows were added, so the tab created above is removed instead of shown.
            If .Rows = 1 Then
                With GlobalMod.FORMOutput
                    RemoveTabFromTabStrip(.TAB_GeneralOutput, "Tank_Transient")
                End With
            Else
                .Row = 0
                .Col = 0
                ' The corner header stacks the localized "Tank", "Jct" and parenthesized "Time" on
                ' three lines.
                ValueString = GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE, "Tank", "", "", "", "") & vbCrLf & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Jct", "", "", "", "") & vbCrLf & AddParen(GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Time", "", "", "", ""), False)
                .Text = ValueString
                SetGridColAlignment(GlobalMod.FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridTankTrans), C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, 0, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
                ' The first column is sized to its content and then widened by AutoDetectCount.
                .AutoSizeCol(0) : .ColWidth(0) += AutoDetectCount
                For P = 1 To TransientTankParamCountUsed
                    .Col = P
                    .Row = 0
                    ' With wrapping on, the column is first autosized with an empty header, giving
                    ' the width its data needs. It is then autosized with the header without
                    ' units. If that header is wider than the data, the three-line header is used
                    ' so the column stays narrow.
                    If COMPDATA.OutputData.WrapHeaders = 0 Then
                        .Text = COMPDATA.TankTransSumOutputParams(TransientTankParamIndex(P)).HeaderText(TransientTankParamUnits(P))
                    Else
                        .Text = ("")
                        .AutoSizeCol(P)
                        TextWidth1 = GlobalMod.FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridTankTrans).ColumnCollection(.Col).Width
                        .Text = COMPDATA.TankTransSumOutputParams(TransientTankParamIndex(P)).HeaderNoUnits
                        .AutoSizeCol(P)
                        TextWidth2 = GlobalMod.FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridTankTrans).ColumnCollection(.Col).Width
                        If TextWidth2 > TextWidth1 Then
                            .Text = COMPDATA.TankTransSumOutputParams(TransientTankParamIndex(P)).HeaderText3Lines(TransientTankParamUnits(P))
                        Else
                            .Text = COMPDATA.TankTransSumOutputParams(TransientTankParamIndex(P))(TransientTankParamUnits(P))
                        End If
                    End If
                    .AutoSizeCol(P)
                    ' Numeric parameters are right-aligned and text-only ones left-aligned.
                    ' Headers are centered either way.
                    If COMPDATA.TankTransSumOutputParams(TransientTankParamIndex(P)).TextOnlyOutput = False Then
                        SetGridColAlignment(GlobalMod.FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridTankTrans), C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, P, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
                    Else
                        SetGridColAlignment(GlobalMod.FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridTankTrans), C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, P, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
                    End If
                    Dim UnitIndex As Integer
                    With COMPDATA.TankTransSumOutputParams(TransientTankParamIndex(P))
                        ' ColData stores the unit index for the column's display units, or -1 when
                        ' the parameter has no unit type.
                        If .UnitType >= 0 Then
                            UnitIndex = GetUnitIndex(.UnitType, TransientTankParamUnits(P))
                        Else
                            UnitIndex = -1
                        End If
                    End With
                    .ColData(P) = UnitIndex
                Next P
                CollapseEntireGrid(GlobalMod.FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridTankTrans))
                ' Setting Row and Col to -1 clears the current cell. TopRow and LeftCol then
                ' scroll to the first data cell before the grid is shown.
                .Row = -1
                .Col = -1
                .TopRow = 1
                .LeftCol = 1
                .Visible = True
            End If
        End With
    End Sub
    Friend Sub UpdateFormIterateTimeStep(Optional ByRef CurrentTimeStep As Integer = -1)
        Dim PercentComplete As Single
        Dim CurrentRunTime As Single
        ' Run time is computed before the check, but nothing on the form changes when no step is
        ' given; the default of -1 exits.
        CurrentRunTime = COMMON.CurrentRunTime(GlobalMod.StartTime)
        If CurrentTimeStep < 0 Then Exit Sub
        With GlobalMod.FORMIterate
            .TXT_Time.Text = TimeElapsedDisplay(CurrentRunTime)
            ' The ratio is scaled by AutoDetectMultiplier and capped at 100 so the progress bar
            ' value stays within its percentage range.
            PercentComplete = CurrentTimeStep / COMPDATA.TransientControl.TotalTimeSteps * AutoDetectMultiplier
            If PercentComplete > 100 Then PercentComplete = 100
            .PRG_Transient.Value = PercentComplete
            .PRG_Transient.Update()
            .LBL_PercentComplete.Text = ToSTR(NearInteger(PercentComplete, True)) & "%"
            ' Lets the form repaint and process pending messages during the solver's long
            ' transient loop.
            System.Windows.Forms.Application.DoEvents()
        End With
    End Sub
    Friend Sub GetPipeOutputVarsTimeRange(ByRef TempArray2D As Double(,), ByRef OutType As Integer, ByRef Units As String, ByRef Index As Integer, Optional ByRef GetTrueInput As Boolean = False, Optional ByRef ConvertUnits As Boolean = True, Optional ByRef timeStepStart As Integer = -1, Optional ByRef TimeStepStop As Integer = -1)
        Dim PipeIndex As Integer
        ' The step bounds are ByRef, so the caller's variables receive the defaults. Start -1
        ' becomes 0 and stop -1 becomes TotalTimeSteps. A stop below start is raised to start,
        ' giving a single step.
        If timeStepStart = -1 Then
            timeStepStart = 0
        End If
        If TimeStepStop = -1 Then
            TimeStepStop = COMPDATA.TransientControl.TotalTimeSteps
        End If
        If TimeStepStop < timeStepStart Then
            TimeStepStop = timeStepStart
        End If
        'TimeStep is Number based, not index based.
        Dim TempArray1D() As Double
        ' Index 0 means every pipe 1..MaxPipeIndex. Otherwise the arrays are sized only up to
        ' Index and only that row is filled. The second dimension runs to TimeStepStop so step
        ' numbers can index it directly.
        If Index = 0 Then
            ReDim TempArray1D(MaxPipeIndex)
            ReDim TempArray2D(MaxPipeIndex, TimeStepStop)
        Else
            ReDim TempArray1D(Index)
            ReDim TempArray2D(Index, TimeStepStop)
        End If

        Dim TimeStep As Integer
        ' Steps count from timeStepStart by Frequency. Example: start 0, stop 10, Frequency 4
        ' fills columns 0, 4 and 8 only.
        For TimeStep = timeStepStart To TimeStepStop Step COMPDATA.TransientControl.Frequency
            GetPipeOutputVars(TempArray1D, OutType, Units, Index, GetTrueInput, ConvertUnits, TimeStep, True, 3)
            If Index = 0 Then
                For PipeIndex = 1 To MaxPipeIndex
                    TempArray2D(PipeIndex, TimeStep) = TempArray1D(PipeIndex)
                Next PipeIndex
            Else
                TempArray2D(Index, TimeStep) = TempArray1D(Index)
            End If
        Next TimeStep
    End Sub
    Friend Sub GetPipeOutputVarsTimeRangeSinglePipe(ByRef ValuesOverTime As Double(), ByRef NumTimeSteps As Integer, ByRef OutType As Integer, ByRef Units As String, ByRef ObjIndex As Integer, Optional ByRef GetTrueInput As Boolean = False, Optional ByRef ConvertUnits As Boolean = True)
        Dim TimeStep As Integer
        Dim TempArray1D(MaxPipeIndex) As Double
        ' NumTimeSteps returns the total step count, not the number of filled entries.
        ' ValuesOverTime is indexed by step number with gaps between multiples of Frequency.
        NumTimeSteps = COMPDATA.TransientControl.TotalTimeSteps
        ReDim ValuesOverTime(NumTimeSteps)

        For TimeStep = 0 To NumTimeSteps Step COMPDATA.TransientControl.Frequency
            GetPipeOutputVars(TempArray1D, OutType, Units, ObjIndex, GetTrueInput, ConvertUnits, TimeStep, True, 3)
            ' The getter fills a pipe-sized array, and only this pipe's slot is copied out.
            ValuesOverTime(TimeStep) = TempArray1D(ObjIndex)
        Next TimeStep
    End Sub
    Friend Sub GetJctOutputVarsTimeRange(ByRef TempArray2D As Double(,), ByRef OutType As Integer, ByRef Units As String, ByRef Index As Integer, Optional ByRef ConvertUnits As Boolean = True, Optional ByRef timeStepStart As Integer = -1, Optional ByRef TimeStepStop As Integer = -1)
        Dim JctIndex As Integer
        ' Same bound defaulting and clamping as the pipe version, applied to the caller's ByRef
        ' arguments.
        If timeStepStart = -1 Then
            timeStepStart = 0
        End If
        If TimeStepStop = -1 Then
            TimeStepStop = COMPDATA.TransientControl.TotalTimeSteps
        End If
        If TimeStepStop < timeStepStart Then
            TimeStepStop = timeStepStart
        End If
        'TimeStep is Number based, not index based.
        Dim TempArray1D() As Double
        If Index = 0 Then
            ReDim TempArray1D(MaxJctIndex)
            ReDim TempArray2D(MaxJctIndex, TimeStepStop)
        Else
            ReDim TempArray1D(Index)
            ReDim TempArray2D(Index, TimeStepStop)
        End If

        Dim TimeStep As Integer
        For TimeStep = timeStepStart To TimeStepStop Step COMPDATA.TransientControl.Frequency
            ' Passes False for the flag that GetJctOutputVarsTimeRangeSingleJunction passes as
            ' True, so the two can differ for the same junction and step.
            GetJctOutputVars(TempArray1D, OutType, Units, Index, ConvertUnits, TimeStep, False, 3)
            If Index = 0 Then
                For JctIndex = 1 To MaxJctIndex
                    TempArray2D(JctIndex, TimeStep) = TempArray1D(JctIndex)
                Next JctIndex
            Else
                TempArray2D(Index, TimeStep) = TempArray1D(Index)

            End If
        Next TimeStep
    End Sub
    Friend Sub GetJctOutputVarsTimeRangeSingleJunction(ByRef ValuesOverTime As Double(), ByRef NumTimeSteps As Integer, ByRef OutType As Integer, ByRef Units As String, ByRef ObjIndex As Integer, Optional ByRef ConvertUnits As Boolean = True)
        Dim TimeStep As Integer
        Dim TempArray1D(MaxJctIndex) As Double
        NumTimeSteps = COMPDATA.TransientControl.TotalTimeSteps
        ReDim ValuesOverTime(NumTimeSteps)

        ' Every Frequency-th step from 0 is read, and only ObjIndex's value is kept at its
        ' step-number slot.
        For TimeStep = 0 To NumTimeSteps Step COMPDATA.TransientControl.Frequency
            GetJctOutputVars(TempArray1D, OutType, Units, ObjIndex, ConvertUnits, TimeStep, True, 3)
            ValuesOverTime(TimeStep) = TempArray1D(ObjIndex)
        Next TimeStep
    End Sub
    Friend Sub GetTankSumOutputVarsTimeRange(ByRef NumDataObjs As Integer, ByRef RowTankIndex() As Integer, ByRef TempArray2D As Double(,), ByRef OutType As Integer, ByRef Units As String, ByRef Index As Integer, Optional ByRef ConvertUnits As Boolean = True, Optional ByRef timeStepStart As Integer = -1, Optional ByRef TimeStepStop As Integer = -1)
        Dim TankIndex As Integer
        If timeStepStart = -1 Then
            timeStepStart = 0
        End If
        If TimeStepStop = -1 Then
            TimeStepStop = COMPDATA.TransientControl.TotalTimeSteps
        End If
        If TimeStepStop < timeStepStart Then
            TimeStepStop = timeStepStart
        End If
        'TimeStep is Number based, not index based.
        Dim TempArray1D() As Double
        ' Index 0 covers tanks 1..NumDataObjs as listed in RowTankIndex. Otherwise only row Index
        ' is filled.
        If Index = 0 Then
            ReDim TempArray1D(NumDataObjs)
            ReDim TempArray2D(NumDataObjs, TimeStepStop)
        Else
            ReDim TempArray1D(Index)
            ReDim TempArray2D(Index, TimeStepStop)
        End If

        Dim TimeStep As Integer
        For TimeStep = timeStepStart To TimeStepStop Step COMPDATA.TransientControl.Frequency
            GetTankSumOutputVars(NumDataObjs, RowTankIndex, TempArray1D, OutType, Units, Index, ConvertUnits, TimeStep, False)
            If Index = 0 Then
                For TankIndex = 1 To NumDataObjs
                    TempArray2D(TankIndex, TimeStep) = TempArray1D(TankIndex)
                Next TankIndex
            Else
                TempArray2D(Index, TimeStep) = TempArray1D(Index)

            End If
        Next TimeStep
    End Sub
    Friend Sub GetTankOutputVarsTimeRangeSingleTank(ByRef ValuesOverTime As Double(), ByRef NumTimeSteps As Integer, ByRef OutType As Integer, ByRef Units As String, ByRef ObjIndex As Integer, Optional ByRef ConvertUnits As Boolean = True)
        Dim TempArray1D(MaxJctIndex) As Double
        ' The tank is passed as a one-entry row list at index 1. The getter is asked for one
        ' object, so its value always lands in TempArray1D(1) even though the array is sized by
        ' MaxJctIndex.
        Dim RowTankIndex(1) As Integer
        NumTimeSteps = COMPDATA.TransientControl.TotalTimeSteps
        ReDim ValuesOverTime(NumTimeSteps)
        RowTankIndex(1) = ObjIndex

        Dim TimeStep As Integer
        For TimeStep = 0 To NumTimeSteps Step COMPDATA.TransientControl.Frequency
            GetTankSumOutputVars(1, RowTankIndex, TempArray1D, OutType, Units, 1, ConvertUnits, TimeStep, True)
            ValuesOverTime(TimeStep) = TempArray1D(1)
        Next TimeStep
    End Sub

    Private Sub ChkJunctionCavitation()

    End Sub
End Module
