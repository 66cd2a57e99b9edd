' The sources take the numbers SystemData.DatabaseSource holds (DatabaseSourceTypeEnum: standard 1, Chempak 2,
' ASME steam 4, REFPROP 6; the From names are read where the solver makes the same Chempak, steam and REFPROP
' calls as GammaInPipe's arms 2, 4 and 6).
Public Enum DatabaseSourceEnum
    ARROW_Library = 1
    CHEMPAK = 2
    ASH_Steam = 4
    REFPROP = 6
    ChemPak_Binary
    ChemPak_ASCII
    General_Fluids
    SrcChempak
    ChempakAFT
    ChempakGUMP
    Mathpak
    FromCHEMPAK = 2
    FromSTMCALC = 4
    FromREFPROP = 6
    defDataSourceTHERMO
    defDataSourceREFPROP
    defDataSourceREFPROP70
End Enum
