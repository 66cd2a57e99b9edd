Option Strict Off
Option Explicit On

Partial Module IOFILES

    ''' <summary>
    ''' Sets the model data (master/detail) preferences to their defaults: the pipe parameter
    ''' list through the general pipe object and, for every junction type, the junction parameter
    ''' list through the all-junction-types object. Callers run it before MDPrefRead so that
    ''' anything missing from the preference section keeps its default.
    ''' </summary>
    Public Sub LoadMDDefaults()

        If EXE_Mode Then On Error Resume Next

        GeneralPipeDataObj.SetMDDefaults()
        AllJctTypeObj.SetMDDefaults()

    End Sub

End Module
