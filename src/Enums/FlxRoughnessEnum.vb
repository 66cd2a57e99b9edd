''' <summary>
''' Six choices are numbered 0 to 5, from flxRelativeRoughness 0 to flxAirConditioningDuct 5.
''' </summary>
Public Enum FlxRoughnessEnum
    flxRelativeRoughness
    flxClassicBlasius
    flxAbsolute
    flxLaminar
    flxFullyTurbulent
    flxAirConditioningDuct
End Enum
