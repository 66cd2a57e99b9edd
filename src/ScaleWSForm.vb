' Lets the user scale or flip the workspace's pipes, junctions and annotations, horizontally,
' vertically or both, applied either to the current selection or to everything. Load takes a
' snapshot of all objects and sets the defaults (flip, both axes, selection only). OK checks the
' inputs and gathers index arrays for ScaleFlipWorkspace. After a successful change it reconnects,
' reports the model change and records the movement against the load-time snapshot. The track bar
' and text box hold a percentage that OK turns into a factor.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Friend Class ScaleWSForm

	Private mvarCancelled As Boolean
	''' <summary>
	''' Filled by SelectAllObjects when the form loads, then compared on OK through SelectionMoved,
	''' so it must outlive one button click.
	''' </summary>
	Private AllObjMovements As New SelectedObjsCls

    Private Sub ScaleWSForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        ' Modifier flags sit above bit 16 of KeyData, so integer division by &H10000 shifts them
        ' down into a small flag value.
        Dim Shift As Integer = eventArgs.KeyData \ &H10000

        If eventArgs.Modifiers = Keys.Control And eventArgs.KeyCode = Keys.K Then
        ElseIf (KeyCode = System.Windows.Forms.Keys.F1) Then
            ' F1 reuses the Help button handler, so both open the same help topic.
            BTN_Help_Click(BTN_Help, New System.EventArgs())
        End If

    End Sub

    ''' <summary>
    ''' Set True only by the Cancel button; Load resets it to False.
    ''' </summary>
    Friend Property Cancelled() As Boolean
		Get
            Cancelled = mvarCancelled
		End Get

        Set(ByVal Value As Boolean)
            mvarCancelled = Value
        End Set
    End Property

    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click

		Cancelled = True
		Me.Close()

	End Sub

    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click

		Get_Help(542)

	End Sub

    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click

		Dim ActionType As Integer
		Dim NPipeInArray(1) As Integer
		Dim AnnotArray(1) As Integer
		Dim VertFlag As Boolean
		Dim JctArray(1) As Integer
		Dim JS As String
		Dim ArrayType As ObjSelectEnum
		Dim HorizFlag As Boolean
		Dim AnnotArrayNum As Integer
		Dim PipeArrayNum As Integer
		Dim JctArrayNum As Integer
		Dim PipeIndex As Integer
		Dim JctIndex As Integer
		Dim ScalingFactor As Single

		If Me.OPT_Action_Scale.Checked Then
			' 0 means scale and 1 means flip; the value goes to ScaleFlipWorkspace and picks the
			' wording of the warnings.
			ActionType = 0
		Else
			ActionType = 1
		End If

		' The text is a percentage, so "150" gives 1.5 and "50" gives 0.5.
		ScalingFactor = 0.01 * CSingle(Me.TextBox1.Text, False, False)

        ' This check also runs in flip mode, where the disabled text box still holds its last
        ' value.
        If ScalingFactor <= 0 Then
            JS = "Scale factor must be larger than zero."
            Call ShowMessage(JS, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
        Else

            If CHK_Horiz.CheckState = CheckState.Checked Then
                HorizFlag = True
            Else
                HorizFlag = False
            End If

            If CHK_Vert.CheckState = CheckState.Checked Then
                VertFlag = True
            Else
                VertFlag = False
            End If

            ' With selection-only off, the selection is rebuilt as every pipe and junction index
            ' from 1 to its maximum. This happens before the axis check below, so later code sees
            ' everything selected.
            If CHK_Select.CheckState = CheckState.Unchecked Then
                ArrayType = ObjSelectEnum.ObjSelectAll
                SelectedObjs.ClearAllSelections()
                For PipeIndex = 1 To MaxPipeIndex
                    SelectedObjs.AddSelectedPipe(PipeIndex)
                Next
                For JctIndex = 1 To MaxJctIndex
                    SelectedObjs.AddSelectedJct(JctIndex)
                Next
            Else
                ArrayType = ObjSelectEnum.ObjSelectWorkspaceSelected
            End If

            ' When both axes are unchecked, nothing changes and the form stays open so the user
            ' can correct it.
            If HorizFlag = False And VertFlag = False Then
                If ActionType = 0 Then
                    JS = ("Neither horizontal or vertical are selected for scaling. No scaling performed.")
                Else
                    JS = ("Neither horizontal or vertical are selected for flipping. No flipping performed.")
                End If
                Call ShowMessage(JS, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            ElseIf Me.CHK_Select.CheckState = CheckState.Checked AndAlso Not SelectedObjs.AnySelected() Then
                If ActionType = 0 Then
                    JS = ("No pipes, junctions or annotations are selected for scaling. No scaling performed.")
                Else
                    JS = ("No pipes, junctions or annotations are selected for scaling. No flipping performed.")
                End If
                Call ShowMessage(JS, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Else
                ' All three Fill calls get the same ArrayType, so pipes, junctions and annotations
                ' are gathered under one rule, all or selected.
                Call FillPipeArray(ArrayType, NPipeInArray, PipeArrayNum, False, -1)
                Call FillJctArray(ArrayType, JctArray, JctArrayNum, False, -1, 0)
                Call FillAnnotArray(ArrayType, AnnotArray, AnnotArrayNum)
                If Not ScaleFlipWorkspace(Me.CHK_Select.Checked, ActionType, HorizFlag, VertFlag, NPipeInArray, PipeArrayNum, JctArray, JctArrayNum, AnnotArray, AnnotArrayNum, False, ScalingFactor) Then
                    ' On failure the form stays open, and reconnection, change notice and movement
                    ' recording are all skipped.
                    Exit Sub
                End If

                Call AutoConnectAll(True)
                Call ModelChangeEffect(-1, False, False)

                FormWorkspace.SaveLastViewFlag = False

                ' Compares the current positions with the snapshot from Load and records them
                ' under the workspace scale/flip action type.
                AllObjMovements.SelectionMoved(UndoRedoMgr.ActionSetTypeEnum.actionSetWkspcScaleFlip, True)

                Call CheckForClearOutput(UndoRedoMgr.actionListArchetypeEnum.listArchetypeWorkspace, 1, UndoRedoMgr.actionListEnum.actionListUndo)
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Me.Close()

            End If

        End If
    End Sub

	Private Sub ScaleWSForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		SuppressClearOutput = True
		WorkspaceComparer.BuildDiagramRepresentation(False)
		' The snapshot must come before any change so that the OK path can tell what moved.
		AllObjMovements.SelectAllObjects()

		Call SetFonts(Me)

		Me.Cancelled = False

		' Setting this fires the flip handler, which disables the scale controls.
		Me.OPT_Action_Flip.Checked = True

		CHK_Horiz.Checked = True
		CHK_Vert.Checked = True
		CHK_Select.Checked = True

	End Sub

	Private Sub OPT_Action_Flip_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Action_Flip.CheckedChanged

		Me.CHK_Horiz.Text = "Flip &Horizontal"
		Me.CHK_Vert.Text = "Flip &Vertical"
		Me.LBL_Scale.Enabled = False
		Me.TrackBar1.Enabled = False
		Me.TextBox1.Enabled = False
		Me.IMG_ScaleHorizontal.Visible = False
		Me.IMG_ScaleVertical.Visible = False

		Me.IMG_FlipHorizontal.Visible = True
		Me.IMG_FlipVertical.Visible = True

	End Sub

	Private Sub OPT_Action_Scale_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Action_Scale.CheckedChanged

		Me.CHK_Horiz.Text = "Scale &Horizontal"
		Me.CHK_Vert.Text = "Scale &Vertical"
		Me.LBL_Scale.Enabled = True
		Me.TrackBar1.Enabled = True
		Me.TextBox1.Enabled = True
		Me.IMG_ScaleHorizontal.Visible = True
		Me.IMG_ScaleVertical.Visible = True

		Me.IMG_FlipHorizontal.Visible = False
		Me.IMG_FlipVertical.Visible = False

	End Sub

	Private Sub TrackBar1_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar1.Scroll

		' Snaps the value down to a multiple of 5 with a floor of 5, e.g. 87 becomes 85 and 3
		' becomes 5.
		Me.TrackBar1.Value = (Me.TrackBar1.Value \ 5) * 5
		If Me.TrackBar1.Value < 5 Then
			Me.TrackBar1.Value = 5
		End If

		Me.TextBox1.Text = CStr(Me.TrackBar1.Value)

	End Sub

	''' <summary>
	''' Makes the text a whole number from 5 to 400, e.g. "250.6" becomes 251. Non-numeric or
	''' out-of-range text resets to 100, then the track bar is synced. Unlike scrolling, this does
	''' not snap to multiples of 5.
	''' </summary>
	Sub CheckScale()
        If IsNumeric(TextBox1.Text) Then
            TextBox1.Text = CStr(CInt(TextBox1.Text))
            If CInt(TextBox1.Text) < 5 Or CInt(TextBox1.Text) > 400 Then
                TextBox1.Text = "100"
            End If
        Else
            TextBox1.Text = "100"
        End If
        TrackBar1.Value = CInt(TextBox1.Text)
    End Sub

End Class
