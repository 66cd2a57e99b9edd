' Enums of SOLVMOD2 that the code uses.
Partial Module SOLVMOD2
    ' Temperature scale of a fluid's property data (Temp_Prop). SolveMod.GetTemperatureForProperty turns the
    ' solver's Rankine value into it: 1 subtracts 273.15 after dividing by 1.8 (Celsius), 2 subtracts 459.67
    ' (Fahrenheit), 3 divides by 1.8 (Kelvin), 4 leaves it (Rankine; SOLVMOD2.SetLocalIterationChokeStatus.vb sets 4 for its fluid).
    Public Enum Temperature
        Degrees_C = 1
        Degrees_F = 2
        Degrees_K = 3
        Degrees_R = 4
    End Enum
End Module
