''' <summary>
''' Holds a single pump state, IsOff, which is implicitly numbered 0.
''' </summary>
Public Enum AFTPumpTyp
    IsOff
End Enum
