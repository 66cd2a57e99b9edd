' Holds the designer-side half of a material editing form, declaring its controls and a few
' private working fields. The constructor builds the controls through InitializeComponent, and
' Dispose tears down the designer's component container before handing off to the base form. The
' controls cover a materials tree with new, edit, delete and import buttons, a summary list, a tab
' control for friction data sets, insulation data sets and pipe thermophysical properties, and OK,
' Cancel and Help buttons.
Imports DevExpress.XtraTab
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class MaterialEditForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent must run before any control field below is touched, since each is
    ''' Nothing until it is created.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Managed components are released only on an explicit dispose; on the finalizer path
        ' (Disposing False) they may already be finalized, so they are skipped.
        If Disposing Then
            ' The container stays Nothing when the designer added no components, hence the check.
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        ' The base call runs in every case and comes last, so the form's own resources go after
        ' its components.
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls; assigning a new object to a field
    ''' moves its handlers to that object.
    ''' </summary>
    Public WithEvents BTN_ExpandNode As System.Windows.Forms.Button
    Public WithEvents BTN_CollapseTree As System.Windows.Forms.Button
    Public WithEvents BTN_ExpandTree As System.Windows.Forms.Button
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents BTN_EditFrictionDataSet As System.Windows.Forms.Button
    Public WithEvents BTN_SetAsDefaultFrictionDataSet As System.Windows.Forms.Button
    Public WithEvents BTN_NewFrictionDataSet As System.Windows.Forms.Button
    Public WithEvents BTN_DeleteFrictionDataSet As System.Windows.Forms.Button
    Public WithEvents BTN_SetAsDefaultFrictionAll As System.Windows.Forms.Button
    Public WithEvents LVW_FrictionDataSets As System.Windows.Forms.ListView
    Public WithEvents _FRM_TabFolder_0 As System.Windows.Forms.Panel
    Public WithEvents TAB_FrictionDataSets As RENVEVIATabPage
    Public WithEvents BTN_SetAsDefaultInsulationAll As System.Windows.Forms.Button
    Public WithEvents BTN_DeleteInsulationDataSet As System.Windows.Forms.Button
    Public WithEvents BTN_NewInsulationDataSet As System.Windows.Forms.Button
    Public WithEvents BTN_SetAsDefaultInsulationDataSet As System.Windows.Forms.Button
    Public WithEvents BTN_EditInsulationDataSet As System.Windows.Forms.Button
    Public WithEvents LVW_InsulationDataSets As System.Windows.Forms.ListView
    Public WithEvents _FRM_TabFolder_1 As System.Windows.Forms.Panel
    Public WithEvents TAB_InsulationDataSets As RENVEVIATabPage
    Public WithEvents CMB_GraphPropertyTypes As AFTComboBox
    Public WithEvents BTN_Graph As System.Windows.Forms.Button
    Public WithEvents FRM_Graph As System.Windows.Forms.GroupBox
    Public WithEvents BTN_SpecifyPhysicalProperties As System.Windows.Forms.Button
    Public WithEvents GRD_PhysicalProperties As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents _FRM_TabFolder_2 As System.Windows.Forms.Panel
    Public WithEvents TAB_PipeThermophysicalProperties As RENVEVIATabPage
    Public WithEvents TAB_Specs As RENVEVIATabControl
    Public WithEvents LST_Summary As AFTListBox
    Public WithEvents BTN_Cancel As System.Windows.Forms.Button
    Public WithEvents BTN_Help As System.Windows.Forms.Button
    Public WithEvents BTN_OK As System.Windows.Forms.Button
    Public WithEvents BTN_Edit As System.Windows.Forms.Button
    Public WithEvents BTN_Delete As System.Windows.Forms.Button
    Public WithEvents BTN_New As System.Windows.Forms.Button
    Public WithEvents TVW_Materials As System.Windows.Forms.TreeView
    Public WithEvents BTN_ImportFile As System.Windows.Forms.Button
    Public WithEvents LBL_DBLocalUserColor As System.Windows.Forms.Label
    Public WithEvents LBL_DBExternalColor As System.Windows.Forms.Label
    Public WithEvents LBL_DBInternalColor As System.Windows.Forms.Label
    Friend WithEvents LBL_MSTHeader As System.Windows.Forms.Label

#Region "Variables"

    ''' <summary>
    ''' Dim at class level makes these fields Private, shared by this form's methods only.
    ''' </summary>
    Dim SaveMaterial() As CPipeMaterial
    Dim SaveNumMaterial As Integer
    ''' <summary>
    ''' Starts as False until the form's code sets it.
    ''' </summary>
    Dim DBChanged As Boolean 'EQ_INS_GEOM_RM_COND 020411 for reconditioning the database after modification
#End Region

End Class
