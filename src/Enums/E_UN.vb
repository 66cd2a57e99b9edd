Public Enum E_UN
    MolecularWeight
End Enum
