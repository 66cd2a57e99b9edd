' Merges a scenario's encoded element data with its parent's data to build the scenario's own
' comma-separated record, for pipes and for two junction types (a branch and a check valve). Each
' builder walks the scenario and parent strings in step with two position pointers and reads one
' field from each through GetStringData. CompareDataString then appends the chosen value to a
' growing output string. Fixed-size runs of fields alternate with variable-length sections: a
' counter field is read first, then SetCounterFieldInfo or an inline rule turns it into entry
' counts. CompareVariableDataString, BuildRawDataScenarioData or the viscosity model then consumes
' those entries. The pointers must stay aligned field by field, so reading one field too few or
' too many shifts every later field.
Option Strict Off
Option Explicit On

Imports System
Imports System.Math
Imports DevExpress.Spreadsheet
Imports DevExpress.Utils

Partial Module ImpulseImport

    ''' <summary>
    ''' Builds the scenario record for a branch junction by reading through both strings from the
    ''' caller's IPos and ParentPos, which are ByRef, so on return the caller's pointers sit past
    ''' the branch data. It reads an optional leading variable section, then fields 2 to 26, then
    ''' two raw data sections. The result holds only what was appended here; the caller joins it to
    ''' the rest of the junction record.
    ''' </summary>
    Private Function BuildJctTypeScenarioDataBranch(ByRef ActionType As Integer, ByRef IPos As Integer, ByRef ScenarioString As String, _
                                      ByRef NumScenarioPipes As Integer, ByRef ParentPos As Integer, _
                                      ByRef ParentString As String, ByRef NumParentPipes As Integer, _
                                      ByRef SepType As Integer, ByRef JctTypeDataSource As datasourceEnum, _
                                      Optional ByRef ScenarioName As String = "", Optional ByRef ScenarioAppNum As Integer = -1, Optional ByRef ScenarioDataVer As Integer = 0, _
                                      Optional ByRef ParentAppNum As Integer = 0, Optional ByRef ParentDataVer As Integer = 0) As String

        ' In EXE_Mode a runtime error in any statement is skipped and execution continues with the
        ' next one, so a partly built string can still be returned; outside EXE_Mode errors reach
        ' the caller.
        If EXE_Mode Then On Error Resume Next

        Dim ScenarioDataSource As datasourceEnum
        Dim NumJunctions As Integer
        Dim parentType, parentStatus, scenarioStatus As Integer
        Dim teeDims As String
        Dim scenarioFieldValue, parentFieldValue, ScenarioString3 As String
        Dim varDataArr() As String
        Dim isVarLength As Integer
        Dim UseOverrideValues As Boolean
        Dim ErrInfo As Integer
        Dim NumMatches As Integer = 0
        Dim LCV As Integer
        Dim NumCounterPos As Integer
        Dim NumParentCounterPos As Integer
        Dim ScenarioString2 As String = ""

        '------------------------------------
        'Populate branch data into XML string
        '------------------------------------

        If ActionType <> 3 Then
            ErrInfo = 101
            ' The entry count passed depends on NumScenarioPipes. If it is negative and its
            ' magnitude equals NumParentPipes, NumParentPipes is used; for example -3 with a
            ' parent count of 3 passes 3. Otherwise the raw value goes through; for example -2
            ' with a parent count of 3 passes -2. When ActionType is 3 this section is not read at
            ' all, and field reading starts at the current pointers.
            CompareVariableDataString(ActionType, 1, ErrInfo, 3, ScenarioString2, _
                        If(NumScenarioPipes < 0 And Abs(NumScenarioPipes) = NumParentPipes, NumParentPipes, NumScenarioPipes), IPos, ScenarioString, _
                         NumParentPipes, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, 0, False, -999)
        End If

        ' Fields 2 to 26 are single values, so each pass reads one field from each string and lets
        ' CompareDataString append the chosen value.
        For LCV = 2 To 26
            Call GetStringData(ScenarioString, IPos, SepType, scenarioFieldValue, scenarioStatus, True)
            Call GetStringData(ParentString, ParentPos, SepType, parentFieldValue, parentStatus, True)
            CompareDataString(ActionType, ScenarioString2, scenarioFieldValue, parentFieldValue, ScenarioDataSource, JctTypeDataSource, scenarioStatus, parentStatus, 0)
        Next LCV
        ErrInfo = 27

        ' Two raw data sections follow back to back. Both calls get the same pointer variables, so
        ' the second call reads from wherever the first one left IPos and ParentPos.
        ScenarioString3 = COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, ScenarioDataSource, JctTypeDataSource, ScenarioName)
        ScenarioString2 = ScenarioString2 + ScenarioString3

        'READ IN RAW DATA
        ErrInfo = 28
        ScenarioString3 = COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, ScenarioDataSource, JctTypeDataSource, ScenarioName)
        ScenarioString2 = ScenarioString2 + ScenarioString3

        Return ScenarioString2

    End Function

    ''' <summary>
    ''' Produces the scenario record for one pipe from the full scenario and parent pipe strings,
    ''' with both pointers starting at position 1. It walks fields 1 to 93 in a fixed order that
    ''' mixes single fields, counted sections, a branch-structure block, the viscosity configuration
    ''' and a length-prefixed boundary condition name. When ActionType is 2 the result may be
    ''' emptied at the end. The field numbers in LCV and ErrInfo follow the record layout, so any
    ''' new field must be added at the matching place in both strings' walk.
    ''' </summary>
    Friend Function BuildPipeScenarioDataFromImpulse(ByRef ActionType As Integer, ByRef ParentString As String, _
                                                ByRef ScenarioString As String, ByRef OrigFileVer As Single) As String

        If EXE_Mode Then On Error Resume Next

        Dim ScenarioDataSource As datasourceEnum
        Dim JctTypeDataSource As datasourceEnum
        Dim FieldDataSource As Integer
        Dim scenarioFieldValue, parentFieldValue, ScenarioString2, ScenarioString3 As String
        Dim scenarioStatus, parentStatus, isVarLength, NumCounterPos, NumParentCounterPos As Integer
        Dim ErrInfo, scenarioNumBranches, parentNumBranches As Integer
        Dim UseOverrideValues As Boolean
        Dim counterStartPt As Integer
        Dim ScenarioName As String

        Dim LCV, SepType As Integer
        Dim varDataArr() As String
        Dim scenarioPtrPos, parentPtrPos As Integer
        Dim ScenarioBC As CBoundaryCondition
        Dim tempPipeScenarioInfo As CPipeScenarioInfo
        Dim oViscosityModel As CViscosityModel
        Dim val1, val2, val3 As Integer

        ScenarioName = ""
        SepType = 0
        scenarioPtrPos = 1
        parentPtrPos = 1
        ScenarioString2 = ""
        ' JctTypeDataSource starts as datasourceParent and is handed by reference to every
        ' comparison call below. The final ActionType 2 check reads whatever value it holds after
        ' the walk.
        JctTypeDataSource = datasourceEnum.datasourceParent

        'Check if scenario element has same number pipes
        Call GetStringData(ScenarioString, scenarioPtrPos, SepType, scenarioFieldValue, scenarioStatus, True)
        Call GetStringData(ParentString, parentPtrPos, SepType, parentFieldValue, parentStatus, True)
        ' The scenario's first field is copied into the output unchanged. The parent's first field
        ' is read only to keep parentPtrPos in step.
        ScenarioString2 = scenarioFieldValue

        ' check the Parent/Scenario Internal ID
        For LCV = 2 To 6
            Call GetStringData(ScenarioString, scenarioPtrPos, SepType, scenarioFieldValue, scenarioStatus, True)
            Call GetStringData(ParentString, parentPtrPos, SepType, parentFieldValue, parentStatus, True)

            If LCV = 6 Then
                ' Field 6 is the counter for the variable section read at field 7.
                ' SetCounterFieldInfo with code 2 fills NumCounterPos, NumParentCounterPos and
                ' FieldDataSource, and the next call uses all three.
                SetCounterFieldInfo(ActionType, 2, NumCounterPos, scenarioPtrPos, ScenarioString, NumParentCounterPos, _
               parentPtrPos, ParentString, SepType, scenarioFieldValue, parentFieldValue, scenarioStatus, FieldDataSource, 0)
            Else
                FieldDataSource = 0
            End If
            CompareDataString(ActionType, ScenarioString2, scenarioFieldValue, parentFieldValue, ScenarioDataSource, _
                       JctTypeDataSource, scenarioStatus, parentStatus, FieldDataSource)

        Next LCV

        ' Check # of branches
        ErrInfo = 7
        ' The counts from field 6 decide how many entries this call reads from each string before
        ' the walk goes on to field 8.
        CommonStrings.CompareVariableDataString(ActionType, 2, ErrInfo, 2, ScenarioString2, NumCounterPos, scenarioPtrPos, ScenarioString, NumParentCounterPos, parentPtrPos, ParentString, SepType, JctTypeDataSource, ScenarioName, FieldDataSource, False, -999)

        For LCV = 8 To 9
            Call GetStringData(ScenarioString, scenarioPtrPos, SepType, scenarioFieldValue, scenarioStatus, True)
            Call GetStringData(ParentString, parentPtrPos, SepType, parentFieldValue, parentStatus, True)
            If LCV = 8 Then
                If scenarioStatus <> 0 Then
                    ' Field 8 holds the number of branches. If the scenario value is missing or
                    ' failed (nonzero status), the parent's count is used instead, so both counts
                    ' are always defined for the branch-structure block.
                    scenarioNumBranches = CInteger(parentFieldValue, False)
                Else
                    scenarioNumBranches = CInteger(scenarioFieldValue, False)
                End If
                parentNumBranches = CInteger(parentFieldValue, False)
                FieldDataSource = 0
            ElseIf LCV = 9 Then
                ' When comparing (ActionType 2) and the branch counts differ, FieldDataSource
                ' becomes 2 and SetCounterFieldInfo is skipped. NumCounterPos and
                ' NumParentCounterPos then keep the values they already had.
                If ActionType = 2 And scenarioNumBranches <> parentNumBranches Then
                    FieldDataSource = 2
                Else

                    ' The counter code depends on the scenario branch count: 3 when the count is
                    ' 0, and 6 otherwise.
                    If scenarioNumBranches = 0 Then
                        counterStartPt = 3
                    Else
                        counterStartPt = 6
                    End If

                    SetCounterFieldInfo(ActionType, counterStartPt, NumCounterPos, scenarioPtrPos, ScenarioString, NumParentCounterPos, _
                   parentPtrPos, ParentString, SepType, scenarioFieldValue, parentFieldValue, scenarioStatus, FieldDataSource, 0)
                End If
            Else
                FieldDataSource = 0
            End If
            CompareDataString(ActionType, ScenarioString2, scenarioFieldValue, parentFieldValue, ScenarioDataSource, _
                       JctTypeDataSource, scenarioStatus, parentStatus, FieldDataSource)
        Next LCV

        'Next data section identifies branch structure
        ErrInfo = 10
        ' This path needs a non-negative NumCounterPos and either differing branch counts or
        ' differing counters. A negative NumCounterPos goes to the parent copy path instead, which
        ' also skips the unused scenario entries.
        If ((scenarioNumBranches <> parentNumBranches) Or NumCounterPos <> NumParentCounterPos) And NumCounterPos >= 0 Then
            'Copy scenario data for the scenario branches
            'and then skip over the parent branches
            For LCV = 1 To NumCounterPos
                'Search for BPipeType
                GetStringData(ScenarioString, scenarioPtrPos, SepType, scenarioFieldValue, scenarioStatus, True)
                'Set scenario data
                ScenarioString2 = ScenarioString2 & "," & scenarioFieldValue
                'Search for BUpDownType
                GetStringData(ScenarioString, scenarioPtrPos, SepType, scenarioFieldValue, scenarioStatus, True)
                'Set scenario data
                ScenarioString2 = ScenarioString2 & "," & scenarioFieldValue
                'Search for BTypeCurveType
                GetStringData(ScenarioString, scenarioPtrPos, SepType, scenarioFieldValue, scenarioStatus, True)
                'Set scenario data
                ScenarioString2 = ScenarioString2 & "," & scenarioFieldValue

                'BPipeNum & Station, if nec.
                If scenarioNumBranches = 1 Then
                    ' With exactly one branch count, each entry carries three extra fields after
                    ' the three type fields. An entry is then six fields long; for example,
                    ' NumCounterPos 2 copies 12 scenario fields.
                    GetStringData(ScenarioString, scenarioPtrPos, SepType, scenarioFieldValue, scenarioStatus, True)
                    ScenarioString2 = ScenarioString2 & "," & scenarioFieldValue
                    GetStringData(ScenarioString, scenarioPtrPos, SepType, scenarioFieldValue, scenarioStatus, True)
                    ScenarioString2 = ScenarioString2 & "," & scenarioFieldValue
                    GetStringData(ScenarioString, scenarioPtrPos, SepType, scenarioFieldValue, scenarioStatus, True)
                    ScenarioString2 = ScenarioString2 & "," & scenarioFieldValue
                End If
            Next LCV

            'Now set parent pos ptr past the parent branches
            For LCV = 1 To NumParentCounterPos
                ' Only the parent pointer advances here, over NumParentCounterPos entries of 3 or
                ' 6 fields. The parent block is dropped so that later parent fields line up with
                ' the scenario fields again.
                GetStringData(ParentString, parentPtrPos, SepType, parentFieldValue, parentStatus, True)
                GetStringData(ParentString, parentPtrPos, SepType, parentFieldValue, parentStatus, True)
                GetStringData(ParentString, parentPtrPos, SepType, parentFieldValue, parentStatus, True)
                If parentNumBranches = 1 Then
                    GetStringData(ParentString, parentPtrPos, SepType, parentFieldValue, parentStatus, True)
                    GetStringData(ParentString, parentPtrPos, SepType, parentFieldValue, parentStatus, True)
                    GetStringData(ParentString, parentPtrPos, SepType, parentFieldValue, parentStatus, True)
                End If
            Next LCV

        ElseIf NumCounterPos <> NumParentCounterPos And NumCounterPos < 0 Then
            'Copy parent data for the parent branches, then skip over the scenario branches
            For LCV = 1 To NumParentCounterPos
                ' A negative NumCounterPos means the parent's branch entries are copied verbatim.
                ' No CompareDataString call is made, so each value is appended as-is after a
                ' comma.
                GetStringData(ParentString, parentPtrPos, SepType, parentFieldValue, parentStatus, True)
                ScenarioString2 = ScenarioString2 & "," & parentFieldValue

                GetStringData(ParentString, parentPtrPos, SepType, parentFieldValue, parentStatus, True)
                ScenarioString2 = ScenarioString2 & "," & parentFieldValue

                GetStringData(ParentString, parentPtrPos, SepType, parentFieldValue, parentStatus, True)
                ScenarioString2 = ScenarioString2 & "," & parentFieldValue
                If parentNumBranches = 1 Then
                    GetStringData(ParentString, parentPtrPos, SepType, parentFieldValue, parentStatus, True)
                    ScenarioString2 = ScenarioString2 & "," & parentFieldValue

                    GetStringData(ParentString, parentPtrPos, SepType, parentFieldValue, parentStatus, True)
                    ScenarioString2 = ScenarioString2 & "," & parentFieldValue

                    GetStringData(ParentString, parentPtrPos, SepType, parentFieldValue, parentStatus, True)
                    ScenarioString2 = ScenarioString2 & "," & parentFieldValue
                End If
            Next LCV

            ' The scenario still holds Abs(NumCounterPos) entries of its own. These are read and
            ' discarded so that scenarioPtrPos reaches field 11 at the same place as parentPtrPos.
            ' For example, -2 with one branch skips 12 fields.
            For LCV = 1 To Abs(NumCounterPos)
                GetStringData(ScenarioString, scenarioPtrPos, SepType, scenarioFieldValue, scenarioStatus, True)
                GetStringData(ScenarioString, scenarioPtrPos, SepType, scenarioFieldValue, scenarioStatus, True)
                GetStringData(ScenarioString, scenarioPtrPos, SepType, scenarioFieldValue, scenarioStatus, True)
                If scenarioNumBranches = 1 Then
                    GetStringData(ScenarioString, scenarioPtrPos, SepType, scenarioFieldValue, scenarioStatus, True)
                    GetStringData(ScenarioString, scenarioPtrPos, SepType, scenarioFieldValue, scenarioStatus, True)
                    GetStringData(ScenarioString, scenarioPtrPos, SepType, scenarioFieldValue, scenarioStatus, True)
                End If
            Next LCV
        Else

            ' When the counts match, the entries are compared field by field. A FieldDataSource of
            ' 2 set for mismatched branch counts is kept; any other value is reset to 0.
            If FieldDataSource <> 2 Then
                FieldDataSource = 0
            End If
            For LCV = 1 To NumParentCounterPos
                Call GetStringData(ScenarioString, scenarioPtrPos, SepType, scenarioFieldValue, scenarioStatus, True)
                Call GetStringData(ParentString, parentPtrPos, SepType, parentFieldValue, parentStatus, True)
                CompareDataString(ActionType, ScenarioString2, scenarioFieldValue, parentFieldValue, ScenarioDataSource, _
                       JctTypeDataSource, scenarioStatus, parentStatus, FieldDataSource)

                Call GetStringData(ScenarioString, scenarioPtrPos, SepType, scenarioFieldValue, scenarioStatus, True)
                Call GetStringData(ParentString, parentPtrPos, SepType, parentFieldValue, parentStatus, True)
                CompareDataString(ActionType, ScenarioString2, scenarioFieldValue, parentFieldValue, ScenarioDataSource, _
                       JctTypeDataSource, scenarioStatus, parentStatus, FieldDataSource)

                Call GetStringData(ScenarioString, scenarioPtrPos, SepType, scenarioFieldValue, scenarioStatus, True)
                Call GetStringData(ParentString, parentPtrPos, SepType, parentFieldValue, parentStatus, True)
                CompareDataString(ActionType, ScenarioString2, scenarioFieldValue, parentFieldValue, ScenarioDataSource, _
                       JctTypeDataSource, scenarioStatus, parentStatus, FieldDataSource)

                ' The extended six-field form is chosen by scenarioNumBranches alone. Both
                ' pointers advance together on the assumption that the two records share that
                ' entry layout.
                If scenarioNumBranches = 1 Then
                    Call GetStringData(ScenarioString, scenarioPtrPos, SepType, scenarioFieldValue, scenarioStatus, True)
                    Call GetStringData(ParentString, parentPtrPos, SepType, parentFieldValue, parentStatus, True)
                    CompareDataString(ActionType, ScenarioString2, scenarioFieldValue, parentFieldValue, ScenarioDataSource, _
                           JctTypeDataSource, scenarioStatus, parentStatus, FieldDataSource)

                    Call GetStringData(ScenarioString, scenarioPtrPos, SepType, scenarioFieldValue, scenarioStatus, True)
                    Call GetStringData(ParentString, parentPtrPos, SepType, parentFieldValue, parentStatus, True)
                    CompareDataString(ActionType, ScenarioString2, scenarioFieldValue, parentFieldValue, ScenarioDataSource, _
                           JctTypeDataSource, scenarioStatus, parentStatus, FieldDataSource)

                    Call GetStringData(ScenarioString, scenarioPtrPos, SepType, scenarioFieldValue, scenarioStatus, True)
                    Call GetStringData(ParentString, parentPtrPos, SepType, parentFieldValue, parentStatus, True)
                    CompareDataString(ActionType, ScenarioString2, scenarioFieldValue, parentFieldValue, ScenarioDataSource, _
                           JctTypeDataSource, scenarioStatus, parentStatus, FieldDataSource)
                End If
            Next LCV
        End If

        ' Fields 11 to 21 are plain single values that come before the viscosity configuration.
        For LCV = 11 To 21
            GetStringData(ScenarioString, scenarioPtrPos, SepType, scenarioFieldValue, scenarioStatus, True)
            GetStringData(ParentString, parentPtrPos, SepType, parentFieldValue, parentStatus, True)
            CompareDataString(ActionType, ScenarioString2, scenarioFieldValue, parentFieldValue, ScenarioDataSource, _
                       JctTypeDataSource, scenarioStatus, parentStatus, 0)
        Next LCV

        oViscosityModel = New CViscosityModel

        ' The viscosity model reads its own configuration block starting at the current pointers,
        ' and its output is appended directly. A new instance is made for this call only and
        ' released right after.
        ScenarioString2 = ScenarioString2 & oViscosityModel.BuildConfigScenarioData(ActionType, scenarioPtrPos, ScenarioString, parentPtrPos, ParentString, SepType, JctTypeDataSource, ScenarioName)

        oViscosityModel = Nothing

        For LCV = 23 To 35
            GetStringData(ScenarioString, scenarioPtrPos, SepType, scenarioFieldValue, scenarioStatus, True)
            GetStringData(ParentString, parentPtrPos, SepType, parentFieldValue, parentStatus, True)
            CompareDataString(ActionType, ScenarioString2, scenarioFieldValue, parentFieldValue, ScenarioDataSource, _
                       JctTypeDataSource, scenarioStatus, parentStatus, 0)

            ' Field 34's value selects the entry count for the section at field 36. Scenario
            ' values 2 to 4 or 6 to 7 give 1, and 5 or any other value gives 0; for example, 3
            ' gives 1 and 9 gives 0. The parent value is mapped by the same rule. A missing
            ' scenario value falls back to the parent's.
            If LCV = 34 Then
                If scenarioStatus <> 0 Then
                    NumCounterPos = CInteger(parentFieldValue, False)
                Else
                    NumCounterPos = CInteger(scenarioFieldValue, False)
                End If
                NumParentCounterPos = CInteger(parentFieldValue, False)
                Select Case NumCounterPos
                    Case 2 To 4, 6 To 7 : NumCounterPos = 1
                    Case 5 : NumCounterPos = 0
                    Case Else : NumCounterPos = 0
                End Select
                Select Case NumParentCounterPos
                    Case 2 To 4, 6 To 7 : NumParentCounterPos = 1
                    Case Else : NumParentCounterPos = 0
                End Select
            End If
        Next LCV

        ErrInfo = 36
        ' This section always passes FieldDataSource 0, unlike the sections at fields 7 and 64,
        ' which pass the value from SetCounterFieldInfo.
        CommonStrings.CompareVariableDataString(ActionType, 2, ErrInfo, 2, ScenarioString2, NumCounterPos, scenarioPtrPos, ScenarioString, NumParentCounterPos, parentPtrPos, ParentString, SepType, JctTypeDataSource, ScenarioName, 0, False, -999)

        For LCV = 38 To 48
            GetStringData(ScenarioString, scenarioPtrPos, SepType, scenarioFieldValue, scenarioStatus, True)
            GetStringData(ParentString, parentPtrPos, SepType, parentFieldValue, parentStatus, True)
            CompareDataString(ActionType, ScenarioString2, scenarioFieldValue, parentFieldValue, ScenarioDataSource, _
                       JctTypeDataSource, scenarioStatus, parentStatus, 0)
        Next LCV

        'BranchID Info
        LCV = 49
        GetStringData(ScenarioString, scenarioPtrPos, SepType, scenarioFieldValue, scenarioStatus, True)
        GetStringData(ParentString, parentPtrPos, SepType, parentFieldValue, parentStatus, True)
        ' Field 49 is treated specially. If both scenario and parent values are missing, an empty
        ' field is appended and ScenarioDataSource is set to datasourceParent instead of calling
        ' the comparison.
        If scenarioStatus <> 0 And parentStatus <> 0 Then
            ScenarioString2 = ScenarioString2 & ","
            ScenarioDataSource = datasourceEnum.datasourceParent
        Else
            CompareDataString(ActionType, ScenarioString2, scenarioFieldValue, parentFieldValue, ScenarioDataSource, _
                       JctTypeDataSource, scenarioStatus, parentStatus, 0)
        End If
        For LCV = 50 To 63
            GetStringData(ScenarioString, scenarioPtrPos, SepType, scenarioFieldValue, scenarioStatus, True)
            GetStringData(ParentString, parentPtrPos, SepType, parentFieldValue, parentStatus, True)
            If LCV = 63 Then
                ' Field 63 is the counter for the section at field 64 and uses SetCounterFieldInfo
                ' code 4. The FieldDataSource it sets is passed to that section.
                SetCounterFieldInfo(ActionType, 4, NumCounterPos, scenarioPtrPos, ScenarioString, NumParentCounterPos, _
               parentPtrPos, ParentString, SepType, scenarioFieldValue, parentFieldValue, scenarioStatus, FieldDataSource, 0)
            Else
                FieldDataSource = 0
            End If
            CompareDataString(ActionType, ScenarioString2, scenarioFieldValue, parentFieldValue, ScenarioDataSource, _
                       JctTypeDataSource, scenarioStatus, parentStatus, FieldDataSource)

        Next LCV

        ErrInfo = 64
        CommonStrings.CompareVariableDataString(ActionType, 2, ErrInfo, 4, ScenarioString2, NumCounterPos, scenarioPtrPos, ScenarioString, NumParentCounterPos, parentPtrPos, ParentString, SepType, JctTypeDataSource, ScenarioName, FieldDataSource, False, -999)


        'The following section obtains the current status of the "include in model" element
        For LCV = 65 To 65
            ' This loop runs once, for field 65. Its value is then used below as the character
            ' length of the next field.
            GetStringData(ScenarioString, scenarioPtrPos, SepType, scenarioFieldValue, scenarioStatus, True)
            GetStringData(ParentString, parentPtrPos, SepType, parentFieldValue, parentStatus, True)
            CompareDataString(ActionType, ScenarioString2, scenarioFieldValue, parentFieldValue, ScenarioDataSource, _
                       JctTypeDataSource, scenarioStatus, parentStatus, 0)
        Next LCV

        ' A missing scenario length becomes 0, while the parent length is always taken from the
        ' parent field.
        If scenarioStatus <> 0 Then
            NumCounterPos = 0
        Else
            NumCounterPos = CInteger(scenarioFieldValue, False)
        End If
        NumParentCounterPos = CInteger(parentFieldValue, False)

        ErrInfo = 66
        'Read in BC name data
        If NumCounterPos > 0 And (scenarioPtrPos + NumCounterPos - 1 <= ScenarioString.Length) Then
            scenarioStatus = 0
            scenarioFieldValue = ScenarioString.Substring(scenarioPtrPos - 1, NumCounterPos)
            scenarioPtrPos = scenarioPtrPos + NumCounterPos + 1
        ElseIf (ActionType = 1 Or ActionType = 4) And scenarioStatus = 0 And NumCounterPos = 0 Then
            scenarioFieldValue = ""
            scenarioPtrPos = scenarioPtrPos + 1
        Else
            scenarioStatus = -1
            scenarioFieldValue = ""
            scenarioPtrPos = scenarioPtrPos + 1
        End If
        ' The parent name follows the same length rule. Any zero or out-of-range length marks the
        ' parent value as missing.
        If NumParentCounterPos > 0 And (parentPtrPos + NumParentCounterPos - 1) <= ParentString.Length Then
            parentFieldValue = ParentString.Substring(parentPtrPos - 1, NumParentCounterPos)
            parentPtrPos = parentPtrPos + NumParentCounterPos + 1
        Else
            parentStatus = -1
            parentFieldValue = ""
            parentPtrPos = parentPtrPos + 1
        End If
        CompareDataString(ActionType, ScenarioString2, scenarioFieldValue, parentFieldValue, ScenarioDataSource, _
                      JctTypeDataSource, scenarioStatus, parentStatus, 0)

        ' Fields 67 to 93 are the last single fields of the pipe record.
        For LCV = 67 To 93
            GetStringData(ScenarioString, scenarioPtrPos, SepType, scenarioFieldValue, scenarioStatus, True)
            GetStringData(ParentString, parentPtrPos, SepType, parentFieldValue, parentStatus, True)
            CompareDataString(ActionType, ScenarioString2, scenarioFieldValue, parentFieldValue, ScenarioDataSource, _
                       JctTypeDataSource, scenarioStatus, parentStatus, 0)
        Next LCV

        ' With ActionType 2 the output is discarded when JctTypeDataSource is still
        ' datasourceParent. Otherwise scenarioPtrPos, no longer needed for reading, is reused as
        ' the 0-based index of the first comma. AreAllFieldsNull checks the fields from that
        ' point, and the record is emptied if they are all null.
        If ActionType = 2 Then
            If JctTypeDataSource = datasourceEnum.datasourceParent Then
                ScenarioString2 = ""
            Else
                scenarioPtrPos = ScenarioString2.IndexOf(",")
                If AreAllFieldsNull(ScenarioString2, scenarioPtrPos) Then
                    ScenarioString2 = ""
                End If
            End If
        End If

        Return ScenarioString2

    End Function

    ''' <summary>
    ''' Builds the scenario record for a check valve junction from the caller's ByRef IPos and
    ''' ParentPos, so the caller's pointers end up past the check valve data. The order is fields 1
    ''' to 8, a counted section, fields 10 to 19, two raw data sections, and then fields 22 and 23.
    ''' </summary>
    Private Function BuildJctTypeScenarioDataCheckValve(ByRef ActionType As Integer, ByRef IPos As Integer, ByRef ScenarioString As String, _
                                  ByRef NumScenarioPipes As Integer, ByRef ParentPos As Integer, _
                                  ByRef ParentString As String, ByRef NumParentPipes As Integer, _
                                  ByRef SepType As Integer, ByRef JctTypeDataSource As datasourceEnum, _
                                  Optional ByRef ScenarioName As String = "", Optional ByRef ScenarioAppNum As Integer = -1, Optional ByRef ScenarioDataVer As Integer = 0, _
                                  Optional ByRef ParentAppNum As Integer = 0, Optional ByRef ParentDataVer As Integer = 0) As String

        ' Same EXE_Mode handling as the other builders: errors are skipped so that reading and
        ' appending carry on.
        If EXE_Mode Then On Error Resume Next

        Dim NumJunctions As Integer
        Dim ScenarioDataSource As datasourceEnum
        Dim FieldDataSource As Integer
        Dim parentType, parentStatus, scenarioStatus As Integer
        Dim teeDims As String
        Dim scenarioFieldValue, parentFieldValue, ScenarioString3 As String
        Dim varDataArr() As String
        Dim isVarLength As Integer
        Dim UseOverrideValues As Boolean
        Dim ErrInfo As Integer
        Dim LCV As Integer
        Dim NumCounterPos As Integer
        Dim NumParentCounterPos As Integer

        '------------------------------------
        'Populate check valve data into XML string
        '------------------------------------
        Dim ScenarioString2 As String = ""

        For LCV = 1 To 8
            GetStringData(ScenarioString, IPos, SepType, scenarioFieldValue, scenarioStatus, True)
            GetStringData(ParentString, ParentPos, SepType, parentFieldValue, parentStatus, True)
            ' Field 8 is the counter for the section read at ErrInfo 1010, and SetCounterFieldInfo
            ' uses code 1 for it.
            If LCV = 8 Then
                SetCounterFieldInfo(ActionType, 1, NumCounterPos, IPos, ScenarioString, NumParentCounterPos, _
               ParentPos, ParentString, SepType, scenarioFieldValue, parentFieldValue, scenarioStatus, FieldDataSource, 0)
            Else
                FieldDataSource = 0
            End If
            CompareDataString(ActionType, ScenarioString2, scenarioFieldValue, parentFieldValue, _
                ScenarioDataSource, JctTypeDataSource, scenarioStatus, parentStatus, FieldDataSource)
        Next LCV

        ' check valve has check valve data
        ErrInfo = 1010
        ' This section reads NumCounterPos scenario entries and NumParentCounterPos parent entries
        ' and passes the FieldDataSource set at field 8.
        CommonStrings.CompareVariableDataString(ActionType, 1, ErrInfo, 1, ScenarioString2, NumCounterPos, IPos, ScenarioString, NumParentCounterPos, ParentPos, ParentString, SepType, _
                JctTypeDataSource, ScenarioName, FieldDataSource, False, -999)
        For LCV = 10 To 19
            Call GetStringData(ScenarioString, IPos, SepType, scenarioFieldValue, scenarioStatus, True)
            Call GetStringData(ParentString, ParentPos, SepType, parentFieldValue, parentStatus, True)
            CompareDataString(ActionType, ScenarioString2, scenarioFieldValue, parentFieldValue, ScenarioDataSource, _
                JctTypeDataSource, scenarioStatus, parentStatus, 0)
        Next LCV
        ErrInfo = 20
        ' The two raw data sections share the pointer variables, so the second call continues from
        ' where the first left IPos and ParentPos. Fields 22 and 23 are read after both.
        ScenarioString3 = COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, ScenarioDataSource, JctTypeDataSource, ScenarioName)
        ScenarioString2 = ScenarioString2 + ScenarioString3

        'READ IN RAW DATA
        ErrInfo = 21
        ScenarioString3 = COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, ScenarioDataSource, JctTypeDataSource, ScenarioName)
        ScenarioString2 = ScenarioString2 + ScenarioString3

        ' The last two single fields are compared after the raw data, so the raw data calls must
        ' leave both pointers at these fields.
        For LCV = 22 To 23
            Call GetStringData(ScenarioString, IPos, SepType, scenarioFieldValue, scenarioStatus, True)
            Call GetStringData(ParentString, ParentPos, SepType, parentFieldValue, parentStatus, True)
            CompareDataString(ActionType, ScenarioString2, scenarioFieldValue, parentFieldValue, ScenarioDataSource, _
                JctTypeDataSource, scenarioStatus, parentStatus, 0)
        Next LCV

        Return ScenarioString2

    End Function
End Module
