Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    Partial Friend Module Resources

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Media_Controls_Pause() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Media_Controls_Pause", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Media_Controls_Play() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Media_Controls_Play", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property MoveItem() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MoveItem", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property MTL_AFTMaterial() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MTL_AFTMaterial", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property MTL_AFTSize() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MTL_AFTSize", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property MTL_AFTType() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MTL_AFTType", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property MTL_ExternalMaterial() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MTL_ExternalMaterial", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property MTL_ExternalSize() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MTL_ExternalSize", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property MTL_ExternalType() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MTL_ExternalType", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property MTL_LocalMaterial() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MTL_LocalMaterial", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property MTL_LocalSize() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MTL_LocalSize", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property MTL_LocalType() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MTL_LocalType", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property MTL_MasterMaterial() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MTL_MasterMaterial", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ocCost() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ocCost", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ocCostReport() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ocCostReport", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ocForce32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ocForce32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ocForces16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ocForces16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ocHEX() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ocHEX", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ocHEX32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ocHEX32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ocHEXTrans() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ocHEXTrans", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ocJct32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ocJct32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ocJctOutput() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ocJctOutput", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ocJctTrans() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ocJctTrans", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ocPipeHT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ocPipeHT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ocPipeOpt() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ocPipeOpt", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ocPipeOutput() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ocPipeOutput", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ocPipeTrans() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ocPipeTrans", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ocPumps() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ocPumps", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ocPumps32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ocPumps32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ocPumpTrans() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ocPumpTrans", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ocRes32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ocRes32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ocReservoirs() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ocReservoirs", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ocReservoirTrans() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ocReservoirTrans", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ocSlurryOutput() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ocSlurryOutput", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ocSlurryTrans() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ocSlurryTrans", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ocTank32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ocTank32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ocTankOutput() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ocTankOutput", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ocTankTrans() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ocTankTrans", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ocValve32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ocValve32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ocValves() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ocValves", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ocValveTrans() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ocValveTrans", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property OptSumry_EnergyCost() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("OptSumry_EnergyCost", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property OptSumry_Junction() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("OptSumry_Junction", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property OptSumry_Junction_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("OptSumry_Junction_2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property OptSumry_LinkedPipes() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("OptSumry_LinkedPipes", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property OptSumry_Pipe() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("OptSumry_Pipe", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property OptSumry_PipeCost() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("OptSumry_PipeCost", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property OrangeArrow_fwdw_21() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("OrangeArrow_fwdw_21", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Pipe_Slope_Angle() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Pipe_Slope_Angle", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pipe_vertical_B() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pipe_vertical_B", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pmpfrm_animStart() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pmpfrm_animStart", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pmpfrm_animStop() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pmpfrm_animStop", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pmpfrm_diagram_impellerFull() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pmpfrm_diagram_impellerFull", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pmpfrm_diagram_impellerTrim() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pmpfrm_diagram_impellerTrim", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pmpfrm_diagram_impellerTrimDash() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pmpfrm_diagram_impellerTrimDash", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pmpfrm_diagram_ValveDash() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pmpfrm_diagram_ValveDash", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pmpfrm_diagramBlank_306x123() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pmpfrm_diagramBlank_306x123", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pmpfrm_diagramImpellerCover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pmpfrm_diagramImpellerCover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pmpfrm_diagramPump() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pmpfrm_diagramPump", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pmpfrm_diagramPumpCover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pmpfrm_diagramPumpCover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pmpfrm_diagramRef() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pmpfrm_diagramRef", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pmpfrm_diagramRefActive() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pmpfrm_diagramRefActive", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pmpfrm_diagramReferenceDatum() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pmpfrm_diagramReferenceDatum", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pmpfrm_diagramRefUpperHead() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pmpfrm_diagramRefUpperHead", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pmpfrm_diagramRefUpperHeadActive() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pmpfrm_diagramRefUpperHeadActive", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pmpfrm_diagramRefUpperInlet() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pmpfrm_diagramRefUpperInlet", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pmpfrm_diagramRefUpperInletActive() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pmpfrm_diagramRefUpperInletActive", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pmpfrm_diagramRefUpperInletSub() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pmpfrm_diagramRefUpperInletSub", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pmpfrm_diagramRefUpperInletSubActive() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pmpfrm_diagramRefUpperInletSubActive", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pmpfrm_diagramRefUpperOutlet() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pmpfrm_diagramRefUpperOutlet", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pmpfrm_diagramRefUpperOutletActive() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pmpfrm_diagramRefUpperOutletActive", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pmpfrm_diagramSubGauge() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pmpfrm_diagramSubGauge", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pmpfrm_diagramSubGaugeActive() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pmpfrm_diagramSubGaugeActive", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pmpfrm_diagramSubHead() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pmpfrm_diagramSubHead", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pmpfrm_diagramSubmerged() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pmpfrm_diagramSubmerged", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pmpfrm_diagramSubmergedCover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pmpfrm_diagramSubmergedCover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pmpfrm_diagramSubShaft() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pmpfrm_diagramSubShaft", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pmpfrm_diagramSubShaftRot() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pmpfrm_diagramSubShaftRot", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pmpfrm_diagramSubValve() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pmpfrm_diagramSubValve", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pmpfrm_diagramSubValveDash() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pmpfrm_diagramSubValveDash", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pmpfrm_diagramTank() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pmpfrm_diagramTank", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pmpfrm_diagramTankDash() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pmpfrm_diagramTankDash", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pmpfrm_diagramValve() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pmpfrm_diagramValve", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pmpfrm_graph4Q() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pmpfrm_graph4Q", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pmpfrm_graphMC() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pmpfrm_graphMC", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pmpfrm_graphMCDeadhead() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pmpfrm_graphMCDeadhead", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pmpfrm_tipImpeller() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pmpfrm_tipImpeller", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pmpfrm_tipImpellerDiameter() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pmpfrm_tipImpellerDiameter", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pmpfrm_tipImpellerRatio() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pmpfrm_tipImpellerRatio", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pmpfrm_tipReverseFlowNo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pmpfrm_tipReverseFlowNo", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
