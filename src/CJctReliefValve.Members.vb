' Keeps the relief valve's selected model-data parameter IDs and supplies their names and grid
' headers. The IDs live in mvarMDParameters from index 1 up to mvarNumMDParameters, and index 0 is
' unused. SetJctTypeMDParam adds and removes entries, and it uses MDParamIndex to find where an ID
' sits. JctTypeMDParamIsSelected and SelectJctTypeMDParamsInListBox read the same array to report
' selection and to check list items. GetJctTypeMDParamDictionary and LoadJctTypeMDHeader turn IDs
' into display names and header columns, and some IDs appear only when transient or sizing
' features are on.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Partial Friend Class CJctReliefValve

    Public Function GetCustomHeader() As String
        GetCustomHeader = "[Relief Valve List]"
    End Function

#Region "Model data parameters"
    ''' <summary>1-based position of Param among the selected parameters, 0 when it isn't selected.</summary>
    Public Function MDParamIndex(ByRef Param As Integer) As Integer
        Dim LoopCnt As Integer
        MDParamIndex = 0
        ' This is a linear scan that returns the first match, so an ID stored twice reports its
        ' earliest position. When the count is 0 the loop does not run and the result stays 0.
        For LoopCnt = 1 To mvarNumMDParameters
            If mvarMDParameters(LoopCnt) = Param Then Return LoopCnt
        Next LoopCnt
    End Function

    Public Sub SetJctTypeMDParam(ByRef Param As Integer, ByRef Selected As Boolean)
        Dim LoopCnt As Integer
        ' In EXE_Mode errors are skipped, so a failing ReDim or index here does not raise. The
        ' array and count can then be left out of step.
        If EXE_Mode Then On Error Resume Next
        Dim Position As Integer = MDParamIndex(Param)
        ' Selecting an ID that is already present, or clearing one that is absent, changes
        ' nothing. Because of this, the method never adds a duplicate.
        If Selected And Position = 0 Then
            mvarNumMDParameters = mvarNumMDParameters + 1
            ' Preserve keeps the earlier entries. The upper bound stays equal to the count.
            ReDim Preserve mvarMDParameters(mvarNumMDParameters)
            mvarMDParameters(mvarNumMDParameters) = Param
        ElseIf Not Selected And Position > 0 Then
            ' Later entries shift down one slot so the order is kept. For example, with {5, 7, 9},
            ' removing 7 at position 2 copies 9 into slot 2. The count drops to 2, and the ReDim
            ' then trims the stale copy in slot 3.
            For LoopCnt = Position + 1 To mvarNumMDParameters
                mvarMDParameters(LoopCnt - 1) = mvarMDParameters(LoopCnt)
            Next LoopCnt
            mvarNumMDParameters = mvarNumMDParameters - 1
            ' When the last entry is removed the array shrinks to bound 0, which leaves only the
            ' unused slot.
            ReDim Preserve mvarMDParameters(mvarNumMDParameters)
        End If
    End Sub

    Friend Function JctTypeMDParamIsSelected(ByVal iMDParam As Integer) As Boolean
        Return MDParamIndex(iMDParam) > 0
    End Function

    Friend Sub SelectJctTypeMDParamsInListBox(ByVal LocalList As AFTCheckedListBox)
        Dim i As Integer
        With LocalList
            ' List position i must match AFTList(i). Each item is set checked or unchecked from
            ' its Value, so items that are not selected are actively unchecked.
            For i = 0 To .AFTList.Count - 1
                .SetItemChecked(i, JctTypeMDParamIsSelected(LocalList.AFTList(i).Value))
            Next i
        End With
    End Sub
#End Region

    ''' <summary>
    ''' Adds display names for the model data parameters FillJctTypeMDGrid fills for a relief valve;
    ''' transient and sizing entries appear only when those features are on.
    ''' </summary>
    Friend Sub GetJctTypeMDParamDictionary(ByRef LocalDictionary As System.Collections.Generic.Dictionary(Of Integer, String))
        ' Dictionary.Add raises on a key that is already present. In EXE_Mode that error is
        ' skipped and the existing name is kept. Otherwise, a caller passing a dictionary that
        ' already holds one of these IDs gets an exception.
        If EXE_Mode Then On Error Resume Next
        With LocalDictionary
            .Add(106, "Valve Type")
            .Add(107, "Cracking Pressure")
            .Add(108, "Back Pressure")
            .Add(127, "Overpressure")
            .Add(128, "Blowdown Pressure")
            .Add(130, "Remote Sensing")
            .Add(102, "Loss Model")
            .Add(103, "Loss Factor")
            .Add(132, "Orifice")
            .Add(109, "Restricted Area")
            .Add(115, "Darcy Friction Factor")
            .Add(116, "K Loss")
            .Add(117, "Valve Inside Diameter")
            .Add(104, "Loss Data Type")
            .Add(105, "Loss Data")
            .Add(122, "Reference Density")
            .Add(110, "Base Area")
            ' The transient IDs are added only while transient features are shown, and the sizing
            ' IDs only while automated sizing is used.
            If ShowTransientFeatures() Then
                .Add(123, "Opening Type")
                .Add(124, "Closing Type")
                .Add(125, "Balanced Type")
                .Add(126, "Time Data Type")
                .Add(131, "Apply User-Defined Rates")
                .Add(133, "Cv/Kv/K vs Travel")
                .Add(120, "First Transient Data Exists")
                .Add(121, "Second Transient Data Exists")
                .Add(118, "Absolute Transient Data")
                .Add(119, "Transient Special Condition")
            End If
            If IsAutomatedSizingUsedAny() Then
                .Add(111, "Sizing Level")
                .Add(113, "Design Requirement List")
            End If
        End With
    End Sub

    ''' <summary>
    ''' Writes the header of the columns FillJctTypeMDGrid fills for the parameter ParamNum into the grid's
    ''' current row, from the column after GridCol; GridCol comes back as the last column written.
    ''' </summary>
    Public Sub LoadJctTypeMDHeader(ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef GridCol As Integer, ByRef ParamNum As Integer)
        ' An ID with no matching case writes no column and leaves GridCol unchanged. IDs with
        ' several columns add them in the order listed, so 130 adds five columns and moves GridCol
        ' five places.
        If EXE_Mode Then On Error Resume Next
        Select Case ParamNum
            Case 106
                AddMDHeaderColumn(LocalGrid, GridCol, "Valve" & vbCrLf & "Type", TextAlignEnum.LeftBottom)
            Case 123
                AddMDHeaderColumn(LocalGrid, GridCol, "Opening" & vbCrLf & "Type", TextAlignEnum.LeftBottom)
            Case 124
                AddMDHeaderColumn(LocalGrid, GridCol, "Closing" & vbCrLf & "Type", TextAlignEnum.LeftBottom)
            Case 125
                AddMDHeaderColumn(LocalGrid, GridCol, "Balanced", TextAlignEnum.CenterBottom)
            Case 126
                AddMDHeaderColumn(LocalGrid, GridCol, "Time Data" & vbCrLf & "Type", TextAlignEnum.LeftBottom)
            Case 107
                ' Pressure-like values use two columns: a right-aligned number followed by a
                ' left-aligned units column. LoadJctTypeMDHeader depends on this pair order
                ' matching the data columns.
                AddMDHeaderColumn(LocalGrid, GridCol, "Cracking" & vbCrLf & "Pressure", TextAlignEnum.RightBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Cracking Pressure" & vbCrLf & "Units", TextAlignEnum.LeftBottom)
            Case 108
                AddMDHeaderColumn(LocalGrid, GridCol, "Back" & vbCrLf & "Pressure", TextAlignEnum.RightBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Back Pressure" & vbCrLf & "Units", TextAlignEnum.LeftBottom)
            Case 127
                AddMDHeaderColumn(LocalGrid, GridCol, "Overpressure", TextAlignEnum.RightBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Overpressure" & vbCrLf & "Units", TextAlignEnum.LeftBottom)
            Case 128
                AddMDHeaderColumn(LocalGrid, GridCol, "Blowdown" & vbCrLf & "Pressure", TextAlignEnum.RightBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Blowdown Pressure" & vbCrLf & "Units", TextAlignEnum.LeftBottom)
            Case 130
                AddMDHeaderColumn(LocalGrid, GridCol, "Remote" & vbCrLf & "Sensing", TextAlignEnum.CenterBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Remote" & vbCrLf & "Setpoint", TextAlignEnum.RightBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Remote Setpoint" & vbCrLf & "Units", TextAlignEnum.LeftBottom)
                ' Remote sensing also writes its setpoint, setpoint units, pipe and location
                ' columns after the on/off column.
                AddMDHeaderColumn(LocalGrid, GridCol, "Remote" & vbCrLf & "Pipe", TextAlignEnum.LeftBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Remote" & vbCrLf & "Location", TextAlignEnum.LeftBottom)
            Case 102
                AddMDHeaderColumn(LocalGrid, GridCol, "Loss" & vbCrLf & "Model", TextAlignEnum.LeftBottom)
            Case 103
                AddMDHeaderColumn(LocalGrid, GridCol, "Loss" & vbCrLf & "Factor", TextAlignEnum.RightBottom)
            Case 132
                AddMDHeaderColumn(LocalGrid, GridCol, "Orifice", TextAlignEnum.LeftBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Flow Area", TextAlignEnum.RightBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Flow Area" & vbCrLf & "Units", TextAlignEnum.LeftBottom)
            Case 109
                AddMDHeaderColumn(LocalGrid, GridCol, "Restricted" & vbCrLf & "Area", TextAlignEnum.RightBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Restricted Area" & vbCrLf & "Units", TextAlignEnum.LeftBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "CdA", TextAlignEnum.RightBottom)
            Case 115
                AddMDHeaderColumn(LocalGrid, GridCol, "FD", TextAlignEnum.RightBottom)
            Case 116
                AddMDHeaderColumn(LocalGrid, GridCol, "FL", TextAlignEnum.RightBottom)
            Case 117
                AddMDHeaderColumn(LocalGrid, GridCol, "Valve Diam.", TextAlignEnum.RightBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Valve Diam." & vbCrLf & "Units", TextAlignEnum.LeftBottom)
            Case 104
                ' All four loss-data-type columns are right-aligned, including the two units
                ' columns.
                AddMDHeaderColumn(LocalGrid, GridCol, "Independent" & vbCrLf & "Variable", TextAlignEnum.RightBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Ind. Variable" & vbCrLf & "Units", TextAlignEnum.RightBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Dependent" & vbCrLf & "Variable", TextAlignEnum.RightBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Dep. Variable" & vbCrLf & "Units", TextAlignEnum.RightBottom)
            Case 105
                ' The five loss constants a to e always take five columns, whatever values they
                ' hold.
                AddMDHeaderColumn(LocalGrid, GridCol, "Loss" & vbCrLf & "Constant a", TextAlignEnum.RightBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Loss" & vbCrLf & "Constant b", TextAlignEnum.RightBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Loss" & vbCrLf & "Constant c", TextAlignEnum.RightBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Loss" & vbCrLf & "Constant d", TextAlignEnum.RightBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Loss" & vbCrLf & "Constant e", TextAlignEnum.RightBottom)
            Case 131
                AddMDHeaderColumn(LocalGrid, GridCol, "Apply User-Defined" & vbCrLf & "Rates", TextAlignEnum.CenterBottom)
            Case 122
                AddMDHeaderColumn(LocalGrid, GridCol, "Reference" & vbCrLf & "Density", TextAlignEnum.RightBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Reference" & vbCrLf & "Density Units", TextAlignEnum.LeftBottom)
            Case 110
                AddMDHeaderColumn(LocalGrid, GridCol, "Base Area", TextAlignEnum.RightBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Base Area" & vbCrLf & "Units", TextAlignEnum.LeftBottom)
            Case 111
                AddMDHeaderColumn(LocalGrid, GridCol, "Sizing" & vbCrLf & "Level", TextAlignEnum.CenterBottom)
            Case 113
                AddMDHeaderColumn(LocalGrid, GridCol, "Design" & vbCrLf & "Requirements", TextAlignEnum.LeftBottom)
            Case 133
                AddMDHeaderColumn(LocalGrid, GridCol, "Cv/Kv/K vs" & vbCrLf & "Travel", TextAlignEnum.CenterBottom)
            Case 120
                AddMDHeaderColumn(LocalGrid, GridCol, "First Transient" & vbCrLf & "Data Exists", TextAlignEnum.RightBottom)
            Case 121
                AddMDHeaderColumn(LocalGrid, GridCol, "Second Transient" & vbCrLf & "Data Exists", TextAlignEnum.RightBottom)
            Case 118
                AddMDHeaderColumn(LocalGrid, GridCol, "Absolute" & vbCrLf & "Transient Data", TextAlignEnum.RightBottom)
            Case 119
                AddMDHeaderColumn(LocalGrid, GridCol, "Transient" & vbCrLf & "Special Condition", TextAlignEnum.RightBottom)
        End Select
    End Sub

    ' Slots of mvarTransientData: the opening rate table is read and written first (slot 0), the
    ' closing rate table second (slot 1), as BuildJctTypeData writes mvarTransientData(0) and (1).
    Private Const MaxUserOpeningRateFcn As Integer = 0
    Private Const MaxUserClosingRateFcn As Integer = 1

End Class
