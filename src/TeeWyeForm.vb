' Declares the designer-generated part of a Windows Forms dialog for a junction, implementing the
' shared junction-form interface. Public fields expose its combo boxes, text boxes, buttons, group
' box and check box to other code, and private and Friend fields hold per-session state such as
' entry build strings, saved IDs, pipe angles and selection flags. The constructor builds the base
' form and then runs InitializeComponent, and Dispose releases the components container before
' base disposal.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class TeeWyeForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents CMB_CustomList As CodeBase.AFTComboBox
    Public WithEvents CMB_SameAs As CodeBase.AFTComboBox
    Public WithEvents TXT_Elevation As System.Windows.Forms.TextBox
    Public WithEvents CMB_ElevationUnits As CodeBase.AFTComboBox
    Public WithEvents FRM_Elevation As System.Windows.Forms.GroupBox
    Public WithEvents TXT_JctNumber As System.Windows.Forms.TextBox
    Public WithEvents BTN_Help As System.Windows.Forms.Button
    Public WithEvents BTN_Cancel As System.Windows.Forms.Button
    Public WithEvents BTN_OK As System.Windows.Forms.Button
    Public WithEvents CMB_Name As CodeBase.AFTComboBox
    Public WithEvents BTN_Jump As System.Windows.Forms.Button
    Public WithEvents CHK_SyncArrangement As System.Windows.Forms.CheckBox
    Public WithEvents CMB_Pipes_a As CodeBase.AFTComboBox
    Public WithEvents CMB_Pipes_b As CodeBase.AFTComboBox

    Friend RENVEVIAComboBoxesInitialized As Boolean = False
    Friend RENVEVIAListBoxesInitialized As Boolean = False
    Private mvarFormUsage As GlobalMod.specwinUsageEnum
    Private CloseFormFlag As Boolean
    Private HighlightOn As Integer
    Private Rotation As Integer
    Friend FormJctObj As CJctCommon
    Private FillGrid As Integer
    Friend Cancelled As Boolean
    Friend JumpToJctIndex As Integer
    Friend JumpToPipeIndex As Integer
    Friend CurrentJctIndex As Integer
    Private FullBuildStringUponFormEntry As String
    Private OutputDependentBuildStringUponEntry As String
    ''' <summary>
    ''' Starts as the saved flag, so the model counts as saved unless other code changes this after
    ''' the dialog closes.
    ''' </summary>
    Public ModelSavedStateAfterClose As GlobalMod.ModelSaveFlagEnum = GlobalMod.ModelSavedFlag
    Private LoadFlag As Boolean
    Private OriginalCustomData As String
    Private NumSaveDAIDs As Integer
    Private SaveDAIDs() As Integer
    ''' <summary>
    ''' Nothing until assigned; once created, keys stay sorted and each key appears once, since
    ''' SortedList.Add throws on a repeated key.
    ''' </summary>
    Private PipeAngles As System.Collections.Generic.SortedList(Of Integer, Integer)
    ''' <summary>
    ''' Each of these flags starts False for every new form instance.
    ''' </summary>
    Private Flip As Boolean = False
    Private AutoArranging As Boolean = False
    Private Alpha_selected As Boolean = False
    Private A_selected As Boolean = False
    Private B_selected As Boolean = False
    Private C_selected As Boolean = False

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        ' The base Form must exist before InitializeComponent adds controls to it.
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        Static dw As Boolean
        If Disposing Then
            If Not dw Then
                dw = True
            End If
            ' The container is only disposed when it exists, avoiding a NullReferenceException.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' Runs on both the disposing and finalizing paths, so the base form always releases its
        ' own handle.
        MyBase.Dispose(Disposing)
    End Sub

End Class
