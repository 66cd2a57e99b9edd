''' <summary>
''' valueTypePRESSURE is 0 and the default; valueTypeHEAD is 1.
''' </summary>
Public Enum ControlValueType
    valueTypePRESSURE
    valueTypeHEAD
End Enum
