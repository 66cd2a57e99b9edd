''' <summary>
''' JctLabelShowContents is the only member and is numbered 0, the default.
''' </summary>
Public Enum LabelOption
    JctLabelShowContents
End Enum
