''' <summary>
''' LToD is 0, Pressure is 1 and Temperature is 2, numbered implicitly.
''' </summary>
Public Enum SoWStorageJunCol
    LToD
    Pressure
    Temperature
End Enum
