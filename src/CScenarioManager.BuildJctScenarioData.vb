' Builds the scenario form of one junction record by walking a scenario data string and its parent
' data string side by side, one comma-separated field at a time, and joining the chosen value for
' each field into one result string. The common fields are handled here through shared read
' helpers, CompareDataString and CompareVariableDataString, and the type-specific tail comes from
' the builder on AllJctTypeObj that matches the junction type number. Two 1-based cursors, ScenPos
' for the scenario string and APAppNum for the parent string, must stay in step with the field
' layout, so every field read, skipped or sized by a count shifts where all later fields are taken
' from. For ActionType 4 the scenario name is recorded against each field whose value came from
' the scenario. For ActionType 2 an empty string is returned when the record stayed parent data or
' when every field after the header is null.
Option Strict Off
Option Explicit On

Partial Friend Class CScenarioManager

    ''' <summary>
    ''' Returns the merged record text. ActionType selects the mode: 3 skips the common fields, 2
    ''' may return an empty string, 4 records data origins, and 1 and 4 accept a zero-length text
    ''' field and may retype a type 10 junction. ScenarioName is passed to SetDataOrigin and to the
    ''' helpers and builders.
    ''' </summary>
    Friend Function BuildJctScenarioData(ByRef ActionType As Integer, ByRef ParentString As String, ByRef ScenarioString As String, Optional ByRef ScenarioName As String = "") As String

        Dim JctType As datasourceEnum

        'SAMPLE FROM [4] "2" + , + '-37,1' + , + '-46,1' + (START AT POSITION 3) , + '-46,1'

        Dim ParPos, ScenPos As Integer
        ' Junction type numbers parsed from the first field of the scenario string and of the
        ' parent string. JctType1 drives the icon, the field 69-70 rules and the final builder
        ' choice, and may be rewritten for type 10 below.
        Dim JctType1, APType1 As Integer
        ' Status of the last read from each string. Zero means a value was read; this method
        ' itself sets 1 when a side is deliberately not read and -1 when a length-prefixed text is
        ' not taken.
        Dim CompStatus, CompAPStatus As Integer
        ' Counters handed to SetCounterFieldInfo for field 4 and then to CompareVariableDataString
        ' for the list at index 5. Both stay 0 for ActionType 3.
        Dim CompPos, CompAction As Integer
        ' Default toolbox icon number used only for field 10.
        Dim CompType As Integer
        ' The larger of the two component counts read from field 4. It gates the
        ' CompareAddDeleteData block and fields 65-67 (at least 2) and fields 72-73 (at least 8).
        Dim CompLeft As Integer
        ' ValidJctType is set when the scenario's app number differs from
        ' AllJctTypeObj.JctDataAppNum, and it triggers the icon reset at field 10. VolumeExists is
        ' set when field 22 reads as 0, and it forces fields 23 and 24.
        Dim ValidJctType As Boolean, VolumeExists As Boolean

        ' DataLevel is the source chosen for the field just compared. DataPostion is the
        ' record-wide source handed to every comparison helper and read at the end for ActionType
        ' 2.
        Dim DataPostion, DataLevel As datasourceEnum
        Dim ActIndex As Integer, VarIndex As Integer
        ' Temp1 is the output being built; Temp2 and APTemp2 are the text lengths for index 45.
        Dim Temp1 As String, Temp2 As Integer, APTemp2 As Integer
        ' Holds the peeked type number and is then reused for the index of Temp1's first comma.
        Dim TempJctType As Integer

        ' Despite the prefixes, JctCompCount holds the parent string's component count and
        ' APJctCompCount holds the scenario string's count. PointCount and APPointCount are the
        ' scenario and parent list lengths for the lists at indices 67 and 73.
        Dim JctCompCount As Integer, PointCount As Integer
        Dim APJctCompCount As Integer, APPointCount As Integer

        Dim ParameterStr As String, APParameterStr As String
        ' AppNum and ParAppNum are the app numbers read from the scenario and parent strings.
        ' APAppNum is not an app number but the 1-based read cursor into ParentString.
        Dim AppNum, ParAppNum, APAppNum As Integer
        ' Value from SetCounterFieldInfo passed to CompareDataString for a counter field, and
        ' reset to 0 for fields that carry no counter.
        Dim SkipCount As Integer

        ' When EXE_Mode is set, any runtime error is skipped and execution continues at the next
        ' statement with whatever values the variables then hold; otherwise errors propagate to
        ' the caller.
        If EXE_Mode Then
            On Error Resume Next
        End If

        ' ScenPos and APAppNum are 1-based positions, as the Substring calls below show by
        ' subtracting 1, so both start at the first character. ParPos starts at 0 and is handed to
        ' every read helper.
        ParPos = 0
        ScenPos = 1
        APAppNum = 1
        Temp1 = ""

        ' The record counts as parent data until DataPostion is raised to scenario, which this
        ' method does itself only after the type builder reports scenario data.
        DataPostion = datasourceEnum.datasourceParent

        'SEE IF EXTRA DATA ADDED JUST TO CHANGE FROM SCENARIO TO PARENT
        ValidJctType = False

        ' ActionType 3 skips every common field. Both cursors start at position 2, Temp1 stays
        ' empty, and JctType1, AppNum and both component counts stay 0 for the type-specific step
        ' below.
        If ActionType = 3 Then
            ScenPos = 2
            APAppNum = 2
            CompPos = 0
            CompAction = 0
        Else

            ' Field 1 is the junction type. Each GetStringData call takes the next field from its
            ' string and moves that string's cursor past it.
            GetStringData(ScenarioString, ScenPos, ParPos, ParameterStr, CompStatus, True)
            GetStringData(ParentString, APAppNum, ParPos, APParameterStr, CompAPStatus, True)

            'MAKE SURE CORRECT DATA CLASS
            JctType1 = CInteger(ParameterStr, False)
            ' The output starts with the scenario's raw type text rather than the parsed number.
            ' Every later value is appended behind a leading comma.
            Temp1 = ParameterStr
            APType1 = CInteger(APParameterStr, False)

            'CHECK PARAMETER DATA
            GetStringData(ScenarioString, ScenPos, ParPos, ParameterStr, CompStatus, True)
            GetStringData(ParentString, APAppNum, ParPos, APParameterStr, CompAPStatus, True)

            ' Field 2 is copied from the scenario string as is, without comparing it with the
            ' parent's value.
            Temp1 = Temp1 & "," & ParameterStr

            'ADD PARAMETER APPLICATION NUMBER TO ALL JUNCTION FIELDS
            'AO APPLICATION DATA NUMBER
            GetIntegerData(ScenarioString, ScenPos, ParPos, AppNum, CompStatus)
            GetIntegerData(ParentString, APAppNum, ParPos, ParAppNum, CompAPStatus)

            ' Field 3 is the app number. A scenario value of 0 or less is replaced by
            ' AllJctTypeObj.JctDataAppNum, while the parent's value ParAppNum is only passed on to
            ' the type builder.
            If AppNum > 0 Then
                Temp1 = Temp1 & "," & ToSTR(AppNum)
            Else
                Temp1 = Temp1 & "," & ToSTR(AllJctTypeObj.JctDataAppNum)
            End If

            ' This compares the raw scenario value, so a scenario app number of 0 also sets
            ' ValidJctType whenever JctDataAppNum is not 0.
            If AppNum <> AllJctTypeObj.JctDataAppNum Then
                ValidJctType = True
            End If

            'AP APPLICATION DATA NUMBER
            GetIntegerData(ScenarioString, ScenPos, ParPos, APJctCompCount, CompStatus)
            ' The scenario count lands in APJctCompCount and the parent count in JctCompCount;
            ' every later availability test depends on this pairing.
            GetIntegerData(ParentString, APAppNum, ParPos, JctCompCount, CompAPStatus)

            ' Field 4 is written as the larger count. For example, scenario 2 and parent 8 give
            ' ",8" and CompLeft 8; equal counts take the scenario's value.
            If JctCompCount > APJctCompCount Then
                Temp1 = Temp1 & "," & ToSTR(JctCompCount)
                CompLeft = JctCompCount
            Else
                Temp1 = Temp1 & "," & ToSTR(APJctCompCount)
                CompLeft = APJctCompCount
            End If

            'JUNCTION INFORMATION
            For ActIndex = 3 To 4
                ' ActIndex is the field number passed to SetDataOrigin, not a position in the
                ' strings, because the header above already consumed four fields.
                GetStringData(ScenarioString, ScenPos, ParPos, ParameterStr, CompStatus, True)
                GetStringData(ParentString, APAppNum, ParPos, APParameterStr, CompAPStatus, True)
                If ActIndex = 4 Then
                    ' For index 4, SetCounterFieldInfo is given CompPos and CompAction along with
                    ' both cursors and yields SkipCount for this comparison. Those two counters
                    ' are then passed with the index 5 list to CompareVariableDataString.
                    SetCounterFieldInfo(ActionType, 1, CompPos, ScenPos, ScenarioString, CompAction, APAppNum, ParentString, ParPos, ParameterStr, APParameterStr, CompStatus, SkipCount, 0)
                Else
                    SkipCount = 0
                End If

                ' Adds this field's chosen value to Temp1 and reports in DataLevel whether it came
                ' from the scenario. The same read, compare and record pattern repeats for every
                ' field below.
                CompareDataString(ActionType, Temp1, ParameterStr, APParameterStr, DataLevel, DataPostion, CompStatus, CompAPStatus, SkipCount)
                ' Only ActionType 4 records origins, and only for fields where the scenario value
                ' won.
                If (ActionType = 4 And DataLevel = datasourceEnum.datasourceScenario) Then
                    AllJctTypeObj.SetDataOrigin(ActIndex, ScenarioName)
                End If
            Next ActIndex

            VarIndex = 5
            ' Index 5 is a variable-length list, so its field count is not fixed and the cursors
            ' after it depend on the counters from index 4.
            CompareVariableDataString(ActionType, 1, VarIndex, 1, Temp1, CompPos, ScenPos, ScenarioString, CompAction, APAppNum, ParentString, ParPos, DataPostion, ScenarioName, SkipCount, False, -999)

            'CHECK SCENARIO DATA FIRST
            For ActIndex = 6 To 10

                GetStringData(ScenarioString, ScenPos, ParPos, ParameterStr, CompStatus, True)
                GetStringData(ParentString, APAppNum, ParPos, APParameterStr, CompAPStatus, True)
                ' Field 10 is rewritten only when the app number flagged a mismatch. The target is
                ' the default toolbox icon of JctType1, or of entry 1 when VERSION reports that
                ' type as not valid for this app.
                If ActIndex = 10 And ValidJctType Then

                    If VERSION.IsJctTypeValidForApp(JctType1) Then
                        CompType = COMPDATA.ToolboxData(JctType1).UserDefaultIcon
                    Else
                        CompType = COMPDATA.ToolboxData(1).UserDefaultIcon
                    End If

                    ' A non-empty scenario value is overwritten by the icon number. With no
                    ' scenario value, the icon is supplied as the scenario value only when the
                    ' parent's non-empty value differs from it, so a matching parent icon leaves
                    ' the field to the parent.
                    If Not String.IsNullOrEmpty(ParameterStr) Then
                        ParameterStr = ToSTR(CompType)
                    ElseIf Not String.IsNullOrEmpty(APParameterStr) Then
                        If APParameterStr <> ToSTR(CompType) Then
                            ParameterStr = ToSTR(CompType)
                        End If
                    End If

                End If

                CompareDataString(ActionType, Temp1, ParameterStr, APParameterStr, DataLevel, DataPostion, CompStatus, CompAPStatus, 0)
                If (ActionType = 4 And DataLevel = datasourceEnum.datasourceScenario) Then
                    AllJctTypeObj.SetDataOrigin(ActIndex, ScenarioName)
                End If

            Next ActIndex

            ' AppNum 6 with a scenario count of 0 uses a shorter block of 14 fields (11-24); every
            ' other case reads 16 fields (11-26). The choice must match the layout, or every later
            ' field shifts.
            If (AppNum = 6 And APJctCompCount = 0) Then

                For ActIndex = 11 To 24

                    GetStringData(ScenarioString, ScenPos, ParPos, ParameterStr, CompStatus, True)
                    GetStringData(ParentString, APAppNum, ParPos, APParameterStr, CompAPStatus, True)
                    CompareDataString(ActionType, Temp1, ParameterStr, APParameterStr, DataLevel, DataPostion, CompStatus, CompAPStatus, 0)
                    If (ActionType = 4 And DataLevel = datasourceEnum.datasourceScenario) Then
                        AllJctTypeObj.SetDataOrigin(ActIndex, ScenarioName)
                    End If
                Next ActIndex

            Else

                VolumeExists = False

                For ActIndex = 11 To 26

                    GetStringData(ScenarioString, ScenPos, ParPos, ParameterStr, CompStatus, True)
                    GetStringData(ParentString, APAppNum, ParPos, APParameterStr, CompAPStatus, True)
                    ' Field 22 equal to 0 sets VolumeExists for the next two fields. The scenario
                    ' value is used if present, else the parent value.
                    If ActIndex = 22 Then

                        If Not String.IsNullOrEmpty(ParameterStr) Then
                            If CInteger(ParameterStr, False) = 0 Then
                                VolumeExists = True
                            End If
                        ElseIf Not String.IsNullOrEmpty(APParameterStr) Then
                            If CInteger(APParameterStr, False) = 0 Then
                                VolumeExists = True
                            End If
                        End If

                    ElseIf ActIndex = 23 And VolumeExists Then

                        ' When VolumeExists is set, a present scenario value is forced to "0" for
                        ' field 23 and to "None" for field 24, with its status cleared so the
                        ' forced value is compared. An absent scenario value stays absent.
                        If Not String.IsNullOrEmpty(ParameterStr) Then

                            CompStatus = 0 : ParameterStr = "0"

                        End If
                    ElseIf ActIndex = 24 And VolumeExists Then

                        If Not String.IsNullOrEmpty(ParameterStr) Then

                            CompStatus = 0 : ParameterStr = "None"

                        End If

                    End If

                    CompareDataString(ActionType, Temp1, ParameterStr, APParameterStr, DataLevel, DataPostion, CompStatus, CompAPStatus, 0)
                    If (ActionType = 4 And DataLevel = datasourceEnum.datasourceScenario) Then
                        AllJctTypeObj.SetDataOrigin(ActIndex, ScenarioName)
                    End If
                Next ActIndex
            End If

            ' Index 28 is never read: the next loop starts at 29, so fields 27 and 29 are adjacent
            ' in the strings while SetDataOrigin sees a gap.
            For ActIndex = 27 To 27

                GetStringData(ScenarioString, ScenPos, ParPos, ParameterStr, CompStatus, True)
                GetStringData(ParentString, APAppNum, ParPos, APParameterStr, CompAPStatus, True)
                CompareDataString(ActionType, Temp1, ParameterStr, APParameterStr, DataLevel, DataPostion, CompStatus, CompAPStatus, 0)
                If (ActionType = 4 And DataLevel = datasourceEnum.datasourceScenario) Then
                    AllJctTypeObj.SetDataOrigin(ActIndex, ScenarioName)
                End If
            Next ActIndex

            For ActIndex = 29 To 32

                GetStringData(ScenarioString, ScenPos, ParPos, ParameterStr, CompStatus, True)
                GetStringData(ParentString, APAppNum, ParPos, APParameterStr, CompAPStatus, True)
                CompareDataString(ActionType, Temp1, ParameterStr, APParameterStr, DataLevel, DataPostion, CompStatus, CompAPStatus, 0)
                If (ActionType = 4 And DataLevel = datasourceEnum.datasourceScenario) Then
                    AllJctTypeObj.SetDataOrigin(ActIndex, ScenarioName)
                End If
            Next ActIndex

            'MASS FLOW CONTROLLER INFORMATION
            ActIndex = 33
            ' Field 33 is read like the others, but the comparison is bypassed when neither string
            ' produced a value.
            GetStringData(ScenarioString, ScenPos, ParPos, ParameterStr, CompStatus, True)
            GetStringData(ParentString, APAppNum, ParPos, APParameterStr, CompAPStatus, True)

            'WAS NOT ADDING COMMA AT END FOR PARENT STUFF
            If CompStatus <> 0 And CompAPStatus <> 0 Then
                ' With both reads failed, an empty field and a parent source are set here in place
                ' of CompareDataString.
                Temp1 = Temp1 & ","
                DataLevel = datasourceEnum.datasourceParent
            Else
                CompareDataString(ActionType, Temp1, ParameterStr, APParameterStr, DataLevel, DataPostion, CompStatus, CompAPStatus, 0)
            End If

            If (ActionType = 4 And DataLevel = datasourceEnum.datasourceScenario) Then
                AllJctTypeObj.SetDataOrigin(ActIndex, ScenarioName)
            End If

            For ActIndex = 34 To 44
                GetStringData(ScenarioString, ScenPos, ParPos, ParameterStr, CompStatus, True)
                GetStringData(ParentString, APAppNum, ParPos, APParameterStr, CompAPStatus, True)
                CompareDataString(ActionType, Temp1, ParameterStr, APParameterStr, DataLevel, DataPostion, CompStatus, CompAPStatus, 0)
                If (ActionType = 4 And DataLevel = datasourceEnum.datasourceScenario) Then
                    AllJctTypeObj.SetDataOrigin(ActIndex, ScenarioName)
                End If
            Next ActIndex

            'CAN BE ZERO SO CAN NO TEST FOR STRING CAN ONLY TEST NUMBER
            If CompStatus <> 0 Then
                ' Field 44, just compared above, is the character length of the text at index 45.
                ' A failed scenario read is treated as length 0.
                Temp2 = 0
            Else
                Temp2 = CInteger(ParameterStr, False)
            End If
            APTemp2 = CInteger(APParameterStr, False)

            VarIndex = 45

            ' The text is cut by length rather than by comma, so it may itself contain commas. For
            ' ScenPos 10 and length 5, it takes characters 10-14 and moves ScenPos to 16, past the
            ' separator at 15; text that would run past the end of the string is not taken.
            If Temp2 > 0 And (ScenPos + Temp2 - 1) <= ScenarioString.Length Then
                CompStatus = 0
                ParameterStr = ScenarioString.Substring(ScenPos - 1, Temp2)
                ScenPos = ScenPos + Temp2 + 1
            ElseIf (ActionType = 1 Or ActionType = 4) _
                                        And CompStatus = 0 And Temp2 = 0 Then
                ' For ActionType 1 or 4, a successfully read length of 0 yields an empty text with
                ' status left at 0, so an empty scenario text still counts as a value. The cursor
                ' skips one separator.
                ParameterStr = ""
                ScenPos += 1
            Else
                ' Every other case (a failed length read, an overrun, a negative length, or a zero
                ' length in modes 2 and 3) marks the scenario text absent and still steps the
                ' cursor by one.
                CompStatus = -1
                ParameterStr = ""
                ScenPos += 1
            End If

            ' The parent text follows the same length rule, but a length of 0 always marks it
            ' absent with -1.
            If APTemp2 > 0 And (APAppNum + APTemp2 - 1) <= ParentString.Length Then
                APParameterStr = ParentString.Substring(APAppNum - 1, APTemp2)
                APAppNum = APAppNum + APTemp2 + 1
            Else
                CompAPStatus = -1
                APParameterStr = ""
                APAppNum += 1
            End If

            ' In modes 2 and 3, when the two texts differ but have the same length, the length
            ' number is appended with no comma. It therefore joins the end of whatever value is
            ' currently last in Temp1.
            If ActionType = 2 Or ActionType = 3 Then
                If ParameterStr <> APParameterStr Then

                    If Temp2 = APTemp2 Then

                        Temp1 = Temp1 & ToSTR(Temp2)
                    End If
                End If
            End If

            ' Index 45 is compared only after both texts are cut, so DataLevel reflects the text
            ' and not its length field.
            CompareDataString(ActionType, Temp1, ParameterStr, APParameterStr, DataLevel, DataPostion, CompStatus, CompAPStatus, 0)
            If (ActionType = 4 And DataLevel = datasourceEnum.datasourceScenario) Then
                AllJctTypeObj.SetDataOrigin(VarIndex, ScenarioName)
            End If

            ' The same AppNum 6 and scenario-count-0 test used for fields 11-24 selects 5 fields
            ' (46-50) here instead of 7 (46-52).
            If AppNum = 6 And APJctCompCount = 0 Then

                For ActIndex = 46 To 50

                    GetStringData(ScenarioString, ScenPos, ParPos, ParameterStr, CompStatus, True)
                    GetStringData(ParentString, APAppNum, ParPos, APParameterStr, CompAPStatus, True)
                    CompareDataString(ActionType, Temp1, ParameterStr, APParameterStr, DataLevel, DataPostion, CompStatus, CompAPStatus, 0)
                    If (ActionType = 4 And DataLevel = datasourceEnum.datasourceScenario) Then
                        AllJctTypeObj.SetDataOrigin(ActIndex, ScenarioName)
                    End If
                Next ActIndex

            Else

                For ActIndex = 46 To 52

                    GetStringData(ScenarioString, ScenPos, ParPos, ParameterStr, CompStatus, True)
                    GetStringData(ParentString, APAppNum, ParPos, APParameterStr, CompAPStatus, True)
                    CompareDataString(ActionType, Temp1, ParameterStr, APParameterStr, DataLevel, DataPostion, CompStatus, CompAPStatus, 0)
                    If (ActionType = 4 And DataLevel = datasourceEnum.datasourceScenario) Then
                        AllJctTypeObj.SetDataOrigin(ActIndex, ScenarioName)
                    End If
                Next ActIndex

                For ActIndex = 53 To 54
                    ' Fields 53 and 54 exist on a side only when that side's count meets the
                    ' minimum for the scenario's AppNum: 1 for apps 1 and 11, 2 for 6 and 16, 3
                    ' for 9, and none for 18 and 20. For example, AppNum 9 with scenario count 2
                    ' and parent count 3 reads only the parent.
                    If APJctCompCount >= 1 And (AppNum = 1 Or AppNum = 11) Then
                        'GET STRING DATA
                        GetStringData(ScenarioString, ScenPos, ParPos, ParameterStr, CompStatus, True)
                    ElseIf APJctCompCount >= 2 And (AppNum = 6 Or AppNum = 16) Then
                        GetStringData(ScenarioString, ScenPos, ParPos, ParameterStr, CompStatus, True)
                    ElseIf APJctCompCount >= 3 And AppNum = 9 Then
                        GetStringData(ScenarioString, ScenPos, ParPos, ParameterStr, CompStatus, True)
                    ElseIf AppNum = 18 Then
                        GetStringData(ScenarioString, ScenPos, ParPos, ParameterStr, CompStatus, True)
                    ElseIf AppNum = 20 Then
                        GetStringData(ScenarioString, ScenPos, ParPos, ParameterStr, CompStatus, True)
                    Else
                        ' An absent field is not read, so the cursor stays put and status 1 marks
                        ' the side as not read.
                        CompStatus = 1
                        ParameterStr = ""
                    End If

                    'GET STRING DATA
                    If JctCompCount >= 1 And (AppNum = 1 Or AppNum = 11) Then
                        ' The parent side is tested against the scenario's AppNum too, but with
                        ' JctCompCount as the count.
                        GetStringData(ParentString, APAppNum, ParPos, APParameterStr, CompAPStatus, True)
                    ElseIf JctCompCount >= 2 And (AppNum = 6 Or AppNum = 16) Then
                        GetStringData(ParentString, APAppNum, ParPos, APParameterStr, CompAPStatus, True)
                    ElseIf JctCompCount >= 3 And AppNum = 9 Then
                        GetStringData(ParentString, APAppNum, ParPos, APParameterStr, CompAPStatus, True)
                    ElseIf AppNum = 18 Then
                        GetStringData(ParentString, APAppNum, ParPos, APParameterStr, CompAPStatus, True)
                    ElseIf AppNum = 20 Then
                        GetStringData(ParentString, APAppNum, ParPos, APParameterStr, CompAPStatus, True)
                    Else
                        CompAPStatus = 1
                        APParameterStr = ""
                    End If

                    CompareDataString(ActionType, Temp1, ParameterStr, APParameterStr, DataLevel, DataPostion, CompStatus, CompAPStatus, 0)
                    If ActionType = 4 And DataLevel = datasourceEnum.datasourceScenario Then
                        AllJctTypeObj.SetDataOrigin(ActIndex, ScenarioName)
                    End If
                Next ActIndex

                For ActIndex = 55 To 55
                    ' Field 55 is present on a side only with at least 2 components.
                    If APJctCompCount >= 2 Then
                        GetStringData(ScenarioString, ScenPos, ParPos, ParameterStr, CompStatus, True)
                    Else
                        CompStatus = 1
                        ParameterStr = ""
                    End If

                    'GET STRING DATA
                    If JctCompCount >= 2 Then
                        GetStringData(ParentString, APAppNum, ParPos, APParameterStr, CompAPStatus, True)
                    Else
                        CompAPStatus = 1
                        APParameterStr = ""
                    End If

                    CompareDataString(ActionType, Temp1, ParameterStr, APParameterStr, DataLevel, DataPostion, CompStatus, CompAPStatus, 0)
                    If ActionType = 4 And DataLevel = datasourceEnum.datasourceScenario Then
                        AllJctTypeObj.SetDataOrigin(ActIndex, ScenarioName)
                    End If
                Next ActIndex

                ' The add/delete helper runs three times in this order, plus once more right after
                ' the first call for JctType1 17. Each call is handed both cursors and both
                ' counts, so the number and order of these calls fix where fields 65 onward are
                ' read.
                If CompLeft >= 2 Then
                    CompareAddDeleteData(ActionType, 1, True, False, 1, Temp1, ScenPos,
                                     ScenarioString, APAppNum, ParentString, ParPos, DataPostion,
                                     ScenarioName, APJctCompCount, JctCompCount)

                    If JctType1 = 17 Then
                        CompareAddDeleteData(ActionType, 1, True, False, 1, Temp1, ScenPos,
                                     ScenarioString, APAppNum, ParentString, ParPos, DataPostion,
                                     ScenarioName, APJctCompCount, JctCompCount)
                    End If

                    CompareAddDeleteData(ActionType, 1, False, True, 2, Temp1, ScenPos,
                                     ScenarioString, APAppNum, ParentString, ParPos, DataPostion,
                                     ScenarioName, APJctCompCount, JctCompCount)

                    CompareAddDeleteData(ActionType, 1, False, False, 2, Temp1, ScenPos,
                                     ScenarioString, APAppNum, ParentString, ParPos, DataPostion,
                                     ScenarioName, APJctCompCount, JctCompCount)


                    For ActIndex = 65 To 66

                        If APJctCompCount >= 2 Then
                            GetStringData(ScenarioString, ScenPos, ParPos, ParameterStr, CompStatus, True)
                        Else
                            ' A side with fewer than 2 components has no fields 65-66, and its
                            ' list length is forced to 0, so the one-sided copy loops below read
                            ' nothing from it.
                            CompStatus = 1
                            ParameterStr = ""
                            PointCount = 0
                        End If

                        'GET STRING DATA
                        If JctCompCount >= 2 Then
                            GetStringData(ParentString, APAppNum, ParPos, APParameterStr, CompAPStatus, True)
                        Else
                            CompAPStatus = 1
                            APParameterStr = ""
                            APPointCount = 0
                        End If

                        ' Field 65 is the list counter: SetCounterFieldInfo is given PointCount
                        ' and APPointCount and yields the SkipCount for this comparison. Field 66
                        ' has no counter.
                        If ActIndex = 65 Then
                            'GET COUNTER
                            SetCounterFieldInfo(ActionType, 2, PointCount, ScenPos, ScenarioString, APPointCount, APAppNum, ParentString, ParPos, ParameterStr, APParameterStr, CompStatus, SkipCount, 0)
                        Else
                            SkipCount = 0
                        End If

                        CompareDataString(ActionType, Temp1, ParameterStr, APParameterStr, DataLevel, DataPostion, CompStatus, CompAPStatus, SkipCount)
                        If ActionType = 4 And DataLevel = datasourceEnum.datasourceScenario Then
                            AllJctTypeObj.SetDataOrigin(ActIndex, ScenarioName)
                        End If
                    Next ActIndex

                    'GET VARIABLE LENGTH COMMANDS FOR VOLUME LIST AND AREA LISTS
                    VarIndex = 67
                    ' The list at index 67 goes through CompareVariableDataString only when both
                    ' sides have it. When only one side has it, that side's items are copied
                    ' verbatim, one field per point, with no origin recorded.
                    If (APJctCompCount >= 2 And JctCompCount >= 2) Then
                        CompareVariableDataString(ActionType, 1, VarIndex, 1, Temp1, PointCount, ScenPos, ScenarioString, APPointCount, APAppNum, ParentString, ParPos, DataPostion, ScenarioName, 0, False, -999)
                    ElseIf JctCompCount >= 2 Then
                        ' ActIndex is reused here only as a loop counter, not as a field number.
                        For ActIndex = 1 To APPointCount
                            GetStringData(ParentString, APAppNum, ParPos, APParameterStr, CompAPStatus, True)
                            Temp1 = Temp1 & "," & APParameterStr
                        Next ActIndex
                    ElseIf APJctCompCount >= 2 Then
                        For ActIndex = 1 To PointCount
                            GetStringData(ScenarioString, ScenPos, ParPos, ParameterStr, CompStatus, True)
                            Temp1 = Temp1 & "," & ParameterStr
                        Next ActIndex
                    End If
                End If

                For ActIndex = 69 To 70
                    ' Fields 69-70 exist on a side for AppNum 6 with type 8 and at least 4
                    ' components, or AppNum 6 with type 26 and exactly 2. Otherwise they need at
                    ' least 3 components for types other than 17, or at least 4 for any type. For
                    ' example, a type 17 junction with 3 components has neither field.
                    If (AppNum = 6 And JctType1 = 8) Then
                        If APJctCompCount >= 4 Then
                            'GET STRING DATA
                            GetStringData(ScenarioString, ScenPos, ParPos, ParameterStr, CompStatus, True)
                        Else
                            CompStatus = 1
                            ParameterStr = ""
                        End If
                    ElseIf AppNum = 6 And JctType1 = 26 And APJctCompCount = 2 Then
                        'GET STRING DATA
                        GetStringData(ScenarioString, ScenPos, ParPos, ParameterStr, CompStatus, True)

                    ElseIf (JctType1 <> 17 And APJctCompCount >= 3) Or APJctCompCount >= 4 Then

                        'GET STRING DATA
                        GetStringData(ScenarioString, ScenPos, ParPos, ParameterStr, CompStatus, True)
                    Else
                        CompStatus = 1
                        ParameterStr = ""
                    End If

                    ' The parent side applies the same three rules with JctCompCount in place of
                    ' APJctCompCount.
                    If (AppNum = 6 And JctType1 = 8) Then
                        If JctCompCount >= 4 Then
                            'GET STRING DATA
                            GetStringData(ParentString, APAppNum, ParPos, APParameterStr, CompAPStatus, True)
                        Else
                            CompAPStatus = 1
                            APParameterStr = ""
                        End If

                    ElseIf AppNum = 6 And JctType1 = 26 And JctCompCount = 2 Then
                        'GET STRING DATA
                        GetStringData(ParentString, APAppNum, ParPos, APParameterStr, CompAPStatus, True)

                    ElseIf (JctType1 <> 17 And JctCompCount >= 3) Or JctCompCount >= 4 Then
                        'GET STRING DATA
                        GetStringData(ParentString, APAppNum, ParPos, APParameterStr, CompAPStatus, True)
                    Else
                        CompAPStatus = 1
                        APParameterStr = ""
                    End If

                    CompareDataString(ActionType, Temp1, ParameterStr, APParameterStr, DataLevel, DataPostion, CompStatus, CompAPStatus, 0)
                    If (ActionType = 4 And DataLevel = datasourceEnum.datasourceScenario) Then
                        AllJctTypeObj.SetDataOrigin(ActIndex, ScenarioName)
                    End If
                Next ActIndex

                For ActIndex = 71 To 71
                    ' Field 71 is present on a side only with at least 8 components.
                    If APJctCompCount >= 8 Then
                        GetStringData(ScenarioString, ScenPos, ParPos, ParameterStr, CompStatus, True)
                    Else
                        CompStatus = 1
                        ParameterStr = ""
                    End If

                    If JctCompCount >= 8 Then
                        GetStringData(ParentString, APAppNum, ParPos, APParameterStr, CompAPStatus, True)
                    Else
                        CompAPStatus = 1
                        APParameterStr = ""
                    End If

                    CompareDataString(ActionType, Temp1, ParameterStr, APParameterStr, DataLevel, DataPostion, CompStatus, CompAPStatus, 0)
                    If (ActionType = 4 And DataLevel = datasourceEnum.datasourceScenario) Then
                        AllJctTypeObj.SetDataOrigin(ActIndex, ScenarioName)
                    End If
                Next ActIndex

                ' Fields 72-73 are processed only when at least one side has 8 or more components.
                If CompLeft >= 8 Then

                    For ActIndex = 72 To 72
                        If APJctCompCount >= 8 Then
                            'GET STRING DATA
                            GetStringData(ScenarioString, ScenPos, ParPos, ParameterStr, CompStatus, True)
                        Else
                            CompStatus = 1
                            ParameterStr = ""
                            PointCount = 0
                        End If

                        If JctCompCount >= 8 Then
                            'GET STRING DATA
                            GetStringData(ParentString, APAppNum, ParPos, APParameterStr, CompAPStatus, True)
                        Else
                            CompAPStatus = 1
                            APParameterStr = ""
                            APPointCount = 0
                        End If

                        'GET COUNTER
                        SetCounterFieldInfo(ActionType, 2, PointCount, ScenPos, ScenarioString, APPointCount, APAppNum, ParentString, ParPos, ParameterStr, APParameterStr, CompStatus, SkipCount, 0)
                        ' Unlike field 65, the counter for field 72 is taken unconditionally,
                        ' after any absent side's point count was zeroed above.
                        CompareDataString(ActionType, Temp1, ParameterStr, APParameterStr, DataLevel, DataPostion, CompStatus, CompAPStatus, SkipCount)
                        If (ActionType = 4 And DataLevel = datasourceEnum.datasourceScenario) Then
                            AllJctTypeObj.SetDataOrigin(ActIndex, ScenarioName)
                        End If
                    Next ActIndex

                    'GET VARIABLE LENGTH COMMANDS FOR VOLUME LIST AND AREA LISTS
                    VarIndex = 73
                    ' The list at index 73 is passed with 3 where index 67 passed 1, and the
                    ' one-sided copies below take three fields per point to match.
                    If (APJctCompCount >= 8 And JctCompCount >= 8) Then

                        CompareVariableDataString(ActionType, 1, VarIndex, 3, Temp1, PointCount, ScenPos, ScenarioString, APPointCount, APAppNum, ParentString, ParPos, DataPostion, ScenarioName, 0, False, -999)
                    ElseIf JctCompCount >= 8 Then
                        'ADD EMPTY FIELDS
                        For ActIndex = 1 To APPointCount
                            'GET STRING DATA
                            GetStringData(ParentString, APAppNum, ParPos, APParameterStr, CompAPStatus, True)
                            Temp1 = Temp1 & "," & APParameterStr

                            'GET STRING DATA
                            GetStringData(ParentString, APAppNum, ParPos, APParameterStr, CompAPStatus, True)
                            Temp1 = Temp1 & "," & APParameterStr

                            GetStringData(ParentString, APAppNum, ParPos, APParameterStr, CompAPStatus, True)
                            Temp1 = Temp1 & "," & APParameterStr
                        Next ActIndex
                    ElseIf APJctCompCount >= 8 Then
                        For ActIndex = 1 To PointCount
                            'GET STRING DATA
                            GetStringData(ScenarioString, ScenPos, ParPos, ParameterStr, CompStatus, True)
                            Temp1 = Temp1 & "," & ParameterStr

                            'GET STRING DATA
                            GetStringData(ScenarioString, ScenPos, ParPos, ParameterStr, CompStatus, True)
                            Temp1 = Temp1 & "," & ParameterStr

                            'GET STRING DATA
                            GetStringData(ScenarioString, ScenPos, ParPos, ParameterStr, CompStatus, True)
                            Temp1 = Temp1 & "," & ParameterStr
                        Next ActIndex
                    End If
                End If

                For ActIndex = 74 To 74
                    GetStringData(ScenarioString, ScenPos, ParPos, ParameterStr, CompStatus, True)
                    GetStringData(ParentString, APAppNum, ParPos, APParameterStr, CompAPStatus, True)
                    ' Field 74 is read from both strings only to move the cursors; the output
                    ' always receives -999 for it.
                    Temp1 = Temp1 & ",-999"
                    If (ActionType = 4 And DataLevel = datasourceEnum.datasourceScenario) Then
                        AllJctTypeObj.SetDataOrigin(ActIndex, ScenarioName)
                    End If
                Next ActIndex
            End If
        End If


        ' For a type 10 junction in modes 1 and 4 with at most one scenario component, the next
        ' scenario field decides the final type. A failed read switches to the parent's type, a
        ' value of 1 or 2 switches to 21, and anything else keeps 10.
        If JctType1 = 10 Then
            If (ActionType = 1 Or ActionType = 4) And APJctCompCount <= 1 Then
                ' A copy of ScenPos is passed as the cursor, so this look-ahead leaves ScenPos
                ' where the type builder starts reading.
                ActIndex = ScenPos
                GetIntegerData(ScenarioString, ActIndex, ParPos, TempJctType, CompStatus)
                If CompStatus <> 0 Then
                    JctType1 = APType1
                ElseIf TempJctType = 1 Or TempJctType = 2 Then
                    JctType1 = 21
                End If

                ' The leading type field of Temp1 is rebuilt from the new JctType1 and the part of
                ' Temp1 that RightX returns for the first comma's index.
                TempJctType = Temp1.IndexOf(",")
                Temp1 = ToSTR(JctType1) & RightX(Temp1, TempJctType)
            End If
        End If

        ' JctType starts as parent and is handed to the builder. If it comes back as scenario, the
        ' whole record is marked as scenario below.
        JctType = datasourceEnum.datasourceParent
        ' A type not valid for the current app is mapped through COMPDATA.GetJctTypeFromOtherApp.
        ' Only a GENCOMP result produces type data; any other result leaves ParameterStr empty.
        If VERSION.IsJctTypeValidForApp(JctType1) = False Then
            ParameterStr = ""
            Select Case COMPDATA.GetJctTypeFromOtherApp(AppNum, APJctCompCount, JctType1)

                Case JunctionTypeEnum.GENCOMP
                    ParameterStr = AllJctTypeObj.JGenComp.BuildDataFromOtherJctType(ActionType, ScenPos, ScenarioString, CompPos, APAppNum, ParentString, CompAction, ParPos, JctType, ScenarioName, AppNum, APJctCompCount, ParAppNum, JctCompCount, JctType1)

            End Select
        Else

            ' Each valid type number selects its builder, which receives both cursors, both counts
            ' and both app numbers and returns the type-specific tail. Type 18 and any unlisted
            ' type return no tail.
            Select Case JctType1

                Case 5
                    ParameterStr = AllJctTypeObj.JAreaChange.BuildJctTypeScenarioData(ActionType, ScenPos, ScenarioString, CompPos, APAppNum, ParentString, CompAction, ParPos, JctType, ScenarioName, AppNum, APJctCompCount, ParAppNum, JctCompCount)

                Case 1
                    ParameterStr = AllJctTypeObj.JBranch.BuildJctTypeScenarioData(ActionType, ScenPos, ScenarioString, CompPos, APAppNum, ParentString, CompAction, ParPos, JctType, ScenarioName, AppNum, APJctCompCount, ParAppNum, JctCompCount)

                Case 10
                    ParameterStr = AllJctTypeObj.JCheckValve.BuildJctTypeScenarioData(ActionType, ScenPos, ScenarioString, CompPos, APAppNum, ParentString, CompAction, ParPos, JctType, ScenarioName, AppNum, APJctCompCount, ParAppNum, JctCompCount)

                Case 9
                    ParameterStr = AllJctTypeObj.JControlValve.BuildJctTypeScenarioData(ActionType, ScenPos, ScenarioString, CompPos, APAppNum, ParentString, CompAction, ParPos, JctType, ScenarioName, AppNum, APJctCompCount, ParAppNum, JctCompCount)

                Case 11
                    ParameterStr = AllJctTypeObj.JDeadEnd.BuildJctTypeScenarioData(ActionType, ScenPos, ScenarioString, CompPos, APAppNum, ParentString, CompAction, ParPos, JctType, ScenarioName, AppNum, APJctCompCount, ParAppNum, JctCompCount)

                Case 6
                    ParameterStr = AllJctTypeObj.JElbow.BuildJctTypeScenarioData(ActionType, ScenPos, ScenarioString, CompPos, APAppNum, ParentString, CompAction, ParPos, JctType, ScenarioName, AppNum, APJctCompCount, ParAppNum, JctCompCount)

                Case 3
                    ParameterStr = AllJctTypeObj.JFlowKnown.BuildJctTypeScenarioData(ActionType, ScenPos, ScenarioString, CompPos, APAppNum, ParentString, CompAction, ParPos, JctType, ScenarioName, AppNum, APJctCompCount, ParAppNum, JctCompCount)

                Case 20
                    ParameterStr = AllJctTypeObj.JGenComp.BuildJctTypeScenarioData(ActionType, ScenPos, ScenarioString, CompPos, APAppNum, ParentString, CompAction, ParPos, JctType, ScenarioName, AppNum, APJctCompCount, ParAppNum, JctCompCount)

                Case 15
                    ParameterStr = AllJctTypeObj.JHeatExch.BuildJctTypeScenarioData(ActionType, ScenPos, ScenarioString, CompPos, APAppNum, ParentString, CompAction, ParPos, JctType, ScenarioName, AppNum, APJctCompCount, ParAppNum, JctCompCount)

                Case 18
                    ' Not used anymore.

                Case 12
                    ParameterStr = AllJctTypeObj.JOrifice.BuildJctTypeScenarioData(ActionType, ScenPos, ScenarioString, CompPos, APAppNum, ParentString, CompAction, ParPos, JctType, ScenarioName, AppNum, APJctCompCount, ParAppNum, JctCompCount)

                Case 4
                    ParameterStr = AllJctTypeObj.JPresKnown.BuildJctTypeScenarioData(ActionType, ScenPos, ScenarioString, CompPos, APAppNum, ParentString, CompAction, ParPos, JctType, ScenarioName, AppNum, APJctCompCount, ParAppNum, JctCompCount)

                Case 17
                    ' The pump builder is the only one that also receives CompLeft.
                    ParameterStr = AllJctTypeObj.JPump.BuildJctTypeScenarioData(ActionType, ScenPos, ScenarioString, CompPos, APAppNum, ParentString, CompAction, ParPos, JctType, ScenarioName, AppNum, APJctCompCount, ParAppNum, JctCompCount, CompLeft)

                Case 21
                    ParameterStr = AllJctTypeObj.JReliefValve.BuildJctTypeScenarioData(ActionType, ScenPos, ScenarioString, CompPos, APAppNum, ParentString, CompAction, ParPos, JctType, ScenarioName, AppNum, APJctCompCount, ParAppNum, JctCompCount)

                Case 14
                    ParameterStr = AllJctTypeObj.JScreen.BuildJctTypeScenarioData(ActionType, ScenPos, ScenarioString, CompPos, APAppNum, ParentString, CompAction, ParPos, JctType, ScenarioName, AppNum, APJctCompCount, ParAppNum, JctCompCount)

                Case 26
                    ParameterStr = AllJctTypeObj.JSeparator.BuildJctTypeScenarioData(ActionType, ScenPos, ScenarioString, CompPos, APAppNum, ParentString, CompAction, ParPos, JctType, ScenarioName, AppNum, APJctCompCount, ParAppNum, JctCompCount)

                Case 16
                    ParameterStr = AllJctTypeObj.JSpray.BuildJctTypeScenarioData(ActionType, ScenPos, ScenarioString, CompPos, APAppNum, ParentString, CompAction, ParPos, JctType, ScenarioName, AppNum, APJctCompCount, ParAppNum, JctCompCount)

                Case 2
                    ParameterStr = AllJctTypeObj.JTank.BuildJctTypeScenarioData(ActionType, ScenPos, ScenarioString, CompPos, APAppNum, ParentString, CompAction, ParPos, JctType, ScenarioName, AppNum, APJctCompCount, ParAppNum, JctCompCount)

                Case 7
                    ParameterStr = AllJctTypeObj.JTeeWye.BuildJctTypeScenarioData(ActionType, ScenPos, ScenarioString, CompPos, APAppNum, ParentString, CompAction, ParPos, JctType, ScenarioName, AppNum, APJctCompCount, ParAppNum, JctCompCount)

                Case 8
                    ParameterStr = AllJctTypeObj.JValve.BuildJctTypeScenarioData(ActionType, ScenPos, ScenarioString, CompPos, APAppNum, ParentString, CompAction, ParPos, JctType, ScenarioName, AppNum, APJctCompCount, ParAppNum, JctCompCount)

                Case 27
                    ParameterStr = AllJctTypeObj.JThreeWayValve.BuildJctTypeScenarioData(ActionType, ScenPos, ScenarioString, CompPos, APAppNum, ParentString, CompAction, ParPos, JctType, ScenarioName, AppNum, APJctCompCount, ParAppNum, JctCompCount)

                Case 13
                    ParameterStr = AllJctTypeObj.JVenturi.BuildJctTypeScenarioData(ActionType, ScenPos, ScenarioString, CompPos, APAppNum, ParentString, CompAction, ParPos, JctType, ScenarioName, AppNum, APJctCompCount, ParAppNum, JctCompCount)

                Case Else
                    ParameterStr = ""
            End Select
        End If

        ' The tail is appended with no separator added here.
        Temp1 = Temp1 & ParameterStr

        If JctType = datasourceEnum.datasourceScenario Then
            DataPostion = datasourceEnum.datasourceScenario
        End If

        ' Mode 2 returns an empty string when the record stayed parent data.
        If ActionType = 2 Then
            If DataPostion = datasourceEnum.datasourceParent Then
                Temp1 = ""
            Else
                ' The four searches put ScenPos on the fourth comma, which ends the type,
                ' parameter, app number and count header. For "5,x,2,3,a" the commas are at 1, 3,
                ' 5 and 7, giving 7.
                ScenPos = Temp1.IndexOf(",") + 1
                ScenPos = Temp1.IndexOf(",", ScenPos) + 1
                ScenPos = Temp1.IndexOf(",", ScenPos) + 1
                ScenPos = Temp1.IndexOf(",", ScenPos)

                ' When AreAllFieldsNull reports the fields from that comma on as all null, the
                ' record is dropped to an empty string.
                If AreAllFieldsNull(Temp1, ScenPos) Then Temp1 = ""
            End If
        End If

        Return Temp1

    End Function

End Class
