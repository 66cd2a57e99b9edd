''' <summary>
''' The five efficiency types take 0 to 4; thermalefficiencyUserSpecified is 4.
''' </summary>
Public Enum THERMALEFFICIENCYTYPEENUM
    thermalefficiencyDeviation
    thermalefficiencyFromEfficiency
    thermalefficiencyFromIdeal
    thermalefficiencyOfInefficiency
    thermalefficiencyUserSpecified
End Enum
