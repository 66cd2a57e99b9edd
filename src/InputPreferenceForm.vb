Option Strict Off
#Region "InputPrefs Options Declarations:"

#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class InputPreferenceForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared without WithEvents, so no Handles clause can attach to this tooltip; any handlers
    ''' must be added with AddHandler.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents fields rewire their Handles clauses whenever the field is reassigned, so
    ''' replacing one of these controls at run time moves its event handlers to the new instance.
    ''' </summary>
    Public WithEvents BTN_UserDefault As System.Windows.Forms.Button
    Public WithEvents BTN_SaveAsDefaults As System.Windows.Forms.Button
    Public WithEvents BTN_AppDefaults As System.Windows.Forms.Button
    Public WithEvents BTN_Help As System.Windows.Forms.Button
    Public WithEvents BTN_Cancel As System.Windows.Forms.Button
    Public WithEvents BTN_OK As System.Windows.Forms.Button
    Public WithEvents BTN_LoadControlFormat As System.Windows.Forms.Button
    Public WithEvents BTN_SaveControlFormat As System.Windows.Forms.Button
    Public WithEvents CHK_DB As System.Windows.Forms.CheckBox
    Public WithEvents BTN_SetCommon As System.Windows.Forms.Button
    Public WithEvents LST_PipeInputs As CodeBase.AFTCheckedListBox
    Public WithEvents LST_JctInputs As CodeBase.AFTCheckedListBox
    Public WithEvents CMB_JunctionTypes As CodeBase.AFTComboBox
    Public WithEvents BTN_SelectJctParameters_None As System.Windows.Forms.Button
    Public WithEvents BTN_SelectJctParameters_All As System.Windows.Forms.Button
    Public WithEvents BTN_SelectPipeParameters_All As System.Windows.Forms.Button
    Public WithEvents BTN_SelectPipeParameters_None As System.Windows.Forms.Button
    Public WithEvents BTN_SelectPipeParameters_Invert As System.Windows.Forms.Button
    Public WithEvents BTN_SelectJctParameters_Invert As System.Windows.Forms.Button
    Public WithEvents LBL_PipeInputs As System.Windows.Forms.Label
    Public WithEvents LBL_JctInputs As System.Windows.Forms.Label
    Public WithEvents _FRM_TabFolder_0 As System.Windows.Forms.Panel
    Public WithEvents TAB_Parameters As CodeBase.RENVEVIATabPage
    Public WithEvents LST_ShowJcts As CodeBase.AFTListBox
    Public WithEvents BTN_SelectJcts_Workspace As System.Windows.Forms.Button
    Public WithEvents BTN_SelectJcts_Invert As System.Windows.Forms.Button
    Public WithEvents BTN_SelectSpecialJcts As System.Windows.Forms.Button
    Public WithEvents BTN_SelectJcts_All As System.Windows.Forms.Button
    Friend WithEvents FRM_GridHeaderColor As System.Windows.Forms.GroupBox
    Friend WithEvents BTN_SetGridHeaderColor As System.Windows.Forms.Button
    Friend WithEvents TXT_GridHeaderColor As System.Windows.Forms.TextBox
    Friend WithEvents OPT_GridHeaderColor As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_GridHeaderBW As System.Windows.Forms.RadioButton

#Region "InputPrefs Variable Declarations:"
	
	'variable thats used to design the function initializecontrolstates....
	Dim AFTComboBoxesInitialized As Boolean = False
    Dim AFTListBoxesInitialized As Boolean = False

    'holds the input from the input text file
    Dim LineString() As String

    'flag that indictaes no reset of db must be done if dbpreference form gets cancelled
    Dim ResetDBFlag As Integer


    Dim TopCoord As Single
    'variable used for storing JunctionTypes
    Dim ActiveJctType, JctSpecificStart, JctSpecificEnd As Integer

    ''' <summary>
    ''' Color is a structure, so until it is assigned this holds Color.Empty, whose IsEmpty is True,
    ''' rather than an ordinary black color.
    ''' </summary>
    Dim TempChangeColor As System.Drawing.Color


    'This structure is used to store the state variables for the Model Data form
    'that are available to the user when this form is open.  When the user cancels
    'out of the form, then these variables are re-set to their original values.
    Dim SaveMDPrefStructure As COMPDATA.ModelDataPref

    ''' <summary>
    ''' Friend so code elsewhere in the assembly can read this after the dialog closes; it defaults
    ''' to False until something sets it.
    ''' </summary>
    Friend Cancelled As Boolean


#End Region

    ''' <summary>
    ''' InitializeComponent must run before any control field is touched, because every WithEvents
    ''' field above is Nothing until then.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is False when called from the finalizer, where managed objects may already be
        ' finalized, so the container is disposed only on an explicit Dispose; AndAlso skips the
        ' call when no container was created.
        If Disposing AndAlso components IsNot Nothing Then
            ' Disposing the container also disposes every component that was added to it.
            components.Dispose()
        End If
        ' Runs on both paths so the base form always releases its window handle and child
        ' controls.
        MyBase.Dispose(Disposing)
    End Sub
End Class
