''' <summary>
''' gridAbbrev is 0, gridMSG is 1 and gridComboBox is 2.
''' </summary>
Public Enum TextLengthEnum
    gridAbbrev
    gridMSG
    gridComboBox
End Enum
