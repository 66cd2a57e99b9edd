' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
Public Enum MDParameterValues
    Jct_ControlValveType
    Jct_ControlValveSetting
    Jct_CV_PDCV_Control_Flag
    Jct_ControlValveFailureActionInlet
    Jct_ControlValveLossType
    Jct_FullOpenXt
    Jct_ControlValveOpenPctInfoExists
    Jct_ControlValveOpenPctData
    Jct_ControlValveDiam
    Jct_CV_TransientCVOpenPct
    Jct_CV_TransientCVKvOpenPct
    Jct_CV_TransientIDOpenPct
    Jct_CV_TransientFullOpenLoss
    Jct_ControlValveAbsoluteTran
    Jct_ControlValveAlwaysControl
    Jct_ControlValveSpecialCondition
    Jct_ControlValveRepeatTransient
    Jct_ControlValveAbsoluteTime
    Jct_ControlValveFirstEventParameter
    Jct_ControlValveSecondEventParameter
    Jct_ControlValveOptimize
    Jct_ControlValveList
    Jct_ControlValveConstraints
    Jct_SpecialConditionType
End Enum
