Public Enum APVDBVisTextOpt3
    APVDBOTHERSYMBOLS
End Enum
