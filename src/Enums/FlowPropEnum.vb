' Gas_Constant_R indexes ParameterData.PreferredUnits, whose slots are
' the unit families of UNITS.SetUpUnitArray.vb: the gas constant is in Btu/lbm-R, the Specific Heat family (16).
Public Enum FlowPropEnum
    Gas_Constant_R = 16
End Enum
