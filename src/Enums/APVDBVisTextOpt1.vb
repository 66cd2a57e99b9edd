' The values of the visual report text options, as VisualOptionsForm.TransferVisOpt and LoadVisualControlOptions read them.
Public Enum APVDBVisTextOpt1
    APVDBSHOWTITLE = 0
    APVDBINPUTFILE = 1
    APVDBSHOWSCEN = 4
    APVDBUNITSINLEGEND = 3
    APVDBSHOWTIME = 9
End Enum
