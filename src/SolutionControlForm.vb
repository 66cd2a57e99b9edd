' Holds the designer-side half of a Windows Forms dialog. The constructor builds the controls
' through InitializeComponent, and the Dispose override releases the component container before
' the base form tears down. The fields hold the dialog's buttons, check boxes, text boxes, group
' boxes, tab page and a context menu with data entries. The class ends with private Boolean flags.
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class SolutionControlForm
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		' The base Form must be constructed before InitializeComponent adds controls to it.
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Managed components are released only on an explicit Dispose call, not during
		' finalization, when they may already be collected.
		If Disposing Then
			' The components container can be Nothing if no designer component needed one, so it
			' is checked before use.
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' The base class always runs its own cleanup, whichever branch above was taken.
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	''' <summary>
	''' WithEvents lets handlers elsewhere in the class attach to these controls through Handles
	''' clauses.
	''' </summary>
	Public WithEvents BTN_SetAsDefault As System.Windows.Forms.Button
    Public WithEvents BTN_UserDefault As System.Windows.Forms.Button
    Public WithEvents CHK_UseLumpedMethodFirst As System.Windows.Forms.CheckBox
    Public WithEvents CHK_AllowIsothermalPipeOverride As System.Windows.Forms.CheckBox
    Public WithEvents TXT_IsothermalTemperature As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The menu items declared below, including those from mSolutionMethodData to mAdvancedData,
    ''' are entries of this context menu.
    ''' </summary>
    Friend WithEvents cmData As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mToleranceData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mRelaxationData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mMaximumIterationData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mTemperatureLimitData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mAllData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SSTab_SpecialControls As RENVEVIATabPage
    Friend WithEvents _FRM_TabFolder_4 As System.Windows.Forms.Panel
    Friend WithEvents FRM_SlurryParams As System.Windows.Forms.GroupBox
    Friend WithEvents TXT_VsmMultiplier As System.Windows.Forms.TextBox
    Friend WithEvents LBL_VsmMultiplier As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FRM_HTSectioning As System.Windows.Forms.GroupBox
    Friend WithEvents TXT_NumHEXThermSections As System.Windows.Forms.TextBox
    Friend WithEvents LBL_NumHEXThermSections As System.Windows.Forms.Label
    Friend WithEvents TXT_NumPipeThermSections As System.Windows.Forms.TextBox
    Friend WithEvents LBL_NumPipeThermSections As System.Windows.Forms.Label
    Friend WithEvents LBL_HEXLimitation As System.Windows.Forms.Label
    Friend WithEvents mSolutionMethodData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mOtherData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mAdvancedData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FRM_SSPulTol As System.Windows.Forms.GroupBox
    Friend WithEvents TXT_SSPulsationTolerance As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents BTN_SameAsParent As AFTButtonSplit
    Friend WithEvents PNL_AdvancedParameters As System.Windows.Forms.Panel
#End Region 

    ''' <summary>
    ''' Each Boolean flag starts as False until code sets it.
    ''' </summary>
    Private CloseFormFlag As Boolean

    Private mvarCancelled As Boolean

    Private mvarCalledFromMenu As Boolean

    Dim LoadFlag As Boolean

    ''' <summary>
    ''' The explicit False initializer matches the default value a Boolean field would already have.
    ''' </summary>
    Dim ValidationWarningShowing As Boolean = False
End Class
