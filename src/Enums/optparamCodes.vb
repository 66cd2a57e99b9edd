''' <summary>
''' Three parameter codes, numbered 0 to 2 in declared order, two pipe and one junction.
''' </summary>
Public Enum optparamCodes
    optparamCodePIPEDIAMETER
    optparamCodePIPEINTDIAM
    optparamCodeJUNCTIONDIAMETER
End Enum
