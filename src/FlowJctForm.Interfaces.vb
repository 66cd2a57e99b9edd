' Exposes this flow junction form's controls and indexes through the two shared junction
' interfaces, so common junction code can fill, read and rearrange the form without a reference to
' FlowJctForm itself. Most members are read-only getters that return the form's own control
' instances rather than copies, so anything a caller changes through them shows on the form at
' once. A few read/write properties pass straight through to index and usage fields of the class
' with no checking. Members that return Nothing give callers nothing to work with, so code going
' through the interfaces has to test each result before using it. The only method here delegates
' form setup to the class's own routine.
Partial Friend Class FlowJctForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iCommonJunctionTransientform

    ''' <summary>
    ''' Declared WithEvents, so handler methods in the class can attach with Handles clauses;
    ''' assigning a new control to any of these public fields detaches those handlers from the old
    ''' instance and attaches them to the new one.
    ''' </summary>
    Public WithEvents _FRM_DesignAlerts As System.Windows.Forms.Panel
    Public WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' The invert, all and none buttons sit beside LST_DesignAlerts as a group; since the fields
    ''' are public, any code holding the form can reach or replace them directly.
    ''' </summary>
    Public WithEvents BTN_DAInvert As System.Windows.Forms.Button
    Public WithEvents BTN_DAAll As System.Windows.Forms.Button
    Public WithEvents BTN_DANone As System.Windows.Forms.Button
    Public WithEvents BTN_DAManager As System.Windows.Forms.Button
    ''' <summary>
    ''' The checked list of design alerts uses the program's own AFTCheckedListBox type, and its
    ''' WithEvents binding follows the same reassignment rule as the buttons above.
    ''' </summary>
    Public WithEvents LST_DesignAlerts As AFTCheckedListBox

#Region "Numbered Items Base"

    ''' <summary>
    ''' Entry point for shared junction code to run the form's pre-load setup through
    ''' iCommonJunctionForm; it adds no work of its own, so any ordering SetupFormBeforeLoad needs
    ''' applies unchanged to callers of this member.
    ''' </summary>
    Public Sub cSetupFormBeforeLoad() Implements JUNCTION.iCommonJunctionForm.cSetupFormBeforeLoad
        SetupFormBeforeLoad()
    End Sub


    ''' <summary>
    ''' Straight pass-through to JumpToPipeIndex with no range check: whatever integer the caller
    ''' sets, zero or negative included, is stored and returned as is.
    ''' </summary>
    Public Property cJumpToPipeIndex As Integer Implements JUNCTION.iCommonJunctionForm.cJumpToPipeIndex
        Get
            Return JumpToPipeIndex
        End Get
        Set(value As Integer)
            JumpToPipeIndex = value
        End Set
    End Property

    ''' <summary>
    ''' Same pass-through pattern as cJumpToPipeIndex, here for JumpToJctIndex; nothing is validated
    ''' on the way in or out.
    ''' </summary>
    Public Property cJumpToJctIndex As Integer Implements JUNCTION.iCommonJunctionForm.cJumpToJctIndex
        Get
            Return JumpToJctIndex
        End Get
        Set(value As Integer)
            JumpToJctIndex = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the form's own combo instance, not a copy, so items added or a selection changed by
    ''' the caller appear on the form immediately.
    ''' </summary>
    Public ReadOnly Property cCMB_CustomList As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_CustomList
        Get
            Return CMB_CustomList
        End Get
    End Property

    ''' <summary>
    ''' Hands out CMB_Name by reference, so shared code that edits the name list edits the form's
    ''' list.
    ''' </summary>
    Public ReadOnly Property cCMB_Name As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_Name
        Get
            Return CMB_Name
        End Get
    End Property

    ''' <summary>
    ''' Read/write pass-through to CurrentJctIndex; setting it only stores the number, with no
    ''' lookup or refresh done here.
    ''' </summary>
    Public Property cCurrentJctIndex As Integer Implements JUNCTION.iCommonJunctionForm.cCurrentJctIndex
        Get
            Return CurrentJctIndex
        End Get
        Set(value As Integer)
            CurrentJctIndex = value
        End Set
    End Property

    ''' <summary>
    ''' Passes the usage enum through unchanged; like any enum in the language, an integer cast to
    ''' an undefined member would be stored without complaint.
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
    ''' Holds no state: the setter body is empty so assigned values are dropped, and the getter
    ''' returns the same constant on every call regardless of earlier writes.
    ''' </summary>
    Public Property cRawDataFileName As String Implements JUNCTION.iCommonJunctionForm.cRawDataFileName
        Get
            Return ""
        End Get
        Set(value As String)

        End Set
    End Property

    ''' <summary>
    ''' Gives shared code the junction number text box itself, so its Text can be read or written
    ''' through the interface.
    ''' </summary>
    Public ReadOnly Property cTXT_JctNumber As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_JctNumber
        Get
            Return TXT_JctNumber
        End Get
    End Property

#End Region

#Region "From iCommonJunctionForm"

    ''' <summary>
    ''' The icon-size and display check boxes below are returned by reference, so toggling Checked
    ''' through the interface changes the form's own controls.
    ''' </summary>
    Public ReadOnly Property cCHK_DefaultIconSize As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DefaultIconSize
        Get
            Return CHK_DefaultIconSize
        End Get
    End Property

    Public ReadOnly Property cCHK_DisplayName As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DisplayName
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
    ''' Returns Nothing on every call; code reading this through iCommonJunctionForm must test for
    ''' Nothing first, or any member access throws a NullReferenceException.
    ''' </summary>
    Public ReadOnly Property cCHK_ElevationSame As CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_ElevationSame
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Elevation units combo returned by reference; it pairs with TXT_Elevation exposed below.
    ''' </summary>
    Public ReadOnly Property cCMB_ElevationUnits As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_ElevationUnits
        Get
            Return CMB_ElevationUnits
        End Get
    End Property

    ''' <summary>
    ''' Icon size combo, paired with LBL_IconSize and CHK_DefaultIconSize, all exposed by reference.
    ''' </summary>
    Public ReadOnly Property cCMB_IconSize As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_IconSize
        Get
            Return CMB_IconSize
        End Get
    End Property

    ''' <summary>
    ''' Units combo that goes with TXT_InitialPressure; which of the head or pressure radio buttons
    ''' is checked is exposed separately below.
    ''' </summary>
    Public ReadOnly Property cCMB_InitialPressureUnits As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_InitialPressureUnits
        Get
            Return CMB_InitialPressureUnits
        End Get
    End Property

    ''' <summary>
    ''' Units combo paired with TXT_InitialTemperature and its label LBL_InitialTemperature.
    ''' </summary>
    Public ReadOnly Property cCMB_InitialTemperatureUnits As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_InitialTemperatureUnits
        Get
            Return CMB_InitialTemperatureUnits
        End Get
    End Property

    ''' <summary>
    ''' One property implements the member of both interfaces, so code holding either interface
    ''' receives the same FormJctObj reference.
    ''' </summary>
    Public ReadOnly Property cFormJCTObj As CJctCommon Implements JUNCTION.iCommonJunctionTransientform.cFormJCTObj, JUNCTION.iCommonJunctionForm.cFormJCTObj
        Get
            Return FormJctObj
        End Get
    End Property

    ''' <summary>
    ''' Icon group box, picture box and size label are handed out as live controls for shared icon
    ''' handling.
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
    ''' Label for the initial temperature box, exposed so shared code can change its text or
    ''' visibility.
    ''' </summary>
    Public ReadOnly Property cLBL_InitialTemperature As Label Implements JUNCTION.iCommonJunctionForm.cLBL_InitialTemperature
        Get
            Return LBL_InitialTemperature
        End Get
    End Property

    Public ReadOnly Property cTab_Specs As RENVEVIATabPage Implements JUNCTION.iCommonJunctionForm.cTab_Specs
        Get
            Return TAB_Notes
        End Get
    End Property

    ''' <summary>
    ''' Design factor text box returned by reference; any parsing of its text happens in the caller,
    ''' not here.
    ''' </summary>
    Public ReadOnly Property cTXT_DesignFactorJct As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_DesignFactorJct
        Get
            Return TXT_DesignFactorJct
        End Get
    End Property

    ''' <summary>
    ''' Elevation text box; units come from cCMB_ElevationUnits above.
    ''' </summary>
    Public ReadOnly Property cTXT_Elevation As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Elevation
        Get
            Return TXT_Elevation
        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing on every call, so callers must guard against Nothing before using it.
    ''' </summary>
    Public ReadOnly Property cTXT_ElevationOut As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_ElevationOut
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Initial pressure value box; its meaning depends on which of cOPT_InitialPressureHead or
    ''' cOPT_InitialPressurePressure is checked.
    ''' </summary>
    Public ReadOnly Property cTXT_InitialPressure As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_InitialPressure
        Get
            Return TXT_InitialPressure
        End Get
    End Property

    Public ReadOnly Property cTXT_InitialTemperature As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_InitialTemperature
        Get
            Return TXT_InitialTemperature
        End Get
    End Property

    ''' <summary>
    ''' Notes text box handed out as the live control.
    ''' </summary>
    Public ReadOnly Property cTXT_Notes As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Notes
        Get
            Return TXT_Notes
        End Get
    End Property

#End Region

#Region "From iCommonJunctionPropertiesForm"

    ''' <summary>
    ''' The head and pressure radio buttons below form the pair that selects how the initial
    ''' pressure value is read.
    ''' </summary>
    Public ReadOnly Property cOPT_InitialPressureHead As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_InitialPressureHead
        Get
            Return OPT_InitialPressure_Head
        End Get
    End Property

    Public ReadOnly Property cOPT_InitialPressurePressure As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_InitialPressurePressure
        Get
            Return OPT_InitialPressure_Pressure
        End Get
    End Property

    ''' <summary>
    ''' Radio buttons for the apply-transient choice; callers set or read Checked on the form's own
    ''' instances.
    ''' </summary>
    Public ReadOnly Property cOPT_ApplyTransientIgnore As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientIgnore
        Get
            Return OPT_ApplyTransient_Ignore
        End Get
    End Property

    ''' <summary>
    ''' Same control as cOPT_ApplyTransient_None further down; each interface names it once, so both
    ''' properties return one instance and a change through either is seen through both.
    ''' </summary>
    Public ReadOnly Property cOPT_ApplyTransientNone As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientNone
        Get
            Return OPT_ApplyTransient_None
        End Get
    End Property

    Public ReadOnly Property cOPT_ApplyTransientInfinitePipe As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientInfinitePipe
        Get
            Return OPT_ApplyTransient_NoReflections
        End Get
    End Property

    ''' <summary>
    ''' The special-condition properties map the interface's generic names onto this form's own
    ''' radio buttons.
    ''' </summary>
    Public ReadOnly Property cOPT_SpecialCondition_None As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_None
        Get
            Return OPT_SpecialCondition_None
        End Get
    End Property

    ''' <summary>
    ''' The interface's first alternative maps to this form's flow-off radio button.
    ''' </summary>
    Public ReadOnly Property cOPT_SpecialCondition_Alt1 As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_Alt1
        Get
            Return OPT_SpecialCondition_FlowOff
        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing on every call, so shared code must test for Nothing before reading Checked.
    ''' </summary>
    Public ReadOnly Property cOPT_SpecialCondition_Alt2 As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_Alt2
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' The base area type, user area, units and computed area members each return Nothing on every
    ''' call; a caller must check each one separately.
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
    ''' Implements the member of both interfaces with one property, so either interface yields the
    ''' same upstream pipe label.
    ''' </summary>
    Public ReadOnly Property cLBL_ConnectedPipe_Upstream() As Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_ConnectedPipe_Upstream, JUNCTION.iCommonJunctionForm.cLBL_ConnectedPipe_Upstream
        Get
            Return LBL_ConnectedPipe_Upstream
        End Get
    End Property

    ''' <summary>
    ''' Implements only iCommonJunctionForm, unlike the upstream label above, though it is still the
    ''' form's own label instance.
    ''' </summary>
    Public ReadOnly Property cLBL_ConnectedPipe_Downstream As Label Implements JUNCTION.iCommonJunctionForm.cLBL_ConnectedPipe_Downstream
        Get
            Return LBL_ConnectedPipe_Downstream
        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing on every call; callers must not wire events or read properties on it without
    ''' a Nothing check.
    ''' </summary>
    Public ReadOnly Property cBTN_Constants As Button Implements JUNCTION.iCommonJunctionForm.cBTN_Constants
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Loss text box and its label are exposed as live controls so shared code can fill and caption
    ''' them.
    ''' </summary>
    Public ReadOnly Property cTXT_Loss As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Loss
        Get
            Return TXT_Loss
        End Get
    End Property

    Public ReadOnly Property cLBL_Loss As Label Implements JUNCTION.iCommonJunctionForm.cLBL_Loss
        Get
            Return LBL_Loss
        End Get
    End Property

#End Region

#Region "From iCommonJunctionTransientForm"

    ''' <summary>
    ''' Returns Nothing on every call, so transient code working through this interface has to
    ''' handle a missing model combo.
    ''' </summary>
    Public ReadOnly Property cCMB_TransientModel() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_TransientModel
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Same instance as cOPT_ApplyTransientNone above, exposed again under the transient
    ''' interface's name.
    ''' </summary>
    Public ReadOnly Property cOPT_ApplyTransient_None As RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_ApplyTransient_None
        Get
            Return OPT_ApplyTransient_None
        End Get
    End Property

    ''' <summary>
    ''' Same instance as cOPT_ApplyTransientIgnore above, reached here through
    ''' iCommonJunctionTransientform.
    ''' </summary>
    Public ReadOnly Property cOPT_ApplyTransient_Ignore As RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_ApplyTransient_Ignore
        Get
            Return OPT_ApplyTransient_Ignore
        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing on every call; callers must test before use.
    ''' </summary>
    Public ReadOnly Property cOPT_ApplyTransient_NoReflections As RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_ApplyTransient_NoReflections
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' The four start-transient radio buttons below are returned by reference, so reading which one
    ''' is checked reads the form's current choice.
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
            Return OPT_StartTransient_DualCyclic
        End Get
    End Property

    Public ReadOnly Property cOPT_StartTransient_DualSequential As RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_StartTransient_DualSequential
        Get
            Return OPT_StartTransient_DualSequential
        End Get
    End Property

    ''' <summary>
    ''' The tab page, panel, labels, combos and text box from here to
    ''' cCMB_EventSecondLocation_FirstEvent make up the first event's controls, each returned as the
    ''' form's own instance.
    ''' </summary>
    Public ReadOnly Property cTAB_Event_FirstEvent() As RENVEVIATabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_Event_FirstEvent
        Get
            Return TAB_Event_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cFRM_EventTab_First() As Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_EventTab_First
        Get
            Return FRM_EventTab_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cLBL_EventParameter_FirstEvent() As Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventParameter_FirstEvent
        Get
            Return LBL_EventParameter_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cLBL_Operator_FirstEvent() As Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_Operator_FirstEvent
        Get
            Return LBL_Operator_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cLBL_EventValue_FirstEvent() As Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventValue_FirstEvent
        Get
            Return LBL_EventValue_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cLBL_EventFirstObject_FirstEvent() As Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventFirstObject_FirstEvent
        Get
            Return LBL_EventFirstObject_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cLBL_EventSecondObject_FirstEvent() As Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventSecondObject_FirstEvent
        Get
            Return LBL_EventSecondObject_FirstEvent
        End Get
    End Property

    ''' <summary>
    ''' The parameter, operator, value, units and object/location members of the first event all
    ''' return live controls, so shared code can fill their lists and read user choices directly.
    ''' </summary>
    Public ReadOnly Property cCMB_EventParameter_FirstEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventParameter_FirstEvent
        Get
            Return CMB_EventParameter_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventOperator_FirstEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventOperator_FirstEvent
        Get
            Return CMB_EventOperator_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cTXT_EventValue_FirstEvent() As TextBox Implements JUNCTION.iCommonJunctionTransientform.cTXT_EventValue_FirstEvent
        Get
            Return TXT_EventValue_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventValueUnits_FirstEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventValueUnits_FirstEvent
        Get
            Return CMB_EventValueUnits_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventFirstObject_FirstEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventFirstObject_FirstEvent
        Get
            Return CMB_EventFirstObject_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventFirstLocation_FirstEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventFirstLocation_FirstEvent
        Get
            Return CMB_EventFirstLocation_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventSecondObject_FirstEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventSecondObject_FirstEvent
        Get
            Return CMB_EventSecondObject_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventSecondLocation_FirstEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventSecondLocation_FirstEvent
        Get
            Return CMB_EventSecondLocation_FirstEvent
        End Get
    End Property

    ''' <summary>
    ''' The second event's members mirror the first event's one for one, each returning the matching
    ''' SecondEvent control.
    ''' </summary>
    Public ReadOnly Property cTAB_Event_SecondEvent() As RENVEVIATabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_Event_SecondEvent
        Get
            Return TAB_Event_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cFRM_EventTab_Second() As Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_EventTab_Second
        Get
            Return FRM_EventTab_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cLBL_EventParameter_SecondEvent() As Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventParameter_SecondEvent
        Get
            Return LBL_EventParameter_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cLBL_Operator_SecondEvent() As Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_Operator_SecondEvent
        Get
            Return LBL_Operator_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cLBL_EventValue_SecondEvent() As Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventValue_SecondEvent
        Get
            Return LBL_EventValue_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cLBL_EventFirstObject_SecondEvent() As Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventFirstObject_SecondEvent
        Get
            Return LBL_EventFirstObject_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cLBL_EventSecondObject_SecondEvent() As Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventSecondObject_SecondEvent
        Get
            Return LBL_EventSecondObject_SecondEvent
        End Get
    End Property

    ''' <summary>
    ''' Second event combos and text box are handed out by reference like their first event
    ''' counterparts.
    ''' </summary>
    Public ReadOnly Property cCMB_EventParameter_SecondEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventParameter_SecondEvent
        Get
            Return CMB_EventParameter_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventOperator_SecondEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventOperator_SecondEvent
        Get
            Return CMB_EventOperator_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cTXT_EventValue_SecondEvent() As TextBox Implements JUNCTION.iCommonJunctionTransientform.cTXT_EventValue_SecondEvent
        Get
            Return TXT_EventValue_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventValueUnits_SecondEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventValueUnits_SecondEvent
        Get
            Return CMB_EventValueUnits_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventFirstObject_SecondEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventFirstObject_SecondEvent
        Get
            Return CMB_EventFirstObject_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventFirstLocation_SecondEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventFirstLocation_SecondEvent
        Get
            Return CMB_EventFirstLocation_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventSecondObject_SecondEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventSecondObject_SecondEvent
        Get
            Return CMB_EventSecondObject_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventSecondLocation_SecondEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventSecondLocation_SecondEvent
        Get
            Return CMB_EventSecondLocation_SecondEvent
        End Get
    End Property

    ''' <summary>
    ''' The absolute and relative radio buttons form the pair that selects how transient data values
    ''' are applied.
    ''' </summary>
    Public ReadOnly Property cOPT_AbsoluteTransient_Absolute() As RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_AbsoluteTransient_Absolute
        Get
            Return OPT_AbsoluteTransient_Absolute
        End Get
    End Property

    Public ReadOnly Property cOPT_AbsoluteTransient_Relative() As RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_AbsoluteTransient_Relative
        Get
            Return OPT_AbsoluteTransient_Relative
        End Get
    End Property

    ''' <summary>
    ''' The first transient's tab page, panel, grid, buttons and repeat check box follow, each
    ''' returned as the form's own control.
    ''' </summary>
    Public ReadOnly Property cTAB_TransientData_FirstTransient() As RENVEVIATabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_TransientData_FirstTransient
        Get
            Return TAB_TransientData_FirstTransient
        End Get
    End Property

    Public ReadOnly Property cFRM_TransientTab_FirstTransient() As Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_TransientTab_FirstTransient
        Get
            Return FRM_TransientTab_FirstTransient
        End Get
    End Property

    ''' <summary>
    ''' Returns the first transient's ComponentOne FlexGrid classic grid instance itself, so rows
    ''' edited through this property change the grid shown on the form.
    ''' </summary>
    Public ReadOnly Property cGRD_TransientData_FirstTransient() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iCommonJunctionTransientform.cGRD_TransientData_FirstTransient
        Get
            Return GRD_TransientData_FirstTransient
        End Get
    End Property

    Public ReadOnly Property cBTN_EditTransGrid_FirstTransient() As Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_EditTransGrid_FirstTransient
        Get
            Return BTN_EditTransGrid_FirstTransient
        End Get
    End Property

    Public ReadOnly Property cBTN_ShowGraph_FirstTransient() As Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_ShowGraph_FirstTransient
        Get
            Return BTN_ShowGraph_FirstTransient
        End Get
    End Property

    ''' <summary>
    ''' Repeat check box for the first transient; its Checked state is read and set on the live
    ''' control.
    ''' </summary>
    Public ReadOnly Property cCHK_RepeatTransient_FirstTransient() As CheckBox Implements JUNCTION.iCommonJunctionTransientform.cCHK_RepeatTransient_FirstTransient
        Get
            Return CHK_RepeatTransient_FirstTransient
        End Get
    End Property

    ''' <summary>
    ''' The second transient's members mirror the first transient's, each returning the
    ''' SecondTransient control of the same role.
    ''' </summary>
    Public ReadOnly Property cTAB_TransientData_SecondTransient() As RENVEVIATabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_TransientData_SecondTransient
        Get
            Return TAB_TransientData_SecondTransient
        End Get
    End Property

    Public ReadOnly Property cFRM_TransientTab_SecondTransient() As Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_TransientTab_SecondTransient
        Get
            Return FRM_TransientTab_SecondTransient
        End Get
    End Property

    ''' <summary>
    ''' The second transient grid is handed out by reference, just like the first.
    ''' </summary>
    Public ReadOnly Property cGRD_TransientData_SecondTransient() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iCommonJunctionTransientform.cGRD_TransientData_SecondTransient
        Get
            Return GRD_TransientData_SecondTransient
        End Get
    End Property

    Public ReadOnly Property cBTN_EditTransGrid_SecondTransient() As Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_EditTransGrid_SecondTransient
        Get
            Return BTN_EditTransGrid_SecondTransient
        End Get
    End Property

    Public ReadOnly Property cBTN_ShowGraph_SecondTransient() As Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_ShowGraph_SecondTransient
        Get
            Return BTN_ShowGraph_SecondTransient
        End Get
    End Property

    Public ReadOnly Property cCHK_RepeatTransient_SecondTransient() As CheckBox Implements JUNCTION.iCommonJunctionTransientform.cCHK_RepeatTransient_SecondTransient
        Get
            Return CHK_RepeatTransient_SecondTransient
        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing on every call; transient code must test for Nothing before reading Checked
    ''' on it.
    ''' </summary>
    Public ReadOnly Property cOPT_AbsoluteTransientFailure_Absolute() As RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_AbsoluteTransientFailure_Absolute
        Get
            Return Nothing
        End Get
    End Property

#End Region

End Class
