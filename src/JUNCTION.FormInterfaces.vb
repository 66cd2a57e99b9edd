' Declares the interfaces that shared junction code uses to reach a junction window's controls and
' settings without knowing the form's class. Option Compare Text makes string comparisons in this
' file case-insensitive. LoadCommonJctData takes an iCommonJunctionForm, reads the junction
' through cFormJCTObj, and fills that form's elevation, initial condition, special condition,
' icon, display and notes controls. The other three interfaces cover the curve graph, the
' transient and event tabs, and the loss multiplier grid. Some names, such as cFormJCTObj and
' cLBL_ConnectedPipe_Upstream, appear in more than one interface.
Option Compare Text

Partial Module JUNCTION
    ''' <summary>
    ''' Exposes a junction window's input controls so shared setup and editing code can work with
    ''' any junction form without knowing its concrete type.
    ''' </summary>
    Friend Interface iCommonJunctionForm
        ''' <summary>
        ''' The junction whose stored values LoadCommonJctData copies into this form's controls. Its
        ''' JctType decides which controls are filled and which tab index cTab_Specs gets.
        ''' </summary>
        ReadOnly Property cFormJCTObj() As CJctCommon
        ReadOnly Property cLBL_ConnectedPipe_Upstream() As Label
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
        ReadOnly Property cCMB_ElevationUnits() As AFTComboBox
        ''' <summary>
        ''' LoadCommonJctData sets this only for junction types outside its elevation-modeled list.
        ''' It is checked when no second elevation is used; otherwise it is unchecked and
        ''' cTXT_ElevationOut shows ElevationOut.
        ''' </summary>
        ReadOnly Property cCHK_ElevationSame() As CheckBox
        ReadOnly Property cTXT_InitialPressure() As TextBox
        ''' <summary>
        ''' For junction types other than 2 and 4, LoadCommonJctData fills this with pressure units
        ''' through LoadInitialPressureUnits with index 1. cTXT_InitialPressure gets a value only
        ''' when the stored units match an entry.
        ''' </summary>
        ReadOnly Property cCMB_InitialPressureUnits() As AFTComboBox
        ''' <summary>
        ''' Without heat transfer modeled, LoadCommonJctData disables this text box together with
        ''' its units combo and cLBL_InitialTemperature.
        ''' </summary>
        ReadOnly Property cTXT_InitialTemperature() As TextBox
        ReadOnly Property cCMB_InitialTemperatureUnits() As AFTComboBox
        ReadOnly Property cTXT_ElevationOut() As TextBox
        ''' <summary>
        ''' LoadCommonJctData refills this with entries from 200% down to 25%, each carrying its
        ''' percentage as the value. The stored ImageSize is then found by that value.
        ''' </summary>
        ReadOnly Property cCMB_IconSize() As AFTComboBox
        ReadOnly Property cTXT_Notes() As TextBox
        ''' <summary>
        ''' Unless SettingOptimizationList is set, LoadCommonJctData gives this tab TabIndex 1 for
        ''' junction type 2 and 0 for every other type. CheckNotesOnTab is passed this tab together
        ''' with the notes text.
        ''' </summary>
        ReadOnly Property cTab_Specs() As RENVEVIATabPage
        ReadOnly Property cLBL_InitialTemperature() As Label
        ''' <summary>
        ''' LoadCommonJctData sets this check box and cCHK_DisplayName from the junction's
        ''' ShowNameNum code.
        ''' </summary>
        ReadOnly Property cCHK_DisplayNumber() As CheckBox
        ReadOnly Property cCHK_DisplayName() As CheckBox

        ReadOnly Property cIMG_Icon() As PictureBox
        ReadOnly Property cFRM_Icon() As GroupBox
        ''' <summary>
        ''' When ImageSize is not negative, LoadCommonJctData leaves this check box unchecked and
        ''' enables cLBL_IconSize and cCMB_IconSize. It never disables them.
        ''' </summary>
        ReadOnly Property cCHK_DefaultIconSize() As CheckBox
        ReadOnly Property cLBL_IconSize() As Label
        ''' <summary>
        ''' Filled only for junction types where JctUsesDesignFactor returns true.
        ''' </summary>
        ReadOnly Property cTXT_DesignFactorJct() As TextBox
        ReadOnly Property cOPT_InitialPressureHead() As RadioButton
        ReadOnly Property cOPT_InitialPressurePressure() As RadioButton
        ''' <summary>
        ''' LoadCommonJctData checks one of these three options from TransientSpecialCondition.
        ''' Values below None, and values it does not match, leave all three as they are.
        ''' </summary>
        ReadOnly Property cOPT_ApplyTransientNone() As RadioButton
        ReadOnly Property cOPT_ApplyTransientIgnore() As RadioButton
        ReadOnly Property cOPT_ApplyTransientInfinitePipe() As RadioButton
        ''' <summary>
        ''' Alt1 and Alt2 stand for different conditions depending on the junction type.
        ''' LoadCommonJctData maps code 2 to Alt1 only for type 21, and to Alt2 for other types.
        ''' </summary>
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
        ReadOnly Property cCMB_Name() As AFTComboBox
        Property cFormUsage() As GlobalMod.specwinUsageEnum
        Property cRawDataFileName() As String
        ReadOnly Property cCMB_CustomList() As AFTComboBox
        ReadOnly Property cCMB_BaseAreaType() As AFTComboBox
        ReadOnly Property cTXT_UserBaseArea() As TextBox
        ReadOnly Property cCMB_UserBaseAreaUnits() As AFTComboBox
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
        ''' <summary>
        ''' Groups the curve graph with its loss model frame, equation image, axis limit text box,
        ''' update button and constants grid.
        ''' </summary>
        ReadOnly Property cGRA_Curve() As RENVEVIAGraph
        ''' <summary>
        ''' Writable, so callers can swap the whole data set object and not just edit it.
        ''' </summary>
        Property cTempRawDataObj() As CRawDataSet

        ReadOnly Property cFRM_LossModel() As GroupBox
        ReadOnly Property cIMG_Equation() As PictureBox
        ReadOnly Property cTXT_MaxAxisValue() As TextBox
        ReadOnly Property cBTN_UpdateGraph() As Button
        ''' <summary>
        ''' Visual Basic names are case-insensitive, so this member has the same name as cFormJCTObj
        ''' in the other two interfaces.
        ''' </summary>
        ReadOnly Property cFormJctObj() As CJctCommon
        ReadOnly Property cGRD_Constants() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic

    End Interface
    ''' <summary>
    ''' Exposes a junction window's transient and event controls so shared transient setup and editing
    ''' code can work with any junction form that has them.
    ''' </summary>
    Friend Interface iCommonJunctionTransientform
        ''' <summary>
        ''' Most members come in pairs that differ only by suffix: FirstTransient and
        ''' SecondTransient, ClosingTransient and OpeningTransient, or FirstEvent and SecondEvent.
        ''' Each pair has a matching panel, tab page, grid and buttons.
        ''' </summary>
        ReadOnly Property cBTN_EditFailureTransGrid_ClosingTransient() As Button
        ReadOnly Property cBTN_EditFailureTransGrid_OpeningTransient() As Button
        ReadOnly Property cBTN_EditTransGrid_FirstTransient() As Button
        ReadOnly Property cBTN_EditTransGrid_SecondTransient() As Button
        ReadOnly Property cBTN_ShowFailureGraph_ClosingTransient() As Button
        ReadOnly Property cBTN_ShowFailureGraph_OpeningTransient() As Button
        ReadOnly Property cBTN_ShowGraph_FirstTransient() As Button
        ReadOnly Property cBTN_ShowGraph_SecondTransient() As Button
        ReadOnly Property cCHK_RepeatTransient_FirstTransient() As CheckBox
        ReadOnly Property cCHK_RepeatTransient_SecondTransient() As CheckBox
        ReadOnly Property cCMB_EventFirstLocation_FirstEvent() As AFTComboBox
        ReadOnly Property cCMB_EventFirstLocation_SecondEvent() As AFTComboBox
        ReadOnly Property cCMB_EventFirstObject_FirstEvent() As AFTComboBox
        ReadOnly Property cCMB_EventFirstObject_SecondEvent() As AFTComboBox
        ReadOnly Property cCMB_EventOperator_FirstEvent() As AFTComboBox
        ReadOnly Property cCMB_EventOperator_SecondEvent() As AFTComboBox
        ReadOnly Property cCMB_EventParameter_FirstEvent() As AFTComboBox
        ReadOnly Property cCMB_EventParameter_SecondEvent() As AFTComboBox
        ReadOnly Property cCMB_EventSecondLocation_FirstEvent() As AFTComboBox
        ReadOnly Property cCMB_EventSecondLocation_SecondEvent() As AFTComboBox
        ReadOnly Property cCMB_EventSecondObject_FirstEvent() As AFTComboBox
        ReadOnly Property cCMB_EventSecondObject_SecondEvent() As AFTComboBox
        ReadOnly Property cCMB_EventValueUnits_FirstEvent() As AFTComboBox
        ReadOnly Property cCMB_EventValueUnits_SecondEvent() As AFTComboBox
        ReadOnly Property cCMB_TransientModel() As AFTComboBox
        ''' <summary>
        ''' The same name and type as in iCommonJunctionForm. In Visual Basic, one property of a
        ''' form can implement both through a single Implements clause.
        ''' </summary>
        ReadOnly Property cFormJCTObj() As CJctCommon
        ReadOnly Property cFRM_EventTab_First() As Panel
        ReadOnly Property cFRM_EventTab_Second() As Panel
        ReadOnly Property cFRM_FailureTransientTab_ClosingTransient() As Panel
        ReadOnly Property cFRM_FailureTransientTab_OpeningTransient() As Panel
        ReadOnly Property cFRM_TransientTab_FirstTransient() As Panel
        ReadOnly Property cFRM_TransientTab_SecondTransient() As Panel
        ReadOnly Property cGRD_FailureTransientData_ClosingTransient() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        ReadOnly Property cGRD_FailureTransientData_OpeningTransient() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        ReadOnly Property cGRD_TransientData_FirstTransient() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        ReadOnly Property cGRD_TransientData_SecondTransient() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        ReadOnly Property cLBL_ConnectedPipe_Upstream() As Label
        ReadOnly Property cLBL_EventFirstObject_FirstEvent() As Label
        ReadOnly Property cLBL_EventFirstObject_SecondEvent() As Label
        ReadOnly Property cLBL_EventParameter_FirstEvent() As Label
        ReadOnly Property cLBL_EventParameter_SecondEvent() As Label
        ReadOnly Property cLBL_EventSecondObject_FirstEvent() As Label
        ReadOnly Property cLBL_EventSecondObject_SecondEvent() As Label
        ReadOnly Property cLBL_EventValue_FirstEvent() As Label
        ReadOnly Property cLBL_EventValue_SecondEvent() As Label
        ReadOnly Property cLBL_Operator_FirstEvent() As Label
        ReadOnly Property cLBL_Operator_SecondEvent() As Label
        ReadOnly Property cOPT_AbsoluteTransient_Absolute() As RadioButton
        ReadOnly Property cOPT_AbsoluteTransient_Relative() As RadioButton
        ReadOnly Property cOPT_AbsoluteTransientFailure_Absolute() As RadioButton
        ReadOnly Property cOPT_AbsoluteTransientFailure_Relative() As RadioButton
        ''' <summary>
        ''' These transient options are separate from the cOPT_ApplyTransient members of
        ''' iCommonJunctionForm, which LoadCommonJctData sets. The third option here is
        ''' NoReflections, not InfinitePipe.
        ''' </summary>
        ReadOnly Property cOPT_ApplyTransient_Ignore() As RadioButton
        ReadOnly Property cOPT_ApplyTransient_None() As RadioButton
        ReadOnly Property cOPT_ApplyTransient_NoReflections() As RadioButton
        ''' <summary>
        ''' Four ways to start the transient: a single event, a time, and two dual-event modes,
        ''' sequential or cyclic.
        ''' </summary>
        ReadOnly Property cOPT_StartTransient_DualCyclic() As RadioButton
        ReadOnly Property cOPT_StartTransient_DualSequential() As RadioButton
        ReadOnly Property cOPT_StartTransient_Single() As RadioButton
        ReadOnly Property cOPT_StartTransient_Time() As RadioButton
        ReadOnly Property cTAB_Event_FirstEvent() As RENVEVIATabPage
        ReadOnly Property cTAB_Event_SecondEvent() As RENVEVIATabPage
        ReadOnly Property cTAB_FailureTransientData_ClosingTransient() As RENVEVIATabPage
        ReadOnly Property cTAB_FailureTransientData_OpeningTransient() As RENVEVIATabPage
        ReadOnly Property cTAB_TransientData_FirstTransient() As RENVEVIATabPage
        ReadOnly Property cTAB_TransientData_SecondTransient() As RENVEVIATabPage
        ReadOnly Property cTXT_EventValue_FirstEvent() As TextBox
        ReadOnly Property cTXT_EventValue_SecondEvent() As TextBox
    End Interface
    ''' <summary>
    ''' Holds the loss multiplier grid, an optional colour label and a diameter units combo for
    ''' windows that support optimization.
    ''' </summary>
    Friend Interface iSpecWinOptimization
        ReadOnly Property cGRD_LossMultiplier() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        ''' <summary>
        ''' These are writable, unlike the other label and combo accessors, so callers may replace
        ''' the control reference itself.
        ''' </summary>
        Property cLBL_OptionalColor() As Label
        Property cCMB_MultiplierDiameterUnits() As AFTComboBox
        ''' <summary>
        ''' Read-write here, but ReadOnly in iCommonJunctionForm and iCommonJunctionTransientform.
        ''' </summary>
        Property cLBL_ConnectedPipe_Upstream() As Label
    End Interface

End Module
