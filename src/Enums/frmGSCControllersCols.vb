''' <summary>
''' Four column members, VariableTypeCOL through SettingUpperCOL, numbered 0 to 3 in order.
''' </summary>
Public Enum frmGSCControllersCols
    VariableTypeCOL
    VariableCOL
    SettingLowerCOL
    SettingUpperCOL
End Enum
