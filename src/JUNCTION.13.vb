Option Compare Text

Partial Module JUNCTION
    ''' <summary>
    ''' Exposes a junction window's input controls so shared setup and editing code can work with
    ''' any junction form without knowing its concrete type.
    ''' </summary>
    Friend Interface iCommonJunctionForm
        Sub cSetupFormBeforeLoad()
        ''' <summary>
        ''' ByRef lets the implementation change the caller's index variable.
        ''' </summary>
        Sub cShowCustomJctEdit(ByRef CustomIndex As Integer)

        ''' <summary>
        ''' Control accessors are ReadOnly: callers can read and edit the controls but cannot swap
        ''' in a different control.
        ''' </summary>
        ReadOnly Property cTXT_Elevation() As TextBox
        ReadOnly Property cCMB_ElevationUnits() As RENVEVIAComboBox
        ReadOnly Property cCHK_ElevationSame() As CheckBox
        ReadOnly Property cTXT_InitialPressure() As TextBox
        ReadOnly Property cCMB_InitialPressureUnits() As RENVEVIAComboBox
        ReadOnly Property cTXT_InitialTemperature() As TextBox
        ReadOnly Property cCMB_InitialTemperatureUnits() As RENVEVIAComboBox
        ReadOnly Property cTXT_ElevationOut() As TextBox
        ReadOnly Property cCMB_IconSize() As RENVEVIAComboBox
        ReadOnly Property cTXT_Notes() As TextBox
        ReadOnly Property cTab_Specs() As WeltaRenPage
        ReadOnly Property cLBL_InitialTemperature() As Label
        ReadOnly Property cCHK_DisplayNumber() As CheckBox
        ReadOnly Property cCHK_DisplayName() As CheckBox

        ReadOnly Property cIMG_Icon() As PictureBox
        ReadOnly Property cFRM_Icon() As GroupBox
        ReadOnly Property cCHK_DefaultIconSize() As CheckBox
        ReadOnly Property cLBL_IconSize() As Label
        ReadOnly Property cTXT_DesignFactorJct() As TextBox
        ReadOnly Property cOPT_InitialPressureHead() As RadioButton
        ReadOnly Property cOPT_InitialPressurePressure() As RadioButton
        ReadOnly Property cOPT_ApplyTransientNone() As RadioButton
        ReadOnly Property cOPT_ApplyTransientIgnore() As RadioButton
        ReadOnly Property cOPT_ApplyTransientInfinitePipe() As RadioButton
        ReadOnly Property cOPT_SpecialCondition_None() As RadioButton
        ReadOnly Property cOPT_SpecialCondition_Alt1() As RadioButton
        ReadOnly Property cOPT_SpecialCondition_Alt2() As RadioButton

        ''' <summary>
        ''' Unlike the control accessors, these index properties are writable, so shared code can
        ''' set them on the form.
        ''' </summary>
        Property cJumpToPipeIndex() As Integer
        Property cJumpToJctIndex() As Integer

        ReadOnly Property cTXT_JctNumber() As TextBox
        Property cCurrentJctIndex() As Integer
        ReadOnly Property cCMB_Name() As RENVEVIAComboBox
        Property cFormUsage() As GlobalMod.specwinUsageEnum
        Property cRawDataFileName() As String
        ReadOnly Property cCMB_CustomList() As RENVEVIAComboBox
        ReadOnly Property cCMB_BaseAreaType() As RENVEVIAComboBox
        ReadOnly Property cTXT_UserBaseArea() As TextBox
        ReadOnly Property cCMB_UserBaseAreaUnits() As RENVEVIAComboBox
        ReadOnly Property cTXT_BaseArea() As TextBox

        ReadOnly Property cLBL_ConnectedPipe_Downstream() As Label


        ReadOnly Property cBTN_Constants() As Button
        ReadOnly Property cTXT_Loss() As TextBox
        ReadOnly Property cLBL_Loss() As Label
    End Interface
    ''' <summary>
    ''' A separate interface, so a window can implement the curve-graph members without implementing
    ''' optimization, and the reverse.
    ''' </summary>
    Friend Interface iSpecWinCurveData
        ReadOnly Property cGRA_Curve() As Northwoods.Go.RENVEVIAGraph
        ''' <summary>
        ''' Writable, so callers can swap the whole data set object and not just edit it.
        ''' </summary>
        Property cTempRawDataObj() As CRawDataSet

        ReadOnly Property cFRM_LossModel() As GroupBox
        ReadOnly Property cIMG_Equation() As PictureBox
        ReadOnly Property cTXT_MaxAxisValue() As TextBox
        ReadOnly Property cBTN_UpdateGraph() As Button
        ReadOnly Property cFormJctObj() As CJctCommon
        ReadOnly Property cGRD_Constants() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic

    End Interface
    Friend Interface iSpecWinOptimization
        ReadOnly Property cGRD_LossMultiplier() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        ''' <summary>
        ''' These are writable, unlike the other label and combo accessors, so callers may replace
        ''' the control reference itself.
        ''' </summary>
        Property cLBL_OptionalColor() As Label
        Property cCMB_MultiplierDiameterUnits() As RENVEVIAComboBox
        Property cLBL_ConnectedPipe_Upstream() As Label
    End Interface

End Module
