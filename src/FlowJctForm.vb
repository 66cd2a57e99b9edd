Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class FlowJctForm
	Inherits System.Windows.Forms.Form
	Implements JUNCTION.iCommonJunctionForm, JUNCTION.iCommonJunctionTransientform

#Region "Windows Form Designer generated code "
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Declarations in this region are rewritten whenever the form is saved in the Windows Forms
    ''' Designer, so hand edits here can be lost. ToolTip1 is not declared WithEvents, so no Handles
    ''' clause can bind to its events.
    ''' </summary>
    Public ToolTip1 As ToolTip
    ''' <summary>
    ''' The grid-edit menu carries paste, clear, import, copy, add-time and max-data-points items,
    ''' with two separators. Each item is a separate WithEvents field, so each can have its own
    ''' Handles clause.
    ''' </summary>
    Friend WithEvents mEditGrid As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mAddTime As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TAB_DesignAlerts As CodeBase.RENVEVIATabPage
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents mChangeMaxDataPoints As ToolStripMenuItem
    Friend WithEvents BTN_EditTransGrid_FirstTransient As CodeBase.AFTButtonSplit
    ''' <summary>
    ''' Inside Namespace CodeBase, the unqualified name resolves to the same type as the fully
    ''' qualified declaration above.
    ''' </summary>
    Friend WithEvents BTN_EditTransGrid_SecondTransient As AFTButtonSplit
    ''' <summary>
    ''' This pair follows the same parent-container rule for mutual exclusion.
    ''' </summary>
    Friend WithEvents OPT_HeatType_Enthalpy As RadioButton
    Friend WithEvents OPT_HeatType_Temperature As RadioButton
#End Region

	'Local copy of form data
    Dim mvarFormUsage As specwinUsageEnum
	''' <summary>
	''' Defaults to False until it is set.
	''' </summary>
	Dim CloseFormFlag As Boolean 'Local variable for closing the form
    Dim HighlightOn As Integer
	''' <summary>
	''' Friend, so other code in the assembly can assign it. It is Nothing until set.
	''' </summary>
	Friend FormJctObj As CJctCommon
	Dim LoadFlag As Boolean
	Dim OriginalCustomData As String
	''' <summary>
	''' Defaults to False. As a Friend field, other code in the assembly can read it after the form
	''' has closed.
	''' </summary>
	Friend Cancelled As Boolean
    ''' <summary>
    ''' All three indices default to 0 until assigned, so a 0 read before assignment cannot be told
    ''' apart from a real index of 0.
    ''' </summary>
    Friend JumpToJctIndex As Integer 'If jumping - this is the junction jumped to
    Friend JumpToPipeIndex As Integer 'If jumping then this is the pipe jumped to
    Friend CurrentJctIndex As Integer 'Current junction being modified/shown in the form
    ''' <summary>
    ''' Both build strings start as Nothing, not as an empty string, until they are assigned.
    ''' </summary>
    Dim FullBuildStringUponFormEntry As String
    Dim OutputDependentBuildStringUponEntry As String
    ''' <summary>
    ''' Defaults to 0 until it is first stored.
    ''' </summary>
    Private PreviousType As Integer  ' Store Junction type
    ''' <summary>
    ''' These six focus trackers all start at 0.
    ''' </summary>
    Private RowOnFocus As Integer 'Track number of rows in the transient form
    Private ColOnFocus As Integer 'Track number of columns in the transient form
    Private RowOnFocusParameters As Integer 'Track number of rows in the additional transient form
    Private ColOnFocusParameters As Integer 'Track number of columns in the additional transient form
    Private RowOnFocusConst As Integer 'Track number of rows in the gas constituent form
    Private ColOnFocusConst As Integer 'Track number of columns in the gas constituent form
    ''' <summary>
    ''' The count is held apart from the array. SaveDAIDs stays Nothing until it is sized, so its
    ''' length cannot be read before then.
    ''' </summary>
    Private NumSaveDAIDs As Integer
    Private SaveDAIDs() As Integer
End Class
