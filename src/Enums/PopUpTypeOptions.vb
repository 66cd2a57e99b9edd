''' <summary>
''' poptypeoptionRestrictedArea is the only member and has the implicit value 0.
''' </summary>
Public Enum PopUpTypeOptions
    poptypeoptionRestrictedArea
End Enum
