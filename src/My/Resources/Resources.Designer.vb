Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Partial Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("CodeBase.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property _16x16_Analysis_Setup() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_16x16_Analysis_Setup", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property AddLoss_AreaChange00() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AddLoss_AreaChange00", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property AddLoss_AreaChange01() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AddLoss_AreaChange01", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property AddLoss_AreaChange02() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AddLoss_AreaChange02", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property AddLoss_AreaChange03() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AddLoss_AreaChange03", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property renvevia_16x16_Compare() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("renvevia_16x16_Compare", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property renvevia_16x16_CompareEdit() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("renvevia_16x16_CompareEdit", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property renvevia_16x16_Filter() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("renvevia_16x16_Filter", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property renvevia_16x16_FilterOff() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("renvevia_16x16_FilterOff", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RENVEVIA_2CLR_EVF() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RENVEVIA_2CLR_EVF", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property renvevia_64x64_TeeAreaChange() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("renvevia_64x64_TeeAreaChange", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property renvevia_64x64_TeeRound() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("renvevia_64x64_TeeRound", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property renvevia_64x64_TeeSharp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("renvevia_64x64_TeeSharp", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property renvevia_64x64_Wye() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("renvevia_64x64_Wye", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RENVEVIA_Arrow_64x64_ico() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("RENVEVIA_Arrow_64x64_ico", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property RENVEVIA_Arrow_64x64_png() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RENVEVIA_Arrow_64x64_png", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RENVEVIA_Arrow_SplashScreen() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RENVEVIA_Arrow_SplashScreen", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RENVEVIA_Fathom_64x64_ico() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("RENVEVIA_Fathom_64x64_ico", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property RENVEVIA_Fathom_64x64_png() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RENVEVIA_Fathom_64x64_png", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RENVEVIA_Fathom_SplashScreen() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RENVEVIA_Fathom_SplashScreen", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RENVEVIA_Fathom_Student_SplashScreen() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RENVEVIA_Fathom_Student_SplashScreen", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RENVEVIA_FathomStudent_64x64_ico() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("RENVEVIA_FathomStudent_64x64_ico", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property RENVEVIA_FathomStudent_64x64_png() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RENVEVIA_FathomStudent_64x64_png", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RENVEVIA_Header_Arrow() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RENVEVIA_Header_Arrow", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RENVEVIA_Header_Arrow_Demo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RENVEVIA_Header_Arrow_Demo", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RENVEVIA_Header_Fathom() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RENVEVIA_Header_Fathom", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RENVEVIA_Header_Fathom_Demo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RENVEVIA_Header_Fathom_Demo", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RENVEVIA_Header_Fathom_Student() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RENVEVIA_Header_Fathom_Student", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RENVEVIA_Header_Impulse_01() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RENVEVIA_Header_Impulse_01", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RENVEVIA_Header_Impulse_Demo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RENVEVIA_Header_Impulse_Demo", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RENVEVIA_Header_XStream() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RENVEVIA_Header_XStream", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RENVEVIA_Header_xStream1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RENVEVIA_Header_xStream1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RENVEVIA_Impulse_64x64_ico() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("RENVEVIA_Impulse_64x64_ico", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property RENVEVIA_Impulse_64x64_png() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RENVEVIA_Impulse_64x64_png", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RENVEVIA_Impulse_SplashScreen() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RENVEVIA_Impulse_SplashScreen", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RENVEVIA_OPAND() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RENVEVIA_OPAND", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RENVEVIA_OPNOT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RENVEVIA_OPNOT", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RENVEVIA_OPOR() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RENVEVIA_OPOR", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RENVEVIA_SplashScreen_2020_xStream() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RENVEVIA_SplashScreen_2020_xStream", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RENVEVIA_XStream_64x64_ico() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("RENVEVIA_XStream_64x64_ico", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property RENVEVIA_XStream_64x64_png() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RENVEVIA_XStream_64x64_png", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RENVEVIA_XStream_SplashScreen() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RENVEVIA_XStream_SplashScreen", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property renvevia16_Activity_Go_To_Selected() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("renvevia16_Activity_Go_To_Selected", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property renvevia16_Align9BottomCenter() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("renvevia16_Align9BottomCenter", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property renvevia16_Align9BottomLeft() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("renvevia16_Align9BottomLeft", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property renvevia16_Align9BottomRight() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("renvevia16_Align9BottomRight", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property renvevia16_Align9MiddleCenter() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("renvevia16_Align9MiddleCenter", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property renvevia16_Align9MiddleLeft() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("renvevia16_Align9MiddleLeft", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property renvevia16_Align9MiddleRight() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("renvevia16_Align9MiddleRight", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property renvevia16_Align9None() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("renvevia16_Align9None", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property renvevia16_Align9TopCenter() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("renvevia16_Align9TopCenter", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property renvevia16_Align9TopLeft() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("renvevia16_Align9TopLeft", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property renvevia16_Align9TopRight() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("renvevia16_Align9TopRight", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property renvevia16_animationPause() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("renvevia16_animationPause", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property renvevia16_animationPlay() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("renvevia16_animationPlay", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property renvevia16_animationRecord() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("renvevia16_animationRecord", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property renvevia16_animationRecordOn() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("renvevia16_animationRecordOn", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property renvevia16_animationStop() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("renvevia16_animationStop", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property renvevia16_annotation_edit() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("renvevia16_annotation_edit", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property renvevia16_application_side_list() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("renvevia16_application_side_list", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property renvevia16_application_view_list() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("renvevia16_application_view_list", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property renvevia16_Arrow_Blue_Right_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("renvevia16_Arrow_Blue_Right_2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property renvevia16_Arrowbluedown() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("renvevia16_Arrowbluedown", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property renvevia16_Arrowblueup() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("renvevia16_Arrowblueup", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property renvevia16_ArrowDown_dia() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("renvevia16_ArrowDown_dia", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property renvevia16_arrowup_dia() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("renvevia16_arrowup_dia", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property renvevia16_Button_Green_Circular() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("renvevia16_Button_Green_Circular", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property renvevia16_Calculator() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("renvevia16_Calculator", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property renvevia16_cancel() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("renvevia16_cancel", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property renvevia16_Cell_Format_As_Table() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("renvevia16_Cell_Format_As_Table", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property renvevia16_Cell_Rules_Grid_Overlay() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("renvevia16_Cell_Rules_Grid_Overlay", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property renvevia16_Chart() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("renvevia16_Chart", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property renvevia16_chart_bar_add() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("renvevia16_chart_bar_add", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property renvevia16_chart_bar_edit() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("renvevia16_chart_bar_edit", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property renvevia16_chart_curve() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("renvevia16_chart_curve", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property renvevia16_chart_curve_edit() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("renvevia16_chart_curve_edit", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property renvevia16_chart_line() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("renvevia16_chart_line", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property renvevia16_chart_line_edit() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("renvevia16_chart_line_edit", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property renvevia16_chart_organisation() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("renvevia16_chart_organisation", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property renvevia16_chart_organisation_add() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("renvevia16_chart_organisation_add", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property renvevia16_chart_organisation_add2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("renvevia16_chart_organisation_add2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property renvevia16_chart_organisation_add3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("renvevia16_chart_organisation_add3", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property renvevia16_chart_organisation_delete() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("renvevia16_chart_organisation_delete", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property renvevia16_Chart_Point() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("renvevia16_Chart_Point", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

    End Module
End Namespace
