Option Strict Off
Option Explicit On

Imports System.Xml.XPath
Imports C1.Win.C1FlexGrid
Imports DevExpress.XtraSpreadsheet.Commands
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class PumpSuggestForm
    Inherits System.Windows.Forms.Form
    ' This form is used to specify Criteria to screen Pumps from the selected source database.  A list of pumps meeting the criteria
    ' is provided to the user for subsequent review and selection.
    '
    ' The PumpSuggestForm is revised to accept the ArrowDB database format, including:
    '    1) Cv, Rated speed, and multiple curve sets, with each curve set having from 6 - 9 curves and the data format of
    '       AFTPlotFlowVar.  The multiple-curve set data are used for screening pumps based on Head, BEP, and NPSHR.
    '       Cv is used for screening based on multiple criteria and listed as another column in the results grid.
    '    2) Allows the user to select from various databases to screen the pumps from, including:
    '       the "MyPumps" user database
    '       the Arrow "External" database
    '       a third party database from the internet, e.g., VelCurve or Lambton.
    '       multiple databases, all available or only the "connected" databases as in TransDatumForm.
    '    3) Finds the pumps meeting the user's screening requirements
    '    4) Sort the output list according to the user's requirements
    '    5) Displays a scrollable list of the pumps meeting the search criteria
    '    6) If the user selects a pump, the pump's Cq(n) and all of its curves
    '       are returned to the user.
    ' NOTES:
    '    To add input criteria requires: 1) creating a txt box or cmb box with a value for the input,
    '       2) increasing the maximum array size for ValidDBPumps to account for the new easement
    '       3) adding the methodology for using the new information to remove pumps not meeting the input
    '          values immediately after the LoadNodesValueArray line in the BTN_Search_Click event
    '    Loading the form will cause a preselect of a generic for the first pump
    '    Selecting a different pump from the list will cause a preselect of the generic for that pump type

    '10/26/10  Added options for selecting a database from the internet.  After downloading this internet database it becomes
    '   the database to search for available pumps.  However, if it is not the "connected" database then the Edit, New, and Delete
    '   options are turned off.
    '5/1/2014 Save the Filename, Title, SourceType of the DB the user selects for future sessions even if the database
    '   is subsequently removed from the Current Project's Data base list.
    '7/21/16 Allow the user to specify in the Project Options whether Metric, GPM, or CFS should be used as the units when
    '   using the suggest pump feature.
    '5/3/2017 The Pump Select screen should not show a flow or Operating NPSHA if there is no suction pipe attached to the pump.
    '4/11/2019 Add a menu item to allow the user to select the Pump Select results flow as GPM or m3/hr (or whatever they specified
    '   in the Project Options for Volume Flow)
    '4/24/2019 Recode from MSFlexGrid to C1FlexGrid, which allows the Curves displayed in the grid to be selected using AFTPlot,
    '   allows for column sorting, uses several of the DevPlot plotting options, and can quickly load pumps onto the diagram.

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Because these fields are WithEvents, assigning a different object to one detaches its
    ''' Handles-clause handlers from the old object and attaches them to the new one. Setting a
    ''' field to Nothing silently stops those handlers.
    ''' </summary>
    Public WithEvents TIM_ButtonFlash As System.Windows.Forms.Timer
    Public WithEvents BTN_ApplyPumpData As System.Windows.Forms.Button
    Public WithEvents BTN_ShowPump As System.Windows.Forms.Button
    Public WithEvents BTN_File As System.Windows.Forms.Button
    Public WithEvents BTN_Copy As System.Windows.Forms.Button
    Public WithEvents CMB_BasisPump As AFTComboBox
    Public WithEvents LBL_OperatingFlow As System.Windows.Forms.Label
    Public WithEvents LBL_OperatingFlowHeader As System.Windows.Forms.Label
    Public WithEvents LBL_OperatingNPSHA As System.Windows.Forms.Label
    Public WithEvents LBL_OperatingHead As System.Windows.Forms.Label
    Public WithEvents LBL_OperatingNPSHAHeader As System.Windows.Forms.Label
    Public WithEvents LBL_OperatingHeadHeader As System.Windows.Forms.Label
    Public WithEvents FRM_Pump As System.Windows.Forms.GroupBox
    Public WithEvents BTN_Search As System.Windows.Forms.Button
    Public WithEvents CHK_BEP As System.Windows.Forms.CheckBox
    Public WithEvents CHK_NPSH As System.Windows.Forms.CheckBox
    Public WithEvents TXT_NPSHLow As System.Windows.Forms.TextBox
    Public WithEvents LBL_NPSHLow As System.Windows.Forms.Label
    Public WithEvents FRM_NPSH As System.Windows.Forms.GroupBox
    Public WithEvents TXT_BEPHigh As System.Windows.Forms.TextBox
    Public WithEvents TXT_BEPLow As System.Windows.Forms.TextBox
    Public WithEvents LBL_BEPHigh As System.Windows.Forms.Label
    Public WithEvents LBL_BEPLow As System.Windows.Forms.Label
    Public WithEvents FRM_BEP As System.Windows.Forms.GroupBox
    Public WithEvents TXT_HeadLow As System.Windows.Forms.TextBox
    Public WithEvents TXT_HeadHigh As System.Windows.Forms.TextBox
    Public WithEvents LBL_HeadLow As System.Windows.Forms.Label
    Public WithEvents LBL_HeadHigh As System.Windows.Forms.Label
    Public WithEvents FRM_Head As System.Windows.Forms.GroupBox
    Public WithEvents BTN_Default As System.Windows.Forms.Button
    Public WithEvents FRM_Criteria As System.Windows.Forms.GroupBox
    Public WithEvents BTN_Help As System.Windows.Forms.Button
    Public WithEvents BTN_Close As System.Windows.Forms.Button
    Public WithEvents CMB_InternetDatabase As AFTComboBox
    Public WithEvents OPT_SourceDBType_Internet As System.Windows.Forms.RadioButton
    Public WithEvents OPT_SourceDBType_AllAvailable As System.Windows.Forms.RadioButton
    Public WithEvents OPT_SourceDBType_AllConnected As System.Windows.Forms.RadioButton
    Friend WithEvents cmFlow As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mVolFlow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mMassFlow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mInUnits As System.Windows.Forms.ToolStripMenuItem

    Private NumDBPumpsWithCurve As Integer
    ''' <summary>
    ''' These arrays are declared without bounds, so each is Nothing until it is ReDim'd. Code that
    ''' reads a count or an element before the first ReDim must allow for that.
    ''' </summary>
    Private AllDBPumpsWithCurve() As CJctCommon
    ''' <summary>
    ''' Friend members such as this count and the operating values below can be set from anywhere in
    ''' the assembly, not only from this form.
    ''' </summary>
    Friend NumValidDBPumps As Integer
    Private ValidDBPumps() As CJctCommon
    Private NumTempPumps As Integer
    Private TempPump() As CCustomJct
    ''' <summary>
    ''' The EngDB arrays are declared separately and nothing in their types keeps their lengths
    ''' equal. Any ReDim that uses one index across them must resize all four together, or a lookup
    ''' by the same index can run past the end of one of them.
    ''' </summary>
    Private NumEngDBs As Integer
    Private EngDBFilename() As String
    Private EngDBDescription() As String
    Private EngDBSourceType() As CDatabaseObject.dbsourcetypeEnum
    Private EngDBIsPipeMaterial() As Boolean
    Private SourceDBNum As Integer
    Private TempSourceDBObj As CDatabaseObject
    Private TempTargetDBObj As CDatabaseObject
    Private SwitchFlag As Boolean
    ''' <summary>
    ''' These operating values are Single, which keeps about seven significant digits. Differences
    ''' much smaller than that are lost in comparisons and sorting.
    ''' </summary>
    Friend OperatingHeadFeet As Single
    Friend OperatingFlowCFS As Single
    Friend OperatingNPSHAFeet As Single
    Friend OperatingDensity As Single
    Friend OperatingPressurePSID As Single
    Friend IQXReturnString As String
    Private NodeTitle As String
    Private HeadCurveName As String
    Private EfficiencyCurveName As String
    Private NPSHCurveName As String
    Private PumpModelHeading As String
    Private PumpImpellerSizeHeading As String
    Private PumpSpeedHeading As String
    Private CurveTypeHeading As String
    Private CurveSectionHeading As String
    Private BeginPointsHeading As String
    Private EndPointsHeading As String
    Private PointDataHeading As String
    Private DefaultIQHeadUnits As String
    Private DefaultIQVolFlowUnits As String
    Private DefaultHeadHigh As Single
    Private DefaultHeadLow As Single
    Private DefaultBEPHigh As Single
    Private DefaultBEPLow As Single
    Private DefaultNPSHLow As Single
    ''' <summary>
    ''' Boolean fields start as False and Integer fields start as 0 until code assigns them, so
    ''' nothing is set before the form's own code runs.
    ''' </summary>
    Private LoadFlag As Boolean
    Private SortedPumpIndex() As Integer
    Private ButtonFlashCount As Integer
    Private OriginalDirectory As String
    Private InternetDatabaseSelection As InternetDBEnum
    Private RecentDatabase As Integer

    ''' <summary>
    ''' The debugger steps over this constructor. Every control field below is Nothing until
    ''' InitializeComponent runs, so any setup that touches a control must follow that call.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True only for an explicit Dispose call, not finalization, so the managed
        ' components are released only on that path; components stays Nothing when the designer
        ' created no container-owned component, which the IsNot Nothing test covers.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call comes after the components are released, so the form's own handle and
        ' child controls are torn down last, on both paths.
        MyBase.Dispose(Disposing)
    End Sub
End Class
