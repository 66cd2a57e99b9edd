Option Strict Off
Option Explicit On

' Look-ups of a project pump list or control valve list by its name, beside the routines
' of this module that load these lists (LoadPumpList, LoadCVList, whose list values are these
' indexes).
Partial Module Optimization

    ''' <summary>The index (1 to NumberOfProjectPumpLists) of the pump list with this name; 0 when none.</summary>
    Friend Function GetPumpListIndex(ByVal ListName As String) As Integer
        Dim i As Integer
        For i = 1 To NumberOfProjectPumpLists
            If PumpLists(i).ListName = ListName Then Return i
        Next i
        Return 0
    End Function

    ''' <summary>The index (1 to NumberOfProjectCVLists) of the control valve list with this name; 0 when none.</summary>
    Friend Function GetCVListIndex(ByVal ListName As String) As Integer
        Dim i As Integer
        For i = 1 To NumberOfProjectCVLists
            If CVLists(i).ListName = ListName Then Return i
        Next i
        Return 0
    End Function

End Module
