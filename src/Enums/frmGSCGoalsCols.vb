' Columns of GSCForm.GRD_Goals, as GSCForm.LoadGSCOptParameters.vb heads them (0 is the unheaded fixed column).
Public Enum frmGSCGoalsCols
    CheckBoxCOL = 1
    GoalTypeCOL = 2
    GoalClassCOL = 3
    GoalTextCOL = 4
    ComparisonCOL = 5
    GoalValCOL = 6
    UnitsCOL = 7
    GroupNameCOL = 8
    InletOutletCOL = 9
    ObjExtCOL = 10
    InletOutletExtCOL = 11
    TransientSourceCOL = 12
    WeightingCOL = 13
End Enum
