' Manages which numbered valve parameters a junction shows in a multi-column grid, and writes the
' grid headers for them. The selected parameter codes live in the 1-based array mvarMDParameters,
' with the count in mvarNumMDParameters. SetJctTypeMDParam adds codes to that list or removes
' them, MDParamIndex finds them, and JctTypeMDParamIsSelected and SelectJctTypeMDParamsInListBox
' show the list as check marks. GetJctTypeMDParamDictionary supplies the code-to-label pairs that
' can be chosen; which pairs appear depends on complexity level, the alternate loss method,
' transient features and automated sizing. LoadJctTypeMDHeader turns one code into one or more
' header columns and advances a column counter that the caller shares across calls.
Imports AFT.RegistryIO
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class CJctValve

    Public Sub LoadJctTypeMDHeader(ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef GridCol As Integer, ByRef ParamNum As Integer)
        ' sets header for passed column
        ' Param has FORTRAN variable number for input parameter

        If EXE_Mode Then On Error Resume Next

        ' Every case first increments GridCol and then writes text into the current row of that
        ' column, so the caller must set the header row beforehand. Because GridCol is ByRef, it
        ' returns holding the last column written. For example, GridCol 4 with ParamNum 107 writes
        ' columns 5 and 6 and returns 6. A code with no case here, such as 101, writes nothing and
        ' leaves GridCol unchanged.
        With LocalGrid
            Select Case ParamNum
                Case 106
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Exit" & vbCrLf & "Valve"
                    ' Columns that hold values get a right-aligned cell (this one is centred),
                    ' while their companion units columns below get left alignment. The header
                    ' cell itself is centred at the top.
                    SetGridColAlignment(LocalGrid, TextAlignEnum.CenterBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case 107
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Exit" & vbCrLf & "Pressure"
                    ' Several codes take two columns, a value followed by its units, so GridCol
                    ' advances by two for them.
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Exit" & vbCrLf & "Pressure Units"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case 108
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Exit" & vbCrLf & "Temperature"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Exit" & vbCrLf & "Temperature Units"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case 109
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "CdA"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "CdA" & vbCrLf & "Units"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case 102
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Loss" & vbCrLf & "Model"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case 124
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Loss" & vbCrLf & "Source"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case 134
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "3-K Loss" & vbCrLf & "Type"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case 137
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Equivalent" & vbCrLf & "Length Type"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case 103
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Loss" & vbCrLf & "Factor"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case 135
                    GridCol = GridCol + 1
                    .Col = GridCol
                    ' The label follows the system-wide alternate loss method, in the same way
                    ' GetJctTypeMDParamDictionary labels code 135. The header therefore matches
                    ' the name the user picked from the list.
                    Select Case SystemData.AltLossFactorMethod
                        Case alternateLossMethodEnum.alternateLossMethodEquivLength_English, alternateLossMethodEnum.alternateLossMethodEquivLength_Metric
                            .Text = "Adjusted" & vbCrLf & "Loss Factor"
                        Case Else
                            .Text = "2nd Loss" & vbCrLf & "Factor"
                    End Select
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case 136
                    GridCol = GridCol + 1
                    .Col = GridCol
                    ' Under the equivalent-length methods this column holds units, yet it keeps
                    ' the right alignment used for value columns.
                    Select Case SystemData.AltLossFactorMethod
                        Case alternateLossMethodEnum.alternateLossMethodEquivLength_English, alternateLossMethodEnum.alternateLossMethodEquivLength_Metric
                            .Text = "Loss Factor" & vbCrLf & "Units"
                        Case Else
                            .Text = "3rd Loss" & vbCrLf & "Factor"
                    End Select
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case 130
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Xt"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                ' Code 133 is written here regardless of ComplexityLevel. The dictionary offers it
                ' only below level 100, so the header appears only if the code is already in the
                ' selection list.
                Case 133
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Reference" & vbCrLf & "Density"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Reference" & vbCrLf & "Density Units"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case 126
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Percent" & vbCrLf & "Open"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case 125
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Open Pct." & vbCrLf & "Data Exists"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case 127
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "FD"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case 128
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "FL"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case 129
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Valve Diam."
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Valve Diam." & vbCrLf & "Units"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case 104
                    ' Code 104 fills four consecutive columns, and all four are right-aligned,
                    ' including the two units columns. Starting from GridCol 2, it writes columns
                    ' 3 to 6 and returns 6.
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Independent" & vbCrLf & "Variable"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Ind. Variable" & vbCrLf & "Units"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Dependent" & vbCrLf & "Variable"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Dep. Variable" & vbCrLf & "Units"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case 105
                    ' Code 105 fills five consecutive columns, one for each of the constants a to
                    ' e. Starting from GridCol 0, it returns 5.
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Loss" & vbCrLf & "Constant a"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Loss" & vbCrLf & "Constant b"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Loss" & vbCrLf & "Constant c"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Loss" & vbCrLf & "Constant d"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Loss" & vbCrLf & "Constant e"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case 132
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Reduced Port Config"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case 110
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Base Area"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Base Area" & vbCrLf & "Units"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case 111
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Valve" & vbCrLf & "Source"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case 116
                    ' The transient codes 116 to 123 produce a column only when
                    ' ShowTransientFeatures returns true. Otherwise GridCol is not advanced, so no
                    ' blank column is left behind, which keeps later columns aligned with the
                    ' caller's counter.
                    If ShowTransientFeatures() Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "First Transient" & vbCrLf & "Data Exists"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If
                Case 117
                    If ShowTransientFeatures() Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Second Transient" & vbCrLf & "Data Exists"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If
                Case 122
                    If ShowTransientFeatures() Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "First" & vbCrLf & "Event"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If
                Case 123
                    If ShowTransientFeatures() Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Second" & vbCrLf & "Event"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If
                Case 118
                    If ShowTransientFeatures() Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Absolute" & vbCrLf & "Transient Data"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If
                Case 119
                    If ShowTransientFeatures() Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Transient" & vbCrLf & "Special Condition"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If
                Case 120
                    If ShowTransientFeatures() Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Repeat" & vbCrLf & "Transient"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If
                Case 121
                    If ShowTransientFeatures() Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Transient" & vbCrLf & "Start"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If
                Case 112
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Sizing" & vbCrLf & "Level"
                    ' Sizing Level is the only header here besides Exit Valve with centred
                    ' alignment. The design and cost columns that follow are left-aligned.
                    SetGridColAlignment(LocalGrid, TextAlignEnum.CenterBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case 113
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Design" & vbCrLf & "Requirements"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case 115
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Jct. Cost" & vbCrLf & "Database"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
            End Select
        End With

    End Sub

    ''' <summary>
    ''' Searches entries 1 through mvarNumMDParameters in order and returns the position of the
    ''' first match, or 0 when there is none. Because storage starts at 1, a result of 0 always
    ''' means the code is absent. When the count is 0 the loop does not run and the result is 0.
    ''' Every other routine here depends on this lookup.
    ''' </summary>
    Public Function MDParamIndex(ByRef Param As Integer) As Integer
        ' sees if param is in the array mvarMDParameters
        ' error trap because need to run this routine on old codes that do not match in the new defined list

        If EXE_Mode Then On Error Resume Next

        MDParamIndex = 0    ' assume variable is not in array
        For i = 1 To mvarNumMDParameters
            If mvarMDParameters(i) = Param Then
                MDParamIndex = i
                Exit For
            End If
        Next i

    End Function

    ''' <summary>
    ''' Adds a code when Selected is true and removes it when false. Adding a code already present,
    ''' or removing one that is absent, does nothing, so the list never holds duplicates. New codes
    ''' are appended, which means the list keeps the order in which codes were selected.
    ''' </summary>
    Public Sub SetJctTypeMDParam(ByRef Param As Integer, ByRef Selected As Boolean)
        ' Sets (adds to List) or unsets (removes) a valve type Parameter

        If EXE_Mode Then On Error Resume Next

        Dim iParamIndex As Integer
        Dim j As Integer

        iParamIndex = MDParamIndex(Param)
        If Selected And iParamIndex = 0 Then
            mvarNumMDParameters = mvarNumMDParameters + 1
            ' ReDim Preserve raises the upper bound to the new count and keeps existing entries.
            ' Element 0 stays unused.
            ReDim Preserve mvarMDParameters(mvarNumMDParameters)
            mvarMDParameters(mvarNumMDParameters) = Param
        ElseIf Not Selected And iParamIndex > 0 Then
            ' Moves each later entry down one slot over the removed one. For example, with
            ' {106,109,103}, removing 109 finds index 2, and j=3 copies 103 into slot 2. The count
            ' becomes 2, and the ReDim below keeps {106,103}.
            For j = iParamIndex + 1 To mvarNumMDParameters
                mvarMDParameters(j - 1) = mvarMDParameters(j)
            Next j
            mvarNumMDParameters = mvarNumMDParameters - 1
            ' Shrinking after the shift drops the last slot, which now duplicates its neighbour.
            ReDim Preserve mvarMDParameters(mvarNumMDParameters)
        End If

    End Sub

    ''' <summary>
    ''' Fills the caller's dictionary with the codes that can be chosen in the current
    ''' configuration. Dictionary.Add throws on a key that already exists, so the caller should pass
    ''' an empty dictionary. Under EXE_Mode the error is skipped and the first label for that key is
    ''' kept.
    ''' </summary>
    Friend Sub GetJctTypeMDParamDictionary(ByRef LocalDictionary As Dictionary(Of Integer, String))
        'Purpose: Load the hash table of valve variable and their defined integer value

        If EXE_Mode Then On Error Resume Next
        With LocalDictionary
            .Add(101, "Special Condition")
            .Add(106, "Exit Valve")
            .Add(107, "Exit Pressure")
            ' Exit Temperature is offered only when ComplexityLevel is below 100. The same limit
            ' applies to Reference Density and the reduced-port and open-percentage codes below.
            If ComplexityLevel < 100 Then
                .Add(108, "Exit Temperature")
            End If
            .Add(109, "CdA")
            .Add(102, "Loss Model")
            ' At most one of 134 or 137 is added, depending on the loss method. Any other method
            ' adds neither.
            Select Case SystemData.AltLossFactorMethod
                Case alternateLossMethodEnum.alternateLossMethod3K
                    .Add(134, "3-K Loss Type")
                Case alternateLossMethodEnum.alternateLossMethodEquivLength_English, alternateLossMethodEnum.alternateLossMethodEquivLength_Metric
                    .Add(137, "Equivalent Length Loss Type")
            End Select
            .Add(103, "Loss Factor")
            ' Codes 135 and 136 get different labels under the 3-K method and the
            ' equivalent-length methods, and are absent under any other method. These labels match
            ' the headers written by LoadJctTypeMDHeader.
            Select Case SystemData.AltLossFactorMethod
                Case alternateLossMethodEnum.alternateLossMethod3K
                    .Add(135, "2nd Loss Factor")
                    .Add(136, "3rd Loss Factor")
                Case alternateLossMethodEnum.alternateLossMethodEquivLength_English, alternateLossMethodEnum.alternateLossMethodEquivLength_Metric
                    .Add(135, "Adjusted Loss Factor")
                    .Add(136, "Loss Factor Units")
            End Select
            .Add(130, "Xt")
            If ComplexityLevel < 100 Then
                .Add(133, "Reference Density")
            End If
            If ComplexityLevel < 100 Then
                .Add(132, "Reduced Port Config")
                .Add(126, "Open Pecentage Value")
                .Add(125, "Open Percentage Data")
            End If
            .Add(110, "Base Area")
            .Add(104, "Curve Fit Parameters")
            .Add(105, "Polynomial Constants")
            .Add(111, "Valve Source")
            .Add(127, "FD")
            .Add(128, "FL")
            .Add(129, "Valve Diameter")
            ' The eight transient codes are offered only when ShowTransientFeatures is true, the
            ' same condition that gates their header columns.
            If ShowTransientFeatures() Then
                .Add(116, "First Transient Data Exists")
                .Add(117, "Second Transient Data Exists")
                .Add(118, "Absolute Transient Data")
                .Add(119, "Transient Special Condition")
                .Add(120, "Repeat Transient")
                .Add(121, "Transient Start")
                .Add(122, "First Event")
                .Add(123, "Second Event")
            End If
            'AutoSize
            If IsAutomatedSizingUsedAny() Then
                .Add(112, "Sizing Level")
                .Add(113, "Design Requirement List")
                .Add(115, "Cost Database")
            End If
        End With
    End Sub
    ''' <summary>
    ''' True when MDParamIndex finds the code, that is, when it is in the selection list.
    ''' </summary>
    Friend Function JctTypeMDParamIsSelected(ByVal iMDParam As Integer) As Boolean
        JctTypeMDParamIsSelected = MDParamIndex(iMDParam) > 0
    End Function
    ''' <summary>
    ''' Sets each list box item's check state from whether its code is in the selection list. This
    ''' keeps the displayed checks in step with mvarMDParameters.
    ''' </summary>
    Friend Sub SelectJctTypeMDParamsInListBox(ByVal LocalList As AFTCheckedListBox)
        'Purpose: Check items in the listbox.
        Dim i As Integer
        With LocalList
            For i = 0 To .AFTList.Count - 1
                ' Each item's Value is passed to the ByVal Integer parameter, so it is converted
                ' to an integer code before the lookup.
                .SetItemChecked(i, JctTypeMDParamIsSelected(LocalList.AFTList(i).Value))
            Next i
        End With
    End Sub

End Class
