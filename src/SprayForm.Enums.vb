' Enums of SprayForm that the code uses.
Partial Class SprayForm
    ' A junction's PctDependentValues: 0 absolute, 1 relative (ControlValveForm.ArrangeAndTransferTransient.vb stores 0 for its
    ' Absolute option and 1 for Relative; CJctTank compares it with BOOL_FALSE for absolute values).
    ' Declared here so that it is not taken for System.ValueType.
    Private Enum ValueType
        JctAbsolute = 0
        JctRelative = 1
    End Enum
End Class
