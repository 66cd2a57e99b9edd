''' <summary>
''' Single member PropertiesConstant, which takes the default value 0 in this enum.
''' </summary>
Public Enum propertyEnum
    PropertiesConstant
End Enum
