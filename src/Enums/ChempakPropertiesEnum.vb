''' <summary>
''' Four property selectors numbered 0 to 3 in declaration order.
''' </summary>
Public Enum ChempakPropertiesEnum
    chempakDensity
    chempakH_PT
    chempakPressure
    chempakH_Ps
End Enum
