' Builds one pipe's scenario record by reading a scenario data string and its parent's data string
' in lockstep, field by field, and returning the comma-joined result. Each ordinary field is read
' from both strings and passed to CompareDataString, which appends to ScenarioData and reports
' through DataOrigin which side supplied it. Counter fields set PrevPipes and NewPipes, which size
' the variable-length block that follows, and CViscosityModel and CHTResistance build their
' sub-records from the same read pointers. When ActionType is 4, values taken from the scenario
' are also tagged with ScenarioName on PipeObj(0), or on AllJctTypeObj for field 52. The two
' pointers, StartField and DataSource are threaded through every helper, so both strings must be
' consumed in exactly the same field order or every later field is misaligned.
Partial Friend Class CScenarioManager

#Region "Build Functions"

    ''' <summary>
    ''' ActionType selects the mode: 4 records data origins, 2 can blank the whole result at the
    ''' end, and 2 or 3 add the sequence count at field 76. ConvertingData, OrigFileAppNum and
    ''' OrigFileVer are read only at field 38. All arguments are ByRef, so the helpers can write
    ''' back to them.
    ''' </summary>
    Friend Function BuildPipeScenarioData(ByRef ActionType As Integer, ByRef ParentString As String, ByRef ScenarioString As String, Optional ByRef ScenarioName As String = "", Optional ByRef ConvertingData As Boolean = False, Optional ByRef OrigFileAppNum As appNumbers = appNumbers.appNumberCurrent, Optional ByRef OrigFileVer As Single = 0.0F) As String

        ' In EXE_Mode any runtime error skips to the next statement and the build carries on with
        ' whatever the pointers hold. Otherwise exceptions reach the caller.
        If EXE_Mode Then On Error Resume Next

        ' StartField is passed unchanged to every reader and helper, so they all share one
        ' setting.
        Dim StartField As Integer = 0
        Dim DataOrigin As datasourceEnum
        Dim DataSource As datasourceEnum
        Dim Loop1 As Integer
        Dim ScenarioValueLength As Integer
        Dim ParentValueLength As Integer
        ' These are read cursors into ParentString and ScenarioString. Each GetStringData call
        ' moves its cursor past one field, and the pipe-sequence code at field 76 treats them as
        ' 1-based character positions.
        Dim ParentPtr As Integer = 0
        Dim ScenarioPtr As Integer = 0
        Dim CounterChanged As Integer
        Dim ScenarioValue As String
        Dim ParentValue As String
        Dim ScenarioData As String = ""
        Dim ScenarioCounter As Integer
        ' PrevPipes (scenario side) and NewPipes (parent side) are reused as the element counts of
        ' each variable-length block in turn, not only pipe counts. Each block must use the values
        ' set just before it.
        Dim PrevPipes As Integer
        Dim NewPipes As Integer
        Dim ParentCounter As Integer
        Dim FieldPtr As Integer
        Dim TempPtr As Integer
        Dim PipeResistanceObj As CHTResistance
        Dim PtrPipeConfig As Integer
        Dim ObjViscosityModel As CViscosityModel

        DataSource = datasourceEnum.datasourceParent 'current data source assumed to be parent until compared to scenario
        'first dataset is for line names
        GetStringData(ScenarioString, ScenarioPtr, StartField, ScenarioValue, ScenarioValueLength, True)
        GetStringData(ParentString, ParentPtr, StartField, ParentValue, ParentValueLength, True)
        If (ScenarioValue <> ParentValue Or ScenarioValueLength <> 0 Or ParentValueLength <> 0) And ActionType <> 4 Then
        End If
        ' The first field (line names) is copied from the scenario without a comparison, so the
        ' result always starts with the scenario's value and needs no leading comma.
        ScenarioData = ScenarioValue
        ' Fields 2 to 6 are ordinary except field 6, a counter. For that field,
        ' SetCounterFieldInfo (category 2) fills PrevPipes, NewPipes and CounterChanged, which the
        ' field-7 block then uses.
        For Loop1 = 2 To 6
            GetStringData(ScenarioString, ScenarioPtr, StartField, ScenarioValue, ScenarioValueLength, True)
            GetStringData(ParentString, ParentPtr, StartField, ParentValue, ParentValueLength, True)
            If Loop1 = 6 Then
                SetCounterFieldInfo(ActionType, 2, PrevPipes, ScenarioPtr, ScenarioString, NewPipes, ParentPtr, ParentString, StartField, ScenarioValue, ParentValue, ScenarioValueLength, CounterChanged, 0)
            Else
                ' CounterChanged is reset for ordinary fields so a count flag from an earlier
                ' field does not affect how CompareDataString treats this one.
                CounterChanged = 0
            End If
            CompareDataString(ActionType, ScenarioData, ScenarioValue, ParentValue, DataOrigin, DataSource, ScenarioValueLength, ParentValueLength, CounterChanged)
            ' Loop1 doubles as the field number recorded with SetDataOrigin.
            If ActionType = 4 And DataOrigin = datasourceEnum.datasourceScenario Then PipeObj(0).SetDataOrigin(Loop1, ScenarioName)
        Next Loop1

        'get pipe counter
        FieldPtr = 7
        ' Field 7 is a variable-length run sized by PrevPipes and NewPipes from field 6, with
        ' CounterChanged passed through. It must come right after field 6 because it reads from
        ' the current pointers.
        CompareVariableDataString(ActionType, 2, FieldPtr, 2, ScenarioData, PrevPipes, ScenarioPtr, ScenarioString, NewPipes, ParentPtr, ParentString, StartField, DataSource, ScenarioName, CounterChanged, False, -999)

        For Loop1 = 8 To 9
            GetStringData(ScenarioString, ScenarioPtr, StartField, ScenarioValue, ScenarioValueLength, True)
            GetStringData(ParentString, ParentPtr, StartField, ParentValue, ParentValueLength, True)
            ' Field 8 is a counter that picks 3 or 6 values per pipe entry in the field-10 block.
            ' A nonzero ScenarioValueLength makes the scenario counter take the parent's value, so
            ' both counters then match.
            If Loop1 = 8 Then
                If ScenarioValueLength <> 0 Then
                    ScenarioCounter = CInteger(ParentValue, False)
                Else
                    ScenarioCounter = CInteger(ScenarioValue, False)
                End If
                ParentCounter = CInteger(ParentValue, False)
                CounterChanged = 0
            ElseIf Loop1 = 9 Then
                ' With ActionType 2 and differing counters, SetCounterFieldInfo is skipped, so
                ' PrevPipes and NewPipes keep their values from after field 7, and
                ' CompareDataString receives CounterChanged 2.
                If (ActionType = 2 And ScenarioCounter <> ParentCounter) Then
                    CounterChanged = 2
                Else
                    ' The category passed to SetCounterFieldInfo depends on the counter:
                    ' ScenarioCounter 0 gives 3, and any other value gives 6.
                    If ScenarioCounter = 0 Then PtrPipeConfig = 3 Else PtrPipeConfig = 6
                    SetCounterFieldInfo(ActionType, PtrPipeConfig, PrevPipes, ScenarioPtr, ScenarioString, NewPipes, ParentPtr, ParentString, StartField, ScenarioValue, ParentValue, ScenarioValueLength, CounterChanged, 0)
                End If

            Else
                CounterChanged = 0
            End If
            CompareDataString(ActionType, ScenarioData, ScenarioValue, ParentValue, DataOrigin, DataSource, ScenarioValueLength, ParentValueLength, CounterChanged)
            If ActionType = 4 And DataOrigin = datasourceEnum.datasourceScenario Then PipeObj(0).SetDataOrigin(Loop1, ScenarioName)
        Next Loop1

        FieldPtr = 10
        ' This branch runs when the field-8 counters differ, or when the counts differ and the
        ' scenario count is not negative. The scenario's PrevPipes entries are copied verbatim and
        ' the parent's NewPipes entries are skipped. For example, PrevPipes 2 with ScenarioCounter
        ' 1 copies 12 values, and NewPipes 3 with ParentCounter 0 skips 9.
        If ScenarioCounter <> ParentCounter Or (PrevPipes <> NewPipes And PrevPipes >= 0) Then
            'changing number of pipes from prev compare to newer scenario- regardless of # copied

            For Loop1 = 1 To PrevPipes

                GetStringData(ScenarioString, ScenarioPtr, StartField, ScenarioValue, ScenarioValueLength, True)
                ' Values are appended with a leading comma and no comparison, so every value in
                ' this block counts as coming from the scenario.
                ScenarioData = ScenarioData & "," & ScenarioValue 'directly to the resulting string- not compared
                GetStringData(ScenarioString, ScenarioPtr, StartField, ScenarioValue, ScenarioValueLength, True)
                ScenarioData = ScenarioData & "," & ScenarioValue 'directly to the resulting string- not compared
                GetStringData(ScenarioString, ScenarioPtr, StartField, ScenarioValue, ScenarioValueLength, True)
                ScenarioData = ScenarioData & "," & ScenarioValue 'directly to the resulting string- not compared

                If ScenarioCounter = 1 Then
                    GetStringData(ScenarioString, ScenarioPtr, StartField, ScenarioValue, ScenarioValueLength, True)
                    ScenarioData = ScenarioData & "," & ScenarioValue 'directly to the resulting string- not compared
                    GetStringData(ScenarioString, ScenarioPtr, StartField, ScenarioValue, ScenarioValueLength, True)
                    ScenarioData = ScenarioData & "," & ScenarioValue 'directly to the resulting string- not compared
                    GetStringData(ScenarioString, ScenarioPtr, StartField, ScenarioValue, ScenarioValueLength, True)
                    ScenarioData = ScenarioData & "," & ScenarioValue 'directly to the resulting string- not compared

                End If

            Next Loop1

            ' The parent entries are read only to move ParentPtr past them, so the parent's field
            ' 11 lines up with the scenario's field 11. Each entry is sized by ParentCounter, not
            ' ScenarioCounter.
            For Loop1 = 1 To NewPipes
                GetStringData(ParentString, ParentPtr, StartField, ParentValue, ParentValueLength, True)
                GetStringData(ParentString, ParentPtr, StartField, ParentValue, ParentValueLength, True)
                GetStringData(ParentString, ParentPtr, StartField, ParentValue, ParentValueLength, True)
                If ParentCounter = 1 Then
                    GetStringData(ParentString, ParentPtr, StartField, ParentValue, ParentValueLength, True)
                    GetStringData(ParentString, ParentPtr, StartField, ParentValue, ParentValueLength, True)
                    GetStringData(ParentString, ParentPtr, StartField, ParentValue, ParentValueLength, True)
                End If
            Next Loop1

            ' The whole copied block is tagged once under field 10 rather than value by value.
            If ActionType = 4 Then PipeObj(0).SetDataOrigin(FieldPtr, ScenarioName)

        ElseIf (PrevPipes <> NewPipes And PrevPipes < 0) Then
            'PrevPipes <> NewPipes And PrevPipes < 0' user entered pipecounter differs from default in compare prev to newer scenario

            For Loop1 = 1 To NewPipes
                ' A negative PrevPipes with a different count reverses the roles: the parent's
                ' NewPipes entries are copied, and the scenario's Abs(PrevPipes) entries are
                ' skipped. For example, PrevPipes -2 and NewPipes 3 with counter 0 copy 9 parent
                ' values and skip 6 scenario values.
                GetStringData(ParentString, ParentPtr, StartField, ParentValue, ParentValueLength, True)
                ScenarioData = ScenarioData & "," & ParentValue

                GetStringData(ParentString, ParentPtr, StartField, ParentValue, ParentValueLength, True)
                ScenarioData = ScenarioData & "," & ParentValue

                GetStringData(ParentString, ParentPtr, StartField, ParentValue, ParentValueLength, True)
                ScenarioData = ScenarioData & "," & ParentValue

                If ParentCounter = 1 Then
                    GetStringData(ParentString, ParentPtr, StartField, ParentValue, ParentValueLength, True)
                    ScenarioData = ScenarioData & "," & ParentValue

                    GetStringData(ParentString, ParentPtr, StartField, ParentValue, ParentValueLength, True)
                    ScenarioData = ScenarioData & "," & ParentValue

                    GetStringData(ParentString, ParentPtr, StartField, ParentValue, ParentValueLength, True)
                    ScenarioData = ScenarioData & "," & ParentValue

                End If

            Next Loop1

            ' Math.Abs is needed because PrevPipes is negative in this branch. Looping to a
            ' negative bound would run zero times and leave ScenarioPtr misaligned.
            For Loop1 = 1 To Math.Abs(PrevPipes)
                GetStringData(ScenarioString, ScenarioPtr, StartField, ScenarioValue, ScenarioValueLength, True)

                GetStringData(ScenarioString, ScenarioPtr, StartField, ScenarioValue, ScenarioValueLength, True)

                GetStringData(ScenarioString, ScenarioPtr, StartField, ScenarioValue, ScenarioValueLength, True)

                If ScenarioCounter = 1 Then
                    GetStringData(ScenarioString, ScenarioPtr, StartField, ScenarioValue, ScenarioValueLength, True)
                    GetStringData(ScenarioString, ScenarioPtr, StartField, ScenarioValue, ScenarioValueLength, True)
                    GetStringData(ScenarioString, ScenarioPtr, StartField, ScenarioValue, ScenarioValueLength, True)
                End If

            Next Loop1

        Else 'same # of pipes

            ' A CounterChanged of 2, set when the counters differed under ActionType 2, is kept.
            ' Any other value is cleared so the per-value comparisons below do not add or delete
            ' pipes.
            If CounterChanged <> 2 Then CounterChanged = 0 'must not add/delete pipes

            ' The counters are equal in this branch, so ScenarioCounter sizes the entries on both
            ' sides. Every value is compared individually, and all of them are tagged under field
            ' 10.
            For Loop1 = 1 To NewPipes

                GetStringData(ScenarioString, ScenarioPtr, StartField, ScenarioValue, ScenarioValueLength, True)
                GetStringData(ParentString, ParentPtr, StartField, ParentValue, ParentValueLength, True)

                CompareDataString(ActionType, ScenarioData, ScenarioValue, ParentValue, DataOrigin, DataSource, ScenarioValueLength, ParentValueLength, CounterChanged)
                If ActionType = 4 And DataOrigin = datasourceEnum.datasourceScenario Then PipeObj(0).SetDataOrigin(FieldPtr, ScenarioName)

                GetStringData(ScenarioString, ScenarioPtr, StartField, ScenarioValue, ScenarioValueLength, True)
                GetStringData(ParentString, ParentPtr, StartField, ParentValue, ParentValueLength, True)

                CompareDataString(ActionType, ScenarioData, ScenarioValue, ParentValue, DataOrigin, DataSource, ScenarioValueLength, ParentValueLength, CounterChanged)
                If ActionType = 4 And DataOrigin = datasourceEnum.datasourceScenario Then PipeObj(0).SetDataOrigin(FieldPtr, ScenarioName)

                GetStringData(ScenarioString, ScenarioPtr, StartField, ScenarioValue, ScenarioValueLength, True)
                GetStringData(ParentString, ParentPtr, StartField, ParentValue, ParentValueLength, True)

                CompareDataString(ActionType, ScenarioData, ScenarioValue, ParentValue, DataOrigin, DataSource, ScenarioValueLength, ParentValueLength, CounterChanged)
                If ActionType = 4 And DataOrigin = datasourceEnum.datasourceScenario Then PipeObj(0).SetDataOrigin(FieldPtr, ScenarioName)

                If ScenarioCounter = 1 Then

                    GetStringData(ScenarioString, ScenarioPtr, StartField, ScenarioValue, ScenarioValueLength, True)
                    GetStringData(ParentString, ParentPtr, StartField, ParentValue, ParentValueLength, True)

                    CompareDataString(ActionType, ScenarioData, ScenarioValue, ParentValue, DataOrigin, DataSource, ScenarioValueLength, ParentValueLength, CounterChanged)
                    If ActionType = 4 And DataOrigin = datasourceEnum.datasourceScenario Then PipeObj(0).SetDataOrigin(FieldPtr, ScenarioName)

                    GetStringData(ScenarioString, ScenarioPtr, StartField, ScenarioValue, ScenarioValueLength, True)
                    GetStringData(ParentString, ParentPtr, StartField, ParentValue, ParentValueLength, True)

                    CompareDataString(ActionType, ScenarioData, ScenarioValue, ParentValue, DataOrigin, DataSource, ScenarioValueLength, ParentValueLength, CounterChanged)
                    If ActionType = 4 And DataOrigin = datasourceEnum.datasourceScenario Then PipeObj(0).SetDataOrigin(FieldPtr, ScenarioName)

                    GetStringData(ScenarioString, ScenarioPtr, StartField, ScenarioValue, ScenarioValueLength, True)
                    GetStringData(ParentString, ParentPtr, StartField, ParentValue, ParentValueLength, True)

                    CompareDataString(ActionType, ScenarioData, ScenarioValue, ParentValue, DataOrigin, DataSource, ScenarioValueLength, ParentValueLength, CounterChanged)
                    If ActionType = 4 And DataOrigin = datasourceEnum.datasourceScenario Then PipeObj(0).SetDataOrigin(FieldPtr, ScenarioName)
                End If

            Next Loop1
        End If

        ' Fields 11 to 25 are ordinary. The explicit 0 means no counter handling.
        For Loop1 = 11 To 25

            GetStringData(ScenarioString, ScenarioPtr, StartField, ScenarioValue, ScenarioValueLength, True)
            GetStringData(ParentString, ParentPtr, StartField, ParentValue, ParentValueLength, True)
            CompareDataString(ActionType, ScenarioData, ScenarioValue, ParentValue, DataOrigin, DataSource, ScenarioValueLength, ParentValueLength, 0)
            If ActionType = 4 And DataOrigin = datasourceEnum.datasourceScenario Then PipeObj(0).SetDataOrigin(Loop1, ScenarioName)

        Next Loop1

        ' Field 26 is a viscosity sub-record. CViscosityModel reads it from the same pointers and
        ' returns text that is appended, which is why the field numbering skips 26.
        ObjViscosityModel = New CViscosityModel
        ScenarioData = ScenarioData & ObjViscosityModel.BuildConfigScenarioData(ActionType, ScenarioPtr, ScenarioString, ParentPtr, ParentString, StartField, DataSource, ScenarioName)
        ObjViscosityModel = Nothing

        ' Fields 27 to 39 are ordinary except field 38, whose value decides the size of the
        ' field-40 block.
        For Loop1 = 27 To 39

            GetStringData(ScenarioString, ScenarioPtr, StartField, ScenarioValue, ScenarioValueLength, True)
            GetStringData(ParentString, ParentPtr, StartField, ParentValue, ParentValueLength, True)
            ' Field 38 is a type code reduced to a 0/1 flag for the field-40 block. The codes 2,
            ' 3, 4, 6 and 7 give 1, and anything else gives 0. As with field 8, a nonzero
            ' ScenarioValueLength makes the scenario side use the parent's value.
            If Loop1 = 38 Then
                If ScenarioValueLength <> 0 Then PrevPipes = CInteger(ParentValue, False) Else PrevPipes = CInteger(ScenarioValue, False)
                NewPipes = CInteger(ParentValue, False)
                If ConvertingData Then
                    ' When converting a file from Fathom version 5.0, a scenario code of 4 is
                    ' rewritten to 5 before mapping. The emitted value changes as well, and the
                    ' flag becomes 0 instead of 1. For example, 4 becomes 5, giving PrevPipes 0.
                    If OrigFileAppNum = appNumbers.appNumberFathom And OrigFileVer = 5.0! Then
                        If PrevPipes = 4 Then
                            ScenarioValue = ToSTR(5)
                            PrevPipes = 5
                        End If
                    End If
                End If

                Select Case PrevPipes
                    Case 2, 3, 4, 6, 7
                        PrevPipes = 1
                    Case Else
                        PrevPipes = 0
                End Select

                Select Case NewPipes
                    Case 2, 3, 4, 6, 7
                        NewPipes = 1

                    Case Else
                        NewPipes = 0
                End Select
            End If

            CompareDataString(ActionType, ScenarioData, ScenarioValue, ParentValue, DataOrigin, DataSource, ScenarioValueLength, ParentValueLength, 0)
            If ActionType = 4 And DataOrigin = datasourceEnum.datasourceScenario Then PipeObj(0).SetDataOrigin(Loop1, ScenarioName)
        Next Loop1

        FieldPtr = 40
        ' Field 40 is a variable-length run sized by the 0/1 flags from field 38, with no
        ' counter-changed flag.
        CompareVariableDataString(ActionType, 2, FieldPtr, 2, ScenarioData, PrevPipes, ScenarioPtr, ScenarioString, NewPipes, ParentPtr, ParentString, StartField, DataSource, ScenarioName, 0, False, -999)

        For Loop1 = 42 To 51

            GetStringData(ScenarioString, ScenarioPtr, StartField, ScenarioValue, ScenarioValueLength, True)
            GetStringData(ParentString, ParentPtr, StartField, ParentValue, ParentValueLength, True)

            CompareDataString(ActionType, ScenarioData, ScenarioValue, ParentValue, DataOrigin, DataSource, ScenarioValueLength, ParentValueLength, 0)
            If ActionType = 4 And DataOrigin = datasourceEnum.datasourceScenario Then PipeObj(0).SetDataOrigin(Loop1, ScenarioName)
        Next Loop1

        Loop1 = 52

        GetStringData(ScenarioString, ScenarioPtr, StartField, ScenarioValue, ScenarioValueLength, True)
        GetStringData(ParentString, ParentPtr, StartField, ParentValue, ParentValueLength, True)
        ' At field 52, when both lengths are nonzero, an empty field is appended and treated as
        ' parent-sourced without calling CompareDataString. This field's origin is recorded on
        ' AllJctTypeObj, not PipeObj(0).
        If (ScenarioValueLength <> 0) And (ParentValueLength <> 0) Then
            ScenarioData = ScenarioData & ","
            DataOrigin = datasourceEnum.datasourceParent
        Else
            CompareDataString(ActionType, ScenarioData, ScenarioValue, ParentValue, DataOrigin, DataSource, ScenarioValueLength, ParentValueLength, 0)
        End If
        If ActionType = 4 And DataOrigin = datasourceEnum.datasourceScenario Then AllJctTypeObj.SetDataOrigin(Loop1, ScenarioName)

        For Loop1 = 53 To 73

            GetStringData(ScenarioString, ScenarioPtr, StartField, ScenarioValue, ScenarioValueLength, True)
            GetStringData(ParentString, ParentPtr, StartField, ParentValue, ParentValueLength, True)

            If Loop1 = 73 Then
                ' Field 73 is a counter (category 4) for the field-74 block, which follows
                ' immediately.
                SetCounterFieldInfo(ActionType, 4, PrevPipes, ScenarioPtr, ScenarioString, NewPipes, ParentPtr, ParentString, StartField, ScenarioValue, ParentValue, ScenarioValueLength, CounterChanged, 0)
            Else
                CounterChanged = 0
            End If
            CompareDataString(ActionType, ScenarioData, ScenarioValue, ParentValue, DataOrigin, DataSource, ScenarioValueLength, ParentValueLength, CounterChanged)
            If ActionType = 4 And DataOrigin = datasourceEnum.datasourceScenario Then PipeObj(0).SetDataOrigin(Loop1, ScenarioName)

        Next Loop1
        FieldPtr = 74
        CompareVariableDataString(ActionType, 2, FieldPtr, 4, ScenarioData, PrevPipes, ScenarioPtr, ScenarioString, NewPipes, ParentPtr, ParentString, StartField, DataSource, ScenarioName, CounterChanged, False, -999)
        ' Field 75 is compared like any other field, but its value is then reused as the character
        ' length of the pipe sequence at field 76.
        For Loop1 = 75 To 75
            GetStringData(ScenarioString, ScenarioPtr, StartField, ScenarioValue, ScenarioValueLength, True)
            GetStringData(ParentString, ParentPtr, StartField, ParentValue, ParentValueLength, True)
            CompareDataString(ActionType, ScenarioData, ScenarioValue, ParentValue, DataOrigin, DataSource, ScenarioValueLength, ParentValueLength, 0)
            If ActionType = 4 And DataOrigin = datasourceEnum.datasourceScenario Then PipeObj(0).SetDataOrigin(Loop1, ScenarioName)
        Next

        ' Unlike the other counters, a nonzero ScenarioValueLength gives a scenario length of 0
        ' here, not the parent's value. That routes the scenario side to the branch that sets
        ' length -1 below.
        If ScenarioValueLength <> 0 Then PrevPipes = 0 Else PrevPipes = CInteger(ScenarioValue, False)
        NewPipes = CInteger(ParentValue, False)

        FieldPtr = 76
        'pipe sequence
        If (PrevPipes > 0) And ((ScenarioPtr + PrevPipes - 1) <= ScenarioString.Length) Then
            ' The sequence is a fixed-width run of PrevPipes characters, not a delimited field.
            ' Substring starts at ScenarioPtr - 1 because the pointer is 1-based, and the pointer
            ' then skips the run plus one delimiter. For example, ScenarioPtr 20 with PrevPipes 4
            ' takes characters 20 to 23 and moves the pointer to 25.
            ScenarioValueLength = 0
            ScenarioValue = ScenarioString.Substring((ScenarioPtr - 1), PrevPipes)
            ScenarioPtr += PrevPipes + 1
        ElseIf (ActionType = 1 Or ActionType = 4) And ScenarioValueLength = 0 And PrevPipes = 0 Then
            ' Under ActionType 1 or 4, an empty scenario sequence with count 0 is passed on as an
            ' empty value with length 0, and only the delimiter is skipped.
            ScenarioValue = ""
            ScenarioPtr = ScenarioPtr + 1
        Else
            ' In every other case the scenario value becomes empty with length -1, and only the
            ' delimiter is skipped.
            ScenarioValueLength = -1
            ScenarioValue = ""
            ScenarioPtr = ScenarioPtr + 1
        End If
        ' The parent sequence is read the same way, sized by NewPipes. It gets length -1 when its
        ' count is not positive or the run would go past the end of ParentString.
        If (NewPipes > 0) And ((ParentPtr + NewPipes - 1) <= ParentString.Length) Then
            ParentValue = ParentString.Substring((ParentPtr - 1), NewPipes)
            ParentPtr += NewPipes + 1
        Else
            ParentValueLength = -1
            ParentValue = ""
            ParentPtr = ParentPtr + 1
        End If

        ' Under ActionType 2 or 3, if the sequences differ but have equal lengths, the length is
        ' appended directly before CompareDataString adds the sequence itself. For example, "1234"
        ' against "1243" appends "4" first.
        If ActionType = 2 Or ActionType = 3 Then
            If ScenarioValue <> ParentValue Then
                If PrevPipes = NewPipes Then
                    ScenarioData = ScenarioData & ToSTR(PrevPipes)
                End If
            End If
        End If

        CompareDataString(ActionType, ScenarioData, ScenarioValue, ParentValue, DataOrigin, DataSource, ScenarioValueLength, ParentValueLength, 0)
        ' The sequence is tagged under field 76, using FieldPtr because there is no loop here.
        If ActionType = 4 And DataOrigin = datasourceEnum.datasourceScenario Then PipeObj(0).SetDataOrigin(FieldPtr, ScenarioName)


        For Loop1 = 77 To 87
            GetStringData(ScenarioString, ScenarioPtr, StartField, ScenarioValue, ScenarioValueLength, True)
            GetStringData(ParentString, ParentPtr, StartField, ParentValue, ParentValueLength, True)

            If Loop1 = 87 Then
                ' Field 87 is a counter (category 1) for the field-88 block.
                SetCounterFieldInfo(ActionType, 1, PrevPipes, ScenarioPtr, ScenarioString, NewPipes, ParentPtr, ParentString, StartField, ScenarioValue, ParentValue, ScenarioValueLength, CounterChanged, 0)
            Else
                CounterChanged = 0
            End If
            CompareDataString(ActionType, ScenarioData, ScenarioValue, ParentValue, DataOrigin, DataSource, ScenarioValueLength, ParentValueLength, CounterChanged)
            If ActionType = 4 And DataOrigin = datasourceEnum.datasourceScenario Then PipeObj(0).SetDataOrigin(Loop1, ScenarioName)

        Next Loop1

        FieldPtr = 88
        CompareVariableDataString(ActionType, 2, FieldPtr, 1, ScenarioData, PrevPipes, ScenarioPtr, ScenarioString, NewPipes, ParentPtr, ParentString, StartField, DataSource, ScenarioName, CounterChanged, False, -999)

        For Loop1 = 89 To 93
            GetStringData(ScenarioString, ScenarioPtr, StartField, ScenarioValue, ScenarioValueLength, True)
            GetStringData(ParentString, ParentPtr, StartField, ParentValue, ParentValueLength, True)
            ' Field 93 gives the number of heat-transfer resistance entries. CounterChanged is set
            ' to 1 for this field only, and PrevPipes and NewPipes take the counts used below.
            If Loop1 = 93 Then
                If ScenarioValueLength <> 0 Then
                    PrevPipes = CInteger(ParentValue, False)
                Else
                    PrevPipes = CInteger(ScenarioValue, False)
                End If
                NewPipes = CInteger(ParentValue, False)
                CounterChanged = 1
            Else
                CounterChanged = 0
            End If
            CompareDataString(ActionType, ScenarioData, ScenarioValue, ParentValue, DataOrigin, DataSource, ScenarioValueLength, ParentValueLength, CounterChanged)
            If ActionType = 4 And DataOrigin = datasourceEnum.datasourceScenario Then PipeObj(0).SetDataOrigin(Loop1, ScenarioName)

        Next Loop1
        'special case # cols may be different in scenario vs parent
        If Math.Abs(PrevPipes) = NewPipes Then

            ' When the counts match, each entry is built by CHTResistance reading both strings in
            ' step, with mode 0. Abs lets a negative scenario count match a positive parent count.
            PipeResistanceObj = New CHTResistance
            For Loop1 = 1 To NewPipes
                ScenarioData = ScenarioData & PipeResistanceObj.BuildConfigScenarioData(ActionType, ScenarioPtr, ScenarioString, ParentPtr, ParentString, StartField, DataSource, ScenarioName, 0)
            Next Loop1
            PipeResistanceObj = Nothing
        Else
            ' When the counts differ, the scenario's PrevPipes entries are built with mode 1. The
            ' second loop passes ParentPtr and ParentString in the scenario slots, and TempPtr and
            ' ParentValue in the parent slots, so it moves ParentPtr over the parent's NewPipes
            ' entries.
            PipeResistanceObj = New CHTResistance
            For Loop1 = 1 To PrevPipes
                ScenarioData = ScenarioData & PipeResistanceObj.BuildConfigScenarioData(ActionType, ScenarioPtr, ScenarioString, ParentPtr, ParentString, StartField, DataSource, ScenarioName, 1)
            Next

            For Loop1 = 1 To NewPipes
                ScenarioValue = ScenarioData & PipeResistanceObj.BuildConfigScenarioData(ActionType, ParentPtr, ParentString, TempPtr, ParentValue, StartField, DataSource, ScenarioName, 1)
            Next
            PipeResistanceObj = Nothing
            ' Setting DataSource to scenario after a count mismatch means the ActionType 2 check
            ' at the end never blanks this record.
            DataSource = datasourceEnum.datasourceScenario
        End If
        ' Field 95 is a counter (category 2) that sizes the field-96 flow-fraction block.
        For Loop1 = 95 To 95
            GetStringData(ScenarioString, ScenarioPtr, StartField, ScenarioValue, ScenarioValueLength, True)
            GetStringData(ParentString, ParentPtr, StartField, ParentValue, ParentValueLength, True)

            If Loop1 = 95 Then
                SetCounterFieldInfo(ActionType, 2, PrevPipes, ScenarioPtr, ScenarioString, NewPipes, ParentPtr, ParentString, StartField, ScenarioValue, ParentValue, ScenarioValueLength, CounterChanged, 0)
            Else
                CounterChanged = 0
            End If
            CompareDataString(ActionType, ScenarioData, ScenarioValue, ParentValue, DataOrigin, DataSource, ScenarioValueLength, ParentValueLength, CounterChanged)
            If ActionType = 4 And DataOrigin = datasourceEnum.datasourceScenario Then PipeObj(0).SetDataOrigin(Loop1, ScenarioName)

        Next Loop1

        'junctional data
        FieldPtr = 96
        'change counter for flowfractions-
        CompareVariableDataString(ActionType, 2, FieldPtr, 2, ScenarioData, PrevPipes, ScenarioPtr, ScenarioString, NewPipes, ParentPtr, ParentString, StartField, DataSource, ScenarioName, 0, False, -999)

        ' Fields 97 to 104 are ordinary flow-fraction values.
        For Loop1 = 97 To 104
            ' get flowfractions

            GetStringData(ScenarioString, ScenarioPtr, StartField, ScenarioValue, ScenarioValueLength, True)
            GetStringData(ParentString, ParentPtr, StartField, ParentValue, ParentValueLength, True)

            CompareDataString(ActionType, ScenarioData, ScenarioValue, ParentValue, DataOrigin, DataSource, ScenarioValueLength, ParentValueLength, 0)
            If ActionType = 4 And DataOrigin = datasourceEnum.datasourceScenario Then PipeObj(0).SetDataOrigin(Loop1, ScenarioName)
        Next Loop1

        ' Two add/delete comparisons run back to back with opposite flag pairs and 1 then 2, and
        ' the field numbers jump from 104 to 110 around them. Their order must follow the string
        ' layout because they read from the shared pointers.
        CompareAddDeleteData(ActionType, 2, True, False, 1, ScenarioData, ScenarioPtr, ScenarioString, ParentPtr, ParentString, StartField, DataSource, ScenarioName, 9999, 9999)
        CompareAddDeleteData(ActionType, 2, False, True, 2, ScenarioData, ScenarioPtr, ScenarioString, ParentPtr, ParentString, StartField, DataSource, ScenarioName, 9999, 9999)

        For Loop1 = 110 To 111

            GetStringData(ScenarioString, ScenarioPtr, StartField, ScenarioValue, ScenarioValueLength, True)
            GetStringData(ParentString, ParentPtr, StartField, ParentValue, ParentValueLength, True)
            ' Field 110 is a counter (category 2) for the field-112 block, and field 111 is
            ' ordinary.
            If Loop1 = 110 Then
                SetCounterFieldInfo(ActionType, 2, PrevPipes, ScenarioPtr, ScenarioString, NewPipes, ParentPtr, ParentString, StartField, ScenarioValue, ParentValue, ScenarioValueLength, CounterChanged, 0)
            Else
                CounterChanged = 0
            End If
            CompareDataString(ActionType, ScenarioData, ScenarioValue, ParentValue, DataOrigin, DataSource, ScenarioValueLength, ParentValueLength, CounterChanged)
            If ActionType = 4 And DataOrigin = datasourceEnum.datasourceScenario Then PipeObj(0).SetDataOrigin(Loop1, ScenarioName)

        Next Loop1
        FieldPtr = 112 'next field to compare
        CompareVariableDataString(ActionType, 2, FieldPtr, 1, ScenarioData, PrevPipes, ScenarioPtr, ScenarioString, NewPipes, ParentPtr, ParentString, StartField, DataSource, ScenarioName, 0, False, -999)

        ' After the field-112 block, numbering resumes at 114.
        For Loop1 = 114 To 115

            GetStringData(ScenarioString, ScenarioPtr, StartField, ScenarioValue, ScenarioValueLength, True)
            GetStringData(ParentString, ParentPtr, StartField, ParentValue, ParentValueLength, True)
            CompareDataString(ActionType, ScenarioData, ScenarioValue, ParentValue, DataOrigin, DataSource, ScenarioValueLength, ParentValueLength, 0)
            If ActionType = 4 And DataOrigin = datasourceEnum.datasourceScenario Then PipeObj(0).SetDataOrigin(Loop1, ScenarioName)
        Next Loop1
        For Loop1 = 116 To 132
            GetStringData(ScenarioString, ScenarioPtr, StartField, ScenarioValue, ScenarioValueLength, True)
            GetStringData(ParentString, ParentPtr, StartField, ParentValue, ParentValueLength, True)
            CompareDataString(ActionType, ScenarioData, ScenarioValue, ParentValue, DataOrigin, DataSource, ScenarioValueLength, ParentValueLength, 0)
            If ActionType = 4 And DataOrigin = datasourceEnum.datasourceScenario Then PipeObj(0).SetDataOrigin(Loop1, ScenarioName)
        Next Loop1
        FieldPtr = 133
        ' Five values stored under field 133 are compared in order, but no data origin is recorded
        ' for them, even under ActionType 4.
        For Loop1 = 1 To 5

            GetStringData(ScenarioString, ScenarioPtr, StartField, ScenarioValue, ScenarioValueLength, True)
            GetStringData(ParentString, ParentPtr, StartField, ParentValue, ParentValueLength, True)
            CompareDataString(ActionType, ScenarioData, ScenarioValue, ParentValue, DataOrigin, DataSource, ScenarioValueLength, ParentValueLength, 0)
        Next Loop1

        For Loop1 = 134 To 136

            GetStringData(ScenarioString, ScenarioPtr, StartField, ScenarioValue, ScenarioValueLength, True)
            GetStringData(ParentString, ParentPtr, StartField, ParentValue, ParentValueLength, True)

            CompareDataString(ActionType, ScenarioData, ScenarioValue, ParentValue, DataOrigin, DataSource, ScenarioValueLength, ParentValueLength, 0)
            If ActionType = 4 And DataOrigin = datasourceEnum.datasourceScenario Then PipeObj(0).SetDataOrigin(Loop1, ScenarioName)
        Next Loop1

        For Loop1 = 137 To 140

            GetStringData(ScenarioString, ScenarioPtr, StartField, ScenarioValue, ScenarioValueLength, True)
            GetStringData(ParentString, ParentPtr, StartField, ParentValue, ParentValueLength, True)

            CompareDataString(ActionType, ScenarioData, ScenarioValue, ParentValue, DataOrigin, DataSource, ScenarioValueLength, ParentValueLength, 0)
            If ActionType = 4 And DataOrigin = datasourceEnum.datasourceScenario Then PipeObj(0).SetDataOrigin(Loop1, ScenarioName)
        Next Loop1

        ' Field 141 is a counter. PrevPipes, NewPipes and CounterChanged are set first, and
        ' SetCounterFieldInfo (category 1) then adjusts them for the field-142 block.
        For Loop1 = 141 To 141

            GetStringData(ScenarioString, ScenarioPtr, StartField, ScenarioValue, ScenarioValueLength, True)
            GetStringData(ParentString, ParentPtr, StartField, ParentValue, ParentValueLength, True)
            If ScenarioValueLength <> 0 Then
                PrevPipes = CInteger(ParentValue, False)
            Else
                PrevPipes = CInteger(ScenarioValue, False)
            End If
            NewPipes = CInteger(ParentValue, False)
            CounterChanged = 1
            SetCounterFieldInfo(ActionType, 1, PrevPipes, ScenarioPtr, ScenarioString, NewPipes, ParentPtr, ParentString, StartField, ScenarioValue, ParentValue, ScenarioValueLength, CounterChanged, 0)
            CompareDataString(ActionType, ScenarioData, ScenarioValue, ParentValue, DataOrigin, DataSource, ScenarioValueLength, ParentValueLength, CounterChanged)
            If ActionType = 4 And DataOrigin = datasourceEnum.datasourceScenario Then PipeObj(0).SetDataOrigin(Loop1, ScenarioName)
        Next Loop1

        FieldPtr = 142
        ' Field 142 is a variable-length run sized by the field-141 counts, with CounterChanged
        ' passed through.
        CompareVariableDataString(ActionType, 2, FieldPtr, 2, ScenarioData, PrevPipes, ScenarioPtr, ScenarioString, NewPipes, ParentPtr, ParentString, StartField, DataSource, ScenarioName, CounterChanged, False, -999)

        ' Fields 143 to 162 are the last ordinary fields, so both pointers end past the record.
        For Loop1 = 143 To 161

            GetStringData(ScenarioString, ScenarioPtr, StartField, ScenarioValue, ScenarioValueLength, True)
            GetStringData(ParentString, ParentPtr, StartField, ParentValue, ParentValueLength, True)
            CompareDataString(ActionType, ScenarioData, ScenarioValue, ParentValue, DataOrigin, DataSource, ScenarioValueLength, ParentValueLength, 0)
            If ActionType = 4 And DataOrigin = datasourceEnum.datasourceScenario Then PipeObj(0).SetDataOrigin(Loop1, ScenarioName)
        Next Loop1
        For Loop1 = 162 To 162

            GetStringData(ScenarioString, ScenarioPtr, StartField, ScenarioValue, ScenarioValueLength, True)
            GetStringData(ParentString, ParentPtr, StartField, ParentValue, ParentValueLength, True)
            CompareDataString(ActionType, ScenarioData, ScenarioValue, ParentValue, DataOrigin, DataSource, ScenarioValueLength, ParentValueLength, 0)
            If ActionType = 4 And DataOrigin = datasourceEnum.datasourceScenario Then PipeObj(0).SetDataOrigin(Loop1, ScenarioName)
        Next Loop1

        ' For ActionType 2, the result is emptied if nothing came from the scenario (DataSource
        ' still parent), or if AreAllFieldsNull reports true from the first comma onward.
        If ActionType = 2 Then

            If DataSource = datasourceEnum.datasourceParent Then
                ScenarioData = ""
            Else
                ' ScenarioPtr is reused as the 0-based index of the first comma. It is safe to
                ' overwrite here because no reads follow, and it is -1 if the result has no comma.
                ScenarioPtr = ScenarioData.IndexOf(",")
                If AreAllFieldsNull(ScenarioData, ScenarioPtr) Then
                    ScenarioData = ""
                End If

            End If


        End If

        ' The result is the built record: an empty string when ActionType 2 found nothing to keep,
        ' otherwise all appended fields in read order.
        Return ScenarioData

    End Function

#End Region

End Class
