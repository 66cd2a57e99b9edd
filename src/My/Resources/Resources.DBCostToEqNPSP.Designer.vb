Option Strict On
Option Explicit On


Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    Partial Friend Module Resources

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property DB_Cost_Network() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("DB_Cost_Network", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property DB_Cost_User() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("DB_Cost_User", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property DB_Energy_AFT() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("DB_Energy_AFT", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property DB_Energy_Network() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("DB_Energy_Network", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property DB_Energy_User() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("DB_Energy_User", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property DB_Eng_AFT() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("DB_Eng_AFT", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property DB_Eng_Network() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("DB_Eng_Network", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property DB_Eng_User() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("DB_Eng_User", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property DB_PipeMat_AFT() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("DB_PipeMat_AFT", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property DB_PipeMatHeader() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("DB_PipeMatHeader", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property DesignAlertBlack() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DesignAlertBlack", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property DesignAlertBlack_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DesignAlertBlack_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property DesignAlertBlack_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DesignAlertBlack_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property DesignAlertBlackMulti() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DesignAlertBlackMulti", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property DesignAlertRed() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DesignAlertRed", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property DesignAlertRed_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DesignAlertRed_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property DesignAlertRed_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DesignAlertRed_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property DesignAlertRedMulti() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DesignAlertRedMulti", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property DockBottom() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DockBottom", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property DockTop() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DockTop", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property EEM_SM_COL_H() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EEM_SM_COL_H", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property EEM_SM_COL_HU() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EEM_SM_COL_HU", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property EEM_SM_COL_N() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EEM_SM_COL_N", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property EEM_SM_COL_TBL_H_GSC_Goals() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EEM_SM_COL_TBL_H_GSC_Goals", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property EEM_SM_COL_TBL_H_GSC_Variables() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EEM_SM_COL_TBL_H_GSC_Variables", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property EEM_SM_COL_TBL_HU_GSC_Goals() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EEM_SM_COL_TBL_HU_GSC_Goals", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property EEM_SM_COL_TBL_HU_GSC_Variables() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EEM_SM_COL_TBL_HU_GSC_Variables", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property EEM_SM_COL_TBL_N_GSC_Goals() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EEM_SM_COL_TBL_N_GSC_Goals", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property EEM_SM_COL_TBL_N_GSC_Variables() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EEM_SM_COL_TBL_N_GSC_Variables", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property EEM_SM_COL_TBL_U_GSC_Goals() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EEM_SM_COL_TBL_U_GSC_Goals", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property EEM_SM_COL_TBL_U_GSC_Variables() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EEM_SM_COL_TBL_U_GSC_Variables", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property EEM_SM_COL_U() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EEM_SM_COL_U", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property EEM_SM_GRAPH_H() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EEM_SM_GRAPH_H", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property EEM_SM_GRAPH_HU() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EEM_SM_GRAPH_HU", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property EEM_SM_GRAPH_N() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EEM_SM_GRAPH_N", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property EEM_SM_GRAPH_U() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EEM_SM_GRAPH_U", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property EEM_SM_ROW_H() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EEM_SM_ROW_H", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property EEM_SM_ROW_HU() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EEM_SM_ROW_HU", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property EEM_SM_ROW_N() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EEM_SM_ROW_N", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property EEM_SM_ROW_U() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EEM_SM_ROW_U", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property EEM_SM_SV_H() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EEM_SM_SV_H", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property EEM_SM_SV_HU() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EEM_SM_SV_HU", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property EEM_SM_SV_N() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EEM_SM_SV_N", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property EEM_SM_SV_ROW_H_GSC_Goals() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EEM_SM_SV_ROW_H_GSC_Goals", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property EEM_SM_SV_ROW_H_GSC_Variables() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EEM_SM_SV_ROW_H_GSC_Variables", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property EEM_SM_SV_ROW_HU_GSC_Goals() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EEM_SM_SV_ROW_HU_GSC_Goals", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property EEM_SM_SV_ROW_HU_GSC_Variables() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EEM_SM_SV_ROW_HU_GSC_Variables", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property EEM_SM_SV_ROW_N_GSC_Goals() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EEM_SM_SV_ROW_N_GSC_Goals", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property EEM_SM_SV_ROW_N_GSC_Variables() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EEM_SM_SV_ROW_N_GSC_Variables", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property EEM_SM_SV_ROW_U_GSC_Goals() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EEM_SM_SV_ROW_U_GSC_Goals", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property EEM_SM_SV_ROW_U_GSC_Variables() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EEM_SM_SV_ROW_U_GSC_Variables", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property EEM_SM_SV_U() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EEM_SM_SV_U", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property EEM_SM_TBL_H() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EEM_SM_TBL_H", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property EEM_SM_TBL_HU() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EEM_SM_TBL_HU", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property EEM_SM_TBL_N() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EEM_SM_TBL_N", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property EEM_SM_TBL_U() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EEM_SM_TBL_U", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eqCP_T() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eqCP_T", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eqCV_H() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eqCV_H", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eqCV_P() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eqCV_P", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eqDH_M() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eqDH_M", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eqDH_Q() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eqDH_Q", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eqDH_R() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eqDH_R", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eqDH_V() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eqDH_V", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eqDP_M() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eqDP_M", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eqDP_Q() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eqDP_Q", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eqDP_R() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eqDP_R", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eqDP_V() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eqDP_V", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eqEFF_M() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eqEFF_M", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eqEFF_Q() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eqEFF_Q", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eqK_M() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eqK_M", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eqK_Q() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eqK_Q", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eqK_R() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eqK_R", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eqK_T() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eqK_T", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eqK_V() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eqK_V", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eqMu_s() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eqMu_s", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eqMU_T() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eqMU_T", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Eqn_Kv_dH() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Eqn_Kv_dH", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Eqn_Kv_dP() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Eqn_Kv_dP", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Eqn_Kv_f_dH() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Eqn_Kv_f_dH", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Eqn_Kv_f_dP() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Eqn_Kv_f_dP", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eqNPSH_M() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eqNPSH_M", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eqNPSH_N() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eqNPSH_N", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eqNPSH_Q() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eqNPSH_Q", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eqNPSHR_N() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eqNPSHR_N", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eqNPSP_M() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eqNPSP_M", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eqNPSP_N() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eqNPSP_N", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eqNPSP_Q() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eqNPSP_Q", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
