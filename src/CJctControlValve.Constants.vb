Partial Class CJctControlValve
    Private Const CA_ValveType_Pressure As Integer = 0
    Private Const CA_ValveType_PressureIn As Integer = 1
    Private Const CA_ValveType_FlowRate As Integer = 2
    Private Const CA_ValveType_PressureDrop As Integer = 3
    Private Const CA_JunctionConnection_Up As Integer = 4
    Private Const CA_EndPoint_End As Integer = 5
    Private Const CA_JunctionConnection_Dwn As Integer = 6
    Private Const CA_EndPoint_Beg As Integer = 7
    Private Const CA_JunctionConnection_Down As Integer = 8
    Private Const modStatSteadyTrans_AllJunctions As Integer = 0
    Private Const modStatSteadyTrans_TransientJunctions As Integer = 1
    Private Const transValveStateConstant As Integer = 0
    Private Const transValveStateDefaultControl As Integer = 1
    Private Const TransValve As Integer = 0
    Private Const TransOverrideValve As Integer = 1
    Private Const jcttypeControlValve As Integer = 0
End Class
