' Handles the workspace diagram's keyboard input, load-time setup, toolbox wiring, magnifier menu
' state, pipe hit-testing, junction double-click and junction morphing. Form_Load builds the
' cursors, toolbar and diagram mouse tools, and calls initializeToolbox at most once per
' ToolboxInitialized flag. The key handlers work as a pair: Form_KeyDown routes Ctrl combinations
' to zoom and scroll on DiagramWS and other keys to mode and editor changes, while Form_KeyUp
' clears ShowLockState and the workspace mode. The magnifier methods keep the FORMMDI menu checks
' and toolbar image in step with FormMagnifier's properties. MorphJunction copies an old junction
' into a new one and records a delete and an add undo action for the change.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports DevExpress.Utils.Menu
Partial Friend Class WorkspaceForm
    Inherits System.Windows.Forms.Form

	''' <summary>
	''' Tests the point X,Y against every segment of each visible pipe, scanning from MaxPipeIndex
	''' down to 1, so where segments overlap the highest-indexed pipe is found. On a hit PipeIndex
	''' gets that pipe and Action is raised by one; on a miss PipeIndex stays 0 and Action is
	''' unchanged. X and Y are passed ByRef but are only read.
	''' </summary>
	Friend Sub FindPipeNumber(ByRef PipeIndex As Integer, ByRef X As Single, ByRef Y As Single, Optional ByRef Action As Integer = 0)
        ' Once executed, Resume Next stays in effect for the rest of the method, so in EXE_Mode
        ' errors in the loop are skipped instead of raised.
        If EXE_Mode Then
            On Error Resume Next
        End If
        ' Reset first so a miss returns 0.
        PipeIndex = 0
        Dim x1, y1, x2, y2 As Single
        Dim Offset As Single = 8

        For i As Integer = MaxPipeIndex To 1 Step -1
            If (PipeObj(i).ShowOnWorkspace) Then
                ' Segment l joins vertex l-1 to vertex l, so the vertex arrays run from 0 to
                ' NumVerticies; a pipe with NumVerticies = 2 tests segments 0-1 and 1-2.
                For l As Integer = 1 To PipeObj(i).NumVerticies
                    With PipeObj(i)
                        x1 = .Xwksp(l - 1)
                        y1 = .Ywksp(l - 1)
                        x2 = .Xwksp(l)
                        y2 = .Ywksp(l)
                    End With
                    'If the point clicked is on the line, locate the pipe on the workspace and show
                    If COMMON.IsMouseClickOnLine(X, Y, x1, y1, x2, y2, Offset) Then
                        PipeIndex = i
                        Action += 1
                        Exit Sub
                    End If
                Next
            End If
        Next
    End Sub
	
    ''' <summary>
    ''' Puts the view, undo and print settings back to their starting values: zoom 1, no undo text
    ''' or flag, no selected pipe or junction, margins -1 and print options 0. ClearLastView runs
    ''' before SaveLastViewFlag is set to True.
    ''' </summary>
    Friend Sub Form_Initialize_Renamed()
        Zoom = 1.0#
        ReadyToUpdate = True
        UndoString = ""
        UndoFlag = editEnum.EditNone
        WorkspacePipeIndex = 0
        WorkspaceJctIndex = 0
        MarginLeft = -1
		MarginRight = -1
		MarginTop = -1
		MarginBottom = -1
		FitToPage = 0
        AllBW = 0
        PrintBWIcons = 0
        PrintBackgroundPicture = 0
        PrintGrid = 0
        MaxNumHandles = 11
        ClearLastView()
        SaveLastViewFlag = True

        BackgroundPictureExists = False
        MouseDownOccurred = False

        mvarToolboxState = 0

        ResizingToolbox = False
    End Sub
	
    ''' <summary>
    ''' Set to All while L is pressed in Form_KeyDown and reset to None on any key release in
    ''' Form_KeyUp; both handlers invalidate DiagramWS so the drawing is redone.
    ''' </summary>
    Friend Property ShowLockState As ShowLockStateEnum

    ''' <summary>
    ''' First makes this form the active content in FORMMDI unless the workspace is already the
    ''' primary window. Ctrl with Add or Subtract zooms by one step, Ctrl+Home fits, Ctrl+0 from the
    ''' number row or keypad zooms to 100, and Ctrl+arrows scroll one line. Of the scrolls, only
    ''' right and down call AFTCheckBounds afterwards. Keys without Ctrl are ignored in prepaste
    ''' mode or while DiagramRenumber is visible.
    ''' </summary>
    Friend Sub Form_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Any exception from activation is swallowed so the key is still processed.
        Try
            If FORMMDI.PrimaryWindowActive = PrimaryWindowEnum.WORKSPACE_WINDOW Then
                'The form is already active; take no action.
            Else
                FORMMDI.ActiveContentChanged(Me)
            End If
        Catch ex As Exception
            'This should only happen if the form is being unloaded already.
        End Try

        If eventArgs.Control AndAlso eventArgs.KeyCode = Keys.Add Then
            FORMMenus.DoZoom(1, DiagramWS)
        ElseIf eventArgs.Control AndAlso eventArgs.KeyCode = Keys.Subtract Then
            FORMMenus.DoZoom(-1, DiagramWS)
        ElseIf eventArgs.Control AndAlso eventArgs.KeyCode = Keys.Home Then
            FORMMenus.DoZoom("Fit", DiagramWS)
        ElseIf eventArgs.Control AndAlso (eventArgs.KeyCode = Keys.NumPad0 Or eventArgs.KeyCode = Keys.D0) Then
            FORMMenus.DoZoom("100", DiagramWS)
        ElseIf eventArgs.Control AndAlso eventArgs.KeyCode = Keys.Left Then
            DiagramWS.ScrollLine(-1, 0)
        ElseIf eventArgs.Control AndAlso eventArgs.KeyCode = Keys.Right Then
            DiagramWS.ScrollLine(1, 0)
            DiagramWS.AFTCheckBounds()
        ElseIf eventArgs.Control AndAlso eventArgs.KeyCode = Keys.Up Then
            DiagramWS.ScrollLine(0, -1)
        ElseIf eventArgs.Control AndAlso eventArgs.KeyCode = Keys.Down Then
            DiagramWS.ScrollLine(0, 1)
            DiagramWS.AFTCheckBounds()
        Else

            If WorkspaceMode = workspaceModeEnum.workspaceModePrepaste Then
            ElseIf DiagramRenumber.Visible Then
            Else
                ' Invalidated before the key is handled, so a change to ShowLockState on L is
                ' drawn.
                DiagramWS.Invalidate()
                If eventArgs.KeyCode = Keys.L Then ShowLockState = ShowLockStateEnum.All
                ' Escape drops any current workspace mode.
                If eventArgs.KeyCode = Keys.Escape Then setWorkspaceMode(workspaceModeEnum.workspaceModeNone)
                ' Enter with exactly one selected diagram object builds a new GoObjectEventArgs
                ' around it with an empty GoInputEventArgs and passes it to
                ' vw_ObjectDoubleClicked, so Enter acts like double-clicking that object.
                If eventArgs.KeyCode = Keys.Enter AndAlso DiagramWS.Selection.Count = 1 Then
                    Dim abc() As Northwoods.Go.GoObject = DiagramWS.Selection.CopyArray
                    Dim foo As Northwoods.Go.GoObjectEventArgs
                    foo = New Northwoods.Go.GoObjectEventArgs(abc(0), New Northwoods.Go.GoInputEventArgs)
                    vw_ObjectDoubleClicked(Nothing, foo)
                End If
                ' Escape also closes the magnifier, but only when it exists and is showing;
                ' MagnifierShowOrHide needs FormMagnifier to be set.
                If eventArgs.KeyCode = Keys.Escape Then
                    If FormMagnifier Is Nothing Then
                    ElseIf FormMagnifier.MagnifierVisible = True Then
                        MagnifierShowOrHide()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter (code 13) outside the renumber wizard opens the editor for a selection of exactly one
    ''' item of one kind: one junction goes to IMG_Junction_DoubleClick, one pipe to
    ''' LIN_Pipe_DblClick, one annotation to EditAnnotation. Any mixed or larger selection does
    ''' nothing. The tests use And, so every count is evaluated.
    ''' </summary>
    Friend Sub FormWorkspace(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)

        ' The key character is worked with as a numeric code and written back to KeyChar at the
        ' end.
        Dim KeyAscii_Renamed As Integer = Convert.ToInt32(eventArgs.KeyChar)

        If EXE_Mode Then
            On Error Resume Next
        End If

        If KeyAscii_Renamed = 13 And WorkspaceMode <> workspaceModeEnum.workspaceModeRenumberWizard Then
            If (SelectedObjs.NumSelectedPipes() = 0 And SelectedObjs.NumSelectedJcts() = 1 And SelectedObjs.NumSelectedAnnotations() = 0) Then
                ' WorkspaceJctIndex is set to the selected junction before its double-click path
                ' runs.
                WorkspaceJctIndex = SelectedObjs.GetSelectedJct(1)
                IMG_Junction_DoubleClick(JctObj(SelectedObjs.GetSelectedJct(1)).GoJunction)
            ElseIf (SelectedObjs.NumSelectedPipes() = 1 And SelectedObjs.NumSelectedJcts() = 0 And SelectedObjs.NumSelectedAnnotations() = 0) Then
                Dim PipeIndex As Integer = SelectedObjs.GetSelectedPipe(1)
                LIN_Pipe_DblClick(0.0#, 0.0#, PipeIndex)
                ' The undo flag is cleared once the pipe editor returns.
                UndoFlag = editEnum.EditNone
            ElseIf (SelectedObjs.NumSelectedPipes() = 0 And SelectedObjs.NumSelectedJcts() = 0 And SelectedObjs.NumSelectedAnnotations() = 1) Then
                EditAnnotation(1, SelectedObjs.GetSelectedAnnotation(1))
            End If
        End If

        eventArgs.KeyChar = Convert.ToChar(KeyAscii_Renamed)
        ' A code of 0 marks the key press as handled.
        If KeyAscii_Renamed = 0 Then eventArgs.Handled = True

    End Sub
    ''' <summary>
    ''' Does nothing while FirstDrag is set, so a drag in progress keeps its mode and lock display.
    ''' Otherwise any key release clears ShowLockState. The workspace mode returns to none unless it
    ''' is prepaste or the key is ProcessKey.
    ''' </summary>
    Friend Sub Form_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp

        If FirstDrag Then Exit Sub

        ShowLockState = ShowLockStateEnum.None
        DiagramWS.Invalidate()
        If WorkspaceMode = workspaceModeEnum.workspaceModePrepaste Then
        ElseIf eventArgs.KeyCode = Keys.ProcessKey Then

        Else
            setWorkspaceMode(workspaceModeEnum.workspaceModeNone)
        End If
    End Sub
	''' <summary>
	''' Set at the end of initializeToolbox and checked by Form_Load, so the toolbox handlers are
	''' attached only once; a second AddHandler would fire each handler twice.
	''' </summary>
	Friend Property ToolboxInitialized As Boolean
    ''' <summary>
    ''' Maps the 29 designer buttons into IMG_Toolbox at indexes 1 to 29, so a button's index equals
    ''' its junction type number. Each type that is valid for the application gets a translated
    ''' tooltip and the drag, mouse and paint handlers. Invalid types are hidden and get no
    ''' handlers.
    ''' </summary>
    Public Sub initializeToolbox()
        Dim JctIndex As Integer
        IMG_Toolbox(1) = IMGToolbox01
        IMG_Toolbox(2) = IMGToolbox02
        IMG_Toolbox(3) = IMGToolbox03
        IMG_Toolbox(4) = IMGToolbox04
        IMG_Toolbox(5) = IMGToolbox05
        IMG_Toolbox(6) = IMGToolbox06
        IMG_Toolbox(7) = IMGToolbox07
        IMG_Toolbox(8) = IMGToolbox08
        IMG_Toolbox(9) = IMGToolbox09
        IMG_Toolbox(10) = IMGToolbox10
        IMG_Toolbox(11) = IMGToolbox11
        IMG_Toolbox(12) = IMGToolbox12
        IMG_Toolbox(13) = IMGToolbox13
        IMG_Toolbox(14) = IMGToolbox14
        IMG_Toolbox(15) = IMGToolbox15
        IMG_Toolbox(16) = IMGToolbox16
        IMG_Toolbox(17) = IMGToolbox17
        IMG_Toolbox(18) = IMGToolbox18
        IMG_Toolbox(19) = IMGToolbox19
        IMG_Toolbox(20) = IMGToolbox20
        IMG_Toolbox(21) = IMGToolbox21
        IMG_Toolbox(22) = IMGToolbox22
        IMG_Toolbox(23) = IMGToolbox23
        IMG_Toolbox(24) = IMGToolbox24
        IMG_Toolbox(25) = IMGToolbox25
        IMG_Toolbox(26) = IMGToolbox26
        IMG_Toolbox(27) = IMGToolbox27
        IMG_Toolbox(28) = IMGToolbox28
        IMG_Toolbox(29) = IMGToolbox29
        For JctIndex = 1 To 29
            If IsJctTypeValidForApp(JctIndex) Then
                With IMG_Toolbox(JctIndex)
                    .ToolTipText = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE, JunctionTypeText(JctIndex), "", "", "", "")
                    AddHandler .DragOver, AddressOf IMG_Toolbox_DragOver
                    AddHandler .GiveFeedback, AddressOf IMG_Toolbox_GiveFeedback
                    AddHandler .MouseDown, AddressOf IMG_Toolbox_MouseDown
                    ' MouseEnter is served by the MouseMove handler.
                    AddHandler .MouseEnter, AddressOf IMG_Toolbox_MouseMove
                    AddHandler .MouseUp, AddressOf IMG_Toolbox_MouseUp
                    AddHandler .MouseLeave, AddressOf ToolboxPipe_MouseLeave
                    AddHandler .Paint, AddressOf IMG_Toolbox_Paint
                End With
            Else
                IMG_Toolbox(JctIndex).Visible = False
            End If
        Next
        ToolboxInitialized = True
    End Sub

    ''' <summary>
    ''' Lock bitmap loaded in Form_Load with white made transparent.
    ''' </summary>
    Friend Property LockImage As System.Drawing.Bitmap
	Friend Sub Form_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim imgH As Bitmap
        Dim DefaultImage As Bitmap
        Dim tbHost As ToolStripControlHost

        LBL_ColoredPipes.Visibility = DevExpress.XtraBars.BarItemVisibility.Always

        SetFonts(Me)

        ' The window icon is built from the workspace toolbar button's image through GetHicon.
        Dim myImageA As New Bitmap(FORMMenus.tb_Window_Workspace.Image)
        Dim ico As Icon = Icon.FromHandle(myImageA.GetHicon)
        Me.Icon = ico

        DefaultImage = My.Resources.Resources.aft16_hand
        ' The pink key colour is made transparent in each hand and renumber bitmap before it
        ' becomes a cursor; the two move bitmaps are converted as they are.
        DefaultImage.MakeTransparent(Color.FromArgb(255, 174, 201))
        CursorHandOpen = IconCursor(DefaultImage)

        imgH = My.Resources.Resources.aft16_handclosed
        imgH.MakeTransparent(Color.FromArgb(255, 174, 201))
        CursorHandGrab = IconCursor(imgH)

        DefaultImage = My.Resources.Resources.RenumberJunction
        DefaultImage.MakeTransparent(Color.FromArgb(255, 174, 201))
        CursorRenumberJct = IconCursor(DefaultImage)

        DefaultImage = My.Resources.Resources.RenumberPipe
        DefaultImage.MakeTransparent(Color.FromArgb(255, 174, 201))
        CursorRenumberPipe = IconCursor(DefaultImage)

        imgH = My.Resources.Resources.aft16_Move
        CursorMove = IconCursor(imgH)
        imgH = My.Resources.Resources.aft16_MoveEmpty
        CursorEmpty = IconCursor(imgH)

        ' tbLoaded keeps the toolbar from being added to the dock control more than once.
        If Not tbLoaded Then
            CodeBase.RENVEVIABarModule.AddToolBar(StandaloneBarDockControl1, FORMMenus.tsb_Workspace)
        End If
        tbLoaded = True
        SetToolstripStyle()

        LockImage = My.Resources.ti_tb_Arrange_lock
        LockImage.MakeTransparent(Color.White)

        Me.Tag = PrimaryWindowEnum.WORKSPACE_WINDOW

        pnlDiagram.Dock = DockStyle.Fill

        DiagramWS.Grid.PenWidth = 0
        DiagramWS.BringToFront()

        ' The default selecting and rubber-band tools are replaced with the application's own
        ' versions bound to DiagramWS.
        DiagramWS.ReplaceMouseTool(GetType(Northwoods.Go.GoToolSelecting), New RENVEVIASelectingTool(DiagramWS))
        DiagramWS.ReplaceMouseTool(GetType(Northwoods.Go.GoToolRubberBanding), New AFTRubberBandingTool(DiagramWS))

        ' If an overview form exists, its map is pointed at this diagram.
        If FormOverview Is Nothing Then
        Else
            FormOverview.DiagramMap.Observed = DiagramWS
        End If


        ' Clipboard text is copied into UndoString only when it is at least 18 characters long and
        ' its first 17 characters match "NumberOfJunctions". Option Compare Text makes that match
        ' ignore case, so "numberofjunctions=5" is also accepted.
        If Not String.IsNullOrEmpty(My.Computer.Clipboard.GetText) Then
            If My.Computer.Clipboard.GetText.Length >= 18 Then
                If My.Computer.Clipboard.GetText.Substring(0, 17) = "NumberOfJunctions" Then
                    UndoString = My.Computer.Clipboard.GetText
                End If
            End If
        End If

        ' The toolbox is wired only if it has not been wired before.
        If Not ToolboxInitialized Then initializeToolbox()

        tbHost = New ToolStripControlHost(PanelZoomCustom)
        ' Applies WorkspacePref to DiagramWS.
        UpdateViewSettings(WorkspacePref, DiagramWS, Nothing, True)

        setWorkspaceMode(workspaceModeEnum.workspaceModeNone)

        ' The magnifier starts with the unchecked toolbar image, medium size and 100 zoom checked.
        FORMMDI.tb_Workspace_Magnifier.ImageOptions.Image = My.Resources.Resources.AFT16_Fisheye
        FORMMDI.tb_Workspace_Magnifier_EyeSizeLarge.Checked = False
        FORMMDI.tb_Workspace_Magnifier_EyeSizeMedium.Checked = True
        FORMMDI.tb_Workspace_Magnifier_EyeSizeSmall.Checked = False

        FORMMDI.tb_Workspace_Magnifier_ZoomSize100.Checked = True
        FORMMDI.tb_Workspace_Magnifier_ZoomSize200.Checked = False
        FORMMDI.tb_Workspace_Magnifier_ZoomSize50.Checked = False

        DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Hidden

    End Sub

    ''' <summary>
    ''' Toggles the magnifier. Hiding clears MagnifierVisible, hides the form and restores the plain
    ''' toolbar image. Showing sets MagnifierVisible and TopMost and switches to the checked image.
    ''' FormMagnifier must already exist.
    ''' </summary>
    Friend Sub MagnifierShowOrHide()
        If FormMagnifier.MagnifierVisible Then
            FormMagnifier.MagnifierVisible = False
            FormMagnifier.Hide()
            FORMMDI.tb_Workspace_Magnifier.ImageOptions.Image = My.Resources.Resources.AFT16_Fisheye
        Else
            FormMagnifier.MagnifierVisible = True
            FormMagnifier.TopMost = True
            FORMMDI.tb_Workspace_Magnifier.ImageOptions.Image = My.Resources.Resources.AFT16_FisheyeChecked
        End If
    End Sub
    ''' <summary>
    ''' Clears all three zoom checks, then sets FormMagnifier.MagnifierZoom and checks the matching
    ''' item. A value that matches no case leaves every item unchecked and the magnifier zoom
    ''' unchanged.
    ''' </summary>
    Friend Sub MagnifierZoom(ZoomLevel As WrkspaceMagnifier.MagnifierZoomEnum)
        FORMMDI.tb_Workspace_Magnifier_ZoomSize100.Checked = False
        FORMMDI.tb_Workspace_Magnifier_ZoomSize200.Checked = False
        FORMMDI.tb_Workspace_Magnifier_ZoomSize50.Checked = False
        Select Case ZoomLevel
            Case WrkspaceMagnifier.MagnifierZoomEnum.Zoom100
                FormMagnifier.MagnifierZoom = WrkspaceMagnifier.MagnifierZoomEnum.Zoom100
                FORMMDI.tb_Workspace_Magnifier_ZoomSize100.Checked = True
            Case WrkspaceMagnifier.MagnifierZoomEnum.Zoom200
                FormMagnifier.MagnifierZoom = WrkspaceMagnifier.MagnifierZoomEnum.Zoom200
                FORMMDI.tb_Workspace_Magnifier_ZoomSize200.Checked = True
            Case WrkspaceMagnifier.MagnifierZoomEnum.Zoom50
                FormMagnifier.MagnifierZoom = WrkspaceMagnifier.MagnifierZoomEnum.Zoom50
                FORMMDI.tb_Workspace_Magnifier_ZoomSize50.Checked = True
        End Select
    End Sub
    ''' <summary>
    ''' Follows the same pattern as MagnifierZoom for the eye size: clear all three checks, then set
    ''' FormMagnifier.MagnifierSize and check the matching item.
    ''' </summary>
    Friend Sub MagnifierSize(SizeLevel As WrkspaceMagnifier.MagnifierSizeEnum)
        FORMMDI.tb_Workspace_Magnifier_EyeSizeLarge.Checked = False
        FORMMDI.tb_Workspace_Magnifier_EyeSizeMedium.Checked = False
        FORMMDI.tb_Workspace_Magnifier_EyeSizeSmall.Checked = False
        Select Case SizeLevel
            Case WrkspaceMagnifier.MagnifierSizeEnum.Large
                FormMagnifier.MagnifierSize = WrkspaceMagnifier.MagnifierSizeEnum.Large
                FORMMDI.tb_Workspace_Magnifier_EyeSizeLarge.Checked = True
            Case WrkspaceMagnifier.MagnifierSizeEnum.Medium
                FormMagnifier.MagnifierSize = WrkspaceMagnifier.MagnifierSizeEnum.Medium
                FORMMDI.tb_Workspace_Magnifier_EyeSizeMedium.Checked = True
            Case WrkspaceMagnifier.MagnifierSizeEnum.Small
                FormMagnifier.MagnifierSize = WrkspaceMagnifier.MagnifierSizeEnum.Small
                FORMMDI.tb_Workspace_Magnifier_EyeSizeSmall.Checked = True
        End Select
    End Sub

    ''' <summary>
    ''' Records the view through SaveLastWorkspaceView. When exactly one pipe and nothing else is
    ''' selected, it hides that pipe's handles and shows them again.
    ''' </summary>
    Friend Sub HSC_Workspace_Change(ByVal newScrollValue As Integer)
        If EXE_Mode Then
            On Error Resume Next
        End If

        SaveLastWorkspaceView(True)

        If SelectedObjs.NumSelectedPipes() = 1 And SelectedObjs.NumSelectedJcts() = 0 And SelectedObjs.NumSelectedAnnotations() = 0 Then HidePipeHandles(True)

        If SelectedObjs.NumSelectedPipes() = 1 And SelectedObjs.NumSelectedJcts() = 0 And SelectedObjs.NumSelectedAnnotations() = 0 Then ShowPipeHandles(SelectedObjs.GetSelectedPipe(1))

    End Sub
	
	''' <summary>
	''' GoJct.AFTJunction is read before the error handler is set, so a failure there reaches the
	''' caller. WorkspaceDoubleClickFlag is set even when the method then returns early in
	''' renumber-wizard mode or while PopupFlag is set.
	''' </summary>
	Friend Sub IMG_Junction_DoubleClick(ByVal GoJct As AFTDiagramJunction)
		
		Dim JctIndex As Integer
        Dim JunctionObj As CJctCommon = GoJct.AFTJunction
        JctIndex = JunctionObj.ImageIndex
		'Show a special form for this junction
		WorkspaceDoubleClickFlag = True
		
		' From here on, any error jumps to ErrorHandler, which clears it and ends quietly.
		On Error GoTo ErrorHandler
		
		If WorkspaceMode = workspaceModeEnum.workspaceModeRenumberWizard Then
			Exit Sub
		End If
		
		If PopupFlag = True Then Exit Sub
		
		SetDrawToolsToUp()
		WorkspacePipeIndex = 0
		GraphicsChange = False
		If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then CommonFiles.WriteDebugLineToFile(" Calling OpenSpecWindow")
		' The viewer build opens the spec window in data-review usage; other builds use the
		' default usage.
		If ViewerVersion = False Then
            OpenSpecWindow(0.0#, 0.0#)
        Else
            OpenSpecWindow(0.0#, 0.0#, specwinUsageEnum.specwinUsageDataReview)
        End If
        UpdateJctImages()

        If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then CommonFiles.WriteDebugLineToFile(" Back from OpenSpecWindow")
        If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then CommonFiles.WriteDebugLineToFile(" Updating Workspace graphics")
        UndoFlag = editEnum.EditNone
        If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then CommonFiles.WriteDebugLineToFile(" Updating edit menus")
        If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then CommonFiles.WriteDebugLineToFile(" All done with double-click on image")

        ' The debug flag goes back to none after one pass, so the spec-window trace lines are
        ' written for a single double-click only.
        GeneralDebugFlag = gendebugEnum.gendebugNone
		
		Exit Sub
		
ErrorHandler: 
        Dim lngError As Integer = Err.Number
        Err.Clear()
    End Sub

    ''' <summary>
    ''' With MorphState 0, only SwitchAndDelJct runs on the new junction's index. Any other state
    ''' copies the old junction into the new one, resets the name, icon, rotation and custom name,
    ''' and deletes the old junction. The new index is then found again from its number. A delete
    ''' undo action is recorded before the removal and an add action afterwards, both typed
    ''' actionSetJctMorph.
    ''' </summary>
    Friend Sub MorphJunction(ByVal oldJct As CJctCommon, ByVal NewJct As CJctCommon)
        'Morph the old junction into the new junction.
        Dim NewTag As Integer
        Dim oldTag As Integer
        Dim JctIndex As Integer
        Dim msg As String
        Dim ClipString As String
        Dim MorphState As Integer

        MorphState = CanJctBeMorphed(oldJct.JctIndex)
        Select Case MorphState
            Case 0 'Allowable morph; so delete the old junction and copy from the new junction

                'Delete the old junction
                SwitchAndDelJct(NewJct.JctIndex, -1, False, True)

            Case Else 'Alteration in tag # creates a junction number conflict

                ' The message is built only for state 2 and shown further down.
                If MorphState = 2 Then 'Tag # is invalid: its first digit is duplicated
                    msg = "The parent scenario for junction " & oldJct.NumberAndName(True, 1, False) & " is still a " & JunctionTypeText(JctObj(oldJct.JctIndex).JctType)
                    msg = msg & " so the Workspace number for the new " & JunctionTypeText(NewJct.JctType) & " has been modified to a non-duplicate value."
                End If

                'Modify the TS number of the OldJct to the highest available: 3nn
                JctChangeEffect(NewJct.JctIndex, True)

                'Make the NewJct object a copy of the OldJct object. 
                NewJct.CopyMeFrom(oldJct, 4)

                ' The number is captured now because deleting the old junction can change indexes,
                ' and this number is used to find the new junction again.
                NewTag = NewJct.Number 'this is also the tag number in the graphic objects
                oldTag = oldJct.Number

                'Modify the Jct names
                If oldJct.Name = JunctionTypeText(oldJct.JctType) Then
                    NewJct.Name = JunctionTypeText(NewJct.JctType)
                End If
                NewJct.IconIndex = ToolboxData(NewJct.JctType).UserDefaultIcon

                'Reset icon rotation and labels
                NewJct.IconRotation = 0
                NewJct.CustomName = "None"

                'Add a waste object action that deletes the old junction with selection set
                SelectedObjs.ClearAllSelections()
                ' The selection is reset to just the old junction, found by its number, before
                ' BuildClipString fills ClipString for the delete undo action.
                SelectedObjs.AddSelectedJct(JctIndexFromTag(oldJct.Number))
                BuildClipString(ClipString, 0)
                UndoRedoManager.AddAction_WorkspaceDelete(ClipString, UndoRedoMgr.ActionSetTypeEnum.actionSetJctMorph)

                'Delete the OldJct object. This will delete the old Jct ( the TS number of the OldJct is still valid). 
                'This is called after the NewJct object has been made a copy of the OldJct data object.
                SwitchAndDelJct(oldJct.JctIndex, JctIndex, True, True)

                'Get the object's recalculated new index
                NewJct.JctIndex = JctIndexFromTag(NewTag)

                'Update the JctNumber
                If MorphState = 1 Then
                    'Its a number conflict with another jct; modify the TS number of the old jct back to 3nn
                    NewJct.Number = oldTag
                Else
                    ' For any state other than 1, the new junction keeps its changed number and
                    ' the user is shown the message.
                    COMMON.ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                End If

                'Add a waste object action that deletes the old junction with selection set
                UndoRedoManager.AddAction_WorkspaceAdd(UndoRedoMgr.actionObjTypeEnum.actionObjTypeJct, NewJct.Number, UndoRedoMgr.ActionSetTypeEnum.actionSetJctMorph)

                'Show the new junction
                NewJct.SetConnectedPipes(False)
                NewJct.UpdateJctLabel(True)

        End Select

    End Sub
    ''' <summary>
    ''' Makes this form active, then refuses in the viewer, in demo type 3, or when
    ''' OKToAddNewJunction fails. On a single click the junction type comes from the button name:
    ''' "IMGToolbox07" upper-cased, with "IMGTOOLBOX" removed, leaves "07", which becomes 7. A left
    ''' click clears any selection and starts a copy drag with the button as data; other buttons
    ''' open ChangeDefaultIcon. More than one click instead enters draw-multiple-junctions mode with
    ''' that type.
    ''' </summary>
    Friend Sub IMG_Toolbox_MouseDown(ByVal o As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        FORMMDI.SetActiveForm(Me)
        Dim btu As ToolStripButton = CType(o, ToolStripButton)

        If ViewerVersion Then Exit Sub

        If DemoType = 3 Then
            msg = "Cannot add pipes or junctions in Demo Option 3. You may only open one of the 81 Example and Verification files provided."
            COMMON.ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        'Test that the junction can be added
        If Not OKToAddNewJunction() Then Exit Sub

        'Ok, create the junction object but do not assign to DrawWS
        If e.Clicks = 1 Then
            currentMultiJct = CommonNumbers.CInteger(ToUpperAFT(o.Name).Replace("IMGTOOLBOX", ""), False)
            currentMultiJctButton = btu
            SetDrawToolsToUp()
            If e.Button = MouseButtons.Left Then
                If SelectedObjs.AnySelected Then NoItemsSelected(False)
                UndoFlag = editEnum.EditNone
                btu.DoDragDrop(o, System.Windows.Forms.DragDropEffects.Copy)

            Else
                Dim tstb As ToolStripButton = CType(o, ToolStripButton)
                ChangeDefaultIcon(tstb)
            End If

        Else
            currentMultiJct = CommonNumbers.CInteger(ToUpperAFT(o.Name).Replace("IMGTOOLBOX", ""), False)
            currentMultiJctButton = btu
            WorkspaceMode = workspaceModeEnum.workspaceModeDrawMultipleJunctions
        End If
    End Sub

End Class
