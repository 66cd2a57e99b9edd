Imports Northwoods.Go
Imports C1.Win.C1FlexGrid

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class GlobalPipeForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents OPT_DisplayPipes_All As System.Windows.Forms.RadioButton
    Public WithEvents OPT_DisplayPipes_Selected As System.Windows.Forms.RadioButton
    Public WithEvents GRD_SpecificPipeChanges As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents BTN_ApplyChanges As System.Windows.Forms.Button
    Public WithEvents BTN_Cancel As System.Windows.Forms.Button
    Public WithEvents BTN_Help As System.Windows.Forms.Button
    Public WithEvents BTN_OpenSpecWindow As System.Windows.Forms.Button
    Public WithEvents BTN_OK As System.Windows.Forms.Button
    Public WithEvents BTN_Select_Special As System.Windows.Forms.Button
    Public WithEvents BTN_Select_All As System.Windows.Forms.Button
    Public WithEvents BTN_Select_None As System.Windows.Forms.Button
    Public WithEvents BTN_Select_Invert As System.Windows.Forms.Button
    Public WithEvents BTN_Select_Workspace As System.Windows.Forms.Button
    Public WithEvents BTN_SelectData_None As System.Windows.Forms.Button
    Public WithEvents BTN_SelectData_All As System.Windows.Forms.Button
    Public WithEvents BTN_SelectData_Invert As System.Windows.Forms.Button
    Public WithEvents LST_Pipes As AFTCheckedListBox
    Public WithEvents OPT_ShowGEParams_Selected As System.Windows.Forms.RadioButton
    Public WithEvents OPT_ShowGEParams_All As System.Windows.Forms.RadioButton
    Public WithEvents OPT_ShowGEParams_CollapseAll As System.Windows.Forms.RadioButton
    Public WithEvents FRM_ShowGEParams As System.Windows.Forms.Panel
    Public WithEvents LBL_PipeCount As System.Windows.Forms.Label
    Public WithEvents LBL_GridHidden_Template As System.Windows.Forms.Label
    Public WithEvents LBL_List As System.Windows.Forms.Label
    Public WithEvents LBL_Parameters As System.Windows.Forms.Label
    Friend WithEvents PIC_5 As System.Windows.Forms.PictureBox
    Friend WithEvents PIC_4 As System.Windows.Forms.PictureBox
    Friend WithEvents PIC_3b As System.Windows.Forms.PictureBox
    Friend WithEvents PIC_1 As System.Windows.Forms.PictureBox
    Friend WithEvents PIC_3a As System.Windows.Forms.PictureBox
    Friend WithEvents PIC_2 As System.Windows.Forms.PictureBox
    Friend WithEvents BTN_Directions As System.Windows.Forms.Button
    Friend WithEvents PNL_DirectionsFlyoutSpace As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents LBL_Directions5 As System.Windows.Forms.Label
    Friend WithEvents LBL_Directions4 As System.Windows.Forms.Label
    Friend WithEvents LBL_Directions3b As System.Windows.Forms.Label
    Friend WithEvents LBL_Directions3_Body As System.Windows.Forms.Label
    Friend WithEvents LBL_Directions3a As System.Windows.Forms.Label
    Friend WithEvents LBL_Directions2_Body As System.Windows.Forms.Label
    Friend WithEvents LBL_Directions2 As System.Windows.Forms.Label
    Friend WithEvents LBL_Directions1_Body As System.Windows.Forms.Label
    Friend WithEvents LBL_Directions1 As System.Windows.Forms.Label
    Friend WithEvents LBL_Directions5_Body As System.Windows.Forms.Label
    Friend WithEvents LBL_Directions4_Body As System.Windows.Forms.Label
    Friend WithEvents FLY_Directions As DevExpress.Utils.FlyoutPanel
    Friend WithEvents FlyoutPanelControl1 As DevExpress.Utils.FlyoutPanelControl
    Friend WithEvents TIM_DirectionsFlash As System.Windows.Forms.Timer
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents PNL_ChangesAppliedFlyoutSpace As System.Windows.Forms.Panel
    Friend WithEvents FLY_ChangesApplied As DevExpress.Utils.FlyoutPanel
    Friend WithEvents FlyoutPanelControl2 As DevExpress.Utils.FlyoutPanelControl
    Friend WithEvents LBL_ChangesApplied As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel

    '--------------------------------------------------------GLOBAL-SCOPE VARIABLES -----------------------------------------------------

    ' FORM PROPERTY VARIABLES
    Private ChangesMade As Boolean      'This variable keeps track of wehter or not any changes happended while the form was open
    Private LoadFlag As Boolean         'This variabele keeps track of wehter or not there are combo boxes that are currently loading on the form. If so, their events dont need to be triggered.
    Private ColOnFocusGEHT As Integer   'Maintains focus on the grid when values are updated via user input on grid
    ''' <summary>
    ''' This is the row half of the grid position kept with ColOnFocusGEHT. Both must be set
    ''' together, or focus returns to a different cell.
    ''' </summary>
    Private RowOnFocusGEHT As Integer

    ' TOOLTIP VARIABILES
    Private StepNumber = 1
    Private EnabledNumberImages As New List(Of Bitmap)
    Private DisabledNumberImages As New List(Of Bitmap)
    Private FlashOn As Boolean = False                                                                           ' Used when directions button is clicked and user has not first selected special option
    Private NumFlashes As Integer = 0                                                                            ' Used when directions button is clicked to flash multiple times
    ''' <summary>
    ''' Changing this colour changes how the current step label looks on the directions
    ''' fly-over. The image colour below is set on its own.
    ''' </summary>
    Private CurrentStepColorLabel As Color = Color.DarkTurquoise                                                   ' Defines the color of the label for step numbers on the directions fly-over
    ''' <summary>
    ''' Evaluated once per form instance. ControlPaint.Light returns a paler shade of Turquoise,
    ''' so the image colour is always lighter than CurrentStepColorLabel.
    ''' </summary>
    Private CurrentStepColorImage As Color =
        System.Windows.Forms.ControlPaint.Light(Color.Turquoise)                                                  ' Defines the color of the image boxes for step numbers on the directions fly-over

    ''' <summary>
    ''' Field initializers such as the image lists and step colours run before this body, so
    ''' they already hold their values while InitializeComponent runs. DebuggerNonUserCode makes
    ''' the debugger step over this constructor.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' This overload is the one cleanup path for both Dispose() and the finalizer, and the flag
    ''' says which one called it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is False on the finalizer path. Managed components must then be left
        ' alone, since they may already have been finalized. The Nothing check covers a form
        ' whose container was never created.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on both paths, so the form's own handle and child controls are
        ' still released when components is Nothing.
        MyBase.Dispose(Disposing)
    End Sub

End Class
