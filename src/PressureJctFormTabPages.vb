' Exposes the pressure junction form's controls and state to shared junction code through two
' interfaces: one for general junction editing and one for transient-event editing. Each member
' returns one of three things: a control field of the form, a backing field, or a placeholder.
' Shared routines can therefore fill in, read and toggle the form while holding only an interface
' reference. Members with no matching control on this form return Nothing or a newly built
' control, so every interface member still yields a result. Some members on the two interfaces
' return the same radio buttons, so a state set through one view is seen through the other.
Partial Class PressureJctForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iCommonJunctionTransientform

    ''' <summary>
    ''' Container for the design alert controls that follow. Like the other fields here it is
    ''' declared WithEvents, so any Handles clause in the class stays attached when a new instance
    ''' is assigned to the field.
    ''' </summary>
    Public WithEvents _FRM_DesignAlerts As System.Windows.Forms.Panel
    Public WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' The Invert, All and None buttons are named for bulk changes to the check state of
    ''' LST_DesignAlerts. Their Click events can be handled directly because the fields are
    ''' WithEvents.
    ''' </summary>
    Public WithEvents BTN_DAInvert As System.Windows.Forms.Button
    Public WithEvents BTN_DAAll As System.Windows.Forms.Button
    Public WithEvents BTN_DANone As System.Windows.Forms.Button
    Public WithEvents BTN_DAManager As System.Windows.Forms.Button
    ''' <summary>
    ''' The design alert list uses the CodeBase checked list box type rather than the standard
    ''' WinForms CheckedListBox, so its behavior comes from that type.
    ''' </summary>
    Public WithEvents LST_DesignAlerts As CodeBase.AFTCheckedListBox

    ''' <summary>
    ''' Forwards straight to the form's own SetupFormBeforeLoad and adds no work of its own. Shared
    ''' code can trigger that setup while holding only an iCommonJunctionForm reference, and the
    ''' caller decides when it runs.
    ''' </summary>
    Public Sub cSetupFormBeforeLoad() Implements JUNCTION.iCommonJunctionForm.cSetupFormBeforeLoad
        SetupFormBeforeLoad()
    End Sub

    ''' <summary>
    ''' Pass-through to JumpToPipeIndex. The interface and the form read and write one field, so a
    ''' value set here is exactly what the form itself sees.
    ''' </summary>
    Public Property cJumpToPipeIndex As Integer Implements JUNCTION.iCommonJunctionForm.cJumpToPipeIndex
        Get
            Return JumpToPipeIndex
        End Get
        Set(Value As Integer)
            JumpToPipeIndex = Value
        End Set
    End Property

    ''' <summary>
    ''' Same pass-through pattern as cJumpToPipeIndex, backed by JumpToJctIndex.
    ''' </summary>
    Public Property cJumpToJctIndex As Integer Implements JUNCTION.iCommonJunctionForm.cJumpToJctIndex
        Get
            Return JumpToJctIndex
        End Get
        Set(Value As Integer)
            JumpToJctIndex = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the form's live combo box, not a copy, so item or selection changes made through the
    ''' interface appear on screen immediately.
    ''' </summary>
    Public ReadOnly Property cCMB_CustomList As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_CustomList
        Get
            Return CMB_CustomList
        End Get
    End Property

    Public ReadOnly Property cCMB_Name As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_Name
        Get
            Return CMB_Name
        End Get
    End Property

    ''' <summary>
    ''' Backed by CurrentJctIndex. Writes through the interface change the index the form itself
    ''' works with.
    ''' </summary>
    Public Property cCurrentJctIndex As Integer Implements JUNCTION.iCommonJunctionForm.cCurrentJctIndex
        Get
            Return CurrentJctIndex
        End Get
        Set(Value As Integer)
            CurrentJctIndex = Value
        End Set
    End Property

    ''' <summary>
    ''' Exposes FormUsage read-write, so shared code can set the usage mode before setup and read it
    ''' back later.
    ''' </summary>
    Public Property cFormUsage As GlobalMod.specwinUsageEnum Implements JUNCTION.iCommonJunctionForm.cFormUsage
        Get
            Return FormUsage
        End Get
        Set(value As GlobalMod.specwinUsageEnum)
            FormUsage = value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns a constant and the setter discards its argument, so a write through this
    ''' member never changes what a later read returns.
    ''' </summary>
    Public Property cRawDataFileName As String Implements JUNCTION.iCommonJunctionForm.cRawDataFileName
        Get
            Return ""
        End Get
        Set(value As String)

        End Set
    End Property

    ''' <summary>
    ''' Returns the form's junction number text box itself, so text written through the interface is
    ''' shown on the form.
    ''' </summary>
    Public ReadOnly Property cTXT_JctNumber As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_JctNumber
        Get
            Return TXT_JctNumber
        End Get
    End Property

    Public ReadOnly Property cCHK_DefaultIconSize As CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DefaultIconSize
        Get
            Return CHK_DefaultIconSize
        End Get
    End Property

    Public ReadOnly Property cCHK_DisplayName As CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DisplayName
        Get
            Return CHK_DisplayName
        End Get
    End Property

    Public ReadOnly Property cCHK_DisplayNumber As CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DisplayNumber
        Get
            Return CHK_DisplayNumber
        End Get
    End Property

    ''' <summary>
    ''' This form has no same-elevation check box, so the getter returns Nothing. Callers using this
    ''' form through the interface must test for Nothing before touching the result.
    ''' </summary>
    Public ReadOnly Property cCHK_ElevationSame As CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_ElevationSame
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Returns the form's own elevation units combo, which pairs with the text box from
    ''' cTXT_Elevation.
    ''' </summary>
    Public ReadOnly Property cCMB_ElevationUnits As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_ElevationUnits
        Get
            Return CMB_ElevationUnits
        End Get
    End Property

    Public ReadOnly Property cCMB_IconSize As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_IconSize
        Get
            Return CMB_IconSize
        End Get
    End Property

    ''' <summary>
    ''' This member and cCMB_InitialTemperatureUnits below both return Nothing, so no initial
    ''' pressure or temperature units can be read or set through them on this form.
    ''' </summary>
    Public ReadOnly Property cCMB_InitialPressureUnits As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_InitialPressureUnits
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property cCMB_InitialTemperatureUnits As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_InitialTemperatureUnits
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' A single property satisfies both interfaces, so either interface view hands back the same
    ''' FormJctObj reference.
    ''' </summary>
    Public ReadOnly Property cFormJCTObj As CJctCommon Implements JUNCTION.iCommonJunctionTransientform.cFormJCTObj, JUNCTION.iCommonJunctionForm.cFormJCTObj
        Get
            Return FormJctObj
        End Get
    End Property

    ''' <summary>
    ''' The icon group, picture, size label and size combo are exposed as the form's real controls,
    ''' so icon settings applied through the interface act on this form.
    ''' </summary>
    Public ReadOnly Property cFRM_Icon As GroupBox Implements JUNCTION.iCommonJunctionForm.cFRM_Icon
        Get
            Return FRM_Icon
        End Get
    End Property

    Public ReadOnly Property cIMG_Icon As PictureBox Implements JUNCTION.iCommonJunctionForm.cIMG_Icon
        Get
            Return IMG_Icon
        End Get
    End Property

    Public ReadOnly Property cLBL_IconSize As Label Implements JUNCTION.iCommonJunctionForm.cLBL_IconSize
        Get
            Return LBL_IconSize
        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing, matching the other initial temperature members, which also have no control
    ''' on this form.
    ''' </summary>
    Public ReadOnly Property cLBL_InitialTemperature As Label Implements JUNCTION.iCommonJunctionForm.cLBL_InitialTemperature
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' gets the notes tab page
    ''' </summary>
    Public ReadOnly Property cTab_Specs As RENVEVIATabPage Implements JUNCTION.iCommonJunctionForm.cTab_Specs
        Get
            ' The interface member named for a specs page is mapped to TAB_Notes, so shared code
            ' aimed at the specs tab acts on the notes tab of this form.
            Return TAB_Notes
        End Get
    End Property

    ''' <summary>
    ''' Returns the real design factor text box, so values read here come straight from the user's
    ''' entry.
    ''' </summary>
    Public ReadOnly Property cTXT_DesignFactorJct As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_DesignFactorJct
        Get
            Return TXT_DesignFactorJct
        End Get
    End Property

    ''' <summary>
    ''' Elevation input is the form's own text box, while the outlet elevation member below returns
    ''' Nothing. Only one elevation can be edited through the interface.
    ''' </summary>
    Public ReadOnly Property cTXT_Elevation As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Elevation
        Get
            Return TXT_Elevation
        End Get
    End Property

    Public ReadOnly Property cTXT_ElevationOut As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_ElevationOut
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Both the initial pressure and initial temperature text boxes return Nothing, consistent with
    ''' their units combos above.
    ''' </summary>
    Public ReadOnly Property cTXT_InitialPressure As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_InitialPressure
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property cTXT_InitialTemperature As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_InitialTemperature
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' The notes text box is returned directly and lives on the page that cTab_Specs exposes.
    ''' </summary>
    Public ReadOnly Property cTXT_Notes As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Notes
        Get
            Return TXT_Notes
        End Get
    End Property

    ''' <summary>
    ''' Neither initial pressure mode option exists here. Both getters return Nothing, so no
    ''' head-or-pressure choice can be made through them.
    ''' </summary>
    Public ReadOnly Property cOPT_InitialPressureHead As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_InitialPressureHead
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property cOPT_InitialPressurePressure As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_InitialPressurePressure
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Returns the same control as cOPT_ApplyTransient_Ignore further down, so checking Ignore
    ''' through either interface changes one shared radio button.
    ''' </summary>
    Public ReadOnly Property cOPT_ApplyTransientIgnore As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientIgnore
        Get
            Return OPT_ApplyTransient_Ignore
        End Get
    End Property

    ''' <summary>
    ''' Shares OPT_ApplyTransient_None with cOPT_ApplyTransient_None below, so both interfaces read
    ''' and write one control.
    ''' </summary>
    Public ReadOnly Property cOPT_ApplyTransientNone As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientNone
        Get
            Return OPT_ApplyTransient_None
        End Get
    End Property

    ''' <summary>
    ''' Maps the common interface's infinite-pipe option to OPT_ApplyTransient_NoReflections. The
    ''' transient interface's cOPT_ApplyTransient_NoReflections builds a new button instead, so only
    ''' this member reaches the form's own control.
    ''' </summary>
    Public ReadOnly Property cOPT_ApplyTransientInfinitePipe As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientInfinitePipe
        Get
            Return OPT_ApplyTransient_NoReflections
        End Get
    End Property

    ''' <summary>
    ''' All three special condition options return Nothing on this form. Code that selects a special
    ''' condition must skip this form or test each result.
    ''' </summary>
    Public ReadOnly Property cOPT_SpecialCondition_None As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_None
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property cOPT_SpecialCondition_Alt1 As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_Alt1
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property cOPT_SpecialCondition_Alt2 As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_Alt2
        Get
            Return Nothing
        End Get
    End Property

#Region "Thermal Tab"
    ''' <summary>
    ''' Every member in this region returns Nothing, so no base area type, user base area, units or
    ''' computed base area can be set or read for this junction.
    ''' </summary>
    Public ReadOnly Property cCMB_BaseAreaType As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_BaseAreaType
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property cTXT_UserBaseArea As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_UserBaseArea
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property cCMB_UserBaseAreaUnits As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_UserBaseAreaUnits
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property cTXT_BaseArea As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_BaseArea
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' One property serves both interfaces and returns Nothing through each, so neither view
    ''' exposes an upstream pipe label here.
    ''' </summary>
    Public ReadOnly Property cLBL_ConnectedPipe_Upstream As Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_ConnectedPipe_Upstream, JUNCTION.iCommonJunctionForm.cLBL_ConnectedPipe_Upstream
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' The downstream label is on the common interface only and also returns Nothing.
    ''' </summary>
    Public ReadOnly Property cLBL_ConnectedPipe_Downstream As Label Implements JUNCTION.iCommonJunctionForm.cLBL_ConnectedPipe_Downstream
        Get
            Return Nothing
        End Get
    End Property
#End Region

    ''' <summary>
    ''' The constants button and the loss text box and label all return Nothing, so loss data cannot
    ''' be edited through these members on this form.
    ''' </summary>
    Public ReadOnly Property cBTN_Constants As Button Implements JUNCTION.iCommonJunctionForm.cBTN_Constants
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property cTXT_Loss As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Loss
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property cLBL_Loss As Label Implements JUNCTION.iCommonJunctionForm.cLBL_Loss
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property cCMB_TransientModel As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_TransientModel
        Get
            ' A new AFTComboBox is built on every read instead of returning Nothing, so callers
            ' always get an object they can use. It is never added to the form, and anything set
            ' on it is gone by the next read.
            Dim NullCombo As New AFTComboBox
            Return NullCombo
        End Get
    End Property

    ''' <summary>
    ''' Same control as cOPT_ApplyTransientNone above, seen through the transient interface.
    ''' </summary>
    Public ReadOnly Property cOPT_ApplyTransient_None As RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_ApplyTransient_None
        Get
            Return OPT_ApplyTransient_None
        End Get
    End Property
    ''' <summary>
    ''' Same control as cOPT_ApplyTransientIgnore above, so the two interfaces agree on the Ignore
    ''' state.
    ''' </summary>
    Public ReadOnly Property cOPT_ApplyTransient_Ignore As RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_ApplyTransient_Ignore
        Get
            Return OPT_ApplyTransient_Ignore
        End Get
    End Property
    Public ReadOnly Property cOPT_ApplyTransient_NoReflections As RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_ApplyTransient_NoReflections
        Get
            ' A fresh RadioButton is created on each read, and a new RadioButton starts with
            ' Checked False. Reading Checked here always gives False, and setting it has no
            ' lasting effect, unlike cOPT_ApplyTransientInfinitePipe.
            Dim NullRadioButton As New RadioButton
            Return NullRadioButton
        End Get
    End Property

    ''' <summary>
    ''' The four start-transient members return the form's own radio buttons (time, single, dual
    ''' cyclic, dual sequential), so shared code can read and set the start mode directly.
    ''' </summary>
    Public ReadOnly Property cOPT_StartTransient_Time As RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_StartTransient_Time
        Get
            Return OPT_StartTransient_Time
        End Get
    End Property

    Public ReadOnly Property cOPT_StartTransient_Single As RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_StartTransient_Single
        Get
            Return OPT_StartTransient_Single
        End Get
    End Property

    Public ReadOnly Property cOPT_StartTransient_DualCyclic As RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_StartTransient_DualCyclic
        Get
            ' The dual cyclic and dual sequential choices are the two start modes whose names
            ' refer to two events, matching the first and second event tabs exposed below.
            Return OPT_StartTransient_DualCyclic
        End Get
    End Property

    Public ReadOnly Property cOPT_StartTransient_DualSequential As RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_StartTransient_DualSequential
        Get
            Return OPT_StartTransient_DualSequential
        End Get
    End Property

#Region "First Transient Event Tab"
    ''' <summary>
    ''' Exposes the first event tab page itself, so shared code can show, hide or select it.
    ''' </summary>
    Public ReadOnly Property cTAB_Event_FirstEvent As RENVEVIATabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_Event_FirstEvent
        Get
            Return TAB_Event_FirstEvent
        End Get
    End Property
    ''' <summary>
    ''' The interface name cFRM_EventTab_First maps to FRM_EventTab_FirstEvent, the panel inside the
    ''' first event tab.
    ''' </summary>
    Public ReadOnly Property cFRM_EventTab_First As Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_EventTab_First
        Get
            Return FRM_EventTab_FirstEvent
        End Get
    End Property
    ''' <summary>
    ''' The five labels here caption the first event's parameter, operator, value and object
    ''' pickers, so shared code can retitle or hide them together with their inputs.
    ''' </summary>
    Public ReadOnly Property cLBL_EventParameter_FirstEvent As Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventParameter_FirstEvent
        Get
            Return LBL_EventParameter_FirstEvent
        End Get
    End Property
    Public ReadOnly Property cLBL_Operator_FirstEvent As Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_Operator_FirstEvent
        Get
            Return LBL_Operator_FirstEvent
        End Get
    End Property
    Public ReadOnly Property cLBL_EventValue_FirstEvent As Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventValue_FirstEvent
        Get
            Return LBL_EventValue_FirstEvent
        End Get
    End Property
    Public ReadOnly Property cLBL_EventFirstObject_FirstEvent As Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventFirstObject_FirstEvent
        Get
            Return LBL_EventFirstObject_FirstEvent
        End Get
    End Property
    Public ReadOnly Property cLBL_EventSecondObject_FirstEvent As Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventSecondObject_FirstEvent
        Get
            Return LBL_EventSecondObject_FirstEvent
        End Get
    End Property

    ''' <summary>
    ''' Parameter and operator combos for the first event are returned live, so lists filled through
    ''' the interface show on the form.
    ''' </summary>
    Public ReadOnly Property cCMB_EventParameter_FirstEvent As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventParameter_FirstEvent
        Get
            Return CMB_EventParameter_FirstEvent
        End Get
    End Property
    Public ReadOnly Property cCMB_EventOperator_FirstEvent As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventOperator_FirstEvent
        Get
            Return CMB_EventOperator_FirstEvent
        End Get
    End Property
    ''' <summary>
    ''' The first event's threshold text and its units combo are exposed separately, so the value
    ''' and its unit are read as two controls.
    ''' </summary>
    Public ReadOnly Property cTXT_EventValue_FirstEvent As TextBox Implements JUNCTION.iCommonJunctionTransientform.cTXT_EventValue_FirstEvent
        Get
            Return TXT_EventValue_FirstEvent
        End Get
    End Property
    Public ReadOnly Property cCMB_EventValueUnits_FirstEvent As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventValueUnits_FirstEvent
        Get
            Return CMB_EventValueUnits_FirstEvent
        End Get
    End Property
    ''' <summary>
    ''' The first object and location combos form the event's primary target, and each returns the
    ''' form's own control.
    ''' </summary>
    Public ReadOnly Property cCMB_EventFirstObject_FirstEvent As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventFirstObject_FirstEvent
        Get
            Return CMB_EventFirstObject_FirstEvent
        End Get
    End Property
    Public ReadOnly Property cCMB_EventFirstLocation_FirstEvent As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventFirstLocation_FirstEvent
        Get
            Return CMB_EventFirstLocation_FirstEvent
        End Get
    End Property
    ''' <summary>
    ''' The second object and location combos for the first event mirror the first pair, also as
    ''' live controls.
    ''' </summary>
    Public ReadOnly Property cCMB_EventSecondObject_FirstEvent As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventSecondObject_FirstEvent
        Get
            Return CMB_EventSecondObject_FirstEvent
        End Get
    End Property
    Public ReadOnly Property cCMB_EventSecondLocation_FirstEvent As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventSecondLocation_FirstEvent
        Get
            Return CMB_EventSecondLocation_FirstEvent
        End Get
    End Property
#End Region

#Region "Second Transient Event Tab"
    ''' <summary>
    ''' Mirrors the first event region member for member, so code handling a second event can reuse
    ''' the same routine with the second set of controls.
    ''' </summary>
    Public ReadOnly Property cTAB_Event_SecondEvent As RENVEVIATabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_Event_SecondEvent
        Get
            Return TAB_Event_SecondEvent
        End Get
    End Property
    ''' <summary>
    ''' Maps cFRM_EventTab_Second to FRM_EventTab_SecondEvent, following the first event's naming.
    ''' </summary>
    Public ReadOnly Property cFRM_EventTab_Second As Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_EventTab_Second
        Get
            Return FRM_EventTab_SecondEvent
        End Get
    End Property
    ''' <summary>
    ''' These labels caption the second event inputs in the same order as the first event's labels.
    ''' </summary>
    Public ReadOnly Property cLBL_EventParameter_SecondEvent As Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventParameter_SecondEvent
        Get
            Return LBL_EventParameter_SecondEvent
        End Get
    End Property
    Public ReadOnly Property cLBL_Operator_SecondEvent As Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_Operator_SecondEvent
        Get
            Return LBL_Operator_SecondEvent
        End Get
    End Property
    Public ReadOnly Property cLBL_EventValue_SecondEvent As Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventValue_SecondEvent
        Get
            Return LBL_EventValue_SecondEvent
        End Get
    End Property
    Public ReadOnly Property cLBL_EventFirstObject_SecondEvent As Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventFirstObject_SecondEvent
        Get
            Return LBL_EventFirstObject_SecondEvent
        End Get
    End Property
    Public ReadOnly Property cLBL_EventSecondObject_SecondEvent As Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventSecondObject_SecondEvent
        Get
            Return LBL_EventSecondObject_SecondEvent
        End Get
    End Property

    ''' <summary>
    ''' Second event parameter and operator combos, returned live in the same way as the first
    ''' event's.
    ''' </summary>
    Public ReadOnly Property cCMB_EventParameter_SecondEvent As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventParameter_SecondEvent
        Get
            Return CMB_EventParameter_SecondEvent
        End Get
    End Property
    Public ReadOnly Property cCMB_EventOperator_SecondEvent As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventOperator_SecondEvent
        Get
            Return CMB_EventOperator_SecondEvent
        End Get
    End Property
    ''' <summary>
    ''' Value text box and units combo for the second event's threshold.
    ''' </summary>
    Public ReadOnly Property cTXT_EventValue_SecondEvent As TextBox Implements JUNCTION.iCommonJunctionTransientform.cTXT_EventValue_SecondEvent
        Get
            Return TXT_EventValue_SecondEvent
        End Get
    End Property
    Public ReadOnly Property cCMB_EventValueUnits_SecondEvent As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventValueUnits_SecondEvent
        Get
            Return CMB_EventValueUnits_SecondEvent
        End Get
    End Property
    ''' <summary>
    ''' First object and location combos for the second event.
    ''' </summary>
    Public ReadOnly Property cCMB_EventFirstObject_SecondEvent As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventFirstObject_SecondEvent
        Get
            Return CMB_EventFirstObject_SecondEvent
        End Get
    End Property
    Public ReadOnly Property cCMB_EventFirstLocation_SecondEvent As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventFirstLocation_SecondEvent
        Get
            Return CMB_EventFirstLocation_SecondEvent
        End Get
    End Property
    ''' <summary>
    ''' Second object and location combos complete the second event's set, matching the first event
    ''' region control for control.
    ''' </summary>
    Public ReadOnly Property cCMB_EventSecondObject_SecondEvent As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventSecondObject_SecondEvent
        Get
            Return CMB_EventSecondObject_SecondEvent
        End Get
    End Property
    Public ReadOnly Property cCMB_EventSecondLocation_SecondEvent As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventSecondLocation_SecondEvent
        Get
            Return CMB_EventSecondLocation_SecondEvent
        End Get
    End Property

#End Region


#Region "First Transient Tab - Transient Tab"
    ''' <summary>
    ''' Absolute and relative options are returned as the form's real controls, so the chosen mode
    ''' for the transient data can be read through the interface.
    ''' </summary>
    Public ReadOnly Property cOPT_AbsoluteTransient_Absolute As RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_AbsoluteTransient_Absolute
        Get
            Return OPT_AbsoluteTransient_Absolute
        End Get
    End Property
    Public ReadOnly Property cOPT_AbsoluteTransient_Relative As RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_AbsoluteTransient_Relative
        Get
            Return OPT_AbsoluteTransient_Relative
        End Get
    End Property

    ''' <summary>
    ''' Tab page holding the first transient's data, exposed so it can be shown or selected.
    ''' </summary>
    Public ReadOnly Property cTAB_TransientData_FirstTransient As RENVEVIATabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_TransientData_FirstTransient
        Get
            Return TAB_TransientData_FirstTransient
        End Get
    End Property
    ''' <summary>
    ''' Panel inside the first transient tab that contains the grid and buttons below.
    ''' </summary>
    Public ReadOnly Property cFRM_TransientTab_FirstTransient As Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_TransientTab_FirstTransient
        Get
            Return FRM_TransientTab_FirstTransient
        End Get
    End Property
    ''' <summary>
    ''' Returns the form's ComponentOne C1FlexGridClassic data grid, so rows written through the
    ''' interface are the rows the user sees.
    ''' </summary>
    Public ReadOnly Property cGRD_TransientData_FirstTransient As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iCommonJunctionTransientform.cGRD_TransientData_FirstTransient
        Get
            Return GRD_TransientData_FirstTransient
        End Get
    End Property
    ''' <summary>
    ''' Edit and graph buttons for the first transient are returned directly so shared code can
    ''' enable or disable them.
    ''' </summary>
    Public ReadOnly Property cBTN_EditTransGrid_FirstTransient As Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_EditTransGrid_FirstTransient
        Get
            Return BTN_EditTransGrid_FirstTransient
        End Get
    End Property
    Public ReadOnly Property cBTN_ShowGraph_FirstTransient As Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_ShowGraph_FirstTransient
        Get
            Return BTN_ShowGraph_FirstTransient
        End Get
    End Property
    ''' <summary>
    ''' Repeat check box for the first transient, read and set directly through the interface.
    ''' </summary>
    Public ReadOnly Property cCHK_RepeatTransient_FirstTransient As CheckBox Implements JUNCTION.iCommonJunctionTransientform.cCHK_RepeatTransient_FirstTransient
        Get
            Return CHK_RepeatTransient_FirstTransient
        End Get
    End Property
#End Region

#Region "Second Transient Tab - Transient Tab"
    ''' <summary>
    ''' Tab page for the second transient's data, parallel to the first transient tab.
    ''' </summary>
    Public ReadOnly Property cTAB_TransientData_SecondTransient As RENVEVIATabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_TransientData_SecondTransient
        Get
            Return TAB_TransientData_SecondTransient
        End Get
    End Property
    ''' <summary>
    ''' Panel within the second transient tab that contains its grid and edit button.
    ''' </summary>
    Public ReadOnly Property cFRM_TransientTab_SecondTransient As Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_TransientTab_SecondTransient
        Get
            Return FRM_TransientTab_SecondTransient
        End Get
    End Property
    ''' <summary>
    ''' The second transient's grid, also a C1FlexGridClassic returned as the form's live control.
    ''' </summary>
    Public ReadOnly Property cGRD_TransientData_SecondTransient As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iCommonJunctionTransientform.cGRD_TransientData_SecondTransient
        Get
            Return GRD_TransientData_SecondTransient
        End Get
    End Property
    ''' <summary>
    ''' Edit button for the second transient grid, the last control this interface exposes for the
    ''' second transient.
    ''' </summary>
    Public ReadOnly Property cBTN_EditTransGrid_SecondTransient As Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_EditTransGrid_SecondTransient
        Get
            Return BTN_EditTransGrid_SecondTransient
        End Get
    End Property

#End Region

End Class
