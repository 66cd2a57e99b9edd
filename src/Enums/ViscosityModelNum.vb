''' <summary>
''' Its one member, viscModelHershelBulkley, takes the default value 0.
''' </summary>
Public Enum ViscosityModelNum
    viscModelHershelBulkley
End Enum
