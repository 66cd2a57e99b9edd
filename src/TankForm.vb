Option Explicit On
Option Strict Off
Imports System.IO
Imports AFT
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class TankForm
	Inherits System.Windows.Forms.Form
	Implements JUNCTION.iCommonJunctionForm
	Implements JUNCTION.iCommonJunctionTransientform

    ''' <summary>
    ''' The class is Partial, so other declarations of TankForm are merged with this one into a
    ''' single class. The fields here make up only its control and state list.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' ToolTip1 is Public while the other controls are Friend, so code outside this assembly can
    ''' also reach it.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents CMB_Name As CodeBase.AFTComboBox
    Friend WithEvents CMB_ElevationUnits As CodeBase.AFTComboBox
    Friend WithEvents FRM_Elevation As System.Windows.Forms.GroupBox
    Friend WithEvents LBL_ZeroDepthMessage As System.Windows.Forms.Label
    Friend WithEvents LBL_JctNumber As System.Windows.Forms.Label
    Friend WithEvents LBL_Name As System.Windows.Forms.Label
    Friend WithEvents SSTab As RENVEVIATabControl
    Friend WithEvents SSTabPage1 As CodeBase.RENVEVIATabPage
    Friend WithEvents mEditGrid As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mAddTime As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mChangeMaxDataPoints As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TAB_DesignAlerts As RENVEVIATabPage

    Friend WithEvents BTN_EditTransGrid_FirstTransient As AFTButtonSplit

    Friend WithEvents FRM_LiquidElevation As System.Windows.Forms.Panel
    Friend WithEvents FRM_TankHeight As System.Windows.Forms.Panel
    Friend WithEvents IMG_ReservoirDiagram As System.Windows.Forms.PictureBox
    Friend WithEvents OPT_HeatType_Enthalpy As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_HeatType_Temperature As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TXT_TankVolume As System.Windows.Forms.TextBox
    Friend WithEvents PNL_Volume As System.Windows.Forms.Panel
    Friend WithEvents LBL_VariableTankArea_Units_Caption As System.Windows.Forms.Label

    Friend WithEvents PNL_xStreamTank As System.Windows.Forms.Panel
    Friend WithEvents FRM_xStream_InitialConditions As System.Windows.Forms.GroupBox
    Friend WithEvents FRM_xStream_FiniteTankParams As System.Windows.Forms.GroupBox
    Friend WithEvents FRM_xStream_Thermodynamics As System.Windows.Forms.GroupBox
    Friend WithEvents FRM_xStream_TankModel As System.Windows.Forms.GroupBox
    Friend WithEvents OPT_xStream_Isothermal As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_xStream_Adiabatic As System.Windows.Forms.RadioButton

#Region "TankForm Global Variables"
    ''' <summary>
    ''' Despite the region name, this is a private instance field, so each open TankForm has its own
    ''' copy. Like every Integer field here, it starts at 0 until code assigns it.
    ''' </summary>
    Private ReservoirTypeFiniteClosed As Integer

#End Region
#Region "TankForm Variables"
	Friend AFTComboBoxesInitialized As Boolean 'True if all the AFTComboBoxes combos in the form have been initialized
	Friend AFTListBoxesInitialized As Boolean 'True if all the AFTListBox lists in the form have been initialized

    Private mvarFormUsage As Globalmod.specwinUsageEnum

	Private isShown As Boolean
	Private LoadFlag As Boolean 'Used to indicate when the form is first selected
    Private CloseFormFlag As Boolean ' Flag to tell if the close button was ever pressed

	'Variables to Keep track of grid focus
    Private RowOnFocus As Integer
    Private ColOnFocus As Integer
    Private HighlightOn As Integer
    Private Popup As Integer
    Friend FormJctObj As CJctCommon
    'This variable will be filled with the contents of the CustiomData stream that came in
    '    when the form was opened for editing. It is used to check that the data did not
    '    change or to choose the correct SC pressure disabling option
    Dim OriginalCustomData As String

	'Column width of row header
    Dim GridLeftShow As Single
	'Y difference from where user clicks to top of cell, in twips.  This is distance
	'  from cell top boundary to click location
    Dim GridClickY As Single

    'Indicates whether the cell was changed
    Dim GridCellChange As Boolean
    Private PreviousType As Integer
	''' <summary>
	''' At class level, Dim declares a private field, with the same scope as the Private fields
	''' around it.
	''' </summary>
	Dim FillGrid As Boolean

    Friend Cancelled As Boolean ' Flag if Cancel was pressed
    ''' <summary>
    ''' These indexes start at 0, like every Integer field, until code assigns them.
    ''' </summary>
    Friend JumpToJctIndex As Integer ' Defines which Junction to next Jump to
    Friend JumpToPipeIndex As Integer ' Defines which Pipe to next Jump to
    Friend CurrentJctIndex As Integer ' Current loaded Junction index

    'This holds the form's CustomDisplay data upon entry (when in edit mode)
    ' The variable is filled in form frmFrameEquipment, it is filled with the CustomBuildString property of the
    '  appropriate object
    Private FullBuildStringUponFormEntry As String

	' 2/11/05 This variable is set only on form entry with the CustomBuildStringOD property of the
	'      appropriate object.  This check is used so when the form data changes, the general function
	'      checks only this string and not the full Custom Data string.  This is needed to avoid the check
	'      within the Expression/tkTank_LostFocus event only because the pressure label does not change
	'      the output dependendent data by moving the label up or down, so the form should unload even
	'      if only the pressure label has been moved
    Private OutputDependentBuildStringUponEntry As String
	' 2/1/13 requires a public flag to indicate the state of the model at form close, in case
	'  items are changed on this form and then use exits the form without saving.  In this case,
	'  need to exclude the modelsaved flag even though some data has changed an the model may
	' now be in the modelchangedposttransient state.  Best way is to exclude here.  Also set
	' excluded flags in Frame Elements as appropriate
    Public ModelSavedStateAfterClose As Globalmod.ModelSaveFlagEnum ' Flag to block save before freeing form if Cancel pressed
    ''' <summary>
    ''' NumSaveDAIDs starts at 0, while SaveDAIDs starts as Nothing, so a count of 0 does not mean
    ''' the array exists.
    ''' </summary>
    Private NumSaveDAIDs As Integer
	''' <summary>
	''' SaveDAIDs is declared without bounds, so it is Nothing until it is ReDim'd. Reading it or
	''' taking its UBound before then raises an exception. Its count is held separately in
	''' NumSaveDAIDs, which starts at 0.
	''' </summary>
	Dim SaveDAIDs() As Integer

#End Region
End Class
