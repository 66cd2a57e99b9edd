' Declares the designer-side half of a Windows Forms dialog: its menu, check box, radio button,
' panel, label and grid controls, plus the private state the rest of the class works with. That
' state includes color map arrays, range values, a sorted lookup of junction types, the brushes
' used to paint the grids and per-grid mouse tracking. The constructor builds the controls, then
' passes the form to InitListControls, then sets the text color. Dispose releases the component
' container before handing off to the base form.
Imports C1.Win.C1FlexGrid.Classic
Imports DevExpress.XtraEditors

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class VisualOptionsForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets Handles clauses elsewhere in the class attach to these menu items and
    ''' controls.
    ''' </summary>
    Friend WithEvents cmParams As ContextMenuStrip
    Friend WithEvents mPipeParameters As ToolStripMenuItem
    Friend WithEvents mJunctionParameters As ToolStripMenuItem
    Friend WithEvents mGeneralDisplay As ToolStripMenuItem
    Friend WithEvents mPipeDisplayOptions As ToolStripMenuItem
    Friend WithEvents mJunctionDisplayOptions As ToolStripMenuItem
    Friend WithEvents mColorMap As ToolStripMenuItem
    Friend WithEvents mLabelLocations As ToolStripMenuItem
    Friend WithEvents mAllData As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents RadioBtnAutoColorMap As RadioButton
    Friend WithEvents RadioBtnUserColorMap As RadioButton
    Friend WithEvents SHP_ColorForMap As Panel
    Friend WithEvents chkJctIcon As CheckBox
    Friend WithEvents Panel2 As Panel
    Friend WithEvents chkPipeData As CheckBox
    Friend WithEvents chkPipeName As CheckBox
    Friend WithEvents ChkPipeNum As CheckBox
    Friend WithEvents chkPipeLine As CheckBox
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Panel6 As Panel
    Friend WithEvents lblSelectedJct As Label
    Friend WithEvents lblSelectedPipes As Label
    Friend WithEvents pnlGRDJct As Panel
    Friend WithEvents pnlGRDPipe As Panel
    Friend WithEvents FRM_Animate As GroupBox
    Friend WithEvents LBL_BackColor As Label
    Friend WithEvents BTN_SameAsParent As AFTButtonSplit
    Friend WithEvents GRD_JctResults As RENVEVIAGrid
    Friend WithEvents GRD_PipeResults As RENVEVIAGrid
    Friend WithEvents VerticalLine As Panel
    Friend WithEvents PNL_Filter As Panel

    ''' <summary>
    ''' Friend, so other code in the assembly can read or set these flags; both start False.
    ''' </summary>
    Friend RENVEVIAComboBoxesInitialized As Boolean = False
    Friend RENVEVIAListBoxesInitialized As Boolean = False

#Region ": Class Variable Declarations :"
    Private SaveVisualOutput As VisualPrefInfo
    Private RefreshCheckBox As Int32
    Private CheckedByUser As Int32
    Private ActiveColor As Int32
    Private ActiveMap As Int32
    Private InOutType As Int32
    Private NumMaps As Int32
    ''' <summary>
    ''' These arrays are declared without bounds, so they stay Nothing until they are dimensioned,
    ''' and indexing them before that throws.
    ''' </summary>
    Private ColorMapValue() As Single
    Private ColorMapOperator() As Int32
    Private ColorMapColor() As Int32
    ''' <summary>
    ''' Visual Basic bounds are upper indices, so Oper holds five entries (0 to 4) and FontArray
    ''' four (0 to 3).
    ''' </summary>
    Private Oper(4) As String
    Private FontArray(3) As Font

    Private ResetDBFlag As Int32
    Private LoadFlag As Boolean
    Private Max As Single = 0.0!
    Private Min As Single = 0.0!
    Private ConvertedMax As Single = 0.0!
    Private ConvertedMin As Single = 0.0!
    Private MaxForDigits As Single = 0.0!
    Private MinForDigits As Single = 0.0!
#End Region

#Region ": Junction Type Finder Variable"
    ''' <summary>
    ''' Adding a key that is already present throws ArgumentException, and keys are kept sorted by
    ''' the default string comparer.
    ''' </summary>
    Private JCTTypes As SortedList(Of String, JunctionTypeEnum) = New SortedList(Of String, JunctionTypeEnum)

#Region ": Grids Properties :"

    Private chkwidth As Integer = 18

    ''' <summary>
    ''' Each brush is created once per form instance and reused for every paint, rather than being
    ''' allocated per cell.
    ''' </summary>
    Private brName As SolidBrush = New SolidBrush(Color.LemonChiffon)
    Private brData As SolidBrush = New SolidBrush(Color.PeachPuff)
    Private brIcon As SolidBrush = New SolidBrush(Color.PaleGreen)
    Private brNum As SolidBrush = New SolidBrush(Color.MistyRose)
    Private brSelect As SolidBrush = New SolidBrush(Color.PowderBlue)
    Private brHiLite As SolidBrush = New SolidBrush(SystemColors.Highlight)
    Private brHiLiteText As SolidBrush = New SolidBrush(SystemColors.HighlightText)

    Private suppressCheckEvent As Boolean

#End Region
#Region ": Image Properties :"
    ''' <summary>
    ''' Each read of a My.Resources image property builds a new Image, so this form holds its own
    ''' copy.
    ''' </summary>
    Private jctImage As Image = My.Resources.aft32_GenericJct
#End Region
#End Region

    ''' <summary>
    ''' InitializeComponent must run first, because the controls that InitListControls receives
    ''' through Me do not exist until it does.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        InitListControls(Me)
        ' Child controls that do not set their own ForeColor take this value from the form.
        Me.ForeColor = SystemColors.WindowText

    End Sub


    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is False on a finalizer call, so components is released only on explicit
        ' disposal; it can be Nothing when no container was created.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub


#Region "Private Variables"
    ''' <summary>
    ''' The pipe and junction grids each keep their own position, cell and collapsed state, so
    ''' tracking one grid never overwrites the other.
    ''' </summary>
    Private MouseX_PipeResults As Integer = 0
    Private MouseY_PipeResults As Integer = 0
    Private Collapsed_PipeResults As Boolean = False
    Private MouseCol_PipeResults As Integer = 0
    Private MouseRow_PipeResults As Integer = 0

    Private MouseX_JctResults As Integer = 0
    Private MouseY_JctResults As Integer = 0
    Private Collapsed_JctResults As Boolean = False
    Private MouseCol_JctResults As Integer = 0
    Private MouseRow_JctResults As Integer = 0

#End Region

End Class
