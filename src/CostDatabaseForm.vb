' Declares the controls, per-session state and lookup tables of a Windows form for browsing and
' editing a cost database, and releases the form's component container when it is disposed. The
' public constructor runs InitializeComponent before anything else, so the controls exist before
' any other code uses them. The fields keep state across event handlers: a remembered row and
' column for each editing area, saved and loaded flags for the database, working copies of its
' data, and "changed" flags paired with strings that record which item each grid currently shows.
Imports System.ComponentModel
Imports DevExpress.XtraEditors
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraCharts
Imports System.IO

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class CostDatabaseForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Components are released only on an explicit Dispose call (Disposing True); the Nothing
        ' check covers a form whose container was never created.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs in both the disposing and finalizing paths, so the base form always releases its
        ' own resources.
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Unlike the controls below, this field is not WithEvents, so no Handles clause can attach to
    ''' it.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets handlers elsewhere in the partial class bind to these controls' events with
    ''' Handles clauses.
    ''' </summary>
    Public WithEvents BTN_SaveAs As System.Windows.Forms.Button
    Public WithEvents BTN_OpenAny As System.Windows.Forms.Button
    Public WithEvents BTN_Save As System.Windows.Forms.Button
    Public WithEvents BTN_Open As System.Windows.Forms.Button
    Public WithEvents BTN_New As System.Windows.Forms.Button
    Public WithEvents BTN_Close As System.Windows.Forms.Button
    Public WithEvents BTN_Help As System.Windows.Forms.Button
    Public WithEvents LBL_NoDBMessage As System.Windows.Forms.Label
    Public WithEvents BTN_NoneGlobal As System.Windows.Forms.Button
    Public WithEvents OPT_CostType_NonMonetary As System.Windows.Forms.RadioButton
    Public WithEvents OPT_CostType_Monetary As System.Windows.Forms.RadioButton
    Public WithEvents TXT_Association As System.Windows.Forms.TextBox
    Friend WithEvents mEditGrid As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TVW_Materials As System.Windows.Forms.TreeView
    Friend WithEvents TVW_Junctions As System.Windows.Forms.TreeView
    Friend WithEvents LVW_ScaleTables As System.Windows.Forms.ListView
    Friend WithEvents TVW_AddLoss As System.Windows.Forms.TreeView
    Friend WithEvents TVW_Summary As System.Windows.Forms.TreeView
    Friend WithEvents BTN_MaterialExport As System.Windows.Forms.Button
    Friend WithEvents BTN_MaterialImport As System.Windows.Forms.Button
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mChangeMaxDataPoints As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FRM_ANSDiscreteOptions As System.Windows.Forms.GroupBox
    Friend WithEvents CHK_ValveDiscrete As System.Windows.Forms.CheckBox
    Friend WithEvents CHK_PumpDiscrete As System.Windows.Forms.CheckBox
    Friend WithEvents BTN_JunctionImport As System.Windows.Forms.Button
    Friend WithEvents BTN_JunctionExport As System.Windows.Forms.Button
    Friend WithEvents PNL_Info As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents LBL_OpenAny As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LBL_OpenAvail As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LBL_New As System.Windows.Forms.Label
    Friend WithEvents LBL_Info As System.Windows.Forms.Label
    Friend WithEvents BTN_EditTableGrid As AFTButtonSplit

    ''' <summary>
    ''' The debugger steps over this constructor instead of stopping inside it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    'Cost Module DB UI variables
    Private RowOnFocusMat As Integer
    ''' <summary>
    ''' Each area has its own Row/Col pair, so a position stored for one area never overwrites
    ''' another area's position.
    ''' </summary>
    Private ColOnFocusMat As Integer
    Private RowOnFocusJct As Integer
    Private ColOnFocusJct As Integer
    Private RowOnFocusAddLoss As Integer
    Private ColOnFocusAddLoss As Integer
    Private RowOnFocusScaleTable As Integer
    Private ColOnFocusScaleTable As Integer
    Private RowOnFocusGlblMult As Integer
    Private ColOnFocusGlblMult As Integer


    'Cost Module Database
    Private CostDBSaved As Boolean
    ''' <summary>
    ''' Like every Boolean field here, starts as False until code sets it.
    ''' </summary>
    Private CostDBLoaded As Boolean
    Private DataChangedFlag As Boolean
    Private CostDBFilename As String
    Private EngineeringDBFilename As String
    Private EngDBDescription As String
    Private EngDBSourceNum As Integer


    'Temp Cost Database variables (used only in UI)
    Private TempMaterials() As CPipeMaterial
    ''' <summary>
    ''' Each working array is paired with a separate count field, so code that resizes an array must
    ''' also update its count.
    ''' </summary>
    Private NumTempMaterials As Integer
    Private TempCustomJct() As CCustomJct
    Private NumTempCustomJcts As Integer
    Private TempAddLossMgr As CAddLossMgr
    Private NumTempAddLoss As Integer

    'Database definition (actual database variable)
    Private CostDB As CCostManager
    Private lvwColumnSorter As CommonSort.ListViewColumnSorter


    'Cost Database Icons in the treeviews.
    Private CostDBIcons As System.Windows.Forms.ImageList = New System.Windows.Forms.ImageList

    'These *Changed variables track grid data to ensure the data is loaded into the trees when a tree is expanded.
    Private MaterialGridChanged As Boolean
    Private ActiveMaterialRefersTo As String
    Private JctGridChanged As Boolean
    Private ActiveJctRefersTo As String
    Private AddLossGridChanged As Boolean
    Private ActiveAddLossRefersTo As String
    Private ScaleTableGridChanged As Boolean
    Private ActiveScaleTable As Integer

    ' Variable used to avoid running multiple times.
    Private LoadFlag As Boolean

    'User canceled on save as of file changed this session.
    Private SaveCanceled As Boolean

    ''' <summary>
    ''' Jagged array with four outer slots (indices 0 to 3), each Nothing until assigned; ReadOnly
    ''' fixes only the outer reference, so the inner arrays can still be filled later.
    ''' </summary>
    Private ReadOnly MaterialCostHeaders(3)() As String
    ''' <summary>
    ''' Six category labels, from "Material Name" through "Maintenance".
    ''' </summary>
    Private ReadOnly MaterialCostCategories() As String =
        {"Material Name", "Size", "Type", "Material", "Installation", "Maintenance"}
    ''' <summary>
    ''' Three outer slots (indices 0 to 2), each Nothing until an inner array is assigned.
    ''' </summary>
    Private ReadOnly JunctionCostHeaders(2)() As String
    ''' <summary>
    ''' Seven labels, one more than the material list because of the extra "Cost Per" and "Cost Per
    ''' Units" entries in place of "Size" and "Type".
    ''' </summary>
    Private ReadOnly JunctionCostCategories() As String =
        {"Junction Type", "Name", "Cost Per", "Cost Per Units", "Material", "Installation", "Maintenance"}


    ''' <summary>
    ''' Lower-case literals, so any comparison against them is case-sensitive unless the calling
    ''' code ignores case.
    ''' </summary>
    Private Const AllSizes As String = "all sizes"
    Private Const AllTypes As String = "all types"
End Class
