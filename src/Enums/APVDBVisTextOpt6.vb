' The values of the visual report text options, as VisualOptionsForm.TransferVisOpt and LoadVisualControlOptions read them.
Public Enum APVDBVisTextOpt6
    APVDBSHOWSIZEGROUPSCOLOR = 10
End Enum
