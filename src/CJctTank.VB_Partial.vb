' Supports the model-data display for tank junctions. It keeps the list of parameter IDs chosen
' for display and turns each chosen ID into text, and it also maintains the tank's per-pipe loss
' data. Selected IDs live in the 1-based array mvarMDParameters, with mvarNumMDParameters as the
' count. MDParamIndex searches that list, SetJctTypeMDParam adds or removes IDs,
' JctTypeMDParamIsSelected and SelectJctTypeMDParamsInListBox read it, and
' GetJctTypeMDParamDictionary supplies the offered IDs with their labels. FillJctTypeMDGrid writes
' an ID's value as tab-separated fields on a clipboard row, while GetMDParameterValue returns one
' display value, sometimes paired with a transient data table. ShiftPipeValues keeps five per-pipe
' arrays, indexed by the parent junction's pipe slot, in step when pipes are moved, copied from
' another tank or cleared.
Partial Friend Class CJctTank

    ''' <summary>
    ''' Appends the fields for one parameter ID to ClipString, with a tab before each field, so a
    ''' caller can build a row by calling it once per selected ID. Pressure and temperature always
    ''' add two fields (value and units) and pipe K factors add mvarMaxNumPipes fields. IDs with no
    ''' matching case, and transient IDs when the feature checks are false, add nothing. LocalGrid
    ''' is not read.
    ''' </summary>
    Public Sub FillJctTypeMDGrid(ByRef ParentObj As CJctCommon, ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef ParamNum As Integer, ByRef ClipString As String)
        ' When EXE_Mode is true, a runtime error skips to the next statement instead of raising,
        ' so a failing case can leave ClipString partly built; otherwise errors go to the caller.
        If EXE_Mode Then On Error Resume Next
        Dim i As Integer
        Dim LocalString As String
        Select Case ParamNum
            ' An empty fluid name still adds a bare tab, so the fluid column keeps its place in
            ' the row.
            Case ModelKeys.iJCT_TYPE_FLUID
                If EmptyString(FluidName) = False Then
                    ClipString = ClipString & vbTab & FluidName.Trim
                Else
                    ClipString = ClipString & vbTab
                End If
            Case ModelKeys.iJCT_TYPE_SPRES
                ' Without units, two bare tabs stand in for the value and units fields, so rows
                ' with and without units keep the same columns.
                If UnitsExist(SurfacePressureUnits) Then
                    ClipString = ClipString & vbTab & ToSTR(SurfacePressure)
                    ClipString = ClipString & vbTab & SurfacePressureUnits.Trim
                Else
                    ClipString = ClipString & vbTab & vbTab
                End If
            Case ModelKeys.iJCT_TYPE_TEMP
                If UnitsExist(TemperatureUnits) Then
                    ClipString = ClipString & vbTab & ToSTR(Temperature)
                    ClipString = ClipString & vbTab & TemperatureUnits.Trim
                Else
                    ClipString = ClipString & vbTab & vbTab
                End If
            Case ModelKeys.iJCT_TYPE_BALENG
                ' Flags are compared with BOOL_TRUE, so any other stored value reads as "No".
                If BalanceEnergy = BOOL_TRUE Then
                    ClipString = ClipString & vbTab & "Yes"
                Else
                    ClipString = ClipString & vbTab & "No"
                End If
            Case ModelKeys.iJCT_TYPE_BALCON
                If BalanceConcentration = BOOL_TRUE Then
                    ClipString = ClipString & vbTab & "Yes"
                Else
                    ClipString = ClipString & vbTab & "No"
                End If
            Case ModelKeys.iJCT_TYPE_PIPE_K
                ' One field is written per possible pipe slot up to mvarMaxNumPipes, so every tank
                ' row has the same width; slots past the parent's NumberOfPipes get an empty
                ' field. Slot i of mvarK_In and mvarK_Out belongs to the parent's pipe i.
                For i = 1 To mvarMaxNumPipes
                    If i <= ParentObj.NumberOfPipes Then
                        ' Abs drops any sign stored in PipeNumber, so pipe 7 reads as "(P7)"
                        ' followed by its K in, a comma, and its K out.
                        LocalString = "(P" & ToSTR(System.Math.Abs(ParentObj.PipeNumber(i))) & ")"
                        LocalString = LocalString & " " & ToSTR(mvarK_In(i))
                        LocalString = LocalString & ", " & ToSTR(mvarK_Out(i))
                        ClipString = ClipString & vbTab & LocalString
                    Else
                        ClipString = ClipString & vbTab
                    End If
                Next i
                'XTS Determine transient model PD Option 
                'Determine the Transient Model, The choices are none, Liq Elev, Surface Pres or pressure Relief Valve lift setting
            Case ModelKeys.iJCT_TYPE_TRANS_MODEL
                ' A field is written only when XTSEnabled is true; when it is false, or when the
                ' model matches none of the four listed values, nothing is added.
                If XTSEnabled Then
                    Select Case TransientModel
                        Case Transient_None 'Transient_None
                            ClipString = ClipString & vbTab & "None"
                        Case Transient_LiqElev 'Transient_LiqElev
                            ClipString = ClipString & vbTab & "Liq. Elev."
                        Case Transient_SurfacePres 'Transient_SurfacePres
                            ClipString = ClipString & vbTab & "Surf. Pressure"
                        Case Transient_ReliefPres 'Transient_ReliefPres
                            ClipString = ClipString & vbTab & "Relief Pressure"
                    End Select
                End If
            Case ModelKeys.iJCT_TYPE_FSTTRANSOUTFLOW
                If ShowTransientFeatures() Then
                    With mvarTransientData(FldTransientOutletFlow) 'FldTransientOutletFlow
                        ' Only the result of YDataVaries(1) on the stored transient table is
                        ' reported here; the table itself is not written, unlike in
                        ' GetMDParameterValue.
                        If .YDataVaries(1) Then
                            ClipString = ClipString & vbTab & "Yes"
                        Else
                            ClipString = ClipString & vbTab & "No"
                        End If
                    End With
                End If
            Case ModelKeys.iJCT_TYPE_SNDTRANSQIN
                If ShowTransientFeatures() Then
                    With mvarTransientData(FldTransientQin) 'FldTransientQin
                        If .YDataVaries(1) Then
                            ClipString = ClipString & vbTab & "Yes"
                        Else
                            ClipString = ClipString & vbTab & "No"
                        End If
                    End With
                End If
            Case ModelKeys.iJCT_TYPE_TRANSPCTDEPEND
                If ShowTransientFeatures() Then
                    ' The label for this ID is "Absolute Transient Data", so BOOL_FALSE (values
                    ' not percent dependent) shows "Yes" and any other value shows "No".
                    If PctDependentValues = BOOL_FALSE Then
                        ClipString = ClipString & vbTab & "Yes"
                    Else
                        ClipString = ClipString & vbTab & "No"
                    End If
                End If
            Case ModelKeys.iJCT_TYPE_TRANSCONDSPCL
                If ShowTransientFeatures() Then
                    Select Case TransientSpecialCondition
                        Case CODE_NONE
                            ClipString = ClipString & vbTab & "None"
                        Case CODE_IGNORE
                            ClipString = ClipString & vbTab & "Ignore Transient"
                        Case CODE_INFINITE
                            ClipString = ClipString & vbTab & "Infinite Pipe"
                        ' -1 is a stored value of its own, shown as "N/A"; a code outside these
                        ' four adds nothing.
                        Case -1
                            ClipString = ClipString & vbTab & "N/A"
                    End Select
                End If
            Case ModelKeys.iJCT_TYPE_REPEAT_TRANSIENT
                If ShowTransientFeatures() Then
                    ' Only element 0 of mvarRepeatTransient is read for this display.
                    If mvarRepeatTransient(0) Then
                        ClipString = ClipString & vbTab & "Yes"
                    Else
                        ClipString = ClipString & vbTab & "No"
                    End If
                End If
            Case ModelKeys.iJCT_TYPE_TRANSTIMEISABS
                If ShowTransientFeatures() Then
                    ' BOOL_FALSE shows "Start Time" and any other value shows "Event".
                    If AbsoluteTime = BOOL_FALSE Then
                        ClipString = ClipString & vbTab & "Start Time"
                    Else
                        ClipString = ClipString & vbTab & "Event"
                    End If
                End If
            Case ModelKeys.iJCT_TYPE_EVENT_1
                If ShowTransientFeatures() Then
                    ' A negative event parameter marks the event as absent; zero or above counts
                    ' as existing.
                    If mvarEventParameter(FIRST_EVENT) >= 0 Then
                        ClipString = ClipString & vbTab & "Exists"
                    Else
                        ClipString = ClipString & vbTab & "Does Not Exist"
                    End If
                End If
            Case ModelKeys.iJCT_TYPE_EVENT_2
                If ShowTransientFeatures() Then
                    If mvarEventParameter(SECOND_EVENT) >= 0 Then
                        ClipString = ClipString & vbTab & "Exists"
                    Else
                        ClipString = ClipString & vbTab & "Does Not Exist"
                    End If
                End If
            Case ModelKeys.iJCT_TYPE_COST_OPTIM
                ' Any flag other than the three sizing codes, including an unset one, shows
                ' "None".
                If mvarOptimizeFlag = OPTIMIZE_SIZED Then
                    ClipString = ClipString & vbTab & "Sized"
                ElseIf mvarOptimizeFlag = OPTIMIZE_COST_IN_SIZING Then
                    ClipString = ClipString & vbTab & "Cost in Sizing"
                ElseIf mvarOptimizeFlag = OPTIMIZE_COST_AS_REPORT_ONLY Then
                    ClipString = ClipString & vbTab & "Cost Report Only"
                Else
                    ClipString = ClipString & vbTab & "None"
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Returns one display value for a parameter ID. Usually this is a String; for the two
    ''' transient tables with varying data it is a Tuple of "Yes - Table" and the tank's own
    ''' transient data object. Unmatched IDs, disabled transient IDs and unmatched codes leave the
    ''' result as Nothing, the default for an Object function. Unlike FillJctTypeMDGrid, errors are
    ''' not suppressed here, and missing values read as "N/A" or "Undefined" rather than as empty
    ''' fields.
    ''' </summary>
    Public Function GetMDParameterValue(ByVal ParentJct As CJctCommon, ByVal ModelDataID As Integer) As Object
        Select Case ModelDataID
            Case ModelKeys.iJCT_TYPE_FLUID
                If EmptyString(FluidName) = False Then
                    GetMDParameterValue = FluidName.Trim
                Else
                    GetMDParameterValue = "N/A"
                End If
            Case ModelKeys.iJCT_TYPE_SPRES
                If UnitsExist(SurfacePressureUnits) Then
                    GetMDParameterValue = ToSTR(SurfacePressure) & " " & SurfacePressureUnits.Trim
                Else
                    GetMDParameterValue = "Undefined"
                End If
            Case ModelKeys.iJCT_TYPE_TEMP
                If UnitsExist(TemperatureUnits) Then
                    GetMDParameterValue = ToSTR(Temperature) & " " & TemperatureUnits.Trim
                ElseIf SystemData.HeatXferAvailable Then
                    GetMDParameterValue = "Undefined"
                Else
                    GetMDParameterValue = "N/A"
                End If
            Case ModelKeys.iJCT_TYPE_BALENG
                If BalanceEnergy = BOOL_TRUE Then
                    GetMDParameterValue = "Yes"
                Else
                    GetMDParameterValue = "No"
                End If
            Case ModelKeys.iJCT_TYPE_BALCON
                If BalanceConcentration = BOOL_TRUE Then
                    GetMDParameterValue = "Yes"
                Else
                    GetMDParameterValue = "No"
                End If
            Case ModelKeys.iJCT_TYPE_PIPE_K
                Dim LocalString As String
                Dim i As Integer
                LocalString = ""
                ' Only the parent's actual pipes are listed, one per line; with zero pipes the
                ' loop does not run and the result becomes "Undefined".
                For i = 1 To ParentJct.NumberOfPipes
                    If i <= ParentJct.NumberOfPipes Then
                        ' The line break goes before every entry but the first, so the text has no
                        ' leading or trailing break.
                        If i <> 1 Then LocalString = LocalString & vbCrLf
                        LocalString = LocalString & "(P" & ToSTR(System.Math.Abs(ParentJct.PipeNumber(i))) & ")"
                        LocalString = LocalString & " " & ToSTR(mvarK_In(i))
                        LocalString = LocalString & ", " & ToSTR(mvarK_Out(i))
                    End If
                Next i
                ' An empty result is replaced by "Undefined", so a tank with no pipes never shows
                ' a blank cell.
                If LocalString = "" Then LocalString = "Undefined"
                GetMDParameterValue = LocalString
                'XTS Determine transient model PD Option
            Case ModelKeys.iJCT_TYPE_TRANS_MODEL
                If XTSEnabled Then
                    Select Case TransientModel
                        Case Transient_None
                            GetMDParameterValue = "None"
                        Case Transient_LiqElev
                            GetMDParameterValue = "Liq. Elev."
                        Case Transient_SurfacePres
                            GetMDParameterValue = "Surf. Pressure"
                        Case Transient_ReliefPres
                            GetMDParameterValue = "Relief Pressure"
                    End Select
                End If
            Case ModelKeys.iJCT_TYPE_FSTTRANSOUTFLOW
                If ShowTransientFeatures() Then
                    With mvarTransientData(FldTransientOutletFlow) 'FldTransientOutletFlow
                        If .YDataVaries(1) Then
                            With mvarTransientData(FldTransientOutletFlow) 'FldTransientOutletFlow
                                ' The header list is cleared before it is refilled so repeated
                                ' calls do not pile up names; this changes the stored table object
                                ' itself.
                                .HeaderColumnNames.Clear()
                                .HeaderColumnNames.Add("Data" & vbCrLf & "Point")
                                .HeaderColumnNames.Add("Time")
                                ' The third header depends on PctDependentValues, so it reads as
                                ' an absolute elevation or as a percent of steady state to match
                                ' how the data are stored.
                                If PctDependentValues = BOOL_FALSE Then
                                    .HeaderColumnNames.Add("Surface Elev.")
                                Else
                                    .HeaderColumnNames.Add("% Surface Elev." & vbCrLf & "of Steady State")
                                End If
                                ' The curve type is set on the stored table too, before the table
                                ' is handed out.
                                .CurveType = curvefittypeEnums.curvefittypeXYInterpolation
                                ' The tuple holds the same object as
                                ' mvarTransientData(FldTransientOutletFlow), so a consumer that
                                ' edits it edits the tank's data.
                                GetMDParameterValue = System.Tuple.Create("Yes - Table", mvarTransientData(FldTransientOutletFlow))
                            End With
                        Else
                            GetMDParameterValue = "No"
                        End If
                    End With
                End If
            Case ModelKeys.iJCT_TYPE_SNDTRANSQIN
                If ShowTransientFeatures() Then
                    With mvarTransientData(FldTransientQin) 'FldTransientQin
                        If .YDataVaries(1) Then
                            ' Same preparation as the outlet flow table: the headers are rebuilt
                            ' and the curve type is set on the stored Qin table before it is
                            ' returned.
                            With mvarTransientData(FldTransientQin) 'FldTransientQin
                                .HeaderColumnNames.Clear()
                                .HeaderColumnNames.Add("Data" & vbCrLf & "Point")
                                .HeaderColumnNames.Add("Time")
                                If PctDependentValues = BOOL_FALSE Then
                                    .HeaderColumnNames.Add("Surface Elev.")
                                Else
                                    .HeaderColumnNames.Add("% Surface Elev." & vbCrLf & "of Steady State")
                                End If
                                .CurveType = curvefittypeEnums.curvefittypeXYInterpolation
                                GetMDParameterValue = System.Tuple.Create("Yes - Table", mvarTransientData(FldTransientQin))
                            End With
                        Else
                            GetMDParameterValue = "No"
                        End If
                    End With
                End If
            Case ModelKeys.iJCT_TYPE_TRANSPCTDEPEND
                If ShowTransientFeatures() Then
                    If PctDependentValues = BOOL_FALSE Then
                        GetMDParameterValue = "Yes"
                    Else
                        GetMDParameterValue = "No"
                    End If
                End If
            Case ModelKeys.iJCT_TYPE_TRANSCONDSPCL
                If ShowTransientFeatures() Then
                    Select Case TransientSpecialCondition
                        Case CODE_NONE
                            GetMDParameterValue = "None"
                        Case CODE_IGNORE
                            GetMDParameterValue = "Ignore Transient"
                        Case CODE_INFINITE
                            GetMDParameterValue = "Infinite Pipe"
                        Case -1
                            GetMDParameterValue = "N/A"
                    End Select
                End If
            Case ModelKeys.iJCT_TYPE_REPEAT_TRANSIENT
                If ShowTransientFeatures() Then
                    If mvarRepeatTransient(0) Then
                        GetMDParameterValue = "Yes"
                    Else
                        GetMDParameterValue = "No"
                    End If
                End If
            Case ModelKeys.iJCT_TYPE_TRANSTIMEISABS
                If ShowTransientFeatures() Then
                    If AbsoluteTime = BOOL_FALSE Then
                        GetMDParameterValue = "Start Time"
                    Else
                        GetMDParameterValue = "Event"
                    End If
                End If
            Case ModelKeys.iJCT_TYPE_EVENT_1
                If ShowTransientFeatures() Then
                    If mvarEventParameter(FIRST_EVENT) >= 0 Then
                        GetMDParameterValue = "Exists"
                    Else
                        GetMDParameterValue = "Does Not Exist"
                    End If
                End If
            Case ModelKeys.iJCT_TYPE_EVENT_2
                If ShowTransientFeatures() Then
                    If mvarEventParameter(SECOND_EVENT) >= 0 Then
                        GetMDParameterValue = "Exists"
                    Else
                        GetMDParameterValue = "Does Not Exist"
                    End If
                End If
            Case ModelKeys.iJCT_TYPE_COST_OPTIM
                If mvarOptimizeFlag = OPTIMIZE_SIZED Then
                    GetMDParameterValue = "Sized"
                ElseIf mvarOptimizeFlag = OPTIMIZE_COST_IN_SIZING Then
                    GetMDParameterValue = "Cost in Sizing"
                ElseIf mvarOptimizeFlag = OPTIMIZE_COST_AS_REPORT_ONLY Then
                    GetMDParameterValue = "Cost Report Only"
                Else
                    GetMDParameterValue = "None"
                End If
        End Select

    End Function

    ''' <summary>
    ''' Searches the selected IDs linearly from slot 1 to mvarNumMDParameters and returns the first
    ''' matching slot, or 0 when the ID is absent; 0 works as "not found" because slot 0 never holds
    ''' an ID. For example, with the list 5, 8, 12, a Param of 8 returns 2.
    ''' </summary>
    Public Function MDParamIndex(ByRef Param As Integer) As Integer
        If EXE_Mode Then On Error Resume Next
        Dim i As Integer
        MDParamIndex = 0
        For i = 1 To mvarNumMDParameters
            If mvarMDParameters(i) = Param Then
                MDParamIndex = i
                Exit Function
            End If
        Next i
    End Function

    ''' <summary>
    ''' Adds Param when Selected is true and removes it when false. Adding an ID already in the
    ''' list, or removing one that is not there, does nothing, so the list never holds duplicates
    ''' and repeated calls are harmless.
    ''' </summary>
    Public Sub SetJctTypeMDParam(ByRef Param As Integer, ByRef Selected As Boolean)
        If EXE_Mode Then On Error Resume Next
        Dim i As Integer
        Dim j As Integer
        j = MDParamIndex(Param)
        If Selected And j = 0 Then
            mvarNumMDParameters = mvarNumMDParameters + 1
            ' ReDim Preserve keeps the existing entries, and the upper bound equals the count, so
            ' slots 1 through the count hold IDs and the new ID goes last.
            ReDim Preserve mvarMDParameters(mvarNumMDParameters)
            mvarMDParameters(mvarNumMDParameters) = Param
        ElseIf (Selected = False) And (j > 0) Then
            ' Entries after the removed one move down one slot, keeping selection order. For
            ' example, removing 8 (j = 2) from 5, 8, 12 moves 12 into slot 2, drops the count to 2
            ' and cuts the array to bound 2, leaving 5, 12.
            For i = j + 1 To mvarNumMDParameters
                mvarMDParameters(i - 1) = mvarMDParameters(i)
            Next i
            mvarNumMDParameters = mvarNumMDParameters - 1
            ReDim Preserve mvarMDParameters(mvarNumMDParameters)
        End If
    End Sub

    ''' <summary>
    ''' Adds each parameter ID the tank can show, with its display label, to LocalDictionary; these
    ''' keys are the IDs the other methods here accept. Dictionary.Add throws on a key that already
    ''' exists, so the caller should pass a dictionary without these keys; under EXE_Mode the error
    ''' is skipped and the existing label is kept.
    ''' </summary>
    Friend Sub GetJctTypeMDParamDictionary(ByRef LocalDictionary As System.Collections.Generic.Dictionary(Of Integer, String))
        If EXE_Mode Then On Error Resume Next
        With LocalDictionary
            .Add(ModelKeys.iJCT_TYPE_FLUID, "Fluid Name")
            .Add(ModelKeys.iJCT_TYPE_SPRES, "Pressure")
            .Add(ModelKeys.iJCT_TYPE_TEMP, "Temperature")
            .Add(ModelKeys.iJCT_TYPE_BALENG, "Balance Energy")
            .Add(ModelKeys.iJCT_TYPE_BALCON, "Balance Concentration")
            .Add(ModelKeys.iJCT_TYPE_PIPE_K, "Pipe K Factors")
            ' Transient IDs are offered only when transient features are shown, matching the guard
            ' used in both renderers.
            If ShowTransientFeatures() Then
                .Add(ModelKeys.iJCT_TYPE_FSTTRANSOUTFLOW, "First Transient Data Exists")
                .Add(ModelKeys.iJCT_TYPE_SNDTRANSQIN, "Second Transient Data Exists")
                .Add(ModelKeys.iJCT_TYPE_TRANSPCTDEPEND, "Absolute Transient Data")
                .Add(ModelKeys.iJCT_TYPE_TRANSCONDSPCL, "Transient Special Condition")
                .Add(ModelKeys.iJCT_TYPE_REPEAT_TRANSIENT, "Repeat Transient")
                .Add(ModelKeys.iJCT_TYPE_TRANSTIMEISABS, "Transient Start")
                .Add(ModelKeys.iJCT_TYPE_EVENT_1, "First Event")
                .Add(ModelKeys.iJCT_TYPE_EVENT_2, "Second Event")
            End If
            ' Sizing entries are offered only when automated sizing is used anywhere.
            If IsAutomatedSizingUsedAny() Then
                .Add(ModelKeys.iJCT_TYPE_COST_OPTIM, "Sizing Level")
                .Add(ModelKeys.iJCT_TYPE_COST_DATABASE, "Cost Database")
            End If
        End With
    End Sub

    ''' <summary>
    ''' A parameter counts as selected when MDParamIndex finds it at slot 1 or higher.
    ''' </summary>
    Friend Function JctTypeMDParamIsSelected(ByVal iMDParam As Integer) As Boolean
        JctTypeMDParamIsSelected = (MDParamIndex(iMDParam) > 0)
    End Function

    ''' <summary>
    ''' Checks each list item whose Value is a selected ID and unchecks the rest, so the check boxes
    ''' mirror mvarMDParameters; Value is converted to Integer when it is passed.
    ''' </summary>
    Friend Sub SelectJctTypeMDParamsInListBox(ByVal LocalList As AFTCheckedListBox)
        Dim i As Integer
        With LocalList
            For i = 0 To .AFTList.Count - 1
                .SetItemChecked(i, JctTypeMDParamIsSelected(.AFTList.Item(i).Value))
            Next i
        End With
    End Sub

    ''' <summary>
    ''' Returns the fixed section header text for the tank list.
    ''' </summary>
    Public Function GetCustomHeader() As String
        Return "[Tank List]"
    End Function

    ''' <summary>
    ''' Keeps five parallel per-pipe arrays (K_In, K_Out, LossType, R_D, PipeDepthElev) in step so
    ''' that slot i stays with the parent junction's pipe i; every branch updates all five together.
    ''' The arguments choose one of three modes: copy from another tank, move a slot, or clear a
    ''' slot.
    ''' </summary>
    Public Sub ShiftPipeValues(ByRef FromIndex As Integer, ByRef ToIndex As Integer, Optional ByRef OtherJctIndex As Integer = -1)
        If EXE_Mode Then On Error Resume Next
        Dim i As Integer
        Dim LocalK_In As Single
        Dim LocalK_Out As Single
        Dim LocalLossType As Single
        Dim LocalR_D As Single
        Dim LocalDepthElev As Single
        ' When OtherJctIndex is given, slot FromIndex of that junction's tank is copied into this
        ' tank's slot ToIndex without any shifting, and the move logic below is skipped.
        If OtherJctIndex >= 0 Then
            With JctObj(OtherJctIndex).JTank
                mvarK_In(ToIndex) = .K_In(FromIndex)
                mvarK_Out(ToIndex) = .K_Out(FromIndex)
                mvarLossType(ToIndex) = .LossType(FromIndex)
                mvarR_D(ToIndex) = .R_D(FromIndex)
                mvarPipeDepthElev(ToIndex) = .PipeDepthElev(FromIndex)
            End With
            Exit Sub
        ElseIf FromIndex > 0 And ToIndex > 0 Then
            LocalK_In = mvarK_In(FromIndex)
            LocalK_Out = mvarK_Out(FromIndex)
            LocalLossType = mvarLossType(FromIndex)
            LocalR_D = mvarR_D(FromIndex)
            LocalDepthElev = mvarPipeDepthElev(FromIndex)
            If FromIndex < ToIndex Then
                ' Moving forward, e.g. From 1 To 3 with slots A, B, C: slots 1 and 2 take B and C,
                ' then slot 3 gets A, giving B, C, A.
                For i = FromIndex To ToIndex - 1
                    mvarK_In(i) = mvarK_In(i + 1)
                    mvarK_Out(i) = mvarK_Out(i + 1)
                    mvarLossType(i) = mvarLossType(i + 1)
                    mvarR_D(i) = mvarR_D(i + 1)
                    mvarPipeDepthElev(i) = mvarPipeDepthElev(i + 1)
                Next i
            Else
                ' Moving back, e.g. From 3 To 1 with A, B, C: slot 3 takes B, slot 2 takes A, then
                ' slot 1 gets C, giving C, A, B. When FromIndex equals ToIndex this loop runs zero
                ' times and the saved values are written back unchanged.
                For i = FromIndex To ToIndex + 1 Step -1
                    mvarK_In(i) = mvarK_In(i - 1)
                    mvarK_Out(i) = mvarK_Out(i - 1)
                    mvarLossType(i) = mvarLossType(i - 1)
                    mvarR_D(i) = mvarR_D(i - 1)
                    mvarPipeDepthElev(i) = mvarPipeDepthElev(i - 1)
                Next i
            End If
            mvarK_In(ToIndex) = LocalK_In
            mvarK_Out(ToIndex) = LocalK_Out
            mvarLossType(ToIndex) = LocalLossType
            mvarR_D(ToIndex) = LocalR_D
            mvarPipeDepthElev(ToIndex) = LocalDepthElev
        ElseIf ToIndex > 0 Then
            mvarK_In(ToIndex) = 0
            mvarK_Out(ToIndex) = 0
            mvarLossType(ToIndex) = 0
            mvarR_D(ToIndex) = 0
            mvarPipeDepthElev(ToIndex) = 0
        End If
    End Sub

End Class
