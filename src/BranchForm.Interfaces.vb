' Lets shared junction code drive this branch form through two common interfaces without knowing
' the concrete form type. Most members pass straight through: getters hand back the form's own
' live controls, and setters write directly into the form's fields, so anything done through an
' interface changes the visible UI and the form's state. Members with no matching control on this
' form either build a brand-new, unparented control on every read or return Nothing. Several
' interface members lead to the same control or object, such as the None and Ignore transient
' options and the junction object. Setup before load also comes through here, as a plain forward
' to the form's own routine.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Partial Friend Class BranchForm
	Inherits System.Windows.Forms.Form
	Implements JUNCTION.iCommonJunctionForm, JUNCTION.iCommonJunctionTransientform

    ''' <summary>
    ''' The design-alert panel and its controls are Public WithEvents fields. Methods in the class
    ''' can bind to their events with Handles clauses. Assigning a new control to one of these
    ''' fields detaches those handlers from the old control and attaches them to the new one, so
    ''' outside code that replaces a field also moves its event wiring.
    ''' </summary>
    Public WithEvents _FRM_DesignAlerts As System.Windows.Forms.Panel
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents BTN_DAInvert As System.Windows.Forms.Button
    Public WithEvents BTN_DAAll As System.Windows.Forms.Button
    Public WithEvents BTN_DANone As System.Windows.Forms.Button
    Public WithEvents BTN_DAManager As System.Windows.Forms.Button
    ''' <summary>
    ''' The checked list uses the AFTCheckedListBox type rather than the stock WinForms class, so
    ''' anything bound to it works against that type's members.
    ''' </summary>
    Public WithEvents LST_DesignAlerts As AFTCheckedListBox

    ''' <summary>
    ''' The shared interface can reach the form's pre-load setup only through this wrapper. It adds
    ''' no logic or checks of its own, so any rule about when setup may run is enforced inside
    ''' SetupFormBeforeLoad, not here.
    ''' </summary>
    Public Sub cSetupFormBeforeLoad() Implements JUNCTION.iCommonJunctionForm.cSetupFormBeforeLoad
        SetupFormBeforeLoad()
    End Sub

    ''' <summary>
    ''' This reads and writes the form's JumpToPipeIndex field directly, with no range check.
    ''' Whatever integer shared code assigns, including a negative one, is exactly what the form
    ''' reads on its next use.
    ''' </summary>
    Public Property cJumpToPipeIndex As Integer Implements JUNCTION.iCommonJunctionForm.cJumpToPipeIndex
        Get
            cJumpToPipeIndex = JumpToPipeIndex
        End Get
        Set(value As Integer)
            JumpToPipeIndex = value
        End Set
    End Property
    ''' <summary>
    ''' Same pass-through as the pipe jump index, backed by JumpToJctIndex. Shared code and the form
    ''' share one stored value, so there is no separate copy to keep in step.
    ''' </summary>
    Public Property cJumpToJctIndex As Integer Implements JUNCTION.iCommonJunctionForm.cJumpToJctIndex
        Get
            cJumpToJctIndex = JumpToJctIndex
        End Get
        Set(value As Integer)
            JumpToJctIndex = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the form's real CMB_CustomList instance, not a copy. A caller that adds items or
    ''' changes the selection changes the list the user sees, and it triggers that control's own
    ''' events.
    ''' </summary>
    Public ReadOnly Property cCMB_CustomList As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_CustomList
        Get
            cCMB_CustomList = CMB_CustomList
        End Get
    End Property

    ''' <summary>
    ''' Also a live control, so selection changes made by shared code behave exactly like changes
    ''' the user makes on this form.
    ''' </summary>
    Public ReadOnly Property cCMB_Name As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_Name
        Get
            cCMB_Name = CMB_Name
        End Get
    End Property

    ''' <summary>
    ''' The setter stores any integer unchecked into CurrentJctIndex. Keeping that value valid for
    ''' the junction collection is up to the caller.
    ''' </summary>
    Public Property cCurrentJctIndex As Integer Implements JUNCTION.iCommonJunctionForm.cCurrentJctIndex
        Get
            cCurrentJctIndex = CurrentJctIndex
        End Get
        Set(value As Integer)
            CurrentJctIndex = value
        End Set
    End Property

    ''' <summary>
    ''' Round-trips the enum value unchanged between the interface and the form's FormUsage field.
    ''' Code that switches on FormUsage elsewhere in the class sees exactly what the caller
    ''' assigned.
    ''' </summary>
    Public Property cFormUsage As GlobalMod.specwinUsageEnum Implements JUNCTION.iCommonJunctionForm.cFormUsage
        Get
            cFormUsage = FormUsage
        End Get
        Set(value As GlobalMod.specwinUsageEnum)
            FormUsage = value
        End Set
    End Property

    ''' <summary>
    ''' The getter always yields an empty string and the setter ignores its value. A file name
    ''' assigned through the interface is therefore not kept and cannot be read back.
    ''' </summary>
    Public Property cRawDataFileName As String Implements JUNCTION.iCommonJunctionForm.cRawDataFileName
        Get
            cRawDataFileName = ""
        End Get
        Set(value As String)

        End Set
    End Property

    ''' <summary>
    ''' Returns the live junction-number text box, so text written by shared code shows at once and
    ''' fires that box's change events.
    ''' </summary>
    Public ReadOnly Property cTXT_JctNumber As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_JctNumber
        Get
            cTXT_JctNumber = TXT_JctNumber
        End Get
    End Property

    ''' <summary>
    ''' The three checkbox getters return the form's own controls, so toggling Checked through them
    ''' behaves like a user click, including any CheckedChanged handling.
    ''' </summary>
    Public ReadOnly Property cCHK_DefaultIconSize As CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DefaultIconSize
        Get
            cCHK_DefaultIconSize = CHK_DefaultIconSize
        End Get
    End Property

    Public ReadOnly Property cCHK_DisplayName As CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DisplayName
        Get
            cCHK_DisplayName = CHK_DisplayName
        End Get
    End Property

    Public ReadOnly Property cCHK_DisplayNumber As CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DisplayNumber
        Get
            cCHK_DisplayNumber = CHK_DisplayNumber
        End Get
    End Property

    ''' <summary>
    ''' Builds a new CheckBox on every read and never adds it to the form's Controls. A Checked
    ''' value set through it is lost when the call ends, and the next read returns a different,
    ''' unchecked box. Shared code still gets a non-null object to work with.
    ''' </summary>
    Public ReadOnly Property cCHK_ElevationSame As CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_ElevationSame
        Get
            Dim ThisThingDoesNotExistOnThisForm As New CheckBox
            cCHK_ElevationSame = ThisThingDoesNotExistOnThisForm
        End Get
    End Property

    ''' <summary>
    ''' The elevation, icon-size, pressure and temperature unit combos below are all live form
    ''' controls. Populating or selecting in them through the interface updates the screen directly.
    ''' </summary>
    Public ReadOnly Property cCMB_ElevationUnits As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_ElevationUnits
        Get
            cCMB_ElevationUnits = CMB_ElevationUnits
        End Get
    End Property

    Public ReadOnly Property cCMB_IconSize As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_IconSize
        Get
            cCMB_IconSize = CMB_IconSize
        End Get
    End Property

    Public ReadOnly Property cCMB_InitialPressureUnits As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_InitialPressureUnits
        Get
            cCMB_InitialPressureUnits = CMB_InitialPressureUnits
        End Get
    End Property

    Public ReadOnly Property cCMB_InitialTemperatureUnits As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_InitialTemperatureUnits
        Get
            cCMB_InitialTemperatureUnits = CMB_InitialTemperatureUnits
        End Get
    End Property

    ''' <summary>
    ''' One read-only member serves both interfaces, so general and transient code work on the same
    ''' FormJctObj. Callers can change that object's members but cannot swap in a different object
    ''' through this property.
    ''' </summary>
    Public ReadOnly Property cFormJCTObj As CJctCommon Implements JUNCTION.iCommonJunctionTransientform.cFormJCTObj, JUNCTION.iCommonJunctionForm.cFormJCTObj
        Get
            cFormJCTObj = FormJctObj
        End Get
    End Property

    ''' <summary>
    ''' The icon group box, picture box and labels below are returned as the form's own instances.
    ''' Changing Visible or Enabled on them through the interface changes the layout directly.
    ''' </summary>
    Public ReadOnly Property cFRM_Icon As GroupBox Implements JUNCTION.iCommonJunctionForm.cFRM_Icon
        Get
            cFRM_Icon = FRM_Icon
        End Get
    End Property

    Public ReadOnly Property cIMG_Icon As PictureBox Implements JUNCTION.iCommonJunctionForm.cIMG_Icon
        Get
            cIMG_Icon = IMG_Icon
        End Get
    End Property

    Public ReadOnly Property cLBL_IconSize As Label Implements JUNCTION.iCommonJunctionForm.cLBL_IconSize
        Get
            cLBL_IconSize = LBL_IconSize
        End Get
    End Property

    Public ReadOnly Property cLBL_InitialTemperature As Label Implements JUNCTION.iCommonJunctionForm.cLBL_InitialTemperature
        Get
            cLBL_InitialTemperature = LBL_InitialTemperature
        End Get
    End Property

    ''' <summary>
    ''' Hands back the form's TAB_Notes page. Shared code that asks for the specs tab through the
    ''' interface is therefore working on the notes page of this form.
    ''' </summary>
    Public ReadOnly Property cTab_Specs As RENVEVIATabPage Implements JUNCTION.iCommonJunctionForm.cTab_Specs
        Get
            cTab_Specs = TAB_Notes
        End Get
    End Property

    ''' <summary>
    ''' The design-factor, elevation, pressure, temperature and notes text boxes pass through as
    ''' live controls. Edits made via the interface are exactly what the form later reads from them.
    ''' </summary>
    Public ReadOnly Property cTXT_DesignFactorJct As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_DesignFactorJct
        Get
            cTXT_DesignFactorJct = TXT_DesignFactorJct
        End Get
    End Property

    Public ReadOnly Property cTXT_Elevation As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Elevation
        Get
            cTXT_Elevation = TXT_Elevation
        End Get
    End Property

    ''' <summary>
    ''' Each read creates a fresh TextBox that belongs to no container. Text written to it is
    ''' discarded, and two reads never return the same object.
    ''' </summary>
    Public ReadOnly Property cTXT_ElevationOut As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_ElevationOut
        Get
            Dim ThisThingDoesNotExistOnThisForm As New TextBox
            cTXT_ElevationOut = ThisThingDoesNotExistOnThisForm
        End Get
    End Property

    Public ReadOnly Property cTXT_InitialPressure As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_InitialPressure
        Get
            cTXT_InitialPressure = TXT_InitialPressure
        End Get
    End Property

    Public ReadOnly Property cTXT_InitialTemperature As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_InitialTemperature
        Get
            cTXT_InitialTemperature = TXT_InitialTemperature
        End Get
    End Property

    Public ReadOnly Property cTXT_Notes As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Notes
        Get
            cTXT_Notes = TXT_Notes
        End Get
    End Property

    ''' <summary>
    ''' The pressure-versus-head options are the form's real radio buttons. Setting Checked on one
    ''' through the interface is the same as the user picking it.
    ''' </summary>
    Public ReadOnly Property cOPT_InitialPressureHead As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_InitialPressureHead
        Get
            cOPT_InitialPressureHead = OPT_InitialPressure_Head
        End Get
    End Property

    Public ReadOnly Property cOPT_InitialPressurePressure As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_InitialPressurePressure
        Get
            cOPT_InitialPressurePressure = OPT_InitialPressure_Pressure
        End Get
    End Property

    ''' <summary>
    ''' This returns the same control as cOPT_ApplyTransient_Ignore further down. The two interfaces
    ''' therefore see one shared Ignore state rather than two separate ones.
    ''' </summary>
    Public ReadOnly Property cOPT_ApplyTransientIgnore As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientIgnore
        Get
            cOPT_ApplyTransientIgnore = OPT_ApplyTransient_Ignore
        End Get
    End Property

    ''' <summary>
    ''' This is the same OPT_ApplyTransient_None instance that cOPT_ApplyTransient_None exposes to
    ''' the transient interface.
    ''' </summary>
    Public ReadOnly Property cOPT_ApplyTransientNone As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientNone
        Get
            cOPT_ApplyTransientNone = OPT_ApplyTransient_None
        End Get
    End Property

    ''' <summary>
    ''' Returns a new RadioButton on each read, outside any container. Checking it cannot uncheck
    ''' the form's real transient options, and its state does not survive to the next read.
    ''' </summary>
    Public ReadOnly Property cOPT_ApplyTransientInfinitePipe As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientInfinitePipe
        Get
            Dim ThisThingDoesNotExistOnThisForm As New RadioButton
            cOPT_ApplyTransientInfinitePipe = ThisThingDoesNotExistOnThisForm
        End Get
    End Property

    Public ReadOnly Property cOPT_SpecialCondition_None As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_None
        Get
            cOPT_SpecialCondition_None = OPT_SpecialCondition_None
        End Get
    End Property

    ''' <summary>
    ''' The interface's first alternative special condition maps to OPT_SpecialCondition_Closed on
    ''' this form. Code that sets Alt1 is choosing the closed option.
    ''' </summary>
    Public ReadOnly Property cOPT_SpecialCondition_Alt1 As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_Alt1
        Get
            cOPT_SpecialCondition_Alt1 = OPT_SpecialCondition_Closed
        End Get
    End Property

    ''' <summary>
    ''' A second alternative has no control here. Each read yields a new unparented RadioButton
    ''' whose Checked value is never kept.
    ''' </summary>
    Public ReadOnly Property cOPT_SpecialCondition_Alt2 As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_Alt2
        Get
            Dim ThisThingDoesNotExistOnThisForm As New RadioButton
            cOPT_SpecialCondition_Alt2 = ThisThingDoesNotExistOnThisForm
        End Get
    End Property

    ''' <summary>
    ''' The four base-area members below each build a new control per read. A value typed into
    ''' cTXT_UserBaseArea is not visible through a later read, and it is not linked to cTXT_BaseArea
    ''' or the units combo.
    ''' </summary>
    Public ReadOnly Property cCMB_BaseAreaType As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_BaseAreaType
        Get
            Dim ThisThingDoesNotExistOnThisForm As New AFTComboBox
            cCMB_BaseAreaType = ThisThingDoesNotExistOnThisForm
        End Get
    End Property

    Public ReadOnly Property cTXT_UserBaseArea As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_UserBaseArea
        Get
            Dim ThisThingDoesNotExistOnThisForm As New TextBox
            cTXT_UserBaseArea = ThisThingDoesNotExistOnThisForm
        End Get
    End Property

    Public ReadOnly Property cCMB_UserBaseAreaUnits As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_UserBaseAreaUnits
        Get
            Dim ThisThingDoesNotExistOnThisForm As New AFTComboBox
            cCMB_UserBaseAreaUnits = ThisThingDoesNotExistOnThisForm
        End Get
    End Property

    Public ReadOnly Property cTXT_BaseArea As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_BaseArea
        Get
            Dim ThisThingDoesNotExistOnThisForm As New TextBox
            cTXT_BaseArea = ThisThingDoesNotExistOnThisForm
        End Get
    End Property

    ''' <summary>
    ''' A single property implements both interfaces, yet still returns a different unparented Label
    ''' each time. Captions set through either interface are not shown and are not retained.
    ''' </summary>
    Public ReadOnly Property cLBL_ConnectedPipe_Upstream As Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_ConnectedPipe_Upstream, JUNCTION.iCommonJunctionForm.cLBL_ConnectedPipe_Upstream
        Get
            Dim ThisThingDoesNotExistOnThisForm As New Label
            cLBL_ConnectedPipe_Upstream = ThisThingDoesNotExistOnThisForm
        End Get
    End Property

    ''' <summary>
    ''' Like the upstream label, each read here yields a new Label outside the form.
    ''' </summary>
    Public ReadOnly Property cLBL_ConnectedPipe_Downstream As Label Implements JUNCTION.iCommonJunctionForm.cLBL_ConnectedPipe_Downstream
        Get
            Dim ThisThingDoesNotExistOnThisForm As New Label
            cLBL_ConnectedPipe_Downstream = ThisThingDoesNotExistOnThisForm
        End Get
    End Property

    ''' <summary>
    ''' Each read yields a new Button in no container, so its Click can only fire if the caller
    ''' wires and raises it itself.
    ''' </summary>
    Public ReadOnly Property cBTN_Constants As Button Implements JUNCTION.iCommonJunctionForm.cBTN_Constants
        Get
            Dim ThisThingDoesNotExistOnThisForm As New Button
            cBTN_Constants = ThisThingDoesNotExistOnThisForm
        End Get
    End Property

    ''' <summary>
    ''' The loss text box and label below are created fresh per read. Values written through them do
    ''' not reach the form or later reads.
    ''' </summary>
    Public ReadOnly Property cTXT_Loss As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Loss
        Get
            Dim ThisThingDoesNotExistOnThisForm As New TextBox
            cTXT_Loss = ThisThingDoesNotExistOnThisForm
        End Get
    End Property

    Public ReadOnly Property cLBL_Loss As Label Implements JUNCTION.iCommonJunctionForm.cLBL_Loss
        Get
            Dim ThisThingDoesNotExistOnThisForm As New Label
            cLBL_Loss = ThisThingDoesNotExistOnThisForm
        End Get
    End Property

    ''' <summary>
    ''' Returns a new AFTComboBox each time. Items added by shared code are gone on the next read,
    ''' so a selected index read back afterwards refers to an empty list.
    ''' </summary>
    Public ReadOnly Property cCMB_TransientModel As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_TransientModel
        Get
            Dim ThisThingDoesNotExistOnThisForm As New AFTComboBox
            cCMB_TransientModel = ThisThingDoesNotExistOnThisForm
        End Get
    End Property

    ''' <summary>
    ''' This is the same control that cOPT_ApplyTransientNone returns through the general interface,
    ''' so both views share one checked state.
    ''' </summary>
    Public ReadOnly Property cOPT_ApplyTransient_None As RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_ApplyTransient_None
        Get
            cOPT_ApplyTransient_None = OPT_ApplyTransient_None
        End Get
    End Property

    ''' <summary>
    ''' Shares OPT_ApplyTransient_Ignore with cOPT_ApplyTransientIgnore, as described above.
    ''' </summary>
    Public ReadOnly Property cOPT_ApplyTransient_Ignore As RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_ApplyTransient_Ignore
        Get
            cOPT_ApplyTransient_Ignore = OPT_ApplyTransient_Ignore
        End Get
    End Property

    ''' <summary>
    ''' Each read returns a new RadioButton that is not grouped with the form's transient options,
    ''' so checking it changes nothing on screen.
    ''' </summary>
    Public ReadOnly Property cOPT_ApplyTransient_NoReflections As RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_ApplyTransient_NoReflections
        Get
            Dim ThisThingDoesNotExistOnThisForm As New RadioButton
            cOPT_ApplyTransient_NoReflections = ThisThingDoesNotExistOnThisForm
        End Get
    End Property

    ''' <summary>
    ''' The four start-transient options below are the form's own radio buttons. Checking one
    ''' through the interface is a real selection on the form.
    ''' </summary>
    Public ReadOnly Property cOPT_StartTransient_Time As RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_StartTransient_Time
        Get
            cOPT_StartTransient_Time = OPT_StartTransient_Time
        End Get
    End Property

    Public ReadOnly Property cOPT_StartTransient_Single As RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_StartTransient_Single
        Get
            cOPT_StartTransient_Single = OPT_StartTransient_Single
        End Get
    End Property

    Public ReadOnly Property cOPT_StartTransient_DualCyclic As RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_StartTransient_DualCyclic
        Get
            cOPT_StartTransient_DualCyclic = OPT_StartTransient_DualCyclic
        End Get
    End Property

    Public ReadOnly Property cOPT_StartTransient_DualSequential As RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_StartTransient_DualSequential
        Get
            cOPT_StartTransient_DualSequential = OPT_StartTransient_DualSequential
        End Get
    End Property

    ''' <summary>
    ''' This and the first-event members that follow return the form's actual tab page, panel,
    ''' labels, combos and value text box. Shared code can fill, relabel or read the first trigger
    ''' event directly on the screen.
    ''' </summary>
    Public ReadOnly Property cTAB_Event_FirstEvent As RENVEVIATabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_Event_FirstEvent
        Get
            cTAB_Event_FirstEvent = TAB_Event_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cFRM_EventTab_First As Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_EventTab_First
        Get
            cFRM_EventTab_First = FRM_EventTab_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cLBL_EventParameter_FirstEvent As Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventParameter_FirstEvent
        Get
            cLBL_EventParameter_FirstEvent = LBL_EventParameter_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cLBL_Operator_FirstEvent As Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_Operator_FirstEvent
        Get
            cLBL_Operator_FirstEvent = LBL_Operator_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cLBL_EventValue_FirstEvent As Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventValue_FirstEvent
        Get
            cLBL_EventValue_FirstEvent = LBL_EventValue_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cLBL_EventFirstObject_FirstEvent As Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventFirstObject_FirstEvent
        Get
            cLBL_EventFirstObject_FirstEvent = LBL_EventFirstObject_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cLBL_EventSecondObject_FirstEvent As Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventSecondObject_FirstEvent
        Get
            cLBL_EventSecondObject_FirstEvent = LBL_EventSecondObject_FirstEvent
        End Get
    End Property

    ''' <summary>
    ''' The parameter combo returned here is the live control, so changing its selection fires its
    ''' own events before the caller's next step runs.
    ''' </summary>
    Public ReadOnly Property cCMB_EventParameter_FirstEvent As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventParameter_FirstEvent
        Get
            cCMB_EventParameter_FirstEvent = CMB_EventParameter_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventOperator_FirstEvent As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventOperator_FirstEvent
        Get
            cCMB_EventOperator_FirstEvent = CMB_EventOperator_FirstEvent
        End Get
    End Property

    ''' <summary>
    ''' The event value text box and its units combo are live. Text written here is the value the
    ''' form later reads for the first event.
    ''' </summary>
    Public ReadOnly Property cTXT_EventValue_FirstEvent As TextBox Implements JUNCTION.iCommonJunctionTransientform.cTXT_EventValue_FirstEvent
        Get
            cTXT_EventValue_FirstEvent = TXT_EventValue_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventValueUnits_FirstEvent As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventValueUnits_FirstEvent
        Get
            cCMB_EventValueUnits_FirstEvent = CMB_EventValueUnits_FirstEvent
        End Get
    End Property

    ''' <summary>
    ''' The object and location combos for the first event are live form controls. Populating them
    ''' here fills the form's actual lists.
    ''' </summary>
    Public ReadOnly Property cCMB_EventFirstObject_FirstEvent As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventFirstObject_FirstEvent
        Get
            cCMB_EventFirstObject_FirstEvent = CMB_EventFirstObject_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventFirstLocation_FirstEvent As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventFirstLocation_FirstEvent
        Get
            cCMB_EventFirstLocation_FirstEvent = CMB_EventFirstLocation_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventSecondObject_FirstEvent As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventSecondObject_FirstEvent
        Get
            cCMB_EventSecondObject_FirstEvent = CMB_EventSecondObject_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventSecondLocation_FirstEvent As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventSecondLocation_FirstEvent
        Get
            cCMB_EventSecondLocation_FirstEvent = CMB_EventSecondLocation_FirstEvent
        End Get
    End Property

    ''' <summary>
    ''' The second-event members mirror the first-event set one for one, each returning the matching
    ''' control on the form's second event tab.
    ''' </summary>
    Public ReadOnly Property cTAB_Event_SecondEvent As RENVEVIATabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_Event_SecondEvent
        Get
            cTAB_Event_SecondEvent = TAB_Event_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cFRM_EventTab_Second As Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_EventTab_Second
        Get
            cFRM_EventTab_Second = FRM_EventTab_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cLBL_EventParameter_SecondEvent As Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventParameter_SecondEvent
        Get
            cLBL_EventParameter_SecondEvent = LBL_EventParameter_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cLBL_Operator_SecondEvent As Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_Operator_SecondEvent
        Get
            cLBL_Operator_SecondEvent = LBL_Operator_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cLBL_EventValue_SecondEvent As Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventValue_SecondEvent
        Get
            cLBL_EventValue_SecondEvent = LBL_EventValue_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cLBL_EventFirstObject_SecondEvent As Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventFirstObject_SecondEvent
        Get
            cLBL_EventFirstObject_SecondEvent = LBL_EventFirstObject_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cLBL_EventSecondObject_SecondEvent As Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventSecondObject_SecondEvent
        Get
            cLBL_EventSecondObject_SecondEvent = LBL_EventSecondObject_SecondEvent
        End Get
    End Property

    ''' <summary>
    ''' Live parameter and operator combos for the second event. Selection changes made here behave
    ''' as user changes would.
    ''' </summary>
    Public ReadOnly Property cCMB_EventParameter_SecondEvent As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventParameter_SecondEvent
        Get
            cCMB_EventParameter_SecondEvent = CMB_EventParameter_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventOperator_SecondEvent As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventOperator_SecondEvent
        Get
            cCMB_EventOperator_SecondEvent = CMB_EventOperator_SecondEvent
        End Get
    End Property

    ''' <summary>
    ''' Text written through this property is stored in the form's second-event value box.
    ''' </summary>
    Public ReadOnly Property cTXT_EventValue_SecondEvent As TextBox Implements JUNCTION.iCommonJunctionTransientform.cTXT_EventValue_SecondEvent
        Get
            cTXT_EventValue_SecondEvent = TXT_EventValue_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventValueUnits_SecondEvent As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventValueUnits_SecondEvent
        Get
            cCMB_EventValueUnits_SecondEvent = CMB_EventValueUnits_SecondEvent
        End Get
    End Property

    ''' <summary>
    ''' The second event's object and location combos are returned as the form's own instances.
    ''' </summary>
    Public ReadOnly Property cCMB_EventFirstObject_SecondEvent As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventFirstObject_SecondEvent
        Get
            cCMB_EventFirstObject_SecondEvent = CMB_EventFirstObject_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventFirstLocation_SecondEvent As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventFirstLocation_SecondEvent
        Get
            cCMB_EventFirstLocation_SecondEvent = CMB_EventFirstLocation_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventSecondObject_SecondEvent As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventSecondObject_SecondEvent
        Get
            cCMB_EventSecondObject_SecondEvent = CMB_EventSecondObject_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventSecondLocation_SecondEvent As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventSecondLocation_SecondEvent
        Get
            cCMB_EventSecondLocation_SecondEvent = CMB_EventSecondLocation_SecondEvent
        End Get
    End Property

    ''' <summary>
    ''' The absolute and relative options below are the form's real radio buttons, so checking one
    ''' through the interface is a real selection.
    ''' </summary>
    Public ReadOnly Property cOPT_AbsoluteTransient_Absolute As RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_AbsoluteTransient_Absolute
        Get
            cOPT_AbsoluteTransient_Absolute = OPT_AbsoluteTransient_Absolute
        End Get
    End Property

    Public ReadOnly Property cOPT_AbsoluteTransient_Relative As RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_AbsoluteTransient_Relative
        Get
            cOPT_AbsoluteTransient_Relative = OPT_AbsoluteTransient_Relative
        End Get
    End Property

    ''' <summary>
    ''' The first-transient tab page, panel and grid pass through live, so shared code can show,
    ''' hide or fill them directly.
    ''' </summary>
    Public ReadOnly Property cTAB_TransientData_FirstTransient As RENVEVIATabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_TransientData_FirstTransient
        Get
            cTAB_TransientData_FirstTransient = TAB_TransientData_FirstTransient
        End Get
    End Property

    Public ReadOnly Property cFRM_TransientTab_FirstTransient As Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_TransientTab_FirstTransient
        Get
            cFRM_TransientTab_FirstTransient = FRM_TransientTab_FirstTransient
        End Get
    End Property

    ''' <summary>
    ''' Returns the form's own C1FlexGridClassic. Rows and cells written through this property are
    ''' the data the form itself holds and displays for the first transient.
    ''' </summary>
    Public ReadOnly Property cGRD_TransientData_FirstTransient As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iCommonJunctionTransientform.cGRD_TransientData_FirstTransient
        Get
            cGRD_TransientData_FirstTransient = GRD_TransientData_FirstTransient
        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing rather than a new control. Any caller that reads a member of the result,
    ''' such as Enabled, gets a NullReferenceException unless it tests for Nothing first.
    ''' </summary>
    Public ReadOnly Property cBTN_EditTransGrid_FirstTransient As Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_EditTransGrid_FirstTransient
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' The show-graph button and repeat checkbox for the first transient are the form's live
    ''' controls.
    ''' </summary>
    Public ReadOnly Property cBTN_ShowGraph_FirstTransient As Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_ShowGraph_FirstTransient
        Get
            cBTN_ShowGraph_FirstTransient = BTN_ShowGraph_FirstTransient
        End Get
    End Property

    Public ReadOnly Property cCHK_RepeatTransient_FirstTransient As CheckBox Implements JUNCTION.iCommonJunctionTransientform.cCHK_RepeatTransient_FirstTransient
        Get
            cCHK_RepeatTransient_FirstTransient = CHK_RepeatTransient_FirstTransient
        End Get
    End Property

    ''' <summary>
    ''' The second-transient tab page, panel, grid, button and checkbox mirror the first-transient
    ''' set and pass through the same way.
    ''' </summary>
    Public ReadOnly Property cTAB_TransientData_SecondTransient As RENVEVIATabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_TransientData_SecondTransient
        Get
            cTAB_TransientData_SecondTransient = TAB_TransientData_SecondTransient
        End Get
    End Property

    Public ReadOnly Property cFRM_TransientTab_SecondTransient As Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_TransientTab_SecondTransient
        Get
            cFRM_TransientTab_SecondTransient = FRM_TransientTab_SecondTransient
        End Get
    End Property

    ''' <summary>
    ''' The form's second transient grid is returned itself, so edits made here persist on the form.
    ''' </summary>
    Public ReadOnly Property cGRD_TransientData_SecondTransient As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iCommonJunctionTransientform.cGRD_TransientData_SecondTransient
        Get
            cGRD_TransientData_SecondTransient = GRD_TransientData_SecondTransient
        End Get
    End Property

    ''' <summary>
    ''' Also returns Nothing, so callers need the same Nothing test as for the first-transient edit
    ''' button.
    ''' </summary>
    Public ReadOnly Property cBTN_EditTransGrid_SecondTransient As Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_EditTransGrid_SecondTransient
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' The live show-graph button for the second transient.
    ''' </summary>
    Public ReadOnly Property cBTN_ShowGraph_SecondTransient As Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_ShowGraph_SecondTransient
        Get
            cBTN_ShowGraph_SecondTransient = BTN_ShowGraph_SecondTransient
        End Get
    End Property

    Public ReadOnly Property cCHK_RepeatTransient_SecondTransient As CheckBox Implements JUNCTION.iCommonJunctionTransientform.cCHK_RepeatTransient_SecondTransient
        Get
            cCHK_RepeatTransient_SecondTransient = CHK_RepeatTransient_SecondTransient
        End Get
    End Property

    ''' <summary>
    ''' The failure-transient absolute and relative options below each return a new RadioButton per
    ''' read. They are not grouped with any control on the form, and their Checked state is not
    ''' retained.
    ''' </summary>
    Public ReadOnly Property cOPT_AbsoluteTransientFailure_Absolute As RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_AbsoluteTransientFailure_Absolute
        Get
            Dim ThisThingDoesNotExistOnThisForm As New RadioButton
            cOPT_AbsoluteTransientFailure_Absolute = ThisThingDoesNotExistOnThisForm
        End Get
    End Property

    Public ReadOnly Property cOPT_AbsoluteTransientFailure_Relative As RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_AbsoluteTransientFailure_Relative
        Get
            Dim ThisThingDoesNotExistOnThisForm As New RadioButton
            cOPT_AbsoluteTransientFailure_Relative = ThisThingDoesNotExistOnThisForm
        End Get
    End Property

    ''' <summary>
    ''' Builds a new RENVEVIATabPage on each read and never adds it to a tab control, so setting
    ''' Text or Visible on it has no effect on the form.
    ''' </summary>
    Public ReadOnly Property cTAB_FailureTransientData_ClosingTransient As RENVEVIATabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_FailureTransientData_ClosingTransient
        Get
            Dim ThisThingDoesNotExistOnThisForm As New RENVEVIATabPage
            cTAB_FailureTransientData_ClosingTransient = ThisThingDoesNotExistOnThisForm
        End Get
    End Property

    ''' <summary>
    ''' Each read yields a new Panel outside the form, so controls added to it are not displayed and
    ''' are not kept.
    ''' </summary>
    Public ReadOnly Property cFRM_FailureTransientTab_ClosingTransient As Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_FailureTransientTab_ClosingTransient
        Get
            Dim ThisThingDoesNotExistOnThisForm As New Panel
            cFRM_FailureTransientTab_ClosingTransient = ThisThingDoesNotExistOnThisForm
        End Get
    End Property

    ''' <summary>
    ''' Constructs a new C1FlexGridClassic on every read. Rows or cells written through one read are
    ''' gone by the next, and each read allocates a full grid object.
    ''' </summary>
    Public ReadOnly Property cGRD_FailureTransientData_ClosingTransient As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iCommonJunctionTransientform.cGRD_FailureTransientData_ClosingTransient
        Get
            Dim ThisThingDoesNotExistOnThisForm As New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
            cGRD_FailureTransientData_ClosingTransient = ThisThingDoesNotExistOnThisForm
        End Get
    End Property

    ''' <summary>
    ''' The failure-grid edit and show-graph buttons below are created fresh per read. Click
    ''' handlers attached to them are attached to a button that is dropped after the call.
    ''' </summary>
    Public ReadOnly Property cBTN_EditFailureTransGrid_ClosingTransient As Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_EditFailureTransGrid_ClosingTransient
        Get
            Dim ThisThingDoesNotExistOnThisForm As New Button
            cBTN_EditFailureTransGrid_ClosingTransient = ThisThingDoesNotExistOnThisForm
        End Get
    End Property

    Public ReadOnly Property cBTN_ShowFailureGraph_ClosingTransient As Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_ShowFailureGraph_ClosingTransient
        Get
            Dim ThisThingDoesNotExistOnThisForm As New Button
            cBTN_ShowFailureGraph_ClosingTransient = ThisThingDoesNotExistOnThisForm
        End Get
    End Property

    ''' <summary>
    ''' The opening-transient tab page is new on each read and sits in no tab control, so nothing
    ''' set on it appears on the form.
    ''' </summary>
    Public ReadOnly Property cTAB_FailureTransientData_OpeningTransient As RENVEVIATabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_FailureTransientData_OpeningTransient
        Get
            Dim ThisThingDoesNotExistOnThisForm As New RENVEVIATabPage
            cTAB_FailureTransientData_OpeningTransient = ThisThingDoesNotExistOnThisForm
        End Get
    End Property

    ''' <summary>
    ''' Like the closing-transient panel, each read yields a new unparented Panel whose contents are
    ''' not shown and do not persist.
    ''' </summary>
    Public ReadOnly Property cFRM_FailureTransientTab_OpeningTransient As Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_FailureTransientTab_OpeningTransient
        Get
            Dim ThisThingDoesNotExistOnThisForm As New Panel
            cFRM_FailureTransientTab_OpeningTransient = ThisThingDoesNotExistOnThisForm
        End Get
    End Property

End Class
