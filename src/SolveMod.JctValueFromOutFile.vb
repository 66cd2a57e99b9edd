' Works out, for one row of junction, pump-summary or tank-summary output, either the index of the
' object whose in-memory results the caller should read, or a single result value read from a
' transient output file. The three routines share one path: take the object from the
' multi-scenario output lists (Index = -1) or from the caller's row. When transient data is
' wanted, a file is chosen in this order: the scenario's own file, then the shared TransOutFile,
' then the special output flag. Whenever a value comes back in TransValue, JctIndex is reset to 0,
' so callers can tell the two results apart. Text comparison makes string compares in this module
' case-insensitive.
Option Compare Text

Imports System.Math
Imports EpanetCLRX

Partial Module SolveMod

#Region "Declarations"

#End Region

#Region "Utility"

    ''' <summary>
    ''' Index = -1 selects the multi-scenario list entry at OutputRow; any other Index takes
    ''' OutputRow itself as the junction index. TransValue is written on every path, and JctIndex
    ''' doubles as the result flag.
    ''' </summary>
    Private Sub GetJctIndexOrValueFromOutFile(ByRef Index As Integer, ByRef OutputRow As Integer, ByRef OutType As Integer, ByRef TimeStep As Integer, _
                                              ByRef GetDataFromTransientFile As Boolean, ByRef JctIndex As Integer, ByRef TransValue As Double)
        Dim TransFileIndex As Integer
        If Index = -1 Then
            JctIndex = MSJctOutput.ObjIndex(OutputRow)
            TransFileIndex = MSOutputTransFileIndex(MSJctOutput.MSOutScenIndex(OutputRow))
            ' In list mode the junction is re-mapped to its position in the scenario's transient
            ' file only when that scenario has its own file, transient data is requested and
            ' MultiScenDisplay is 0. TransFileIndex keeps the row-scenario value and skips the
            ' file-open checks below, so 0 here reads TransOutFile directly.
            If TransFileIndex > 0 And GetDataFromTransientFile And COMPDATA.OutputData.MultiScenDisplay = 0 Then
                JctIndex = GetTransFileIndexFromTag(TransFileIndex, TransObjTypeEnum.TransObjTypeJct, JctObj(JctIndex).Number, JctIndex)
            End If
        Else
            JctIndex = OutputRow
        End If
        If JctIndex > 0 Then
            If GetDataFromTransientFile Then
                ' Only callers passing a row index pick the file from the current scenario, and a
                ' scenario file that is not open drops back to 0, the shared TransOutFile.
                ' Example: Index 5, OutputRow 12, current scenario file 2 closed, TransOutFile
                ' open. TransFileIndex goes from 2 to 0, junction 12 is re-mapped by its Number
                ' tag, and the value is read from TransOutFile.
                If Index >= 0 Then
                    TransFileIndex = GetCurrentScenarioTransOutFileIndex()
                    If TransFileIndex > 0 Then
                        If MSOutputTransFile(TransFileIndex).FileIsOpen Then
                            JctIndex = GetTransFileIndexFromTag(TransFileIndex, TransObjTypeEnum.TransObjTypeJct, JctObj(JctIndex).Number, JctIndex)
                        Else
                            TransFileIndex = 0
                        End If
                    End If
                    ' With neither file open, -1 routes to the special-flag value below instead of
                    ' a file read.
                    If TransFileIndex = 0 Then
                        If TransOutFile.FileIsOpen Then
                            JctIndex = GetTransFileIndexFromTag(0, TransObjTypeEnum.TransObjTypeJct, JctObj(JctIndex).Number, JctIndex)
                        Else
                            TransFileIndex = -1
                        End If
                    End If
                End If
                If TransFileIndex = 0 Then
                    TransValue = TransOutFile.GetSingleValue(TransObjTypeEnum.TransObjTypeJct, JctIndex, OutType, 0, TimeStep, "None", True, 0)
                ElseIf TransFileIndex > 0 Then
                    TransValue = MSOutputTransFile(TransFileIndex).GetSingleValue(TransObjTypeEnum.TransObjTypeJct, JctIndex, OutType, 0, TimeStep, "None", True, 0)
                Else
                    'MemObjectsCorrupt
                    TransValue = GetSpecialOutputFlags(3, False)
                End If
                ' Zero tells the caller the result is in TransValue, not an index to look up.
                JctIndex = 0
            Else
                TransValue = 0
                ' On the in-memory path, the list entry's index is swapped for the object's index
                ' in the current scenario, and TransValue is left at 0.
                If Index = -1 Then
                    JctIndex = MSJctOutput.CurrentScenarioObjIndex(OutputRow)
                    'Adjusting Junction Index for Summary Output
                    If COMPDATA.JctOutputParams(OutType).TextOnlyOutput = True Then
                        ' For text-only output parameters, -1 marks a row whose scenario is not
                        ' the current one.
                        If MSJctOutput.ScenIndex(OutputRow) <> ScenarioMgr.CurrentNumber Then
                            JctIndex = -1
                        End If
                    End If
                End If
            End If
        Else
            'memobjectscorrupt
            TransValue = GetSpecialOutputFlags(3, False)
            ' A non-positive junction index yields the special flag and index 0 rather than a
            ' lookup.
            JctIndex = 0
        End If
    End Sub
    ''' <summary>
    ''' Same flow as the junction routine, but file reads address pump records through ObjIndex. In
    ''' list mode the pump record index comes straight from ObjTypeIndex with no tag re-mapping. In
    ''' row mode RowPumpIndex(OutputRow) gives a junction whose Number is looked up as a pump tag.
    ''' </summary>
    Private Sub GetPumpSumJctIndexOrValueFromOutFile(ByRef Index As Integer, ByRef OutputRow As Integer, ByRef RowPumpIndex() As Integer, ByRef OutType As Integer, ByRef TimeStep As Integer, _
                                                     ByRef GetDataFromTransientFile As Boolean, ByRef JctIndex As Integer, ByRef TransValue As Double)
        Dim TransFileIndex As Integer, ObjIndex As Integer
        If Index = -1 Then
            JctIndex = MSPumpSumOutput.ObjIndex(OutputRow)
            ObjIndex = MSPumpSumOutput.ObjTypeIndex(OutputRow)
            TransFileIndex = MSOutputTransFileIndex(MSPumpSumOutput.MSOutScenIndex(OutputRow))
        Else
            JctIndex = RowPumpIndex(OutputRow)
        End If
        If JctIndex > 0 Then
            If GetDataFromTransientFile Then
                If Index >= 0 Then
                    TransFileIndex = GetCurrentScenarioTransOutFileIndex()
                    If TransFileIndex > 0 Then
                        If MSOutputTransFile(TransFileIndex).FileIsOpen Then
                            ObjIndex = GetTransFileIndexFromTag(TransFileIndex, TransObjTypeEnum.TransObjTypePump, (JctObj(JctIndex).Number), 0)
                        Else
                            TransFileIndex = 0
                        End If
                    End If
                    If TransFileIndex = 0 Then
                        If TransOutFile.FileIsOpen Then
                            ObjIndex = GetTransFileIndexFromTag(0, TransObjTypeEnum.TransObjTypePump, (JctObj(JctIndex).Number), 0)
                        Else
                            TransFileIndex = -1
                        End If
                    End If
                End If
                If TransFileIndex = 0 Then
                    TransValue = TransOutFile.GetSingleValue(TransObjTypeEnum.TransObjTypePump, ObjIndex, OutType, 0, TimeStep, "None", True, 0)
                ElseIf TransFileIndex > 0 Then
                    TransValue = MSOutputTransFile(TransFileIndex).GetSingleValue(TransObjTypeEnum.TransObjTypePump, ObjIndex, OutType, 0, TimeStep, "None", True, 0)
                Else
                    'MemObjectsCorrupt
                    TransValue = GetSpecialOutputFlags(3, False)
                End If
                ' As in the junction routine, zero signals that TransValue holds the result.
                JctIndex = 0
            Else
                TransValue = 0
                If Index = -1 Then
                    JctIndex = MSPumpSumOutput.CurrentScenarioObjIndex(OutputRow)
                    'Adjusting Pump Index for Summary Output
                    If COMPDATA.PumpSumOutputParams(OutType).TextOnlyOutput = True Then
                        If MSPumpSumOutput.ScenIndex(OutputRow) <> ScenarioMgr.CurrentNumber Then
                            ' -1 marks a text-only pump row from a scenario other than the current
                            ' one.
                            JctIndex = -1
                        End If
                    End If
                End If
            End If
        Else
            'memobjectscorrupt
            TransValue = GetSpecialOutputFlags(3, False)
            JctIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the pump routine for tank records, using MSTankSumOutput, RowTankIndex and
    ''' TankSumOutputParams, with the junction's Number looked up as a tank tag.
    ''' </summary>
    Private Sub GetTankSumJctIndexOrValueFromOutFile(ByRef Index As Integer, ByRef OutputRow As Integer, ByRef RowTankIndex() As Integer, ByRef OutType As Integer, ByRef TimeStep As Integer, _
        ByRef GetDataFromTransientFile As Boolean, ByRef JctIndex As Integer, ByRef TransValue As Double)
        Dim TransFileIndex As Integer, ObjIndex As Integer
        If Index = -1 Then
            JctIndex = MSTankSumOutput.ObjIndex(OutputRow)
            ObjIndex = MSTankSumOutput.ObjTypeIndex(OutputRow)
            TransFileIndex = MSOutputTransFileIndex(MSTankSumOutput.MSOutScenIndex(OutputRow))
        Else
            JctIndex = RowTankIndex(OutputRow)
        End If
        If JctIndex > 0 Then
            If GetDataFromTransientFile Then
                If Index >= 0 Then
                    TransFileIndex = GetCurrentScenarioTransOutFileIndex()
                    If TransFileIndex > 0 Then
                        If MSOutputTransFile(TransFileIndex).FileIsOpen Then
                            ObjIndex = GetTransFileIndexFromTag(TransFileIndex, TransObjTypeEnum.TransObjTypeTank, (JctObj(JctIndex).Number), 0)
                        Else
                            TransFileIndex = 0
                        End If
                    End If
                    If TransFileIndex = 0 Then
                        If TransOutFile.FileIsOpen Then
                            ObjIndex = GetTransFileIndexFromTag(0, TransObjTypeEnum.TransObjTypeTank, (JctObj(JctIndex).Number), 0)
                        Else
                            TransFileIndex = -1
                        End If
                    End If
                End If
                If TransFileIndex = 0 Then
                    TransValue = TransOutFile.GetSingleValue(TransObjTypeEnum.TransObjTypeTank, ObjIndex, OutType, 0, TimeStep, "None", True, 0)
                ElseIf TransFileIndex > 0 Then
                    TransValue = MSOutputTransFile(TransFileIndex).GetSingleValue(TransObjTypeEnum.TransObjTypeTank, ObjIndex, OutType, 0, TimeStep, "None", True, 0)
                Else
                    'MemObjectsCorrupt
                    TransValue = GetSpecialOutputFlags(3, False)
                End If
                JctIndex = 0
            Else
                TransValue = 0
                If Index = -1 Then
                    JctIndex = MSTankSumOutput.CurrentScenarioObjIndex(OutputRow)
                    'Adjusting Tank Index for Summary Output
                    If COMPDATA.TankSumOutputParams(OutType).TextOnlyOutput = True Then
                        If MSTankSumOutput.ScenIndex(OutputRow) <> ScenarioMgr.CurrentNumber Then
                            JctIndex = -1
                        End If
                    End If
                End If
            End If
        Else
            'memobjectscorrupt
            TransValue = GetSpecialOutputFlags(3, False)
            JctIndex = 0
        End If
    End Sub

    Friend Function GetJctRestrictedArea(ByRef jct As Integer) As Double

    End Function
    Friend Function GetPipeInLeg(ByRef PipeIndex As Integer) As Integer
        ' With ErrorTrap set, a failing lookup such as an out-of-range PipeIndex is caught here
        ' instead of raising; without it, the error reaches the caller.
        If ErrorTrap Then On Error Resume Next
        ' Clearing first keeps an earlier error from being read as a failure of this lookup.
        Err.Clear()
        GetPipeInLeg = PipeObj(PipeIndex).PipeInWhichLeg
        ' Any error during the lookup yields 0 as the leg number.
        If Err.Number Then
            GetPipeInLeg = 0
        End If
    End Function
#End Region


End Module
