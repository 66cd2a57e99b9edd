' Declares the designer-held controls and form-level state of a Windows Forms valve form that
' implements four JUNCTION interfaces for common, curve-data, transient and optimization use. The
' fields hold the edited junction object, entry snapshots of build strings, navigation indexes,
' grid focus positions, saved design alert IDs and single-precision working values.
#Region " Option Statements "

Option Explicit On
Option Strict On

#End Region

Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid.Classic

Imports Microsoft.VisualBasic
Imports System.Math

Imports EGIS.ShapeFileLib
Imports VB = Microsoft.VisualBasic
Imports ARRalert = SharedCode.Alert
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class ValveForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iCommonJunctionTransientform
    Implements JUNCTION.iSpecWinOptimization

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The panels, buttons and group box are declared WithEvents so handlers can bind to them with
    ''' Handles clauses, while ToolTip1 is not and so cannot be a Handles target.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents BTN_EditPctOpenGrid As CodeBase.AFTButtonSplit
    Friend WithEvents BTN_EditTransGrid_FirstTransient As CodeBase.AFTButtonSplit
    Friend WithEvents BTN_EditTransGrid_SecondTransient As CodeBase.AFTButtonSplit
    Friend WithEvents BTN_EditLossGrid As CodeBase.AFTButtonSplit
    Friend WithEvents FRM_XtSource As System.Windows.Forms.GroupBox
    Friend WithEvents BTN_FillXtFromOpenPctTable As System.Windows.Forms.Button

#Region "Form level private variable definitions"

    Friend AFTComboBoxesInitialized As Boolean
    Friend AFTListBoxesInitialized As Boolean

    Private mvarFormUsage As specwinUsageEnum 'Type - User by an Optimization object to determine SpecWin use

    Private NewGridComboIndex As Integer 'Index of newly added combobox   
    Private CloseFormFlag As Boolean 'Flag to indicate whether or not to close the form
    Private HighlightOn As Boolean 'Flag for blinking the RE_Criteria button
    Private LoadFlag As Boolean

    Friend FormJctObj As CJctCommon

    Private OriginalCustomData As String
    Private PreviousType As Integer
    Friend Cancelled As Boolean
    Friend JumpToJctIndex As Integer
    Friend JumpToPipeIndex As Integer
    Friend CurrentJctIndex As Integer

    Private FullBuildStringUponFormEntry As String
    Private OutputDependentBuildStringUponEntry As String
    Public ModelSavedStateAfterClose As ModelSaveFlagEnum

    Friend TempRawDataObj As CRawDataSet
    Friend TempRawDataOverwrite As Integer
    Friend RawDataFileName As String

    ' 2/8/2011 - Adding code for copy/paste function for grids
    Private RowOnFocus, ColOnFocus As Integer
    ''' <summary>
    ''' Each grid keeps its own row and column pair, and both names on a line share the trailing As
    ''' Integer type.
    ''' </summary>
    Private RowOnFocusParameters, ColOnFocusParameters As Integer
    Private RowOnFocusConst, ColOnFocusConst As Integer

    Private ButtonFlashCount As Integer

    'States the Number of design alerts as well as the saved design alerts
    Private NumSaveDAIDs As Integer
    ''' <summary>
    ''' SaveDAIDs is declared without bounds, so it stays Nothing until sized with ReDim or
    ''' assigned.
    ''' </summary>
    Private SaveDAIDs() As Integer


    ''' <summary>
    ''' In a multi-name declaration every name takes the trailing type, so all of these are Single.
    ''' </summary>
    Private K, K1 As Single
    Private F1, F2, F3, F4, F5, F6, F7 As Single
    Private Beta, Beta2 As Single

    Private ft As Single
    Private varLineSize, varLineArea As Single
    Private varRedPortDia, varRedPortArea As Single
    Private varInletAngle, varOutletAngle As Single

    ''' <summary>
    ''' Both flags start False when the form is constructed.
    ''' </summary>
    Private UsePortAreaFlag, ConfigOnly As Boolean

#End Region

End Class
