Imports DevExpress.XtraBars

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class AdvOptCtrl
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent must run before any other code touches the controls. Until it does,
    ''' every WithEvents field above is Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' components stays Nothing when no designer-tracked components were created, so it is
            ' checked before use. It is only disposed when disposing is True, because on the
            ' finalizer path other managed objects may already be gone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The call to the base Dispose sits in Finally so the form's own handles are released
            ' even if disposing the component container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents OPT_GAPopulation2 As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_GAPopulation1 As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_GAPopulation0 As System.Windows.Forms.RadioButton
    Friend WithEvents BTN_OK As System.Windows.Forms.Button
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents btn_Defaults As System.Windows.Forms.Button
    Friend WithEvents btn_Help As System.Windows.Forms.Button
    Friend WithEvents CHK_TextDebug As System.Windows.Forms.CheckBox
    Friend WithEvents CHK_IPRINT As System.Windows.Forms.CheckBox

#Region "Variable List"
    ''' <summary>
    ''' This field is False when the form is constructed. As a Friend field, any code in the same
    ''' assembly can read or set it.
    ''' </summary>
    Friend Cancelled As Boolean
#Region "Load Flags"
    Private LoadGA As Boolean            'True if GA settings are to be loaded
    Private LoadGradient As Boolean      'True if Gradient Method settings are to be loaded
    Private LoadGradientDiscrete As Boolean 'True if Discrete Method settings are to be loaded
    Private LoadContinuousPenalty As Boolean 'True if Continuous Penalty settings are to be loaded
    Private LoadFlag As Boolean          'controls whether or not to load at startup (can't load many times)
#End Region
#End Region

#Region "References"
    ''' <summary>
    ''' This form only holds a reference here. Dispose above only releases what is in components, so
    ''' this form is never disposed along with the dialog.
    ''' </summary>
    Private _OptControlForm As OptimizationControlForm
#End Region

End Class
