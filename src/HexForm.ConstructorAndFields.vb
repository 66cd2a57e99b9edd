' Holds the constructor, disposal and control fields of HexForm, a Windows Forms dialog that also
' implements three JUNCTION interfaces. Construction first copies GlobalMod.ModelSavedFlag into
' ModelSavedStateAfterClose, then builds the controls through InitializeComponent, which fills the
' WithEvents fields declared below. Because those fields are WithEvents, any Handles clause on
' them binds to whatever control the field holds when it is assigned. Dispose releases the
' designer's component container only on the managed path and always passes on to the base form.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraEditors.Mask
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraCharts
Imports DevExpress.XtraTreeList
Imports C1.Win.C1FlexGrid
Imports DevExpress.XtraPrinting
Imports AFT
Imports DevExpress.XtraBars
Imports ARROW.AppContainer
Imports System.ComponentModel


Partial Friend Class HexForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iSpecWinOptimization

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        ' The flag is read before InitializeComponent, so the stored value is the global state as
        ' it stood before any control was created or any control event could fire.
        ModelSavedStateAfterClose = GlobalMod.ModelSavedFlag
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True for an explicit Dispose call and False from the finalizer, so the
        ' component container is only touched on the explicit path.
        If Disposing Then
            ' After this block bm is True whatever its prior value.
            If Not bm Then
                bm = True
            End If
            ' components stays Nothing when the designer created no container-owned components,
            ' and this check keeps that case from raising a null reference.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' This call sits outside the Disposing check, so the base form runs its own cleanup on
        ' both the explicit and the finalizer path.
        MyBase.Dispose(Disposing)
    End Sub

    ''' <summary>
    ''' WithEvents on every control field means reassigning the field detaches Handles-clause
    ''' handlers from the old instance and attaches them to the new one.
    ''' </summary>
    Public WithEvents TIM_ButtonFlash As System.Windows.Forms.Timer
    ''' <summary>
    ''' Elevation inputs grouped under FRM_Elevation, each text box paired with labels, a units
    ''' combo and a checkbox.
    ''' </summary>
    Public WithEvents TXT_Elevation As System.Windows.Forms.TextBox
    Public WithEvents CMB_ElevationUnits As AFTComboBox
    Public WithEvents TXT_ElevationOut As System.Windows.Forms.TextBox
    Public WithEvents CHK_ElevationSame As System.Windows.Forms.CheckBox
    Public WithEvents LBL_ElevationIn As System.Windows.Forms.Label
    Public WithEvents LBL_ElevationOut As System.Windows.Forms.Label
    Public WithEvents FRM_Elevation As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Labels for the connected upstream and downstream pipes, contained in FRM_Pipes.
    ''' </summary>
    Public WithEvents LBL_ConnectedPipe_Downstream As System.Windows.Forms.Label
    Public WithEvents LBL_ConnectedPipe_Upstream As System.Windows.Forms.Label
    Public WithEvents LBL_DownstreamPipe As System.Windows.Forms.Label
    Public WithEvents LBL_UpstreamPipe As System.Windows.Forms.Label
    Public WithEvents FRM_Pipes As System.Windows.Forms.GroupBox
    Public WithEvents CMB_SameAs As AFTComboBox
    Public WithEvents BTN_Jump As System.Windows.Forms.Button
    Public WithEvents CMB_Name As AFTComboBox
    Public WithEvents BTN_OK As System.Windows.Forms.Button
    Public WithEvents BTN_Cancel As System.Windows.Forms.Button
    Public WithEvents BTN_Help As System.Windows.Forms.Button
    Public WithEvents TXT_JctNumber As System.Windows.Forms.TextBox

    Public WithEvents CMB_CustomList As AFTComboBox
    ''' <summary>
    ''' Base area inputs: a type selector plus a user value with its own units combo, grouped in
    ''' FRM_BaseAreaType.
    ''' </summary>
    Public WithEvents CMB_BaseAreaType As AFTComboBox
    Public WithEvents TXT_UserBaseArea As System.Windows.Forms.TextBox
    Public WithEvents CMB_UserBaseAreaUnits As AFTComboBox
    Public WithEvents FRM_BaseAreaType As System.Windows.Forms.GroupBox
    Public WithEvents BTN_Constants As System.Windows.Forms.Button
    ''' <summary>
    ''' These three radio buttons choose the loss model; Windows Forms keeps only one checked among
    ''' radio buttons that share a parent container.
    ''' </summary>
    Public WithEvents OPT_Loss_KConstant As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Loss_ResistanceCurve As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Loss_TubeConfiguration As System.Windows.Forms.RadioButton
    Public WithEvents FRM_LossModel As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Tube inputs: each text box is paired with a label and, for lengths and diameters, a units
    ''' combo.
    ''' </summary>
    Public WithEvents CMB_Material As AFTComboBox
    Public WithEvents CMB_Size As AFTComboBox
    Public WithEvents CMB_Type As AFTComboBox
    Public WithEvents TXT_InnerDiameter As System.Windows.Forms.TextBox
    Public WithEvents CMB_InnerDiameterUnits As AFTComboBox
    Public WithEvents TXT_Length As System.Windows.Forms.TextBox
    Public WithEvents CMB_LengthUnits As AFTComboBox
    Public WithEvents TXT_NumTubes As System.Windows.Forms.TextBox
    Public WithEvents TXT_NumPasses As System.Windows.Forms.TextBox
    Public WithEvents TXT_PctBlocked As System.Windows.Forms.TextBox
    Public WithEvents TXT_ScaleFactor As System.Windows.Forms.TextBox
    Public WithEvents TXT_AddLoss As System.Windows.Forms.TextBox
    Public WithEvents LBL_Size As System.Windows.Forms.Label
    Public WithEvents LBL_Type As System.Windows.Forms.Label
    Public WithEvents LBL_InnerDiameter As System.Windows.Forms.Label
    Public WithEvents LBL_Material As System.Windows.Forms.Label
    Public WithEvents LBL_Length As System.Windows.Forms.Label
    Public WithEvents LBL_NumTubes As System.Windows.Forms.Label
    Public WithEvents LBL_NumPasses As System.Windows.Forms.Label
    Public WithEvents LBL_NumBlocked As System.Windows.Forms.Label
    Public WithEvents LBL_ScaleFactor As System.Windows.Forms.Label
    Public WithEvents LBL_ScalePercent As System.Windows.Forms.Label
    Public WithEvents LBL_AddLoss As System.Windows.Forms.Label
    Public WithEvents LBL_PerPass As System.Windows.Forms.Label
    Public WithEvents LBL_Percent As System.Windows.Forms.Label
    Public WithEvents FRM_TubeMaterial As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Unspecified friction-database option and the database selector combo.
    ''' </summary>
    Public WithEvents OPT_FrictionDatabase_Unspecified As System.Windows.Forms.RadioButton
    Public WithEvents CMB_FrictionDatabase As AFTComboBox
End Class
