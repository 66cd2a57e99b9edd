''' <summary>
''' One detection choice, autodetectnow_local, which is implicitly numbered 0.
''' </summary>
Public Enum Autodetect
    autodetectnow_local
End Enum
