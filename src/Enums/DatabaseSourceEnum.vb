' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
Public Enum DatabaseSourceEnum
    ARROW_Library
    CHEMPAK
    REFPROP
    ASH_Steam
    ChemPak_Binary
    ChemPak_ASCII
    General_Fluids
    SrcChempak
    ChempakAFT
    ChempakGUMP
    Mathpak
    FromCHEMPAK
    FromSTMCALC
    FromREFPROP
    defDataSourceTHERMO
    defDataSourceREFPROP
    defDataSourceREFPROP70
End Enum
