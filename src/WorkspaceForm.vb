' Holds the designer-declared half of the workspace window: its picture boxes, toolbar buttons,
' DevExpress bars, dock panels and a Go diagram overview, plus the private fields that track mouse
' gestures, pipe and junction indices, zoom, print layout, toolbox sizing, undo and drag state.
' The constructor only runs InitializeComponent, which must create and wire every WithEvents
' control before any handler fires. Dispose releases the designer's component container and then
' the base form. DestroyIcon chooses at run time between a Win32 import and a GDI+ import, so that
' icon handles can be freed on both the .NET runtime and Mono.
Imports Northwoods.Go

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class WorkspaceForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public WithEvents PIC_FillCorner As System.Windows.Forms.PictureBox
    Public WithEvents IMG_Optimize As System.Windows.Forms.PictureBox
    Public WithEvents IMG_OptimizeConstraint As System.Windows.Forms.PictureBox
    Public WithEvents IMG_Constraint As System.Windows.Forms.PictureBox
    Public WithEvents IMG_Cost As System.Windows.Forms.PictureBox
    Public WithEvents IMG_CostConstraint As System.Windows.Forms.PictureBox
    Public WithEvents IMG_ComboUp As System.Windows.Forms.PictureBox
    Public WithEvents IMG_FingerJct As System.Windows.Forms.PictureBox
    Public WithEvents IMG_FingerPipe As System.Windows.Forms.PictureBox
    Public WithEvents IMG_HandPan As System.Windows.Forms.PictureBox
    Public WithEvents IMG_Transient As System.Windows.Forms.PictureBox
    Public WithEvents IMG_Optional As System.Windows.Forms.PictureBox
    Public WithEvents IMG_Clip As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' The leading underscore and the _0 suffix are part of the control's name as it stands, so
    ''' code that finds this control by name must use the name exactly.
    ''' </summary>
    Public WithEvents _IMG_HiddenJctIcon_0 As System.Windows.Forms.PictureBox

    Private PipeVertex As Integer
    Private PipeAnchor1 As Integer
    Private PipeAnchor2 As Integer
    Private CursorHandOpen As System.Windows.Forms.Cursor
    Private CursorHandGrab As System.Windows.Forms.Cursor
    Private CursorRenumberJct As System.Windows.Forms.Cursor
    Private CursorRenumberPipe As System.Windows.Forms.Cursor
    Private CursorMove As System.Windows.Forms.Cursor
    Private CursorEmpty As System.Windows.Forms.Cursor
    ''' <summary>
    ''' GoOverview is the Northwoods control that shows a scaled-down view of another Go view, not a
    ''' diagram of its own.
    ''' </summary>
    Friend WithEvents DiagramRenumber As Northwoods.Go.GoOverview
    Friend WithEvents IMGToolbox28 As System.Windows.Forms.ToolStripButton
    Friend WithEvents IMGToolbox29 As System.Windows.Forms.ToolStripButton
    Friend WithEvents LBL_AlertText As System.Windows.Forms.Label
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents StandaloneBarDockControl1 As DevExpress.XtraBars.StandaloneBarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents SBR As DevExpress.XtraBars.Bar
    Friend WithEvents BarEditItem1 As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemTextEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents tb_ZoomGlobalTrack As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemZoomTrackBar1 As DevExpress.XtraEditors.Repository.RepositoryItemZoomTrackBar
    Friend WithEvents BarSubItem1 As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BarListItem1 As DevExpress.XtraBars.BarListItem
    Friend WithEvents AftLabelPoweredBy1 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents RepositoryItemHyperLinkEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit
    Friend WithEvents tb_Zoom100 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents SB_PipeInfo As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents SBR_Text As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents SB_JunctionInfo As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents LBL_ColoredPipes As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BTN_AlertText As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents tb_ZoomFit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarStaticItem5 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarButtonItem2 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents UndefinedObjectsForm1 As CodeBase.UndefinedObjectsForm
    Friend WithEvents Splitter_Undefined As System.Windows.Forms.Splitter
    Friend WithEvents DockManager1 As DevExpress.XtraBars.Docking.DockManager
    Friend WithEvents DockPanel1 As DevExpress.XtraBars.Docking.DockPanel
    Friend WithEvents DockPanel1_Container As DevExpress.XtraBars.Docking.ControlContainer
    Friend WithEvents BarAndDockingController1 As DevExpress.XtraBars.BarAndDockingController
    Friend WithEvents DocumentManager1 As DevExpress.XtraBars.Docking2010.DocumentManager
    Friend WithEvents TabbedView1 As DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView
    Friend WithEvents DockPanel2 As DevExpress.XtraBars.Docking.DockPanel
    Friend WithEvents DockPanel2_Container As DevExpress.XtraBars.Docking.ControlContainer
    Friend WithEvents DocumentGroup1 As DevExpress.XtraBars.Docking2010.Views.Tabbed.DocumentGroup
    Friend WithEvents Document1 As DevExpress.XtraBars.Docking2010.Views.Tabbed.Document
    Friend WithEvents ToolTipController1 As DevExpress.Utils.ToolTipController

    Private OldDeltaX As Single
    Private OldDeltaY As Single
    Private AnchorX As Single
    Private AnchorY As Single
    ''' <summary>
    ''' A VB array bound is an upper index, so this array holds 30 slots, indexed 0 through 29, and
    ''' each slot is Nothing until it is filled.
    ''' </summary>
    Public IMG_Toolbox(29) As System.Windows.Forms.ToolStripItem
    ''' <summary>
    ''' This is built once with the form, with no button, no clicks, zero coordinates and zero wheel
    ''' delta, so it can be passed wherever a MouseEventArgs is needed without a real mouse event.
    ''' </summary>
    Private GMouseEventArgs As New System.Windows.Forms.MouseEventArgs(System.Windows.Forms.MouseButtons.None, 0, 0, 0, 0)
    Private PipeIndex As Integer
    Private DroppedOnJunction As Boolean
    Private jct As Integer
    Private JctSize As Single
    Private JctIndex As Integer
    Private msg As String
    Private TempSize As Integer
    Private NewTag As Integer
    Private CurrentPipe As Integer
    Private CurrentJct As Integer
    Private CurrentAnnotation As Integer
    Private HandleAnchorX As Single
    Private HandleAnchorY As Single
    Private FirstGraphic As Boolean

    Private DoNotMovePipeOnResize As Boolean
    Private DoNotMovePipeOnClose As Boolean
    Friend Zoom As Single
    Friend ReadyToUpdate As Boolean
    Friend WorkspacePipeIndex As Integer
    Friend WorkspaceJctIndex As Integer
    Private mSaveLastViewFlag As Boolean

    Private XOffset As Double
    Private YOffset As Double
    Private WorkspaceScalingFactor As Double
    Private JunctionWasMoved As Boolean = False
    ''' <summary>
    ''' Both of these arrays start as Nothing rather than empty, so any code that reads them must
    ''' test for Nothing before it reads Length or loops over them.
    ''' </summary>
    Private JunctionMovedNotificationString() As String = Nothing
    Private DataConversionErrorString() As String = Nothing
    Friend UndoString As String
    Private mUndoFlag As GlobalMod.editEnum
    Private _RedoFlag As Boolean
    Private mvarMaxWorkspaceWidth As Single
    Private mvarMaxWorkspaceHeight As Single
    Friend MarginLeft As Integer
    Friend MarginRight As Integer
    Friend MarginTop As Integer
    Friend MarginBottom As Integer
    Friend Orientation As Integer
    Friend PaperSize As Integer
    Friend PaperBin As Integer
    Friend DeviceName As String
    Friend AllBW As Integer
    Friend PrintBWIcons As Integer
    Friend FitToPage As Integer
    Friend HCenter As Integer
    Friend VCenter As Integer
    Friend PrintBackgroundPicture As Integer
    Friend PrintGrid As Integer
    Private LabelDragX As Single
    Private LabelDragY As Single
    Private ActiveLabelObjectTag As Integer
    Friend MaxNumHandles As Integer
    Private mvarWorkspaceMode As GlobalMod.wsTBBtnStateEnum
    Private DebugCounter As Integer
    Private MouseDownOccurred As Boolean
    Friend OpeningSpecWindow As Boolean
    Friend PopupFlag As Boolean
    Private LabelSource As Boolean
    Private mvarToolboxState As Integer
    Private ResizingToolbox As Boolean
    Private mvarToolboxDefaultWidthSmall As Integer
    Private mvarToolboxDefaultWidthLarge As Integer
    ''' <summary>
    ''' With an upper bound of 5, each vertex array holds six coordinates, indexed 0 through 5.
    ''' </summary>
    Private mvarOrthogonalXVertex(5) As Single
    Private mvarOrthogonalYVertex(5) As Single
    Private mvarDrawOldLine As Boolean
    Private ThreeVerticesInARow As Boolean
    Private IsIntermediateVertex As Boolean
    Private WorkspaceDoubleClickFlag As Boolean
    Private NewPipeDrawnFromJctIndex As Integer
    Private _BackgroundPictureExists As Boolean
    Private mvarbackgroundPicturePath As String
    Private tbLoaded As Boolean
    ''' <summary>
    ''' If the drag cursor is built from bmpDrag by way of GetHicon, disposing icoDrag does not free
    ''' that handle, and DestroyIcon below must release it.
    ''' </summary>
    Private crDrag As System.Windows.Forms.Cursor
    Private bmpDrag As System.Drawing.Bitmap
    Private icoDrag As System.Drawing.Icon
    Friend GoCurrentPipe As AFTDiagramPipe
    Friend GoCurrentAnnotation As RENVEVIADiagramAnnotation
    Friend GoCurrentJunction As AFTDiagramJunction
    Friend StartPoint As System.Drawing.PointF
    ''' <summary>
    ''' There is no bound here, so the array stays Nothing until it is assigned.
    ''' </summary>
    Private selArray() As GoObject
    Private _FirstDrag As Boolean
    ''' <summary>
    ''' The list is created with the form, so it is empty but never Nothing when the first event
    ''' arrives.
    ''' </summary>
    Private TempJunctions As New List(Of AFTDiagramJunction)
    ''' <summary>
    ''' This starts at the moment the form is constructed, so the first time comparison is made
    ''' against creation time rather than against a real earlier pan.
    ''' </summary>
    Private LastPan As DateTime = Now
    Friend SelectionMoved As Boolean
    Friend ToolTipPropertiesShown As Boolean
    Private onTitle As Boolean
    Private HoldWorkspaceState As Boolean
    Private currentMultiJct As GlobalMod.JunctionTypeEnum
    Private currentMultiJctButton As System.Windows.Forms.ToolStripButton

    ''' <summary>
    ''' An icon handle made from a bitmap with GetHicon is not freed by an Icon object wrapped
    ''' around it. This user32 import releases such a handle. The Win32 BOOL result is returned as
    ''' IntPtr, so a nonzero value means success. Under Mono there is no user32: there a GetHicon
    ''' handle is a GDI+ image, which GdipDisposeImage frees.
    ''' </summary>
    Public Shared Function DestroyIcon(ByVal hIcon As IntPtr) As IntPtr
        ' Mono.Runtime exists only under Mono. GdipDisposeImage returns a GDI+ Status in which 0
        ' means Ok, so that status is turned into a BOOL-style result: status 0 gives IntPtr 1,
        ' and any other status, such as 2, gives IntPtr 0.
        If Type.GetType("Mono.Runtime") IsNot Nothing Then Return New IntPtr(If(GdipDisposeImage(hIcon) = 0, 1, 0))
        ' Outside Mono the call goes straight to the user32 function, and its nonzero-on-success
        ' result is passed back unchanged.
        Return User32DestroyIcon(hIcon)
    End Function
    ''' <summary>
    ''' The Alias keeps the real export name DestroyIcon while giving the import a different VB
    ''' name, which leaves the public wrapper free to be called DestroyIcon.
    ''' </summary>
    Private Declare Function User32DestroyIcon Lib "user32.dll" Alias "DestroyIcon" (ByVal hIcon As IntPtr) As IntPtr
    ''' <summary>
    ''' The library is named without a path or extension, so the runtime resolves it for the
    ''' platform it is running on.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("gdiplus")> Private Shared Function GdipDisposeImage(ByVal image As IntPtr) As Integer
    End Function

    ''' <summary>
    ''' The debugger steps over this constructor instead of stopping inside it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Managed components are released only on an explicit Dispose and not on the finalizer
        ' path. The container is Nothing when the designer created no component that needs it, and
        ' the test avoids a NullReferenceException in that case.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form is disposed in both cases, so its window handle and child controls are
        ' released even when the container is Nothing.
        MyBase.Dispose(Disposing)
    End Sub
End Class
