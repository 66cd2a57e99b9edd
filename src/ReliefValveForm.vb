<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class ReliefValveForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm, JUNCTION.iSpecWinCurveData, JUNCTION.iSpecWinOptimization

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared without WithEvents, so no handler can attach to this tooltip through a Handles
    ''' clause.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents LST_Profiles As AFTListBox
    Friend WithEvents FRM_RateLimits As System.Windows.Forms.GroupBox
    Friend WithEvents CHK_ApplyClosingRate As System.Windows.Forms.CheckBox
    Friend WithEvents CHK_ApplyOpeningRate As System.Windows.Forms.CheckBox
    Friend WithEvents FRM_ApplyLimits As System.Windows.Forms.GroupBox
    Friend WithEvents LBL_LossModelNote As System.Windows.Forms.Label
    Friend WithEvents LBL_TimeDataNote As System.Windows.Forms.Label
    Friend WithEvents TAB_DesignAlerts As RENVEVIATabPage
    Friend WithEvents FRM_RemoteSetPoints As System.Windows.Forms.GroupBox
    Friend WithEvents LBL_RemoteSetpoint_Low As System.Windows.Forms.Label
    Friend WithEvents LBL_RemoteSetpoint_High As System.Windows.Forms.Label
    Friend WithEvents LBL_SurgeAnticipation As System.Windows.Forms.Label
    Friend WithEvents CHK_SurgeAnticipation As System.Windows.Forms.CheckBox
    Friend WithEvents mCvVsTime As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FRM_CdALoss As System.Windows.Forms.Panel
    Friend WithEvents FRM_OrificeAreaDataSource As System.Windows.Forms.GroupBox
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mChangeMaxDataPoints As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents BTN_EditLossGrid As AFTButtonSplit
    Friend WithEvents BTN_EditTransGrid_OpeningTransient As AFTButtonSplit
    Friend WithEvents BTN_EditTransGrid_ClosingTransient As AFTButtonSplit
    Friend WithEvents BTN_EditPctOpenGrid As AFTButtonSplit
    Friend WithEvents LBL_DisableInfo_RemoteSensing As System.Windows.Forms.Label
    Friend WithEvents LBL_DisableInfo_RemoteSensing_NoPipes As System.Windows.Forms.Label

    ''' <summary>
    ''' Starts False until something sets it.
    ''' </summary>
    Friend RENVEVIAComboBoxesInitialized As Boolean
    ''' <summary>
    ''' Starts False until something sets it.
    ''' </summary>
    Friend RENVEVIAListBoxesInitialized As Boolean
    ''' <summary>
    ''' Starts at 0 until it is assigned.
    ''' </summary>
    Private NewGridComboIndex As Integer


    ''' <summary>
    ''' Holds the enum member whose underlying value is 0 until it is assigned.
    ''' </summary>
    Private mvarFormUsage As GlobalMod.specwinUsageEnum   'LOCAL FLAG STATING USAGE OF SPEC WINDOW.
    ''' <summary>
    ''' Public so the value can still be read after the form has closed.
    ''' </summary>
    Public ModelSavedStateAfterClose As GlobalMod.ModelSaveFlagEnum ' RETURN VALUE FOR MODEL FILE SAVE STATUS
    Friend FormJctObj As CJctCommon          'CURRENT OBJECT BEING EDITED, I.E. . . THE ACTUAL OBJECT
    Private OriginalCustomData As String    'ORIGINAL BUILD STRING DATA UPON FORM ENTRY
    ''' <summary>
    ''' Starts False until something sets it.
    ''' </summary>
    Private CloseFormFlag As Boolean        'FLAG TO INDICATE ABILITY TO CLOSE THE SPECWIN.
    Private HighlightOn As Integer          'FLAG TO INDICATE STATE OF ENTRY CONTROLS.

    ''' <summary>
    ''' Integer fields start at 0, not -1, and 0 is a real junction index, so this must be set to -1
    ''' explicitly before any code reads it, or an unset value will look like a request to jump to
    ''' the first junction.
    ''' </summary>
    Friend JumpToJctIndex As Integer         ' -1 = DO NOT JUMP TO JUNCTION
    ''' <summary>
    ''' Like the junction index above, this starts at 0, which is a valid pipe index, so "do not
    ''' jump" holds only after -1 has been assigned.
    ''' </summary>
    Friend JumpToPipeIndex As Integer        ' -1 = DO NOT JUMP TO PIPE
    ''' <summary>
    ''' Also starts at 0, so until it is assigned it points at the first junction in the model
    ''' rather than at no junction.
    ''' </summary>
    Friend CurrentJctIndex As Integer       'INTERNAL MODEL JUNCTION BEING EDITED
    ''' <summary>
    ''' Starts False, so the form does not count as loading until this is set True.
    ''' </summary>
    Private LoadFlag As Boolean             'Flag to indicate if form is loading (SetFocus of First control do not activate)
    ''' <summary>
    ''' Starts False, so a form that closes without this being set reads as not cancelled.
    ''' </summary>
    Friend Cancelled As Boolean             'Flag to indicate if user has cancelled specwin.

    ''' <summary>
    ''' Like the other string fields here, this is Nothing until it is assigned, and the VB =
    ''' operator treats Nothing as equal to an empty string.
    ''' </summary>
    Private FullBuildStringUponFormEntry As String
    Private OutputDependentBuildStringUponEntry As String

    'Export Data Support Functions
    Friend TempRawDataObj As CRawDataSet
    ''' <summary>
    ''' Starts at 0 until it is assigned.
    ''' </summary>
    Friend TempRawDataOverwrite As Integer
    Friend RawDataFileName As String

    ''' <summary>
    ''' Focus position in the grid, starting at row 0 and column 0. It is kept apart from the
    ''' Parameters and Const pairs, so moving focus in one grid does not overwrite the position
    ''' saved for another.
    ''' </summary>
    Private RowOnFocus As Integer
    Private ColOnFocus As Integer
    Private RowOnFocusParameters As Integer 'Added because we will be able to enter custom information on the constants tab as well.
    Private ColOnFocusParameters As Integer 'Added because we will be able to enter custom information on the constants tab as well.
    ''' <summary>
    ''' Focus pair for the constants grid, kept apart from the other two pairs for the same reason
    ''' and likewise starting at 0.
    ''' </summary>
    Private RowOnFocusConst As Integer
    Private ColOnFocusConst As Integer
    ''' <summary>
    ''' Starts at 0 and is the only counter declared next to the flash timer.
    ''' </summary>
    Private ButtonFlashCount As Integer


    'Optimization Save Variables
    Private NumSaveDAIDs As Integer
    ''' <summary>
    ''' The array is Nothing until it is dimensioned, while the count starts at 0, so guard on
    ''' NumSaveDAIDs and do not read UBound or elements of SaveDAIDs while the count is 0.
    ''' </summary>
    Private SaveDAIDs() As Integer

    'Misc. Flags
    Private SetProfileDefaultSettings As Boolean
    ''' <summary>
    ''' Being a Const, every test of this value is fixed when the code is built, so showing the a5
    ''' profiles needs a rebuild and cannot be switched at run time.
    ''' </summary>
    Private Const ShowA5Profiles As Boolean = False ' show both the a4 and a5 multiplier profiles

End Class
