Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    Partial Friend Module Resources
        
        '''<summary>
        '''  looks Up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eqNPSPR_N() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eqNPSPR_N", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property eqPOWER_M() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eqPOWER_M", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property eqPOWER_Q() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eqPOWER_Q", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property eqPR_M() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eqPR_M", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property eqPR_Q() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eqPR_Q", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property eqPV_T() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eqPV_T", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property eqQR_M() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eqQR_M", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property eqQR_Q() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eqQR_Q", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property eqRHO_S() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eqRHO_S", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property eqRHO_T() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eqRHO_T", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property eqXY_CV_H() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eqXY_CV_H", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property eqXY_CV_P() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eqXY_CV_P", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property eqXY_DH_M() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eqXY_DH_M", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property eqXY_DH_Q() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eqXY_DH_Q", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property eqXY_DH_R() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eqXY_DH_R", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property eqXY_DH_V() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eqXY_DH_V", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property eqXY_DP_M() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eqXY_DP_M", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property eqXY_DP_Q() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eqXY_DP_Q", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property eqXY_DP_R() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eqXY_DP_R", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property eqXY_DP_V() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eqXY_DP_V", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property eqXY_EFF_M() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eqXY_EFF_M", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property eqXY_EFF_Q() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eqXY_EFF_Q", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property eqXY_NPSH_M() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eqXY_NPSH_M", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property eqXY_NPSH_Q() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eqXY_NPSH_Q", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property eqXY_NPSP_M() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eqXY_NPSP_M", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property eqXY_NPSP_Q() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eqXY_NPSP_Q", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property eqXY_PR_M() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eqXY_PR_M", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property eqXY_PR_Q() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eqXY_PR_Q", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property fADDLOSS_AC_CONTR() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fADDLOSS_AC_CONTR", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property fADDLOSS_AC_CONTRTOPIPE() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fADDLOSS_AC_CONTRTOPIPE", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property fADDLOSS_AC_EXPAN() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fADDLOSS_AC_EXPAN", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property fADDLOSS_AC_EXPANTOPIPE() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fADDLOSS_AC_EXPANTOPIPE", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property fADDLOSS_BENDS_MITRE() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fADDLOSS_BENDS_MITRE", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property fADDLOSS_BENDS_SMOOTH() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fADDLOSS_BENDS_SMOOTH", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property fADDLOSS_BENDS_STANDARD() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fADDLOSS_BENDS_STANDARD", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property fADDLOSS_CHKVALVE_LIFT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fADDLOSS_CHKVALVE_LIFT", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property fADDLOSS_CHKVALVE_STOPCHK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fADDLOSS_CHKVALVE_STOPCHK", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property fADDLOSS_CHKVALVE_SWING() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fADDLOSS_CHKVALVE_SWING", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property fADDLOSS_CHKVALVE_TILTINGDISC() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fADDLOSS_CHKVALVE_TILTINGDISC", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property fADDLOSS_ENTRANCE() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fADDLOSS_ENTRANCE", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property fADDLOSS_EXIT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fADDLOSS_EXIT", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property fADDLOSS_ORIFICE_LONG() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fADDLOSS_ORIFICE_LONG", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property fADDLOSS_ORIFICE_SHORT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fADDLOSS_ORIFICE_SHORT", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property fADDLOSS_OTHER_BRANCHTEE() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fADDLOSS_OTHER_BRANCHTEE", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property fADDLOSS_OTHER_FLOMETER_DALLTUBE() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fADDLOSS_OTHER_FLOMETER_DALLTUBE", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property fADDLOSS_OTHER_FLOMETER_NOZZLE() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fADDLOSS_OTHER_FLOMETER_NOZZLE", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property fADDLOSS_OTHER_FLOMETER_ORIFICE() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fADDLOSS_OTHER_FLOMETER_ORIFICE", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property fADDLOSS_OTHER_FLOMETER_VENTURI() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fADDLOSS_OTHER_FLOMETER_VENTURI", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property fADDLOSS_OTHER_HONEYCOMB() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fADDLOSS_OTHER_HONEYCOMB", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property fADDLOSS_OTHER_SCREEN() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fADDLOSS_OTHER_SCREEN", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property fADDLOSS_OTHER_THRUTEE() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fADDLOSS_OTHER_THRUTEE", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property fADDLOSS_VALVE_ANGLE() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fADDLOSS_VALVE_ANGLE", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property fADDLOSS_VALVE_BALL() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fADDLOSS_VALVE_BALL", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property fADDLOSS_VALVE_BUTTERFLY() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fADDLOSS_VALVE_BUTTERFLY", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property fADDLOSS_VALVE_CYLINDRICAL() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fADDLOSS_VALVE_CYLINDRICAL", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property fADDLOSS_VALVE_GATE() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fADDLOSS_VALVE_GATE", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property fADDLOSS_VALVE_GLOBE() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fADDLOSS_VALVE_GLOBE", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property fADDLOSS_VALVE_PLUG() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fADDLOSS_VALVE_PLUG", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property fADDLOSS_VALVE_POPPET() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fADDLOSS_VALVE_POPPET", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property fADDLOSS_VALVE_THREEWAY() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fADDLOSS_VALVE_THREEWAY", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Fan_Blade_5() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Fan_Blade_5", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FiniteClosed_LiquidLevelFromDatum_PipeDepth() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FiniteClosed_LiquidLevelFromDatum_PipeDepth", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FiniteClosed_LiquidLevelFromDatum_PipeElevation() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FiniteClosed_LiquidLevelFromDatum_PipeElevation", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FiniteClosed_LiquidLevelFromTankBottom_PipeDepth() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FiniteClosed_LiquidLevelFromTankBottom_PipeDepth", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FiniteClosed_LiquidLevelFromTankBottom_PipeElevation() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FiniteClosed_LiquidLevelFromTankBottom_PipeElevation", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FiniteClosed_VariableArea() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FiniteClosed_VariableArea", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FiniteOpen_LiquidLevelFromDatum_PipeDepth() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FiniteOpen_LiquidLevelFromDatum_PipeDepth", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FiniteOpen_LiquidLevelFromDatum_PipeElevation() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FiniteOpen_LiquidLevelFromDatum_PipeElevation", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FiniteOpen_LiquidLevelFromTankBottom_Pipe_Depth() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FiniteOpen_LiquidLevelFromTankBottom_Pipe_Depth", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FiniteOpen_LiquidLevelFromTankBottom_PipeElevation() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FiniteOpen_LiquidLevelFromTankBottom_PipeElevation", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FiniteOpen_VariableArea() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FiniteOpen_VariableArea", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Gears_Meshed_Gold() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Gears_Meshed_Gold", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GraphFMTColorsIcon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GraphFMTColorsIcon", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GraphFMTFontIcon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GraphFMTFontIcon", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GraphFMTLegendIcon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GraphFMTLegendIcon", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GraphFMTScaleIcon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GraphFMTScaleIcon", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GraphFMTTitleIcon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GraphFMTTitleIcon", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GraphForces32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GraphForces32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GraphGradeline32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GraphGradeline32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GraphPFA32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GraphPFA32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GraphProfile32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GraphProfile32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GraphPVS32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GraphPVS32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GraphSolutions32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GraphSolutions32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GraphSSL32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GraphSSL32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
