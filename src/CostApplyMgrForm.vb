' Windows Forms designer part of a dialog that chooses which objects a cost change applies to
' (this object, its group or all objects) and which data changes (item, category or all data),
' with junction sort options, an expand/collapse combo, a grid and OK/Help/Cancel buttons. Beside
' the controls it keeps the form's object type and index, backup junction and pipe objects, and
' per-kind lists of cost database names with their counts. The constructor runs
' InitializeComponent, and Dispose releases the component container before the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class CostApplyMgrForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents BTN_ChangeData_UseCurrent As System.Windows.Forms.Button
    Public WithEvents OPT_ApplyTo_AllObjects As System.Windows.Forms.RadioButton
    Public WithEvents OPT_ApplyTo_AllObjectsInGroup As System.Windows.Forms.RadioButton
    Public WithEvents OPT_ApplyTo_ThisObject As System.Windows.Forms.RadioButton
    Public WithEvents FRM_ApplyTo As System.Windows.Forms.GroupBox
    Public WithEvents OPT_DataToChange_AllData As System.Windows.Forms.RadioButton
    Public WithEvents OPT_DataToChange_CurrentCategory As System.Windows.Forms.RadioButton
    Public WithEvents OPT_DataToChange_CurrentItem As System.Windows.Forms.RadioButton
    Public WithEvents FRM_DataToChange As System.Windows.Forms.GroupBox
    Public WithEvents BTN_ChangeData_ResetToDefault As System.Windows.Forms.Button
    Public WithEvents FRM_DataChange As System.Windows.Forms.GroupBox
    Public WithEvents BTN_ResetCategory As System.Windows.Forms.Button
    Public WithEvents OPT_SortJcts_Number As System.Windows.Forms.RadioButton
    Public WithEvents OPT_SortJcts_Type As System.Windows.Forms.RadioButton
    Public WithEvents FRM_SortJcts As System.Windows.Forms.GroupBox
    Public WithEvents CMB_ExpandCollapse As AFTComboBox
    Public WithEvents BTN_OK As System.Windows.Forms.Button
    Public WithEvents BTN_Help As System.Windows.Forms.Button
    Public WithEvents BTN_Cancel As System.Windows.Forms.Button
    Public WithEvents GRD_CostApply As RENVEVIAGrid
    Public WithEvents LBL_ReadOnly As Label
    Public WithEvents IMG_OptUnSelected As PictureBox
    Public WithEvents IMG_OptSelected As PictureBox
    Public WithEvents LBL_ExpandCollapse As Label

    Private mvarFormObjType As COMPDATA.objtypesEnum
    Private mvarFormObjIndex As Integer
    'removed from modMain and localized 06/26/98
    Friend AFTComboBoxesInitialized As Boolean = False
    Dim LocalBackupJctObj As CJctCommon
    Dim LocalBackupPipeObj As CPipe

    ''' <summary>
    ''' Several grid column constants share the value 0 or 1, so the meaning of a column index
    ''' depends on which kind of row is being read.
    ''' </summary>
    Const grdcolObjType As Integer = 0
    Const grdcolObjTagName As Integer = 0
    Const grdcolCategory As Integer = 0
    Const grdcolDBAllSelect As Integer = 1
    Const grdcolDBDesc As Integer = 1
    Const grdcolCatItemDesc As Integer = 1
    Const grdcolCatItemValue As Integer = 2

    ''' <summary>
    ''' ServiceFlag, StartFlag and SelectedFlag all equal "S", so a flag character alone cannot tell
    ''' these apart; the position where it is read must.
    ''' </summary>
    Const PipeFlag As String = "P"   'this program localizes the database list into the form
    Const MultiplierFlag As String = "M"
    Const ServiceFlag As String = "S"
    Const StartFlag As String = "S"
    Const EndFlag As String = "E"
    Const AllFlag As String = "A"
    Const SelectedFlag As String = "S"
    Const UnitsFlag As String = "U"
    Const SepChar As String = "-"

    ''' <summary>
    ''' Each database name array has a count field beside it; keep the two in step when either is
    ''' changed.
    ''' </summary>
    Dim mvarNumPipeCostDBs As Integer
    Dim mvarPipeCostDBs() As String
    Dim mvarNumJctCostDBs As Integer
    Dim mvarJctCostDBs() As String
    Dim mvarNumEnergyCostDBs As Integer
    Dim mvarEnergyCostDBs() As String
    Dim mvarJctSortType As CostApplyMgrForm.jctsortEnum
    ''' <summary>
    ''' Saved copy of a database count and its descriptions, kept apart from the live lists above.
    ''' </summary>
    Dim mvarSaveNumCostDBs As Integer
    Dim mvarSaveCostDBDesc() As String
    ''' <summary>
    ''' Column and row of the grid cell last recorded as focused.
    ''' </summary>
    Dim ColOnFocus As Integer
    Dim RowOnFocus As Integer

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True only on an explicit Dispose call, so the component container is
        ' released then and left alone during finalization.
        If Disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        ' The base form is disposed in both cases.
        MyBase.Dispose(Disposing)
    End Sub

End Class
