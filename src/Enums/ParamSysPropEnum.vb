Public Enum ParamSysPropEnum
    sysprop_fluidname
    sysprop_fluidaccuracy
    sysprop_environprops
    sysprop_transre
End Enum
