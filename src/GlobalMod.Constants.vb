' Constants that the code of GlobalMod uses and no file declares. A value the code shows (a comment, the junction
' type table of GlobalMod.JunctionTypeEnum, the unit family table of UNITS.SetUpUnitArray.vb, a table size) is given with its
' reason; the others are numbered in order of first use within their family (the routine they are passed to,
' or their common prefix).
Partial Module GlobalMod
    Friend Const PROPERTY_DEFINITION_ANY As Integer = -1
    Friend Const PROPERTY_DEFINITION_UNDEFINED As Integer = 0
    Friend Const PROPERTY_DEFINITION_COMPLETE As Integer = 1
    ' A value that differs between the selected objects.
    Friend Const VARIES_BOOLEAN As Integer = -2
End Module
