''' <summary>
''' Two nested enums hold the same four names, each numbered 0 to 3. They are still separate types,
''' reached as EnumGlobal.FlowConvergenceEnum and EnumGlobal.JctPressureConvergenceEnum.
''' </summary>
Public NotInheritable Class EnumGlobal
    Public Enum FlowConvergenceEnum
        Absolute_Tolerance
        Relative_Tolerance
        Absolute_Relative_Tolerance
        Absolute_And_Relative_Tolerance
    End Enum
    Public Enum JctPressureConvergenceEnum
        Absolute_Tolerance
        Relative_Tolerance
        Absolute_Relative_Tolerance
        Absolute_And_Relative_Tolerance
    End Enum
End Class
