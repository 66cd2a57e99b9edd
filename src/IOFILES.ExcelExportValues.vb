' Opens the current scenario's transient output file for spreadsheet export, then reads single
' numbers, time-series ranges and text values for model objects, either from that file or from the
' in-memory PipeObj and JctObj arrays and cost-report settings. OpenAllExcelExportTransFiles must
' run before the numeric getters, because they index ExcelExportTransFile by file index and test
' FileIsOpen. CloseAllExcelExportTransFiles closes every counted file and resets
' NumExcelExportTransFiles, the state these routines share. Numeric lookups map a table source to
' a transient object type and turn the object's tag into a file index. GetSortedTagIndexList
' builds a number-ordered map from object tag number to array index for a table source.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Imports C1.Win.C1FlexGrid
Imports System.IO
Imports System.Reflection
Imports DevExpress.Spreadsheet

Partial Module IOFILES
    ''' <summary>
    ''' Opens exactly one file, for the current scenario, as slot 1. It is counted in
    ''' NumExcelExportTransFiles only when it opened and passed the multi-scenario check. Any
    ''' failure is reported through LocalError.
    ''' </summary>
    Friend Sub OpenAllExcelExportTransFiles(ByRef LocalError As MultiScenErrorEnum)
        Dim LocalNumOutputPoints, LocalFrequency As Integer
        Dim LocalStartTimeSeconds, LocalTimeStepSeconds As Single
        Dim LocalSteadyOnly As Boolean
        Dim LocalOutputStep As Integer

        ' Init the multiple transient output file arrays
        ReDim ExcelExportTransFile(COMPDATA.ScenarioMgr.NumScenarios)
        ' The count starts at zero, so every NumExcelExportTransFiles + 1 below refers to slot 1
        ' until the file is accepted.
        NumExcelExportTransFiles = 0

        ' Steady analysis reads steady results only and skips the time-grid check. Any other
        ' analysis type matches neither case and leaves LocalSteadyOnly False with zero time
        ' settings.
        Select Case FORMMDI.AnalysisType
            Case analysisTypeEnum.analysisTypeSteady
                LocalSteadyOnly = True
                LocalOutputStep = -1

            ' The time-step count, frequency, start time and step size are captured here so
            ' CheckMultiScenFile can compare the file's time grid against the current transient
            ' settings.
            Case analysisTypeEnum.analysisTypeTransientXTS, analysisTypeEnum.analysisTypeTransientWH
                LocalSteadyOnly = False
                If LocalOutputStep = -1 Then
                    LocalOutputStep = FORMOutput.CurrentStep
                End If
                LocalNumOutputPoints = COMPDATA.TransientControl.TotalTimeSteps
                LocalFrequency = COMPDATA.TransientControl.Frequency
                LocalStartTimeSeconds = COMPDATA.TransientControl.StartTimeSeconds
                LocalTimeStepSeconds = COMPDATA.TransientControl.TimeStepSeconds
        End Select

        ' The new output object is created before OpenFile, so the slot holds an object even if
        ' opening fails and FileIsOpen can be tested on it.
        ExcelExportTransFile(NumExcelExportTransFiles + 1) = New CTransientOutput
        ExcelExportTransFile(NumExcelExportTransFiles + 1).OpenFile(LocalSteadyOnly, COMPDATA.ScenarioMgr.CurrentNumber, False)
        ' Slot 1 is the same slot just filled, because the count is still zero at this point.
        If ExcelExportTransFile(1).FileIsOpen Then

            ' Only transient runs are checked. In steady mode LocalError keeps the value the
            ' caller passed in, and that value decides the test below.
            If LocalSteadyOnly = False Then
                LocalError = ExcelExportTransFile(NumExcelExportTransFiles + 1).CheckMultiScenFile(LocalNumOutputPoints, LocalFrequency, LocalStartTimeSeconds, LocalTimeStepSeconds)
            End If

            ' Success makes the file visible to CloseAllExcelExportTransFiles by raising the count
            ' to 1.
            If LocalError = MultiScenErrorEnum.multiscenerrorNone Then
                NumExcelExportTransFiles = NumExcelExportTransFiles + 1
            Else
                ' A file that opened but failed the check is closed at once and stays uncounted,
                ' so callers see zero files.
                ExcelExportTransFile(NumExcelExportTransFiles + 1).CloseFile(False)
            End If

        Else
            ' If the file did not open, nothing was opened and nothing needs closing.
            LocalError = MultiScenErrorEnum.multiscenerrorNoOutputFile
        End If

    End Sub
    ''' <summary>
    ''' Closes slots 1 through NumExcelExportTransFiles. A rejected file was already closed and
    ''' never counted, so it is not closed twice here.
    ''' </summary>
    Friend Sub CloseAllExcelExportTransFiles()
        Dim LocalIndex As Integer

        For LocalIndex = 1 To NumExcelExportTransFiles
            ExcelExportTransFile(LocalIndex).CloseFile(False)
        Next LocalIndex
        ' Resetting to zero keeps a later open or close from touching stale slots.
        NumExcelExportTransFiles = 0

    End Sub
    ''' <summary>
    ''' Returns one Single for an object at a time step. Cost-report sources are computed by
    ''' GetObjCostValue. Other sources are read from the transient file after their tag is resolved
    ''' to a file index. When the file is closed or the object is not found, the value from
    ''' GetSpecialOutputFlags with alert ID 6 is returned instead.
    ''' </summary>
    Friend Function GetSingleExcelExportValue(ByVal TransFileIndex As Integer, ByVal LocalTableSource As objtypesEnum, ByVal ObjTag As Integer, ByVal ObjIndex As Integer, ByVal OutType As Integer, ByVal TimeStep As Integer) As Single
        Dim LocalTransType As TransObjTypeEnum
        Dim LocalObjIndex As Integer
        Dim LocalValue As Single
        Dim LocalAlertID As Integer

        ' Maps the output-table source onto the object type the transient file uses.
        ' objtypeAddLoss has no case here because it returns through the cost path before
        ' LocalTransType is used.
        Select Case LocalTableSource
            Case objtypesEnum.objtypePipe
                LocalTransType = TransObjTypeEnum.TransObjTypePipe
            Case objtypesEnum.objtypeJct
                LocalTransType = TransObjTypeEnum.TransObjTypeJct
            Case objtypesEnum.objtypePumpSummary
                LocalTransType = TransObjTypeEnum.TransObjTypePump
            Case objtypesEnum.objtypeValveSummary
                LocalTransType = TransObjTypeEnum.TransObjTypeValve
            Case objtypesEnum.objtypeHexSummary
                LocalTransType = TransObjTypeEnum.TransObjTypeHex
            Case objtypesEnum.objtypeTankSummary
                LocalTransType = TransObjTypeEnum.TransObjTypeTank
            Case objtypesEnum.objtypeSlurryOutput
                LocalTransType = TransObjTypeEnum.TransObjTypeSlurry
            Case objtypesEnum.objtypeGSCVariable
                LocalTransType = TransObjTypeEnum.TransObjTypeVariable
            Case objtypesEnum.objtypeGSCGoal
                LocalTransType = TransObjTypeEnum.TransObjTypeGoal
            Case objtypesEnum.objtypeSizingSizingTable
                LocalTransType = TransObjTypeEnum.TransObjTypeOptPipe
            Case objtypesEnum.objtypeCostReportPipes
                LocalTransType = TransObjTypeEnum.TransObjTypePipeCostReport
            Case objtypesEnum.objtypeCostReportJcts
                LocalTransType = TransObjTypeEnum.TransObjTypeJctCostReport
        End Select

        ' Every branch, including the cost-report ones, needs the file at TransFileIndex to be
        ' open. With a closed file, even cost values fall through to the special flag value.
        If ExcelExportTransFile(TransFileIndex).FileIsOpen Then
            ' GSC variables and goals are stored by their own index and not by tag, so ObjIndex is
            ' used directly. OutType is forced to 1 for them, overriding whatever the caller
            ' passed.
            If LocalTableSource = objtypesEnum.objtypeGSCVariable Then
                LocalObjIndex = ObjIndex
                OutType = 1
            ElseIf LocalTableSource = objtypesEnum.objtypeGSCGoal Then
                LocalObjIndex = ObjIndex
                OutType = 1
            ElseIf LocalTableSource = objtypesEnum.objtypeCostReportPipes Then
                LocalValue = GetObjCostValue(0, objtypesEnum.objtypePipe, ObjIndex, OutType, objtypesEnum.objtypePipe)
                GetSingleExcelExportValue = LocalValue
                Return LocalValue
            ElseIf LocalTableSource = objtypesEnum.objtypeCostReportJcts Then
                LocalValue = GetObjCostValue(0, objtypesEnum.objtypeJct, ObjIndex, OutType, objtypesEnum.objtypeJct)
                GetSingleExcelExportValue = LocalValue
                Return LocalValue
            ElseIf LocalTableSource = objtypesEnum.objtypeAddLoss Then
                LocalValue = GetObjCostValue(0, objtypesEnum.objtypePipe, ObjIndex, OutType, objtypesEnum.objtypeAddLoss)
                GetSingleExcelExportValue = LocalValue
                Return LocalValue
            Else
                ' Converts the object's tag number into its position in the file. A result of 0 or
                ' less means the object is absent and triggers the fallback below.
                LocalObjIndex = ExcelExportTransFile(TransFileIndex).GetObjIndexFromTag(LocalTransType, ObjTag, ObjIndex)
            End If
        Else
            LocalObjIndex = 0
        End If

        ' Time value 0 and the "None" units argument are fixed here, so the value is read only at
        ' the step given by TimeStep.
        If LocalObjIndex > 0 Then
            LocalValue = ExcelExportTransFile(TransFileIndex).GetSingleValue(LocalTransType, LocalObjIndex, OutType, 0, TimeStep, "None", True, 0)
        Else
            ' Alert ID 6 is handed to GetSpecialOutputFlags to get the marker value returned for
            ' an object that has no data.
            LocalAlertID = 6
            LocalValue = GetSpecialOutputFlags(LocalAlertID, False)
        End If
        GetSingleExcelExportValue = LocalValue
    End Function
    ''' <summary>
    ''' Fills RangeValues with a time series for one transient object. DataCount reports the
    ''' outcome: -1 means the table source is not a transient type, -2 means the file is closed or
    ''' the object was not found, and otherwise it holds the point count.
    ''' </summary>
    Friend Sub GetRangeExcelExportValues(ByVal TransFileIndex As Integer, ByVal LocalTableSource As objtypesEnum, ByVal ObjTag As Integer, ByVal ObjIndex As Integer, ByVal OutType As Integer, ByRef RangeValues() As Single, ByRef DataCount As Integer, ByVal LocalUnits As String, ByVal ReturnInBaseUnits As Boolean, ByVal AllTime As Boolean)
        Dim LocalTransType As TransObjTypeEnum
        Dim LocalObjIndex As Integer
        Dim LocalNumPoints As Integer
        Dim LocalStartIndex, LocalStopIndex As Integer

        ' Only the seven transient table sources are accepted. Summary sources, which
        ' GetSingleExcelExportValue handles, are rejected here.
        Select Case LocalTableSource

            Case objtypesEnum.objtypePipeTransient
                LocalTransType = TransObjTypeEnum.TransObjTypePipe
            Case objtypesEnum.objtypeJctTransient
                LocalTransType = TransObjTypeEnum.TransObjTypeJct
            Case objtypesEnum.objtypePumpTransient
                LocalTransType = TransObjTypeEnum.TransObjTypePump
            Case objtypesEnum.objtypeValveTransient
                LocalTransType = TransObjTypeEnum.TransObjTypeValve
            Case objtypesEnum.objtypeHexTransient
                LocalTransType = TransObjTypeEnum.TransObjTypeHex
            Case objtypesEnum.objtypeTankTransient
                LocalTransType = TransObjTypeEnum.TransObjTypeTank
            Case objtypesEnum.objtypeSlurryTransient
                LocalTransType = TransObjTypeEnum.TransObjTypeSlurry
            ' RangeValues is not touched on this path, so callers must check DataCount before
            ' reading it.
            Case Else
                DataCount = -1
                Exit Sub
        End Select

        ' The tag is resolved the same way as in GetSingleExcelExportValue.
        If ExcelExportTransFile(TransFileIndex).FileIsOpen Then
            LocalObjIndex = ExcelExportTransFile(TransFileIndex).GetObjIndexFromTag(LocalTransType, ObjTag, ObjIndex)
        Else
            LocalObjIndex = 0
        End If

        If LocalObjIndex > 0 Then
            Dim LocalStartTime As Single = 0.0
            Dim LocalStopTime As Single = -1

            LocalStartIndex = -1
            LocalStopIndex = -1

            ' For the full run, the index range includes step 0. For example, 100 time steps gives
            ' indexes 0 through 100, which is 101 points. When AllTime is False, the start and
            ' stop indexes stay -1 and LocalNumPoints stays 0 going into the call.
            If AllTime Then
                LocalNumPoints = COMPDATA.TransientControl.TotalTimeSteps + 1
                LocalStartIndex = 0
                LocalStopIndex = COMPDATA.TransientControl.TotalTimeSteps
                LocalStartTime = 0.0
                LocalStopTime = -1
            End If

            ' LocalUnits and ReturnInBaseUnits are passed through unchanged, so any unit
            ' conversion is left to GetRangeValues.
            ExcelExportTransFile(TransFileIndex).GetRangeValues(LocalTransType, LocalObjIndex, OutType, _
                    LocalNumPoints, RangeValues, LocalStartTime, LocalStopTime, LocalStartIndex, LocalStopIndex, LocalUnits, ReturnInBaseUnits)


            ' DataCount takes LocalNumPoints as it stands after GetRangeValues returns.
            DataCount = LocalNumPoints
        Else
            ' This distinct code lets callers tell a missing object apart from an unsupported
            ' table source.
            DataCount = -2
        End If

    End Sub
    ''' <summary>
    ''' Returns the display text for one cell of an output table. Pipe and junction text comes from
    ''' routines that fill an array indexed by object. Summary types use one-slot arrays.
    ''' Cost-report names come from the model objects. A TimeStep of -1 asks for the current step.
    ''' The result is Nothing when the source or parameter is not handled.
    ''' </summary>
    Friend Function GetStringExcelExportValue(ByVal LocalTableSource As objtypesEnum, ByVal ObjTag As Integer, ByVal ObjIndex As Integer, ByVal OutType As Integer, Optional ByVal TimeStep As Integer = -1) As String
        ' TABLESOURCETYPE

        Dim LocalPipeTextOnly() As String
        Dim LocalJctTextOnly() As String
        Dim LocalPumpIDOnly() As Integer
        Dim LocalPumpTextOnly() As String
        Dim LocalValveIDOnly() As Integer
        Dim LocalValveTextOnly() As String
        Dim LocalHexIDOnly() As Integer
        Dim LocalHexTextOnly() As String
        Dim LocalTankIDOnly() As Integer
        Dim LocalTankTextOnly() As String

        Dim LocalSizingPipeIDOnly() As Integer
        Dim LocalSizingPipeTextOnly() As String

        Dim LocalValue As String
        Dim OutputObj As COutputParam
        Dim CostReportName As COutputParam

        ' Pipe and junction arrays are sized to the largest object index so the fill routine can
        ' write at ObjIndex, and the text is then read from that same slot.
        Select Case LocalTableSource
            Case objtypesEnum.objtypePipe
                ' The trailing -1 arguments request the current time step, as the steady pipe
                ' comment notes.
                ReDim LocalPipeTextOnly(MaxPipeIndex)
                'Use current time step value
                GetPipeInputVars(LocalPipeTextOnly, OutType, ObjIndex, -1, -1)
                LocalValue = LocalPipeTextOnly(ObjIndex)
            Case objtypesEnum.objtypePipeHTOutput
                ReDim LocalPipeTextOnly(MaxPipeIndex)
                GetPipeHTInputVars(LocalPipeTextOnly, OutType, ObjIndex)
                LocalValue = LocalPipeTextOnly(ObjIndex)
            Case objtypesEnum.objtypeJct
                ReDim LocalJctTextOnly(MaxJctIndex)
                'Current time step
                GetJctInputVars(LocalJctTextOnly, OutType, ObjIndex, -1)
                LocalValue = LocalJctTextOnly(ObjIndex)
            ' Summary sources pass a count of 1 and a one-element ID list. Slot 0 is left unused
            ' and the result is read from slot 1.
            Case objtypesEnum.objtypePumpSummary
                ReDim LocalPumpIDOnly(1)
                LocalPumpIDOnly(1) = ObjIndex
                ReDim LocalPumpTextOnly(1)
                GetPumpSumTextOnlyVars(1, LocalPumpIDOnly, LocalPumpTextOnly, OutType, 1)
                LocalValue = LocalPumpTextOnly(1)
            Case objtypesEnum.objtypeValveSummary
                ReDim LocalValveIDOnly(1)
                LocalValveIDOnly(1) = ObjIndex
                ReDim LocalValveTextOnly(1)
                GetValveSumTextOnlyVars(1, LocalValveIDOnly, LocalValveTextOnly, OutType, 1, -1)
                LocalValue = LocalValveTextOnly(1)
            Case objtypesEnum.objtypeHexSummary
                ReDim LocalHexIDOnly(1)
                LocalHexIDOnly(1) = ObjIndex
                ReDim LocalHexTextOnly(1)
                GetHexSumTextOnlyVars(1, LocalHexIDOnly, LocalHexTextOnly, OutType, 1)
                LocalValue = LocalHexTextOnly(1)
            Case objtypesEnum.objtypeTankSummary
                ReDim LocalTankIDOnly(1)
                LocalTankIDOnly(1) = ObjIndex
                ReDim LocalTankTextOnly(1)
                GetTankSumTextOnlyVars(1, LocalTankIDOnly, LocalTankTextOnly, OutType, 1)
                LocalValue = LocalTankTextOnly(1)

            ' Transient pipe, junction and valve text passes TimeStep through. Pump, heat
            ' exchanger and tank transient text uses the same summary calls as their steady forms,
            ' which take no time step.
            Case objtypesEnum.objtypePipeTransient
                ReDim LocalPipeTextOnly(MaxPipeIndex)
                GetPipeInputVars(LocalPipeTextOnly, OutType, ObjIndex, -1, TimeStep)
                LocalValue = LocalPipeTextOnly(ObjIndex)
            Case objtypesEnum.objtypeJctTransient
                ReDim LocalJctTextOnly(MaxJctIndex)
                GetJctInputVars(LocalJctTextOnly, OutType, ObjIndex, TimeStep)
                LocalValue = LocalJctTextOnly(ObjIndex)
            Case objtypesEnum.objtypePumpTransient
                ReDim LocalPumpIDOnly(1)
                LocalPumpIDOnly(1) = ObjIndex
                ReDim LocalPumpTextOnly(1)
                GetPumpSumTextOnlyVars(1, LocalPumpIDOnly, LocalPumpTextOnly, OutType, 1)
                LocalValue = LocalPumpTextOnly(1)
            Case objtypesEnum.objtypeValveTransient
                ReDim LocalValveIDOnly(1)
                LocalValveIDOnly(1) = ObjIndex
                ReDim LocalValveTextOnly(1)
                GetValveSumTextOnlyVars(1, LocalValveIDOnly, LocalValveTextOnly, OutType, 1, TimeStep)
                LocalValue = LocalValveTextOnly(1)
            Case objtypesEnum.objtypeHexTransient
                ReDim LocalHexIDOnly(1)
                LocalHexIDOnly(1) = ObjIndex
                ReDim LocalHexTextOnly(1)
                GetHexSumTextOnlyVars(1, LocalHexIDOnly, LocalHexTextOnly, OutType, 1)
                LocalValue = LocalHexTextOnly(1)
            Case objtypesEnum.objtypeTankTransient
                ReDim LocalTankIDOnly(1)
                LocalTankIDOnly(1) = ObjIndex
                ReDim LocalTankTextOnly(1)
                GetTankSumTextOnlyVars(1, LocalTankIDOnly, LocalTankTextOnly, OutType, 1)
                LocalValue = LocalTankTextOnly(1)
            Case objtypesEnum.objtypeSizingSizingTable
                ReDim LocalSizingPipeIDOnly(1)
                LocalSizingPipeIDOnly(1) = ObjIndex
                ReDim LocalSizingPipeTextOnly(1)
                GetPipeOptInputVars(1, LocalSizingPipeIDOnly, LocalSizingPipeTextOnly, OutType, 1, False)
                LocalValue = LocalSizingPipeTextOnly(1)

            ' Finds the cost-report output parameter whose ID equals OutType and stops at the
            ' first match. Only the "Object Type" and "Object Name" columns produce text, and any
            ' other column leaves LocalValue Nothing.
            Case objtypesEnum.objtypeCostReportPipes
                For Each OutputObj In CostReportOutputParams
                    If Not OutputObj Is Nothing Then
                        If OutputObj.ID = OutType Then
                            Select Case OutputObj.OutputCtrlName
                                Case "Object Type"
                                    LocalValue = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe", "", "", "", "")
                                Case "Object Name"
                                    LocalValue = PipeObj(ObjIndex).Name
                            End Select
                            Exit For
                        End If
                    End If
                Next OutputObj
            ' Additional-loss rows belong to pipes, so the name comes from PipeObj while the type
            ' label is the translated fitting text.
            Case objtypesEnum.objtypeAddLoss
                For Each CostReportName In CostReportOutputParams
                    If Not CostReportName Is Nothing Then
                        If CostReportName.ID = OutType Then
                            Select Case CostReportName.OutputCtrlName
                                Case "Object Type"
                                    LocalValue = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Fitting", "", "", "", "")
                                Case "Object Name"
                                    LocalValue = PipeObj(ObjIndex).Name
                            End Select
                            Exit For
                        End If
                    End If
                Next CostReportName
            ' The type label is the translated junction-type name, taken from JunctionTypeText for
            ' this junction's type.
            Case objtypesEnum.objtypeCostReportJcts
                For Each CostReportName In CostReportOutputParams
                    If Not CostReportName Is Nothing Then
                        If CostReportName.ID = OutType Then
                            Select Case CostReportName.OutputCtrlName
                                Case "Object Type"
                                    LocalValue = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE, JunctionTypeText(JctObj(ObjIndex).JctType), "", "", "", "")

                                Case "Object Name"
                                    LocalValue = JctObj(ObjIndex).Name
                            End Select
                            Exit For
                        End If
                    End If
                Next CostReportName

        End Select

        ' Sources not listed above return Nothing, because LocalValue is never assigned for them.
        Return LocalValue
    End Function
    ''' <summary>
    ''' Builds a map from each object's tag number to its position in PipeObj or JctObj. The
    ''' SortedList keeps entries in ascending tag order. Add throws on a duplicate key, so two
    ''' objects sharing a Number would raise an exception. An unhandled source type returns an empty
    ''' list.
    ''' </summary>
    Friend Function GetSortedTagIndexList(ByVal SourceObjectType As objtypesEnum) As SortedList(Of Integer, Integer)
        Dim SortedTagIndexList As SortedList(Of Integer, Integer) = New SortedList(Of Integer, Integer)
        Dim PipeIndex, JctIndex, i As Integer
        Dim arrJctTypes() As Integer
        Dim arrJctTypeNames() As String
        Dim ContinueFlag As Boolean

        Select Case SourceObjectType
            ' Every pipe-based table shares one rule: a pipe is included unless its output
            ' visibility is pipelistNone.
            Case objtypesEnum.objtypePipe, objtypesEnum.objtypePipeInternal, objtypesEnum.objtypeSlurryOutput, objtypesEnum.objtypePipeHTOutput, objtypesEnum.objtypePipeTransient, objtypesEnum.objtypeSlurryTransient, objtypesEnum.objtypePipeTransientMaxMin
                For PipeIndex = 1 To MaxPipeIndex
                    If PipeObj(PipeIndex).ShowInOutput <> PipeListEnum.pipelistNone Then SortedTagIndexList.Add(PipeObj(PipeIndex).Number, PipeIndex)
                Next
            Case objtypesEnum.objtypeJct, objtypesEnum.objtypeJctTransient
                For JctIndex = 1 To MaxJctIndex
                    If JctObj(JctIndex).ShowInOutput <> JunctionListEnum.jctlistNone Then SortedTagIndexList.Add(JctObj(JctIndex).Number, JctIndex)
                Next
            ' Type-specific junction tables keep only junctions of that type whose ShowInOutput is
            ' set.
            Case objtypesEnum.objtypePumpSummary, objtypesEnum.objtypePumpTransient
                For JctIndex = 1 To MaxJctIndex
                    If (JctObj(JctIndex).JctType = JunctionEnum.jTypePump) And JctObj(JctIndex).ShowInOutput Then SortedTagIndexList.Add(JctObj(JctIndex).Number, JctIndex)
                Next
            Case objtypesEnum.objtypeValveSummary, objtypesEnum.objtypeValveTransient
                For JctIndex = 1 To MaxJctIndex
                    Select Case JctObj(JctIndex).JctType
                        ' Valve tables cover five valve-like junction types, not just the one
                        ' valve type.
                        Case JunctionEnum.jTypeCV, JunctionEnum.jTypeCVFO, JunctionEnum.jTypeCVL, JunctionEnum.jTypeINL, JunctionEnum.jTypeRD
                            If JctObj(JctIndex).ShowInOutput Then SortedTagIndexList.Add(JctObj(JctIndex).Number, JctIndex)
                    End Select
                Next
            Case objtypesEnum.objtypeHexSummary, objtypesEnum.objtypeHexTransient
                For JctIndex = 1 To MaxJctIndex
                    If (JctObj(JctIndex).JctType = JunctionEnum.jTypeHX) And JctObj(JctIndex).ShowInOutput Then SortedTagIndexList.Add(JctObj(JctIndex).Number, JctIndex)
                Next
            Case objtypesEnum.objtypeTankSummary, objtypesEnum.objtypeTankTransient
                For JctIndex = 1 To MaxJctIndex
                    If (JctObj(JctIndex).JctType = JunctionEnum.jTypeTank) And JctObj(JctIndex).ShowInOutput Then SortedTagIndexList.Add(JctObj(JctIndex).Number, JctIndex)
                Next
            Case objtypesEnum.objtypeSizingSizingTable
                For PipeIndex = 1 To MaxPipeIndex
                    If (PipeObj(PipeIndex).ShowInOutput And (PipeObj(PipeIndex).OptimizeFlag <> PipeOptEnum.PipeNotOptimized)) Then SortedTagIndexList.Add(PipeObj(PipeIndex).Number, PipeIndex)
                Next
            Case objtypesEnum.objtypeSizingPipeDesignReq
                For PipeIndex = 1 To MaxPipeIndex
                    If (PipeObj(PipeIndex).ShowInOutput And (PipeObj(PipeIndex).NumConstraints > 0)) Then SortedTagIndexList.Add(PipeObj(PipeIndex).Number, PipeIndex)
                Next
            ' ContinueFlag is True for pumps and control valves, so those two types are left out
            ' of this table. They have their own design-requirement tables below. Every other
            ' junction type is added only when it has constraints and at least one of them.
            Case objtypesEnum.objtypeSizingJctDesignReq
                For JctIndex = 1 To MaxJctIndex
                    Select Case JctObj(JctIndex).JctType
                        Case JunctionEnum.jTypePump, JunctionEnum.jTypeCV
                            ContinueFlag = True
                        Case Else
                            ContinueFlag = False
                    End Select
                    ' Continue For skips any junction lacking constraints. The short-circuit
                    ' OrElse keeps NumConstraints from being read when JctHasConstraints is False.
                    If Not ContinueFlag Then
                        If Not JctObj(JctIndex).SpecificJunctionType.JctHasConstraints OrElse Not JctObj(JctIndex).SpecificJunctionType.NumConstraints > 0 Then
                            Continue For
                        End If
                        SortedTagIndexList.Add(JctObj(JctIndex).Number, JctIndex)
                    End If
                Next
            Case objtypesEnum.objtypeSizingPumpDesignReq
                For JctIndex = 1 To MaxJctIndex
                    Select Case JctObj(JctIndex).JctType
                        Case JunctionEnum.jTypePump
                            If JctObj(JctIndex).SpecificJunctionType.JctHasConstraints AndAlso JctObj(JctIndex).SpecificJunctionType.NumConstraints > 0 Then
                                SortedTagIndexList.Add(JctObj(JctIndex).Number, JctIndex)
                            End If
                    End Select
                Next
            Case objtypesEnum.objtypeSizingControlValveDesignReq
                For JctIndex = 1 To MaxJctIndex
                    Select Case JctObj(JctIndex).JctType
                        Case JunctionEnum.jTypeCV
                            If JctObj(JctIndex).SpecificJunctionType.JctHasConstraints AndAlso JctObj(JctIndex).SpecificJunctionType.NumConstraints > 0 Then
                                SortedTagIndexList.Add(JctObj(JctIndex).Number, JctIndex)
                            End If
                    End Select
                Next
            ' Cost reports list every pipe, with no visibility filter.
            Case objtypesEnum.objtypeCostReportPipes
                For PipeIndex = 1 To MaxPipeIndex
                    SortedTagIndexList.Add(PipeObj(PipeIndex).Number, PipeIndex)
                Next
            ' Every junction is added, whatever its type or visibility. The type arrays are
            ' rebuilt on each pass but play no part in which entries are added.
            Case objtypesEnum.objtypeCostReportJcts
                For JctIndex = 1 To MaxJctIndex
                    i = 0
                    ReDim arrJctTypeNames(29)
                    ReDim arrJctTypes(29)
                    FillJctTypeArray(i, arrJctTypeNames, arrJctTypes, True, True, True)
                    SortedTagIndexList.Add(JctObj(JctIndex).Number, JctIndex)
                Next
            ' Only pipes for which AddnlLossExist returns True get a row.
            Case objtypesEnum.objtypeAddLoss
                For PipeIndex = 1 To MaxPipeIndex
                    If AddnlLossExist(PipeIndex) Then
                        SortedTagIndexList.Add(PipeObj(PipeIndex).Number, PipeIndex)
                    End If
                Next
        End Select

        ' The list is returned even when empty, so callers can iterate it without checking for
        ' Nothing.
        Return SortedTagIndexList
    End Function
End Module
