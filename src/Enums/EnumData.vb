''' <summary>
''' Code_Mol_Weight is the only member and is numbered 0, the default.
''' </summary>
Public Enum EnumData
    Code_Mol_Weight
End Enum
