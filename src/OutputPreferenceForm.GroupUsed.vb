Option Strict Off
Option Explicit On

Partial Friend Class OutputPreferenceForm

    ''' <summary>
    ''' True when any output parameter of the object type (pipe or junction) belongs to this output
    ''' group, so the categorized tree gets a node for the group only when it has parameters.
    ''' </summary>
    Private Function IsOutputGroupUsed(ByVal OutputGroup As Integer, ByVal ObjectType As COMPDATA.objtypesEnum) As Boolean
        Dim Params() As COutputParam
        Dim i As Integer

        If ObjectType = COMPDATA.objtypesEnum.objtypePipe Then
            Params = COMPDATA.PipeOutputParams
        ElseIf ObjectType = COMPDATA.objtypesEnum.objtypeJct Then
            Params = COMPDATA.JctOutputParams
        Else
            Return False
        End If
        If Params Is Nothing Then Return False

        For i = 1 To UBound(Params)
            If Params(i) IsNot Nothing AndAlso Params(i).OutputGroup = OutputGroup Then Return True
        Next i
        Return False
    End Function

End Class
