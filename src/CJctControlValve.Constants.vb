' Constants that the code of CJctControlValve uses.
Partial Class CJctControlValve
    Private Const CA_ValveType_Pressure As Integer = 0
    Private Const CA_ValveType_PressureIn As Integer = 1
    Private Const CA_ValveType_FlowRate As Integer = 2
    Private Const CA_ValveType_PressureDrop As Integer = 3
    Private Const modStatSteadyTrans_AllJunctions As Integer = 0
    Private Const modStatSteadyTrans_TransientJunctions As Integer = 1
    Private Const transValveStateConstant As Integer = 0
    Private Const transValveStateDefaultControl As Integer = 1
    Private Const CA_JunctionConnection_Up As Integer = 0
    Private Const CA_JunctionConnection_Dwn As Integer = 1
    Private Const CA_JunctionConnection_Down As Integer = 2
    Private Const CA_EndPoint_End As Integer = 0
    Private Const CA_EndPoint_Beg As Integer = 1 ' CPipe.OutputRhoStatic and OutputPressureStag read the inlet at 1
    Private Const TransValve As Integer = 0
    Private Const TransOverrideValve As Integer = 0
    Private Const jcttypeControlValve As Integer = 9 ' JunctionTypeEnum.CONTROL_VALVE, the type its name is looked up for
End Class
