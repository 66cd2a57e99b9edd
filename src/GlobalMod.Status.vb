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

End Module
