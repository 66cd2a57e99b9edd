Option Strict Off
Option Explicit On

' Members of the Optimization module that its callers (CPipe, the sizing routines) use.
Partial Module Optimization

    ''' <summary>
    ''' True when the named pipe size range set holds the material, size and type: the set's
    ''' material and one of its discrete sizes (size and type) match. An unknown set gives False.
    ''' </summary>
    Friend Function MSTInRangeSet(ByVal Material As String, ByVal Size As String, ByVal MaterialType As String, ByVal PipeSizeRangeName As String) As Boolean
        Dim RangeIndex As Integer
        Dim i As Integer

        MSTInRangeSet = False
        RangeIndex = GetPipeSizeRangeNumber(PipeSizeRangeName)
        If RangeIndex <= 0 Then Exit Function

        With PipeSizeRange(RangeIndex)
            If .Material <> Material Then Exit Function
            For i = 1 To .NumDiscreteSizes
                If .DiscreteSizeList(i).MSize = Size And .DiscreteSizeList(i).MType = MaterialType Then
                    MSTInRangeSet = True
                    Exit Function
                End If
            Next i
        End With
    End Function

End Module
