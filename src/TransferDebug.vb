' Wraps debug output in a routine gated on the EXE_Mode flag.
Option Explicit On
Option Strict On

Module TransferDebug

    Public Sub DebugWriteline(s As String)

        If EXE_Mode Then

        End If

    End Sub

End Module
