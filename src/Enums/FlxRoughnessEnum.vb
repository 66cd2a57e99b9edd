Public Enum FlxRoughnessEnum
    flxRelativeRoughness
    flxClassicBlasius
End Enum
