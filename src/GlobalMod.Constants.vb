' Constants that the code of GlobalMod uses.
Partial Module GlobalMod
    Friend Const PROPERTY_DEFINITION_ANY As Integer = -1
    Friend Const PROPERTY_DEFINITION_UNDEFINED As Integer = 0
    Friend Const PROPERTY_DEFINITION_COMPLETE As Integer = 1
    ' A value that differs between the selected objects.
    Friend Const VARIES_BOOLEAN As Integer = -2
End Module
