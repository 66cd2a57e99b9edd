Option Strict Off
Option Explicit On

Partial Friend Class CJctReliefValve

    Public Function GetCustomHeader() As String
        GetCustomHeader = "[Relief Valve List]"
    End Function

#Region "Model data parameters"
    ''' <summary>1-based position of Param among the selected parameters, 0 when it isn't selected.</summary>
    Public Function MDParamIndex(ByRef Param As Integer) As Integer
        Dim LoopCnt As Integer
        MDParamIndex = 0
        For LoopCnt = 1 To mvarNumMDParameters
            If mvarMDParameters(LoopCnt) = Param Then Return LoopCnt
        Next LoopCnt
    End Function

    Public Sub SetJctTypeMDParam(ByRef Param As Integer, ByRef Selected As Boolean)
        Dim LoopCnt As Integer
        If EXE_Mode Then On Error Resume Next
        Dim Position As Integer = MDParamIndex(Param)
        If Selected And Position = 0 Then
            mvarNumMDParameters = mvarNumMDParameters + 1
            ReDim Preserve mvarMDParameters(mvarNumMDParameters)
            mvarMDParameters(mvarNumMDParameters) = Param
        ElseIf Not Selected And Position > 0 Then
            For LoopCnt = Position + 1 To mvarNumMDParameters
                mvarMDParameters(LoopCnt - 1) = mvarMDParameters(LoopCnt)
            Next LoopCnt
            mvarNumMDParameters = mvarNumMDParameters - 1
            ReDim Preserve mvarMDParameters(mvarNumMDParameters)
        End If
    End Sub

    Friend Function JctTypeMDParamIsSelected(ByVal iMDParam As Integer) As Boolean
        Return MDParamIndex(iMDParam) > 0
    End Function

    Friend Sub SelectJctTypeMDParamsInListBox(ByVal LocalList As AFTCheckedListBox)
        Dim i As Integer
        With LocalList
            For i = 0 To .AFTList.Count - 1
                .SetItemChecked(i, JctTypeMDParamIsSelected(LocalList.AFTList(i).Value))
            Next i
        End With
    End Sub
#End Region

End Class
