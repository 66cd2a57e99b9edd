' Declares the form's controls for the transient-data area: start-transient choices, two parallel
' event tabs, apply-transient choices, periodic-input settings and reference-pressure inputs. Only
' field declarations are here, with no logic. Because the fields are WithEvents, any Handles
' clause that names one is bound to whatever control the field holds. Assigning a new control
' moves those handlers to it, and assigning Nothing detaches them. Option Strict Off permits late
' binding and implicit narrowing conversions throughout this partial file.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class FlowJctForm
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The _SecondTransient suffix marks the second-transient members, and only a grid, a panel and
    ''' a tab page are declared for it here.
    ''' </summary>
    Public WithEvents GRD_TransientData_SecondTransient As C1FlexGridClassic
    Public WithEvents FRM_TransientTab_SecondTransient As System.Windows.Forms.Panel
    Public WithEvents TAB_TransientData_SecondTransient As RENVEVIATabPage
    Public WithEvents TAB_TransientData As RENVEVIATabControl
    Public WithEvents FRM_TransientData As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' These four radio buttons are the only start-transient choices declared: dual sequential,
    ''' single, time and dual cyclic.
    ''' </summary>
    Public WithEvents OPT_StartTransient_DualSequential As System.Windows.Forms.RadioButton
    Public WithEvents OPT_StartTransient_Single As System.Windows.Forms.RadioButton
    Public WithEvents OPT_StartTransient_Time As System.Windows.Forms.RadioButton
    Public WithEvents OPT_StartTransient_DualCyclic As System.Windows.Forms.RadioButton

    ''' <summary>
    ''' The first event has fifteen controls: parameter, value with units, two location and object
    ''' pairs, operator, five labels, a panel and a tab page.
    ''' </summary>
    Public WithEvents CMB_EventOperator_FirstEvent As AFTComboBox
    Public WithEvents CMB_EventSecondObject_FirstEvent As AFTComboBox
    Public WithEvents CMB_EventSecondLocation_FirstEvent As AFTComboBox
    Public WithEvents CMB_EventFirstObject_FirstEvent As AFTComboBox
    Public WithEvents CMB_EventFirstLocation_FirstEvent As AFTComboBox
    Public WithEvents TXT_EventValue_FirstEvent As System.Windows.Forms.TextBox
    Public WithEvents CMB_EventValueUnits_FirstEvent As AFTComboBox
    Public WithEvents CMB_EventParameter_FirstEvent As AFTComboBox
    Public WithEvents LBL_Operator_FirstEvent As System.Windows.Forms.Label
    Public WithEvents LBL_EventSecondObject_FirstEvent As System.Windows.Forms.Label
    Public WithEvents LBL_EventFirstObject_FirstEvent As System.Windows.Forms.Label
    Public WithEvents LBL_EventValue_FirstEvent As System.Windows.Forms.Label
    Public WithEvents LBL_EventParameter_FirstEvent As System.Windows.Forms.Label
    Public WithEvents FRM_EventTab_FirstEvent As System.Windows.Forms.Panel
    Public WithEvents TAB_Event_FirstEvent As RENVEVIATabPage

    '2nd EventTab
    Public WithEvents CMB_EventParameter_SecondEvent As AFTComboBox
    ''' <summary>
    ''' These mirror the first-event names exactly, differing only in the _FirstEvent or
    ''' _SecondEvent suffix, so renaming a control in one event set leaves the two sets mismatched.
    ''' </summary>
    Public WithEvents CMB_EventValueUnits_SecondEvent As AFTComboBox
    Public WithEvents TXT_EventValue_SecondEvent As System.Windows.Forms.TextBox
    Public WithEvents CMB_EventFirstLocation_SecondEvent As AFTComboBox
    Public WithEvents CMB_EventFirstObject_SecondEvent As AFTComboBox
    Public WithEvents CMB_EventSecondLocation_SecondEvent As AFTComboBox
    Public WithEvents CMB_EventSecondObject_SecondEvent As AFTComboBox
    Public WithEvents CMB_EventOperator_SecondEvent As AFTComboBox
    Public WithEvents LBL_EventParameter_SecondEvent As System.Windows.Forms.Label
    Public WithEvents LBL_EventValue_SecondEvent As System.Windows.Forms.Label
    Public WithEvents LBL_EventFirstObject_SecondEvent As System.Windows.Forms.Label
    Public WithEvents LBL_EventSecondObject_SecondEvent As System.Windows.Forms.Label
    Public WithEvents LBL_Operator_SecondEvent As System.Windows.Forms.Label
    Public WithEvents FRM_EventTab_SecondEvent As System.Windows.Forms.Panel
    Public WithEvents TAB_Event_SecondEvent As RENVEVIATabPage

    ''' <summary>
    ''' TAB_Event and FRM_Event are declared apart from both per-event groups.
    ''' </summary>
    Public WithEvents TAB_Event As RENVEVIATabControl
    Public WithEvents FRM_Event As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Three apply-transient radio buttons are declared, along with LBL_InfinitePipe and the
    ''' FRM_ApplyTransient group box.
    ''' </summary>
    Public WithEvents OPT_ApplyTransient_NoReflections As System.Windows.Forms.RadioButton
    Public WithEvents OPT_ApplyTransient_Ignore As System.Windows.Forms.RadioButton
    Public WithEvents OPT_ApplyTransient_None As System.Windows.Forms.RadioButton
    Public WithEvents LBL_InfinitePipe As System.Windows.Forms.Label
    Public WithEvents FRM_ApplyTransient As System.Windows.Forms.GroupBox

    ''' <summary>
    ''' The periodic settings are the CHK_Periodic box, amplitude with its own units combo,
    ''' frequency without a units control, and a chopped-sine flag.
    ''' </summary>
    Public WithEvents CHK_Periodic As System.Windows.Forms.CheckBox
    Public WithEvents CMB_AmplitudeUnits As AFTComboBox
    Public WithEvents TXT_Amplitude As System.Windows.Forms.TextBox
    Public WithEvents TXT_Frequency As System.Windows.Forms.TextBox
    Public WithEvents CHK_ChoppedSine As System.Windows.Forms.CheckBox
    Public WithEvents LBL_Amplitude As System.Windows.Forms.Label
    Public WithEvents LBL_Frequency As System.Windows.Forms.Label
    Public WithEvents FRM_Periodic As System.Windows.Forms.GroupBox

    Public WithEvents _FRM_TabFolder_1 As System.Windows.Forms.Panel
    Public WithEvents TAB_Transient As RENVEVIATabPage

    ''' <summary>
    ''' The reference-pressure inputs have a checkbox, a value with units and a single radio button,
    ''' with no sibling option declared in this file.
    ''' </summary>
    Public WithEvents CHK_ReferencePressure As System.Windows.Forms.CheckBox
    Public WithEvents TXT_ReferencePressure As System.Windows.Forms.TextBox
    Public WithEvents CMB_ReferencePressureUnits As AFTComboBox
    Public WithEvents OPT_ReferencePressure_Pressure As System.Windows.Forms.RadioButton

End Class
