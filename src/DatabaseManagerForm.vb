<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class DatabaseManagerForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' ToolTip1 is not declared WithEvents, so no Handles clause can bind to its events.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Assigning a new control to any WithEvents field moves its Handles-bound handlers to that
    ''' control and detaches them from the old one.
    ''' </summary>
    Public WithEvents BTN_Help As System.Windows.Forms.Button
    Public WithEvents BTN_Close As System.Windows.Forms.Button
    Public WithEvents BTN_ExpandNode_ConnectedDB As System.Windows.Forms.Button
    Public WithEvents BTN_CollapseTree_ConnectedDB As System.Windows.Forms.Button
    Public WithEvents BTN_ExpandTree_ConnectedDB As System.Windows.Forms.Button
    Public WithEvents BTN_ExpandNode_AvailableDB As System.Windows.Forms.Button
    Public WithEvents BTN_CollapseTree_AvailableDB As System.Windows.Forms.Button
    Public WithEvents BTN_ExpandTree_AvailableDB As System.Windows.Forms.Button
    Public WithEvents BTN_AddConnection As System.Windows.Forms.Button
    Public WithEvents BTN_DisconnectDB As System.Windows.Forms.Button
    Public WithEvents BTN_Content As System.Windows.Forms.Button
    Public WithEvents BTN_UserDefaults As System.Windows.Forms.Button
    Public WithEvents BTN_SetDefaults As System.Windows.Forms.Button
    Public WithEvents LST_ConnectedDB As AFTCheckedListBox
    Public WithEvents LBL_DBInternalColor As System.Windows.Forms.Label
    Public WithEvents LBL_DBExternalColor As System.Windows.Forms.Label
    Public WithEvents LBL_DBLocalUserColor As System.Windows.Forms.Label
    Public WithEvents LBL_FileName As System.Windows.Forms.Label
    Public WithEvents LBL_AvailableDB As System.Windows.Forms.Label
    Public WithEvents LBL_FileNameTitle As System.Windows.Forms.Label
    Public WithEvents LBL_ConnectedDB As System.Windows.Forms.Label
    Public WithEvents LBL_DBSelections As System.Windows.Forms.Label
    Public WithEvents TAB_ConnectToDatabase As RENVEVIATabPage
    Public WithEvents CHK_ScaleTableFlags_PumpPower As System.Windows.Forms.CheckBox
    Public WithEvents CHK_ScaleTableFlags_ControlValveCv As System.Windows.Forms.CheckBox
    Public WithEvents BTN_UserCostUnity As System.Windows.Forms.Button
    Friend WithEvents cmSameAsParent As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mDatabaseSections As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mAddEngineeringDatabase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mAddCostDatabase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mAddEnergyCostDatabase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mRemoveSelectedDatabase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmEditAvailableList As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents TVW_AvailableDB As System.Windows.Forms.TreeView
    Friend WithEvents TVW_ConnectedDB As System.Windows.Forms.TreeView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents BTN_AddRemove As AFTButtonSplit
    Friend WithEvents BTN_SameAsParent As AFTButtonSplit
    Friend WithEvents mSeparator As System.Windows.Forms.ToolStripSeparator

    'Internal Engineering Database variables
    Private NumEngDBs As Integer
    ''' <summary>
    ''' These arrays are declared without bounds, so they are Nothing until resized. Check NumEngDBs
    ''' before indexing any of them.
    ''' </summary>
    Private EngDBFilename() As String         'Array containing Engineering Database filenames.
    Private EngDBDescription() As String      'Array containing Engineering Database descriptions.
    Private EngDBSourceType() As CDatabaseObject.dbsourcetypeEnum
    Private EngDBIsPipeMatType() As Boolean

    'Internal Cost Database variables
    Private NumCostDBs As Integer
    ''' <summary>
    ''' These arrays are Nothing until resized. NumCostDBs holds their count, so read it before
    ''' indexing.
    ''' </summary>
    Private CostDBFilename() As String        'Array containing Internal Cost Database filenames.
    Private CostDBType() As CDatabaseObject.dbcategoryEnum   'Type of Cost database- Mult, Unit, etc.
    Private CostDBDescription() As String     'Array containing Internal Cost Database descriptions.
    Private CostDBEngLinkFilename() As String 'Array containing Internal Engineering Database filenames for linked Cost Dbs
    Private CostDBEngLinkDesc() As String     'Array containing Internal Engineering Database descriptions for linked Cost Dbs
    Private CostDBSourceType() As CDatabaseObject.dbsourcetypeEnum

    'Internal Energy Cost Database variables
    Private NumEnergyCostDBs As Integer
    ''' <summary>
    ''' These arrays are Nothing until resized. NumEnergyCostDBs holds their count, so read it
    ''' before indexing.
    ''' </summary>
    Private EnergyDBFilename() As String        'Array containing Internal Energy Cost Database filenames.
    Private EnergyDBDescription() As String     'Array containing Internal Energy Cost Database descriptions.
    Private EnergyDBSourceType() As CDatabaseObject.dbsourcetypeEnum

    'Internal Source Database variables
    Private NumSourceDBItems As Integer         'Number of items in Source Database (listbox)
    ''' <summary>
    ''' This array is Nothing until resized, and NumSourceDBItems starts at 0. Read the count before
    ''' indexing.
    ''' </summary>
    Private SourceDBDataLine() As String       'Array containing Source Database item Data Lines
    Private SourceDBItemName() As String        'Array containing Source Database item displayed names (seperated by ";" if multiple displayed items)

    'Internal variables for Target Databases
    Private NumTargetDBItems As Integer         'Number of items in Target Database (listbox)
    ''' <summary>
    ''' This array is Nothing until resized, and NumTargetDBItems starts at 0. Read the count before
    ''' indexing.
    ''' </summary>
    Private TargetDBDataLine() As String       'Array containing Target Database item Data Lines
    Private TargetDBItemName() As String        'Array containing Target Database item displayed names (seperated by ";" if multiple displayed items)

    'On Screen Prompt Variables
    Private SwitchFlag As Boolean
    ''' <summary>
    ''' This array is unsized and Nothing until resized. AvailableChanged starts False.
    ''' </summary>
    Private ReadPref() As Boolean
    Private AvailableChanged As Boolean

    'Source Database Variables
    Private SourceDBNum As Integer              'Number of Source Database used to read variables used in database

    'Target Database Variables
    Private ActiveCostDBIndex As Integer

    'Actual Databases
    Private TempSourceDBObj As CDatabaseObject
    ''' <summary>
    ''' Both database objects are Nothing until assigned elsewhere in the class.
    ''' </summary>
    Private TempTargetDBObj As CDatabaseObject

    ''' <summary>
    ''' This flag starts False when the form is constructed.
    ''' </summary>
    Private DataChangedFlag As Boolean

    Private Const PipeMatDBHeader As String = "Pipe_Mat_Header"

    ''' <summary>
    ''' Field initializers run before the constructor body, so this list already exists when
    ''' InitializeComponent runs.
    ''' </summary>
    Private IML_Databases As New System.Windows.Forms.ImageList()

    ''' <summary>
    ''' With Just My Code enabled, the debugger steps over this constructor and the Dispose below.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Component cleanup runs only on an explicit Dispose. On the finalizer path (Disposing
        ' False), managed objects may already be gone, so they are not touched. components stays
        ' Nothing when the designer adds no component that needs it, hence the check.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs whether or not Disposing is set, so the base form always gets to
        ' release its own resources.
        MyBase.Dispose(Disposing)
    End Sub

End Class
