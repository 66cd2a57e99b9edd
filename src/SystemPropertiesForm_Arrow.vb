' Declares the controls and state fields of a Windows Forms dialog for system properties, and sets
' up how the dialog is built and torn down. The constructor builds the controls by calling
' InitializeComponent right after the base Form is constructed. Dispose releases the components
' container before passing on to the base Form. Controls declared WithEvents can have their events
' handled by methods that use Handles clauses.
Imports MatLibArrow8V
Imports System.ComponentModel
Imports CommonSort
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class SystemPropertiesForm_Arrow
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared without WithEvents, so no Handles clause can target this tooltip's events.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' For a WithEvents field, assigning a new control detaches Handles-bound handlers from the old
    ''' instance and attaches them to the new one.
    ''' </summary>
    Public WithEvents TXT_Z As System.Windows.Forms.TextBox
    Public WithEvents CMB_EquationOfState As CodeBase.AFTComboBox
    Public WithEvents OPT_SonicAccuracy_High As System.Windows.Forms.RadioButton
    Public WithEvents OPT_SonicAccuracy_Standard As System.Windows.Forms.RadioButton
    Public WithEvents FRM_SonicAccuracy As System.Windows.Forms.GroupBox
    Public WithEvents OPT_GammaAccuracy_Standard As System.Windows.Forms.RadioButton
    Public WithEvents OPT_GammaAccuracy_High As System.Windows.Forms.RadioButton
    Public WithEvents FRM_GammaAccuracy As System.Windows.Forms.GroupBox
    Public WithEvents OPT_PropertyAccuracy_Standard As System.Windows.Forms.RadioButton
    Public WithEvents OPT_PropertyAccuracy_High As System.Windows.Forms.RadioButton
    Public WithEvents FRM_PropertyAccuracy As System.Windows.Forms.GroupBox
    Public WithEvents FRM_Accuracy As System.Windows.Forms.GroupBox
    Public WithEvents TXT_SpecificHeatRatio As System.Windows.Forms.TextBox
    Public WithEvents OPT_SpecificHeatRatioSource_Database As System.Windows.Forms.RadioButton
    Public WithEvents OPT_SpecificHeatRatioSource_User As System.Windows.Forms.RadioButton
    Public WithEvents LBL_SpecificHeatRatio As System.Windows.Forms.Label
    Public WithEvents FRM_SpecificHeatRatioSource As System.Windows.Forms.GroupBox
    Public WithEvents BTN_LoadFromFile As System.Windows.Forms.Button
    Public WithEvents TXT_Alias As System.Windows.Forms.TextBox
    Public WithEvents BTN_Search As System.Windows.Forms.Button
    Public WithEvents OPT_Database_Chempak As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Database_RENVEVIAStandard As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Database_ASME As System.Windows.Forms.RadioButton
    Public WithEvents BTN_CreateMixture As System.Windows.Forms.Button
    Public WithEvents BTN_Add As System.Windows.Forms.Button
    Public WithEvents LVW_AvailableFluids As System.Windows.Forms.ListView
    Public WithEvents LBL_Looking As System.Windows.Forms.Label
    Public WithEvents FRM_DatabaseOptions As System.Windows.Forms.GroupBox
    Public WithEvents CMB_EnthalpyModel As CodeBase.AFTComboBox
    ''' <summary>
    ''' Friend limits these menu fields to the assembly, unlike the Public controls above.
    ''' </summary>
    Friend WithEvents cmData As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mFluidData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mSystemData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mAllData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BTN_SameAsParent As CodeBase.AFTButtonSplit

#Region "Variables"
    Private SaveSystemData As COMPDATA.SystemProperties
    ''' <summary>
    ''' Fields declared with Dim at class level are Private in Visual Basic, so only this class can
    ''' read or write them.
    ''' </summary>
    Dim CloseFormFlag As Boolean
    Dim Loaded As Boolean
    Dim LoadFlag As Boolean
    Dim TempNumChempakFluids As Integer
    ''' <summary>
    ''' Arrays declared without bounds stay Nothing until they are assigned or ReDim'd.
    ''' </summary>
    Dim CPFluidName() As String
    Dim CPFluidNameAlias() As String
    Dim NumFluidAlias As Integer
    Dim DemoChempakFluids() As String
    Dim FluidFlag As Integer
    Dim LastDatabaseChoice As Integer
    Dim mvarFormUsageType As Integer
    Dim TempMaxTemperature As Single
    Dim TempMinTemperature As Single
    ''' <summary>
    ''' Public, so code outside the class can read this flag; as a Boolean field it starts as False.
    ''' </summary>
    Public Cancelled As Boolean
    ''' <summary>
    ''' Field initializers run after MyBase.New and before InitializeComponent, so this sorter
    ''' already exists when the controls are built.
    ''' </summary>
    Private lvwColumnSorter As New ListViewColumnSorter()
#End Region

#Region "Constructor"
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        ' MyBase.New must be the first statement in the constructor.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
#End Region

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' AndAlso skips components.Dispose when the container is Nothing, and when Disposing is
        ' False the managed components are not touched.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Base disposal runs on every path, whether or not the container was disposed.
        MyBase.Dispose(Disposing)
    End Sub

End Class
