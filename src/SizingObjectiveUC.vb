' A designer-generated Windows Forms user control that declares a group box, a warning label, and
' a panel holding an info label and a button, along with private state fields. Dispose frees the
' component container and then the base control.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class SizingObjectiveUC
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base Dispose still runs even if disposing the component
        ' container throws.
        Try
            ' When disposing is False, the call came from finalization, so the managed container
            ' is left alone. When components is Nothing, there is nothing to free.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents FRM_DDC As System.Windows.Forms.GroupBox
    Friend WithEvents LBL_MaxWarning As System.Windows.Forms.Label
    Friend WithEvents PNL_SizingOff As System.Windows.Forms.Panel
    Friend WithEvents BTN_TurnOnANS As System.Windows.Forms.Button
    Friend WithEvents LBL_SizingOffInfo As System.Windows.Forms.Label

#Region "Var Declarations"
    Private LoadFlag As Boolean
    Private UserCancel As Boolean
    Private oldCat As Optimization.optobjCategoryEnum
    Private oldCostType As GlobalMod.optobjCostTypeEnum

    Private newCat As Optimization.optobjCategoryEnum
    Private newCostType As GlobalMod.optobjCostTypeEnum

    Private previousCostSettingSelection As Optimization.costsettingtypeEnum

    ''' <summary>
    ''' Until another value is assigned, the previous level starts as optlevelContinous.
    ''' </summary>
    Private previousSizingLevel As GlobalMod.optlevelEnum = optlevelEnum.optlevelContinous

    'Holds whether an update went unprocessed (due to an ongoing update) and needs to be applied at the end
    Private StatusUpdateQueued As Boolean = False

    Private HighlightOn As Integer

    Private costString As String = "Cost"

    Private LockState As Boolean = False

    Private listBoxSelectFlag As Boolean = False

    ''' <summary>
    ''' The dictionary is created empty when the control is built, so it is never Nothing.
    ''' </summary>
    Private previousGridConfig As New Generic.Dictionary(Of costSelectionMtxCostCatEnum, costGridColEnum)

    ''' <summary>
    ''' Both start at -1, not 0, so they don't match the first row or column index.
    ''' </summary>
    Private mouseCol As Integer = -1
    Private mouseRow As Integer = -1

    Private SizingLevelChanging As Boolean = False

    Private GridChangingFlag As Boolean = False

    Private LockStatusChangingFlag As Boolean = False

    ''' <summary>
    ''' Both the delay and its maximum start at 20.
    ''' </summary>
    Private LockShowDelay As Integer = 20

    Private LockDelayMax As Integer = 20

    Private MouseX As Integer = 0
    Private MouseY As Integer = 0

#End Region

    ''' <summary>
    ''' The WithEvents control fields have no initializer, so they stay Nothing until
    ''' InitializeComponent runs here.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
