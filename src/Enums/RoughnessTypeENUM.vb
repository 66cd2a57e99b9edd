''' <summary>
''' The eight options take 0 to 7 in order; roughnessOption_GUI is 0 and COLEBROOK is 7.
''' </summary>
Public Enum RoughnessTypeENUM
    roughnessOption_GUI
    roughnessOption_Absolute
    roughnessOption_AFTMethod3
    roughnessOption_AFTMethod12
    roughnessOption_GUI_UserDef
    ROUGH_BLANK
    HAZEN_WILLIAMS
    COLEBROOK
End Enum
