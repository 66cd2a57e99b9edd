' Merges a pump junction's type-specific data from a scenario string and its parent string into
' one output string, field by field, and maps the junction's control type onto control flags.
' BuildJctTypeScenarioData walks both delimited strings together with two ByRef cursors, IPos and
' ParentPos, reading each field with GetStringData. CompareDataString picks and appends each value
' and updates JctTypeDataSource, while nested blocks go to CPumpConfiguration,
' SetCounterFieldInfo/CompareVariableDataString and the scenario manager's
' BuildRawDataScenarioData. Every read must match the field layout of its string, including the
' data-version gates, or every later field shifts. UpdateControlSettings sets three control-kind
' flags and IsPumpControlling from mvarControlType, then refreshes density-dependent values.
Option Strict Off
Option Explicit On

Imports System.Math

Partial Friend Class CJctPump

#Region "Variable Declarations"
#Region "Local Storage(mvar) Variables"


#End Region
#End Region

    '==========================================================
    Public Function BuildJctTypeScenarioData(ByRef ActionType As Integer, ByRef IPos As Integer, ByRef ScenarioString As String, ByRef NumScenarioPipes As Integer, ByRef ParentPos As Integer, ByRef ParentString As String, ByRef NumParentPipes As Integer, ByRef SepType As Integer, ByRef JctTypeDataSource As datasourceEnum, Optional ByRef ScenarioName As String = "", Optional ByRef ScenarioAppNum As Integer = -1, Optional ByRef ScenarioDataVer As Integer = 0, Optional ByRef ParentAppNum As Integer = 0, Optional ByRef ParentDataVer As Integer = 0, Optional ByVal CurrentBuildVer As Integer = -1) As String
        '----------------------------------------------------------------
        'DESCRIPTION: Build Junction Type-specific data from scenario data
        'ActionTypes:
        ' ActionType = 1 - pass non-scenario data to scenario data
        '  ActionType = 2 - update scenario with parent values
        '  ActionType = 3 - update parent with current scenario values

        'JctTypeDataSource(out) - the data source for the junction type data: parent or scenario
        '   OutScenarioString - junction type data for scenario
        '-----------------------------------------------------------------
        Dim OutStringScenarioCountPos As Integer
        ' Last argument to CompareDataString: 1 only for the pump-count slot 13 when ActionType is
        ' not 3, whatever SetCounterFieldInfo leaves in it for slots 18 and 44, and 0 for other
        ' fields.
        Dim DatasourceOriginCalc As Integer
        Dim Value1 As String
        Dim Value2 As String
        Dim Delta1 As Integer
        ' Pump count taken from the parent's slot 13; it is also the number of pump definitions
        ' parsed from ParentString.
        Dim NumPumpsSC As Integer
        ' Pump count from the parent when the scenario's slot-13 flag is nonzero, else from the
        ' scenario; its absolute value is the number of pump definitions parsed from
        ' ScenarioString, and a negative value affects CompareFlag.
        Dim NumPumpsPC As Integer
        ' Parent's slot-12 value, kept so the mismatch branch can rewrite that field from the
        ' parent.
        Dim ParentSlot12Value As Integer
        ' Output length saved just before slot 13 is appended; the equal-count rebuild truncates
        ' back to it and rewrites the count.
        Dim NumPumpsPos As Integer
        Dim SlotNumber As Integer
        ' Per-field flags returned by GetStringData for the scenario and the parent; only the
        ' scenario flag drives branching here.
        Dim DSEScenario As Integer
        Dim DSEParent As Integer
        Dim DataSourceOut As datasourceEnum
        Dim PumpDataSource As datasourceEnum
        Dim Pos1 As Integer
        Dim Pos2 As Integer
        ' Set from the slot-1 test; when it survives the pump-count check, the parent's pump list
        ' is written instead of the scenario's.
        Dim CompareFlag As Boolean
        Dim StrOutput As String
        Dim PumpData As CPumpConfiguration


        ' In EXE_Mode a failing statement is skipped and execution resumes at the next, so the
        ' result can be built from partly read fields.
        If EXE_Mode Then On Error Resume Next
        StrOutput = ""
        CompareFlag = False
        ' Both version arguments are ByRef, so the caller sees them overwritten too; with the
        ' default ScenarioAppNum of -1 they become JctTypeVerNum, which then decides the version
        ' gates at fields 52-60 and 139-146.
        If ScenarioAppNum < 0 Then
            ScenarioDataVer = JctTypeVerNum  'if data is appended or merged from non-ICM .dat file then set data version sames as this version since data is saved in current version
            ParentDataVer = JctTypeVerNum
        End If
        ' Version in which every rebuilt pump definition is written by BuildData.
        If CurrentBuildVer < 0 Then CurrentBuildVer = JctTypeVerNum

        ' Slots 1-13 are the fixed header; each slot advances both cursors by one field.
        For SlotNumber = 1 To 13
            Call GetStringData(ScenarioString, IPos, SepType, Value1, DSEScenario, True)
            Call GetStringData(ParentString, ParentPos, SepType, Value2, DSEParent, True)
            If SlotNumber = 13 Then
                'field #13 - number of pumps in scenario definition
                NumPumpsPos = StrOutput.Length + 1    'save location in output string
                If ActionType = 3 Then
                    DatasourceOriginCalc = 0
                Else
                    DatasourceOriginCalc = 1
                End If

                ' Example: scenario flag 0 with scenario "2" and parent "3" gives NumPumpsPC = 2
                ' and NumPumpsSC = 3; a nonzero flag would give 3 and 3.
                If DSEScenario <> 0 Then
                    NumPumpsPC = CInteger(Value2, False)
                Else
                    NumPumpsPC = CInteger(Value1, False)
                End If
                NumPumpsSC = CInteger(Value2, False)

            ElseIf SlotNumber = 1 Then
                ' CompareFlag is set only when the scenario flag is -1 and the parent's slot-1
                ' value is "0" or a positive integer; a parent value of "-1" leaves it False.
                If DSEScenario = -1 And Value2 = "0" Then
                    CompareFlag = True
                ElseIf DSEScenario = -1 And CInteger(Value2, False) > 0 Then
                    CompareFlag = True
                End If
            ElseIf SlotNumber = 12 Then
                ParentSlot12Value = CInteger(Value2, False)
            Else
                ' Other header slots pass 0; slots 1 and 12 keep the value left by the slot
                ' before, which is 0 at those points.
                DatasourceOriginCalc = 0
            End If
            ' ActionType = 1(set to raw data), ActionType = 2(current becomes future), ActionTYpe = 3(any changes become current)
            Call CompareDataString(ActionType, StrOutput, Value1, Value2, DataSourceOut, JctTypeDataSource, DSEScenario, DSEParent, DatasourceOriginCalc)
            ' For ActionType 4, each field that CompareDataString reports as coming from the
            ' scenario is marked by SetDataOrigin with its slot number.
            If ActionType = 4 And DataSourceOut = datasourceEnum.datasourceScenario Then Call SetDataOrigin(SlotNumber, ScenarioName)
        Next SlotNumber

        'now do pump fields
        PumpData = New CPumpConfiguration
        ' Counts differ, e.g. NumPumpsPC = 2 and NumPumpsSC = 3, or NumPumpsPC = -2 and NumPumpsSC
        ' = 2.
        If System.Math.Abs(NumPumpsPC) <> NumPumpsSC Then
            'pump numbers different
            If CompareFlag Then
                ' CompareFlag survives only when NumPumpsPC is 0 with parent pumps present, or
                ' when NumPumpsPC is negative; e.g. -2/3 keeps it, while 2/3 clears it.
                If NumPumpsPC = 0 And NumPumpsSC > 0 Then
                    'do nothing
                ElseIf NumPumpsPC < 0 And NumPumpsSC = 0 Then
                    'do nothing
                ElseIf NumPumpsPC < 0 Then
                    'do nothing
                Else
                    CompareFlag = False
                End If
            End If
            If CompareFlag Then
                Dim StrSearch As String = ","
                ' The output is cut just after the comma found with argument -2, and the parent's
                ' slot-12 value and parent pump count are written in its place; nothing changes
                ' when no comma is found or the parent has no pumps.
                Pos2 = FindNthCharacterOccurrence(StrOutput, StrSearch, -2)
                If Pos2 >= 0 And NumPumpsSC > 0 Then
                    StrOutput = StrOutput.Substring(0, Pos2 + 1) + ToSTR(ParentSlot12Value) + "," + ToSTR(NumPumpsSC)
                End If
            End If
            ' Scenario pumps are always parsed so that IPos moves past them, but they are written
            ' only when CompareFlag is False.
            For SlotNumber = 1 To Abs(NumPumpsPC)
                Call PumpData.ParseData(ScenarioString, IPos, SepType, ScenarioDataVer, DSEScenario)
                If CompareFlag = False Then StrOutput = StrOutput + PumpData.BuildData(CurrentBuildVer) 'only write data for pumps in scenario, don't write pump data for pumps in parent
            Next SlotNumber
            ' Parent pumps are always parsed so that ParentPos moves past them, and written only
            ' when CompareFlag is True, so the output holds exactly one side's pump list.
            For SlotNumber = 1 To NumPumpsSC
                Call PumpData.ParseData(ParentString, ParentPos, SepType, ParentDataVer, DSEScenario)
                If CompareFlag Then StrOutput = StrOutput + PumpData.BuildData(CurrentBuildVer)
            Next SlotNumber
            ' Any count mismatch marks the junction type data as coming from the scenario.
            JctTypeDataSource = datasourceEnum.datasourceScenario
        Else
            'pump numbers the same - check if data different
            PumpDataSource = datasourceEnum.datasourceParent
            ' Start cursors of both pump lists are saved so the rebuild below can rewind to them.
            Pos1 = IPos
            Pos2 = ParentPos
            For SlotNumber = 1 To NumPumpsSC
                StrOutput = StrOutput + PumpData.BuildConfigScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, PumpDataSource, ScenarioName, ScenarioAppNum, ScenarioDataVer, ParentAppNum, ParentDataVer)
                ' An early exit leaves both cursors partway through the lists and the output
                ' holding merged pumps, which the block below replaces.
                If PumpDataSource = datasourceEnum.datasourceScenario And (ActionType = 2 Or ActionType = 3) Then Exit For  'if any pump definition has differences between parent and configuration then use configuration scenario data (2,3)
            Next SlotNumber
            ' Rebuild: the output is cut back to the pump count, the scenario count is written,
            ' and the whole pump list is taken from the scenario.
            If PumpDataSource = datasourceEnum.datasourceScenario And (ActionType = 2 Or ActionType = 3) Then
                JctTypeDataSource = datasourceEnum.datasourceScenario
                StrOutput = StrOutput.Substring(0, NumPumpsPos) + ToSTR(NumPumpsPC)
                ' IPos is rewound so that every scenario pump, including those already merged, is
                ' re-read and written in CurrentBuildVer.
                IPos = Pos1
                For SlotNumber = 1 To Abs(NumPumpsPC) 'pump data
                    Call PumpData.ParseData(ScenarioString, IPos, SepType, ScenarioDataVer, DSEScenario)
                    StrOutput = StrOutput + PumpData.BuildData(CurrentBuildVer)
                Next SlotNumber
                ' The parent is re-parsed without writing only to move ParentPos past all of its
                ' pumps, so the next field read stays aligned.
                ParentPos = Pos2
                For SlotNumber = 1 To NumPumpsSC
                    Call PumpData.ParseData(ParentString, ParentPos, SepType, ParentDataVer, DSEScenario)
                Next SlotNumber
            End If
        End If
        PumpData = Nothing

        'summary information
        For SlotNumber = 15 To 18
            Call GetStringData(ScenarioString, IPos, SepType, Value1, DSEScenario, True)
            Call GetStringData(ParentString, ParentPos, SepType, Value2, DSEParent, True)
            ' Slot 18 is a counter field of kind 3; the count position and Delta1 passed here are
            ' then handed to CompareVariableDataString after the loop.
            If SlotNumber = 18 Then
                Call SetCounterFieldInfo(ActionType, 3, OutStringScenarioCountPos, IPos, ScenarioString, Delta1, ParentPos, ParentString, SepType, Value1, Value2, DSEScenario, DatasourceOriginCalc, 0)
            Else
                DatasourceOriginCalc = 0
            End If
            Call CompareDataString(ActionType, StrOutput, Value1, Value2, DataSourceOut, JctTypeDataSource, DSEScenario, DSEParent, DatasourceOriginCalc)
            If ActionType = 4 And DataSourceOut = datasourceEnum.datasourceScenario Then Call SetDataOrigin(SlotNumber, ScenarioName)
        Next SlotNumber
        ' 1719 is passed as the slot number for the variable-length block governed by the slot-18
        ' counter; kind 3 matches that counter call.
        SlotNumber = 1719
        Call CompareVariableDataString(ActionType, 1, SlotNumber, 3, StrOutput, OutStringScenarioCountPos, IPos, ScenarioString, Delta1, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, DatasourceOriginCalc, False, -999)


        '-- SECTION TWO CONTROL(20->40)
        For SlotNumber = 20 To 40
            ' Control fields 20-40 are read and compared for every ActionType with origin 0.
            Call GetStringData(ScenarioString, IPos, SepType, Value1, DSEScenario, True)
            Call GetStringData(ParentString, ParentPos, SepType, Value2, DSEParent, True)
            Call CompareDataString(ActionType, StrOutput, Value1, Value2, DataSourceOut, JctTypeDataSource, DSEScenario, DSEParent, 0)
            If ActionType = 4 And DataSourceOut = datasourceEnum.datasourceScenario Then Call SetDataOrigin(SlotNumber, ScenarioName)
        Next SlotNumber

        ' With ActionType 3, fields 41-45 are neither read nor written, so neither cursor moves
        ' past them; the reads that follow depend on those fields being absent from both strings
        ' in that mode.
        If ActionType <> 3 Then
            'for numbered data code:
            ' 1 - count of number of pumps using max controlling
            ' 2 - count of number of pumps using partial control (or day of week)
            ' 3 - count of number of pumps using only default date controlling
            '-- FIELD #41
            For SlotNumber = 41 To 44
                Call GetStringData(ScenarioString, IPos, SepType, Value1, DSEScenario, True)
                Call GetStringData(ParentString, ParentPos, SepType, Value2, DSEParent, True)
                ' Slot 44 is the kind-1 counter whose block is handled by the 1745 call below.
                If SlotNumber = 44 Then
                    Call SetCounterFieldInfo(ActionType, 1, OutStringScenarioCountPos, IPos, ScenarioString, Delta1, ParentPos, ParentString, SepType, Value1, Value2, DSEScenario, DatasourceOriginCalc, 0)

                Else
                    DatasourceOriginCalc = 0
                End If

                Call CompareDataString(ActionType, StrOutput, Value1, Value2, DataSourceOut, JctTypeDataSource, DSEScenario, DSEParent, DatasourceOriginCalc)
                If ActionType = 4 And DataSourceOut = datasourceEnum.datasourceScenario Then Call SetDataOrigin(SlotNumber, ScenarioName)
            Next SlotNumber
            SlotNumber = 1745
            Call CompareVariableDataString(ActionType, 1, SlotNumber, 1, StrOutput, OutStringScenarioCountPos, IPos, ScenarioString, Delta1, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, DatasourceOriginCalc, False, -999)
        End If

        ' Fields 46-50 are handled for every ActionType.
        For SlotNumber = 46 To 50
            Call GetStringData(ScenarioString, IPos, SepType, Value1, DSEScenario, True)
            Call GetStringData(ParentString, ParentPos, SepType, Value2, DSEParent, True)
            Call CompareDataString(ActionType, StrOutput, Value1, Value2, DataSourceOut, JctTypeDataSource, DSEScenario, DSEParent, 0)
            If ActionType = 4 And DataSourceOut = datasourceEnum.datasourceScenario Then Call SetDataOrigin(SlotNumber, ScenarioName)
        Next SlotNumber

        If ActionType <> 3 Then
            For SlotNumber = 51 To 51
                Call GetStringData(ScenarioString, IPos, SepType, Value1, DSEScenario, True)
                Call GetStringData(ParentString, ParentPos, SepType, Value2, DSEParent, True)
                Call CompareDataString(ActionType, StrOutput, Value1, Value2, DataSourceOut, JctTypeDataSource, DSEScenario, DSEParent, 0)
                If ActionType = 4 And DataSourceOut = datasourceEnum.datasourceScenario Then Call SetDataOrigin(SlotNumber, ScenarioName)
            Next SlotNumber

            '-- data fields 52-60 (data version 1 and earlier)
            If ScenarioDataVer <= 1 Or ParentDataVer <= 1 Then
                ' Fields 52-60 exist only in data of version 1 or earlier, so each side is read
                ' only when its own version is that old.
                For SlotNumber = 52 To 60
                    If ScenarioDataVer <= 1 Then
                        Call GetStringData(ScenarioString, IPos, SepType, Value1, DSEScenario, True)
                    Else
                        ' The newer side has no such field to consume, so it gets flag 1 and an
                        ' empty value without moving its cursor.
                        DSEScenario = 1
                        Value1 = ""
                    End If
                    If ParentDataVer <= 1 Then
                        Call GetStringData(ParentString, ParentPos, SepType, Value2, DSEParent, True)
                    Else
                        DSEParent = 1
                        Value2 = ""
                    End If
                    ' Written only when both sides carry the fields; e.g. scenario version 1 and
                    ' parent version 5 consume nine scenario fields and write none.
                    If ScenarioDataVer <= 1 And ParentDataVer <= 1 Then
                        Call CompareDataString(ActionType, StrOutput, Value1, Value2, DataSourceOut, JctTypeDataSource, DSEScenario, DSEParent, 0)
                        If ActionType = 4 And DataSourceOut = datasourceEnum.datasourceScenario Then Call SetDataOrigin(SlotNumber, ScenarioName)
                    End If
                Next SlotNumber
            End If
        End If

        '-------------------------------------------
        ' parse rest of data
        For SlotNumber = 61 To 61
            ' Field 61 is handled for every ActionType.
            Call GetStringData(ScenarioString, IPos, SepType, Value1, DSEScenario, True)
            Call GetStringData(ParentString, ParentPos, SepType, Value2, DSEParent, True)
            Call CompareDataString(ActionType, StrOutput, Value1, Value2, DataSourceOut, JctTypeDataSource, DSEScenario, DSEParent, 0)
            If ActionType = 4 And DataSourceOut = datasourceEnum.datasourceScenario Then Call SetDataOrigin(SlotNumber, ScenarioName)
        Next SlotNumber

        'suction data
        If ActionType <> 3 Then
            SlotNumber = 62
            ' The suction block is delegated to the scenario manager, which consumes it from both
            ' strings, returns its merged text and sets DataSourceOut for the origin check.
            StrOutput = StrOutput + COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, DataSourceOut, JctTypeDataSource, ScenarioName)
            If ActionType = 4 And DataSourceOut = datasourceEnum.datasourceScenario Then Call SetDataOrigin(SlotNumber, ScenarioName)

            'discharge data
            SlotNumber = 63
            StrOutput = StrOutput + COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, DataSourceOut, JctTypeDataSource, ScenarioName)
            If ActionType = 4 And DataSourceOut = datasourceEnum.datasourceScenario Then Call SetDataOrigin(SlotNumber, ScenarioName)
        End If

        '-- data fields 64-65
        If ActionType <> 3 Then
            ' Fields 64-65, 66-86 and 89, and the raw blocks 62, 63, 87 and 88, are all skipped
            ' for ActionType 3, leaving both cursors where they are.
            For SlotNumber = 64 To 65
                Call GetStringData(ScenarioString, IPos, SepType, Value1, DSEScenario, True)
                Call GetStringData(ParentString, ParentPos, SepType, Value2, DSEParent, True)
                Call CompareDataString(ActionType, StrOutput, Value1, Value2, DataSourceOut, JctTypeDataSource, DSEScenario, DSEParent, 0)
                If ActionType = 4 And DataSourceOut = datasourceEnum.datasourceScenario Then Call SetDataOrigin(SlotNumber, ScenarioName)
            Next SlotNumber
        End If

        'discharge data
        If ActionType <> 3 Then
            For SlotNumber = 66 To 86
                Call GetStringData(ScenarioString, IPos, SepType, Value1, DSEScenario, True)
                Call GetStringData(ParentString, ParentPos, SepType, Value2, DSEParent, True)
                Call CompareDataString(ActionType, StrOutput, Value1, Value2, DataSourceOut, JctTypeDataSource, DSEScenario, DSEParent, 0)
                If ActionType = 4 And DataSourceOut = datasourceEnum.datasourceScenario Then Call SetDataOrigin(SlotNumber, ScenarioName)
            Next SlotNumber
        End If

        '-- data fields 87-88
        If ActionType <> 3 Then
            SlotNumber = 87
            ' Slots 87 and 88 are further raw-data blocks handled the same way as suction and
            ' discharge.
            StrOutput = StrOutput + COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, DataSourceOut, JctTypeDataSource, ScenarioName)
            If ActionType = 4 And DataSourceOut = datasourceEnum.datasourceScenario Then Call SetDataOrigin(SlotNumber, ScenarioName)
        End If

        If ActionType <> 3 Then
            SlotNumber = 88
            StrOutput = StrOutput + COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, DataSourceOut, JctTypeDataSource, ScenarioName)
            If ActionType = 4 And DataSourceOut = datasourceEnum.datasourceScenario Then Call SetDataOrigin(SlotNumber, ScenarioName)
        End If

        If ActionType <> 3 Then
            For SlotNumber = 89 To 89
                Call GetStringData(ScenarioString, IPos, SepType, Value1, DSEScenario, True)
                Call GetStringData(ParentString, ParentPos, SepType, Value2, DSEParent, True)
                Call CompareDataString(ActionType, StrOutput, Value1, Value2, DataSourceOut, JctTypeDataSource, DSEScenario, DSEParent, 0)
                If ActionType = 4 And DataSourceOut = datasourceEnum.datasourceScenario Then Call SetDataOrigin(SlotNumber, ScenarioName)
            Next SlotNumber
        End If

        '-- flow scale units and data
        For SlotNumber = 90 To 115
            Call GetStringData(ScenarioString, IPos, SepType, Value1, DSEScenario, True)
            Call GetStringData(ParentString, ParentPos, SepType, Value2, DSEParent, True)
            If SlotNumber = 90 Then 'Check unit field
                'unit field - set default if no unit information in field
                If ActionType = 3 Then
                    If UnitsExist(Value2) = False Then Value2 = Value1
                End If
            End If
            Call CompareDataString(ActionType, StrOutput, Value1, Value2, DataSourceOut, JctTypeDataSource, DSEScenario, DSEParent, 0)
            If ActionType = 4 And DataSourceOut = datasourceEnum.datasourceScenario Then Call SetDataOrigin(SlotNumber, ScenarioName)
        Next SlotNumber
        SlotNumber = 116
        ' Slot 116 is another raw-data block, handled for every ActionType.
        StrOutput = StrOutput + COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, DataSourceOut, JctTypeDataSource, ScenarioName)
        If ActionType = 4 And DataSourceOut = datasourceEnum.datasourceScenario Then Call SetDataOrigin(SlotNumber, ScenarioName)

        ' Fields 117-138 are plain one-field slots handled for every ActionType.
        For SlotNumber = 117 To 125
            Call GetStringData(ScenarioString, IPos, SepType, Value1, DSEScenario, True)
            Call GetStringData(ParentString, ParentPos, SepType, Value2, DSEParent, True)
            Call CompareDataString(ActionType, StrOutput, Value1, Value2, DataSourceOut, JctTypeDataSource, DSEScenario, DSEParent, 0)
            If ActionType = 4 And DataSourceOut = datasourceEnum.datasourceScenario Then Call SetDataOrigin(SlotNumber, ScenarioName)
        Next SlotNumber

        For SlotNumber = 126 To 136
            Call GetStringData(ScenarioString, IPos, SepType, Value1, DSEScenario, True)
            Call GetStringData(ParentString, ParentPos, SepType, Value2, DSEParent, True)
            Call CompareDataString(ActionType, StrOutput, Value1, Value2, DataSourceOut, JctTypeDataSource, DSEScenario, DSEParent, 0)
            If ActionType = 4 And DataSourceOut = datasourceEnum.datasourceScenario Then Call SetDataOrigin(SlotNumber, ScenarioName)
        Next SlotNumber

        For SlotNumber = 137 To 138
            Call GetStringData(ScenarioString, IPos, SepType, Value1, DSEScenario, True)
            Call GetStringData(ParentString, ParentPos, SepType, Value2, DSEParent, True)
            Call CompareDataString(ActionType, StrOutput, Value1, Value2, DataSourceOut, JctTypeDataSource, DSEScenario, DSEParent, 0)
            If ActionType = 4 And DataSourceOut = datasourceEnum.datasourceScenario Then Call SetDataOrigin(SlotNumber, ScenarioName)
        Next SlotNumber

        '-- pump station default flow fields (pre version 11)
        If ScenarioDataVer < 11 And ParentDataVer < 11 Then
            ' Default flow fields 139-146 exist only before version 11; they are compared and
            ' written only when both sides are older than 11.
            For SlotNumber = 139 To 146
                Call GetStringData(ScenarioString, IPos, SepType, Value1, DSEScenario, True)
                Call GetStringData(ParentString, ParentPos, SepType, Value2, DSEParent, True)
                Call CompareDataString(ActionType, StrOutput, Value1, Value2, DataSourceOut, JctTypeDataSource, DSEScenario, DSEParent, 0)
                If ActionType = 4 And DataSourceOut = datasourceEnum.datasourceScenario Then Call SetDataOrigin(SlotNumber, ScenarioName)
            Next SlotNumber
        Else
            ' When only one side is older than 11, its eight fields are read and discarded to keep
            ' its cursor aligned; e.g. scenario version 10 with parent version 11 consumes eight
            ' scenario fields and no parent fields.
            If ScenarioDataVer < 11 Then
                'parse out field but don't add to return string
                For SlotNumber = 139 To 146
                    Call GetStringData(ScenarioString, IPos, SepType, Value1, DSEScenario, True)
                Next SlotNumber
            End If

            If ParentDataVer < 11 Then
                'parse out field but don't add to return string
                For SlotNumber = 139 To 146
                    Call GetStringData(ParentString, ParentPos, SepType, Value2, DSEParent, True)
                Next SlotNumber
            End If
        End If

        '-- data fields 147-188
        For SlotNumber = 147 To 157
            ' Fields 147-194 are plain one-field slots handled for every ActionType and are the
            ' last fields read.
            Call GetStringData(ScenarioString, IPos, SepType, Value1, DSEScenario, True)
            Call GetStringData(ParentString, ParentPos, SepType, Value2, DSEParent, True)
            Call CompareDataString(ActionType, StrOutput, Value1, Value2, DataSourceOut, JctTypeDataSource, DSEScenario, DSEParent, 0)
            If ActionType = 4 And DataSourceOut = datasourceEnum.datasourceScenario Then Call SetDataOrigin(SlotNumber, ScenarioName)
        Next SlotNumber

        For SlotNumber = 158 To 188
            Call GetStringData(ScenarioString, IPos, SepType, Value1, DSEScenario, True)
            Call GetStringData(ParentString, ParentPos, SepType, Value2, DSEParent, True)
            Call CompareDataString(ActionType, StrOutput, Value1, Value2, DataSourceOut, JctTypeDataSource, DSEScenario, DSEParent, 0)
            If ActionType = 4 And DataSourceOut = datasourceEnum.datasourceScenario Then Call SetDataOrigin(SlotNumber, ScenarioName)
        Next SlotNumber

        '-- data fields 189-194
        For SlotNumber = 189 To 194
            Call GetStringData(ScenarioString, IPos, SepType, Value1, DSEScenario, True)
            Call GetStringData(ParentString, ParentPos, SepType, Value2, DSEParent, True)
            Call CompareDataString(ActionType, StrOutput, Value1, Value2, DataSourceOut, JctTypeDataSource, DSEScenario, DSEParent, 0)
            If ActionType = 4 And DataSourceOut = datasourceEnum.datasourceScenario Then Call SetDataOrigin(SlotNumber, ScenarioName)
        Next SlotNumber

        '==================================================
        'return the string
        BuildJctTypeScenarioData = StrOutput

    End Function
    '==============================================================
    Public Sub SetDataOrigin(ByRef SlotNumber As Integer, ByRef ScenarioName As String)
        'Purpose to mark the data origin

        If EXE_Mode Then On Error Resume Next

    End Sub
    '------------------------
    Private Sub UpdateControlSettings()
        'update settings for junctions under different control types

        'skip update if loading
        If LoadFlag = True Then Exit Sub

        ' Only control types 0-6 are matched; any other value changes no flag but still refreshes
        ' density-dependent values below.
        Select Case mvarControlType
            Case Is = 0     'None
                mvarIsControlFlowPump = False
                mvarIsControlDischargePressurePump = False
                mvarIsControlSuctionPressurePump = False
                Me.IsPumpControlling = False
            ' Types 3 and 4 select discharge-pressure control; IsPumpControlling is set True only
            ' when ControlIfExceeded is 0 and is otherwise left as it was.
            Case Is = 3, 4  'PressureSetpoint
                mvarIsControlFlowPump = False
                mvarIsControlDischargePressurePump = True
                mvarIsControlSuctionPressurePump = False
                If Me.ControlIfExceeded = 0 Then Me.IsPumpControlling = True
            ' Types 1 and 2 select flow control, which always sets IsPumpControlling.
            Case Is = 1, 2  'FlowSetPoint
                mvarIsControlFlowPump = True
                mvarIsControlDischargePressurePump = False
                mvarIsControlSuctionPressurePump = False
                Me.IsPumpControlling = True
            ' Types 5 and 6 select suction-pressure control, with the same ControlIfExceeded
            ' condition as pressure setpoint.
            Case Is = 5, 6  'Suction Pressure
                mvarIsControlFlowPump = False
                mvarIsControlDischargePressurePump = False
                mvarIsControlSuctionPressurePump = True
                If Me.ControlIfExceeded = 0 Then Me.IsPumpControlling = True
        End Select

        ' Runs after the flags are set, so density-dependent values reflect the new control kind.
        Call UpdateDensityDependentValues()

    End Sub


End Class
