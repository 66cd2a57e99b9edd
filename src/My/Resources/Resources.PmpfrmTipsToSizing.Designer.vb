Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    Partial Friend Module Resources
        
        Friend ReadOnly Property pmpfrm_tipReverseFlowYes() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("pmpfrm_tipReverseFlowYes", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property pmpfrm_tipReverseRotation() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("pmpfrm_tipReverseRotation", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property pmpfrm_tipSubmerged() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("pmpfrm_tipSubmerged", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property pmpfrm_tipSubmergedHead() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("pmpfrm_tipSubmergedHead", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property pmpfrm_tipSubmergedPressure() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("pmpfrm_tipSubmergedPressure", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property pmpfrm_tipValve() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("pmpfrm_tipValve", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property pmpfrm_transNone() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("pmpfrm_transNone", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property pmpfrm_transStartup() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("pmpfrm_transStartup", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property pmpfrm_transTime() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("pmpfrm_transTime", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property pmpfrm_transTimeFlow() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("pmpfrm_transTimeFlow", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property pmpfrm_transTimeSetpoint() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("pmpfrm_transTimeSetpoint", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property pmpfrm_transTrip() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("pmpfrm_transTrip", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property point() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("point", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Positive_Displacement__60x60___Blue() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("Positive_Displacement__60x60___Blue", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Positive_Displacement__60x60___green() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("Positive_Displacement__60x60___green", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Positive_Displacement__60x60_Transparent() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("Positive_Displacement__60x60_Transparent", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Positive_Displacement_60x60_orange() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("Positive_Displacement_60x60_orange", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Promote() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("Promote", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property PSIM_Banner() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("PSIM_Banner", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property PSIM_SplashScreen() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("PSIM_SplashScreen", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property PSIM2ico() As System.Drawing.Icon
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("PSIM2ico", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property PSIM2ico1() As System.Drawing.Icon
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("PSIM2ico1", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property PSIM2png() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("PSIM2png", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property PSM() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("PSM", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Pump_Extract_1_HighP() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("Pump_Extract_1_HighP", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Pump_Extract_1_LowP() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("Pump_Extract_1_LowP", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Pump_Extract_2_HighP() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("Pump_Extract_2_HighP", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Pump_Extract_2_LowP() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("Pump_Extract_2_LowP", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Pump_Extract_2_MedP() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("Pump_Extract_2_MedP", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property PumpAsTurbine_60x60__Orange() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("PumpAsTurbine_60x60__Orange", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RedPort__LiftCheckType1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("RedPort__LiftCheckType1", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RedPort_AngleValveType1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("RedPort_AngleValveType1", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RedPort_AngleValveType2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("RedPort_AngleValveType2", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RedPort_AngleValveType3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("RedPort_AngleValveType3", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RedPort_BallValve() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("RedPort_BallValve", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RedPort_GateValveType1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("RedPort_GateValveType1", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RedPort_GateValveType2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("RedPort_GateValveType2", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RedPort_GlobeValveType1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("RedPort_GlobeValveType1", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RedPort_GlobeValveType2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("RedPort_GlobeValveType2", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RedPort_LiftCheckType2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("RedPort_LiftCheckType2", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RedPort_PlugType1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("RedPort_PlugType1", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Redport_PlugType2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("Redport_PlugType2", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RedPort_PlugType3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("RedPort_PlugType3", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RedPort_StopCheckType1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("RedPort_StopCheckType1", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RedPort_StopCheckType2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("RedPort_StopCheckType2", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RedPort_StopCheckType3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("RedPort_StopCheckType3", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RedPort_StopCheckType4() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("RedPort_StopCheckType4", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RedPort_StopCheckType5() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("RedPort_StopCheckType5", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RedPort_StopCheckType6() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("RedPort_StopCheckType6", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RenumberJunction() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("RenumberJunction", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RenumberPipe() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("RenumberPipe", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Replace() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("Replace", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property SaveAs() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("SaveAs", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Section_pipes() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("Section_pipes", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Shortcut() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("Shortcut", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Sizing_16x16_CandSets() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("Sizing_16x16_CandSets", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Sizing_16x16_Cost() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("Sizing_16x16_Cost", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Sizing_16x16_CostDBs() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("Sizing_16x16_CostDBs", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Sizing_16x16_Defined() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("Sizing_16x16_Defined", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Sizing_16x16_DesignCases() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("Sizing_16x16_DesignCases", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Sizing_16x16_DesignReq() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("Sizing_16x16_DesignReq", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Sizing_16x16_LockAll() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("Sizing_16x16_LockAll", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Sizing_16x16_Locked() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("Sizing_16x16_Locked", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Sizing_16x16_Method() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("Sizing_16x16_Method", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Sizing_16x16_Objective() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("Sizing_16x16_Objective", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Sizing_16x16_ShowStatus() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("Sizing_16x16_ShowStatus", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Sizing_16x16_Size() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("Sizing_16x16_Size", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Sizing_16x16_SizeCost() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("Sizing_16x16_SizeCost", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Sizing_16x16_Undefined() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("Sizing_16x16_Undefined", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Sizing_16x16_Unlocked() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("Sizing_16x16_Unlocked", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Sizing_18x18_UnlockAll() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("Sizing_18x18_UnlockAll", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Sizing_19x19_Cancel() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("Sizing_19x19_Cancel", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Sizing_19x19_CancelHover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("Sizing_19x19_CancelHover", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Sizing_60x60_CostOnly() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("Sizing_60x60_CostOnly", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Sizing_60x60_CostOnly_PipeFluidWeight() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("Sizing_60x60_CostOnly_PipeFluidWeight", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Sizing_60x60_CostOnly_PipeWeight() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("Sizing_60x60_CostOnly_PipeWeight", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Sizing_60x60_CostOnly_SArea() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("Sizing_60x60_CostOnly_SArea", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Sizing_60x60_CostOnly_Volume() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("Sizing_60x60_CostOnly_Volume", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Sizing_60x60_NoSizing() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("Sizing_60x60_NoSizing", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Sizing_60x60_NoSizing_PipeFluidWeight() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("Sizing_60x60_NoSizing_PipeFluidWeight", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Sizing_60x60_NoSizing_PipeWeight() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("Sizing_60x60_NoSizing_PipeWeight", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Sizing_60x60_NoSizing_SArea() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("Sizing_60x60_NoSizing_SArea", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Sizing_60x60_NoSizing_Volume() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("Sizing_60x60_NoSizing_Volume", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Sizing_60x60_SizingOn() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("Sizing_60x60_SizingOn", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Sizing_60x60_SizingOn_PipeFluidWeight() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("Sizing_60x60_SizingOn_PipeFluidWeight", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Sizing_60x60_SizingOn_PipeWeight() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("Sizing_60x60_SizingOn_PipeWeight", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Sizing_60x60_SizingOn_SArea() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("Sizing_60x60_SizingOn_SArea", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Sizing_60x60_SizingOn_Volume() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.CodeBase.My.Resources.Resources.ResourceManager.GetObject("Sizing_60x60_SizingOn_Volume", Global.CodeBase.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
