Option Strict Off
Option Explicit On

Partial Friend Class CJctValve

    ''' <summary>
    ''' Adds one row of the percent open table: percent open and the three values of that row
    ''' (columns 1 to 3 of the open percent data set).
    ''' </summary>
    Public Sub AddOpenPct_Arrow(ByVal PercentOpen As Single, ByVal Value1 As Single, ByVal Value2 As Single, ByVal Value3 As Single)
        If EXE_Mode Then On Error Resume Next
        Dim PointIndex As Integer
        If mvarOpenPctInfo Is Nothing Then mvarOpenPctInfo = New CRawDataSet
        With mvarOpenPctInfo
            PointIndex = .AddXYData(PercentOpen, Value1, 1, 0, False)
            .AddXYData(PercentOpen, Value2, 2, PointIndex, False)
            .AddXYData(PercentOpen, Value3, 3, PointIndex, False)
        End With
    End Sub

    ''' <summary>The common parameters: NumBefore and NumAfter entries of CommonArray from index 1.</summary>
    Public Sub SetMDDefaults(ByRef CommonArray() As Integer, ByRef NumBefore As Integer, ByRef NumAfter As Integer)
        Dim LoopCnt As Integer
        If EXE_Mode Then On Error Resume Next
        mvarNumMDParameters = NumBefore + NumAfter
        ReDim mvarMDParameters(mvarNumMDParameters)
        For LoopCnt = 1 To mvarNumMDParameters
            mvarMDParameters(LoopCnt) = CommonArray(LoopCnt)
        Next LoopCnt
    End Sub

End Class
