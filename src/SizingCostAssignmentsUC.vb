' Declares the hand-written half of a designer-generated user control: the constructor, the
' Dispose override, the menu, button, timer and tooltip controls, and the private state fields.
' The constructor must run InitializeComponent before any control field is used. The fields hold
' grid column indices, mouse and selection tracking, sort settings and timing counters that the
' class keeps between events.
Imports DevExpress.XtraBars.Docking
Imports DevExpress.XtraEditors
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class SizingCostAssignmentsUC

    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' InitializeComponent creates and wires the designer-declared controls, so anything that
    ''' touches a WithEvents field must come after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base class release its handle even if disposing the
        ' component container throws.
        Try
            ' Managed components are released only on an explicit Dispose; on the finalizer path
            ' disposing is False and they are left alone.
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mEditGroupingSingle As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TIM_ShowLock As System.Windows.Forms.Timer
    Friend WithEvents PIC_LockMouseIcon As PictureBox
    Friend WithEvents TT_DisableInfo As ToolTip
    Friend WithEvents mColorSep As ToolStripSeparator
    Friend WithEvents mColorGroup As ToolStripMenuItem
    Friend WithEvents mSelectGroup As ToolStripMenuItem
    Friend WithEvents BTN_MoveSelected As DevExpress.XtraEditors.DropDownButton
    Friend WithEvents BTN_DeleteGroup As DevExpress.XtraEditors.DropDownButton
    Friend WithEvents BTN_RenameGroup As DevExpress.XtraEditors.DropDownButton

    Private LoadFlag As Boolean
    ''' <summary>
    ''' Fixed grid column indices. grdcolMaterialStart shares index 5 with grdcolIndidual, and the
    ''' material, installation and maintenance starts are consecutive: 5, 6, 7.
    ''' </summary>
    Private grdcolObjType As Integer = 0
    Private grdcolSizeObject As Integer = 1
    Private grdcolSizeObjIgnoreExisting As Integer = 2
    Private grdcolDontSizeIncCost As Integer = 3
    Private grdcolDontSizeNoCost As Integer = 4
    Private grdcolIndidual As Integer = 5
    ''' <summary>
    ''' Starts at -1, below every other column index defined here.
    ''' </summary>
    Private grdcolStartGroupNames As Integer = -1
    Private grdcolMaterialStart As Integer = 5
    Private grdcolInstallationStart As Integer = 6
    Private grdcolMaintenanceStart As Integer = 7
    Private GridSelectionArray() As Boolean
    Private MouseRowRangeStart As Integer
    Private MouseRowRangeEnd As Integer
    Private MouseRow As Integer
    Private MouseCol As Integer
    Private PreviousRowSelection As Boolean
    Private PreviouslySelectedRow As Integer
    Private MouseX As Integer
    Private MouseY As Integer
    Private RightMouseButton As Boolean
    Private LeftMouseIsDown As Boolean
    Private PipeGroupingLeft As Integer
    Private SizeOptionsLeft As Integer
    Private HeaderBottom As Integer
    Private FilledRow As Integer
    Private FilledCol As Integer
    Private AlreadySetButtonsAfterScroll As Boolean
    ''' <summary>
    ''' Short text flags joined by SepChar. The integer AllJctFlag of 9999 sits beside them.
    ''' </summary>
    Private Const PipeFlag As String = "P"
    Private Const JctTypeFlag As String = "JT"
    Private Const CandidateSetFlag As String = "CS"
    Private Const SepChar As String = "-"
    Private Const AllJctFlag As Integer = 9999
    Private ActiveSizeCostObjType As sizecostTypeEnum
    ''' <summary>
    ''' Both sort columns start at -1, outside the 0-and-up column indices above, and sorting starts
    ''' ascending by number.
    ''' </summary>
    Private SortColumn As Integer = -1
    Private previousSortColumn As Integer = -1
    Private sortedGroup As String = ""
    Private SortAscending As Boolean = True
    Private sortType As sortTypeEnum = sortTypeEnum.sortTypeNumber
    Private previousSortType As sortTypeEnum = sortTypeEnum.sortTypeNumber
    Private groupEditMenuIsSingleCSG As Boolean = False
    Private ignoreNextGridClick As Boolean = False
    Private SortingIndeterminate As Boolean = False
    ''' <summary>
    ''' The ImageList is created by a field initializer and not added to components, so the Dispose
    ''' override above does not release it.
    ''' </summary>
    Private OptimizationButtonIcons As System.Windows.Forms.ImageList = New System.Windows.Forms.ImageList()
    Private GroupNameListUse As groupNameListUseType
    Private hoverCell As Boolean = False
    Private StatusUpdateQueued As Boolean = False
    ''' <summary>
    ''' LockShowDelay and LockDelayMax both start at 20.
    ''' </summary>
    Private LockShowDelay As Integer = 20
    Private LockDelayMax As Integer = 20
End Class
