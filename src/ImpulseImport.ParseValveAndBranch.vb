Option Strict Off
Option Explicit On

Partial Module ImpulseImport
#Region "JCT TYPE"
#Region "VALVE"
    ''' <summary>
    ''' Values are read in a fixed order from DataString, each read advancing IPos. Every field must
    ''' be read even when it is not kept, or all later fields are misaligned.
    ''' </summary>
    Private Sub ParseJctTypeDataValve(ByRef LocalJctObj As CJctCommon, ByRef DataString As String, ByRef IPos As Integer, ByRef SepType As Integer, ByRef CustomJctDataOnly As Boolean, ByRef DataStringVersion As Integer, ByRef ErrFlag As Integer)

        'Imports are assumed to be for Valve junction object data.
        'If the user chooses the default source then reset the add loss
        'to None.  This change will be an issue for all imports of version
        'before data format version 1.  Imports of version 1 or later will
        'check to see if the custom name of the junction needs to be set
        'to None.

        If EXE_Mode Then On Error Resume Next
        Dim LVL As Integer
        Dim bTmp As Boolean
        Dim TempInt As Integer
        Dim TempSng As Single
        Dim TempStr As String
        Dim JctValve As CJctValve

        JctValve = LocalJctObj.JValve
        With JctValve
            ' The load flag is raised before the fields are assigned and lowered at the end of
            ' this routine.
            .SetLoadFlagForObj(-1)
            'exit_type
            Call GetIntegerData(DataString, IPos, SepType, TempInt, ErrFlag)
            .ExitType = TempInt
            'loss_type
            Call GetIntegerData(DataString, IPos, SepType, TempInt, ErrFlag)
            ' Loss types above 1 are stored as 1; lower values are kept as read.
            If TempInt > 1 Then TempInt = 1
            .LossType = TempInt
            'pressure_type
            Call GetIntegerData(DataString, IPos, SepType, TempInt, ErrFlag)
            .PressureType = TempInt
            'pressure_units
            Call GetStringData(DataString, IPos, SepType, TempStr, ErrFlag, True)
            .PressureUnits = TempStr
            'flow_type
            Call GetIntegerData(DataString, IPos, SepType, TempInt, ErrFlag)
            .FlowType = TempInt
            'flow_units
            Call GetStringData(DataString, IPos, SepType, TempStr, ErrFlag, True)
            .FlowUnits = TempStr

            'max_graph_x
            Call GetSingleData(DataString, IPos, SepType, TempSng, ErrFlag)
            .MaxGraphX = TempSng
            'curve_fit_type
            Call GetIntegerData(DataString, IPos, SepType, TempInt, ErrFlag)
            .CurveFitType = TempInt
            'num_curvefit_consts
            Call GetIntegerData(DataString, IPos, SepType, TempInt, ErrFlag)
            .NumCurveFitConsts = TempInt
            'curve_fit_constants
            For LVL = 0 To .NumCurveFitConsts - 1
                Call GetSingleData(DataString, IPos, SepType, TempSng, ErrFlag)
                .CurveFitConstant(LVL) = TempSng
            Next LVL
            'backpressure_type
            Call GetIntegerData(DataString, IPos, SepType, TempInt, ErrFlag)
            .BackPressureType = TempInt
            'backpressure
            Call GetSingleData(DataString, IPos, SepType, TempSng, ErrFlag)
            .BackPressure = TempSng
            Call GetStringData(DataString, IPos, SepType, TempStr, ErrFlag, True)
            .BackPressureUnits = TempStr
            'loss_value
            Call GetSingleData(DataString, IPos, SepType, TempSng, ErrFlag)
            .LossValueUser = TempSng
            'base_area_type
            Call GetIntegerData(DataString, IPos, SepType, TempInt, ErrFlag)
            .BaseAreaType = TempInt
            'base_area_value
            Call GetSingleData(DataString, IPos, SepType, TempSng, ErrFlag)
            .BaseAreaValue = TempSng
            'base_area_units
            Call GetStringData(DataString, IPos, SepType, TempStr, ErrFlag, True)
            .BaseAreaUnits = TempStr
            'd5_decision
            Call GetIntegerData(DataString, IPos, SepType, TempInt, ErrFlag)
            .ValveSource = TempInt
            Call GetIntegerData(DataString, IPos, SepType, TempInt, ErrFlag)
            .AddLossID = TempInt
            ' For data versions 0 and 1 a handbook source stores an index, which is converted to
            ' an ID, and a parent junction with index above 0 gets the custom name "None". Version
            ' 0 with any other source is reset to a user value with no added loss.
            If (DataStringVersion <= 1) And .ValveSource = valveSourceEnum.valveSourceHandbook Then
                .AddLossID = GetIDFromF5AddLossIndex(.AddLossID)
                If .ParentJctIndex > 0 Then JctObj(.ParentJctIndex).CustomName = "None"
            ElseIf (DataStringVersion = 0) Then
                .ValveSource = valveSourceEnum.valveSourceUser
                .AddLossID = 0
            End If

            ' An ID that does not resolve to an index, giving 0, falls back to a user source with
            ' ID 0 so no dangling reference is kept.
            If .AddLossID > 0 Then
                .AddLossIndex = AddLossMgr.GetAddLossIndex(.AddLossID)
                If .AddLossIndex = 0 Then
                    .ValveSource = valveSourceEnum.valveSourceUser
                    .AddLossID = 0
                End If
            Else
                .AddLossIndex = 0
            End If

            'Pct change
            Call GetIntegerData(DataString, IPos, SepType, TempInt, ErrFlag)
            .PctDependentValues = TempInt
            'transient variables
            Call GetIntegerData(DataString, IPos, SepType, TempInt, ErrFlag)
            .TransientSpecialCondition = TempInt
            Call GetIntegerData(DataString, IPos, SepType, TempInt, ErrFlag)
            .RepeatTransient(0) = TempInt
            Call GetIntegerData(DataString, IPos, SepType, TempInt, ErrFlag)
            .RepeatTransient(1) = TempInt
            Call GetIntegerData(DataString, IPos, SepType, TempInt, ErrFlag)
            .AbsoluteTime = TempInt
            For LVL = 0 To 1
                'operator
                Call GetIntegerData(DataString, IPos, SepType, TempInt, ErrFlag)
                ' Event parameter codes 20 and 21 are stored as 26 and 27, and other codes pass
                ' through. The branch parser applies the same mapping, and the two must stay in
                ' step.
                If (TempInt = 20) Then
                    TempInt = 26
                ElseIf (TempInt = 21) Then
                    TempInt = 27
                End If
                .EventParameter(LVL) = TempInt
                Call GetIntegerData(DataString, IPos, SepType, TempInt, ErrFlag)
                .EventOperator(LVL) = TempInt
                Call GetSingleData(DataString, IPos, SepType, TempSng, ErrFlag)
                .EventValue(LVL) = TempSng
                Call GetStringData(DataString, IPos, SepType, TempStr, ErrFlag, True)
                .EventValueUnits(LVL) = TempStr
                Call GetIntegerData(DataString, IPos, SepType, TempInt, ErrFlag)
                .EventFirstLocation(LVL) = TempInt
                Call GetIntegerData(DataString, IPos, SepType, TempInt, ErrFlag)
                .EventFirstObject(LVL) = TempInt
                Call GetIntegerData(DataString, IPos, SepType, TempInt, ErrFlag)
                .EventSecondLocation(LVL) = TempInt
                Call GetIntegerData(DataString, IPos, SepType, TempInt, ErrFlag)
                .EventSecondObject(LVL) = TempInt
            Next LVL

            ' Each transient data set is cleared before it is parsed into, set 0 first and then
            ' set 1, matching the record order.
            .ClearAllTransientData(0, False, 1)
            .TransientData(0).ParseDataSetData(DataString, IPos, True)
            .ClearAllTransientData(1, False, 1)
            .TransientData(1).ParseDataSetData(DataString, IPos, True)

            'Overrides for first three values which do not allow transients
            Call GetBooleanData(DataString, IPos, SepType, bTmp, ErrFlag)   'VariableUseRawDataFirstInput not allowed to vary
            Call GetIntegerData(DataString, IPos, SepType, TempInt, ErrFlag)    'VariableHasOffEventTransient not allowed to vary
            Call GetSingleData(DataString, IPos, SepType, TempSng, ErrFlag)     'PctOpen not allowed to vary
            .PctOpen = TempSng
            'VariableNumberOfOpenPctSteps not allowed to vary
            .ClearAllOpenPctData(False)

            ' Open percent data is cleared just before this parse so no earlier steps remain.
            .OpenPctInfo.ParseDataSetData(DataString, IPos, True)
            .GroveFlexflowUsed = False

            ' bTmp still holds the value discarded above, so it is cleared before this read.
            bTmp = False
            Call GetBooleanData(DataString, IPos, SepType, bTmp, ErrFlag)
            ' This routine only sets GroveFlexFlo and never clears it, so a True from any valve
            ' stays True across later calls.
            If (bTmp) Then GroveFlexFlo = True


        End With
        JctValve = Nothing

        ' The load flag is cleared through LocalJctObj, because the local reference was released
        ' just above.
        With LocalJctObj.JValve
            .SetLoadFlagForObj(0)
        End With

    End Sub

#End Region

#Region "PUMP"


    '===================================================================================================================
    '   SEARCHES THROUGH THE PUMP PORTION OF THE DATA STRING AND BUILDS A STRING CONTAINING THE PUMP DATA THAT SHOULD
    '       BE SAVED AS JUNCTION TYPE INFORMATION.
    '   THE LOGIC USED IS SIMILAR TO THAT USED TO BUILD COMPONENT TYPE CHANGE DATA WHICH IS DISCUSSED IN THAT FUNCTION.
    '   SEE THE FUNCTION BuildCompTypeScenarioDataPump FOR A MORE DETAILED DESCRIPTION.
    '===================================================================================================================
    Private Function BuildJctTypeScenarioDataPump(ByRef ActionType As Integer,
                                                  ByRef IPos As Integer, ByRef ScenarioString As String,
                                                  ByRef NumScenarioPipes As Integer,
                                                  ByRef ParentPos As Integer, ByRef ParentString As String,
                                                  ByRef NumParentPipes As Integer,
                                                  ByRef SepType As Integer, ByRef JctTypeDataSource As datasourceEnum,
                                                  Optional ByRef ScenarioName As String = "", Optional ByRef ScenarioAppNum As Integer = -1,
                                                  Optional ByRef ScenarioDataVer As Integer = 0, Optional ByRef ParentAppNum As Integer = 0, Optional ByRef ParentDataVer As Integer = 0) As String

        ' Builds the pump junction type string by reading the scenario string from IPos and the
        ' parent string from ParentPos side by side. Both positions are ByRef and advance as
        ' values are read.
        If EXE_Mode Then On Error Resume Next

        Dim TempInt As Integer
        Dim ScenarioAdd As datasourceEnum
        Dim TempStr As String
        Dim SPos As Integer
        Dim TStrScenario As String
        Dim ScenarioNumPipes As Integer
        Dim ParentNumPipes As Integer
        Dim ParentTempStr As String
        Dim ConfigMismatch As Boolean
        Dim NumScen As Integer
        Dim ConfigScenarioAdd As datasourceEnum
        Dim ConfigScenarioSPos As Integer
        Dim ConfigParentSPos As Integer
        Dim Config As CPumpConfiguration
        Dim ErrFlag As Integer
        Dim ParentErrFlag As Integer
        Dim LineNum As Integer

        'VARIABLE DEFINTIONS
        'ParentPos      POSITION IN THE AMS STRING
        'IPos       POSITION IN THE COMBINED SCENARIO AMS STRING

        ''LINE NUMBERS
        '   1   PREFERENCE SETTING
        '   2   JUNCTION LOSS SETTING
        '   3   FLOW RATE UNITS
        '   4   PRESSURE UNITS
        '   5   PUMP MAX FLOW RATE UNITS
        '   6   PUMP MAX HEAD UNITS
        '   7   PUMP DIAMETER
        '   8   NUMBER OF PUMPS
        '   9   PUMP GPM
        '   10  FLUID FLOW RATE UNITS
        '   11  PUMP USE TYPE
        '   12  NUMBER OF DEFINED PUMPS
        '   13  FIRST PUMP CONFIGURATION


        TempStr = ""

        ConfigMismatch = False
        For LineNum = 1 To 12

            Call GetStringData(ScenarioString, IPos, SepType, TStrScenario, ErrFlag, True)
            Call GetStringData(ParentString, ParentPos, SepType, ParentTempStr, ParentErrFlag, True)
            If LineNum = 12 Then

                SPos = TempStr.Length + 1

                If (ActionType = 3) Then
                    TempInt = 0
                Else
                    TempInt = 1
                End If
                ' When the scenario value could not be read, the parent's count stands in for the
                ' scenario count.
                If ErrFlag <> 0 Then
                    ScenarioNumPipes = CInteger(ParentTempStr, False)
                Else
                    ScenarioNumPipes = CInteger(TStrScenario, False)
                End If
                ParentNumPipes = CInteger(ParentTempStr, False)

            ElseIf LineNum = 1 Then
                'SET FLAG IF PREFS SAY IDENTICAL (-1)
                If (ErrFlag = -1 And ParentTempStr = "0") Then
                    ConfigMismatch = True
                End If

            Else

                TempInt = 0

            End If

            Call CompareDataString(ActionType, TempStr, TStrScenario, ParentTempStr, ScenarioAdd, JctTypeDataSource, ErrFlag,
                                   ParentErrFlag, TempInt)

        Next LineNum

        Config = New CPumpConfiguration


        ' The scenario count is compared by absolute value, so a scenario count of -3 against a
        ' parent count of 3 takes the Else branch.
        If (Math.Abs(ScenarioNumPipes) <> ParentNumPipes) Then 'REDEFINITION OF CONFIGURATION DATA HAS OCCURRED

            'THE DATA WAS IDENTICAL SINCE THERE WAS NO PROMPT.  THE NUMBER OF DEFINED PUMPS IS THE NUMBER OF
            '   ENTRIES IN THE GROVE 1.0 DATA FOR THE IDENTICAL PIPE.

            '======================================================================================================================
            '   CHANGE FOR VERSION 8.3 - BECAUSE NEW CONFIGURATION INDICES CONTAIN GAPS, THE BUILD ROUTINE MUST PASS A
            '       LARGE NUMBER AS THE ID OF EACH CONFIGURATION TO PREVENT REINDEXING.
            '   CONFIGURATION NUMBERS ARE STILL STORED IN THE GROVE 1.0 DATA.
            '======================================================================================================================
            If ConfigMismatch Then        'IF "SET IDENTICAL ACTIONS" WAS SELECTED}
                ' ConfigMismatch stays set only when the scenario defines no configurations and
                ' the parent does. In every other case the scenario's configurations are used.
                If ScenarioNumPipes = 0 And ParentNumPipes > 0 Then    'Scenario defined no configurations but ams did
                    GoTo AddConfigData_Goto1
                Else
                    ConfigMismatch = False
                End If
            End If
AddConfigData_Goto1:

            ' Every scenario configuration is parsed so IPos ends past the block, but each is
            ' appended only when ConfigMismatch is false. The parent loop below does the opposite,
            ' so exactly one side's configurations reach the output.
            For LineNum = 1 To Math.Abs(ScenarioNumPipes)

                Call Config.ParseData(ScenarioString, IPos, SepType, ScenarioDataVer, ErrFlag)
                If Not ConfigMismatch Then
                    TempStr = TempStr & Config.BuildData(9999)
                End If

            Next LineNum

            For LineNum = 1 To ParentNumPipes
                Call Config.ParseData(ParentString, ParentPos, SepType, ParentDataVer, ErrFlag)
                If ConfigMismatch Then
                    TempStr = TempStr & Config.BuildData(9999)
                End If
            Next LineNum

            ' This branch always marks the data as coming from the scenario, even when the
            ' parent's configurations were the ones appended.
            JctTypeDataSource = datasourceEnum.datasourceScenario

        Else

            'THIS ROUTINE IS CALLED WHEN THE USER CHOSE TO RETAIN THE AMS JUNCTION TYPE CONFIGURATION INFORMATION.
            '   IN THIS CASE, WHAT WE WISH TO DO IS SCAN THROUGH THOSE AMS CONFIGURATIONS UNTIL WE FIND A CHANGE.
            '   BY A CHANGE, WE MEAN THAT A DIFFERENT SETTING WAS CHOSEN OR A CONFIGURATION WAS CHANGED.
            'CLEARLY, ONCE THE USER HAD MODIFIED THE JUNCTION CONFIGURATION DATA, ANY OTHER CONFIGURATIONS ARE CONSIDERED
            '   MISMATCHED.

            ConfigScenarioAdd = datasourceEnum.datasourceParent

            ' Both positions are saved at the start of the configuration blocks. Once a differing
            ' configuration is found, the two strings can then be rewound and read again from the
            ' first configuration.
            ConfigScenarioSPos = IPos          'SAVES POSITION IN GROVE 1.0 STRING
            ConfigParentSPos = ParentPos

            For NumScen = 1 To ParentNumPipes

                'TempStr and JctTypeDataSource hold the output while TStrScenario (not used here) and ScenarioAdd are left default
                TempStr = TempStr & Config.BuildConfigScenarioData(ActionType, IPos, ScenarioString,
                                                                   ParentPos, ParentString, SepType, ConfigScenarioAdd, ScenarioName,
                                                                   ScenarioAppNum, ScenarioDataVer, ParentAppNum, ParentDataVer)

                ' For action types 2 and 3 the scan stops at the first configuration taken from
                ' the scenario. Other action types go through every parent configuration.
                If ConfigScenarioAdd = datasourceEnum.datasourceScenario And (ActionType = 2 Or ActionType = 3) Then
                    Exit For
                End If

            Next NumScen

            'A MISMATCH IN THE CONFIGURATION INFORMATION WAS FOUND
            If ConfigScenarioAdd = datasourceEnum.datasourceScenario And (ActionType = 2 Or ActionType = 3) Then

                'BUILDS THE STRING FROM THE DATA USED IF A MISMATCH WAS FOUND
                JctTypeDataSource = datasourceEnum.datasourceScenario
                ' Cuts the output back to SPos characters, which drops the pump count and any
                ' configuration text the scan appended, then writes the scenario count. With a
                ' 40-character prefix, SPos is 41 and the first 41 characters are kept.
                TempStr = TempStr.Substring(0, SPos) & ToSTR(ScenarioNumPipes)

                'RESETS POINTER TO SCENARIO JUNCTION TYPEDS
                IPos = ConfigScenarioSPos

                'NOW BUILD THE CONFIGURATION DATA USED IN COMPONENT TYPE
                '   ASSEMBLAGE FOR THE SCENARIO
                For NumScen = 1 To Math.Abs(ScenarioNumPipes)
                    Call Config.ParseData(ScenarioString, IPos, SepType, ScenarioDataVer, ErrFlag)
                    TempStr = TempStr & Config.BuildData(9999)
                Next NumScen

                'RESETS POINTER TO PARENT JUNCTION TYPEDS
                ParentPos = ConfigParentSPos
                ' Parent configurations are parsed again only to move ParentPos past them, and
                ' nothing is appended.
                For NumScen = 1 To ParentNumPipes
                    Call Config.ParseData(ParentString, ParentPos, SepType, ParentDataVer, ErrFlag)

                Next NumScen

            End If

        End If
        Config = Nothing

        'readjust pointers
        For LineNum = 14 To 56
            Call GetStringData(ScenarioString, IPos, SepType, TStrScenario, ErrFlag, True)
            Call GetStringData(ParentString, ParentPos, SepType, ParentTempStr, ParentErrFlag, True)
            Call CompareDataString(ActionType, TempStr, TStrScenario, ParentTempStr, ScenarioAdd, JctTypeDataSource, ErrFlag, ParentErrFlag, 0)
        Next LineNum

        LineNum = 57
        ' This raw data set is merged by the scenario manager instead of value by value. The
        ' LineNum assignments only label the step.
        TStrScenario = COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, ScenarioAdd, JctTypeDataSource, ScenarioName)
        TempStr = TempStr & TStrScenario

        LineNum = 58
        TStrScenario = COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, ScenarioAdd, JctTypeDataSource, ScenarioName)
        TempStr = TempStr & TStrScenario

        For LineNum = 59 To 67
            Call GetStringData(ScenarioString, IPos, SepType, TStrScenario, ErrFlag, True)
            Call GetStringData(ParentString, ParentPos, SepType, ParentTempStr, ParentErrFlag, True)
            Call CompareDataString(ActionType, TempStr, TStrScenario, ParentTempStr, ScenarioAdd, JctTypeDataSource, ErrFlag, ParentErrFlag, 0)
        Next LineNum

        LineNum = 68
        TStrScenario = COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, ScenarioAdd, JctTypeDataSource, ScenarioName)
        TempStr = TempStr & TStrScenario

        For LineNum = 69 To 74
            Call GetStringData(ScenarioString, IPos, SepType, TStrScenario, ErrFlag, True)
            Call GetStringData(ParentString, ParentPos, SepType, ParentTempStr, ParentErrFlag, True)
            Call CompareDataString(ActionType, TempStr, TStrScenario, ParentTempStr, ScenarioAdd, JctTypeDataSource, ErrFlag, ParentErrFlag, 0)
        Next LineNum
        '======================================================================================================================

        BuildJctTypeScenarioDataPump = TempStr

    End Function


    ''' <summary>
    ''' Per-pipe losses and the transient data are present only when CustomJctDataOnly is false. A
    ''' custom-only record holds just the four boundary values.
    ''' </summary>
    Private Sub ParseJctTypeDataBranch(ByRef LocalJctObj As CJctCommon, ByRef DataString As String, ByRef IPos As Integer, ByRef SepType As Integer, ByRef CustomJctDataOnly As Boolean, ByRef DataStringVersion As Integer, ByRef ErrFlag As Integer, Optional ByRef ConvertFromVer As Single = 0)

        If EXE_Mode Then On Error Resume Next
        Dim LVL As Integer
        Dim i As Integer
        Dim TempInt As Integer
        Dim TempSng As Single
        Dim TempStr As String
        Dim JctBranch As CJctBranch

        JctBranch = LocalJctObj.JBranch

        With JctBranch

            If Not CustomJctDataOnly Then

                ' Pipes are indexed from 1. NumJctTypePipes is not in the record and must be set
                ' before this call, and a count of 0 reads nothing.
                For i = 1 To .NumJctTypePipes
                    'K In
                    Call GetSingleData(DataString, IPos, SepType, TempSng, ErrFlag)
                    .K_In(i) = TempSng
                    'K Out
                    Call GetSingleData(DataString, IPos, SepType, TempSng, ErrFlag)
                    .K_Out(i) = TempSng
                    'Elevation Change
                    Call GetSingleData(DataString, IPos, SepType, TempSng, ErrFlag)
                    .ElevationDelta(i) = TempSng
                Next i

            End If

            Call GetIntegerData(DataString, IPos, SepType, TempInt, ErrFlag)
            .BoundaryFlowType = TempInt

            Call GetSingleData(DataString, IPos, SepType, TempSng, ErrFlag)
            .BoundaryFlow = TempSng

            Call GetStringData(DataString, IPos, SepType, TempStr, ErrFlag, True)
            .BoundaryFlowUnits = TempStr

            Call GetStringData(DataString, IPos, SepType, TempStr, ErrFlag, True)
            .ElevationDeltaUnits = TempStr

            If Not CustomJctDataOnly Then

                ' Percent change calculations
                Call GetIntegerData(DataString, IPos, SepType, TempInt, ErrFlag)
                .PctDependentValues = TempInt
                ' TempInt is preloaded with the current value, so the assignment below writes that
                ' value back whenever the read leaves TempInt unchanged.
                TempInt = .TransientSpecialCondition
                Call GetIntegerData(DataString, IPos, SepType, TempInt, ErrFlag)
                .TransientSpecialCondition = TempInt
                '
                'Transient variables
                '
                Call GetIntegerData(DataString, IPos, SepType, TempInt, ErrFlag)
                .RepeatTransient(0) = TempInt
                Call GetIntegerData(DataString, IPos, SepType, TempInt, ErrFlag)
                .RepeatTransient(1) = TempInt
                ' Preloaded for the same reason as TransientSpecialCondition.
                TempInt = .AbsoluteTime
                Call GetIntegerData(DataString, IPos, SepType, TempInt, ErrFlag)
                .AbsoluteTime = TempInt

                For LVL = 0 To 1
                    'operator
                    Call GetIntegerData(DataString, IPos, SepType, TempInt, ErrFlag)
                    If (TempInt = 20) Then
                        TempInt = 26
                    ElseIf (TempInt = 21) Then
                        TempInt = 27
                    End If
                    .EventParameter(LVL) = TempInt
                    Call GetIntegerData(DataString, IPos, SepType, TempInt, ErrFlag)
                    .EventOperator(LVL) = TempInt
                    Call GetSingleData(DataString, IPos, SepType, TempSng, ErrFlag)
                    .EventValue(LVL) = TempSng
                    Call GetStringData(DataString, IPos, SepType, TempStr, ErrFlag, True)
                    .EventValueUnits(LVL) = TempStr
                    Call GetIntegerData(DataString, IPos, SepType, TempInt, ErrFlag)
                    .EventFirstLocation(LVL) = TempInt
                    Call GetIntegerData(DataString, IPos, SepType, TempInt, ErrFlag)
                    .EventFirstObject(LVL) = TempInt
                    Call GetIntegerData(DataString, IPos, SepType, TempInt, ErrFlag)
                    .EventSecondLocation(LVL) = TempInt
                    Call GetIntegerData(DataString, IPos, SepType, TempInt, ErrFlag)
                    .EventSecondObject(LVL) = TempInt
                Next LVL

                .ClearAllTransientData(0, False)
                .TransientData(0).ParseDataSetData(DataString, IPos, True)
                .ClearAllTransientData(1, False)
                .TransientData(1).ParseDataSetData(DataString, IPos, True)

            End If

        End With
        JctBranch = Nothing

    End Sub

#End Region
#End Region

End Module
