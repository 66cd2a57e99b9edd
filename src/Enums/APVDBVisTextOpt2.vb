' The values of the visual report text options, as VisualOptionsForm.TransferVisOpt and LoadVisualControlOptions read them.
Public Enum APVDBVisTextOpt2
    APVDBSHOWGRID = 5
    APVDBPICTURE = 6
    APVDBCLOSEDSYMBOLS = 7
    APVDBCLOSEDSTYLE = 8
End Enum
