<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class OrificeForm
	Inherits System.Windows.Forms.Form
	Implements JUNCTION.iCommonJunctionForm
	Implements JUNCTION.iSpecWinCurveData
	Implements JUNCTION.iSpecWinOptimization

	'Required by the Windows Form Designer

	''' <summary>
	''' WithEvents lets methods with Handles clauses receive this timer's events; assigning a
	''' different timer to the field moves those handlers to it.
	''' </summary>
	Public WithEvents TIM_ButtonFlash As System.Windows.Forms.Timer
	Public WithEvents FRM_Elevation As System.Windows.Forms.GroupBox

#Region "Local Variables"
	''' <summary>
	''' Set per opening of the window; it tells the rest of the form which spec window usage it is
	''' serving.
	''' </summary>
	Private mvarFormUsage As GlobalMod.specwinUsageEnum
	'' Object reference to the form to the JctCommonObject (iCommonJunctionForm)
	Friend FormJctObj As CJctCommon
	Private OriginalCustomData As String
	Private CloseFormFlag As Boolean
	Private LoadFlag As Boolean
	''' <summary>
	''' Single precision holds about seven significant digits, so areas carried here are rounded
	''' compared with Double values elsewhere.
	''' </summary>
	Private UpstreamPipeArea As Single
	Private DownstreamPipeArea As Single

	Private HighlightOn As Integer
	Friend Cancelled As Boolean
	Friend JumpToJctIndex As Integer     '' index of the jct to jump to
	Friend JumpToPipeIndex As Integer    '' index of the pipe to jump to
	Friend CurrentJctIndex As Integer    '' index of the jct selected in the spec win drop down list

	'' build string of parameters upon entry into the spec window (text box values)
	Private FullBuildStringUponFormEntry As String
	''' <summary>
	''' Taken at the same point on entry as FullBuildStringUponFormEntry. Keep the two captured
	''' together so each is compared against exit values from the same starting state.
	''' </summary>
	Private OutputDependentBuildStringUponEntry As String

	''' <summary>
	''' The initializer runs when the form instance is created, so this holds the saved flag as it
	''' was at construction. Later changes to GlobalMod.ModelSavedFlag are not seen unless this
	''' field is assigned again.
	''' </summary>
	Public ModelSavedStateAfterClose As GlobalMod.ModelSaveFlagEnum = GlobalMod.ModelSavedFlag

	'' Used for temporary calculations
	Friend TempRawDataObj As CRawDataSet

	Friend TempRawDataOverwrite As Integer
	Friend RawDataFileName As String
	Private RowOnFocus As Integer
	Private ColOnFocus As Integer
	''' <summary>
	''' Kept apart from RowOnFocus and ColOnFocus so the two positions are tracked independently and
	''' neither overwrites the other.
	''' </summary>
	Private RowOnFocusConst As Integer
	Private ColOnFocusConst As Integer
	Private ButtonFlashCount As Integer
	Private UpStreamAreaRatio As Single
	'' current index for the header selection in the grids (so that the size boxes do not confuse
	''     the code when the functions LST_Headers_SelectedIndexChanged is called)
	Private NewGridComboIndex As Integer

	'' Design Alert variables
	Private NumSaveDAIDs As Integer '' number of saved constraints that must be set for this junction
	''' <summary>
	''' An array declared with empty parentheses stays Nothing until it is ReDim'd. Loops should be
	''' bounded by NumSaveDAIDs and not by the array's length, which may be larger.
	''' </summary>
	Private SaveDAIDs() As Integer '' list of design alerts indicies that must be set

#End Region

	''' <summary>
	''' The debugger steps over this constructor. Every control field above is Nothing until
	''' InitializeComponent has run, so no control may be touched before that call.
	''' </summary>
	<System.Diagnostics.DebuggerNonUserCode()> _
	Public Sub New()
		InitializeComponent()
	End Sub

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
		Static bw As Boolean
		' Disposing is False when the call comes from the finalizer. Managed objects such as the
		' components container must not be touched then, because they may already have been
		' finalized.
		If Disposing Then
			If Not bw Then
				bw = True
			End If
			' The container is Nothing when no component was ever registered in it, so the check
			' avoids a null reference on Dispose.
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		' Runs on both paths and after the container is released, so the base Form frees its
		' handle and child controls even when called from the finalizer.
		MyBase.Dispose(Disposing)
	End Sub

End Class
