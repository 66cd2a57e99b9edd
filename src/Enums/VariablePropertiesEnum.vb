''' <summary>
''' Five property choices numbered 0 to 4; NoProperty is 2, USEPROFILE 4.
''' </summary>
Public Enum VariablePropertiesEnum
    StudentProperty
    AdvancedProperty
    NoProperty
    EQUIL_FLUID_PROPS
    USEPROFILE
End Enum
