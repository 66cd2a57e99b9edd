Public Enum frmGSCControllersCols
    VariableTypeCOL
End Enum
