''' <summary>
''' Control models by place: vctlPressureStdCV is 0 and vctlPressure 1.
''' </summary>
Public Enum VctlModels
    vctlPressureStdCV
    vctlPressure
End Enum
