Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class CJctControlValve


    '************************************************************************
    'Purpose: Stores all data bases for a control valve
    '************************************************************************

    Private Enum jctctrlvlvlistItems
        ''' <summary>
        ''' Members count up by one from 101, so SpecialCondition is 101, FullOpenLoss is 105 and
        ''' FullOpenXt is 137. SetMDDefaults and ConvertI4MDParam use these numbers, so inserting or
        ''' reordering a member shifts every later code.
        ''' </summary>
        jctctrlvlvlistSpecialCondition = 101
        jctctrlvlvlistValveType
        jctctrlvlvListControlSetting
        jctctrlvlvlistCloseType
        jctctrlvlvlistFullOpenLoss
        jctctrlvlvlistRemoteJct
        jctctrlvlvlistOpenPct
        jctctrlvlvlistOptFlag 'Queck Fix
        jctctrlvlvlistOptCVList 'Queck Fix
        jctctrlvlvlistOptConstraint 'Queck Fix
        jctctrlvlvlistOptLink        'Queck Fix
        jctctrlvlvlistCostDBDesc_DEAD
        jctctrlvlvlistCostFractionMaterial_DEAD
        jctctrlvlvlistCostFractionInstallation_DEAD
        jctctrlvlvlistCostFractionMaintenance_DEAD
        jctctrlvlvlistCostGroupMaterial_DEAD
        jctctrlvlvlistCostGroupInstallation_DEAD
        jctctrlvlvlistCostGroupMaintenance_DEAD
        jctctrlvlvlistFD
        jctctrlvlvlistFL
        jctctrlvlvlistID

        jctctrlvlvlistFirstTransientData
        jctctrlvlvlistSecondTransientData
        jctctrlvlvlistOpenTransientData
        jctctrlvlvlistCloseTransientData
        jctctrlvlvlistPctValues
        jctctrlvlvlistTransientSpecialCondition
        jctctrlvlvlistRepeatTransient
        jctctrlvlvlistAbsoluteTime
        jctctrlvlvlistFirstEvent
        jctctrlvlvlistSecondEvent
        jctctrlvlvlistAlwaysControl
        jctctrlvlvlistPctControl
        jctctrlvlvlistDeltaPressureReopen

        jctctrlvlvlistOverrideInfo
        jctctrlvlvlistApplyRateLimits
        jctctrlvlvlistFullOpenXt
    End Enum

    'Optimal Data Items
    'Monitored Data
    ' used by genetic algorithm following ReadOptOutFile subroutine
    ' Percentage of input control for this valve (e.g. percentage of Cv for a GPV)

    'Determine type of input and temporarily store information for use in creating PRJ file
    'Define max number of pipes allowed for this junction - worry about consistency between memory allocation, updating this value, and drawing junctions to that many pipes

    Public Function BuildJctTypeScenarioData(ByRef ActionType As Integer, _
                    ByRef IPos As Integer, ByRef ScenarioString As String, _
                    ByRef NumScenarioPipes As Integer, _
                    ByRef ParentPos As Integer, ByRef ParentString As String, _
                    ByRef NumParentPipes As Integer, _
                    ByRef SepType As Integer, _
                    ByRef JctTypeDataSource As datasourceEnum, _
                    Optional ByRef ScenarioName As String = "", _
                    Optional ByRef ScenarioAppNum As Integer = -1, _
                    Optional ByRef ScenarioDataVer As Integer = 0, _
                    Optional ByRef ParentAppNum As Integer = 0, _
                    Optional ByRef ParentDataVer As Integer = 0) As String


        ' On error the function exits through the label without setting a return value, so no
        ' partial retstr is returned. In EXE_Mode errors are skipped instead and reading
        ' continues.
        On Error GoTo BuildJctTypeScenarioData_err
        If EXE_Mode = True Then
            On Error Resume Next
        End If

        Dim ScenarioDS As datasourceEnum
        Dim FieldLen As Integer
        Dim ParentFieldLen As Integer
        Dim CounterFieldLen As Integer
        Dim NumCounterPipes As Integer
        Dim CounterNdx As Integer
        Dim LoopNdx As Integer
        Dim DataNdx As Integer
        Dim tempString As String
        Dim tempParentString As String

        Dim PNPNdx As Integer

        Dim retstr As String
        retstr = ""

        'Set version numbers
        If ScenarioAppNum < 0 Then
            ScenarioDataVer = JctTypeVerNum
            ParentDataVer = JctTypeVerNum
        End If

        Dim ValveCtrlDataChange As Boolean
        ValveCtrlDataChange = False
        LoopNdx = 1
        ' Fields 1 to 11 are read in step from both strings. Each GetStringData call advances IPos
        ' or ParentPos, so the number of reads in every block must match the stored layout, or
        ' every later field is read from the wrong place.
        Do While LoopNdx <= 11
            'True if if next data is ars/fn or ajp/fn
            GetStringData(ScenarioString, IPos, SepType, tempString, FieldLen, True)
            GetStringData(ParentString, ParentPos, SepType, tempParentString, ParentFieldLen, True)

            ' Field 1 gives the type, and a scenario value takes precedence over the parent's.
            If LoopNdx = 1 Then
                If Not String.IsNullOrEmpty(tempString) Then
                    PNPNdx = CInteger(tempString, False)
                ElseIf Not String.IsNullOrEmpty(tempParentString) Then
                    PNPNdx = CInteger(tempParentString, False)
                End If
            ElseIf LoopNdx = 2 And PNPNdx <> datatypeEnum.datatypeJunction Then
                If Not String.IsNullOrEmpty(tempString) Then
                    If CInteger(tempString, False) = 0 Then
                        ' A zero controller in version 0 WQA data is replaced with 1. Any other
                        ' zero controller flags fields 4 and 5 to be reset below.
                        If ScenarioAppNum = JunctionAppNum.jtAppWQAnalyzer And ScenarioDataVer = 0 Then
                            'Set Cv ctrlr to 1 in WQA for non-PCV valves if ctrlr is set as 0 - currently not supported in WQA
                            tempString = ToSTR(1)
                        Else
                            ValveCtrlDataChange = True
                        End If
                    End If
                ElseIf Not String.IsNullOrEmpty(tempParentString) Then
                    If CInteger(tempParentString, False) = 0 Then
                        ValveCtrlDataChange = True
                    End If
                End If
            ElseIf LoopNdx = 4 And ValveCtrlDataChange = True And Not String.IsNullOrEmpty(tempString) Then
                FieldLen = 0
                tempString = "0"
            ElseIf LoopNdx = 5 And ValveCtrlDataChange = True And Not String.IsNullOrEmpty(tempString) Then
                FieldLen = 0
                tempString = "None"
            End If

            ' CompareDataString sets ScenarioDS, and data origin is recorded only for a copy whose
            ' value came from the scenario.
            CompareDataString(ActionType, retstr, tempString, tempParentString, ScenarioDS, JctTypeDataSource, FieldLen, ParentFieldLen, 0)
            If ActionType = CopyActionType.ltProjAction_Copy And ScenarioDS = datasourceEnum.datasourceScenario Then
                SetDataOrigin(LoopNdx, ScenarioName)
            End If
            LoopNdx = LoopNdx + 1
        Loop

        'Raw Data Sets  - turn off raw data test checks when performing retrieve action
        '     If both parent and scenario raw data have same origin, use parent type data
        '       (if data is changed by scenario, the parameters MUST be the same type to be merged)
        'Valve Transient Data
        DataNdx = 12
        tempString = COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, ScenarioDS, JctTypeDataSource, ScenarioName)
        retstr = retstr & tempString
        If ActionType = CopyActionType.ltProjAction_Copy And ScenarioDS = datasourceEnum.datasourceScenario Then
            SetDataOrigin(DataNdx, ScenarioName)
        End If

        ' Fields 13 to 25 are absent on a retrieve, so nothing is read for them here.
        If ActionType <> CopyActionType.ltProjAction_Retrieve Then
            LoopNdx = 13
            Do While LoopNdx <= 16
                'True if if next data is ars/fn or ajp/fn
                GetStringData(ScenarioString, IPos, SepType, tempString, FieldLen, True)
                GetStringData(ParentString, ParentPos, SepType, tempParentString, ParentFieldLen, True)
                ' Field 16 is a counter. SetCounterFieldInfo sets CounterNdx, NumCounterPipes and
                ' CounterFieldLen, which CompareVariableDataString below depends on, so it must
                ' run first.
                If LoopNdx = 16 Then
                    ' 20080514 added for WQA events
                    SetCounterFieldInfo(ActionType, CopyActionType.ltProjAction_NewResults, CounterNdx, IPos, ScenarioString, NumCounterPipes, ParentPos, ParentString, SepType, tempString, tempParentString, FieldLen, CounterFieldLen, 0)
                Else
                    CounterFieldLen = 0
                End If

                CompareDataString(ActionType, retstr, tempString, tempParentString, ScenarioDS, JctTypeDataSource, FieldLen, ParentFieldLen, CounterFieldLen)
                If ActionType = CopyActionType.ltProjAction_Copy And ScenarioDS = datasourceEnum.datasourceScenario Then
                    SetDataOrigin(LoopNdx, ScenarioName)
                End If
                LoopNdx = LoopNdx + 1
            Loop

            DataNdx = 917
            CompareVariableDataString(ActionType, CopyActionType.ltProjAction_NewResults, DataNdx, CopyActionType.ltProjAction_NewResults, retstr, CounterNdx, IPos, ScenarioString, NumCounterPipes, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, CounterFieldLen, False, -999)

            'User specified reopen transient parameter
            LoopNdx = 18
            Do While LoopNdx <= 18
                'True if if next data is ars/fn or ajp/fn
                GetStringData(ScenarioString, IPos, SepType, tempString, FieldLen, True)
                GetStringData(ParentString, ParentPos, SepType, tempParentString, ParentFieldLen, True)
                CompareDataString(ActionType, retstr, tempString, tempParentString, ScenarioDS, JctTypeDataSource, FieldLen, ParentFieldLen, 0)
                If ActionType = CopyActionType.ltProjAction_Copy And ScenarioDS = datasourceEnum.datasourceScenario Then
                    SetDataOrigin(LoopNdx, ScenarioName)
                End If
                LoopNdx = LoopNdx + 1
            Loop

            'FCV Data
            'Earlier versions of the control valve data does not have the following data
            'These data are only present in both projects if current version of the project is compatible
            ' within the FCV data
            If ScenarioDataVer <= 1 Or ParentDataVer <= 1 Then
                LoopNdx = 19
                Do While LoopNdx <= 25
                    If ScenarioDataVer <= 1 Then
                        'True if if next data is ars/fn or ajp/fn
                        GetStringData(ScenarioString, IPos, SepType, tempString, FieldLen, True)
                    Else
                        FieldLen = 1
                        tempString = ""
                    End If
                    If ParentDataVer <= 1 Then
                        'True if if next data is ars/fn or ajp/fn
                        GetStringData(ParentString, ParentPos, SepType, tempParentString, ParentFieldLen, True)
                    Else
                        ParentFieldLen = 1
                        tempParentString = ""
                    End If

                    If ScenarioDataVer <= 1 And ParentDataVer <= 1 Then
                        CompareDataString(ActionType, retstr, tempString, tempParentString, ScenarioDS, JctTypeDataSource, FieldLen, ParentFieldLen, 0)
                        If ActionType = CopyActionType.ltProjAction_Copy And ScenarioDS = datasourceEnum.datasourceScenario Then
                            SetDataOrigin(LoopNdx, ScenarioName)
                        End If
                    End If
                    LoopNdx = LoopNdx + 1
                Loop
            End If
        End If

        'Optimization Data
        LoopNdx = 26
        Do While LoopNdx <= 29
            'True if if next data is ars/fn or ajp/fn
            GetStringData(ScenarioString, IPos, SepType, tempString, FieldLen, True)
            GetStringData(ParentString, ParentPos, SepType, tempParentString, ParentFieldLen, True)
            CompareDataString(ActionType, retstr, tempString, tempParentString, ScenarioDS, JctTypeDataSource, FieldLen, ParentFieldLen, 0)
            If ActionType = CopyActionType.ltProjAction_Copy And ScenarioDS = datasourceEnum.datasourceScenario Then
                SetDataOrigin(LoopNdx, ScenarioName)
            End If
            LoopNdx = LoopNdx + 1
        Loop

        ' Scenario data below version 2 carries four extra fields here, which are read so the
        ' monitored data block below starts at the right position. Origin slots 30 to 33 may then
        ' be recorded twice.
        If ScenarioDataVer < 2 Then
            'Some earlier versions did not have the following data types
            If ActionType <> CopyActionType.ltProjAction_Retrieve Then
                LoopNdx = 30
                Do While LoopNdx <= 33
                    'True if if next data is ars/fn or ajp/fn
                    GetStringData(ScenarioString, IPos, SepType, tempString, FieldLen, True)
                    GetStringData(ParentString, ParentPos, SepType, tempParentString, ParentFieldLen, True)
                    CompareDataString(ActionType, retstr, tempString, tempParentString, ScenarioDS, JctTypeDataSource, FieldLen, ParentFieldLen, 0)
                    If ActionType = CopyActionType.ltProjAction_Copy And ScenarioDS = datasourceEnum.datasourceScenario Then
                        SetDataOrigin(LoopNdx, ScenarioName)
                    End If
                    LoopNdx = LoopNdx + 1
                Loop
            End If
        End If

        'MD data
        If ActionType <> CopyActionType.ltProjAction_Retrieve Then
            LoopNdx = 30
            Do While LoopNdx <= 50
                'True if if next data is ars/fn or ajp/fn
                GetStringData(ScenarioString, IPos, SepType, tempString, FieldLen, True)
                GetStringData(ParentString, ParentPos, SepType, tempParentString, ParentFieldLen, True)
                CompareDataString(ActionType, retstr, tempString, tempParentString, ScenarioDS, JctTypeDataSource, FieldLen, ParentFieldLen, 0)
                If ActionType = CopyActionType.ltProjAction_Copy And ScenarioDS = datasourceEnum.datasourceScenario Then
                    SetDataOrigin(LoopNdx, ScenarioName)
                End If
                LoopNdx = LoopNdx + 1
            Loop
        End If

        'Raw Data Sets
        'Add NodeMD data
        If ActionType <> CopyActionType.ltProjAction_Retrieve Then
            DataNdx = 51
            tempString = COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, ScenarioDS, JctTypeDataSource, ScenarioName)
            retstr = retstr & tempString
            If ActionType = CopyActionType.ltProjAction_Copy And ScenarioDS = datasourceEnum.datasourceScenario Then
                SetDataOrigin(DataNdx, ScenarioName)
            End If
        End If

        'Valve Speed vs Loss Data
        If ActionType <> CopyActionType.ltProjAction_Retrieve Then
            DataNdx = 52
            tempString = COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, ScenarioDS, JctTypeDataSource, ScenarioName)
            retstr = retstr & tempString
            If ActionType = CopyActionType.ltProjAction_Copy And ScenarioDS = datasourceEnum.datasourceScenario Then
                SetDataOrigin(DataNdx, ScenarioName)
            End If
        End If

        'Cv Adjusted data following input
        'Cv pct increase for current time period determined at beginning of solution
        'Max control valve pct change for given transient speed
        LoopNdx = 53
        ' Fields 53 to 57 are read for every action type, including retrieve.
        Do While LoopNdx <= 57
            'True if if next data is ars/fn or ajp/fn
            GetStringData(ScenarioString, IPos, SepType, tempString, FieldLen, True)
            GetStringData(ParentString, ParentPos, SepType, tempParentString, ParentFieldLen, True)
            CompareDataString(ActionType, retstr, tempString, tempParentString, ScenarioDS, JctTypeDataSource, FieldLen, ParentFieldLen, 0)
            If ActionType = CopyActionType.ltProjAction_Copy And ScenarioDS = datasourceEnum.datasourceScenario Then
                SetDataOrigin(LoopNdx, ScenarioName)
            End If
            LoopNdx = LoopNdx + 1
        Loop
        If ActionType <> CopyActionType.ltProjAction_Retrieve Then
            'True if current valve control percent is greater than max control valve pct change to reach final control setting
            LoopNdx = 58
            Do While LoopNdx <= 58
                'True if if next data is ars/fn or ajp/fn
                GetStringData(ScenarioString, IPos, SepType, tempString, FieldLen, True)
                GetStringData(ParentString, ParentPos, SepType, tempParentString, ParentFieldLen, True)
                CompareDataString(ActionType, retstr, tempString, tempParentString, ScenarioDS, JctTypeDataSource, FieldLen, ParentFieldLen, 0)
                If ActionType = CopyActionType.ltProjAction_Copy And ScenarioDS = datasourceEnum.datasourceScenario Then
                    SetDataOrigin(LoopNdx, ScenarioName)
                End If
                LoopNdx = LoopNdx + 1
            Loop
            'If temp closing rate exceeds maximum user input rate
            DataNdx = 59
            tempString = COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, ScenarioDS, JctTypeDataSource, ScenarioName)
            retstr = retstr & tempString
            If ActionType = CopyActionType.ltProjAction_Copy And ScenarioDS = datasourceEnum.datasourceScenario Then
                SetDataOrigin(DataNdx, ScenarioName)
            End If
        End If

        'If temp opening rate exceeds maximum user input rate
        LoopNdx = 60
        Do While LoopNdx <= 66
            'True if if next data is ars/fn or ajp/fn
            GetStringData(ScenarioString, IPos, SepType, tempString, FieldLen, True)
            GetStringData(ParentString, ParentPos, SepType, tempParentString, ParentFieldLen, True)
            CompareDataString(ActionType, retstr, tempString, tempParentString, ScenarioDS, JctTypeDataSource, FieldLen, ParentFieldLen, 0)
            If ActionType = CopyActionType.ltProjAction_Copy And ScenarioDS = datasourceEnum.datasourceScenario Then
                SetDataOrigin(LoopNdx, ScenarioName)
            End If
            LoopNdx = LoopNdx + 1
        Loop

        LoopNdx = 67
        Do While LoopNdx <= 69
            'True if if next data is ars/fn or ajp/fn
            GetStringData(ScenarioString, IPos, SepType, tempString, FieldLen, True)
            GetStringData(ParentString, ParentPos, SepType, tempParentString, ParentFieldLen, True)
            ' Field 69 is a counter read with the copy action. Its counter info feeds the
            ' CompareVariableDataString call after this loop.
            If LoopNdx = 69 Then
                ' 20080514 added for WQA events
                SetCounterFieldInfo(ActionType, CopyActionType.ltProjAction_Copy, CounterNdx, IPos, ScenarioString, NumCounterPipes, ParentPos, ParentString, SepType, tempString, tempParentString, FieldLen, CounterFieldLen, 0)
            Else
                CounterFieldLen = 0
            End If

            'True if next data to integers (index 1)
            CompareDataString(ActionType, retstr, tempString, tempParentString, ScenarioDS, JctTypeDataSource, FieldLen, ParentFieldLen, CounterFieldLen)
            If ActionType = CopyActionType.ltProjAction_Copy And ScenarioDS = datasourceEnum.datasourceScenario Then
                SetDataOrigin(LoopNdx, ScenarioName)
            End If
            LoopNdx = LoopNdx + 1
        Loop
        ' DataNdx holds whichever raw data index was set last: 59, or 12 on a retrieve.
        CompareVariableDataString(ActionType, CopyActionType.ltProjAction_NewResults, DataNdx, CopyActionType.ltProjAction_Copy, retstr, CounterNdx, IPos, ScenarioString, NumCounterPipes, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, CounterFieldLen, False, -999)

        LoopNdx = 71
        Do While LoopNdx <= 72
            'True if if next data is ars/fn or ajp/fn
            GetStringData(ScenarioString, IPos, SepType, tempString, FieldLen, True)
            GetStringData(ParentString, ParentPos, SepType, tempParentString, ParentFieldLen, True)
            CompareDataString(ActionType, retstr, tempString, tempParentString, ScenarioDS, JctTypeDataSource, FieldLen, ParentFieldLen, 0)
            If ActionType = CopyActionType.ltProjAction_Copy And ScenarioDS = datasourceEnum.datasourceScenario Then
                SetDataOrigin(LoopNdx, ScenarioName)
            End If
            LoopNdx = LoopNdx + 1
        Loop

        BuildJctTypeScenarioData = retstr
        Exit Function

BuildJctTypeScenarioData_err:

    End Function


    ''' <summary>
    ''' Called at the end of New, after the arrays are sized.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()
        JctTypeName = COMPDATA.JunctionTypeText(jcttypeControlValve)
        mvarMaxNumPipes = 2
        mvarNumMDParameters = 0 'No monitored date by default
        ' This is the default version that BuildJctTypeScenarioData uses when no application
        ' number is given.
        JctTypeVerNum = 9 'Orig 1, 0.60.6 => 2, WQ => 3, WQA => 4, 0.70.3 => 5, 0.70.4 => 6, WQA 0.70.7 => 7, WQA 0.71.xx => 8, WQA  0.80.xx => 9
    End Sub
    Public Sub New()
        MyBase.New()
        ' ReDim (n) makes n+1 elements, so the transient data holds indices 0 to 2 and the event
        ' arrays hold 0 to 1.
        ReDim mvarTransientData(2)
        ReDim mvarRepeatTransient(1)
        ReDim mvarEventParameter(1)
        ReDim mvarEventOperator(1)
        ReDim mvarEventValue(1)
        ReDim mvarEventValueUnits(1)
        ReDim mvarEventFirstLocation(1)
        ReDim mvarEventFirstObject(1)
        ReDim mvarEventSecondLocation(1)
        ReDim mvarEventSecondObject(1)
        ReDim mvarEventFirstObjectIndex(1)
        ReDim mvarEventSecondObjectIndex(1)

        ReDim mvarDataOrigin(30)
        ReDim mvarDataOriginDisplay(30)
        Call Class_Initialize_Renamed()
    End Sub

    ''' <summary>
    ''' Lays out the parameter list as CommonArray(1 to NumBefore), then this valve's 6 codes, then
    ''' CommonArray(NumBefore+1 to NumBefore+NumAfter). Index 0 is unused.
    ''' </summary>
    Public Sub SetMDDefaults(ByRef CommonArray() As Integer, ByRef NumBefore As Integer, ByRef NumAfter As Integer)
        'Allows base junction types such as pumps and controlvalves to access the lists below
        '  which get their first numbers in the Common Array from subclass junction types NumBefore and NumAfter

        If EXE_Mode = True Then
            On Error Resume Next
        End If

        Dim i As Integer
        Dim NumMDparam As Integer

        NumMDparam = 6
        ' For example, NumBefore 2 and NumAfter 3 give 11 parameters, with the valve codes at 3 to
        ' 8 and the later common entries at 9 to 11.
        mvarNumMDParameters = NumBefore + NumMDparam + NumAfter

        ReDim mvarMDParameters(mvarNumMDParameters)

        For i = 1 To NumBefore
            mvarMDParameters(i) = CommonArray(i)
        Next i

        'Arranged from highest to lowest priority (first occurance to last occurance in the INP file - the reverse order of the MI code
        mvarMDParameters(NumBefore + 1) = 101 'SpecialCondition
        mvarMDParameters(NumBefore + 2) = 102 'ValveType
        mvarMDParameters(NumBefore + 3) = 103 'ListSetting
        mvarMDParameters(NumBefore + 4) = 104 'closetype
        mvarMDParameters(NumBefore + 5) = 105 'pipe full open headloss
        ' 137 is jctctrlvlvlistFullOpenXt, the last enum member. The other five codes equal
        ' SpecialCondition through FullOpenLoss.
        mvarMDParameters(NumBefore + 6) = 137 'Xt pipe full open headloss


        For i = 1 To NumAfter
            mvarMDParameters(NumBefore + NumMDparam + i) = CommonArray(NumBefore + i)
        Next i

    End Sub
    ''' <summary>
    ''' Maps old codes 106 to 119 onto the current enum values. Any other code is returned
    ''' unchanged, so 101 to 105 keep their meaning.
    ''' </summary>
    Public Function ConvertI4MDParam(ByVal OldI4Param As Integer) As Integer
        ' The mapping must be applied only once. For example, old 106 becomes 107 (OpenPct), but
        ' 107 read as an old code becomes 126 (PctValues).
        Select Case OldI4Param
            Case 106 'Order of definition in the Common Array in the derived junctions
                ConvertI4MDParam = jctctrlvlvlistItems.jctctrlvlvlistOpenPct
            Case 107
                ConvertI4MDParam = jctctrlvlvlistItems.jctctrlvlvlistPctValues
            Case 108
                ConvertI4MDParam = jctctrlvlvlistItems.jctctrlvlvlistPctControl
            Case 109
                ConvertI4MDParam = jctctrlvlvlistItems.jctctrlvlvlistTransientSpecialCondition
            Case 110
                ConvertI4MDParam = jctctrlvlvlistItems.jctctrlvlvlistRepeatTransient
            Case 111
                ConvertI4MDParam = jctctrlvlvlistItems.jctctrlvlvlistAbsoluteTime
            Case 112
                ConvertI4MDParam = jctctrlvlvlistItems.jctctrlvlvlistFirstEvent
            Case 113
                ConvertI4MDParam = jctctrlvlvlistItems.jctctrlvlvlistSecondEvent
            Case 114
                ConvertI4MDParam = jctctrlvlvlistItems.jctctrlvlvlistOpenTransientData
            Case 115
                ConvertI4MDParam = jctctrlvlvlistItems.jctctrlvlvlistCloseTransientData
            Case 116
                ConvertI4MDParam = jctctrlvlvlistItems.jctctrlvlvlistFirstTransientData
            Case 117
                ConvertI4MDParam = jctctrlvlvlistItems.jctctrlvlvlistDeltaPressureReopen
            Case 118
                ConvertI4MDParam = jctctrlvlvlistItems.jctctrlvlvlistOverrideInfo
            Case 119
                ConvertI4MDParam = jctctrlvlvlistItems.jctctrlvlvlistAlwaysControl
            Case Else
                ConvertI4MDParam = OldI4Param
        End Select
    End Function

    ''' <summary>
    ''' Reads the valve of junction Jct, not this instance. PercentCv is passed by reference, so the
    ''' clamp to 0 to 100 also changes the caller's value.
    ''' </summary>
    Public Function GetMaxControlValveRate(ByRef Jct As Integer, ByRef OpeningOrClosing As Integer, ByRef PercentCv As Single) As Single
        'Assumes a pct set of 0 to 100, not 0 to 1


        'Assume control valve data is in terms of Cv
        ' Use loss type data in frmMain.UpdateJunction if loss data is changed
        'Cannot Determine pressure drop at each time step, therefore, apply pct of Cv opening to obtain pct of Cv	
        Dim MaxControlValveRate As Single
        Dim TempMaxControlValveRate As Single
        Dim IterCnt As Integer

        If PercentCv > 100 Then PercentCv = 100
        If PercentCv < 0 Then PercentCv = 0


        With JctObj(Jct).JControlValve
            MaxControlValveRate = 0
            Select Case OpeningOrClosing
                Case 0 'Closing
                    ' Rows are indexed from 1 and the first row with From >= PercentCv >= To wins.
                    ' For example, 150 clamps to 100 and matches a row from 100 to 50. If no row
                    ' matches, the rate stays 0.
                    For IterCnt = 1 To .NumberofRateDataPoints
                        If PercentCv <= .FromRatePercent(IterCnt) And PercentCv >= .ToRatePercent(IterCnt) Then
                            TempMaxControlValveRate = .MaxUserClosingRate(IterCnt)
                            Exit For
                        End If
                    Next IterCnt
                    ' A loss type of None, or any value of OpeningOrClosing other than 0 or 1,
                    ' returns 0.
                    Select Case .LossType
                        Case CVlossENUM.None
                            'Cannot make assumption
                        Case CVlossENUM.CVLoss
                            MaxControlValveRate = TempMaxControlValveRate
                        Case CVlossENUM.KVLoss
                            ' Kv rates are converted so the result is always in Cv terms.
                            MaxControlValveRate = UNITS.Kv_To_Cv(TempMaxControlValveRate)
                    End Select
                Case 1 'Opening
                    For IterCnt = 1 To .NumberofRateDataPoints
                        If PercentCv <= .FromRatePercent(IterCnt) And PercentCv >= .ToRatePercent(IterCnt) Then
                            TempMaxControlValveRate = .MaxUserOpeningRate(IterCnt)
                            Exit For
                        End If
                    Next IterCnt
                    Select Case .LossType
                        Case CVlossENUM.None
                            'Cannot make assumption
                        Case CVlossENUM.CVLoss
                            MaxControlValveRate = TempMaxControlValveRate
                        Case CVlossENUM.KVLoss
                            MaxControlValveRate = UNITS.Kv_To_Cv(TempMaxControlValveRate)
                    End Select
            End Select
        End With

        GetMaxControlValveRate = MaxControlValveRate

    End Function

    ''' <summary>
    ''' Releases the monitored data store and the open percent data.
    ''' </summary>
    Private Sub Class_Terminate_Renamed()
        'Must destroy all the variable data types in each class
        'Abstract initalized variables
        mvarMDStore = Nothing
        ClearAllOpenPctData(True)
    End Sub

    ''' <summary>
    ''' Returns 0 for an empty group name, a cost type not listed here, or any exception. The name
    ''' comes from the parent junction at ParentJctIndex.
    ''' </summary>
    Friend Function GetMaxCostGroupIndex(ByVal LocalCostType As optobjCostTypeEnum) As Integer
        'Returns the link's data sets index number for the group name associated with the link's maximum cost CV fraction
        Dim LocalGroupNdx As Integer
        LocalGroupNdx = 0
        Try
            Dim LocalGroupName As String = JctObj(ParentJctIndex).GetMaxCostGroup(LocalCostType)
            If Not EmptyString(LocalGroupName) Then
                Select Case LocalCostType
                    Case optobjCostTypeEnum.optobjCostTypeMaterial
                        LocalGroupNdx = COMPDATA.WkspGroups.GetGroupNameIndex(LocalGroupName, CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial)
                    Case optobjCostTypeEnum.optobjCostTypeInstallation
                        LocalGroupNdx = COMPDATA.WkspGroups.GetGroupNameIndex(LocalGroupName, CGroup.grouptypeEnum.grouptypeMaxCostCVInstall)
                    Case optobjCostTypeEnum.optobjCostTypeMaintenance
                        LocalGroupNdx = COMPDATA.WkspGroups.GetGroupNameIndex(LocalGroupName, CGroup.grouptypeEnum.grouptypeMaxCostCVMaint)
                End Select
            End If
            GetMaxCostGroupIndex = LocalGroupNdx
        Catch aException As Exception
            GetMaxCostGroupIndex = 0
        End Try
    End Function

    Private Function GetTransientEventHeaders() As List(Of String)

        Dim aList As New List(Of String)

        ' When TransientParameter_Cv is 0, only GPV, TCV, FCV and PBV get a third header column;
        ' other valve types get just Data Point and Time.
        If TransientParameter_Cv = 0 Then  'Valve Data
            aList.Add("Data" & vbCrLf & "Point")
            aList.Add("Time")
            If PctDependentValues = ctlvlvPctorigEnum.PctDependentValuesOff Then
                Select Case ValveType
                    Case jcTCVTypeEnum.gpv, jcTCVTypeEnum.tcv
                        aList.Add("Ctrl Pressure")
                    Case jcTCVTypeEnum.fcv
                        aList.Add("Mass Flow")
                    Case jcTCVTypeEnum.pbv
                        aList.Add("DP")
                End Select
            Else
                Select Case ValveType
                    Case jcTCVTypeEnum.gpv, jcTCVTypeEnum.tcv
                        aList.Add("% Ctrl Press. " & vbCrLf & "of Steady State")
                    Case jcTCVTypeEnum.fcv
                        aList.Add("% Mass Flow " & vbCrLf & "of Steady State")
                    Case jcTCVTypeEnum.pbv
                        aList.Add("% DP " & vbCrLf & "of Steady State")
                End Select
            End If
        Else
            aList.Add("Data" & vbCrLf & "Point")
            aList.Add("Time")
            'Need to determine current cv or kv data, use loss type
            Select Case LossType
                Case CVlossENUM.None
                    aList.Add("Cv")
                Case CVlossENUM.CVLoss
                    aList.Add("Cv")
                Case CVlossENUM.KVLoss
                    aList.Add("Kv")
                Case Else
                    aList.Add("Cv")
            End Select
        End If

        GetTransientEventHeaders = aList

    End Function

End Class
