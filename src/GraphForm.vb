' Declares the designer-generated part of a user control: the toolbar buttons, popup menus,
' panels, check boxes, labels, timers, tree view and tool-tip components it owns, and the instance
' state kept alongside them. That state covers page setup values, animation step and timing flags,
' mouse drag and selection tracking, and lists tied to XtraCharts series. Every member is a field
' or an event, so each instance gets its own copies.
Imports DevExpress.XtraBars.Docking
Imports DevExpress.XtraBars.Docking2010.Views
Imports DevExpress.XtraCharts

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class GraphForm
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents, so any handler whose Handles clause names one of these fields is
    ''' detached from the old item and attached to the new one whenever the field is reassigned.
    ''' </summary>
    Friend WithEvents tb_gr_Series As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_gr_FormatDetail As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_gr_showhide As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_gr_AddNewTab As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tbtest As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_gr_ShowHeader As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_gr_TimeReset As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_gr_GenerationDetails As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_gr_ExportExcel As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_gr_timeFontSize As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_gr_TimeDecimals As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_gr_TimeDecimalPlaces As CodeBase.RENVEVIABarButtonItem
    ''' <summary>
    ''' Also WithEvents, so a menu swapped in at run time keeps its Handles-bound handlers.
    ''' </summary>
    Friend WithEvents cmCopyDatasi As DevExpress.XtraBars.PopupMenu
    Friend WithEvents cmGraphsi As DevExpress.XtraBars.PopupMenu
    Friend WithEvents cmGraphObjectsi As DevExpress.XtraBars.PopupMenu
    Friend WithEvents cmAnnotsi As DevExpress.XtraBars.PopupMenu
    Friend WithEvents cmFormatsi As DevExpress.XtraBars.PopupMenu
    Friend WithEvents cmDatasi As DevExpress.XtraBars.PopupMenu
    Friend WithEvents cmTimeLabelsi As DevExpress.XtraBars.PopupMenu
    Friend WithEvents cmPFAsi As DevExpress.XtraBars.PopupMenu
    Friend WithEvents cmJunctionsi As DevExpress.XtraBars.PopupMenu
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents pnlLegendPop As System.Windows.Forms.Panel
    Friend WithEvents btnResetDefaultsLegend As System.Windows.Forms.Button
    Friend WithEvents btnLegendOrientation As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkShowCheckBoxes As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowLegend As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents pnlTextScale As System.Windows.Forms.Panel
    Friend WithEvents btnResetDefaultsText As System.Windows.Forms.Button
    Friend WithEvents pnlFontSizeLegend As System.Windows.Forms.Panel
    Friend WithEvents pnlFontSizeTextScale As System.Windows.Forms.Panel
    Friend WithEvents pnlTimeOptions As System.Windows.Forms.Panel
    Friend WithEvents pnlFontSizeTime As System.Windows.Forms.Panel
    Friend WithEvents btnResetDefaultTime As System.Windows.Forms.Button
    Friend WithEvents chkShowTime As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents tt_graph As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Windows Forms timers raise Tick on the UI thread, so their handlers can touch the controls
    ''' above directly.
    ''' </summary>
    Friend WithEvents TimerRightMouseDown As System.Windows.Forms.Timer
    Friend WithEvents ToolTipController1 As DevExpress.Utils.ToolTipController
    Friend WithEvents lstError As System.Windows.Forms.TreeView
    Friend WithEvents ilErrors As System.Windows.Forms.ImageList
    Friend WithEvents chkShowScenarioPath As System.Windows.Forms.CheckBox
    Friend WithEvents chkHiLiteScenarioPath As System.Windows.Forms.CheckBox
    Friend WithEvents lblErrorInternal As System.Windows.Forms.Label
    Friend WithEvents TIM_Focus As System.Windows.Forms.Timer

#Region "Common Properties"

    ''' <summary>
    ''' Page setup values are held as plain integers and start at 0 until assigned; DeviceName
    ''' starts as Nothing.
    ''' </summary>
    Friend MarginLeft As Integer
    Friend MarginRight As Integer
    Friend MarginTop As Integer
    Friend MarginBottom As Integer
    Friend Orientation As Integer
    Friend PaperSize As Integer
    Friend PaperBin As Integer
    Friend DeviceName As String

    ''' <summary>
    ''' The step counter is an Integer while the time is a Single; both start at 0.
    ''' </summary>
    Friend CurrentStep As Integer
    Friend CurrentTime As Single

    Friend LastStep As Integer
    ''' <summary>
    ''' All animation flags default to False, so a new control starts neither finished, cancelled
    ''' nor paused. CancelAnimation alone is Friend, so other code in the assembly can set it, while
    ''' the others stay private.
    ''' </summary>
    Private FinishedAnimation As Boolean
    Friend CancelAnimation As Boolean
    Private PauseAnimation As Boolean
    ''' <summary>
    ''' Starts at the zero value of AnimationModeEnum until assigned.
    ''' </summary>
    Private mvarAnimationMode As GlobalMod.AnimationModeEnum
    Private SkipSteps As Integer
    Private TimeFactor As Single

    Friend PlotType As Integer
    Friend AnimationType As GlobalMod.paramValEnum

    Private DelaySpeed As Single
    Private mvarTimerAnimation As Boolean

    Private AnchorX As Single
    Private AnchorY As Single
    Friend AnimtaionTimeUnits As String

    Friend RunningSolverForSystemCurve As Boolean
    Friend EqualXDataPoints As Boolean
    Private mGraphExists As Boolean
    Private AnimationBitmapCount As Integer
    Private AnimationBitmapPrefix As String
    Private RecordAnimation As Boolean
    Private _CheckedOtherGraphs As Boolean

#End Region

#Region "GraphSet Properties"

    ''' <summary>
    ''' VB only lets the declaring class raise an event, so AnimationStepped can only be raised from
    ''' inside this class. Handlers must match the AnimationSteppedEventHandler delegate.
    ''' </summary>
    Public Event AnimationStepped As AnimationSteppedEventHandler

#End Region

#Region "Graph Properties"

    Private _TimeLabelDecimals As Integer

    Private _AnnotationMode As Boolean

    ''' <summary>
    ''' Created with the instance, so the list is empty rather than Nothing before anything is
    ''' added.
    ''' </summary>
    Private _JunctionLabels As New List(Of JunctionLabelData)

#End Region

#Region "Our Graph"

    Private Jseries As Series
    Private currentGraphObject As Object
    ''' <summary>
    ''' These lists are also created at construction and start empty.
    ''' </summary>
    Private _SeriesPipesAndSections As New List(Of PipeAndSection)
    Private _PFARecords As New List(Of SeriesAndPointIndex)
    Private _MSPRecords As New List(Of SeriesAndPointIndex)
    Private TimerRightMouseDownIdx As String
    Private MouseDownLoc As Point
    Private lastSelectionCorner As Point
    Private firstSelectionCorner As Point
    ''' <summary>
    ''' The selection rectangle uses Single coordinates, while the two corners above are integer
    ''' Points.
    ''' </summary>
    Private selectionRectangle As RectangleF
    Private startpoint As PointF
    ''' <summary>
    ''' Drag flags default to False, so no drag is in progress on a new control.
    ''' </summary>
    Private StartLegendDrag As Boolean
    Private StartTitleDrag As Boolean
    Private StartAxisXDrag As Boolean
    Private StartAxisYDrag As Boolean
    Private StartAxisY2Drag As Boolean
    Private MaxSelectedSeriesIndex As Integer
    Private doTextchange As Boolean
    Private _Generated As Boolean
    Private recorder As AFTScreenRecorder
    ''' <summary>
    ''' Not initialised, so it stays Nothing until assigned. The outer and inner lists are each kept
    ''' sorted by their string keys, and the inner lists map strings to integers.
    ''' </summary>
    Private _PumpColorIndexes As SortedList(Of String, SortedList(Of String, Integer))
    Private CurrentPointAnnotation As TextAnnotation
    ''' <summary>
    ''' A separate Form object is created for every instance of this control.
    ''' </summary>
    Private _ControlForm As New Form
    Private RangeChanged As Boolean
    Private drag As Boolean
    Private mousex As Integer
    Private mousey As Integer
    Private PositionChanged As Boolean

#End Region

#Region "Our Graph Methods"

#End Region

End Class
