' Builds the header columns of a spray junction's MD parameter grid and keeps the list of selected
' MD parameter codes that drives it. The selection is a 1-based array (mvarMDParameters) with a
' count (mvarNumMDParameters); MDParamIndex searches it, SetJctTypeMDParam appends to or removes
' from it, and the list-box and dictionary routines read it or offer the codes to choose from.
' LoadJctTypeMDHeader turns one code into one or more titled columns, advancing a shared column
' cursor. ShiftPipeValues moves, copies or clears the per-pipe K_In, K_Out and elevation-delta
' entries when pipes are reordered, inserted or copied.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Partial Friend Class CJctSpray

    ''' <summary>
    ''' Writes header text into the grid's current row. GridCol is ByRef and works as a running
    ''' cursor: on entry it is the last column already used, each header increments it before
    ''' writing, and on return it is the last column written, so the caller can pass it straight
    ''' into the next call. For example, GridCol = 3 with ParamNum 109 fills columns 4 and 5 and
    ''' returns 5. A code with no Case here, such as 101, adds no column and leaves GridCol
    ''' unchanged.
    ''' </summary>
    Public Sub LoadJctTypeMDHeader(ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef GridCol As Integer, ByRef ParamNum As Integer)

        ' Errors are swallowed only when EXE_Mode is set; otherwise they reach the caller.
        If EXE_Mode Then On Error Resume Next

        ' Pipe counter for the per-pipe header loops of codes 113 and 114.
        Dim idx As Integer

        With LocalGrid

            Select Case ParamNum

                Case 102

                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Spray" & vbCrLf & "Type"
                    ' Value columns are mostly aligned RightBottom and their units columns
                    ' LeftBottom; the last argument sets the alignment used for row 1.
                    SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)

                ' Each code with units yields a value column followed by its units column, so it
                ' advances GridCol by 2.
                Case 109
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Flow Area"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)

                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Flow Area" & vbCrLf & "Units"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case 107
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Exit Pressure"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)

                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Exit Pressure" & vbCrLf & "Units"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case 108

                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Exit Temperature"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)

                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Exit Temperature" & vbCrLf & "Units"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)


                Case 126
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "CdA"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)

                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "CdA" & vbCrLf & "Units"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)


                Case 103
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Loss" & vbCrLf & "Model"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case 104
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Loss" & vbCrLf & "Value"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)


                Case 127
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Reference" & vbCrLf & "Density"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)

                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Reference" & vbCrLf & "Density Units"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)

                ' Curve fit parameters take four columns: the independent and dependent values,
                ' each followed by its units.
                Case 105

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

                ' Polynomial constants a to e take five adjacent columns, advancing GridCol by 5.
                Case 106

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

                Case 112
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Number" & vbCrLf & "of Holes"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)

                ' One column per pipe slot, numbered 1 to mvarMaxNumPipes. With 3 pipes this adds
                ' 3 columns; if mvarMaxNumPipes is 0 the loop does not run and no column is added.
                Case 113

                    For idx = 1 To mvarMaxNumPipes
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "(Pipe #" & ToSTR(idx) & ")" & vbCrLf & "K In, K Out"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    Next

                ' Per-pipe elevation-delta columns come first, then one shared units column, so 3
                ' pipes give 4 columns.
                Case 114

                    For idx = 1 To mvarMaxNumPipes
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "(Pipe #" & ToSTR(idx) & ")" & vbCrLf & "Elev. Delta"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    Next

                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Elev. Delta" & vbCrLf & "Units"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)

                ' Transient columns are added only when ShowTransientFeatures() is true; otherwise
                ' the code adds nothing and GridCol stays put. GetJctTypeMDParamDictionary gates
                ' the same codes the same way.
                Case 118
                    If ShowTransientFeatures() Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "First Transient" & vbCrLf & "Data"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If
                Case 119
                    If ShowTransientFeatures() Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Second Transient" & vbCrLf & "Data"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If

                Case 124
                    If ShowTransientFeatures() Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "First" & vbCrLf & "Event"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If
                Case 125
                    If ShowTransientFeatures() Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Second" & vbCrLf & "Event"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If

                Case 120
                    If ShowTransientFeatures() Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Absolute" & vbCrLf & "Transient Data"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If
                Case 121
                    If ShowTransientFeatures() Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Transient" & vbCrLf & "Special Condition"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If
                Case 122
                    If ShowTransientFeatures() Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Repeat" & vbCrLf & "Transient"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If
                Case 123
                    If ShowTransientFeatures() Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Transient" & vbCrLf & "Start"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If

                ' Codes 115 to 117 are not gated here, while the dictionary offers them only when
                ' IsAutomatedSizingUsedAny() is true.
                Case 115
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Sizing" & vbCrLf & "Level"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.CenterBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case 116
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Design" & vbCrLf & "Requirements"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case 117
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Jct. Cost" & vbCrLf & "Database"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)

            End Select

        End With

    End Sub

    ''' <summary>
    ''' Resets the selection to empty. The count goes to 0 and the array to slots 0 and 1; entries
    ''' are stored from index 1, so slot 0 stays unused.
    ''' </summary>
    Public Sub ClearAllJctTypeMDParams()
        'Clears the array containing which parameters are selected

        If EXE_Mode Then On Error Resume Next

        mvarNumMDParameters = 0
        ReDim mvarMDParameters(1)

    End Sub
    ''' <summary>
    ''' Returns the 1-based position of Param in the selected list, or 0 if it is absent. The scan
    ''' is linear and stops at the first match. With a count of 0 the loop never runs and the result
    ''' is 0. That 0 is only a safe "not found" value because entries start at index 1.
    ''' </summary>
    Public Function MDParamIndex(ByRef Param As Integer) As Integer

        If EXE_Mode Then On Error Resume Next

        Dim ParamIdx1 As Integer

        MDParamIndex = 0
        For ParamIdx1 = 1 To mvarNumMDParameters
            If mvarMDParameters(ParamIdx1) = Param Then MDParamIndex = ParamIdx1 : Exit Function
        Next ParamIdx1

    End Function

    ''' <summary>
    ''' Adding appends Param at the end; removing closes the gap. Selecting a code that is already
    ''' present, or deselecting one that is absent, changes nothing, so the list never holds
    ''' duplicates.
    ''' </summary>
    Public Sub SetJctTypeMDParam(ByRef Param As Integer, ByRef Selected As Boolean)
        If EXE_Mode Then On Error Resume Next

        Dim Idx As Integer
        Dim ParamIdx As Integer
        ParamIdx = MDParamIndex(Param)

        ' ParamIdx = 0 means not yet selected, which is the only case where a new entry is
        ' appended.
        If Selected And ParamIdx = 0 Then
            mvarNumMDParameters = mvarNumMDParameters + 1
            ReDim Preserve mvarMDParameters(mvarNumMDParameters)
            mvarMDParameters(mvarNumMDParameters) = Param
        ElseIf Not Selected And ParamIdx > 0 Then
            ' Shifts later entries one slot left over the removed one. With [102, 109, 107] and
            ' 109 removed (index 2), slot 2 takes 107 and the count drops to 2.
            For Idx = ParamIdx + 1 To mvarNumMDParameters
                mvarMDParameters(Idx - 1) = mvarMDParameters(Idx)
            Next Idx
            mvarNumMDParameters = mvarNumMDParameters - 1
            ' Trimming the array drops the last slot, which still held a copy of the final entry
            ' after the shift.
            ReDim Preserve mvarMDParameters(mvarNumMDParameters)
        End If

    End Sub

    ''' <summary>
    ''' Fills the caller's dictionary with code-to-label pairs for the parameters that can be
    ''' chosen. Dictionary.Add throws if a key already exists, so the dictionary should not already
    ''' contain these codes; in EXE_Mode the error is skipped and the remaining Adds still run.
    ''' </summary>
    Friend Sub GetJctTypeMDParamDictionary(ByRef LocalDictionary As Dictionary(Of Integer, String))

        If EXE_Mode Then On Error Resume Next

        With LocalDictionary

            .Add(101, "Special Condition")

            .Add(102, "Spray Type")
            .Add(109, "Flow Area")
            .Add(107, "Exit Pressure")
            ' Exit Temperature (108) and Reference Density (127) are offered only when
            ' ComplexityLevel is below 100.
            If ComplexityLevel < 100 Then .Add(108, "Exit Temperature")

            .Add(126, "CdA")

            .Add(103, "Loss Model")
            .Add(104, "Loss Value")
            If ComplexityLevel < 100 Then .Add(127, "Reference Density")

            .Add(105, "Curve Fit Parameters")
            .Add(106, "Polynomial Constants")
            .Add(112, "# Sparger Holes")
            .Add(113, "Pipe K Factors")
            .Add(114, "Pipe Elevation Deltas")

            ' Transient codes 118 to 125 appear only when ShowTransientFeatures() is true, the
            ' same condition LoadJctTypeMDHeader checks before adding their columns.
            If ShowTransientFeatures() Then
                .Add(118, "First Transient Data Exists")
                .Add(119, "Second Transient Data Exists")
                .Add(120, "Absolute Transient Data")
                .Add(121, "Transient Special Condition")
                .Add(122, "Repeat Transient")
                .Add(123, "Transient Start")
                .Add(124, "First Event")
                .Add(125, "Second Event")
            End If

            If IsAutomatedSizingUsedAny() Then
                .Add(115, "Sizing Level")
                .Add(116, "Design Requirement List")
                .Add(117, "Cost Database")
            End If

        End With

    End Sub

    ''' <summary>
    ''' True exactly when the code is found in the selected list, since MDParamIndex returns 0 for
    ''' an absent code.
    ''' </summary>
    Friend Function JctTypeMDParamIsSelected(ByVal iMDParam As Integer) As Boolean

        JctTypeMDParamIsSelected = MDParamIndex(iMDParam) > 0

    End Function

    ''' <summary>
    ''' Sets each list item's check state from its Value taken as an MD code, so the list box
    ''' mirrors the current selection. There is no error handler here, so a failure reaches the
    ''' caller.
    ''' </summary>
    Friend Sub SelectJctTypeMDParamsInListBox(ByVal LocalList As AFTCheckedListBox)

        Dim idx As Integer

        With LocalList

            For idx = 0 To .AFTList.Count - 1
                .SetItemChecked(idx, JctTypeMDParamIsSelected(LocalList.AFTList(idx).Value))
            Next idx

        End With

    End Sub
    ''' <summary>
    ''' Fixed section tag for spray junction data.
    ''' </summary>
    Public Function GetCustomHeader() As String
        GetCustomHeader = "[Spray Discharge List]"
    End Function

    Public Sub ShiftPipeValues(ByRef FromIndex As Integer, ByRef ToIndex As Integer, Optional ByRef OtherJctIndex As Integer = -1)

        ' OtherJctIndex is used to handle copy to

        ' OtherJctIndex = -1 means we are just moving data from one pipe to another within
        '                          or a deletion has occurred, closing the gap created.
        ' OtherJctIndex >= 0 is the index into the JctObj() array to get a copied pipe's values.  
        '                          In this case, we do not want to delete the current jct's pipe values
        '                          but rather overwrite using the OtherJctIndex's pipe

        ' To effect a PAD Insert Below or a MOVE Up, pass (n, n-1)
        ' To effect a PAD Insert Above or a MOVE Down, pass (n, n+1)

        'Optional OtherJctIndex - usually with this call a jct is being added and we want to
        '                         populate the new jct's pipe array from the copied JctObject

        'NOTE:  ToIndex should never be set to 0 using this routine since ToIndex = 0 is for the Pad 

        If EXE_Mode Then On Error Resume Next

        ' Loop index for the shifting passes.
        Dim idx As Integer

        ' Hold the FromIndex pipe's values, because the shift loops overwrite that slot before
        ' they can be written to ToIndex.
        Dim TempK_In As Single
        Dim TempK_Out As Single
        Dim TempElevationDelta As Single

        ' Copy mode copies only the single FromIndex slot of the other junction into this
        ' junction's ToIndex slot; no other slots move.
        If OtherJctIndex >= 0 Then
            With JctObj(OtherJctIndex).JSpray
                mvarK_In(ToIndex) = .K_In(FromIndex)
                mvarK_Out(ToIndex) = .K_Out(FromIndex)
                mvarElevationDelta(ToIndex) = .ElevationDelta(FromIndex)
            End With
        ElseIf FromIndex > 0 And ToIndex > 0 Then

            TempK_In = mvarK_In(FromIndex)
            TempK_Out = mvarK_Out(FromIndex)
            TempElevationDelta = mvarElevationDelta(FromIndex)

            ' Moving toward a higher index: each slot from FromIndex to ToIndex - 1 takes the next
            ' slot's value, then the saved values go to ToIndex. For FromIndex = 2 and ToIndex =
            ' 4: slot 2 gets old 3, slot 3 gets old 4, and slot 4 gets old 2.
            If FromIndex < ToIndex Then  'Shift all pipes up by 1 starting at FromIndex
                For idx = FromIndex To ToIndex - 1
                    mvarK_In(idx) = mvarK_In(idx + 1)
                    mvarK_Out(idx) = mvarK_Out(idx + 1)
                    mvarElevationDelta(idx) = mvarElevationDelta(idx + 1)
                Next idx

            Else
                ' Walks downward so each slot is read before it is overwritten. For FromIndex = 4
                ' and ToIndex = 2: slot 4 gets old 3, slot 3 gets old 2, and slot 2 gets old 4.
                ' When FromIndex = ToIndex the loop does not run and the slot is rewritten with
                ' its own values.
                For idx = FromIndex To ToIndex + 1 Step -1
                    mvarK_In(idx) = mvarK_In(idx - 1)
                    mvarK_Out(idx) = mvarK_Out(idx - 1)
                    mvarElevationDelta(idx) = mvarElevationDelta(idx - 1)
                Next idx

            End If

            mvarK_In(ToIndex) = TempK_In
            mvarK_Out(ToIndex) = TempK_Out
            mvarElevationDelta(ToIndex) = TempElevationDelta

        ElseIf ToIndex > 0 Then
            mvarK_In(ToIndex) = 0#
            mvarK_Out(ToIndex) = 0#
            mvarElevationDelta(ToIndex) = 0#
        End If

    End Sub

End Class
