' Declares one part of a partial Windows Forms form class: the child controls it holds and the
' private fields that keep state between the class's event handlers. The controls are declared
' WithEvents, so Handles clauses elsewhere in the class can bind to their events. No methods are
' defined here, and no field has an initializer, so each starts at its type's default (False, 0 or
' Nothing) until other code in the class assigns it. Option Strict On forbids implicit narrowing
' conversions and late binding throughout this file.
#Region " Imports "

Option Explicit On
Option Strict On

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports DevExpress.XtraCharts
Imports RENVEVIAFordHorseMariginalflow
Imports DevExpress.XtraTab
Imports DevExpress.Utils
Imports System.Windows
Imports CodeVb
Imports EpanetClass
Imports System.ComponentModel

#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class GraphDataForm
    Inherits System.Windows.Forms.Form

#Region "   Controls"

    ''' <summary>
    ''' Follows the usual designer pattern of a container that groups components so they can be
    ''' disposed together; it remains Nothing until something in the class creates it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Reassigning any WithEvents field detaches the Handles-bound handlers from the old control
    ''' and attaches them to the new one, so replacing a control through its field keeps its
    ''' handlers working.
    ''' </summary>
    Friend WithEvents pnl_PFAPipeStationSelectedList As System.Windows.Forms.Panel
    Friend WithEvents mnuSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuGenerateToCSVFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmGroups As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents tvw_PVSMultiPump As GraphDatMultiPump
    Friend WithEvents tl_PVSTop As AFTTableLayout
    Friend WithEvents pnl_PvSXUnits As System.Windows.Forms.Panel
    Friend WithEvents cmb_PVSFlowType As System.Windows.Forms.ComboBox
    Friend WithEvents pnl_PvSYUnits As System.Windows.Forms.Panel
    Friend WithEvents cmb_PvSPressureType As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_PvSFlowType As System.Windows.Forms.Label
    Friend WithEvents lbl_PvSPressureType As System.Windows.Forms.Label
    Friend WithEvents cmb_PvSCurveType As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_PVSCurveType As System.Windows.Forms.Label
    Friend WithEvents pnl_PVSPORAORChecks As System.Windows.Forms.Panel
    Friend WithEvents btn_ProfileScenario As AFTButtonSplit
    Friend WithEvents pnl_TransientPipeScenarios As System.Windows.Forms.Panel
    Friend WithEvents pnl_TransientPipeScenario As System.Windows.Forms.Panel
    Friend WithEvents lbl_TransientPipeScenarios As System.Windows.Forms.Label
    Friend WithEvents lbl_ProfileScenario As System.Windows.Forms.Label
    Friend WithEvents pnl_TransientJunctionsScenarios As System.Windows.Forms.Panel
    Friend WithEvents btn_TransientJunctionsScenario As AFTButtonSplit
    Friend WithEvents pnl_TransientJctScenario As System.Windows.Forms.Panel
    Friend WithEvents lbl_TransientJunctionsScenario As System.Windows.Forms.Label
    Friend WithEvents pnl_ForcesScenarios As System.Windows.Forms.Panel
    Friend WithEvents btn_ForcesScenario As AFTButtonSplit
    Friend WithEvents pnl_ForcesScenario As System.Windows.Forms.Panel
    Friend WithEvents lbl_ForcesScenario As System.Windows.Forms.Label
    Friend WithEvents pnl_ProfileScenarios As System.Windows.Forms.Panel
    Friend WithEvents pnl_ProfileScenario As System.Windows.Forms.Panel
    Friend WithEvents lbl_SlurryError As System.Windows.Forms.Label
    Friend WithEvents tl_SlurryRange As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btn_TransientPipeScenarios As AFTButtonSplit
    Friend WithEvents mnuMultiScenario As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mSelectScenario As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mCurrentScenarioOnly As System.Windows.Forms.ToolStripMenuItem

#End Region

#Region "   Members"

    ''' <summary>
    ''' Integer codes 0 and 1. As constants they are substituted at compile time and can never be
    ''' reassigned.
    ''' </summary>
    Private Const SERIES As Integer = 0
    Private Const PARALLEL As Integer = 1

    ''' <summary>
    ''' Until assigned, this holds the formusageEnum value whose underlying number is 0.
    ''' </summary>
    Private mFormUsageType As formusageEnum
    Private GraphTypeLastTime As Integer
    ''' <summary>
    ''' Each of these Boolean flags is independent and starts False. The Temp title strings start as
    ''' Nothing, not as empty strings.
    ''' </summary>
    Private DirtyColors As Boolean
    Private DirtyGraphTitle As Boolean
    Private DirtyLeftTitle As Boolean
    Private DirtyBottomTitle As Boolean
    Private DirtyLegend As Boolean
    Private DirtyYAxis As Boolean
    Private GraphSetColors As Boolean
    Private TempGraphTitle As String
    Private TempLeftTitle As String
    Private TempRightTitle As String
    Private TempBottomTitle As String

    ''' <summary>
    ''' This count and the InternalPipeResults array are separate fields, and nothing here ties one
    ''' to the other. The array is Nothing until allocated, so indexing it earlier throws.
    ''' </summary>
    Private NumInternalPipeResults As Integer
    Private InternalPipeResults() As InternalPipeResultsInfo
    ''' <summary>
    ''' PumpData, CVData and SystemJctData share the JctInfo element type. Each has its own count
    ''' field, which is not tied to the array's length here.
    ''' </summary>
    Private PumpData() As JctInfo
    Private NumPumpsWithFlow As Integer
    Private NumPumpsMultistagePairs As Integer
    Private CVData() As JctInfo
    Private NumCVsThatControl As Integer
    Private SystemJctData() As JctInfo
    Private NumSystemJcts As Integer

    ''' <summary>
    ''' The maximum and minimum design alert flags and descriptions come in two parallel sets, Y1
    ''' and Y2. Code that handles one set has a matching field in the other.
    ''' </summary>
    Private MaxDesignAlertExistsY1 As Boolean
    Private MinDesignAlertExistsY1 As Boolean
    Private MaxDesignAlertDescriptionY1 As String
    Private MinDesignAlertDescriptionY1 As String
    Private MaxDesignAlertExistsY2 As Boolean
    Private MinDesignAlertExistsY2 As Boolean
    Private MaxDesignAlertDescriptionY2 As String
    Private MinDesignAlertDescriptionY2 As String
    ''' <summary>
    ''' Two separate flags that both start False. Nothing in this declaration enforces any relation
    ''' between them.
    ''' </summary>
    Private AllStationsInOutput As Boolean
    Private SomeStationsInOutput As Boolean
    Private ParameterCurrent As GraphMultiParms
    Private OutletStationNumberChanged As Boolean

    Private SkippedData As Boolean
    Private CurveExplanationString As String

    ''' <summary>
    ''' Both focus indexes start at 0, which is also a valid grid index, until they are set.
    ''' </summary>
    Private RowOnFocus As Integer
    Private ColOnFocus As Integer
    Private LoadFlag As Boolean
    Private LastUsageWasAnimation As Boolean

    ''' <summary>
    ''' Count and array are declared separately. The array stays Nothing until allocated, whatever
    ''' the count holds.
    ''' </summary>
    Private NumBackUpTransientListSelectionStatus As Integer
    Private BackUpTransientListSelectionStatus() As Boolean
    Private mvarDirtySet As Boolean

    Private DirtyActive As Boolean

    Private NumSelectedObjects As Integer
    Private SelectedObjects() As Boolean

    ''' <summary>
    ''' Both data set references are Nothing until assigned, and they are independent of each other.
    ''' </summary>
    Private CompositePumpCurveData As CRawDataSet
    Private CompositePumpCurveDataMod As CRawDataSet

    ''' <summary>
    ''' Single precision keeps about seven significant digits, so values derived from these fields
    ''' carry that limit.
    ''' </summary>
    Private SlurryVsm As Single
    Private SlurryMdot As Single
    Private SlurryV As Single
    Private SlurryQ As Single
    Private SlurryID As Single
    Private SlurryRho As Single
    Private SlurryPumpsExistAllHaveCurves As Boolean
    Private SlurrySs As Single
    Private SlurryCvd As Single
    Private TempPipeDensity() As Single
    Private TempPipeViscosity() As Single
    Private PropertySavedFlag As Boolean

    ''' <summary>
    ''' The List is not created here. Calling Add or reading Count before a New List is assigned
    ''' throws a NullReferenceException.
    ''' </summary>
    Private PumpStationInfo As System.Collections.Generic.List(Of GlobalMod.PumpStationClass)
    'For each pump in system, pump stations added here.

    Private PumpCalcList As System.Collections.Generic.List(Of GraphMultiPump)
    'For PvS calculations. Lists each pump and pump stations associated with pump 

    Private CompositeItem As GraphMultiPump

    'List of existing scenario indexes for one currently loaded.

    'Slurry entry

    Private AORPORSeries As List(Of DevExpress.XtraCharts.Series)

    Private _AutoRun As Boolean

    Private suppressPvSMultiplePumpsCheck As Boolean
    'suppresses check multiple pump curves check if two pumps producing pump station curve

    Private PVSInit As Boolean
    ''' <summary>
    ''' Starts as Nothing, so a check for "no error" must allow for Nothing as well as an empty
    ''' string.
    ''' </summary>
    Private GraphParamsLoadError As String
    Private LoadingParams As Boolean
    ''' <summary>
    ''' Holding this Form reference keeps that form object reachable for as long as this form is.
    ''' </summary>
    Private frmF As System.Windows.Forms.Form

#End Region

End Class
