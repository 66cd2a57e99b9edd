' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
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
