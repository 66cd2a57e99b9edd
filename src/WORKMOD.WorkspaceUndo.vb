Option Compare Text
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports System.Data.Common
Imports System.Drawing
Imports System.Drawing.Drawing2D
Partial Module WORKMOD
	
	'Subroutine: UpdateViewSettings
	'************************************************************************************************
	'Called by:    SettingsDefaultMod.SaveGridSettings,
	'              SettingsDefaultMod.RestoreDefaults
	' obsolete related: UpdateModelSpecificSettings, this sub is to totally replace that sub
	'
	'Purpose: Sets workspace display options based on program settings and model constants.
	'
	'Input(s): Settings :the workspace settings to be applied
	'			 Vw       : The worspace diagram view to which the information will be applied
	'			 old_WorkPref : The workspace settings prior to reading any file that will change these settings;
	'								    if performing a reload definition operation, these are the Default settings,
	'									not the current settings.
	'
	'Output(s): None.
	'
	'Return value: None.
	'************************************************************************************************
	Friend Sub UpdateViewSettings(ByVal Settings As WorkspaceInfo, ByVal Vw As AFTDiagram, Optional ByVal old_WorkPref As WorkspaceInfo = Nothing, Optional ByVal UpdateImages As Boolean = True)

		Dim i As Integer
		Dim Index As Integer
		Dim SetPipeRepaint As Boolean
		Dim SnapJcts As Boolean
		Dim SnapPipes As Boolean
		Dim SnapToGridChanged As Boolean

        If old_WorkPref.ColorArray Is Nothing Then
            old_WorkPref = New WorkspaceInfo
            old_WorkPref.Initialize()
        End If
        If old_WorkPref.ColorArray.Length = 0 Then
			old_WorkPref.Initialize()
		End If

		SnapToGridChanged = False


		With Settings
			' Cells are always set square, so comparing the width is enough. An index outside 1 to
			' 3 leaves the grid size as it is.
			Select Case .GridSizeIndex
				Case 1 'fine
                    If Vw.GridCellSize.Width <> 8 Then
                        Vw.GridCellSize = New Drawing.SizeF(8, 8)
                    End If
				Case 2 'medium (default)
                    If Vw.GridCellSize.Width <> 32 Then
                        SnapToGridChanged = True
                        Vw.GridCellSize = New Drawing.SizeF(32, 32)
                    End If
				Case 3 'coarse
                    If Vw.GridCellSize.Width <> 64 Then
                        SnapToGridChanged = True
                        Vw.GridCellSize = New Drawing.SizeF(64, 64)
                    End If
			End Select


            If WorkspacePref.PipeDrawMode = PipeDrawModeEnum.Isometric Then
                ' Isometric drawing forces snapping on (-1 is True in VB) whatever the settings
                ' held, and re-snaps existing objects at once.
                .SnapToGrid = -1
                SnapJcts = True
                SnapPipes = False

                SnapAllPipeAndJunctions(SnapJcts, SnapPipes)
            ElseIf .SnapToGrid <> 0 Then
                ' When snapping was already on, objects are re-snapped only if the grid size
                ' changed. When snapping is being switched on, they are always re-snapped.
                If (Vw.GridSnapDrag = Northwoods.Go.GoViewSnapStyle.After) Then
                    If SnapToGridChanged Then
                        SnapPipes = True
                        SnapJcts = False
                        SnapAllPipeAndJunctions(SnapPipes, SnapJcts)
                    End If
                Else
                    Vw.GridSnapDrag = Northwoods.Go.GoViewSnapStyle.After
                    SnapPipes = True
                    SnapJcts = False
                    SnapAllPipeAndJunctions(SnapPipes, SnapJcts)
                End If

            Else
                ' No re-snap is done when snapping is turned off; objects stay where they are.
                Vw.GridSnapDrag = Northwoods.Go.GoViewSnapStyle.None
            End If

            Vw.AFTGridLineColor = .GridColor

			' Dialog font for the workspace:
			Vw.Font = .WkspFont

			If Not (.ShowGrid) Then
                Vw.GridStyle = Northwoods.Go.GoViewGridStyle.None
			Else

                Vw.GridStyle = Northwoods.Go.GoViewGridStyle.Line
				' Every second grid line is drawn as a major line of width 2.
				Vw.GridMajorLineWidth = 2
                Vw.GridMajorLineFrequency = New Size(2, 2)

				Select Case .GridLineStyle
					Case DashStyle.Solid
					Case DashStyle.Dash
					Case DashStyle.Dot
					Case DashStyle.DashDot
					Case DashStyle.DashDotDot
				End Select

				' The same dash style is used for minor and major lines.
				Vw.GridLineDashStyle = .GridLineStyle
				Vw.GridMajorLineDashStyle = .GridLineStyle

			End If

			FORMWorkspace.DiagramWS.Font = New System.Drawing.Font(WorkspacePref.WkspFont, WorkspacePref.WkspFont.Style)

			UpdateAllPipeLabels()

			For Index = 1 To PipeObj.GetUpperBound(0) - 1
				UpdateObjectLabel(PipeObj(Index).GoPipe)
			Next Index


			For Index = 1 To MaxJctIndex

				If JctObj(Index).ImageSize = -1 Then
					JctObj(Index).UpdateJctImageSize()
				End If
			Next Index


			For Index = 1 To MaxJctIndex
                JctObj(Index).UpdateJctLabel()
			Next Index

            'updates pipe labels
            For i = 1 To MaxPipeIndex
                PipeObj(i).UpdateLabel()
            Next i


			' PIPE & POINTS DISPLAY STYLE
			If WorkspacePref.PipeDrawMode = PipeDrawModeEnum.Orthogonal Then
                Vw.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.Orthogonal
            ElseIf WorkspacePref.PipeDrawMode = PipeDrawModeEnum.Isometric Then
                Vw.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.Isometric

            Else
                Vw.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.line
			End If

			If UpdateImages Then
				UpdateJctImages()
			End If
      
		End With


	End Sub
	
	'Subroutine: WorkspaceUndo
	'***************************************************************************************************************
	'
	'Purpose: Called when UNDO is selected from the Edit menu, determines which type of UNDO is to be performed
	'and directs execution to the appropriate subroutine.
	'
	'Inputs: <none>
	'
	'Outputs: <none>
	'
	Friend Sub WorkspaceUndo(ByVal wrkspace As AFTDiagram)

		Dim IsNotAllowed As Boolean

        ' Errors are skipped silently only in EXE_Mode. Elsewhere they are raised, and a failing
        ' step stops the undo there.
        If (EXE_Mode) Then
            On Error Resume Next
        End If

		' A cancel leaves UndoFlag and RedoFlag unchanged, so the same undo or redo can be tried
		' again.
		If UserCancelCheck(IsNotAllowed) Then Exit Sub

		' RedoFlag toggles a single level. After an undo it is True, so the same command redoes
		' the edit kind held in UndoFlag; after the redo it is False again.
		If Not FORMWorkspace.RedoFlag Then

			Select Case FORMWorkspace.UndoFlag
				Case editEnum.EditCut ' UNDO
					WorkspaceUndoCut(FORMWorkspace.DiagramWS)

                ' Both kinds of paste are undone the same way, by deleting the pasted objects,
                ' which are still the selection.
                Case editEnum.EditPasteCopy ' UNDO
                    WorkspaceUndoPaste()

                Case editEnum.EditPasteCut ' UNDO
                    WorkspaceUndoPaste()

				Case editEnum.EditDeleted ' UNDO
					WorkspaceUndoDelete(FORMWorkspace.DiagramWS)

				Case editEnum.EditDuplicate ' UNDO
                    WorkspaceUndoDup()

				Case editEnum.EditGO
                    FORMWorkspace.DiagramWS.Undo()

				Case Else
			End Select

			FORMWorkspace.RedoFlag = True
		Else 'REDO the last undone action
			Select Case FORMWorkspace.UndoFlag
				Case editEnum.EditCut
                    WorkspaceCut(True, False)

                Case editEnum.EditPasteCut
                    WorkspacePasteCut(wrkspace, ProcessClipStrOffsetEnum.none, 0)

                Case editEnum.EditPasteCopy
                    WorkspacePasteCopy(wrkspace, ProcessClipStrOffsetEnum.none, 0)

                Case editEnum.EditDeleted
                    WorkspaceDelete(True, False, UndoRedoMgr.ActionSetTypeEnum.actionSetWkspcDelete, False)

                ' WorkspaceUndoDelete leaves UndoFlag at EditDeleted, so the next line puts
                ' EditDuplicate back. Without that, the next undo would run WorkspaceUndoDelete
                ' again instead of WorkspaceUndoDup.
                Case editEnum.EditDuplicate
                    WorkspaceUndoDelete(wrkspace)
                    FORMWorkspace.UndoFlag = editEnum.EditDuplicate

                Case editEnum.EditGO
                    ' A GoDiagram redo whose name starts with Insert also needs the model objects
                    ' rebuilt from UndoString after the diagram redo.
                    If (FORMWorkspace.DiagramWS.Document.UndoManager.RedoPresentationName.StartsWith("Insert")) Then
                        FORMWorkspace.DiagramWS.Redo()
                        WorkspaceUndoDelete(wrkspace)
                        FORMWorkspace.UndoFlag = editEnum.EditGO
                    Else
                        FORMWorkspace.DiagramWS.Redo()
                    End If

                Case Else

            End Select

            FORMWorkspace.RedoFlag = False
        End If

        UpdateEditMenus()

    End Sub

	Private Sub WorkspaceUndoCut(ByVal wrkspace As AFTDiagram)

		'Subroutine: WorkspaceUndoCut
		'***************************************************************************************************************
		'
		'Purpose: Local to UndoWorkspace; called when UNDO is selected after a CUT has been completed.
		'
		'Inputs: <none>
		'
		'Outputs: <none>
		'

		Dim ClipString As String
		Dim StartingJct As Integer
		Dim TempImageIndex As Integer
		Dim Index As Integer
		Dim PipeIndex As Integer


		Dim ErrMsg As String '+++VB2PHP-SKIPLINE
		Dim DefinedFlag As Boolean

		Dim PreviousMaxJctIndex_enter As Integer
		Dim PreviousMaxPipeIndex_enter As Integer

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' ProcessClipStr adds restored objects above these maxima, so the loops from PreviousMax+1
        ' to Max touch only what it added.
        PreviousMaxJctIndex_enter = MaxJctIndex
        PreviousMaxPipeIndex_enter = MaxPipeIndex

        ClipString = My.Computer.Clipboard.GetText()

        ProcessClipStr(ClipString, StartingJct, wrkspace, ProcessClipStrOffsetEnum.none, False, UndoRedoMgr.ActionSetTypeEnum.actionSetWkspcAdd)

        If StartingJct = -1 Then '-at least one object on the clipboard is not in the model
            FORMWorkspace.UndoFlag = editEnum.EditNone
            FORMWorkspace.RedoFlag = False

            ' The clipboard is cleared on both outcomes, so the same cut text cannot be restored
            ' twice.
            My.Computer.Clipboard.Clear()

            ErrMsg = "Could not undo cut operation. Data on clipboard is in error."
            ShowMessage(ErrMsg, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)

		Else

            My.Computer.Clipboard.Clear()

            FORMWorkspace.UndoString = " "
            ' UndoFlag stays EditCut so that the redo branch of WorkspaceUndo runs the cut again.
            FORMWorkspace.UndoFlag = editEnum.EditCut

			If (MaxJctIndex > PreviousMaxJctIndex_enter) Then
                For Index = PreviousMaxJctIndex_enter + 1 To MaxJctIndex
                    TempImageIndex = JctObj(Index).ImageIndex


                    ' Restored objects are left selected; the single-pipe check at the end counts
                    ' this selection.
                    JctObj(Index).Selected = True

                    JctObj(Index).UpdateJctLabel()
                    UpdateObjectLabel(JctObj(Index).GoJunction)

                    JctChangeEffect(Index, True) 'Update junction 

                Next Index
            End If

            If (MaxPipeIndex > PreviousMaxPipeIndex_enter) Then
                For PipeIndex = PreviousMaxPipeIndex_enter + 1 To MaxPipeIndex

                    PipeObj(PipeIndex).Selected = True

                    PipeObj(PipeIndex).UpdateLabel()

                    PipeChangeEffect(PipeIndex, True)

                Next PipeIndex
            End If

            ' Show updated appearance (colors) of pipes and junctions if not previously visible
            If WorkspacePref.ForceUpdateConnections = TriState.True Then
                If FORMMenus.tb_View_ShowObjectStatus.Pressed Then
                    ' Only objects that existed before the restore take part; the restored ones
                    ' above the saved maxima are left out.
                    For Index = 1 To PreviousMaxJctIndex_enter
                        CommonNumbers.SwapIntegers(JctDefineUndoArray(Index), CInt(JctObj(Index).Defined))
                        CommonNumbers.SwapIntegers(JctConnectNumberUndoArray(Index), JctObj(Index).NumberOfPipes)
                    Next Index

                    For PipeIndex = 1 To PreviousMaxPipeIndex_enter
                        CommonNumbers.SwapIntegers(PipeDefineUndoArray(PipeIndex), CInt(PipeObj(PipeIndex).Defined))
                    Next PipeIndex
                End If
            End If

			SetSelectedArrays()

			' Check to see if there are pipes which are connected to junctions, but which aren't connected properly.
			' See PRB0003.
            If FORMMenus.tb_View_ShowObjectStatus.Pressed = True Then AutoConnectAll(True)

			' Pipe handles appear only when exactly one pipe and nothing else is selected.
			If (SelectedObjs.NumSelectedPipes() = 1 And SelectedObjs.NumSelectedJcts() = 0 And SelectedObjs.NumSelectedAnnotations() = 0) Then
				ShowPipeHandles(SelectedObjs.GetSelectedPipe(1))
			End If

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

		End If

	End Sub
	
	Private Sub WorkspaceUndoDelete(ByVal wrkspace As AFTDiagram)
		
		'Subroutine: WorkspaceUndoDelete
		'***************************************************************************************************************
		'
		'Purpose: Local to UndoWorkspace; for a deleted group of objects, this brings back all of the pertinent information.
		'
		'Inputs: <none>
		'
		'Outputs: <none>
		'
		
		Dim ClipString As String
		Dim StartingJct As Integer
		Dim TempImageIndex As Integer
		Dim Index As Integer
		Dim PipeIndex As Integer


		Dim ErrMsg As String '+++VB2PHP-SKIPLINE
		Dim DefinedFlag As Boolean
		Dim OOIndex As Integer '+++VB2PHP-SKIPLINE
		Dim AnnotationIndex As Integer '+++VB2PHP-SKIPLINE

		Dim PreviousMaxJctIndex_enter As Integer
		Dim PreviousMaxPipeIndex_enter As Integer

		Dim BoolParam As Boolean

        If (EXE_Mode) Then
            On Error Resume Next
        End If

		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor


		PreviousMaxJctIndex_enter = MaxJctIndex
		PreviousMaxPipeIndex_enter = MaxPipeIndex

		BoolParam = False
		' The doubled parentheses pass BoolParam as a value, so it stays False even if
		' NoItemsSelected takes it ByRef. Clearing the selection first leaves only the restored
		' objects selected below.
		NoItemsSelected((BoolParam))

		' If ProcessClipStr takes the text ByRef, VB writes its changes back into the property.
		' The saved copy is put back so the same text can restore the objects again on a later
		' redo.
		ClipString = FORMWorkspace.UndoString
        ProcessClipStr(FORMWorkspace.UndoString, StartingJct, wrkspace, ProcessClipStrOffsetEnum.none, False, UndoRedoMgr.ActionSetTypeEnum.actionSetWkspcAdd)
		FORMWorkspace.UndoString = ClipString

        If (StartingJct = -1) Then '-at least one object on the clipboard is not in the model
            ' EditNone falls to Case Else in WorkspaceUndo, so later undo or redo calls do nothing
            ' until a new edit sets the flag.
            FORMWorkspace.UndoFlag = editEnum.EditNone
            ErrMsg = "Could not undo delete operation."
            ShowMessage(ErrMsg, MessageBoxButtons.OK, MessageBoxIcon.Warning, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If


        If (MaxJctIndex > PreviousMaxJctIndex_enter) Then
            For Index = PreviousMaxJctIndex_enter + 1 To MaxJctIndex
                TempImageIndex = JctObj(Index).ImageIndex

                JctObj(Index).Selected = True
                JctObj(Index).UpdateJctLabel()
                JctObj(Index).SetConnectedPipes(False)

                SetSolverObjConnectionIndexes(objtypesEnum.objtypeJct, Index)

                UpdateObjectLabel(JctObj(Index).GoJunction)

                JctChangeEffect(Index, True)  'Update junction
            Next Index
        End If

        If (MaxPipeIndex > PreviousMaxPipeIndex_enter) Then
            For PipeIndex = PreviousMaxPipeIndex_enter + 1 To MaxPipeIndex
                PipeObj(PipeIndex).Selected = True
                PipeObj(PipeIndex).UpdateLabel()
                PipeObj(PipeIndex).SetConnectedJcts(False)

                SetSolverObjConnectionIndexes(objtypesEnum.objtypePipe, PipeIndex)

                PipeChangeEffect(PipeIndex, True)
            Next PipeIndex
        End If

        ' Callers that reuse this routine for another edit kind must set UndoFlag again
        ' afterwards, as the duplicate redo does.
        FORMWorkspace.UndoFlag = editEnum.EditDeleted

        ' Show updated appearance (colors) of pipes and junctions if not previously visible
        If WorkspacePref.ForceUpdateConnections = TriState.True Then
			If FORMMenus.tb_View_ShowObjectStatus.Pressed Then
                ' Only objects that existed before the restore take part; the restored ones above
                ' the saved maxima are left out.
                For Index = 1 To PreviousMaxJctIndex_enter
                    CommonNumbers.SwapIntegers(JctDefineUndoArray(Index), CInt(JctObj(Index).Defined))
                    CommonNumbers.SwapIntegers(JctConnectNumberUndoArray(Index), JctObj(Index).NumberOfPipes)
                Next Index

                For PipeIndex = 1 To PreviousMaxPipeIndex_enter
                    CommonNumbers.SwapIntegers(PipeDefineUndoArray(PipeIndex), CInt(PipeObj(PipeIndex).Defined))
                Next PipeIndex
            End If
        End If


        SetSelectedArrays()

        ' Here the reconnect check depends on FORMMDI.ModelReady, not on the object status button
        ' used after an undone cut.
        If FORMMDI.ModelReady Then
            ' Check to see if there are pipes which are connected to junctions, but which aren't connected properly.
            ' See PRB0003.
            AutoConnectAll(True)
        End If

        UpdateEditMenus()

        If (SelectedObjs.NumSelectedPipes() = 1 And SelectedObjs.NumSelectedJcts() = 0 And SelectedObjs.NumSelectedAnnotations() = 0) Then
            ShowPipeHandles(SelectedObjs.GetSelectedPipe(1))
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub
	
	Private Sub WorkspaceUndoDup()
		
		'Subroutine: UndoDuplicate
		'***************************************************************************************************************
		'
		'Purpose: Undoes a duplication.  UndoDuplicate simulates the duplication and the
		'selection of these new objects, so that the selected pipes and junctions are simply
		'deleted.
		'
		'Inputs: <none>
        '
		'Outputs: <none>
		'
		'Modification history:
		'
		'   08/09/99 - the call to DeleteSelObjs was replaced with the call to 
		'              UndoPaste.  UndoPaste behaves better when objects which are
		'              entirely inside a pipe are deleted.  The call to DeleteSelObjs
		'              was leaving the junction and deleting the pipe due to an
		'              incorrect junction index being sent to SetConnections.
		'
		
		Dim PreviousUndoString As String
        
        If (EXE_Mode) Then
            On Error Resume Next
        End If

		' The redo of a duplicate rebuilds the objects from UndoString through
		' WorkspaceUndoDelete, so the string is kept across the paste undo and written back
		' afterwards.
		PreviousUndoString = FORMWorkspace.UndoString
		WorkspaceUndoPaste()
		FORMWorkspace.UndoFlag = editEnum.EditDuplicate

		FORMWorkspace.UndoString = PreviousUndoString

        FORMWorkspace.RedoFlag = True
    End Sub

	
	' formerly of module "Draw.mod"
	Friend Sub DrawArrow_DEAD(ByRef X1 As Single, ByRef Y1 As Single, ByRef X2 As Single, ByRef Y2 As Single, ByVal g As System.Drawing.Graphics, ByRef ArrowSize As Single)

    End Sub
    ' formerly in Pipe.mod
	Friend Function PipeSegmentTooSmall(ByRef PipeIndex As Integer) As Boolean
		
		' checks if pipe can fit in grid properly (i.e. if a segment of it is larger than ONE grid space)
		
        If (CType(PipeObj(PipeIndex).GoPipe.RealLink, Northwoods.Go.GoShape).Bounds.Width < FORMWorkspace.DiagramWS.Grid.CellSize.Width) And (CType(PipeObj(PipeIndex).GoPipe.RealLink, Northwoods.Go.GoShape).Bounds.Height < FORMWorkspace.DiagramWS.Grid.CellSize.Height) Then
            ' True only when the link's bounds are under one cell in both width and height. With
            ' 32-unit cells, bounds of 20 by 40 give False and 20 by 20 give True.
            PipeSegmentTooSmall = True
        Else
            PipeSegmentTooSmall = False
        End If
		
	End Function
	
	
	
	
	
	Private Sub WorkspaceUndoPaste()
		
		'Subroutine: UndoPaste
		'******************************************************************************
		'
		'Purpose: Called when UNDO is selected from the Edit menu and the last action
		'was a cut or copy action where objects were pasted.  UndoPaste simply deletes
		'the selected objects.
		'
		'Inputs: none
		'
		'Outputs: none
		'
		'Modification history:
		'
		'06/09/99 so that first call is to DeleteSelJcts and then DeleteSelPipes
		'         instead of intermingling calls to these two functions.
		'         Required because DeleteSelPipes now calls CheckJunctions
		'         and if both the pipe and the junction are selected...delete
		'         the junction and the FORMWorkspace.TempJct info should be free
		'         for use by some other function.
		'
		
		Dim Index As Integer
		Dim UndoFlagTemp As Integer
		Dim PipeIndex As Integer
		Dim TempIndex As Integer

		Dim k As Integer '+++VB2PHP-SKIPLINE
		Dim bytVal As Byte '+++VB2PHP-SKIPLINE
		Dim AnnotationIndex As Integer '+++VB2PHP-SKIPLINE

		If (EXE_Mode) Then
			On Error Resume Next
		End If

		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		'Step 1. Delete all of the selected objects.

		If (SelectedObjs.NumSelectedJcts() > 0) Then '-delete the selected junctions (should be all the junctions on the model actually)
            ' Walked from the end so that, if a deletion drops its entry from the selection list,
            ' the entries still to be visited keep their positions.
            For Index = SelectedObjs.NumSelectedJcts() To 1 Step -1
                TempIndex = SelectedObjs.GetSelectedJct(Index)
                SwitchAndDelJct(TempIndex, PipeIndex, False, True)
            Next Index
        End If


        If (SelectedObjs.NumSelectedPipes() > 0) Then '-delete the selected pipes
            For Index = SelectedObjs.NumSelectedPipes() To 1 Step -1
                TempIndex = SelectedObjs.GetSelectedPipe(Index)
                SwitchAndDelPipe(TempIndex, PipeIndex, True)
            Next Index
        End If

        If (SelectedObjs.NumSelectedAnnotations() > 0) Then '-delete the selected annotations
            For Index = SelectedObjs.NumSelectedAnnotations() To 1 Step -1
                TempIndex = SelectedObjs.GetSelectedAnnotation(Index)
                AnnotationMgr.SwitchAndDeleteAnnotation(TempIndex, False, True)
            Next Index
        End If
        'Step 2. Set the Undo index so redo will work properly
        UndoFlagTemp = FORMWorkspace.UndoFlag

        NoItemsSelected(False)

        ' Show updated appearance (colors) of pipes and junctions if not previously visible

        If WorkspacePref.ForceUpdateConnections = TriState.True Then
            If FORMMenus.tb_View_ShowObjectStatus.Pressed Then
                ' Unlike the cut and delete undo, this runs over every object left after the
                ' deletions.
                For Index = 1 To MaxJctIndex
                    CommonNumbers.SwapIntegers(JctDefineUndoArray(Index), CInt(JctObj(Index).Defined))
                    CommonNumbers.SwapIntegers(JctConnectNumberUndoArray(Index), JctObj(Index).NumberOfPipes)
                Next Index

                For PipeIndex = 1 To MaxPipeIndex
                    CommonNumbers.SwapIntegers(PipeDefineUndoArray(PipeIndex), CInt(PipeObj(PipeIndex).Defined))
                Next PipeIndex
            End If
        End If

        ' Check to see if there are pipes which are connected to junctions, but which aren't connected properly.
        If FORMMenus.tb_View_ShowObjectStatus.Pressed Then AutoConnectAll(True)

        FORMWorkspace.UndoFlag = CType(UndoFlagTemp, editEnum)
        FORMWorkspace.RedoFlag = True

        UpdateEditMenus()

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub
	
	' MATH FUNCTIONS
	Friend Function Add2Bytes(ByRef Hi As Byte, ByRef Lo As Byte) As Integer
		
		' Hi is the high byte: Hi = 1, Lo = 2 gives 258. The largest result is 65535.
		Add2Bytes = (Hi * 256) + Lo
		
	End Function
	
	
	Friend Function Add4Bytes(ByRef HiHi As Byte, ByRef HiLo As Byte, ByRef LoHi As Byte, ByRef LoLo As Byte) As Integer
		
		' Big-endian order: 0, 1, 0, 2 gives 65538. The arithmetic is Integer, so a HiHi of 128 or
		' more (128 * 16777216 = 2^31) raises OverflowException.
		Add4Bytes = (HiHi * 16777216) + (HiLo * 65536) + (LoHi * 256) + LoLo
		
	End Function
	
	
	
	
	Friend Sub CheckINIFile(ByRef ErrorFlag As Integer)
		
		' checks for INI file, and opens if it exists
		Dim errmsg As String '+++VB2PHP-SKIPLINE

		Dim gINIFile As Integer
		Dim gINIOpen As Boolean

		On Error Resume Next
		
		ErrorFlag = 0
		
		gINIFile = FreeFile
		FileOpen(gINIFile, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
		' 53 is the VB run-time error for a file that is not found. A missing file gets a warning;
		' any other open error gets the full error text.
		If Err.Number = 53 Then
			' Graceful error trapping for lack of INI file when running EXE.
			errmsg = INI_FileName & " file not found. Defaults must first be set before they can be recalled as User defaults." '+++VB2PHP-SKIPLINE
            ShowMessage(errmsg, MessageBoxButtons.OK, MessageBoxIcon.Warning, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
        ElseIf Err.Number > 0 Then '-some other error
            errmsg = "The following error occurred when opening file " & INI_FileName & ":" & ControlChars.CrLf '+++VB2PHP-SKIPLINE
            errmsg = errmsg & ControlChars.CrLf & "      " & ErrorToString(Err.Number) & ControlChars.CrLf '+++VB2PHP-SKIPLINE
            errmsg = errmsg & ControlChars.CrLf & "User defaults not obtained." '+++VB2PHP-SKIPLINE
            ShowMessage(errmsg, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
        End If

        ' The file is opened only to test that it can be read, and is closed straight away.
        FileClose(gINIFile)

        ' With Resume Next active, Err still holds the open error here unless FileClose raised a
        ' later one, so either failure sets ErrorFlag to -1.
        If (Err.Number > 0) Then
            ErrorFlag = -1
        End If

    End Sub
	
	Friend Sub CheckLock(Optional ByVal FromUndo As Boolean = False)
		
		Dim IntersolvLockVal As Integer
		
		' the following are not called in any case except when connected to an external file
		If GetLockState = 1 Then
			' -1 is the VB value of True.
			IntersolvLockVal = -1 ' aft locked status
		Else
			IntersolvLockVal = 0
		End If
		Lock_Object(IntersolvLockVal, FromUndo) ' this sets the lock on # lock items
		
		FORMWorkspace.UndoFlag = 0
		With FORMWorkspace
            With .DiagramWS
                .AFTReSelectPipes()
            End With
		End With
		
	End Sub
	
	
	Private Sub ChangeRawDataOnMerge(ByRef ObjType As objtypesEnum, ByRef ObjIndex As Integer, ByRef OldKey As String, ByRef NumRawDataLocal As Integer, ByRef RawDataLine() As String, ByRef RawDataKeys() As String, ByRef RawDataNewKey() As String, ByRef RawDataDone() As Boolean, ByRef FoundAtIndex As Integer)

		Dim ObjIndex2 As Integer
		Dim ObjType2 As objtypesEnum
		Dim idx As Integer

		If (EXE_Mode) Then
			On Error Resume Next
		End If

		' FoundAtIndex stays 0 when no entry matches OldKey; when keys repeat, the first match
		' wins.
		FoundAtIndex = 0

		For idx = 1 To NumRawDataLocal
			If (RawDataKeys(idx) = OldKey) Then
				FoundAtIndex = idx
				Exit For
			End If
		Next idx

		If (FoundAtIndex = 0) Then
			Exit Sub
		End If

		' RawDataDone makes each entry resolve once. A later call with the same key leaves
		' RawDataNewKey as it was set the first time.
		If Not (RawDataDone(FoundAtIndex)) Then
            ' When OldKey is not an existing data set, DataChanged stays True and a new set is
            ' always created.
            Dim DataChanged As Boolean = True

            Dim RawIndex As Integer = RawDataManager.GetDataSetIndex(OldKey)
            If RawIndex > 0 Then
                Dim TestRawData As CRawDataSet = New CRawDataSet
                Dim TempIndex As Integer = 1
                TestRawData.ParseDataSetData(RawDataLine(FoundAtIndex), TempIndex, True)

                DataChanged = RawDataManager.Entry(RawIndex).HasDataChanged(TestRawData)
                TestRawData = Nothing
            End If

            ' An unchanged set keeps its old key, so a merge does not add a copy of identical
            ' data.
            If DataChanged Then
                RawDataNewKey(FoundAtIndex) = RawDataManager.GetNextRawDataRef()
                Dim RawDataIndex As Integer = RawDataManager.CreateRawDataSet(RawDataNewKey(FoundAtIndex))
                Dim TempIndex As Integer = 1

                RawDataManager.Entry(RawDataIndex).ParseDataSetData(RawDataLine(FoundAtIndex), TempIndex, True)
            Else
                RawDataNewKey(FoundAtIndex) = OldKey
            End If

            RawDataDone(FoundAtIndex) = True
        End If

	End Sub
	
	Friend Sub ClearOptimizationData()
		
		Call Optimization.PipeConstraints.ClearAllSets()
		' Each count is zeroed along with its array, so code bounded by the count does not index
		' the emptied array.
		Optimization.NumberOfProjectPipeSizeRanges = 0
		Optimization.PipeSizeRange = Nothing
		Call Optimization.CVConstraints.ClearAllSets()
		Optimization.NumberOfProjectCVLists = 0
		Optimization.CVLists = Nothing
		
		Call Optimization.PumpConstraints.ClearAllSets()
		Optimization.NumberOfProjectPumpLists = 0
		Optimization.PumpLists = Nothing
		
		Call Optimization.JctConstraints.ClearAllSets()
		Optimization.NumberOfProjectJctLists = 0
		Optimization.JctLists = Nothing
		
	End Sub
	
	
	Friend Sub OpenSpecWindow(ByRef PipeLeftShow As Single, ByRef PipeTopShow As Single, Optional ByRef SpecWindowUsageFlag As specwinUsageEnum = specwinUsageEnum.specwinUsageNormal)

		Dim JctSpecFlag As Boolean
		
        ' The loop ends only when both indexes reach zero. The pipe branch clears them on cancel
        ' or moves on to FORM_Pipe.JumpToJctIndex. ShowJctSpecForm must likewise leave them at
        ' zero or at the next object, or the loop does not end.
        Do While FORMWorkspace.WorkspaceJctIndex + FORMWorkspace.WorkspacePipeIndex > 0 'sometimes more than one object is attached to a junction, and
			'the user requests the attached objects on the workspace to be
			'defined all at the same time.  This loop shows each object's
			'spec window in turn, until the user cancels one of the windows.
      System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            'open junction dialog box
            If (FORMWorkspace.WorkspaceJctIndex > 0) Then

                'if current window is the workspace, show the spec dialog box modally
                '  so that the user can return to the workspace window easily by clicking
                '  on the MDI.  Remember, these dialog forms are modeless with respect to
                '  the other forms in the application.
                If (FORMMDI.PrimaryWindowActive = PrimaryWindowEnum.WORKSPACE_WINDOW) Then
                    If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then
                        WriteDebugLineToFile("  Calling ShowJctSpecForm", 0, "", 1, 0, False)
                    End If
                    ShowJctSpecForm(0, JctSpecFlag, SpecWindowUsageFlag, 0)

                    If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then
                        WriteDebugLineToFile("  Back from ShowJctSpecForm", 0, "", 1, 0, False)
                    End If


                Else  'showing form modelessly

                    ShowJctSpecForm(1, JctSpecFlag, SpecWindowUsageFlag, 0)
                    'end junction dialog box

                    If (FORMInput.JumpToJctIndex = 0) Then
                        FORMInput.JumpToJctIndex = FORMWorkspace.WorkspaceJctIndex
                    End If
                    If (FORMInput.JumpToPipeIndex = 0) Then
                        FORMInput.JumpToPipeIndex = FORMWorkspace.WorkspacePipeIndex
                    End If

                End If
                'end junction dialog box
            ElseIf FORMWorkspace.WorkspacePipeIndex > 0 Then
                'pipe dialog box
                Dim FORM_Pipe As New PipeForm

                FORM_Pipe.FormUsage = SpecWindowUsageFlag

                'If called from summary (input) window, fill pipe index with overview row selected.
                'If called from the workspace, fill pipe index with dJctIndex value passed back
                'from PipeInputModule.ClosePipeDS().
                FORM_Pipe.CurrentPipeIndex = FORMWorkspace.WorkspacePipeIndex

                'show dialog modally to select the first pipe in the list
                If FORMMDI.PrimaryWindowActive = PrimaryWindowEnum.WORKSPACE_WINDOW Then SelectObjectGraphics(-FORMWorkspace.WorkspacePipeIndex, False)
                FORM_Pipe.ShowDialog()

                FORMWorkspace.OpeningSpecWindow = False

				
				If Not FORM_Pipe.Cancelled Then
					FORMWorkspace.WorkspacePipeIndex = 0
                    If FORM_Pipe.JumpToJctIndex > 0 Then
                        FORMWorkspace.WorkspaceJctIndex = FORM_Pipe.JumpToJctIndex
                    End If
                    FORMWorkspace.UndefinedObjectsForm1.LoadListBoxes()
                Else
                    FORMWorkspace.WorkspacePipeIndex = 0
                    FORMWorkspace.WorkspaceJctIndex = 0
                End If
                FORM_Pipe.Dispose()

				'end pipe dialog box
                
            End If


			If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then
                WriteDebugLineToFile("  Checking loop -- J" & ToSTR(FORMWorkspace.WorkspaceJctIndex) & " -- P" & ToSTR(FORMWorkspace.WorkspacePipeIndex), 0, "", 1, 0, False)
            End If

            SuppressClearOutput = False

            'END THE LOOP FOR THIS OBJECT
        Loop

        ' Junction images are refreshed once, after the last dialog closes.
        Call UpdateJctImages()

    End Sub
	
	
End Module
