' Keeps a 1-based list of CUniquePipe blocks, one per material/size/type string, and routes each
' added pipe to the matching block. AddPipe builds the string with BuildMSTString and then finds
' the first block with that string or creates one. It copies the cost database selections from
' PipeSizeRange for negative pipe numbers or from PipeObj otherwise, and then registers the pipe
' number in the block. A new block gets its mass per foot computed once, when it is created.
Option Strict Off
Option Explicit On

Friend Class CUniquePipeManager

    Private mvarNumUniquePipes As Integer
    Private mvarUniquePipe() As CUniquePipe

    ''' <summary>
    ''' Scans from StartAt upward for a block whose MSTString equals the argument and returns its
    ''' index. It returns 0 when none matches or when StartAt exceeds the count.
    ''' </summary>
    Friend Function GetUniquePipeIndex(ByRef MSTString As String, ByRef StartAt As Integer) As Integer

        If EXE_Mode Then On Error Resume Next

        Dim I As Integer
        Dim Index As Integer
        Index = 0
        For I = StartAt To mvarNumUniquePipes
            If mvarUniquePipe(I).MSTString = MSTString Then
                Index = I
                Exit For
            End If
        Next I

        GetUniquePipeIndex = Index

    End Function

    Friend ReadOnly Property NumUniquePipes() As Integer
        Get
            NumUniquePipes = mvarNumUniquePipes
        End Get
    End Property

    ''' <summary>
    ''' An index outside 1..NumUniquePipes returns Nothing.
    ''' </summary>
    Default Friend ReadOnly Property UniquePipe(ByVal Index As Integer) As CUniquePipe
        Get
            If EXE_Mode Then On Error Resume Next

            If Index > 0 And Index <= mvarNumUniquePipes Then
                UniquePipe = mvarUniquePipe(Index)
            End If
        End Get
    End Property

    Private Sub Class_Initialize_Renamed()
        mvarNumUniquePipes = 0
    End Sub

    Friend Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    Private Sub Class_Terminate_Renamed()
        Dim I As Integer
        For I = mvarNumUniquePipes To 1 Step -1
            mvarUniquePipe(I) = Nothing
        Next I
        Erase mvarUniquePipe
        mvarNumUniquePipes = 0
    End Sub

    ''' <summary>
    ''' Returns the index of the block that now holds the pipe. PipeIndex is used only for
    ''' non-negative pipe numbers; a negative number selects PipeSizeRange(-PipeNumber), so -3 uses
    ''' entry 3.
    ''' </summary>
    Friend Function AddPipe(ByRef MatName As String, ByRef MatSize As String, ByRef MatType As String, ByRef PipeNumber As Integer, ByRef PipeIndex As Integer) As Integer

        If EXE_Mode Then On Error Resume Next

        Dim I As Integer
        Dim J As Integer
        Dim Index As Integer
        Dim UniquePipeIndex As Integer
        Dim iStatus As Integer
        Dim LocalMSTString As String

        LocalMSTString = BuildMSTString(MatName, MatSize, MatType)
        UniquePipeIndex = -1
        Index = 1
        ' The first lookup returns 0 or a positive index, and either ends the loop, so only the
        ' first matching block is considered.
        Do While UniquePipeIndex < 0
            ' See if the pipe's cost block already
            ' exists in the collection:
            UniquePipeIndex = GetUniquePipeIndex(LocalMSTString, Index)
            Index = UniquePipeIndex + 1

            ' An existing block merges in the cost databases of the current source. AddCostDB
            ' skips descriptions the block already has and keeps a sole "%ALL%" selection.
            If PipeNumber < 0 And UniquePipeIndex > 0 Then
                I = -PipeNumber
                With PipeSizeRange(I)
                    For J = 1 To .NumCostDBsUsed
                        mvarUniquePipe(UniquePipeIndex).AddCostDB(.CostDBDesc(J))
                    Next J
                End With
            ElseIf UniquePipeIndex > 0 Then
                With PipeObj(PipeIndex)
                    For J = 1 To .NumCostDBsUsed
                        mvarUniquePipe(UniquePipeIndex).AddCostDB(.CostDBDesc(J))
                    Next J
                End With
            End If
        Loop

        ' If cost block for this material and size doesn't exist,
        ' add it now.
        If UniquePipeIndex = 0 Then
            mvarNumUniquePipes = mvarNumUniquePipes + 1
            ReDim Preserve mvarUniquePipe(mvarNumUniquePipes)
            ' Cost databases are copied before SetMassValue runs. The mass is computed only here,
            ' so later pipes that join this block reuse it.
            mvarUniquePipe(mvarNumUniquePipes) = New CUniquePipe
            UniquePipeIndex = mvarNumUniquePipes

            ' mass per extended foot
            With mvarUniquePipe(mvarNumUniquePipes)
                If PipeNumber < 0 Then
                    I = -PipeNumber
                    For J = 1 To PipeSizeRange(I).NumCostDBsUsed
                        .AddCostDB(PipeSizeRange(I).CostDBDesc(J))
                    Next J
                Else
                    For J = 1 To PipeObj(PipeIndex).NumCostDBsUsed
                        .AddCostDB(PipeObj(PipeIndex).CostDBDesc(J))
                    Next J
                End If
                .SetMassValue(MatName, MatSize, MatType)
            End With
        End If

        ' Both cases, add (or start to add) the pipe number
        ' to the cost block:
        iStatus = mvarUniquePipe(UniquePipeIndex).AddPipe(LocalMSTString, MatName, MatSize, MatType, PipeNumber)

        ' A positive status from the block's AddPipe yields 0; otherwise the block index is
        ' returned.
        If iStatus > 0 Then
            AddPipe = 0
        Else
            AddPipe = UniquePipeIndex
        End If

    End Function

    ''' <summary>
    ''' Releases each block from last to first and resets the count. The array keeps its bound until
    ''' the next new block's ReDim Preserve resizes it.
    ''' </summary>
    Friend Sub Clear()
        If EXE_Mode Then On Error Resume Next

        Dim I As Integer
        For I = mvarNumUniquePipes To 1 Step -1
            mvarUniquePipe(I) = Nothing
        Next I

        mvarNumUniquePipes = 0

    End Sub

End Class
