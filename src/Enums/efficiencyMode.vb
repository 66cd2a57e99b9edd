''' <summary>
''' Efficiency modes by place: effmodePercent is 0 and effmodePower is 1.
''' </summary>
Public Enum efficiencyMode
    effmodePercent
    effmodePower
End Enum
