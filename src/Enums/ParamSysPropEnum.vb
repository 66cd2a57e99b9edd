' Members as the code uses them, with the values of SystemPropertyParameterID (COMPDATA.SystemPropertyParameterValues.vb), by which
' GetSystemPropertyParameterValue reads each one.
Public Enum ParamSysPropEnum
    sysprop_fluidname = 1
    sysprop_fluidaccuracy = 3
    sysprop_environprops = 5
    sysprop_transre = 6
End Enum
