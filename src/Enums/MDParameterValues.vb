' The control valve's model data parameters, numbered as its FillJctTypeMDGrid and SetMDDefaults number them
' (from 101, the control valve's list items); the generic parameters, enumJ_MDParams, take the numbers below 101.
Public Enum MDParameterValues
    Jct_ControlValveType = 102
    Jct_ControlValveSetting = 103
    Jct_CV_PDCV_Control_Flag = 132
    Jct_ControlValveFailureActionInlet = 104
    Jct_ControlValveLossType = 105
    Jct_FullOpenXt = 137
    Jct_ControlValveOpenPctInfoExists = 107
    Jct_ControlValveOpenPctData = 136
    Jct_ControlValveDiam = 121
    Jct_CV_TransientCVOpenPct = 122
    Jct_CV_TransientCVKvOpenPct = 123
    Jct_CV_TransientIDOpenPct = 124
    Jct_CV_TransientFullOpenLoss = 125
    Jct_ControlValveAbsoluteTran = 126
    Jct_ControlValveAlwaysControl = 133
    Jct_ControlValveSpecialCondition = 127
    Jct_ControlValveRepeatTransient = 128
    Jct_ControlValveAbsoluteTime = 129
    Jct_ControlValveFirstEventParameter = 130
    Jct_ControlValveSecondEventParameter = 131
    Jct_ControlValveOptimize = 108
    Jct_ControlValveList = 109
    Jct_ControlValveConstraints = 110
    Jct_SpecialConditionType = 101
End Enum
