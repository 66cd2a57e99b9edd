Imports ArrowClasses
Imports ArrowGlobal
Imports GlobalMod
Imports JUNCTION

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class PumpForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iCommonJunctionTransientform

#Region "Controls"

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared without WithEvents, so no Handles clause can bind to this tooltip's events; a
    ''' handler for it has to be attached with AddHandler.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents BTN_EditLossGrid As AFTButtonSplit
    Friend WithEvents BTN_EditTransGrid_FirstTransient As AFTButtonSplit
    Friend WithEvents BTN_EditTransGrid_SecondTransient As AFTButtonSplit
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents OPT_HydroModel_4Q_UserSelected As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_HydroModel_4Q_Automatic As System.Windows.Forms.RadioButton
    Friend WithEvents FLY_InfoPopup As DevExpress.Utils.FlyoutPanel
    Friend WithEvents FlyoutPanelControl4 As DevExpress.Utils.FlyoutPanelControl
    Friend WithEvents LBL_InfoPopup As System.Windows.Forms.Label
    Friend WithEvents PNL_4QOP As System.Windows.Forms.Panel
    Friend WithEvents LBL_FixedSpeedDisableInfo As System.Windows.Forms.Label
    Friend WithEvents LBL_PAT_TurbineSpeedRPM As System.Windows.Forms.Label

#End Region

#Region "General Specialwindow Items"
#Region "Private items and declarations for form w/ context menus"

    Private CloseFormFlag As Boolean

    Private HighlightOn As Integer
    ''' <summary>
    ''' These row and column pairs are Integers that start at 0. A stored 0 cannot be told apart
    ''' from a value that was never set, and in a grid, row 0 and column 0 are real cell indices.
    ''' </summary>
    Private RowOnFocus As Integer
    Private ColOnFocus As Integer
    Private RowOnFocusCostFraction As Integer
    Private ColOnFocusCostFraction As Integer
    Private RowOnFocusConst As Integer
    Private ColOnFocusConst As Integer
    Private RowOnFocusEff As Integer
    Private ColOnFocusEff As Integer
    ''' <summary>
    ''' Holds the enum's zero value until assigned.
    ''' </summary>
    Private mvarFormUsage As GlobalMod.specwinUsageEnum

    Private LoadFlag As Boolean

#End Region

#Region "InterfaceMember Declarations -- JUNCTION.iSpecWinCurveData"

    ''' <summary>
    ''' Nothing until assigned, so calling a member on it before the first assignment throws.
    ''' </summary>
    Private OriginalCustomData As String

#End Region

#Region "Form Members from iCommonJunctionForm"

    ''' <summary>
    ''' Public and Nothing until assigned; any member access through it before then throws
    ''' NullReferenceException.
    ''' </summary>
    Public FormJctObj As CJctCommon
    ''' <summary>
    ''' Public, and not tied to the bounds of the private arrays below. A loop that runs up to this
    ''' count relies on each of those arrays having been sized to at least this many elements.
    ''' </summary>
    Public NumTempRawData As Integer
    ''' <summary>
    ''' Declared without bounds, so each of these four arrays is Nothing until a ReDim sizes it.
    ''' Reading an element or Length before then throws NullReferenceException. A ReDim without
    ''' Preserve also discards whatever the array held.
    ''' </summary>
    Private mvarTempRawDataObj() As CRawDataSet
    Private mvarRawDataConfigIndex() As Integer
    Private mvarRawDataFileName() As String
    Private mvarTempRawDataOverwrite() As Integer
    ''' <summary>
    ''' Starts as False, so code that reads it before anything sets it sees the form as not
    ''' cancelled.
    ''' </summary>
    Public Cancelled As Boolean
    ''' <summary>
    ''' These public Integers start at 0, and 0 is what a caller reads if nothing assigns them;
    ''' there is no separate unset marker.
    ''' </summary>
    Public JumpToJctIndex As Integer
    Public JumpToPipeIndex As Integer
    Public CurrentJctIndex As Integer
    Private FullBuildStringUponFormEntry As String
    Private OutputDependentBuildStringUponEntry As String
    ''' <summary>
    ''' Two fields on one line, a count and an array. SaveDAIDs is Nothing until a ReDim sizes it,
    ''' so a count of 0 alone does not show whether the array exists.
    ''' </summary>
    Private NumSaveDAIDs As Integer, SaveDAIDs() As Integer
    Private UpstreamJctForTakeoff As Integer
    Private DownstreamJctForTakeoff As Integer

    'These are used in the 4Q Diagram within the Pump Form
    Private FourQuadAutomaticSelection As Boolean

    'Specific to 4Q Optimizer form

    'Hold the info for what tab is currently being used for the transient data.
    'To be used for when the button for the pump transient is flashing.
    Private ButtonFlashCount As Integer
    Private PreviousType As Integer

#End Region

#End Region

#Region "Private Declarations for hydroautomation Pump Animation"

    'Animation
    'Reverse animation
    'Animation handmade arrows from the center of the pump
    'Rotation
    'Sub rotation effects, used when P<Ps
    'Animation clickable objects
    'Animation arrow
    'Animation Phases
    'Animation sub components
    'Animation upper components
    'Animation reference datum components
    'headroom components
    'graphs
    'Sub pressure components
    'Check valve tip
    'Animation play and pause buttons
#End Region

End Class
