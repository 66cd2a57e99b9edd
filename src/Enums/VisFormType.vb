' The visual report images as the code indexes them (VisualOptionsForm sets InOutType = 1 for output; 0 input, 2 transient).
Public Enum VisFormType
    vrOutput = 1
    vrInputTransient = 2
    vrInput = 0
End Enum
