' The values of the visual report text options, as VisualOptionsForm.TransferVisOpt and LoadVisualControlOptions read them.
Public Enum APVDBVisTextOpt3
    APVDBOTHERSYMBOLS = 11
End Enum
