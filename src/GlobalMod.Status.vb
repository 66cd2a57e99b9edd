Option Strict Off
Option Explicit On

Partial Module GlobalMod

    ''' <summary>
    ''' Clears the model status of every pipe and junction back to open (0) and empties who closed
    ''' it, the state that SetModelStatus then rebuilds from the special conditions. Every caller
    ''' passes True.
    ''' </summary>
    Friend Sub ClearModelStatus(ByVal ClearAll As Boolean)

        Dim ObjIndex As Integer

        If EXE_Mode Then On Error Resume Next

        For ObjIndex = 1 To MaxPipeIndex
            If PipeObj(ObjIndex) IsNot Nothing Then
                PipeObj(ObjIndex).ModelStatus = 0
                PipeObj(ObjIndex).PipeClosedBy = ""
            End If
        Next ObjIndex

        For ObjIndex = 1 To MaxJctIndex
            If JctObj(ObjIndex) IsNot Nothing Then
                JctObj(ObjIndex).ModelStatus = 0
                JctObj(ObjIndex).JctClosedBy = ""
            End If
        Next ObjIndex

    End Sub

    ''' <summary>
    ''' True when every loss factor the solver holds for junction JctIndex is zero: for each pipe
    ''' connected to it, the K at the pipe end where the junction sits, for both flow directions
    ''' (SolveMod.KLJ_UpJct* at pipe end 1, SolveMod.KLJ_DownJct* at pipe end 2).
    ''' </summary>
    Friend Function AllZeroK(ByVal JctIndex As Integer) As Boolean

        Dim i As Integer
        Dim Pipe As Integer

        If EXE_Mode Then On Error Resume Next

        AllZeroK = True

        For i = 1 To JctObj(JctIndex).NumberOfPipes
            Pipe = JctObj(JctIndex).PipeIndex(i)
            If Pipe > 0 Then
                If PipeObj(Pipe).JctIndexAtPipeEnd(1) = JctIndex Then
                    If SolveMod.KLJ_UpJctFlowPositive(Pipe) <> 0 Or SolveMod.KLJ_UpJctFlowNegative(Pipe) <> 0 Then
                        AllZeroK = False
                        Exit Function
                    End If
                End If
                If PipeObj(Pipe).JctIndexAtPipeEnd(2) = JctIndex Then
                    If SolveMod.KLJ_DownJctFlowPositive(Pipe) <> 0 Or SolveMod.KLJ_DownJctFlowNegative(Pipe) <> 0 Then
                        AllZeroK = False
                        Exit Function
                    End If
                End If
            End If
        Next i

    End Function

End Module
