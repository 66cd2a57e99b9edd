' Declares the controls and working state of a Windows Forms dialog whose option groups choose an
' opening or closing transient and a percent-open profile type (user-defined, equal percentage,
' linear, transferred or predefined), with a grid context menu for paste, clear, import, copy and
' adding time. The constructor runs InitializeComponent first, and Dispose releases the components
' container before handing off to the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class CalcCvVsTime
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets event handlers bind to these controls through Handles clauses, and Friend
    ''' exposes them to other code in the same assembly.
    ''' </summary>
    Friend WithEvents BTN_Cancel As Button
    Friend WithEvents BTN_Transfer As Button
    Friend WithEvents TXT_TimeIncrement As TextBox
    Friend WithEvents LBL_TimeIncrement As Label
    Friend WithEvents TXT_TransientDuration As TextBox
    Friend WithEvents LBL_TransientDuration As Label
    Friend WithEvents TXT_FullOpenLoss As TextBox
    Friend WithEvents LBL_FullOpenLoss As Label
    Friend WithEvents LBL_CvVsOpenPercent As Label
    Friend WithEvents LBL_CvVsTime As Label
    Friend WithEvents FRM_TransientType As GroupBox
    Friend WithEvents OPT_Transient_Closing As RadioButton
    Friend WithEvents OPT_Transient_Opening As RadioButton
    Friend WithEvents LBL_TimeUnits As Label
    Friend WithEvents LBL_TimeIncUnits As Label
    Friend WithEvents mEditGrid As ContextMenuStrip
    Friend WithEvents mPaste As ToolStripMenuItem
    Friend WithEvents mClear As ToolStripMenuItem
    Friend WithEvents mImport As ToolStripMenuItem
    Friend WithEvents mCopy As ToolStripMenuItem
    Friend WithEvents mAddTime As ToolStripMenuItem
    Friend WithEvents FRM_OpenPercentType As System.Windows.Forms.GroupBox
    Friend WithEvents OPT_Type_UserDefined As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_Type_EqualPercentage As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_Type_Linear As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_Type_Transferred As System.Windows.Forms.RadioButton
    Friend WithEvents LBL_UserDefinedInfo As System.Windows.Forms.Label
    Friend WithEvents BTN_FillTable As System.Windows.Forms.Button
    Friend WithEvents TXT_User_Increment As System.Windows.Forms.TextBox
    Friend WithEvents LBL_User_Increment As System.Windows.Forms.Label
    Friend WithEvents TXT_ValveRangeability As System.Windows.Forms.TextBox
    Friend WithEvents LBL_ValveRangeability As System.Windows.Forms.Label
    Friend WithEvents LBL_TransferredInfo As System.Windows.Forms.Label
    Friend WithEvents LBL_CvTimeCalcInfo As System.Windows.Forms.Label
    Friend WithEvents FRM_CvTimeControls As System.Windows.Forms.Panel
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mChangeMaxDataPoints As ToolStripMenuItem
    Friend WithEvents cmb_PreDefinedValues As AFTComboBox
    Friend WithEvents OPT_Type_PreDefined As RadioButton

    'Declare Local Variables
    Private nRow As Integer
    Private EndCol As Integer
    Private n As Integer
    ''' <summary>
    ''' Declared without bounds, so the array stays Nothing until some code sizes or assigns it.
    ''' </summary>
    Private MultVal() As Single
    Private MaxPercent As Single
    Private FullOpenCv As Single
    Private PercentDataImported As Boolean
    Private LocalCvOrKv As Integer

    'Declare Class Variables
    Friend LocalPctOpen As New CRawDataSet
    ''' <summary>
    ''' Both data sets are created with each form instance, so they are never Nothing when first
    ''' read.
    ''' </summary>
    Friend LocalCvVsTime As New CRawDataSet
    Private GridEditButton As grideditEnum
    Private LocalOpenPctOnly As Boolean

    Private LoadFlag As Boolean = False

    ''' <summary>
    ''' Holds at most one profile entry per enum value and starts empty, so lookups must check that
    ''' a key exists.
    ''' </summary>
    Private PreDefinedCVVsTimeValuesList As New Dictionary(Of OpenPctProfileEnum, OpenPctProfilesValues)

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base form's Dispose run even if disposing the components throws.
        Try
            ' Managed components are released only on an explicit Dispose call, and only when the
            ' container was ever created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
