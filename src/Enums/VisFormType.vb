Public Enum VisFormType
    vrOutput
    vrInputTransient
    vrInput
End Enum
