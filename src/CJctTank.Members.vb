Option Strict Off
Option Explicit On

Partial Friend Class CJctTank

    ''' <summary>
    ''' Empties transient data set Index (0 first transient, 1 second) and gives it time as X and
    ''' no units for Y; TerminateObject drops the set.
    ''' </summary>
    Public Sub ClearAllTransientData(ByRef Index As Integer, Optional ByRef TerminateObject As Boolean = False)
        If TerminateObject Then
            If mvarTransientData IsNot Nothing Then mvarTransientData(Index) = Nothing
            Exit Sub
        End If
        If mvarTransientData Is Nothing Then ReDim mvarTransientData(1)
        If mvarTransientData(Index) Is Nothing Then mvarTransientData(Index) = New CRawDataSet
        With mvarTransientData(Index)
            .ClearAllXYData()
            .ResetNumYGroups(1)
            .XUnits = ParameterData.PreferredUnits(ParameterList.TimeParm)
            .YUnits(1) = "None"
        End With
    End Sub

    ''' <summary>Adds one point (time and value) to transient data set Index.</summary>
    Public Sub AddTransientData(ByRef Index As Integer, ByRef Time As Single, ByRef Trans As Single)
        Dim count As Integer
        If EXE_Mode Then On Error Resume Next
        count = mvarTransientData(Index).AddXYData(Time, Trans, 1, -2, False)
    End Sub

    ''' <summary>Empties the tank volume curve (TerminateObject drops it).</summary>
    Public Sub ClearAllTankVolumeData(Optional ByRef TerminateObject As Boolean = False)
        If TerminateObject Then
            mvarTankVolumeData = Nothing
        Else
            If mvarTankVolumeData Is Nothing Then mvarTankVolumeData = New CRawDataSet
            mvarTankVolumeData.ClearAllXYData()
        End If
    End Sub

    ''' <summary>Unselects every model data parameter of the tank.</summary>
    Public Sub ClearAllJctTypeMDParams()
        If EXE_Mode Then On Error Resume Next
        mvarNumMDParameters = 0
        ReDim mvarMDParameters(1)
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
