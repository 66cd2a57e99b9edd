' Exposes the control valve form's controls and state fields through the two shared junction form
' interfaces, so code written against those interfaces can read and drive this form without
' knowing its concrete type. Nearly every member is a pass-through getter that returns the form's
' own control or field, so callers work on the live controls and see each other's changes. Members
' not backed by a form field return a newly created control on each read, or an empty string for
' the raw data file name, so writes through them never reach the form. Several interface members
' resolve to the same control, and some map onto controls with different names, such as the specs
' tab onto the notes tab. The one private method works out whether rate limits may be set, from
' the loss option, the valve type and the failure actions.
Partial Class ControlValveForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iCommonJunctionTransientform

    ''' <summary>
    ''' Interface entry point that forwards straight to the form's own SetupFormBeforeLoad, so
    ''' shared junction code triggers this form's setup without knowing its type; any change to the
    ''' setup belongs in that method rather than here.
    ''' </summary>
    Public Overloads Sub cSetupFormBeforeLoad() Implements JUNCTION.iCommonJunctionForm.cSetupFormBeforeLoad
        SetupFormBeforeLoad()
    End Sub

    ''' <summary>
    ''' Backed by the form's JumpToPipeIndex field, so the interface and the form's own code read
    ''' and write one value; the setter stores whatever integer it is given, with no range check.
    ''' </summary>
    Public Property cJumpToPipeIndex() As Integer Implements JUNCTION.iCommonJunctionForm.cJumpToPipeIndex
        Get
            Return JumpToPipeIndex
        End Get
        Set(value As Integer)
            ' Stored unchanged, so a negative or out-of-range index set here is what the form
            ' later reads.
            JumpToPipeIndex = value
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as the pipe index, backed by JumpToJctIndex; no validation happens on either
    ''' get or set.
    ''' </summary>
    Public Property cJumpToJctIndex() As Integer Implements JUNCTION.iCommonJunctionForm.cJumpToJctIndex
        Get
            Return JumpToJctIndex
        End Get
        Set(value As Integer)
            JumpToJctIndex = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the form's live combo box object, so items added or a selection made through the
    ''' interface appear directly on this form.
    ''' </summary>
    Public ReadOnly Property cCMB_CustomList() As CodeBase.AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_CustomList
        Get
            Return CMB_CustomList
        End Get
    End Property

    Public ReadOnly Property cCMB_Name() As CodeBase.AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_Name
        Get
            Return CMB_Name
        End Get
    End Property

    ''' <summary>
    ''' Backed by CurrentJctIndex; whichever index shared code assigns is the one the form's own
    ''' code reads afterwards, because both go through the same field.
    ''' </summary>
    Public Property cCurrentJctIndex() As Integer Implements JUNCTION.iCommonJunctionForm.cCurrentJctIndex
        Get
            Return CurrentJctIndex
        End Get

        Set
            CurrentJctIndex = Value
        End Set
    End Property

    ''' <summary>
    ''' Usage mode shared with the form through the FormUsage field; reads and writes through the
    ''' interface and through the field are interchangeable.
    ''' </summary>
    Public Property cFormUsage() As GlobalMod.specwinUsageEnum Implements JUNCTION.iCommonJunctionForm.cFormUsage
        Get
            Return FormUsage
        End Get
        Set
            FormUsage = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns an empty string on every read and the setter discards its value, so a
    ''' file name assigned through the interface is never kept or returned.
    ''' </summary>
    Public Property cRawDataFileName() As String Implements JUNCTION.iCommonJunctionForm.cRawDataFileName
        Get
            Return ""
        End Get
        Set
        End Set
    End Property


    ''' <summary>
    ''' Hands out the junction number text box itself, so text written through the interface is the
    ''' text shown on the form.
    ''' </summary>
    Public ReadOnly Property cTXT_JctNumber() As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_JctNumber
        Get
            Return TXT_JctNumber
        End Get
    End Property


    ''' <summary>
    ''' The icon and display check boxes from here on are returned as the form's own controls, so
    ''' checking them through the interface changes what the form shows and what its own handlers
    ''' see.
    ''' </summary>
    Public ReadOnly Property cCHK_DefaultIconSize() As CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DefaultIconSize
        Get
            Return CHK_DefaultIconSize
        End Get
    End Property

    Public ReadOnly Property cCHK_DisplayName() As CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DisplayName
        Get
            Return CHK_DisplayName
        End Get
    End Property

    Public ReadOnly Property cCHK_DisplayNumber() As CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DisplayNumber
        Get
            Return CHK_DisplayNumber
        End Get
    End Property

    Public ReadOnly Property cCHK_ElevationSame() As CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_ElevationSame
        Get
            Return CHK_ElevationSame
        End Get
    End Property

    ''' <summary>
    ''' The unit combo boxes are the live controls, so a unit chosen through the interface is the
    ''' unit the form's own code uses when it reads the matching value box.
    ''' </summary>
    Public ReadOnly Property cCMB_ElevationUnits() As CodeBase.AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_ElevationUnits
        Get
            Return CMB_ElevationUnits
        End Get
    End Property

    Public ReadOnly Property cCMB_IconSize() As CodeBase.AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_IconSize
        Get
            Return CMB_IconSize
        End Get
    End Property

    Public ReadOnly Property cCMB_InitialPressureUnits() As CodeBase.AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_InitialPressureUnits
        Get
            Return CMB_InitialPressureUnits
        End Get
    End Property

    Public ReadOnly Property cCMB_InitialTemperatureUnits() As CodeBase.AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_InitialTemperatureUnits
        Get
            Return CMB_InitialTemperatureUnits
        End Get
    End Property

    ''' <summary>
    ''' One member satisfies cFormJCTObj on both interfaces, so code holding either interface gets
    ''' the same FormJctObj reference; being read-only, callers can change the object's contents but
    ''' cannot replace it.
    ''' </summary>
    Public ReadOnly Property cFormJCTObj() As CJctCommon Implements JUNCTION.iCommonJunctionTransientform.cFormJCTObj, JUNCTION.iCommonJunctionForm.cFormJCTObj
        Get
            Return FormJctObj
        End Get
    End Property

    ''' <summary>
    ''' Icon group box, picture box and size label are returned live, so layout or visibility
    ''' changes made by shared code apply to this form's icon area.
    ''' </summary>
    Public ReadOnly Property cFRM_Icon() As GroupBox Implements JUNCTION.iCommonJunctionForm.cFRM_Icon
        Get
            Return FRM_Icon
        End Get
    End Property

   
    Public ReadOnly Property cIMG_Icon() As PictureBox Implements JUNCTION.iCommonJunctionForm.cIMG_Icon
        Get
            Return IMG_Icon
        End Get
    End Property

    Public ReadOnly Property cLBL_IconSize() As Label Implements JUNCTION.iCommonJunctionForm.cLBL_IconSize
        Get
            Return LBL_IconSize
        End Get
    End Property

    Public ReadOnly Property cLBL_InitialTemperature() As Label Implements JUNCTION.iCommonJunctionForm.cLBL_InitialTemperature
        Get
            Return LBL_InitialTemperature
        End Get
    End Property

    ''' <summary>
    ''' The specs tab member returns TAB_Notes, so any code that works on the specs tab through the
    ''' interface acts on this form's notes tab page.
    ''' </summary>
    Public ReadOnly Property cTab_Specs() As CodeBase.RENVEVIATabPage Implements JUNCTION.iCommonJunctionForm.cTab_Specs
        Get
            Return TAB_Notes
        End Get
    End Property

    ''' <summary>
    ''' Text boxes for design factor, elevations, initial pressure, temperature and notes are all
    ''' the form's own controls; values typed or set through them are read back directly by the
    ''' form.
    ''' </summary>
    Public ReadOnly Property cTXT_DesignFactorJct() As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_DesignFactorJct
        Get
            Return TXT_DesignFactorJct
        End Get
    End Property

    Public ReadOnly Property cTXT_Elevation() As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Elevation
        Get
            Return TXT_Elevation
        End Get
    End Property

    Public ReadOnly Property cTXT_ElevationOut() As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_ElevationOut
        Get
            Return TXT_ElevationOut
        End Get
    End Property

    Public ReadOnly Property cTXT_InitialPressure() As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_InitialPressure
        Get
            Return TXT_InitialPressure
        End Get
    End Property

    Public ReadOnly Property cTXT_InitialTemperature() As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_InitialTemperature
        Get
            Return TXT_InitialTemperature
        End Get
    End Property

    Public ReadOnly Property cTXT_Notes() As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Notes
        Get
            Return TXT_Notes
        End Get
    End Property

    ''' <summary>
    ''' The head and pressure radio buttons for the initial value are the form's controls, so shared
    ''' code can tell which one is checked and switch between them.
    ''' </summary>
    Public ReadOnly Property cOPT_InitialPressureHead() As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_InitialPressureHead
        Get
            Return OPT_InitialPressure_Head
        End Get
    End Property

    Public ReadOnly Property cOPT_InitialPressurePressure() As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_InitialPressurePressure
        Get
            Return OPT_InitialPressure_Pressure
        End Get
    End Property

    ''' <summary>
    ''' The Ignore and None transient options are exposed again through the transient interface
    ''' further down; both pairs of members return the same two controls, so checking one through
    ''' either interface is visible through the other.
    ''' </summary>
    Public ReadOnly Property cOPT_ApplyTransientIgnore() As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientIgnore
        Get
            Return OPT_ApplyTransient_Ignore
        End Get
    End Property

    Public ReadOnly Property cOPT_ApplyTransientNone() As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientNone
        Get
            Return OPT_ApplyTransient_None
        End Get
    End Property

    ''' <summary>
    ''' Each read creates a new RadioButton that is not placed on the form; a Checked value set on
    ''' it is lost at the next read, and a fresh read reports the default unchecked state.
    ''' </summary>
    Public ReadOnly Property cOPT_ApplyTransientInfinitePipe() As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientInfinitePipe
        Get
            Return New RadioButton
        End Get
    End Property

    Public ReadOnly Property cOPT_SpecialCondition_None() As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_None
        Get
            Return OPT_SpecialCondition_None
        End Get
    End Property

    ''' <summary>
    ''' The common interface's first alternative special condition maps to this form's Closed
    ''' option, and the second (below) to its NoControl option, so shared code that picks Alt1 or
    ''' Alt2 selects those states here.
    ''' </summary>
    Public ReadOnly Property cOPT_SpecialCondition_Alt1() As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_Alt1
        Get
            Return OPT_SpecialCondition_Closed
        End Get
    End Property

    Public ReadOnly Property cOPT_SpecialCondition_Alt2() As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_Alt2
        Get
            Return OPT_SpecialCondition_NoControl
        End Get
    End Property

    ''' <summary>
    ''' The base area members here and in the next three properties each build a new control on
    ''' every read, so values written to them are not kept and nothing on this form changes.
    ''' </summary>
    Public ReadOnly Property cCMB_BaseAreaType() As CodeBase.AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_BaseAreaType
        Get
            Return New CodeBase.AFTComboBox
        End Get
    End Property

    Public ReadOnly Property cTXT_UserBaseArea() As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_UserBaseArea
        Get
            Return New TextBox
        End Get
    End Property

    Public ReadOnly Property cCMB_UserBaseAreaUnits() As CodeBase.AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_UserBaseAreaUnits
        Get
            Return New CodeBase.AFTComboBox
        End Get
    End Property

    Public ReadOnly Property cTXT_BaseArea() As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_BaseArea
        Get
            Return New TextBox
        End Get
    End Property

    ''' <summary>
    ''' One member implements the upstream pipe label for both interfaces, while the downstream
    ''' label below implements only the common form interface.
    ''' </summary>
    Public ReadOnly Property cLBL_ConnectedPipe_Upstream() As Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_ConnectedPipe_Upstream, JUNCTION.iCommonJunctionForm.cLBL_ConnectedPipe_Upstream
        Get
            Return LBL_ConnectedPipe_Upstream
        End Get
    End Property

    Public ReadOnly Property cLBL_ConnectedPipe_Downstream() As Label Implements JUNCTION.iCommonJunctionForm.cLBL_ConnectedPipe_Downstream
        Get
            Return LBL_ConnectedPipe_Downstream
        End Get
    End Property

    ''' <summary>
    ''' Returns a newly created button on each read, so events wired or properties set through this
    ''' member affect a control that is not on the form.
    ''' </summary>
    Public ReadOnly Property cBTN_Constants() As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionForm.cBTN_Constants
        Get
            Return New System.Windows.Forms.Button
        End Get
    End Property

    ''' <summary>
    ''' The loss text box and its label are the form's own controls, so shared code can read and
    ''' relabel the loss value in place.
    ''' </summary>
    Public ReadOnly Property cTXT_Loss() As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Loss
        Get
            Return TXT_Loss
        End Get
    End Property

    Public ReadOnly Property cLBL_Loss() As Label Implements JUNCTION.iCommonJunctionForm.cLBL_Loss
        Get
            Return LBL_Loss
        End Get
    End Property


    ''' <summary>
    ''' The transient model combo box is rebuilt on every read, so items or a selection set through
    ''' it are gone by the next read.
    ''' </summary>
    Public ReadOnly Property cCMB_TransientModel() As CodeBase.AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_TransientModel
        Get
            Return New CodeBase.AFTComboBox
        End Get
    End Property

    ''' <summary>
    ''' Same control as cOPT_ApplyTransientNone above; this member satisfies the transient interface
    ''' while that one satisfies the common form interface.
    ''' </summary>
    Public ReadOnly Property cOPT_ApplyTransient_None() As RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_ApplyTransient_None
        Get
            Return OPT_ApplyTransient_None
        End Get
    End Property

    Public ReadOnly Property cOPT_ApplyTransient_Ignore() As RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_ApplyTransient_Ignore
        Get
            Return OPT_ApplyTransient_Ignore
        End Get
    End Property

    ''' <summary>
    ''' New, unattached RadioButton on each read; its Checked state is not stored between reads.
    ''' </summary>
    Public ReadOnly Property cOPT_ApplyTransient_NoReflections() As RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_ApplyTransient_NoReflections
        Get
            Return New RadioButton
        End Get
    End Property

    ''' <summary>
    ''' The four start options (time, single, dual cyclic, dual sequential) are returned as the
    ''' form's own radio buttons, so shared code reads and sets the start mode on the form itself.
    ''' </summary>
    Public ReadOnly Property cOPT_StartTransient_Time() As RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_StartTransient_Time
        Get
            Return OPT_StartTransient_Time
        End Get
    End Property


    Public ReadOnly Property cOPT_StartTransient_Single() As RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_StartTransient_Single
        Get
            Return OPT_StartTransient_Single
        End Get
    End Property

    Public ReadOnly Property cOPT_StartTransient_DualCyclic() As RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_StartTransient_DualCyclic
        Get
            Return OPT_StartTransient_DualCyclic
        End Get
    End Property


    Public ReadOnly Property cOPT_StartTransient_DualSequential() As RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_StartTransient_DualSequential
        Get
            Return OPT_StartTransient_DualSequential
        End Get
    End Property

    ''' <summary>
    ''' The first-event tab page and its panel; the labels and combo boxes that follow belong to the
    ''' same first-event group and are all returned live.
    ''' </summary>
    Public ReadOnly Property cTAB_Event_FirstEvent() As CodeBase.RENVEVIATabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_Event_FirstEvent
        Get

            Return TAB_Event_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cFRM_EventTab_First() As System.Windows.Forms.Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_EventTab_First
        Get
            Return FRM_EventTab_FirstEvent
        End Get
    End Property

    ''' <summary>
    ''' First-event labels: parameter, operator, value and the two object labels; shared code can
    ''' change their text or visibility to fit the chosen event parameter.
    ''' </summary>
    Public ReadOnly Property cLBL_EventParameter_FirstEvent() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventParameter_FirstEvent
        Get
            Return LBL_EventParameter_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cLBL_Operator_FirstEvent() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_Operator_FirstEvent
        Get
            Return LBL_Operator_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cLBL_EventValue_FirstEvent() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventValue_FirstEvent
        Get
            Return LBL_EventValue_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cLBL_EventFirstObject_FirstEvent() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventFirstObject_FirstEvent
        Get
            Return LBL_EventFirstObject_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cLBL_EventSecondObject_FirstEvent() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventSecondObject_FirstEvent
        Get
            Return LBL_EventSecondObject_FirstEvent
        End Get
    End Property

    ''' <summary>
    ''' First-event input controls returned live; the second-event block below mirrors this group
    ''' control for control, so a mapping change here usually needs the matching change in the
    ''' _SecondEvent members.
    ''' </summary>
    Public ReadOnly Property cCMB_EventParameter_FirstEvent() As CodeBase.AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventParameter_FirstEvent
        Get
            Return CMB_EventParameter_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventOperator_FirstEvent() As CodeBase.AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventOperator_FirstEvent
        Get
            Return CMB_EventOperator_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cTXT_EventValue_FirstEvent() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionTransientform.cTXT_EventValue_FirstEvent
        Get
            Return TXT_EventValue_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventValueUnits_FirstEvent() As CodeBase.AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventValueUnits_FirstEvent
        Get
            Return CMB_EventValueUnits_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventFirstObject_FirstEvent() As CodeBase.AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventFirstObject_FirstEvent
        Get
            Return CMB_EventFirstObject_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventFirstLocation_FirstEvent() As CodeBase.AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventFirstLocation_FirstEvent
        Get
            Return CMB_EventFirstLocation_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventSecondObject_FirstEvent() As CodeBase.AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventSecondObject_FirstEvent
        Get
            Return CMB_EventSecondObject_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventSecondLocation_FirstEvent() As CodeBase.AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventSecondLocation_FirstEvent
        Get
            Return CMB_EventSecondLocation_FirstEvent
        End Get
    End Property

    ''' <summary>
    ''' Second-event tab page, following the same layout as the first-event group above.
    ''' </summary>
    Public ReadOnly Property cTAB_Event_SecondEvent() As CodeBase.RENVEVIATabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_Event_SecondEvent
        Get
            Return TAB_Event_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cFRM_EventTab_Second() As System.Windows.Forms.Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_EventTab_Second
        Get
            Return FRM_EventTab_SecondEvent
        End Get
    End Property


    Public ReadOnly Property cLBL_EventParameter_SecondEvent() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventParameter_SecondEvent
        Get
            Return LBL_EventParameter_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cLBL_Operator_SecondEvent() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_Operator_SecondEvent
        Get
            Return LBL_Operator_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cLBL_EventValue_SecondEvent() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventValue_SecondEvent
        Get
            Return LBL_EventValue_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cLBL_EventFirstObject_SecondEvent() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventFirstObject_SecondEvent
        Get
            Return LBL_EventFirstObject_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cLBL_EventSecondObject_SecondEvent() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventSecondObject_SecondEvent
        Get
            Return LBL_EventSecondObject_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventParameter_SecondEvent() As CodeBase.AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventParameter_SecondEvent
        Get
            Return CMB_EventParameter_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventOperator_SecondEvent() As CodeBase.AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventOperator_SecondEvent
        Get
            Return CMB_EventOperator_SecondEvent
        End Get
    End Property

    ''' <summary>
    ''' Second-event value box and its unit combo box, returned as the form's own controls.
    ''' </summary>
    Public ReadOnly Property cTXT_EventValue_SecondEvent() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionTransientform.cTXT_EventValue_SecondEvent
        Get
            Return TXT_EventValue_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventValueUnits_SecondEvent() As CodeBase.AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventValueUnits_SecondEvent
        Get
            Return CMB_EventValueUnits_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventFirstObject_SecondEvent() As CodeBase.AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventFirstObject_SecondEvent
        Get
            Return CMB_EventFirstObject_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventFirstLocation_SecondEvent() As CodeBase.AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventFirstLocation_SecondEvent
        Get
            Return CMB_EventFirstLocation_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventSecondObject_SecondEvent() As CodeBase.AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventSecondObject_SecondEvent
        Get
            Return CMB_EventSecondObject_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventSecondLocation_SecondEvent() As CodeBase.AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventSecondLocation_SecondEvent
        Get
            Return CMB_EventSecondLocation_SecondEvent
        End Get
    End Property

    ''' <summary>
    ''' Absolute or relative option for the control transient data; a separate pair for the failure
    ''' transient data follows further down, and both pairs are live controls.
    ''' </summary>
    Public ReadOnly Property cOPT_AbsoluteTransient_Absolute() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_AbsoluteTransient_Absolute
        Get
            Return OPT_AbsoluteTransient_Absolute
        End Get
    End Property

    Public ReadOnly Property cOPT_AbsoluteTransient_Relative() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_AbsoluteTransient_Relative
        Get
            Return OPT_AbsoluteTransient_Relative
        End Get
    End Property

    ''' <summary>
    ''' Property names say TransientData while the form's fields say ControlTransientData; the
    ''' pairing is fixed by these getters, for example cGRD_TransientData_FirstTransient returns
    ''' GRD_ControlTransientData_FirstTransient.
    ''' </summary>
    Public ReadOnly Property cTAB_TransientData_FirstTransient() As CodeBase.RENVEVIATabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_TransientData_FirstTransient
        Get
            Return TAB_ControlTransientData_FirstTransient
        End Get
    End Property

    Public ReadOnly Property cFRM_TransientTab_FirstTransient() As System.Windows.Forms.Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_TransientTab_FirstTransient
        Get
            Return FRM_ControlTransientTab_FirstTransient
        End Get
    End Property

    ''' <summary>
    ''' The grid returned here is the live C1FlexGridClassic, so rows written through the interface
    ''' are the rows shown on the form.
    ''' </summary>
    Public ReadOnly Property cGRD_TransientData_FirstTransient() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iCommonJunctionTransientform.cGRD_TransientData_FirstTransient
        Get
            Return GRD_ControlTransientData_FirstTransient
        End Get
    End Property

    Public ReadOnly Property cBTN_EditTransGrid_FirstTransient() As Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_EditTransGrid_FirstTransient
        Get
            Return BTN_EditControlTransGrid_FirstTransient
        End Get
    End Property

    Public ReadOnly Property cBTN_ShowGraph_FirstTransient() As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_ShowGraph_FirstTransient
        Get
            Return BTN_ShowControlGraph_FirstTransient
        End Get
    End Property

    Public ReadOnly Property cCHK_RepeatTransient_FirstTransient() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionTransientform.cCHK_RepeatTransient_FirstTransient
        Get
            Return CHK_RepeatControlTransient_FirstTransient
        End Get
    End Property

    ''' <summary>
    ''' Second transient tab, panel, grid, buttons and repeat check box repeat the first transient's
    ''' pattern with the _SecondTransient controls.
    ''' </summary>
    Public ReadOnly Property cTAB_TransientData_SecondTransient() As CodeBase.RENVEVIATabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_TransientData_SecondTransient
        Get
            Return TAB_ControlTransientData_SecondTransient
        End Get
    End Property

    Public ReadOnly Property cFRM_TransientTab_SecondTransient() As System.Windows.Forms.Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_TransientTab_SecondTransient
        Get
            Return FRM_ControlTransientTab_SecondTransient
        End Get
    End Property

    Public ReadOnly Property cGRD_TransientData_SecondTransient() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iCommonJunctionTransientform.cGRD_TransientData_SecondTransient
        Get
            Return GRD_ControlTransientData_SecondTransient
        End Get
    End Property

    Public ReadOnly Property cBTN_EditTransGrid_SecondTransient() As Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_EditTransGrid_SecondTransient
        Get
            Return BTN_EditControlTransGrid_SecondTransient
        End Get
    End Property

    Public ReadOnly Property cBTN_ShowGraph_SecondTransient() As Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_ShowGraph_SecondTransient
        Get
            Return BTN_ShowControlGraph_SecondTransient
        End Get
    End Property

    Public ReadOnly Property cCHK_RepeatTransient_SecondTransient() As CheckBox Implements JUNCTION.iCommonJunctionTransientform.cCHK_RepeatTransient_SecondTransient
        Get
            Return CHK_RepeatControlTransient_SecondTransient
        End Get
    End Property

    ''' <summary>
    ''' Absolute or relative option for the failure transients; kept apart from the control
    ''' transient pair above so each set of data can be interpreted independently.
    ''' </summary>
    Public ReadOnly Property cOPT_AbsoluteTransientFailure_Absolute() As RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_AbsoluteTransientFailure_Absolute
        Get
            Return OPT_AbsoluteTransientFailure_Absolute
        End Get
    End Property

    Public ReadOnly Property cOPT_AbsoluteTransientFailure_Relative() As RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_AbsoluteTransientFailure_Relative
        Get
            Return OPT_AbsoluteTransientFailure_Relative
        End Get
    End Property

    ''' <summary>
    ''' Closing failure transient group: tab page, panel, grid and the edit and graph buttons, each
    ''' returned as the form's own control.
    ''' </summary>
    Public ReadOnly Property cTAB_FailureTransientData_ClosingTransient() As CodeBase.RENVEVIATabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_FailureTransientData_ClosingTransient
        Get
            Return TAB_FailureTransientData_ClosingTransient
        End Get
    End Property

    Public ReadOnly Property cFRM_FailureTransientTab_ClosingTransient() As System.Windows.Forms.Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_FailureTransientTab_ClosingTransient
        Get
            Return FRM_FailureTransientTab_ClosingTransient
        End Get
    End Property

    Public ReadOnly Property cGRD_FailureTransientData_ClosingTransient() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iCommonJunctionTransientform.cGRD_FailureTransientData_ClosingTransient
        Get
            Return GRD_FailureTransientData_ClosingTransient
        End Get
    End Property

    Public ReadOnly Property cBTN_EditFailureTransGrid_ClosingTransient() As Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_EditFailureTransGrid_ClosingTransient
        Get
            Return BTN_EditFailureTransGrid_ClosingTransient
        End Get
    End Property

    Public ReadOnly Property cBTN_ShowFailureGraph_ClosingTransient() As Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_ShowFailureGraph_ClosingTransient
        Get
            Return BTN_ShowFailureGraph_ClosingTransient
        End Get
    End Property

    ''' <summary>
    ''' Opening failure transient group, mirroring the closing group with the _OpeningTransient
    ''' controls.
    ''' </summary>
    Public ReadOnly Property cTAB_FailureTransientData_OpeningTransient() As CodeBase.RENVEVIATabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_FailureTransientData_OpeningTransient
        Get
            Return TAB_FailureTransientData_OpeningTransient
        End Get
    End Property

    Public ReadOnly Property cFRM_FailureTransientTab_OpeningTransient() As System.Windows.Forms.Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_FailureTransientTab_OpeningTransient
        Get
            Return FRM_FailureTransientTab_OpeningTransient
        End Get
    End Property

    Public ReadOnly Property cGRD_FailureTransientData_OpeningTransient() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iCommonJunctionTransientform.cGRD_FailureTransientData_OpeningTransient
        Get
            Return GRD_FailureTransientData_OpeningTransient
        End Get
    End Property

    Public ReadOnly Property cBTN_EditFailureTransGrid_OpeningTransient() As Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_EditFailureTransGrid_OpeningTransient
        Get
            Return BTN_EditFailureTransGrid_OpeningTransient
        End Get
    End Property

    Public ReadOnly Property cBTN_ShowFailureGraph_OpeningTransient() As Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_ShowFailureGraph_OpeningTransient
        Get
            Return BTN_ShowFailureGraph_OpeningTransient
        End Get
    End Property

    ''' <summary>
    ''' Sets whether the rate limit controls are usable: the loss option first decides enabled or
    ''' disabled, then the valve type and failure options may force them disabled and clear both
    ''' rate check boxes; no valve type branch ever re-enables them.
    ''' </summary>
    Private Sub EnableRatesBasedOnTypesAndFailureActions()

        ' Rate limits start enabled only for the Cv or constant Kv loss options; with any other
        ' loss option the frame starts disabled and stays so, even when a valve type branch below
        ' would allow rates.
        If OPT_Loss_Cv.Checked Or OPT_Loss_KvConstant.Checked Then
            ' This is the only place the rate frame is enabled; the valve type blocks below can
            ' only turn it off, so they must run after this step or their result would be
            ' overwritten.
            EnableControlsInContainer(Me, FRM_RateLimits, True, False, True)
        Else
            EnableControlsInContainer(Me, FRM_RateLimits, False, False, True)
        End If

        'Generally PRVs, PSVs and FCVs go overboard if a rate is applied during normal operation
        'so only allow when transient is applied
        'An FCV does not go overboard (just goes through as if an open pipe) but it is controlled by the transient so allow there
        If OPT_ValveType_PRV.Checked Then
            'unless PRV is set up in valve mode with OPT_FailureInlet = CV_Failure_OpenFully or OPT_FailureOutlet = CV_Failure_Close
            If (Not OPT_FailureInlet_OpenFully.Checked) Or (Not OPT_FailureOutlet_Close.Checked) Then

                ' PRV: the condition is true unless both inlet-open-fully and outlet-close are
                ' checked; for example inlet open fully checked with outlet close unchecked gives
                ' False Or True, which is True, so both rates are cleared and the frame disabled.
                CHK_ApplyClosingRate.Checked = False
                CHK_ApplyOpeningRate.Checked = False
                ' Both rate boxes are cleared before disabling, so no rate stays selected while
                ' the user cannot reach it.
                EnableControlsInContainer(Me, FRM_RateLimits, False, False, True)
            End If

        ElseIf OPT_ValveType_PSV.Checked Then
            'unless PSV is set up is set up with  OPT_FailureInlet = CV_Failure_Close or OPT_FailureOutlet =CV_Failure_OpenFully
            If (Not OPT_FailureInlet_Close.Checked) Or (Not OPT_FailureOutlet_OpenFully.Checked) Then
                ' PSV: rates survive only when both inlet-close and outlet-open-fully are checked;
                ' with just one of them checked the Or is still True and the rates are cleared.
                CHK_ApplyClosingRate.Checked = False
                CHK_ApplyOpeningRate.Checked = False
                ' Same disable call as the PRV branch, applied after both rate boxes have been
                ' cleared.
                EnableControlsInContainer(Me, FRM_RateLimits, False, False, True)
            End If
        ElseIf OPT_ValveType_FCV.Checked Then
            ' FCV: only the inlet failure action matters; if inlet open fully is unchecked the
            ' rates are cleared whatever the outlet option is.
            If (Not OPT_FailureInlet_OpenFully.Checked) Then
                CHK_ApplyClosingRate.Checked = False
                CHK_ApplyOpeningRate.Checked = False
                ' The valve type tests form one ElseIf chain, so at most one branch runs; when no
                ' PRV, PSV or FCV option is checked, the state set by the loss option above
                ' stands.
                EnableControlsInContainer(Me, FRM_RateLimits, False, False, True)
            End If
        End If

    End Sub




End Class
