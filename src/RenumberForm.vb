' Renumbers the selected pipes and junctions of the workspace with tags that start at a chosen or
' derived value and step by a fixed increment. BTN_OK_Click walks each chain of connected selected
' objects and passes a shared running pipe tag and junction tag to RenumberPipe and RenumberJct.
' Those methods advance the tag, deselect each finished object, and record every tag change in
' TagChanges. Progress is measured by the shrinking selection count from GetNumberSelected. At the
' end the changes become one renumber undo set, and the selection entries are restored to positive
' values.
Option Strict Off
Option Explicit On
Imports System.Collections.Generic

Partial Friend Class RenumberForm
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Holds each tag change as (object type, old tag, new tag) in the order applied. It is created
	''' in RenumberForm_Load and cleared at the start of each OK run, so it must exist before
	''' BTN_OK_Click runs.
	''' </summary>
	Dim TagChanges As List(Of Tuple(Of UndoRedoMgr.actionObjTypeEnum, Integer, Integer))
    ''' <summary>
    ''' Clamps typed increments to 0..1000; for example "-5" becomes "5" and "2500" becomes "1000".
    ''' Assigning .Text fires this handler again, but the new value is in range, so it stops. Zero
    ''' passes here and is rejected in BTN_OK_Click.
    ''' </summary>
    Private Sub CMB_Increment_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_Increment.TextChanged
        With CMB_Increment
            If String.IsNullOrEmpty(.Text) Then Exit Sub
            If Not IsNumeric(.Text) Then Exit Sub
            If CDbl(.Text) < 0 Then
                .Text = ToSTR(Math.Abs(CDbl(.Text)))
            ElseIf CDbl(.Text) > 1000 Then
                .Text = "1000"
            End If
        End With
    End Sub
    Private Sub RenumberForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        Dim KeyCode As Integer = eventArgs.KeyCode
        ' The Ctrl+K branch does nothing, but it stops that key combination from reaching the F1
        ' test.
        If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then
        ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then
            BTN_Help_Click(BTN_Help, New System.EventArgs())
        End If

    End Sub

    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        Me.Close()
    End Sub
    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Get_Help(540)
    End Sub
    ''' <summary>
    ''' Validates the input and offers to save first, then renumbers chain by chain until the
    ''' selection is empty or a pass makes no progress, and finally records the undo set and closes
    ''' the form.
    ''' </summary>
    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click

        ' In EXE_Mode any runtime error in this handler is skipped and execution continues with
        ' the next statement.
        If EXE_Mode Then On Error Resume Next
        If SelectedObjs.NumSelectedPipes() + SelectedObjs.NumSelectedJcts() = 0 Then
            Call ShowMessage("No objects are selected. First select at least one pipe before making changes.", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation, Me, -1, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
        Dim CancelRequest As Boolean = False
        If GRAPHICS.UserCancelCheck(CancelRequest) Then Call BTN_Cancel_Click(BTN_Cancel, New System.EventArgs()) : Exit Sub
        ' Declining the save continues the renumbering; cancelling the save dialog aborts it.
        If ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput Or ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedEraseOutputRequired Then
            Dim Q As System.Windows.Forms.DialogResult = ShowMessage("Would you like to have the model saved before it is renumbered?", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Exclamation, Me, -1, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
            If Q = System.Windows.Forms.DialogResult.Yes Then
                Dim cancelled As Boolean
                SaveProjectDialog(cancelled, True)
                If cancelled Then Exit Sub
            End If
        End If
        Dim IncVal As Integer, ThisTag As Integer, NextTag As Integer
        Dim ToBndTag As Integer, ToBndIndex As Integer, LowJctIndex As Integer
        Dim PreviousPipeTag As Integer, FirstPipeTag As Integer
        Dim dummyPipe As Integer
        Dim CanceoSearch As Boolean
        Dim priPipe As Integer
        Dim outputNode As Integer
        Dim dplNode As Integer
        Dim p As Integer
        Dim LowTag As Integer
        Dim numSelected As Integer

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        TagChanges.Clear()

        CanceoSearch = False
        Dim cmbIncrement_case = CMB_Increment.Text
        ' IncVal must be at least 1, or the tag loops in RenumberPipe and RenumberJct would not
        ' advance.
        IncVal = CInteger(cmbIncrement_case, CanceoSearch)
        If IncVal <= 0 Then
            Call ShowMessage("Invalid increment. Please enter a number between 1 and " & ToSTR(1000) & ".", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation, Me, -1, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        numSelected = GetNumberSelected()
        ThisTag = LowTagPipeIndex()
        LowJctIndex = LowTagJctIndex()
        ' With an explicit start number, pipes and junctions both start from the same value.
        ' Otherwise each starts one increment above the tag of the object found by LowTagPipeIndex
        ' or LowTagJctIndex. For example, a pipe tagged 40 with increment 10 gives a first pipe
        ' tag of 50. If no such object exists, the tag starts at IncVal.
        If OPT_StartWith_Number.Checked Then
            CanceoSearch = False
            NextTag = CInteger(TXT_StartNum.Text, CanceoSearch)
            If NextTag <= 0 Or NextTag > 99999 Then
                Call ShowMessage("Invalid starting number. Please enter a number between 1 and " & ToSTR(99999) & ".", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation, Me, -1, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            PreviousPipeTag = NextTag
            ToBndTag = NextTag
        Else
            If ThisTag > 0 Then PreviousPipeTag = PipeObj(ThisTag).Number
            PreviousPipeTag = PreviousPipeTag + IncVal
            If LowJctIndex > 0 Then ToBndTag = JctObj(LowJctIndex).Number
            ToBndTag = ToBndTag + IncVal
        End If
        ToBndIndex = LowJctIndex
        priPipe = 0
        ' Each pass renumbers one chain. LowTag stores the selection count before the pass so that
        ' the loop condition can detect a pass that deselected nothing.
        Do
            LowTag = numSelected
            ThisTag = LowTagPipeIndex()

            ' While a selected pipe remains, FirstPipeInPath sets priPipe and outputNode as the
            ' start of its chain. Otherwise the start comes from the junction last reached: use
            ' its first pipe, or its second pipe if the first was just used, or fall back to the
            ' next selected junction from GetUnSetJct.
            If ThisTag > 0 Then
                Call FirstPipeInPath(ThisTag, priPipe, outputNode)
                FirstPipeTag = priPipe
            Else
                dummyPipe = PipeIndexFromTag(System.Math.Abs(JctObj(ToBndIndex).PipeNumber(1)))
                If dummyPipe = priPipe Then
                    If (JctObj(ToBndIndex).NumberOfPipes > 1) Then
                        priPipe = PipeIndexFromTag(System.Math.Abs(JctObj(ToBndIndex).PipeNumber(2)))
                    Else
                        priPipe = 0
                    End If
                    If priPipe = 0 Then
                        ToBndIndex = GetUnSetJct 'locates the next junction in the selected set
                        If ToBndIndex > 0 Then priPipe = PipeIndexFromTag(System.Math.Abs(JctObj(ToBndIndex).PipeNumber(1)))
                    End If
                Else
                    priPipe = dummyPipe
                End If
                p = priPipe
                Call FirstPipeInPath(p, priPipe, outputNode)
                FirstPipeTag = priPipe
            End If

            ' With no pipe to follow, the chain is just the next selected junction on its own.
            If priPipe = 0 Then outputNode = GetUnSetJct()

            ' The start junction is numbered before the first pipe, so tags go junction, pipe,
            ' junction along the chain.
            Call RenumberJct(outputNode, ToBndTag, IncVal)
            ToBndIndex = outputNode
            Do
                Call RenumberPipe(priPipe, PreviousPipeTag, IncVal)
                If priPipe > 0 Then
                    ' The far end of the pipe is its downstream junction, unless that is the
                    ' junction just left, in which case it is the upstream one.
                    dplNode = JctIndexFromTag(PipeObj(priPipe).DownstreamJctLabel)
                    If dplNode = ToBndIndex Then dplNode = JctIndexFromTag(PipeObj(priPipe).UpstreamJctLabel)
                Else
                    dplNode = GetUnSetJct
                End If
                ' Stops when no new junction is reached, so a pipe with both ends on the same
                ' junction does not loop.
                If dplNode = ToBndIndex Then Exit Do
                ToBndIndex = dplNode
                If ToBndIndex = 0 Then Exit Do
                Call RenumberJct(ToBndIndex, ToBndTag, IncVal)
                ' Only a junction with exactly two pipes continues the chain; dead ends and
                ' branches end it, and a later pass picks up the remaining objects.
                If JctObj(ToBndIndex).NumberOfPipes <> 2 Then Exit Do
                dummyPipe = PipeIndexFromTag(System.Math.Abs(JctObj(ToBndIndex).PipeNumber(2)))
                If dummyPipe = priPipe Then
                    dummyPipe = PipeIndexFromTag(System.Math.Abs(JctObj(ToBndIndex).PipeNumber(1)))
                End If
                ' Ends the chain if the junction offers no other pipe, or if the walk has come
                ' back to the first pipe of a closed loop.
                If priPipe = dummyPipe Or dummyPipe = FirstPipeTag Then
                    Exit Do
                Else
                    priPipe = dummyPipe
                End If
            Loop While priPipe > 0
            numSelected = GetNumberSelected
        Loop While numSelected > 0 And numSelected < LowTag
        ' An unchanged count means the last pass deselected nothing, so the outer loop stopped
        ' with objects still unnumbered.
        If numSelected = LowTag Then  'Something went wrong...
            Call ShowMessage("Error occurred while renumbering workspace objects.", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation, Me, -1, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
        End If

        ' Every selected entry is turned back to its absolute value once the renumbering loop is
        ' finished.
        Call ResetSelected()

        Call AutoConnectAll(False)
        FORMSizingPanel.ReloadActiveSizingPanel(SizingConfigPanelForm.WorkspaceSizingChangeEnum.workpaceRenumber)
        ' Sizing undo and redo history is cleared before the renumber set is added, so that set is
        ' pushed after the clearing.
        UndoRedoManager.ClearUndoList(UndoRedoMgr.actionListArchetypeEnum.listArchetypeSizing)
        UndoRedoManager.ClearRedoList(UndoRedoMgr.actionListArchetypeEnum.listArchetypeSizing)
        FORMWorkspace.UndoFlag = editEnum.EditNone
        ModelChangeEffect(-1, False, False)
        ' add Renumber to the UndoRedo stack
        If TagChanges.Count > 0 Then
            UndoRedoManager.AddAction_Renumber(TagChanges, UndoRedoMgr.ActionSetTypeEnum.actionSetRenumber)
            UndoRedoManager.FinalizeUndoSet(False)
        End If
        Cursor.Current = System.Windows.Forms.Cursors.Default

        ' The form closes through the Cancel handler once the work is done.
        Call BTN_Cancel_Click(BTN_Cancel, New System.EventArgs())

    End Sub
    Private Sub RenumberForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        If EXE_Mode Then On Error Resume Next

        Call AddOrRemoveControlBox(Me, False)
        Call SetFonts(Me)

        ' Create a new List to record all Tag Changes
        TagChanges = New List(Of Tuple(Of UndoRedoMgr.actionObjTypeEnum, Integer, Integer))

        OPT_Objects_Both.Checked = True
        OPT_StartWith_LowestNumberInSelection.Checked = True
        TXT_StartNum.Enabled = False
        CHK_Force.CheckState = 0

        With CMB_Increment
            Call .BindStart()
            Call .AFTListAdd("1", -1)
            Call .AFTListAdd("2", -1)
            Call .AFTListAdd("5", -1)
            Call .AFTListAdd("10", -1)
            Call .AFTListAdd("20", -1)
            Call .AFTListAdd("25", -1)
            Call .AFTListAdd("50", -1)
            Call .AFTListAdd("100", -1)
            Call .AFTListAdd("200", -1)
            .Text = "1"
            Call .BindEnd()
        End With

    End Sub
    ''' <summary>
    ''' Counts only the object types chosen by the option buttons. Objects of the other type still
    ''' get deselected (pipes) or ignored, so this count falls as RenumberPipe and RenumberJct
    ''' remove items from the selection.
    ''' </summary>
    Private Function GetNumberSelected() As Integer
        'Returns the number of selected objects in the workspace

        Dim numSelected As Integer

        numSelected = 0
        If OPT_Objects_Pipes.Checked Or OPT_Objects_Both.Checked Then
            numSelected = numSelected + SelectedObjs.NumSelectedPipes
        End If
        If OPT_Objects_Junctions.Checked Or OPT_Objects_Both.Checked Then
            numSelected = numSelected + SelectedObjs.NumSelectedJcts
        End If

        GetNumberSelected = numSelected

    End Function
    ''' <summary>
    ''' Returns the smallest selected junction entry that is greater than 0 and below 30000, or 0 if
    ''' there is none. Entries of 0 or less are skipped.
    ''' </summary>
    Private Function GetUnSetJct() As Integer
        Dim cnt As Integer
        Dim TestTag As Integer

        TestTag = 30000
        For cnt = 1 To SelectedObjs.NumSelectedJcts()
            If SelectedObjs.GetSelectedJct(cnt) > 0 And SelectedObjs.GetSelectedJct(cnt) < TestTag Then
                TestTag = SelectedObjs.GetSelectedJct(cnt)
            End If
        Next

        If TestTag > 0 And TestTag < 30000 Then
            GetUnSetJct = TestTag
        Else
            GetUnSetJct = 0
        End If

    End Function
    ''' <summary>
    ''' CInt of a Boolean gives -1 for True and 0 for False, so callers may test the result against
    ''' False or use it as a condition.
    ''' </summary>
    Private Function IsJctSelected(ByRef JctIndex As Integer) As Integer

        IsJctSelected = CInt(SelectedObjs.ContainsJct(JctIndex))

    End Function
    Private Sub RemoveJctSelection(ByRef JctIndex As Integer)

        Call SelectedObjs.RemoveSelectedJct(JctIndex)

    End Sub
    Private Sub RemovePipeSelection(ByRef PipeIndex As Integer)
        Call SelectedObjs.RemoveSelectedPipe(PipeIndex)
    End Sub
    ''' <summary>
    ''' Gives the junction the first usable tag at or after CurrentTag, then always leaves
    ''' CurrentTag one increment past the tag it used. A tag is usable if it is free and not listed
    ''' in JctTagRegister. It is also usable if another junction holds it and that junction is
    ''' selected or Force is checked; the two junctions then swap tags. For example, with increment
    ''' 10 and start 100: if 100 belongs to an unselected junction, 110 is tried next, and after a
    ''' successful assignment CurrentTag is 120.
    ''' </summary>
    Private Sub RenumberJct(ByRef JctIndex As Integer, ByRef CurrentTag As Integer, ByRef Increment As Integer)
        Dim NewTag As Integer
        Dim jttag As Integer
        Dim OldTag As Integer

        Dim TagRegIE As Integer
        Dim SetResult As Integer
        Dim PipeCnt As Integer
        Dim PipeNum As Integer
        Dim PipeIdx As Integer

        ' In pipes-only mode junctions are left untouched and stay selected.
        If OPT_Objects_Pipes.Checked Then Exit Sub
        If JctIndex <= 0 Then Exit Sub
        If IsJctSelected(JctIndex) = False Then Exit Sub
        ' A junction that already has the target tag only consumes that tag and is deselected,
        ' without adding any TagChanges entry.
        If (JctObj(JctIndex).Number) = CurrentTag Then
            Call RemoveJctSelection(JctIndex)
            CurrentTag = CurrentTag + Increment
            Exit Sub
        End If

        RenumberFlag = True

        Do 'till junction is numbered.....
            NewTag = JctIndexFromTag(CurrentTag)
            If NewTag > 0 Then 'tag number is already assigned....
                ' During a swap, the other junction is first parked on 100000 so that two
                ' junctions never share a tag. All three steps go into TagChanges, so undo can
                ' replay them in reverse.
                If IsJctSelected(NewTag) Or CHK_Force.CheckState = 1 Then 'swap tags....
                    OldTag = JctObj(JctIndex).Number
                    TagChanges.Add(Tuple.Create(Of UndoRedoMgr.actionObjTypeEnum, Integer, Integer)(UndoRedoMgr.actionObjTypeEnum.actionObjTypeJct, JctObj(NewTag).Number, 100000))
                    JctObj(NewTag).Number = 100000
                    SetResult = JctObj(NewTag).SetConnectedPipes(True)
                    TagRegIE = -1
                Else
                    TagRegIE = 0
                End If
            Else 'is current tag legal?....
                If JctTagRegister.GetTagRegIndex(CurrentTag) < 0 Then
                    TagRegIE = -1
                Else
                    TagRegIE = 0
                End If
            End If
            ' A result of 0 means this tag was rejected; CurrentTag still advances at the bottom
            ' of the loop and the next tag is tried.
            If TagRegIE Then
                TagChanges.Add(Tuple.Create(Of UndoRedoMgr.actionObjTypeEnum, Integer, Integer)(UndoRedoMgr.actionObjTypeEnum.actionObjTypeJct, JctObj(JctIndex).Number, CurrentTag))
                JctObj(JctIndex).Number = CurrentTag
                jttag = JctObj(JctIndex).ImageIndex
                If jttag > 0 Then
                End If
                SetResult = JctObj(JctIndex).SetConnectedPipes(True) ' must use current object because tags are swapped
                ' For junction types 7 and 27, up to three pipes also get their end labels
                ' rewritten. A positive pipe number updates the pipe's downstream label and a
                ' negative one its upstream label.
                If (JctObj(JctIndex).JctType = 7 Or JctObj(JctIndex).JctType = 27) Then
                    For PipeCnt = 1 To 3
                        PipeNum = JctObj(JctIndex).PipeNumber(PipeCnt)
                        If PipeNum <> 0 Then
                            PipeIdx = PipeIndexFromTag(PipeNum)
                            If (PipeNum > 0) Then
                                PipeObj(PipeIdx).DownstreamJctLabel = CurrentTag
                            Else
                                PipeObj(PipeIdx).UpstreamJctLabel = CurrentTag
                            End If
                        End If
                    Next PipeCnt

                End If
                Call RemoveJctSelection(JctIndex)
                Call JctObj(JctIndex).UpdateJctLabel(True) ' must update current object to keep pointers properly set

                ' Completes the swap by giving the other junction the tag this junction held
                ' before.
                If NewTag > 0 Then 'swap tags.....
                    TagChanges.Add(Tuple.Create(Of UndoRedoMgr.actionObjTypeEnum, Integer, Integer)(UndoRedoMgr.actionObjTypeEnum.actionObjTypeJct, 100000, OldTag))
                    JctObj(NewTag).Number = OldTag
                    jttag = JctObj(NewTag).ImageIndex
                    If jttag > 0 Then
                    End If
                    SetResult = JctObj(NewTag).SetConnectedPipes(True)
                    Call JctObj(NewTag).UpdateJctLabel(True)
                End If
            End If
            CurrentTag = CurrentTag + Increment
        Loop Until TagRegIE <> 0

        RenumberFlag = False

    End Sub
    ''' <summary>
    ''' Mirrors RenumberJct for pipes and uses the same 100000 parking swap. Here the occupant is
    ''' compared with -1 (True), and PipeTagRegister decides whether a free tag is legal.
    ''' </summary>
    Private Sub RenumberPipe(ByRef PipeIndex As Integer, ByRef CurrentTag As Integer, ByRef Increment As Integer)

        Dim setResult As Integer
        Dim NewTag As Integer
        Dim tagregie As Integer
        Dim OldTag As Integer

        ' In junctions-only mode each pipe is deselected without renumbering, so the selection
        ' still shrinks and the chain walk can pass through it.
        If OPT_Objects_Junctions.Checked Then
            Call RemovePipeSelection(PipeIndex)
            Exit Sub
        End If

        If PipeIndex <= 0 Then Exit Sub
        If IsPipeSelected(PipeIndex) = False Then Exit Sub 'pipe not selected...
        ' A pipe already on the target tag is deselected and that tag is consumed, with no change
        ' recorded.
        If (PipeObj(PipeIndex).Number) = CurrentTag Then
            Call RemovePipeSelection(PipeIndex)
            CurrentTag = CurrentTag + Increment
            Exit Sub
        End If

        RenumberFlag = True

        Do 'till pipe is numbered.....

            NewTag = PipeIndexFromTag(CurrentTag)

            If NewTag > 0 Then 'tag number is already assigned....
                If IsPipeSelected(NewTag) = -1 Or CHK_Force.CheckState = 1 Then 'swap tags....
                    TagChanges.Add(Tuple.Create(Of UndoRedoMgr.actionObjTypeEnum, Integer, Integer)(UndoRedoMgr.actionObjTypeEnum.actionObjTypePipe, PipeObj(NewTag).Number, 100000))
                    OldTag = PipeObj(PipeIndex).Number
                    PipeObj(NewTag).Number = 100000
                    setResult = PipeObj(NewTag).SetConnectedJcts(True)
                    tagregie = -1
                Else
                    tagregie = 0
                End If
            Else 'is current tag legal?....
                If PipeTagRegister.GetTagRegIndex(CurrentTag) < 0 Then
                    tagregie = -1
                Else
                    tagregie = 0
                End If
            End If
            If tagregie Then 'set tag
                TagChanges.Add(Tuple.Create(Of UndoRedoMgr.actionObjTypeEnum, Integer, Integer)(UndoRedoMgr.actionObjTypeEnum.actionObjTypePipe, PipeObj(PipeIndex).Number, CurrentTag))
                PipeObj(PipeIndex).Number = CurrentTag
                setResult = PipeObj(PipeIndex).SetConnectedJcts(True)
                Call RemovePipeSelection(PipeIndex)
                Call PipeObj(PipeIndex).UpdateLabel(True)
                ' The recorded old value here is the 100000 parking tag, which matches the first
                ' swap entry above.
                If NewTag > 0 Then 'now swap tag.....
                    TagChanges.Add(Tuple.Create(Of UndoRedoMgr.actionObjTypeEnum, Integer, Integer)(UndoRedoMgr.actionObjTypeEnum.actionObjTypePipe, PipeObj(NewTag).Number, OldTag))
                    PipeObj(NewTag).Number = OldTag
                    setResult = PipeObj(NewTag).SetConnectedJcts(True)
                    Call PipeObj(NewTag).UpdateLabel(True)
                End If
            End If

            CurrentTag = CurrentTag + Increment

        Loop Until tagregie

        RenumberFlag = False

    End Sub
    ''' <summary>
    ''' Each selected pipe and junction entry is replaced by its absolute value, in place, by
    ''' position.
    ''' </summary>
    Private Sub ResetSelected()
        Dim cnt As Integer
        For cnt = 1 To SelectedObjs.NumSelectedPipes()
            Call SelectedObjs.SetSelectedPipe(cnt, Math.Abs(SelectedObjs.GetSelectedPipe(cnt)))
        Next cnt
        For cnt = 1 To SelectedObjs.NumSelectedJcts()
            Call SelectedObjs.SetSelectedJct(cnt, Math.Abs(SelectedObjs.GetSelectedJct(cnt)))
        Next
    End Sub
    Private Sub OPT_StartWith_LowestNumberInSelection_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OPT_StartWith_LowestNumberInSelection.CheckedChanged
        TXT_StartNum.Enabled = False
    End Sub
    ''' <summary>
    ''' The start number box is enabled and focused only when the explicit start option is chosen;
    ''' the other option disables it again.
    ''' </summary>
    Private Sub OPT_StartWith_Number_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OPT_StartWith_Number.CheckedChanged
        With TXT_StartNum
            .Enabled = True
            If .Enabled And .Visible Then .Focus()
        End With
    End Sub
End Class
