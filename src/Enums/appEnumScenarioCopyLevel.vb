''' <summary>
''' Scenario copy levels: CopyAll is 0 and each LevelN member takes the value N, up to 8.
''' </summary>
Public Enum appEnumScenarioCopyLevel
    CopyAll
    Level1_GasProperties
    Level2_PhysicalProperties
    Level3_SpatialProperties
    Level4_PipeLabels
    Level5_PipeJunctionLabels
    Level6_ColorMap
    Level7_PipeJunctionPositions
    Level8_Animation
End Enum
