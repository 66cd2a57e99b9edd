' Supplies the control valve junction's entries for a parameter table. GetMDParameterValue turns a
' parameter ID into display text, or into a Tuple of a label and a data set when a table exists.
' LoadJctTypeMDHeader writes the matching column headers and moves a shared running column index
' forward. The chosen IDs are kept in the 1-based array mvarMDParameters, with mvarNumMDParameters
' as its count; SetJctTypeMDParam edits it, and MDParamIndex, JctTypeMDParamIsSelected and
' SelectJctTypeMDParamsInListBox read it. GetJctTypeMDParamDictionary lists the IDs a user may
' choose, and the remaining routines copy or rename the valve's sizing constraints.
Imports C1.Win.C1FlexGrid

Friend Partial Class CJctControlValve

    'PropertiesDisplay.

    Function GetMDParameterValue(ByVal ParentJct As CJctCommon, ByVal ModelDataID As Integer) As Object
        ' Each case sets the function result by assigning to the function name. Any path that
        ' assigns nothing returns Nothing, the default for an Object result. That covers an Exit
        ' Select, an empty case, an unmatched inner branch and an ID this Select does not list, so
        ' callers must handle Nothing as well as strings and tuples.
        Select Case ModelDataID

            Case MDParameterValues.Jct_ControlValveType
                ' Maps the four known valve types to short labels. Any other ValveType value
                ' leaves the result Nothing.
                If ValveType = ControlValveTypeEnums.cvtypePRV Then
                    GetMDParameterValue = "PRV"
                ElseIf ValveType = ControlValveTypeEnums.cvtypePSV Then
                    GetMDParameterValue = "PSV"
                ElseIf ValveType = ControlValveTypeEnums.cvtypeFCV Then
                    GetMDParameterValue = "FCV"
                ElseIf ValveType = ControlValveTypeEnums.cvtypePDCV Then
                    GetMDParameterValue = "PDCV"
                Else
                    Exit Select
                End If

            Case MDParameterValues.Jct_ControlValveSetting
                ' Without defined ControlUnits the whole setting reads "Undefined". Example: a
                ' value whose ToSTR text is 50 with units "psig " gives "50 psig", because Trim
                ' removes the padding.
                If UnitsExist(ControlUnits) Then
                    Dim txt As String
                    txt = ToSTR(ControlValue) & " " & ControlUnits.Trim
                    ' Only PRV and PSV get a pressure-kind suffix. Stagnation 0 gives "
                    ' (Stagnation)" and any other value gives " (Static)", so the PRV example
                    ' above reads "50 psig (Stagnation)".
                    If ValveType = ControlValveTypeEnums.cvtypePRV Or ValveType = ControlValveTypeEnums.cvtypePSV Then ' PRV / PSV
                        If Stagnation = 0 Then
                            GetMDParameterValue = txt & " (Stagnation)"
                        Else
                            GetMDParameterValue = txt & " (Static)"
                        End If
                    Else
                        GetMDParameterValue = txt
                    End If
                Else
                    GetMDParameterValue = "Undefined"
                End If

            Case MDParameterValues.Jct_CV_PDCV_Control_Flag
                ' PDCV valves show "N/A". Every other type shows Yes or No from AlwaysControl.
                Select Case ValveType
                    Case ControlValveTypeEnums.cvtypePDCV
                        GetMDParameterValue = "N/A"
                    Case Else
                        If AlwaysControl Then GetMDParameterValue = "Yes" Else GetMDParameterValue = "No"
                End Select

            Case MDParameterValues.Jct_ControlValveFailureActionInlet
                ' FCV, PRV and PSV use the same rule: FailureActionInlet 0 reads "Fully Open" and
                ' any nonzero value reads "Close". A type not listed here leaves the result
                ' Nothing.
                Select Case ValveType
                    Case ControlValveTypeEnums.cvtypePDCV
                        GetMDParameterValue = "N/A"
                    Case ControlValveTypeEnums.cvtypeFCV
                        If FailureActionInlet = 0 Then GetMDParameterValue = "Fully Open" Else GetMDParameterValue = "Close"
                    Case ControlValveTypeEnums.cvtypePRV, ControlValveTypeEnums.cvtypePSV
                        If FailureActionInlet = 0 Then GetMDParameterValue = "Fully Open" Else GetMDParameterValue = "Close"
                End Select

            Case MDParameterValues.Jct_ControlValveLossType
                ' The PDCV test comes first, so it overrides LossType. The LossType codes are -1
                ' for None, 0 for Cv, 7 for Kv and 1 for K. Any other code leaves the result
                ' Nothing.
                If ValveType = ControlValveTypeEnums.cvtypePDCV Then
                    GetMDParameterValue = "N/A"
                ElseIf LossType = -1 Then
                    GetMDParameterValue = "None"
                ElseIf LossType = 0 Then
                    ' CvKvFromTable 0 shows the single FullOpenLoss value. Otherwise it shows the
                    ' value that GetInterpolatedValue returns for 100 from the open-percentage
                    ' table, followed by FullOpenLoss. With no table object, only FullOpenLoss is
                    ' shown.
                    If CvKvFromTable = 0 Then
                        GetMDParameterValue = "Cv - " & ToSTR(FullOpenLoss)
                    Else
                        If mvarOpenPctInfo IsNot Nothing Then
                            GetMDParameterValue = "Cv Table - " & ToSTR(mvarOpenPctInfo.GetInterpolatedValue(100, 1, True, False, 0)) & ", " & ToSTR(FullOpenLoss)
                        Else
                            GetMDParameterValue = "Cv Table - " & ToSTR(FullOpenLoss)
                        End If
                    End If
                ElseIf LossType = 7 Then
                    ' Same rule as the Cv branch above, with the Kv prefix.
                    If CvKvFromTable = 0 Then
                        GetMDParameterValue = "Kv - " & ToSTR(FullOpenLoss)
                    Else
                        If mvarOpenPctInfo IsNot Nothing Then
                            GetMDParameterValue = "Kv Table - " & ToSTR(mvarOpenPctInfo.GetInterpolatedValue(100, 1, True, False, 0)) & ", " & ToSTR(FullOpenLoss)
                        Else
                            GetMDParameterValue = "Kv Table - " & ToSTR(FullOpenLoss)
                        End If
                    End If
                ElseIf LossType = 1 Then
                    GetMDParameterValue = "K - " & ToSTR(FullOpenLoss)
                Else
                    Exit Select
                End If

            Case MDParameterValues.Jct_FullOpenXt
                ' Xt is shown only for Cv or Kv losses entered as a single value (CvKvFromTable
                ' 0). Table-based losses, K, None and PDCV valves read "N/A", and an unknown
                ' LossType leaves Nothing.
                If ValveType = ControlValveTypeEnums.cvtypePDCV Then
                    GetMDParameterValue = "N/A"
                ElseIf LossType = -1 Then
                    GetMDParameterValue = "N/A"
                ElseIf LossType = 0 Then
                    If CvKvFromTable = 0 Then
                        GetMDParameterValue = ToSTR(FullOpenXt)
                    Else
                        GetMDParameterValue = "N/A"
                    End If
                ElseIf LossType = 7 Then
                    If CvKvFromTable = 0 Then
                        GetMDParameterValue = ToSTR(FullOpenXt)
                    Else
                        GetMDParameterValue = "N/A"
                    End If
                ElseIf LossType = 1 Then
                    GetMDParameterValue = "N/A"
                Else
                    Exit Select
                End If

            Case MDParameterValues.Jct_ControlValveOpenPctInfoExists

                ' A non-PDCV valve with at least one data point returns a Tuple("Yes - Table",
                ' data set) in place of plain text.
                If ValveType = ControlValveTypeEnums.cvtypePDCV Then
                    GetMDParameterValue = "N/A"
                Else
                    If mvarOpenPctInfo.NumDataPoints > 0 Then
                        Dim R As CRawDataSet
                        R = mvarOpenPctInfo
                        With R
                            ' The header names are cleared before the four are added, so repeated
                            ' calls do not pile up duplicate headers. The third data column is
                            ' named "Cv" only for LossType 0; any other LossType, including K or
                            ' None, names it "Kv".
                            .HeaderColumnNames.Clear()
                            .HeaderColumnNames.Add("")
                            .HeaderColumnNames.Add("Open Pct.")
                            .HeaderColumnNames.Add(If(LossType = 0, "Cv", "Kv"))
                            .HeaderColumnNames.Add("Flow Area")
                            ' The curve type is set to XY interpolation on the data set before it
                            ' is handed back inside the tuple.
                            .CurveType = curvefittypeEnums.curvefittypeXYInterpolation
                            GetMDParameterValue = Tuple.Create("Yes - Table", R)
                        End With
                    Else
                        GetMDParameterValue = "No"
                    End If
                End If

            ' This ID has no branch, so it always returns Nothing.
            Case MDParameterValues.Jct_ControlValveOpenPctData

            Case MDParameterValues.Jct_ControlValveDiam
                ' A diameter is shown only for Cv (0) or Kv (7) losses that have defined units;
                ' everything else reads "N/A". Both sides of And are evaluated, so UnitsExist runs
                ' even when LossType does not match.
                If LossType = 0 And UnitsExist(IDUnits) Then
                    GetMDParameterValue = ToSTR(ID) & " " & IDUnits.Trim
                ElseIf LossType = 7 And UnitsExist(IDUnits) Then
                    GetMDParameterValue = ToSTR(ID) & " " & IDUnits.Trim
                Else
                    GetMDParameterValue = "N/A"
                End If

            Case MDParameterValues.Jct_CV_TransientCVOpenPct

                ' With XTSEnabled off, the result stays Nothing. Otherwise entry 0 of
                ' mvarTransientData counts as existing table data only when YDataVaries(1) is
                ' true.
                If XTSEnabled Then
                    If mvarTransientData(0).YDataVaries(1) Then
                        With mvarTransientData(0)
                            ' Headers are replaced with GetTransientEventHeaders before the data
                            ' set is returned, so the caller sees the current event headers.
                            .HeaderColumnNames.Clear()

                            Dim H As List(Of String)
                            H = GetTransientEventHeaders()
                            For Each T As String In H
                                .HeaderColumnNames.Add(T)
                            Next

                            .CurveType = curvefittypeEnums.curvefittypeXYInterpolation
                            GetMDParameterValue = Tuple.Create("Yes - Table", mvarTransientData(0))
                        End With
                    Else
                        GetMDParameterValue = "No"
                    End If
                Else
                    Exit Select
                End If

            Case MDParameterValues.Jct_CV_TransientCVKvOpenPct
                If XTSEnabled Then
                    ' Same as the first transient case, but for entry 1 of mvarTransientData.
                    If mvarTransientData(1).YDataVaries(1) Then
                        With mvarTransientData(1)
                            .HeaderColumnNames.Clear()

                            Dim H As List(Of String)
                            H = GetTransientEventHeaders()
                            For Each T As String In H
                                .HeaderColumnNames.Add(T)
                            Next

                            .CurveType = curvefittypeEnums.curvefittypeXYInterpolation
                            GetMDParameterValue = Tuple.Create("Yes - Table", mvarTransientData(1))
                        End With
                    Else
                        GetMDParameterValue = "No"
                    End If
                Else
                    Exit Select
                End If

            Case MDParameterValues.Jct_CV_TransientIDOpenPct
                ' These two IDs give plain Yes or No, with no XTSEnabled gate. They read entries 2
                ' and 1 of mvarTransientData.
                If mvarTransientData(2).YDataVaries(1) Then GetMDParameterValue = "Yes" Else GetMDParameterValue = "No"

            Case MDParameterValues.Jct_CV_TransientFullOpenLoss
                If mvarTransientData(1).YDataVaries(1) Then GetMDParameterValue = "Yes" Else GetMDParameterValue = "No"

            Case MDParameterValues.Jct_ControlValveAbsoluteTran
                If XTSEnabled Then
                    ' PctDependentValues 0 reads "Yes" and any other value "No". The result is
                    ' Nothing when XTSEnabled is off.
                    If PctDependentValues = 0 Then GetMDParameterValue = "Yes" Else GetMDParameterValue = "No"
                Else
                    Exit Select
                End If

            Case MDParameterValues.Jct_ControlValveAlwaysControl
                ' This ID reads PctDependentValues, not AlwaysControl. Its grid header below is
                ' "Absolute Transient Data".
                If PctDependentValues = 0 Then GetMDParameterValue = "Yes" Else GetMDParameterValue = "No"

            Case MDParameterValues.Jct_ControlValveSpecialCondition
                ' When ShowTransientFeatures is false, or the condition value is not one of the
                ' four listed, the result stays Nothing.
                If ShowTransientFeatures() Then
                    Select Case TransientSpecialCondition
                        Case SpecialConditionEnums.noSpecialCondition
                            GetMDParameterValue = "None"
                        Case SpecialConditionEnums.ignoreTransient
                            GetMDParameterValue = "Ignore Transient"
                        Case SpecialConditionEnums.infinitePipe
                            GetMDParameterValue = "Infinite Pipe"
                        Case SpecialConditionEnums.noData
                            GetMDParameterValue = "N/A"
                    End Select
                End If

            Case MDParameterValues.Jct_ControlValveRepeatTransient
                If ShowTransientFeatures() Then
                    ' Only the first element of mvarRepeatTransient decides the answer.
                    If mvarRepeatTransient(0) Then
                        GetMDParameterValue = "Yes"
                    Else
                        GetMDParameterValue = "No"
                    End If
                Else
                    Exit Select
                End If

            Case MDParameterValues.Jct_ControlValveAbsoluteTime
                If ShowTransientFeatures() Then
                    ' AbsoluteTime 0 reads "Start Time" and any other value "Event".
                    If AbsoluteTime = 0 Then GetMDParameterValue = "Start Time" Else GetMDParameterValue = "Event"
                Else
                    Exit Select
                End If

            Case MDParameterValues.Jct_ControlValveFirstEventParameter
                If ShowTransientFeatures() Then
                    ' An event parameter counts as present when its stored value is zero or
                    ' greater, so a negative value such as -1 means none. Element 0 is the first
                    ' event and element 1 the second.
                    If mvarEventParameter(0) >= 0 Then
                        GetMDParameterValue = "Exists"
                    Else
                        GetMDParameterValue = "Does Not Exist"
                    End If
                Else
                    Exit Select
                End If

            Case MDParameterValues.Jct_ControlValveSecondEventParameter
                If ShowTransientFeatures() Then
                    If mvarEventParameter(1) >= 0 Then
                        GetMDParameterValue = "Exists"
                    Else
                        GetMDParameterValue = "Does Not Exist"
                    End If
                Else
                    Exit Select
                End If

            Case MDParameterValues.Jct_ControlValveOptimize
                ' Unlike most cases, any unrecognised flag falls through to "None", so this case
                ' never returns Nothing.
                If mvarOptimizeFlag = optimizeflagEnums.optimizeflagCV_Sized Then
                    GetMDParameterValue = "Sized"
                ElseIf mvarOptimizeFlag = optimizeflagEnums.optimizeflagCostInSizing Then
                    GetMDParameterValue = "Cost in Sizing"
                ElseIf mvarOptimizeFlag = optimizeflagEnums.optimizeflagCostReportOnly Then
                    GetMDParameterValue = "Cost Report Only"
                Else
                    GetMDParameterValue = "None"
                End If

            Case MDParameterValues.Jct_ControlValveList
                ' The list name is shown only when the flag is optimizeflagCV_Sized.
                If mvarOptimizeFlag = optimizeflagEnums.optimizeflagCV_Sized Then
                    GetMDParameterValue = CVListName
                Else
                    GetMDParameterValue = "N/A"
                End If

            Case MDParameterValues.Jct_ControlValveConstraints

                If mvarNumConstraints = 0 Then
                    GetMDParameterValue = "None"
                Else
                    'create a coma deliminated list for the node constraints
                    Dim i As Integer
                    Dim szList As Object
                    szList = ""
                    ' Constraint names are 1-based and joined with ", " before every name except
                    ' the first. Example: names A and B give "A, B".
                    For i = 1 To mvarNumConstraints
                        If i > 1 Then szList = szList & ", "
                        szList = szList & mvarConstraintName(i)
                    Next
                    GetMDParameterValue = szList
                End If

        End Select
    End Function
    ''' <summary>
    ''' Adds the grid header columns for one parameter ID. GridCol is ByRef: it comes in as the last
    ''' column already used and goes out as the last column this call filled. Calls for successive
    ''' parameters therefore lay out columns left to right. Only .Col is set, so the header row must
    ''' already be the grid's current row.
    ''' </summary>
    Public Sub LoadJctTypeMDHeader(ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef GridCol As Integer, ByRef ParamNum As Integer)
        ' In EXE_Mode a failing statement is skipped and the next one runs. Outside it, errors
        ' reach the caller.
        If EXE_Mode Then
            On Error Resume Next
        End If

        With LocalGrid

            ' An ID with no case here, such as Jct_ControlValveAbsoluteTran, adds no column and
            ' leaves GridCol unchanged.
            Select Case ParamNum

                Case MDParameterValues.Jct_ControlValveType
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Valve" & vbNewLine & "Type"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.CenterCenter, GridCol)

                Case MDParameterValues.Jct_ControlValveSetting
                    ' The setting takes three columns: a right-aligned value, then centred units
                    ' and pressure/head type. Example: GridCol 4 on entry becomes 7 on exit.
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Control" & vbNewLine & "Setting"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightCenter, GridCol)

                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Control" & vbNewLine & "Units"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.CenterCenter, GridCol)

                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Pressure/" & vbNewLine & "Head Type"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.CenterCenter, GridCol)

                Case MDParameterValues.Jct_CV_PDCV_Control_Flag
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Always" & vbNewLine & "Control"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.CenterCenter, GridCol)

                Case MDParameterValues.Jct_ControlValveFailureActionInlet
                    ' The failure action takes two columns, one for the inlet and one for the
                    ' outlet.
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Inlet" & vbNewLine & "Failure Type"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.CenterCenter, GridCol)

                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Outlet" & vbNewLine & "Failure Type"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.CenterCenter, GridCol)

                Case MDParameterValues.Jct_ControlValveLossType

                    ' The loss takes two columns: the loss type, left-aligned, and its value,
                    ' right-aligned.
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Full Open" & vbNewLine & "Loss Type"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.LeftCenter, GridCol)

                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Full Open" & vbNewLine & "Loss"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightCenter, GridCol)

                Case MDParameterValues.Jct_FullOpenXt
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Full Open" & vbNewLine & "Xt"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightCenter, GridCol)

                Case MDParameterValues.Jct_ControlValveOpenPctInfoExists

                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Open Pct." & vbNewLine & "Data Exists"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.CenterCenter, GridCol)

                Case MDParameterValues.Jct_ControlValveDiam
                    ' The diameter takes two columns: the value, then its units.
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Valve Diam."
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightCenter, GridCol)

                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Valve Diam." & vbNewLine & "Units"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.CenterCenter, GridCol)

                Case MDParameterValues.Jct_CV_TransientCVOpenPct
                    ' Transient headers are added only when ShowTransientFeatures is true.
                    ' Otherwise GridCol is not advanced, so the total column count depends on that
                    ' setting.
                    If ShowTransientFeatures() Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "First Transient" & vbNewLine & "Data Exists"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.CenterCenter, GridCol)
                    End If

                Case MDParameterValues.Jct_CV_TransientCVKvOpenPct

                    If ShowTransientFeatures() Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Second Transient" & vbNewLine & "Data Exists"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.CenterCenter, GridCol)
                    End If

                Case MDParameterValues.Jct_ControlValveFirstEventParameter

                    If ShowTransientFeatures() Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "First" & vbNewLine & "Event"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.CenterCenter, GridCol)
                    End If

                Case MDParameterValues.Jct_ControlValveSecondEventParameter

                    If ShowTransientFeatures() Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Second" & vbNewLine & "Event"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.CenterCenter, GridCol)
                    End If

                Case MDParameterValues.Jct_ControlValveAlwaysControl
                    ' The Jct_ControlValveAlwaysControl ID gets the "Absolute Transient Data"
                    ' header, in line with its value above.
                    If ShowTransientFeatures() Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Absolute" & vbNewLine & "Transient Data"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.CenterCenter, GridCol)
                    End If

                Case MDParameterValues.Jct_ControlValveSpecialCondition

                    If ShowTransientFeatures() Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Transient" & vbNewLine & "Special Condition"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.CenterCenter, GridCol)
                    End If

                Case MDParameterValues.Jct_ControlValveRepeatTransient

                    If ShowTransientFeatures() Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Repeat" & vbNewLine & "Transient"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.CenterCenter, GridCol)
                    End If

                Case MDParameterValues.Jct_ControlValveAbsoluteTime
                    If ShowTransientFeatures() Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Transient" & vbNewLine & "Start"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.CenterCenter, GridCol)
                    End If

                Case MDParameterValues.Jct_ControlValveOptimize
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Sizing" & vbNewLine & "Level"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.LeftCenter, GridCol)

                Case MDParameterValues.Jct_ControlValveList
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Control Valve" & vbNewLine & "List"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.CenterCenter, GridCol)

                Case MDParameterValues.Jct_ControlValveConstraints
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Design" & vbNewLine & "Requirements"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.CenterCenter, GridCol)

            End Select

        End With
    End Sub
    ''' <summary>
    ''' Scans slots 1 to mvarNumMDParameters and returns the 1-based position of the first slot
    ''' equal to Param, or 0 when Param is absent. Slot 0 is never read.
    ''' </summary>
    Public Function MDParamIndex(ByRef Param As Integer) As Integer
        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim i As Integer
        Dim j As Integer

        j = 0
        For i = 1 To mvarNumMDParameters
            If mvarMDParameters(i) = Param Then
                j = i
                Exit For
            End If
        Next

        MDParamIndex = j
    End Function
    ''' <summary>
    ''' Adds or removes one ID from the selection array. Selecting an ID that is already present
    ''' changes nothing, so no duplicates enter through here.
    ''' </summary>
    Public Sub SetJctTypeMDParam(ByRef Param As Integer, ByRef Selected As Boolean)
        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim i As Integer
        Dim j As Integer

        j = MDParamIndex(Param)

        ' Appending grows the array by one and keeps its upper bound equal to the count, with the
        ' new ID in the last slot.
        If Selected And j = 0 Then
            mvarNumMDParameters = mvarNumMDParameters + 1
            ReDim Preserve mvarMDParameters(mvarNumMDParameters)

            mvarMDParameters(mvarNumMDParameters) = Param
        ElseIf Selected = False Then
            ' Removal shifts every later entry down one slot and then shrinks the array, keeping
            ' order. Example: [5, 9, 12] with 9 removed gives j = 2, 12 moves into slot 2, and the
            ' result is [5, 12] with count 2. An absent ID changes nothing.
            If j > 0 Then
                For i = j + 1 To mvarNumMDParameters
                    mvarMDParameters(i - 1) = mvarMDParameters(i)
                Next
                mvarNumMDParameters = mvarNumMDParameters - 1
                ReDim Preserve mvarMDParameters(mvarNumMDParameters)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Fills the caller's dictionary with selectable IDs and their labels. Dictionary.Add throws on
    ''' a key that already exists, so the dictionary must not already hold these IDs. In EXE_Mode
    ''' such an error is skipped and the remaining Adds still run.
    ''' </summary>
    Friend Sub GetJctTypeMDParamDictionary(ByRef LocalDictionary As System.Collections.Generic.Dictionary(Of Integer, String))
        If EXE_Mode Then
            On Error Resume Next
        End If

        With LocalDictionary
            .Add(MDParameterValues.Jct_SpecialConditionType, "Special Condition")
            .Add(MDParameterValues.Jct_ControlValveType, "Control Valve Type")
            .Add(MDParameterValues.Jct_ControlValveSetting, "Control Setting")
            .Add(MDParameterValues.Jct_CV_PDCV_Control_Flag, "Always Control")
            .Add(MDParameterValues.Jct_ControlValveFailureActionInlet, "Action On Failure")
            .Add(MDParameterValues.Jct_ControlValveLossType, "Fully Open Loss")
            .Add(MDParameterValues.Jct_FullOpenXt, "Fully Open Xt")

            ' The open-percentage entry is offered only when ComplexityLevel is below 100.
            If ComplexityLevel < 100 Then
                .Add(MDParameterValues.Jct_ControlValveOpenPctInfoExists, "Open Percentage")
            End If

            .Add(MDParameterValues.Jct_ControlValveDiam, "Valve Diameter")

            ' The two sizing entries are offered only when IsAutomatedSizingUsedAny returns true.
            If IsAutomatedSizingUsedAny() Then
                .Add(MDParameterValues.Jct_ControlValveOptimize, "Sizing Level")
                .Add(MDParameterValues.Jct_ControlValveConstraints, "Design Requirement List")
            End If
        End With
    End Sub
    Friend Function JctTypeMDParamIsSelected(ByVal iMDParam As Integer) As Boolean
        ' An ID counts as selected when MDParamIndex finds it, since a position of 0 means not
        ' found.
        JctTypeMDParamIsSelected = (MDParamIndex(iMDParam) > 0)
    End Function
    Friend Sub SelectJctTypeMDParamsInListBox(ByVal LocalList As CodeBase.AFTCheckedListBox)
        With LocalList
            ' Every item is set, checked or unchecked, so the list ends up matching the selection
            ' array exactly. Each item's Value is read as a parameter ID.
            For i As Integer = 0 To .AFTList.Count - 1

                Dim iMDParam As Integer
                iMDParam = .AFTList.Item(i).Value

                .SetItemChecked(i, JctTypeMDParamIsSelected(iMDParam))

            Next
        End With
    End Sub
    ''' <summary>
    ''' Replaces this valve's sizing setup with OtherCV's: the optimize flag, list name and
    ''' LinkData, plus a copy of each constraint name.
    ''' </summary>
    Public Sub CopyOptimizationData(ByRef OtherCV As CJctControlValve)
        If EXE_Mode Then
            On Error Resume Next
        End If

        With OtherCV

            Dim j As Integer
            Dim TempName As String

            ' Existing constraints are cleared first so that the AddConstraint calls below leave
            ' exactly the other valve's names.
            ClearConstraints()

            mvarOptimizeFlag = .mvarOptimizeFlag
            Me.CVListName = .CVListName
            Me.LinkData = .LinkData

            Dim NumConstraints As Integer
            ' The count is read once, and names are then fetched by 1-based index from 1 to that
            ' count.
            NumConstraints = .NumConstraints

            For j = 1 To NumConstraints
                TempName = OtherCV.ConstraintName(j)
                AddConstraint(TempName)
            Next
        End With
    End Sub
    Public Sub RenameConstraint(ByRef Index As Integer, ByRef NewName As String)
        'Renames constraint. After DESIGN_REQS was introduced in XTV 8,
        'control valve constraints no longer referenced a DESIGN_REQ
        'object but were simply local to this element; therefore,
        'renaming the constraint just involved changing a name in the
        'ConstraintName array. The name of the constraint in the case
        'was designated in parentheses, which was used for matching
        'this requirment with the constraint in the URL string used
        'to pass values from the ArrowCase browser to XTV
        If Index > 0 And Index <= mvarNumConstraints Then
            ' Runs only for Index 1 to mvarNumConstraints; any other index is ignored without
            ' error. Only the stored name changes, and the count stays the same.
            mvarConstraintName(Index) = NewName
        End If
    End Sub
    ''' <summary>
    ''' Every call returns the same bracketed text, and no instance state is read.
    ''' </summary>
    Public Function GetCustomHeader() As String
        'The utility uses the presence of a header to determine if a file is a valve file
        Return "[" & "Control Valve List" & "]"
    End Function
End Class
