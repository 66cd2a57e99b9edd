' Junction kinds, compared with a junction's JctType: each kind takes the number of its type in
' GlobalMod.JunctionTypeEnum (1 branch, 2 tank, 3 assigned flow, 4 assigned pressure, 5 area change, 6 elbow, 7 tee,
' 8 valve, 9 control valve, 10 check valve, 11 dead end, 12 orifice, 13 venturi, 14 screen, 15 heat exchanger,
' 16 spray, 17 pump, 18 jet pump, 19 volume balance, 20 general component, 21 relief valve, 22 gas accumulator,
' 23 liquid accumulator, 24 surge tank, 25 vacuum breaker, 26 separator, 27 three-way valve, 28 weir, 29 turbine);
' kinds that are no junction type of their own are numbered from 101.
Public Enum JctEnum
    K_for_Node_Type_Jct = 1
    Tank = 2
    FlowMeter = 3
    FlowKnown = 3
    PresKnown = 4
    area_change_element = 5
    Unspecified_Reducer = 5
    Unspecified_Enlarger = 5
    Tee_Confluence = 7
    Tee_Split_Side = 7
    Tee_Split_Run = 7
    Tee_Split_Branch = 7
    Tee_Side = 7
    Tee_Run = 7
    Tee_Branch = 7
    Tee_Jct_Type = 7
    ControlJunction = 9
    BlindCap = 11
    Orifice_Orifice_Plate = 12
    Orifice_Orifice_Plate_EdgePosition = 12
    Orifice_Orifice_Plate_NPSHr = 12
    OrificePlate_Vena_Contracta = 12
    Vent_Conical = 13
    Vent_Abrupt = 13
    Spray = 16
    Pump = 17
    PumpNPSHr_with_I_value = 17
    PumpNPSHr = 17
    PumpJunction = 17
    Const_MN_w_Hw = 101
    Const_MN_w_A = 102
    All_re_Point = 103
    Const_NM_w_K = 104
    Const_MN_w_HwOverVel = 105
    Const_M_w_HwOverVel = 106
    Const_M_w_Hw = 107
    Const_M_w_A = 108
    Const_M_w_K = 109
    K_for_EleType_28 = 110
End Enum
