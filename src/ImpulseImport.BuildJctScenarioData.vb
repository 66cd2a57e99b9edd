Option Strict Off
Option Explicit On

Partial Module ImpulseImport


#Region "Import build data - junction type scenario data"

    '********************************************************************************************************
    'SUBROUTINE:    BuildJctScenarioDataFromImpulse
    '
    'Description:   Given the current Impulse data string and a action type, this machine creates a data
    '               string for the incoming file that contains the data that should be set for the current
    '               junction type.
    '
    'Parameters:    ActionType - type of action to perform
    '               ParentString - string containing the Impulse data for the current junction
    '               ScenarioString - string containing the Impulse data for an incoming junction that will
    '                                be combined with the parent junction
    '
    'Returns:       The scenario data string for the junction
    '********************************************************************************************************
    Friend Function BuildJctScenarioDataFromImpulse(ByRef ActionType As Integer, ByRef ParentString As String, ByRef ScenarioString As String, ByRef OrigFileVer As Single) As String
        ' Under EXE_Mode a failing statement does not stop the parse. Execution moves to the next
        ' statement, so a failed read leaves the earlier value in place and later reads go on from
        ' wherever the position stands.
        If EXE_Mode = True Then On Error Resume Next

        Dim NumPoints As Integer
        Dim VariableDataSource As datasourceEnum
        Dim ScenarioInt As Integer
        Dim ParentInt As Integer
        Dim CurrentIPos As Integer
        Dim IScenario As Integer
        Dim DefinedInputDataDS As datasourceEnum
        Dim ParentTDSLen As Integer
        Dim NumParentPipes As Integer
        Dim ScenarioTDSLen As Integer
        Dim NumScenarioPipes As Integer
        Dim JunctionTypeInt As Integer
        Dim JctTypeDataSource As datasourceEnum
        Dim ParentAppNum As Integer
        Dim ParentDataVer As Integer
        Dim IParent As Integer
        Dim ScenarioAppNum As Integer
        Dim ScenarioDataVer As Integer

        Dim TDSFilename As String

        Dim ScenarioStringInt As Integer
        Dim MyIPos As Integer

        Dim ScenarioStr As String
        Dim ParentStr As String

        Dim JctStr As String


        ' Zero is passed as the separator type to every read of both strings, and the builders
        ' receive the same value as SepType.
        ScenarioStringInt = 0

        ' Read positions are 1-based; the Substring calls below subtract 1.
        IScenario = 1
        IParent = 1

        JctStr = ""
        JctTypeDataSource = datasourceEnum.datasourceParent
        TDSFilename = ""

        'We need to set a default here as the outer routine
        'will call this routine to set the default values
        'for each junction type
        '
        If ActionType = 3 Then

            'the return of a data string for this action type
            'will skip any attempt to set the values back, and thus
            'all the default values will be restored
            IScenario = 2
            IParent = 2
            NumScenarioPipes = 0
            NumParentPipes = 0
        Else
            ' First get the Junction type to see if they are different
            Call GetStringData(ScenarioString, IScenario, ScenarioStringInt, ScenarioStr, ScenarioInt, True)
            ' The parent's junction type is read only to keep IParent on the same field as
            ' IScenario. Every scenario read has a matching parent read, and dropping one would
            ' misalign every later comparison.
            Call GetStringData(ParentString, IParent, ScenarioStringInt, ParentStr, ParentInt, True)

            ' The junction type that selects the type builder at the end comes from the scenario
            ' string only.
            JunctionTypeInt = CommonNumbers.CInteger(ScenarioStr, False)
            JctStr = ScenarioStr

            'Get the junction type that we are comparing the scenario with the base data for
            '
            Call GetStringData(ScenarioString, IScenario, ScenarioStringInt, ScenarioStr, ScenarioInt, True)
            Call GetStringData(ParentString, IParent, ScenarioStringInt, ParentStr, ParentInt, True)

            JctStr = JctStr & "," & ScenarioStr

            Call GetIntegerData(ScenarioString, IScenario, ScenarioStringInt, ScenarioAppNum, ScenarioInt)
            Call GetIntegerData(ParentString, IParent, ScenarioStringInt, ParentAppNum, ParentInt)
            ' The app number written out is the current program's, not the scenario's or the
            ' parent's. Both read values are kept only to hand on to the type builder.
            JctStr = JctStr & "," & CommonStrings.ToSTR(AllJctTypeObj.JctDataAppNum)


            Call GetIntegerData(ScenarioString, IScenario, ScenarioStringInt, ScenarioDataVer, ScenarioInt)
            Call GetIntegerData(ParentString, IParent, ScenarioStringInt, ParentDataVer, ParentInt)
            ' The data version written out is the scenario's; the parent's is only passed on to
            ' the builder.
            JctStr = JctStr & "," & CommonStrings.ToSTR(ScenarioDataVer)

            'Now check to see if all the data is the same.  If it is, leave the string
            'blank.  Otherwise fill the string with all the new data
            '
            For CurrentIPos = 3 To 4

                'Get the next set of information
                '
                Call GetStringData(ScenarioString, IScenario, ScenarioStringInt, ScenarioStr, ScenarioInt, True)
                Call GetStringData(ParentString, IParent, ScenarioStringInt, ParentStr, ParentInt, True)
                ' Only field 4 goes through SetCounterFieldInfo, which also receives the pipe
                ' counts and NumPoints. Field 3 is compared with NumPoints reset to 0.
                If CurrentIPos = 4 Then
                    'If the previous line indicated there were areas, get the correct number based on
                    'if there is a custom transition to loss coefficient table
                    SetCounterFieldInfo(ActionType, 1, NumScenarioPipes, IScenario, ScenarioString, NumParentPipes, IParent, ParentString, ScenarioStringInt, ScenarioStr, ParentStr, ScenarioInt, NumPoints, 0)

                Else
                    NumPoints = 0
                End If
                'Compare the previous data to this data and determine the action type for the
                'next iteration
                '
                CompareDataString(ActionType, JctStr, ScenarioStr, ParentStr, VariableDataSource, JctTypeDataSource, ScenarioInt, ParentInt, NumPoints)
            Next

            'Compare all the variable elements.
            '
            MyIPos = 5

            'In this first loop, only look for data that is entirely new.  This will cause the
            'entire block of data to come over as new.  If there is no data for a point coming in
            'as new, then comparing the 1 point issue will be done below
            '
            CompareVariableDataString(ActionType, 1, MyIPos, 1, JctStr, NumScenarioPipes, IScenario, ScenarioString, NumParentPipes, IParent, ParentString, ScenarioStringInt, JctTypeDataSource, TDSFilename, NumPoints, False, -999)

            ' The variable-data block compared just above sits between field 4 and field 6 in both
            ' strings, so it has to be read before this loop.
            For CurrentIPos = 6 To 26
                'Get the next set of information
                '
                Call GetStringData(ScenarioString, IScenario, ScenarioStringInt, ScenarioStr, ScenarioInt, True)
                Call GetStringData(ParentString, IParent, ScenarioStringInt, ParentStr, ParentInt, True)

                'Compare the previous data to this data and determine the action type for the
                'next iteration
                '
                CompareDataString(ActionType, JctStr, ScenarioStr, ParentStr, VariableDataSource, JctTypeDataSource, ScenarioInt, ParentInt, 0)


            Next

            ' The CurrentIPos values only label fields. Each pass consumes the next field from
            ' both strings whatever its number. Only the check for 4 in the first loop reads
            ' CurrentIPos.
            For CurrentIPos = 27 To 28
                'Get the next set of information
                '
                Call GetStringData(ScenarioString, IScenario, ScenarioStringInt, ScenarioStr, ScenarioInt, True)
                Call GetStringData(ParentString, IParent, ScenarioStringInt, ParentStr, ParentInt, True)

                'Compare the previous data to this data and determine the action type for the
                'next iteration
                '
                CompareDataString(ActionType, JctStr, ScenarioStr, ParentStr, VariableDataSource, JctTypeDataSource, ScenarioInt, ParentInt, 0)


            Next

            'Check for transient data
            '
            For CurrentIPos = 29 To 32
                'Get the next set of information
                '
                Call GetStringData(ScenarioString, IScenario, ScenarioStringInt, ScenarioStr, ScenarioInt, True)
                Call GetStringData(ParentString, IParent, ScenarioStringInt, ParentStr, ParentInt, True)

                'Compare the previous data to this data and determine the action type for the
                'next iteration
                '
                CompareDataString(ActionType, JctStr, ScenarioStr, ParentStr, VariableDataSource, JctTypeDataSource, ScenarioInt, ParentInt, 0)


            Next

            ' Now look and see if the control point exists in the change
            'file and if it does - add it to each element
            '
            CurrentIPos = 33
            Call GetStringData(ScenarioString, IScenario, ScenarioStringInt, ScenarioStr, ScenarioInt, True)
            Call GetStringData(ParentString, IParent, ScenarioStringInt, ParentStr, ParentInt, True)

            ' When both control-point reads return a nonzero flag, an empty field is appended and
            ' the source is set to parent without comparing.
            If ScenarioInt <> 0 And ParentInt <> 0 Then  'Take a blank control point if it is available
                JctStr = JctStr & ","
                VariableDataSource = datasourceEnum.datasourceParent
            Else
                CompareDataString(ActionType, JctStr, ScenarioStr, ParentStr, VariableDataSource, JctTypeDataSource, ScenarioInt, ParentInt, 0)
            End If

            'Check the label data
            '
            For CurrentIPos = 34 To 44
                'Get the next set of information
                '
                Call GetStringData(ScenarioString, IScenario, ScenarioStringInt, ScenarioStr, ScenarioInt, True)
                Call GetStringData(ParentString, IParent, ScenarioStringInt, ParentStr, ParentInt, True)

                'Compare the previous data to this data and determine the action type for the
                'next iteration
                '
                CompareDataString(ActionType, JctStr, ScenarioStr, ParentStr, VariableDataSource, JctTypeDataSource, ScenarioInt, ParentInt, 0)
            Next


            'Check if we have scenario label data.
            '
            If ScenarioInt <> 0 Then
                'If this returned a non-zero then pass the read pointer to the next item
                '
                ScenarioTDSLen = 0
            Else
                '
                'If the return value was 0, then convert the string to a MyICount value
                '
                ScenarioTDSLen = CommonNumbers.CInteger(ScenarioStr, False)
            End If

            ' ParentStr still holds field 44 from the last pass of the loop above, which is the
            ' file name length.
            ParentTDSLen = CommonNumbers.CInteger(ParentStr, False)

            MyIPos = 45

            'No go and get the all new string for the tdsfile
            ' Logic - if data is present get the tds file name from
            ' Impulse file.
            If ScenarioTDSLen > 0 And (IScenario + ScenarioTDSLen - 1) <= ScenarioString.Length Then
                ScenarioInt = 0
                ' The file name is taken by its stated length rather than up to the next
                ' separator. Positions are 1-based, so Substring needs IScenario - 1, and the +1
                ' after the length steps over the separator that follows. With IScenario = 10 and
                ' a length of 5, the name is characters 10 to 14 and reading resumes at 16. The
                ' bound check above keeps the last character inside the string.
                ScenarioStr = ScenarioString.Substring(IScenario - 1, ScenarioTDSLen)
                IScenario = IScenario + ScenarioTDSLen + 1

                ' If all data is gone - then get the a default tds file name
            ElseIf (ActionType = 1 Or ActionType = 4) And ScenarioInt = 0 And ScenarioTDSLen = 0 Then
                ' With action 1 or 4 and a clean zero length, the name is passed on as a real
                ' empty value with ScenarioInt left at 0. Every other case flags it with -1.
                ' Either way the position moves one character, past the separator.
                ScenarioStr = ""
                IScenario = IScenario + 1

            Else
                ScenarioInt = -1
                ScenarioStr = ""
                IScenario = IScenario + 1
            End If

            ' Get the Parent TDS file name
            If ParentTDSLen > 0 And (IParent + ParentTDSLen - 1) <= ParentString.Length Then
                ParentStr = ParentString.Substring(IParent - 1, ParentTDSLen)
                IParent = IParent + ParentTDSLen + 1
            Else
                ' A zero, negative or overrunning parent length gives an empty name flagged -1.
                ' The position still moves past one separator, so the parent stays level with the
                ' scenario for fields 46 to 54.
                ParentInt = -1
                ParentStr = ""
                IParent = IParent + 1
            End If

            'Compare the tds file data
            CompareDataString(ActionType, JctStr, ScenarioStr, ParentStr, VariableDataSource, JctTypeDataSource, ScenarioInt, ParentInt, 0)


            'Check if we have rest of the label data.
            '
            For CurrentIPos = 46 To 53
                'Get the next set of information
                '
                Call GetStringData(ScenarioString, IScenario, ScenarioStringInt, ScenarioStr, ScenarioInt, True)
                Call GetStringData(ParentString, IParent, ScenarioStringInt, ParentStr, ParentInt, True)

                'Compare the previous data to this data and determine the action type for the
                'next iteration
                '
                CompareDataString(ActionType, JctStr, ScenarioStr, ParentStr, VariableDataSource, JctTypeDataSource, ScenarioInt, ParentInt, 0)
            Next
            For CurrentIPos = 54 To 54
                'Get the next set of information
                '
                Call GetStringData(ScenarioString, IScenario, ScenarioStringInt, ScenarioStr, ScenarioInt, True)
                Call GetStringData(ParentString, IParent, ScenarioStringInt, ParentStr, ParentInt, True)

                'Compare the previous data to this data and determine the action type for the
                'next iteration
                '
                CompareDataString(ActionType, JctStr, ScenarioStr, ParentStr, VariableDataSource, JctTypeDataSource, ScenarioInt, ParentInt, 0)
            Next

        End If
        '***************************************************************************
        'We are done- now return the variable data.
        '***************************************************************************

        DefinedInputDataDS = datasourceEnum.datasourceParent

        ' With action 3, JunctionTypeInt is still 0, so Case Else applies. JctStr is also empty,
        ' so the result is an empty string, which is what lets the defaults stand. Types 11, 19,
        ' 22, 23, 24, 25 and any unknown number add no type data either.
        Select Case JunctionTypeInt
            Case 5
                ' Each builder continues from IScenario and IParent where the common fields ended,
                ' so all common fields must be consumed before this point.
                ScenarioStr = BuildJctTypeScenarioDataAreaChange(ActionType, IScenario, ScenarioString, NumScenarioPipes, IParent, ParentString, NumParentPipes, ScenarioStringInt, DefinedInputDataDS, TDSFilename, ScenarioAppNum, ScenarioDataVer, ParentAppNum, ParentDataVer)

            Case 1
                ScenarioStr = BuildJctTypeScenarioDataBranch(ActionType, IScenario, ScenarioString, NumScenarioPipes, IParent, ParentString, NumParentPipes, ScenarioStringInt, DefinedInputDataDS, TDSFilename, ScenarioAppNum, ScenarioDataVer, ParentAppNum, ParentDataVer)

            Case 10
                ScenarioStr = BuildJctTypeScenarioDataCheckValve(ActionType, IScenario, ScenarioString, NumScenarioPipes, IParent, ParentString, NumParentPipes, ScenarioStringInt, DefinedInputDataDS, TDSFilename, ScenarioAppNum, ScenarioDataVer, ParentAppNum, ParentDataVer)

            Case 9
                ScenarioStr = BuildJctTypeScenarioDataControlValve(ActionType, IScenario, ScenarioString, NumScenarioPipes, IParent, ParentString, NumParentPipes, ScenarioStringInt, DefinedInputDataDS, TDSFilename, ScenarioAppNum, ScenarioDataVer, ParentAppNum, ParentDataVer)

            Case 11
                ScenarioStr = ""
            Case 3
                ScenarioStr = BuildJctTypeScenarioDataFlowKnown(ActionType, IScenario, ScenarioString, NumScenarioPipes, IParent, ParentString, NumParentPipes, ScenarioStringInt, DefinedInputDataDS, TDSFilename, ScenarioAppNum, ScenarioDataVer, ParentAppNum, ParentDataVer)

            Case 22
                ScenarioStr = ""
            Case 20
                ScenarioStr = BuildJctTypeScenarioDataGenComp(ActionType, IScenario, ScenarioString, NumScenarioPipes, IParent, ParentString, NumParentPipes, ScenarioStringInt, DefinedInputDataDS, TDSFilename, ScenarioAppNum, ScenarioDataVer, ParentAppNum, ParentDataVer)

            Case 23
                ScenarioStr = ""
            Case 4
                ScenarioStr = BuildJctTypeScenarioDataPressureKnown(ActionType, IScenario, ScenarioString, NumScenarioPipes, IParent, ParentString, NumParentPipes, ScenarioStringInt, DefinedInputDataDS, TDSFilename, ScenarioAppNum, ScenarioDataVer, ParentAppNum, ParentDataVer)

            Case 17
                ScenarioStr = BuildJctTypeScenarioDataPump(ActionType, IScenario, ScenarioString, NumScenarioPipes, IParent, ParentString, NumParentPipes, ScenarioStringInt, DefinedInputDataDS, TDSFilename, ScenarioAppNum, ScenarioDataVer, ParentAppNum, ParentDataVer)

            Case 21
                ScenarioStr = BuildJctTypeScenarioDataReliefValve(ActionType, IScenario, ScenarioString, NumScenarioPipes, IParent, ParentString, NumParentPipes, ScenarioStringInt, DefinedInputDataDS, TDSFilename, ScenarioAppNum, ScenarioDataVer, ParentAppNum, ParentDataVer)

            Case 24 : ScenarioStr = ""

            Case 16
                ScenarioStr = BuildJctTypeScenarioDataSpray(ActionType, IScenario, ScenarioString, NumScenarioPipes, IParent, ParentString, NumParentPipes, ScenarioStringInt, DefinedInputDataDS, TDSFilename, ScenarioAppNum, ScenarioDataVer, ParentAppNum, ParentDataVer)

            Case 2
                ScenarioStr = BuildJctTypeScenarioDataReservoir(ActionType, IScenario, ScenarioString, NumScenarioPipes, IParent, ParentString, NumParentPipes, ScenarioStringInt, DefinedInputDataDS, TDSFilename, ScenarioAppNum, ScenarioDataVer, ParentAppNum, ParentDataVer)

            Case 7
                ScenarioStr = BuildJctTypeScenarioDataTeeWye(ActionType, IScenario, ScenarioString, NumScenarioPipes, IParent, ParentString, NumParentPipes, ScenarioStringInt, DefinedInputDataDS, TDSFilename, ScenarioAppNum, ScenarioDataVer, ParentAppNum, ParentDataVer)

            Case 25 : ScenarioStr = ""

            Case 8
                ScenarioStr = BuildJctTypeScenarioDataValve(ActionType, IScenario, ScenarioString, NumScenarioPipes, IParent, ParentString, NumParentPipes, ScenarioStringInt, DefinedInputDataDS, TDSFilename, ScenarioAppNum, ScenarioDataVer, ParentAppNum, ParentDataVer)

            Case 19 : ScenarioStr = ""

            Case Else
                ScenarioStr = ""
        End Select

        JctStr = JctStr & ScenarioStr


        ' The type builders report their source through DefinedInputDataDS. Copying a scenario
        ' result up means the removal check below keeps a record whose only differences lie in the
        ' type data.
        If DefinedInputDataDS = datasourceEnum.datasourceScenario Then
            JctTypeDataSource = datasourceEnum.datasourceScenario
        End If

        'If we are only removing - check to make sure that all the data fields are blank
        ' and remove the record if it is.
        If ActionType = 2 Then

            ' For a removal, a record whose every field came from the parent carries nothing of
            ' its own, so the whole record is dropped.
            If JctTypeDataSource = datasourceEnum.datasourceParent Then
                JctStr = ""

            Else
                ' Skip the four header fields (junction type, compared type, app number, data
                ' version) to reach the first data field. IndexOf is zero-based, so each +1 starts
                ' the next search just past the comma found. For "5,7,12,3,..." the searches start
                ' at 2, 4 and 7 and end on 8, the comma after the data version, which is where
                ' AreAllFieldsNull begins.
                IScenario = JctStr.IndexOf(",") + 1
                IScenario = JctStr.IndexOf(",", IScenario) + 1
                IScenario = JctStr.IndexOf(",", IScenario) + 1
                IScenario = JctStr.IndexOf(",", IScenario)

                If AreAllFieldsNull(JctStr, IScenario) = True Then JctStr = ""
            End If
        End If

        'Return the value
        '
        BuildJctScenarioDataFromImpulse = JctStr
    End Function

    Private Function BuildJctTypeScenarioDataVacuumValve(ByRef ActionType As Integer, ByRef IPos As Integer, ByRef ScenarioString As String, ByRef NumScenarioPipes As Integer, ByRef ParentPos As Integer, ByRef ParentString As String, ByRef NumParentPipes As Integer, _
            ByRef SepType As Integer, ByRef JctTypeDataSource As datasourceEnum, _
            Optional ByRef ScenarioName As String = "", Optional ByRef ScenarioAppNum As Integer = -1, Optional ByRef ScenarioDataVer As Integer = 0, Optional ByRef ParentAppNum As Integer = 0, Optional ByRef ParentDataVer As Integer = 0) As String

        If EXE_Mode = True Then On Error Resume Next

        Dim VariableDataSource As datasourceEnum


        Dim ScenarioInt As Integer
        Dim ParentInt As Integer
        Dim CurrentIPos As Integer

        Dim ScenarioStr As String
        Dim ParentStr As String
        Dim JctStr As String


        JctStr = ""
        CurrentIPos = 1


        'Check for control set affiliation
        '
        Do
            'Get the next set of information
            '
            Call GetStringData(ScenarioString, IPos, SepType, ScenarioStr, ScenarioInt, True)
            Call GetStringData(ParentString, ParentPos, SepType, ParentStr, ParentInt, True)

            'Compare the previous data to this data and determine the action type for the
            'next iteration
            '
            CompareDataString(ActionType, JctStr, ScenarioStr, ParentStr, VariableDataSource, JctTypeDataSource, ScenarioInt, ParentInt, 0)

            ' A Do ... Loop While starting at 1 reads exactly 26 fields. The count must match the
            ' record layout, or every read that follows is shifted.
            CurrentIPos = CurrentIPos + 1
        Loop While CurrentIPos <= 26

        '***************************************************************************
        'We are done- now return the variable data.
        '***************************************************************************
        BuildJctTypeScenarioDataVacuumValve = JctStr
    End Function

    Private Function BuildJctTypeScenarioDataSurgeTank(ByRef ActionType As Integer, ByRef IPos As Integer, ByRef ScenarioString As String, ByRef NumScenarioPipes As Integer, ByRef ParentPos As Integer, ByRef ParentString As String, ByRef NumParentPipes As Integer, _
            ByRef SepType As Integer, ByRef JctTypeDataSource As datasourceEnum, _
            Optional ByRef ScenarioName As String = "", Optional ByRef ScenarioAppNum As Integer = -1, Optional ByRef ScenarioDataVer As Integer = 0, Optional ByRef ParentAppNum As Integer = 0, Optional ByRef ParentDataVer As Integer = 0) As String

        If EXE_Mode = True Then On Error Resume Next

        Dim VariableDataSource As datasourceEnum


        Dim ScenarioInt As Integer
        Dim ParentInt As Integer
        Dim CurrentIPos As Integer

        Dim ScenarioStr As String
        Dim ParentStr As String
        Dim JctStr As String


        JctStr = ""

        'Variables to compute data
        Dim MyIPos As Integer
        Dim NumPipes As Integer


        ' Action 3 skips the variable block, so the reads below start at the positions as passed
        ' in.
        If ActionType <> 3 Then

            MyIPos = 2401
            ' A negative scenario count whose size equals the parent count is taken as the parent
            ' count, so -3 against a parent of 3 gives 3. Any other value, negative included, is
            ' used as it stands.
            If NumScenarioPipes < 0 And Math.Abs(NumScenarioPipes) = NumParentPipes Then
                NumPipes = NumParentPipes
            Else
                NumPipes = NumScenarioPipes
            End If

            'Just check for lower elevation
            '
            CompareVariableDataString(ActionType, 1, MyIPos, 3, JctStr, NumPipes, IPos, ScenarioString, NumParentPipes, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, 0, False, -999)
        End If

        'Check for lower part
        '
        For CurrentIPos = 2 To 29
            'Get the next set of information
            '
            Call GetStringData(ScenarioString, IPos, SepType, ScenarioStr, ScenarioInt, True)
            Call GetStringData(ParentString, ParentPos, SepType, ParentStr, ParentInt, True)

            'Compare the previous data to this data and determine the action type for the
            'next iteration
            '
            CompareDataString(ActionType, JctStr, ScenarioStr, ParentStr, VariableDataSource, JctTypeDataSource, ScenarioInt, ParentInt, 0)


        Next

        MyIPos = 30
        ' Field 30, and fields 55 and 56 below, go through the raw-data builder instead of a plain
        ' compare. It is given both positions and the separator type.
        ScenarioStr = COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, VariableDataSource, JctTypeDataSource, ScenarioName)
        JctStr = JctStr & ScenarioStr

        'Check for lower part
        '
        For CurrentIPos = 31 To 33
            'Get the next set of information
            '
            Call GetStringData(ScenarioString, IPos, SepType, ScenarioStr, ScenarioInt, True)
            Call GetStringData(ParentString, ParentPos, SepType, ParentStr, ParentInt, True)

            'Compare the previous data to this data and determine the action type for the
            'next iteration
            '
            CompareDataString(ActionType, JctStr, ScenarioStr, ParentStr, VariableDataSource, JctTypeDataSource, ScenarioInt, ParentInt, 0)

        Next

        'Check for upper part
        '
        For CurrentIPos = 34 To 54
            'Get the next set of information
            '
            Call GetStringData(ScenarioString, IPos, SepType, ScenarioStr, ScenarioInt, True)
            Call GetStringData(ParentString, ParentPos, SepType, ParentStr, ParentInt, True)

            'Compare the previous data to this data and determine the action type for the
            'next iteration
            '
            CompareDataString(ActionType, JctStr, ScenarioStr, ParentStr, VariableDataSource, JctTypeDataSource, ScenarioInt, ParentInt, 0)

        Next

        MyIPos = 55
        ScenarioStr = COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, VariableDataSource, JctTypeDataSource, ScenarioName)
        JctStr = JctStr & ScenarioStr

        MyIPos = 56
        ScenarioStr = COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, VariableDataSource, JctTypeDataSource, ScenarioName)
        JctStr = JctStr & ScenarioStr

        'Check for computed data
        '
        For CurrentIPos = 57 To 61
            'Get the next set of information
            '
            Call GetStringData(ScenarioString, IPos, SepType, ScenarioStr, ScenarioInt, True)
            Call GetStringData(ParentString, ParentPos, SepType, ParentStr, ParentInt, True)

            'Compare the previous data to this data and determine the action type for the
            'next iteration
            '
            CompareDataString(ActionType, JctStr, ScenarioStr, ParentStr, VariableDataSource, JctTypeDataSource, ScenarioInt, ParentInt, 0)

        Next

        '***************************************************************************
        'We are done- now return the variable data.
        '***************************************************************************
        BuildJctTypeScenarioDataSurgeTank = JctStr
    End Function

    Private Function BuildJctTypeScenarioDataLiquidAccumulator(ByRef ActionType As Integer, ByRef IPos As Integer, ByRef ScenarioString As String, ByRef NumScenarioPipes As Integer, ByRef ParentPos As Integer, ByRef ParentString As String, ByRef NumParentPipes As Integer, _
            ByRef SepType As Integer, ByRef JctTypeDataSource As datasourceEnum, _
            Optional ByRef ScenarioName As String = "", Optional ByRef ScenarioAppNum As Integer = -1, Optional ByRef ScenarioDataVer As Integer = 0, Optional ByRef ParentAppNum As Integer = 0, Optional ByRef ParentDataVer As Integer = 0) As String

        If EXE_Mode = True Then On Error Resume Next

        Dim VariableDataSource As datasourceEnum

        Dim ScenarioInt As Integer
        Dim ParentInt As Integer
        Dim CurrentIPos As Integer

        Dim ScenarioStr As String
        Dim ParentStr As String
        Dim JctStr As String


        JctStr = ""
        CurrentIPos = 1


        'Check for control set affiliation
        '
        Do
            'Get the next set of information
            '
            Call GetStringData(ScenarioString, IPos, SepType, ScenarioStr, ScenarioInt, True)
            Call GetStringData(ParentString, ParentPos, SepType, ParentStr, ParentInt, True)

            'Compare the previous data to this data and determine the action type for the
            'next iteration
            '
            CompareDataString(ActionType, JctStr, ScenarioStr, ParentStr, VariableDataSource, JctTypeDataSource, ScenarioInt, ParentInt, 0)

            ' Exactly 4 fields are read. A wrong count shifts every later read.
            CurrentIPos = CurrentIPos + 1
        Loop While CurrentIPos <= 4

        '***************************************************************************
        'We are done- now return the variable data.
        '***************************************************************************
        BuildJctTypeScenarioDataLiquidAccumulator = JctStr
    End Function

    Private Function BuildJctTypeScenarioDataGasAccumulator(ByRef ActionType As Integer, ByRef IPos As Integer, ByRef ScenarioString As String, ByRef NumScenarioPipes As Integer, ByRef ParentPos As Integer, ByRef ParentString As String, ByRef NumParentPipes As Integer, _
            ByRef SepType As Integer, ByRef JctTypeDataSource As datasourceEnum, _
            Optional ByRef ScenarioName As String = "", Optional ByRef ScenarioAppNum As Integer = -1, Optional ByRef ScenarioDataVer As Integer = 0, Optional ByRef ParentAppNum As Integer = 0, Optional ByRef ParentDataVer As Integer = 0) As String

        If EXE_Mode = True Then On Error Resume Next

        Dim VariableDataSource As datasourceEnum

        Dim ScenarioInt As Integer
        Dim ParentInt As Integer
        Dim CurrentIPos As Integer

        Dim ScenarioStr As String
        Dim ParentStr As String
        Dim JctStr As String


        JctStr = ""
        CurrentIPos = 1


        'Check for control set affiliation
        '
        Do
            'Get the next set of information
            '
            Call GetStringData(ScenarioString, IPos, SepType, ScenarioStr, ScenarioInt, True)
            Call GetStringData(ParentString, ParentPos, SepType, ParentStr, ParentInt, True)


            'Compare the previous data to this data and determine the action type for the
            'next iteration
            '
            CompareDataString(ActionType, JctStr, ScenarioStr, ParentStr, VariableDataSource, JctTypeDataSource, ScenarioInt, ParentInt, 0)

            ' Exactly 27 fields are read. A wrong count shifts every later read.
            CurrentIPos = CurrentIPos + 1
        Loop While CurrentIPos <= 27

        '***************************************************************************
        'We are done- now return the variable data.
        '***************************************************************************
        BuildJctTypeScenarioDataGasAccumulator = JctStr
    End Function


    Private Function BuildJctTypeScenarioDataAreaChange(ByRef ActionType As Integer, ByRef IPos As Integer, ByRef ScenarioString As String, ByRef NumScenarioPipes As Integer, ByRef ParentPos As Integer, ByRef ParentString As String, ByRef NumParentPipes As Integer, _
            ByRef SepType As Integer, ByRef JctTypeDataSource As datasourceEnum, _
            Optional ByRef ScenarioName As String = "", Optional ByRef ScenarioAppNum As Integer = -1, Optional ByRef ScenarioDataVer As Integer = 0, Optional ByRef ParentAppNum As Integer = 0, Optional ByRef ParentDataVer As Integer = 0) As String

        If EXE_Mode = True Then On Error Resume Next

        Dim VariableDataSource As datasourceEnum

        Dim ScenarioInt As Integer
        Dim ParentInt As Integer
        Dim CurrentIPos As Integer

        Dim ScenarioStr As String
        Dim ParentStr As String
        Dim JctStr As String

        JctStr = ""
        CurrentIPos = 1

        'Check for control set affiliation
        Do
            'Get the next set of information
            Call GetStringData(ScenarioString, IPos, SepType, ScenarioStr, ScenarioInt, True)
            Call GetStringData(ParentString, ParentPos, SepType, ParentStr, ParentInt, True)


            'Compare the previous data to this data and determine the action type for the
            'next iteration
            CompareDataString(ActionType, JctStr, ScenarioStr, ParentStr, VariableDataSource, JctTypeDataSource, ScenarioInt, ParentInt, 0)

            ' Exactly 7 fields are read, the same count ParseJctTypeDataAreaChange reads for an
            ' area change.
            CurrentIPos = CurrentIPos + 1
        Loop While CurrentIPos <= 7

        '***************************************************************************
        'We are done- now return the variable data.
        '***************************************************************************
        BuildJctTypeScenarioDataAreaChange = JctStr
    End Function


    ' This function is used to read original node data values from input data files.
    '
    Private Sub ParseJctTypeDataAreaChange(ByRef LocalJctObj As CJctCommon, ByRef DataString As String, ByRef IPos As Integer, ByRef SepType As Integer, ByRef CustomJctDataOnly As Boolean, ByRef DataStringVersion As Integer, ByRef ErrFlag As Integer)

        If EXE_Mode = True Then On Error Resume Next

        Dim NewDataInt As Integer
        Dim NewDataSng As Single
        Dim NewStr As String

        With LocalJctObj.JAreaChange
            ' The load flag is set to -1 while the properties are assigned and set back to 0 at
            ' the end.
            .SetLoadFlagForObj(-1)

            ' The seven values are read in fixed order. Each read advances IPos, so reordering
            ' them misreads every later field.
            Call GetIntegerData(DataString, IPos, SepType, NewDataInt, ErrFlag)
            .ACType = NewDataInt

            Call GetIntegerData(DataString, IPos, SepType, NewDataInt, ErrFlag)
            .Transition = NewDataInt

            'Get the angle
            Call GetSingleData(DataString, IPos, SepType, NewDataSng, ErrFlag)
            .Angle = NewDataSng

            'Get the user-set loss value
            Call GetSingleData(DataString, IPos, SepType, NewDataSng, ErrFlag)
            .LossValueUser = NewDataSng

            Call GetIntegerData(DataString, IPos, SepType, NewDataInt, ErrFlag)
            .BaseAreaType = NewDataInt

            'Get the base area value
            Call GetSingleData(DataString, IPos, SepType, NewDataSng, ErrFlag)
            .BaseAreaValue = NewDataSng

            'Get the base area unit
            Call GetStringData(DataString, IPos, SepType, NewStr, ErrFlag, True)
            .BaseAreaUnits = NewStr

        End With

        ' This sits outside the With and after every read, so under On Error Resume Next the flag
        ' is still reset to 0 when a read fails.
        LocalJctObj.JAreaChange.SetLoadFlagForObj(0)
    End Sub
#End Region
    Private Sub ParseJctTypeDataLiqAccumulator(ByRef LocalJctObj As CJctCommon, ByRef DataString As String, ByRef IPos As Integer, ByRef SepType As Integer, ByRef CustomJctDataOnly As Boolean, ByRef DataStringVersion As Integer, ByRef ErrFlag As Integer)


    End Sub

End Module
