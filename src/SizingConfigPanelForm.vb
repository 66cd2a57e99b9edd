' Declares the sizing configuration panel form as a designer partial class: its disposal, its
' control fields, the state fields the form keeps between events, and its constructor. Disposal
' releases the components container before handing off to the base form. The controls are
' navigation-bar groups and containers, panels, rich text boxes, popup menus, bar buttons, a
' picture box and a timer, all declared WithEvents. The private flags and "most recent"
' object-type fields start at fixed defaults, and the constructor then builds the controls.
Imports DevExpress.XtraEditors.Repository
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Tab
Imports DevExpress.Utils.Extensions
Imports DevExpress.Utils
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class SizingConfigPanelForm
    Inherits System.Windows.Forms.Form
    ' -------------------------------------
    ' Purpose:  Sizing configuration panel's main form.
    '
    ' --------------------------------------------------

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base-class cleanup run even if disposing the component container
        ' throws.
        Try
            ' Components are only touched when disposing is True, meaning Dispose was called from
            ' code; the null check covers a form whose container was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs in Finally, so the form's own resources are always released after the
            ' container.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods with Handles clauses attach to these controls, and Friend makes each
    ''' field reachable from anywhere in the assembly.
    ''' </summary>
    Friend WithEvents NavBarItem1 As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents NavBarGroupControlContainer1 As DevExpress.XtraNavBar.NavBarGroupControlContainer
    Friend WithEvents NavBarGroupControlContainer2 As DevExpress.XtraNavBar.NavBarGroupControlContainer
    Friend WithEvents NavBarGroupControlContainer3 As DevExpress.XtraNavBar.NavBarGroupControlContainer
    Friend WithEvents NavBarGroupControlContainer4 As DevExpress.XtraNavBar.NavBarGroupControlContainer
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents PIC_Close As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents NavBarGroupControlContainer5 As DevExpress.XtraNavBar.NavBarGroupControlContainer
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents RTB_CostAssignments As System.Windows.Forms.RichTextBox
    Friend WithEvents NavBarGroupControlContainer6 As DevExpress.XtraNavBar.NavBarGroupControlContainer
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents RTB_Method As System.Windows.Forms.RichTextBox
    Friend WithEvents NavBarGroupControlContainer7 As DevExpress.XtraNavBar.NavBarGroupControlContainer
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents RTB_DDCs As System.Windows.Forms.RichTextBox
    Friend WithEvents GRP_CostAssign As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents GRP_Method As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents GRP_DDCs As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents BTN_Redo As RENVEVIABarButtonItem
    Friend WithEvents MNU_Undo As DevExpress.XtraBars.PopupMenu
    Friend WithEvents MNU_Redo As DevExpress.XtraBars.PopupMenu
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem

    Dim DescriptionHeight As Integer
    Dim LoadFlag As Boolean
    ''' <summary>
    ''' The bound 6 gives seven slots, indices 0 through 6; each slot stays Nothing until a list is
    ''' assigned to it.
    ''' </summary>
    Friend undefinedItems(6) As List(Of String)
    ''' <summary>
    ''' Starts True, so the form begins in its first-load state.
    ''' </summary>
    Dim FirstPanelLoad As Boolean = True
    ''' <summary>
    ''' Current and previous button both start at the objective button, so they compare equal until
    ''' the current one changes.
    ''' </summary>
    Dim CurrentButton As sizingpanelButtonsEnum = sizingpanelButtonsEnum.sizingpanelObjective 'iniitialize
    Dim PreviousButton As sizingpanelButtonsEnum = sizingpanelButtonsEnum.sizingpanelObjective 'iniitialize
    ''' <summary>
    ''' Stays Nothing until an array is assigned.
    ''' </summary>
    Dim SizingIcons() As Bitmap
    ''' <summary>
    ''' These three bitmaps are read from resources in each form instance's field initializers,
    ''' which run before the constructor body.
    ''' </summary>
    Dim LockImage As Bitmap = My.Resources.Sizing_16x16_Locked
    Dim DefinedImage As Bitmap = My.Resources.Sizing_16x16_Defined
    Dim UndefinedImage As Bitmap = My.Resources.Sizing_16x16_Undefined
    ''' <summary>
    ''' Like SizingIcons, this array is Nothing until it is sized.
    ''' </summary>
    Dim IsDefined() As Boolean
    Dim RefreshingScenario As Boolean = False
    Dim SuppressCheckEvent As Boolean = False
    Dim RefreshingPanel As Boolean = False 'need two bools to suppress events on refresh and pending changes
    Dim PendingSummaryChange As Boolean = False 'bool to test within scrollable panel resizing event if a change in summary lines is pending
    Dim PendingChanges As Boolean = False 'set true when a change is made requiring save, used to determine whether to prompt on close of form without saving
    Dim ContractingOrExpandingAll As Boolean = False 'use to suppress panel changes that might interfere with the contract/expand all process
    Dim LockingAllFlag As Boolean = False
    Dim SuppressNavGroupResize As Boolean = False
    ''' <summary>
    ''' All four most-recent object-type fields start at pipes and are Friend, so other code in the
    ''' assembly can read or set them.
    ''' </summary>
    Friend mostRecentCostAssignObjectType As sizingpanelObjectTypes = sizingpanelObjectTypes.sizingpanelPipes
    Friend mostRecentDRObjectType As sizingpanelObjectTypes = sizingpanelObjectTypes.sizingpanelPipes
    Friend mostRecentCostDBObjectType As sizingpanelObjectTypes = sizingpanelObjectTypes.sizingpanelPipes
    Friend mostRecentDDCObjectType As sizingpanelObjectTypes = sizingpanelObjectTypes.sizingpanelPipes

    ''' <summary>
    ''' Field initializers have already run by the time InitializeComponent creates and lays out the
    ''' controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
