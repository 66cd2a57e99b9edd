''' <summary>
''' geompipe_jacket is 0 and geompipe_insulation is 1, numbered implicitly.
''' </summary>
Public Enum ResistanceGeomEnum
    geompipe_jacket
    geompipe_insulation
End Enum
