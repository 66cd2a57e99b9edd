' Checks every valve's results against its design alert limits after a solve and reports each
' crossed limit. DispValveDesignAlerts first gathers the junctions of component types 8, 9, 10, 21
' and 27 into one list. For each junction's valve-summary alert sets, it asks the design alert
' manager how many output sets each alert row expands to and which output parameter each set
' reads. Each value is compared with the alert limit; in time-series runs the minimum or maximum
' over all time steps is compared instead. A crossed limit adds a line under one header in the
' general warnings list and colors the matching cell in the valve summary grid, and in time-series
' runs it also colors each tripping row of the valve transient grid. For the TransientWH analysis
' the transient output file is opened before this loop and closed after it.
Option Compare Text
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid
Imports System.Math
Imports System.Collections.Generic

Partial Module SolveMod

#Region "Flags and Variables"

#End Region

#Region "Design Alert Subroutines"

    ''' <summary>
    ''' All results are side effects on FORMOutput: warning list lines, grid cell colors and the
    ''' WarningLevel and DesignAlertsExist flags. SetupOutput gates both the warning text and the
    ''' time-range minimum and maximum search. TimeStep is passed unchanged to every
    ''' GetValveSumOutputVars call.
    ''' </summary>
    Private Sub DispValveDesignAlerts(Optional ByRef SetupOutput As Boolean = True, Optional ByRef TimeStep As Integer = -1)
        '-----------------------------------------------------------------------
        'Description:
        '   The subroutine fills the design alert warning array for any
        '   valve that has a valve design alert set.
        '
        'Calling Parameters:
        '   SetupOutput     Boolean indicating that output array values should
        '                   be set for transient models.
        '   TimeStep        Overrides default transient time step
        '-----------------------------------------------------------------------
        Dim Param As Integer
        Dim TrueParam As Integer
        Dim TransientParam As Boolean       'Flag indicating time dependent parameter
        Dim TempString As String            'Temporary
        Dim CurrentWarning As Boolean       'Flag indicating that the warning list header is still to be written
        Dim DATripped As Boolean            'Flag indicating that design alert has been tripped
        Dim MaxOrMin As GlobalMod.MaxMinEnum 'Flag type, either Max or Min or Nothing
        Dim Index As Integer
        Dim JctIndex As Integer             'Index to valve in junction array
        Dim i As Integer
        Dim j As Integer
        Dim j1 As Integer
        Dim k As Integer
        Dim k1 As Integer
        Dim ErrorString As String
        Dim Units As String
        Dim NumSets As Integer
        ' Filled from position 1 upward, one entry per valve row. A negative entry marks the
        ' second summary grid row of a type 27 junction.
        Dim JctArray(GlobalMod.MaxJctIndex) As Integer
        ' Scratch buffer that each FillJctArray call overwrites; its entries are copied into
        ' JctArray before the next call.
        Dim ValveArray(GlobalMod.MaxJctIndex) As Integer
        Dim ValveParam() As Integer
        Dim ValveOutputArray() As Double
        Dim Ste As Integer
        Dim ValueToUse As Double
        Dim DALimit As Double
        Dim ValueUnits As String
        Dim UpDn As String
        Dim VarUnits As String
        Dim SetAlertParam As Integer
        Dim NumParams As Integer
        Dim VarIndex As Integer
        Dim AlertParam As Integer
        Dim AlertIndex As Integer
        Dim AlertValueTrue As Integer
        Dim AlertValue As Boolean
        Dim OutputParam As Integer
        Dim TransParam As Boolean
        Dim OutputParam2 As Integer
        Dim TransParam2 As Boolean
        Dim FirstOutputParam As Integer
        Dim NumTimeSteps As Integer
        Dim Val As Double
        Dim MinValue As Double
        Dim MaxValue As Double
        Dim MinTime As String
        Dim MaxTime As String
        Dim JctNum As Integer
        Dim DesignAlertSetIndex As Integer
        ' Number of alert parameter rows in the current design alert set.
        Dim ValveRows As Integer            ' Valve multiplier
        Dim AlertParamPtr As CDesignAlertItem
        Dim DANotUsedFlag As Boolean        ' Alert not used in this time step
        Dim DesAlertTripped As Boolean
        Dim SetupDesAlert As Boolean
        Dim TrippedRow As Boolean
        Dim Parm As String
        Dim VarCTIndex As Integer
        Dim ValveCTIndex As Integer
        Dim CurrentRow As Integer
        Dim CurrMax As Integer
        Dim CurrCol As Integer
        Dim NumJctsUsed As Integer
        Dim ListPtr As ListBox
        Dim Row As Integer
        Dim Row1 As Integer
        Dim Col As Integer
        Dim L As Integer
        ' The leading space lets the suffix be appended directly to the end of a warning sentence.
        Dim UpstreamString As String = " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Upstream", "", "", "", "")
        Dim DownstreamString As String = " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Downstream", "", "", "", "")
        Dim UpDnString As String
        ' Receives the per-time-step values of one valve parameter; later loops read it from index
        ' 0 to NumTimeSteps.
        Dim ATrans(1) As Double

        ' Assigned only here; nothing below reads it.
        SetAlertParam = -1

        UpDnString = ""

        ' Stays True until the first warning is written, so the "Valve Design Alerts" header
        ' appears at most once per call.
        CurrentWarning = True
        CurrentRow = 0
        '                       Fill JctArray with all valve junctions
        CurrentRow = 0
        If NumberOfComponentTypes(8) > 0 Then
            Call WORKMOD.FillJctArray(ObjSelectEnum.ObjSelectAll, ValveArray, NumJctsUsed, True, -1, 8)
            For i = 1 To NumJctsUsed
                JctArray(i + CurrentRow) = ValveArray(i)
            Next i
            CurrentRow = CurrentRow + NumJctsUsed
        End If
        If NumberOfComponentTypes(9) > 0 Then
            Call WORKMOD.FillJctArray(ObjSelectEnum.ObjSelectAll, ValveArray, NumJctsUsed, True, -1, 9)
            For i = 1 To NumJctsUsed
                JctArray(i + CurrentRow) = ValveArray(i)
            Next i
            CurrentRow = CurrentRow + NumJctsUsed
        End If
        If NumberOfComponentTypes(10) > 0 Then
            Call WORKMOD.FillJctArray(ObjSelectEnum.ObjSelectAll, ValveArray, NumJctsUsed, True, -1, 10)
            For i = 1 To NumJctsUsed
                JctArray(i + CurrentRow) = ValveArray(i)
            Next i
            CurrentRow = CurrentRow + NumJctsUsed
        End If
        If NumberOfComponentTypes(21) > 0 Then
            Call WORKMOD.FillJctArray(ObjSelectEnum.ObjSelectAll, ValveArray, NumJctsUsed, True, -1, 21)
            For i = 1 To NumJctsUsed
                JctArray(i + CurrentRow) = ValveArray(i)
            Next i
            CurrentRow = CurrentRow + NumJctsUsed
        End If
        ' Each type 27 junction is stored twice, first positive and then negated. For example,
        ' with CurrentRow = 2 and one junction x, JctArray(3) = x and JctArray(4) = -x.
        If NumberOfComponentTypes(27) > 0 Then
            Call WORKMOD.FillJctArray(ObjSelectEnum.ObjSelectAll, ValveArray, NumJctsUsed, True, -1, 27)
            CurrMax = CurrentRow + 1
            For i = 1 To NumJctsUsed
                JctArray(CurrMax) = ValveArray(i)
                JctArray(CurrMax + 1) = -ValveArray(i)
                CurrMax = CurrMax + 2
            Next i
            ' The count grows by two entries per type 27 junction, matching the pairs written
            ' above.
            CurrentRow = CurrentRow + (NumJctsUsed * 2)
        End If


        ' Returning here with no valves also keeps the transient output file from being opened.
        If CurrentRow = 0 Then Exit Sub

        ' CurrCol stays 0, so adding it to a grid column never shifts the column.
        CurrCol = 0

        ' The file is opened only when the TransientWH solve finished without errors. If it fails
        ' to open, the routine returns before any warning or color is applied.
        If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH And TransientSolverError = SolverErrorEnum.NO_ERRORS Then
            Call TransOutFile.OpenFile(False, -1, False)
            If Not TransOutFile.FileIsOpen Then Exit Sub
        End If

        For i = 1 To CurrentRow ' All valves
            '
            ' ----------  Valve  ---------------
            JctIndex = System.Math.Abs(JctArray(i))       'Index for junction array
            If JctObj(JctIndex).NumDesignAlerts > 0 Then
                ' Reallocating discards any values left from the previous junction; it happens
                ' only for junctions that have alerts.
                ReDim ValveOutputArray(JctIndex)
            End If


            For j = 1 To JctObj(JctIndex).NumDesignAlerts   ' All valves' alerts
                ' Alerts are stored on the junction by set ID, so the ID is converted to the
                ' manager's set index first.
                DesignAlertSetIndex = COMPDATA.DesignAlertMgr.GetDAIndexFromSetID(JctObj(JctIndex).DesignAlertSetID(j))
                'Only do alerts for valves
                If COMPDATA.DesignAlertMgr.DesignAlertSet(DesignAlertSetIndex).DASetObjType = COMPDATA.objtypesEnum.objtypeValveSummary Then
                    ValveRows = COMPDATA.DesignAlertMgr.DesignAlertSet(DesignAlertSetIndex).NumDesignAlertParams
                    For k = 1 To ValveRows   ' All alert rows for a valve
                        AlertParam = 0
                        VarCTIndex = 0
                        AlertValueTrue = False
                        AlertValue = 0
                        AlertParamPtr = COMPDATA.DesignAlertMgr.DesignAlertSet(DesignAlertSetIndex).DesignAlertParam(k)
                        MaxOrMin = AlertParamPtr.MinMax         'Max or min
                        SetupDesAlert = False                   'Init flags
                        DANotUsedFlag = False
                        ' Called with set number 0, the fifth argument returns the number of
                        ' output sets this alert row expands to. The row is skipped when NumSets
                        ' is 0.
                        COMPDATA.DesignAlertMgr.GetCalcOutputParamIDFromAlertParam(COMPDATA.objtypesEnum.objtypeValveSummary, AlertParamPtr.Parameter, 0, MaxOrMin, NumSets, AlertParam, ValveCTIndex, VarCTIndex)

                        For k1 = 1 To NumSets
                            ' Called with set number k1, the same argument position now receives
                            ' OutputParam. AlertParam and ValveCTIndex describe this particular
                            ' set.
                            COMPDATA.DesignAlertMgr.GetCalcOutputParamIDFromAlertParam(COMPDATA.objtypesEnum.objtypeValveSummary, AlertParamPtr.Parameter, k1, MaxOrMin, OutputParam, AlertParam, ValveCTIndex, VarCTIndex)
                            ' ValveCTIndex 1 adds the upstream suffix and 2 adds the downstream
                            ' suffix; any other value adds nothing.
                            If ValveCTIndex = 1 Then
                                UpDnString = UpstreamString
                            ElseIf ValveCTIndex = 2 Then
                                UpDnString = DownstreamString
                            Else
                                UpDnString = ""
                            End If

                            ' Not SetupDesAlert is True, so it is treated as -1 in this bitwise
                            ' And. The test therefore passes whenever AlertParam is nonzero, and a
                            ' zero AlertParam skips the set.
                            If AlertParam And Not SetupDesAlert Then
                                Units = AlertParamPtr.Units
                                Select Case FORMMDI.AnalysisType
                                    Case analysisTypeEnum.analysisTypeSteady, analysisTypeEnum.analysisTypeTransientWH
                                        ' The value is fetched only for a nonnegative parameter
                                        ' ID, but Val is read from ValveOutputArray either way.
                                        If AlertParam >= 0 Then
                                            ReDim ValveParam(1)
                                            ValveParam(1) = JctArray(i)
                                            Call GetValveSumOutputVars(1, ValveParam, ValveOutputArray, AlertParam, Units, 1, True, TimeStep, False)
                                        End If
                                        ' Setting both MinValue and MaxValue to the single value
                                        ' lets the warning checks below treat steady and
                                        ' TransientWH results the same way as time-series
                                        ' extremes.
                                        Val = ValveOutputArray(1)
                                        MinValue = Val
                                        MaxValue = Val
                                    Case analysisTypeEnum.analysisTypeTransientXTS
                                        ' The time-range search runs only in the setup pass, where
                                        ' it supplies the extreme value and its time for the
                                        ' warning text.
                                        If SetupOutput Then
                                            ' Fills ATrans with every time step of this parameter
                                            ' for the valve at JctArray(i) and returns the step
                                            ' count in NumTimeSteps.
                                            Call GetValveOutputVarsTimeRangeSingleValve(ATrans, NumTimeSteps, AlertParam, Units, JctArray(i), True)

                                            ' The fourth argument is 0 on the path that writes
                                            ' MinValue and MinTime, and 1 on the path that writes
                                            ' MaxValue and MaxTime.
                                            Select Case MaxOrMin
                                                Case GlobalMod.MaxMinEnum.MinFlag
                                                    Call FindMaxMinLimitInArrayD(ATrans, NumTimeSteps, 0, 0, MinValue, FirstOutputParam, 1, MinTime, True, AlertParamPtr.Value)
                                                Case GlobalMod.MaxMinEnum.MaxFlag
                                                    Call FindMaxMinLimitInArrayD(ATrans, NumTimeSteps, 0, 1, MaxValue, FirstOutputParam, 1, MaxTime, True, AlertParamPtr.Value)
                                                Case Else
                                            End Select
                                        End If
                                        ReDim ValveParam(1)
                                        ValveParam(1) = JctArray(i)
                                        ' Unlike the steady call, the last argument here is True;
                                        ' Val becomes the value at the selected time step.
                                        Call GetValveSumOutputVars(1, ValveParam, ValveOutputArray, AlertParam, Units, 1, True, TimeStep, True)
                                        Val = ValveOutputArray(1)
                                End Select

                                ' DATripped tests the single value Val and drives the summary grid
                                ' coloring. DesAlertTripped, below, tests MinValue or MaxValue and
                                ' drives the warning text and the transient grid coloring.
                                DATripped = False
                                Select Case MaxOrMin
                                    Case GlobalMod.MaxMinEnum.MinFlag
                                        ' Values at or below the GetSpecialOutputFlags(0, True)
                                        ' result never trip. For example, with a minimum limit of
                                        ' 50, Val = 42 trips as long as 42 exceeds that value.
                                        If Val < AlertParamPtr.Value And Val > GetSpecialOutputFlags(0, True) Then
                                            DATripped = True
                                        End If
                                    Case GlobalMod.MaxMinEnum.MaxFlag
                                        If Val > AlertParamPtr.Value And Val > GetSpecialOutputFlags(0, True) Then
                                            DATripped = True
                                        End If
                                    Case Else
                                End Select

                                ' Warning lines are produced only in the setup pass.
                                If SetupOutput Then
                                    DesAlertTripped = False
                                    Select Case MaxOrMin
                                        Case GlobalMod.MaxMinEnum.MinFlag
                                            If MinValue < AlertParamPtr.Value And MinValue > GetSpecialOutputFlags(0, True) Then

                                                ' TransientWH messages carry a "Steady-State" prefix
                                                ' and the junction number with its name. Other
                                                ' analyses show only the junction number.
                                                If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Then

                                                    If AlertParamPtr.Parameter >= 0 Then
                                                        ' The xxxx, yyyy and zzzz placeholders take the
                                                        ' parameter name, the limit with its units, and the
                                                        ' junction.
                                                        TempString = LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Steady-State xxxx Is below the minimum design alert of yyyy " & _
                                                            "at Junction zzzz", StripAvg(ValveSumOutputParams(AlertParamPtr.Parameter).OutputCtrlName), _
                                                            ToSTR(AlertParamPtr.Value) & " " & AlertParamPtr.Units, JctObj(JctIndex).NumberAndName(False, 1, True), "")
                                                    End If
                                                Else

                                                    If AlertParamPtr.Parameter >= 0 Then
                                                        TempString = LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "xxxx Is below the minimum design alert of yyyy " & _
                                                            "at Junction zzzz", StripAvg(ValveSumOutputParams(AlertParamPtr.Parameter).OutputCtrlName), _
                                                            ToSTR(AlertParamPtr.Value) & " " & AlertParamPtr.Units, ToSTR(JctObj(JctIndex).Number), "")
                                                    End If
                                                End If
                                                ' Adds the upstream or downstream suffix chosen for
                                                ' this output set.
                                                TempString = TempString & UpDnString
                                                ' Time-series runs append, in parentheses, the time
                                                ' at which the minimum occurred.
                                                If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
                                                    TempString = TempString & " " & AddParen(MinTime & " " & OutputData.TimeFormat, False)
                                                End If
                                                DesAlertTripped = True
                                            End If
                                        Case GlobalMod.MaxMinEnum.MaxFlag
                                            If MaxValue > AlertParamPtr.Value And MaxValue > GetSpecialOutputFlags(0, True) Then
                                                If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Then
                                                    If AlertParamPtr.Parameter >= 0 Then
                                                        TempString = LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Steady-State xxxx is above the maximum design" & _
                                                            " alert of yyyy at Junction zzzz", StripAvg(ValveSumOutputParams(AlertParamPtr.Parameter).OutputCtrlName), _
                                                            ToSTR(AlertParamPtr.Value) & " " & AlertParamPtr.Units, JctObj(JctIndex).NumberAndName(False, 1, True), "")
                                                    End If
                                                Else

                                                    If AlertParamPtr.Parameter >= 0 Then
                                                        TempString = LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "xxxx is above the maximum design" & _
                                                            " alert of yyyy at Junction zzzz", StripAvg(ValveSumOutputParams(AlertParamPtr.Parameter).OutputCtrlName), _
                                                            ToSTR(AlertParamPtr.Value) & " " & AlertParamPtr.Units, ToSTR(JctObj(JctIndex).Number), "")
                                                    End If
                                                End If
                                                TempString = TempString & UpDnString
                                                If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
                                                    ' Time-series runs append, in parentheses, the time
                                                    ' at which the maximum occurred.
                                                    TempString = TempString & " " & AddParen(MaxTime & " " & OutputData.TimeFormat, False)
                                                End If
                                                DesAlertTripped = True
                                            End If
                                        Case Else
                                    End Select

                                    'If design alert tripped, put in err msg for valve
                                    If DesAlertTripped And Not DANotUsedFlag Then
                                        ' All valve design alert lines go to the general warnings
                                        ' list.
                                        ListPtr = FORMOutput.LST_GeneralWarnings
                                        If CurrentWarning = True Then
                                            ' Column 0 data of the valve summary grid is set to 1
                                            ' when the first valve warning of this call is
                                            ' written.
                                            FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridValve).ColData(0) = 1
                                            With FORMOutput
                                                Call AddBlankLineIfNeeded(.LST_GeneralWarnings)
                                            End With
                                            ListPtr.Items.Add("===== " & LanguageObj.GetLangString(LangGroupEnum.langgroupCONSTRAINTS, "Valve Design Alerts", "", "", "", "") & " =====")
                                            CurrentWarning = False
                                        End If
                                        ListPtr.Items.Add(TempString)
                                        ' Every written valve design alert raises the warning
                                        ' level to 3.
                                        FORMOutput.WarningLevel = 3
                                        FORMOutput.DesignAlertsExist = True

                                        ListPtr = Nothing 'free pointer
                                    End If
                                End If

                                ' Coloring needs the junction to be shown in output and a
                                ' nonnegative parameter ID.
                                If DATripped And Not SetupDesAlert Then
                                    If JctObj(JctIndex).ShowInOutput Then
                                        If AlertParam >= 0 Then
                                            Row1 = 0
                                            ' Searches for the grid row whose RowData holds this
                                            ' junction's index. Row1 stays 0 if no row matches,
                                            ' which skips the coloring.
                                            For Row = 1 To FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridValve).Rows - 1
                                                If FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridValve).RowData(Row) = JctIndex Then
                                                    ' A negative JctArray entry is the second row of a
                                                    ' type 27 pair, so the row below the match is used.
                                                    ' For example, a match at row 7 colors row 8.
                                                    If JctArray(i) < 0 Then
                                                        Row1 = Row + 1
                                                    Else
                                                        Row1 = Row
                                                    End If
                                                    Exit For
                                                End If
                                            Next Row
                                            If Row1 > 0 Then
                                                ' Finds the grid column showing this parameter; a
                                                ' parameter not among the displayed valve summary
                                                ' columns gets no color.
                                                For L = 1 To OutputData.NumValveSumParamsUsed
                                                    If OutputData.DisplayOrderValveSum(L).ParamID = AlertParam Then
                                                        Col = OutputData.DisplayOrderValveSum(L).GridColumn + CurrCol
                                                        ' With reverse colors on, the cell is given the
                                                        ' alert back color and then inverted; otherwise only
                                                        ' the back color is set.
                                                        If OutputData.DesignAlertReverseColors Then
                                                            Call SetGridCellColor( _
                                                                FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridValve), _
                                                                OutputData.DesignAlertBackColor, _
                                                                Row1, _
                                                                Col)
                                                            Call SetGridCellColorInvert( _
                                                                FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridValve), _
                                                                True, _
                                                                Row1, _
                                                                Col)
                                                        Else

                                                            Call SetGridCellColor( _
                                                                FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridValve), _
                                                                OutputData.DesignAlertBackColor, _
                                                                Row1, _
                                                                Col)
                                                        End If

                                                    End If
                                                Next L
                                            End If
                                        End If
                                    End If
                                End If
                                ' Only in time-series runs, and only when the extreme value
                                ' tripped, are individual time-step rows colored.
                                If DesAlertTripped And FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
                                    If JctObj(JctIndex).ShowInOutput And JctObj(JctIndex).OutputSumTransGridStartRow > 0 Then
                                        ' ATrans is read from index 0 to NumTimeSteps, one grid
                                        ' row per step.
                                        For Ste = 0 To NumTimeSteps
                                            TrippedRow = False
                                            Select Case MaxOrMin
                                                Case GlobalMod.MaxMinEnum.MinFlag
                                                    ' Each step's value is compared with the limit, but
                                                    ' the special-value test uses the overall MinValue
                                                    ' rather than that step's value.
                                                    If ATrans(Ste) < AlertParamPtr.Value And MinValue > GetSpecialOutputFlags(0, True) Then
                                                        TrippedRow = True
                                                    End If
                                                Case GlobalMod.MaxMinEnum.MaxFlag
                                                    ' Each step's value is compared with the limit, but
                                                    ' the special-value test uses the overall MaxValue
                                                    ' rather than that step's value.
                                                    If ATrans(Ste) > AlertParamPtr.Value And MaxValue > GetSpecialOutputFlags(0, True) Then
                                                        TrippedRow = True
                                                    End If
                                                Case Else
                                            End Select
                                            If TrippedRow And AlertParam >= 0 Then
                                                For L = 1 To OutputData.NumValveTransSumParamsUsed
                                                    If OutputData.DisplayOrderValveTrans(L).ParamID = AlertParam Then
                                                        ' Rows for this junction start at
                                                        ' OutputSumTransGridStartRow. For example, a start
                                                        ' row of 20 and step 5 give row 25.
                                                        Row = JctObj(JctIndex).OutputSumTransGridStartRow + Ste
                                                        If OutputData.DesignAlertReverseColors Then
                                                            Call SetGridCellColor(FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridValveTrans), _
                                                                OutputData.DesignAlertBackColor, Row, OutputData.DisplayOrderValveTrans(L).GridColumn)
                                                            Call SetGridCellColorInvert(FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridValveTrans), _
                                                                True, Row, OutputData.DisplayOrderValveTrans(L).GridColumn)
                                                        Else
                                                            Call SetGridCellColor(FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridValveTrans), _
                                                                OutputData.DesignAlertBackColor, Row, OutputData.DisplayOrderValveTrans(L).GridColumn)
                                                        End If
                                                    End If
                                                Next L
                                            End If
                                        Next Ste
                                    End If
                                End If


                            End If
                        Next k1
                    Next k
                End If
                ' Releases the reference to the alert parameter before moving to the next alert
                ' set.
                AlertParamPtr = Nothing
            Next j

        Next i

        ' Closes the transient output file under the same condition that opened it.
        If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH And TransientSolverError = SolverErrorEnum.NO_ERRORS Then
            Call TransOutFile.CloseFile(False)
        End If

    End Sub

#End Region
End Module
