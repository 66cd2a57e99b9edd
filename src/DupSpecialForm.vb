' Provides one dialog with two modes. In the first it duplicates the current selection, adding a
' number offset and then applying optional follow-up edits. In the second it renumbers the
' selected pipes and junctions in place. A caller calls ShowDupSpecial or ShowIncrPipeJct before
' showing the form; each one sets mvarFormUsage, fills the increment combo box and hides the
' controls that mode does not use. BTN_OK_Click checks the increment and passes control to
' DuplicateSpecial or IncrementPipeJcts. Both ask ValidIncrement whether adding the increment to
' every selected number would collide with numbers already in use. After a duplication, the
' checked options run in a fixed order over SelectedObjs, reading each selected object's source
' number to reach the object it was copied from.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms

'Holds user input for each increment and number
''' <summary>
''' One form serves two modes: duplicating the selection with options, and renumbering the selection
''' in place.
''' </summary>
Partial Friend Class DupSpecialForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set by both Show methods to 99999 minus the largest selected pipe or junction number, which
    ''' is the largest positive offset that keeps every selected number at or below 99999; for
    ''' example, a largest number of 1234 gives 98765.
    ''' </summary>
    Private MaxIncrement As Integer

    ''' <summary>
    ''' Top-left corner of the selection bounds, captured each time OK is pressed, or (0,0) when
    ''' nothing is selected at that moment.
    ''' </summary>
    Private _OrignalLocation As System.Drawing.PointF
    Friend Property OrignalLocation() As System.Drawing.PointF
        Get
            Return _OrignalLocation
        End Get
        Set(value As System.Drawing.PointF)
            _OrignalLocation = value
        End Set
    End Property


    ''' <summary>
    ''' Mode of the form; it decides the help topic, the first entries in the combo list, which
    ''' controls are visible and what OK does.
    ''' </summary>
    Private Enum formusageEnum
        FormUsageDupSpecial
        FormUsageIncrementPipeJct
    End Enum

    ''' <summary>
    ''' Set only by ShowDupSpecial or ShowIncrPipeJct; if neither runs, it keeps the default enum
    ''' value, which is FormUsageDupSpecial.
    ''' </summary>
    Private mvarFormUsage As formusageEnum

    ''' <summary>
    ''' Also called directly from BTN_OK_Click on a user cancel and from DuplicateSpecial when the
    ''' user declines default increments, so in those paths the caller also sees
    ''' DialogResult.Cancel.
    ''' </summary>
    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Remembers the last text that CLong reads as non-zero in the combo box's Tag, so
    ''' CHK_Increment_CheckStateChanged can restore it after the box has been cleared; text that
    ''' CLong reads as 0 leaves the earlier Tag in place.
    ''' </summary>
    Private Sub CMB_Increment_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_Increment.Leave
        With CMB_Increment
            Dim NonNumeric As Boolean
            If CLong(.Text, NonNumeric) <> 0 Then
                .Tag = .Text
            End If
        End With
    End Sub

    Private Sub DupSpecialForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        ' A Ctrl+K press is matched by the first branch, which takes no action, so it never
        ' reaches the F1 test; F1 runs the same code as clicking Help.
        If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then
        ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then
            BTN_Help_Click(BTN_Help, New System.EventArgs())
        End If
    End Sub

    ''' <summary>
    ''' The help topic passed to Get_Help depends only on the mode chosen by the Show method that
    ''' prepared the form.
    ''' </summary>
    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        If mvarFormUsage = formusageEnum.FormUsageDupSpecial Then
            Get_Help(582)
        Else
            Get_Help(540)
        End If
    End Sub

    ''' <summary>
    ''' Steps run in this order: store the selection's top-left corner, abort on a pending user
    ''' cancel, reject a zero increment, then run the mode's work. The form closes with OK only when
    ''' that work reports success; any early Exit Sub leaves it open for another try.
    ''' </summary>
    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
        Dim TestStr As String
        Dim nonNumeric As Boolean

        ' In EXE_Mode, a runtime error on any later line of this handler is skipped and execution
        ' continues with the next line.
        If EXE_Mode Then
            On Error Resume Next
        End If


        ' AFTBoundsCompute(True) is run first, so the Left and Top read from AFTBoundsSelectedAll
        ' reflect the current selection.
        If FORMWorkspace.DiagramWS.Selection.Count > 0 Then
            FORMWorkspace.DiagramWS.AFTBoundsCompute(True)
            OrignalLocation = New System.Drawing.PointF(FORMWorkspace.DiagramWS.AFTBoundsSelectedAll.Left, FORMWorkspace.DiagramWS.AFTBoundsSelectedAll.Top)
        Else
            OrignalLocation = New System.Drawing.PointF(0, 0)
        End If

        'added here to address UserCancel scenario timing issues when Clear ConstraintsChecked
        'check for user-cancel after completing all other interim dialogs
        If GRAPHICS.UserCancelCheck(Nothing) Then
            ' A user cancel closes the dialog before any duplication or renumbering takes place.
            Call BTN_Cancel_Click(BTN_Cancel, New System.EventArgs())
            Exit Sub
        End If

        ' ValidIncrement searches in steps of the increment itself, so a zero must be refused
        ' here; the whole combo text is then selected so the user can type over it.
        If CHK_Increment.Checked Then
            If CLong(CMB_Increment.Text, nonNumeric) = 0 Then
                TestStr = "Please enter a non-zero number."
                Call ShowMessage(TestStr, MsgBoxStyle.OkOnly, MsgBoxStyle.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                With CMB_Increment
                    .SelectionStart = 0
                    .SelectionLength = Len(CMB_Increment.Text)
                    If .Visible = True And .Enabled = True Then
                        .Focus()
                    End If
                End With

                Exit Sub
            End If
        End If

        ' In duplicate mode with CHK_Increment unchecked, DuplicateSpecial is not called from here
        ' and the form simply closes with OK.
        Select Case mvarFormUsage
            Case formusageEnum.FormUsageDupSpecial
                If CHK_Increment.Checked Then
                    If Not DuplicateSpecial(FORMWorkspace.DiagramWS) Then
                        Exit Sub
                    End If
                End If

            ' A false result means a different increment was suggested or none could be found; in
            ' both cases the dialog stays open. On success the model is flagged as changed without
            ' erasing output before ModelChangeEffect is told.
            Case formusageEnum.FormUsageIncrementPipeJct
                If Not IncrementPipeJcts() Then 'if tag is invalid
                    Exit Sub
                Else
                    ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput
                    ModelChangeEffect(-1, False, False)
                End If

        End Select

        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' The two options exclude each other. Checking this one clears and locks CHK_KeepLinkBasis,
    ''' and unchecking it unlocks that box again without re-checking it.
    ''' </summary>
    Private Sub CHK_MakeDependentDesignCase_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_MakeDependentDesignCase.CheckStateChanged
        'if the 'Make dep case=true for one box, disable the other
        If CHK_MakeDependentDesignCase.Checked Then
            CHK_KeepLinkBasis.Checked = False
            CHK_KeepLinkBasis.Enabled = False
        Else
            CHK_KeepLinkBasis.Enabled = True
        End If
    End Sub

    Private Sub CHK_Increment_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_Increment.CheckStateChanged
        'if Increment is unchecked, disable the Combobox and make it forget its current text.
        'if increment is re-checked, retrieve text from memory if lost or assign new value if necessary
        Dim TmpStr As String
        Dim nonNumeric As Boolean

        ' Only duplicate mode reacts here; in renumber mode this handler changes nothing, so the
        ' combo keeps the entry chosen by LoadComboBoxNumbers.
        Select Case mvarFormUsage
            Case formusageEnum.FormUsageDupSpecial

                With CMB_Increment
                    If CHK_Increment.Checked Then
                        .Enabled = True
                        ' An empty box is refilled from Tag when CLong reads Tag as positive, and
                        ' otherwise gets 1000; for example, Tag "250" restores 250, while Tag "-5"
                        ' gives 1000. Text already present is kept unchanged.
                        If .Text = "" Then
                            TmpStr = CStr(CMB_Increment.Tag)
                            If CLong(TmpStr, nonNumeric) > 0 Then
                                .Text = CStr(CMB_Increment.Tag)
                            Else
                                .Text = "1000"
                            End If
                        End If
                        If .Visible = True And .Enabled = True Then
                            .Focus()
                        End If
                    Else
                        ' Clearing the text means that re-checking the box goes through the
                        ' restore path above instead of keeping stale text.
                        .Enabled = False
                        .Text = ""
                    End If
                End With
        End Select
    End Sub

    ''' <summary>
    ''' Pipes and junctions feed a single running value through Maximum, starting at 0, so an empty
    ''' selection gives 0 and ShowDupSpecial then sets MaxIncrement to 99999.
    ''' </summary>
    Private Function LargestNumberInSelection() As Integer
        'This function returns the largest pipe or junction number at all selected pipes/jcts
        Dim i As Integer
        Dim PipeIndex As Integer
        Dim JctIndex As Integer

        LargestNumberInSelection = 0

        For i = 1 To SelectedObjs.NumSelectedPipes
            PipeIndex = SelectedObjs.GetSelectedPipe(i)
            LargestNumberInSelection = Maximum(LargestNumberInSelection, PipeObj(PipeIndex).Number)
        Next i
        For i = 1 To SelectedObjs.NumSelectedJcts
            JctIndex = SelectedObjs.GetSelectedJct(i)
            LargestNumberInSelection = Maximum(LargestNumberInSelection, JctObj(JctIndex).Number)
        Next i
    End Function

    ''' <summary>
    ''' Opens the group manager prepared by DoCreateFromMenu as a modal dialog. DuplicateSpecial
    ''' calls it only after this form has been closed.
    ''' </summary>
    Private Sub CreateGroup()
        Dim fDAF As New GroupManagerForm
        With fDAF
            .DoCreateFromMenu()

        End With

        fDAF.ShowDialog()
    End Sub

    ''' <summary>
    ''' Runs after the duplication step, so it acts on whatever is selected at that point and sets
    ''' ShowInOutput to 0 on each selected pipe and junction.
    ''' </summary>
    Private Sub HideOutput()
        Dim i As Integer
        Dim PipeIndex As Integer
        Dim JctIndex As Integer

        For i = 1 To SelectedObjs.NumSelectedPipes
            PipeIndex = SelectedObjs.GetSelectedPipe(i)
            PipeObj(PipeIndex).ShowInOutput = 0
        Next i

        For i = 1 To SelectedObjs.NumSelectedJcts
            JctIndex = SelectedObjs.GetSelectedJct(i)
            JctObj(JctIndex).ShowInOutput = 0
        Next i

    End Sub

    ''' <summary>
    ''' Each selected pipe finds its source pipe through SourcePipeNumber. When the source's
    ''' OptimizeFlag is a sizing transition, activated or size-this-pipe, the pipe becomes a
    ''' dependent design case with LinkData set to the source number; pipes whose source has any
    ''' other flag are left as they are. Each selected junction is registered with
    ''' DependentDesignJctMgr under its source number and flagged as a dependent design case
    ''' whatever its JctType.
    ''' </summary>
    Private Sub MakeDependentDesignCase()
        Dim i As Integer
        Dim PipeIndex As Integer
        Dim JctIndex As Integer
        Dim BaseIndex As Integer

        For i = 1 To SelectedObjs.NumSelectedPipes
            PipeIndex = SelectedObjs.GetSelectedPipe(i)
            With PipeObj(PipeIndex)
                BaseIndex = PipeIndexFromTag(.SourcePipeNumber)
                Select Case PipeObj(BaseIndex).OptimizeFlag
                    Case optlevelSizingTransition
                        .OptimizeFlag = GlobalMod.optlevelEnum.optlevelDependentDesignCase
                        .LinkData = .SourcePipeNumber
                    Case optlevelActivated, optlevelSizeThisPipe
                        .OptimizeFlag = GlobalMod.optlevelEnum.optlevelDependentDesignCase
                        .LinkData = .SourcePipeNumber
                End Select
            End With
        Next i

        'For junctions, add this case to the variations collection for the base case
        For i = 1 To SelectedObjs.NumSelectedJcts
            JctIndex = SelectedObjs.GetSelectedJct(i)
            With JctObj(JctIndex).SpecificJunctionType
                ' AddDDCJct is reached only after a base record exists for the source number,
                ' because a missing record is created first.
                If Not Optimization.OptimizationData.DependentDesignJctMgr.BaseJctRecordExists(JctObj(JctIndex).SourceJctNumber) Then
                    Optimization.OptimizationData.DependentDesignJctMgr.AddBaseJct(JctObj(JctIndex).SourceJctNumber)
                End If
                Optimization.OptimizationData.DependentDesignJctMgr.AddDDCJct(JctObj(JctIndex).SourceJctNumber, JctIndex)
                If JctObj(JctIndex).JctType = JctTypeEnum.jctCheckValve Then
                    .OptimizeFlag = optlevelEnum.optlevelDependentDesignCase
                ElseIf JctObj(JctIndex).JctType = JctTypeEnum.jctPump Then
                    .OptimizeFlag = optlevelEnum.optlevelDependentDesignCase
                Else
                    .OptimizeFlag = optlevelEnum.optlevelDependentDesignCase
                End If
            End With

        Next i

    End Sub

    ''' <summary>
    ''' Only pipes whose source pipe has the sizing-transition flag are linked, and only when their
    ''' LinkData is -1. A pipe that already has a link keeps it, and a new link always points at the
    ''' source pipe number.
    ''' </summary>
    Private Sub KeepLinkBasis()
        Dim i As Integer
        Dim PipeIndex As Integer
        Dim BaseIndex As Integer

        For i = 1 To SelectedObjs.NumSelectedPipes
            PipeIndex = SelectedObjs.GetSelectedPipe(i)
            With PipeObj(PipeIndex)
                BaseIndex = PipeIndexFromTag(.SourcePipeNumber)
                Select Case PipeObj(BaseIndex).OptimizeFlag
                    Case optlevelSizingTransition 'this is a duplicate of a base case, set as link
                        If .LinkData = -1 Then 'existing link cannot be modified
                            .LinkData = .SourcePipeNumber
                        End If
                End Select
            End With
        Next i
    End Sub

    ''' <summary>
    ''' Every selected pipe has its constraints cleared without a check, while junctions are cleared
    ''' only when their specific junction type reports that it has constraints.
    ''' </summary>
    Private Sub ClearConstraints()
        Dim i As Integer
        Dim PipeIndex As Integer
        Dim JctIndex As Integer

        For i = 1 To SelectedObjs.NumSelectedPipes
            PipeIndex = SelectedObjs.GetSelectedPipe(i)
            PipeObj(PipeIndex).ClearConstraints()
        Next i

        For i = 1 To SelectedObjs.NumSelectedJcts
            JctIndex = SelectedObjs.GetSelectedJct(i)
            With JctObj(JctIndex).SpecificJunctionType
                If .JctHasConstraints Then
                    .ClearConstraints()
                End If
            End With
        Next i

    End Sub

    ''' <summary>
    ''' Returns -1 when the requested increment works as given, 0 when no workable multiple exists
    ''' before some shifted number leaves 1..99999, and otherwise the first larger multiple that
    ''' works. With AllowDupTagsWithinSelection False, any number already in use counts as a
    ''' conflict, even one held by a selected object. With it True, such a collision is accepted
    ''' when the target number belongs to a selected object, since that object moves too.
    ''' </summary>
    Private Function ValidIncrement(ByVal DupIncrement As Integer, Optional ByRef AllowDupTagsWithinSelection As Boolean = False) As Integer
        Dim TagOK As Boolean
        Dim PipeIndex As Integer
        Dim JctIndex As Integer
        Dim i As Integer
        Dim NewIncrement As Integer
        Dim TempPipeTag As Integer
        Dim TempJctTag As Integer

        ' Example in renumber mode: selected pipes 5 and 6, increment 1, and unselected pipe 7. At
        ' 1, the target 6 is held by a selected pipe, which is accepted, but 7 fails; at 2, 7
        ' fails again; at 3, targets 8 and 9 pass if free, so the result is 3.
        NewIncrement = DupIncrement
        TagOK = False

        'iterate through all new pipe/junction numbers
        'If no conflicts with found, return that Increment
        'If conflicts are found, retry with Increment = NewIncrement + DupIncrement
        'If no valid tag is found up to 99999, return 0
        Do Until TagOK
            ' Each attempt starts out assuming success; the first failing pipe or junction ends
            ' that attempt, and junctions are checked only if all pipes passed.
            TagOK = True

            'check each pipe in increment
            For i = 1 To SelectedObjs.NumSelectedPipes
                PipeIndex = SelectedObjs.GetSelectedPipe(i)
                ' Pipe and junction numbers are checked against separate registers, so the same
                ' number may be used by a pipe and by a junction.
                TempPipeTag = PipeObj(PipeIndex).Number + NewIncrement
                If Not PipeTagRegister.IsTagOKToUse(TempPipeTag) Then
                    If Not AllowDupTagsWithinSelection Then
                        TagOK = False
                        Exit For
                    ElseIf Not TagIsWithinPipeGroup(TempPipeTag) Then
                        TagOK = False
                        Exit For
                    End If
                End If
            Next i

            If TagOK Then
                'check each junction in increment
                For i = 1 To SelectedObjs.NumSelectedJcts
                    JctIndex = SelectedObjs.GetSelectedJct(i)
                    TempJctTag = JctObj(JctIndex).Number + NewIncrement
                    If Not JctTagRegister.IsTagOKToUse(TempJctTag) Then
                        If Not AllowDupTagsWithinSelection Then
                            TagOK = False
                            Exit For
                        ElseIf Not TagIsWithinJunctionGroup(TempJctTag) Then
                            TagOK = False
                            Exit For
                        End If
                    End If
                Next i
            End If

            'incrementing
            If Not TagOK Then
                ' Stepping by DupIncrement keeps every candidate a multiple of the request, for
                ' example 100, then 200, then 300. A negative request moves further negative, so
                ' the search ends with 0 once some shifted number would exceed 99999 or fall below
                ' 1.
                NewIncrement = NewIncrement + DupIncrement
                For i = 1 To SelectedObjs.NumSelectedPipes
                    PipeIndex = SelectedObjs.GetSelectedPipe(i)
                    TempPipeTag = PipeObj(PipeIndex).Number + NewIncrement
                    If TempPipeTag > 99999 Or TempPipeTag < 1 Then
                        ValidIncrement = 0
                        Exit Function
                    End If
                Next i
                For i = 1 To SelectedObjs.NumSelectedJcts
                    JctIndex = SelectedObjs.GetSelectedJct(i)
                    TempJctTag = JctObj(JctIndex).Number + NewIncrement
                    If TempJctTag > 99999 Or TempJctTag < 1 Then
                        ValidIncrement = 0
                        Exit Function
                    End If
                Next i
            End If

        Loop

        'formatting return value
        If NewIncrement = DupIncrement Then
            ValidIncrement = -1
        Else
            ValidIncrement = NewIncrement
        End If
    End Function

    ''' <summary>
    ''' Sets up duplicate mode. The combo list starts on 100, MaxIncrement is computed, and which
    ''' option checkboxes show depends on the sizing mode. CHK_Increment is checked last, and if
    ''' that changes its state, its handler enables the combo box and gives it focus.
    ''' </summary>
    Friend Sub ShowDupSpecial()
        mvarFormUsage = formusageEnum.FormUsageDupSpecial
        LoadComboBoxNumbers()
        MaxIncrement = 99999 - LargestNumberInSelection()

        Dim OffsetHeight As Single

        ' In network sizing mode the dependent-design option is offered only when no selected pipe
        ' or junction is already a dependent design case and DependentDesignCase is non-zero; the
        ' two goal-seek checkboxes are hidden.
        If FORMMDI.APS_ANS_SizingMode = aps_ans_sizingmodeEnum.aps_ans_sizingmodeNetwork Then
            'check for DDC
            Dim DDC_in_selection As Boolean = False
            Dim i As Integer
            ' Scans every pipe from 1 to MaxPipeIndex and tests its Selected flag rather than
            ' walking SelectedObjs, stopping at the first match; the junction loop works the same
            ' way.
            For i = 1 To MaxPipeIndex
                If PipeObj(i).optimizeFlag = optlevelEnum.optlevelDependentDesignCase AndAlso PipeObj(i).Selected Then
                    DDC_in_selection = True
                    Exit For
                End If
            Next i
            For i = 1 To MaxJctIndex
                If JctObj(i).SpecificJunctionType.OptimizeFlag = optlevelEnum.optlevelDependentDesignCase AndAlso JctObj(i).Selected Then
                    DDC_in_selection = True
                    Exit For
                End If
            Next i

            'if selection contains DDC option is disabled
            If DDC_in_selection Then
                Me.CHK_MakeDependentDesignCase.Enabled = False
                ' The reason is appended to the caption, so calling this method a second time on
                ' the same form instance appends it again.
                Me.CHK_MakeDependentDesignCase.Text &= " (must not include DDC objects)"
            Else
                Me.CHK_MakeDependentDesignCase.Enabled = (Optimization.OptimizationData.DependentDesignCase <> 0)
            End If

            'GSC
            Me.CHK_LinkVariables.Visible = False
            Me.CHK_DuplicateGoals.Visible = False
        Else 'Non-NetNetwork mode
            'DDC
            Me.CHK_KeepLinkBasis.Visible = False
            Me.CHK_MakeDependentDesignCase.Visible = False

            'constraints
            Me.CHK_ClearConstraints.Visible = False

            'positioning
            OffsetHeight = (Me.BTN_OK.Top() - Me.CHK_KeepLinkBasis.Top())
            ' The buttons move up to where CHK_KeepLinkBasis sat, and the form shrinks by the same
            ' distance to close the gap; for example, OK at 300 and the checkbox at 220 moves OK
            ' to 220 and takes 80 off the height.
            Me.BTN_OK.Top() = Me.CHK_KeepLinkBasis.Top()
            Me.BTN_Cancel.Top() = Me.CHK_KeepLinkBasis.Top()
            Me.BTN_Help.Top() = Me.CHK_KeepLinkBasis.Top()
            Me.Height = (Me.Height() - OffsetHeight)

            'GSC
            Me.CHK_LinkVariables.Visible = False
            Me.CHK_DuplicateGoals.Visible = False

            ' Outside network mode, the goal-seek variable and goal options are offered only when
            ' GSCEnabled.
            If GSCEnabled Then
                Me.CHK_LinkVariables.Visible = True
                Me.CHK_DuplicateGoals.Visible = True
            End If

        End If
        CHK_Increment.Checked = True
    End Sub

    ''' <summary>
    ''' Renumber mode shows the plain label in place of CHK_Increment, hides every option checkbox,
    ''' and moves the buttons up to CHK_HideOutput's position while shrinking the form by that gap.
    ''' CHK_Increment is still set to checked because BTN_OK_Click and IncrementPipeJcts read the
    ''' combo box only when it is checked.
    ''' </summary>
    Friend Sub ShowIncrPipeJct()
        Dim OffsetHeight As Single

        mvarFormUsage = formusageEnum.FormUsageIncrementPipeJct
        LoadComboBoxNumbers()
        MaxIncrement = 99999 - LargestNumberInSelection()

        'label dress-up
        LBL_Increment.Visible = True
        CHK_Increment.Visible = False

        CHK_KeepLinkBasis.Visible = False
        CHK_MakeDependentDesignCase.Visible = False
        CHK_ClearConstraints.Visible = False
        CHK_CreateGroup.Visible = False
        CHK_HideOutput.Visible = False
        CHK_LinkVariables.Visible = False
        CHK_DuplicateGoals.Visible = False
        OffsetHeight = (BTN_OK.Top() - CHK_HideOutput.Top())
        BTN_Ok.Top() = CHK_HideOutput.Top()
        BTN_Cancel.Top() = CHK_HideOutput.Top()
        BTN_Help.Top() = CHK_HideOutput.Top()
        Me.Height = (Me.Height() - OffsetHeight)

        Me.CHK_Increment.Checked() = True

        Me.Text = "Increment Pipe and Junction Numbers"

    End Sub

    ''' <summary>
    ''' mvarFormUsage must already be set, because both the extra "1" entry and the starting index
    ''' depend on it. Renumber mode puts "1" first, which shifts every later entry down by one
    ''' position.
    ''' </summary>
    Private Sub LoadComboBoxNumbers()
        With CMB_Increment
            .BindStart()
            If mvarFormUsage = formusageEnum.FormUsageIncrementPipeJct Then .AFTListAdd("1", -1)
            .AFTListAdd("10", -1)
            .AFTListAdd("20", -1)
            .AFTListAdd("50", -1)
            .AFTListAdd("100", -1)
            .AFTListAdd("200", -1)
            .AFTListAdd("500", -1)
            .AFTListAdd("1000", -1)
            .AFTListAdd("2000", -1)
            .AFTListAdd("5000", -1)
            .AFTListAdd("10000", -1)
            .BindEnd()
            If mvarFormUsage = formusageEnum.FormUsageDupSpecial Then
                ' 3 = "100"
                .SelectedIndex = 3
            ElseIf mvarFormUsage = formusageEnum.FormUsageIncrementPipeJct Then
                ' 0 = "1"
                .SelectedIndex = 0
            End If
        End With
    End Sub

    ''' <summary>
    ''' Returns True once a duplication has run. It returns False, leaving the dialog open, when a
    ''' different increment is suggested, and also returns False after the user declines the
    ''' default-increment fallback, which closes the dialog through the Cancel handler.
    ''' </summary>
    Private Function DuplicateSpecial(ByVal wrkspace As AFTDiagram) As Boolean
        Dim ResultValue As Integer

        Dim DupMsg As System.Text.StringBuilder = New System.Text.StringBuilder

        Dim Response As DialogResult
        Dim DupIncrement As Integer
        Dim DefaultIncrement As Boolean
        Dim NonNumeric As Boolean

        ' In EXE_Mode, a runtime error on any later line of this function is skipped and execution
        ' continues with the next line.
        If EXE_Mode Then
            On Error Resume Next
        End If
        'the result of the function is whether the duplication was successfull
        DuplicateSpecial = False

        If CHK_Increment.Checked Then 'if there is an increment value, check that there will not be conflicts
            DupIncrement = CInteger(CMB_Increment.Text, NonNumeric)
            ' Duplicates sit beside their originals, so any number already in use, including one
            ' held by a selected object, counts as a conflict.
            ResultValue = ValidIncrement(DupIncrement, False)
            Select Case ResultValue
                Case -1 'No pipe or junction tags conflict with original tags, do the duplication with the specified increment
                    ' DefaultIncrement starts False and is passed into WorkspaceDup. The follow-up
                    ' options below run only if it is still False afterwards.
                    WorkspaceDup(wrkspace, True, DupIncrement, DefaultIncrement)
                Case 0 'No tags within range 1-99999 can be used as an increment, ask if should do default
                    DupMsg.AppendLine("The increment you specified will conflict with other existing pipe or junction numbers, and cannot be used. A search of other valid increment ranges was not successful.")
                    DupMsg.AppendLine()
                    DupMsg.AppendLine("Do you want to continue with the duplication using default increment values?")
                    Response = ShowMessage(DupMsg.ToString, MsgBoxStyle.YesNo, MsgBoxStyle.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    If Response = MsgBoxResult.Yes Then
                        ' With the user's agreement, 0 is passed as the increment in place of the
                        ' rejected one.
                        WorkspaceDup(wrkspace, True, 0, DefaultIncrement)
                    Else
                        Call BTN_Cancel_Click(BTN_Cancel, New System.EventArgs())
                        Exit Function
                    End If

                Case Else ' Tag conflicts will occur with selected tag, but a different tag may work
                    ' The suggested multiple is placed in the combo box and the function returns
                    ' False, so BTN_OK_Click leaves the dialog open; pressing OK again checks the
                    ' suggestion from the start.
                    DupMsg.Append("The increment you specified will conflict with other existing pipe or junction numbers, and cannot be used. An increment size of ").Append(ToSTR(ResultValue)).AppendLine(" will not cause a conflict.")
                    ShowMessage(DupMsg.ToString, MsgBoxStyle.OkOnly, MsgBoxStyle.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    With CMB_Increment
                        .Text = ToSTR(ResultValue)
                        .SelectionStart = 0
                        .SelectionLength = Len(CMB_Increment.Text)
                        If .Visible = True And .Enabled = True Then
                            .Focus()
                        End If
                    End With
                    Exit Function
            End Select
        Else
            'make the selection like a dup special

            'determine the size of the sketch
            FORMWorkspace.DiagramWS.AFTBoundsCompute(True)
            ' Without an increment, the bounds are recomputed, then the selection is copied and
            ' pasted into available space with no offset.
            WorkspaceCopy()
            WorkspacePasteCopy(FORMWorkspace.DiagramWS, ProcessClipStrOffsetEnum.AvailableSpace, 0)
        End If

        ' The form is closed before the options run, so CreateGroup's modal dialog appears after
        ' this one has gone. The checkbox states and the combo text are still read after Close.
        Call Me.Close()

        ' All follow-up options are skipped when WorkspaceDup leaves DefaultIncrement True;
        ' otherwise each checked option runs once, in the order listed.
        If Not DefaultIncrement Then

            If CHK_CreateGroup.Checked Then
                Call CreateGroup()
            End If

            If CHK_HideOutput.Checked Then
                Call HideOutput()
            End If

            If CHK_MakeDependentDesignCase.Checked Then
                Call MakeDependentDesignCase()
            End If

            If CHK_KeepLinkBasis.Checked Then
                Call KeepLinkBasis()
            End If

            If CHK_ClearConstraints.Checked Then
                Call ClearConstraints()
            End If

            If CHK_LinkVariables.Checked Then
                Call LinkGoalSeekVariables()
            End If

            If CHK_DuplicateGoals.Checked Then
                Call LinkGoalSeekGoals()
            End If

            ' The pipes-and-junctions checklist item on FORMMDI is set only when AreAllObjDefined
            ' reports that every object is defined.
            If AreAllObjDefined() Then
                FORMMDI(ChecklistEnum.checkListDefinePipesJcts) = True
            End If

        End If

        'the function result is whether the duplicate was successfull
        DuplicateSpecial = True
    End Function

    ''' <summary>
    ''' Renumbers the selection in place by the increment and records every change as one renumber
    ''' undo set. It returns False without changing anything when ValidIncrement finds no workable
    ''' increment or suggests a different one.
    ''' </summary>
    Private Function IncrementPipeJcts() As Boolean
        Dim ReturnVal As Integer
        Dim PipeIndex As Integer
        Dim JctIndex As Integer
        Dim NonNumeric As Boolean


        If EXE_Mode Then
            ' In EXE_Mode, a runtime error on any later line of this function is skipped and
            ' execution continues with the next line.
            On Error Resume Next
        End If

        IncrementPipeJcts = False

        Dim DupIncrement As Integer
        If CHK_Increment.Checked Then
            DupIncrement = CInteger(CMB_Increment.Text, NonNumeric) 'DupIncrement by convention will always be nonzero
            ' Passing True lets a target number collide with a selected object, because that
            ' object is renumbered in the same pass.
            ReturnVal = ValidIncrement(DupIncrement, True)
            Select Case ReturnVal
                Case -1 'No pipe tags conflict with increment, renumber all pipes and jcts by increment

                    ' SortedList keeps the selected objects ordered by their current number, and
                    ' that order is what allows the shifts below to avoid one another. Add raises
                    ' an exception if two selected pipes share a number; the same holds for
                    ' junctions.
                    Dim PipeTagDict As New SortedList(Of Integer, Integer)
                    For Each SelPipeIndex As Integer In SelectedObjs.GetSelectedPipes
                        PipeTagDict.Add(PipeObj(SelPipeIndex).Number, SelPipeIndex)
                    Next
                    Dim JctTagDict As New SortedList(Of Integer, Integer)
                    For Each SelJctIndex As Integer In SelectedObjs.GetSelectedJcts
                        JctTagDict.Add(JctObj(SelJctIndex).Number, SelJctIndex)
                    Next

                    'add increment to selected pipes and junctions
                    'increment will never be zero
                    Dim UndoRedoList As New List(Of Tuple(Of UndoRedoMgr.actionObjTypeEnum, Integer, Integer))
                    If DupIncrement > 0 Then
                        ' The largest number moves first for a positive increment. For example,
                        ' pipes 5 and 6 with +1 give 6→7 and then 5→6, so 6 is already free before
                        ' pipe 5 takes it. A negative increment walks from the smallest number up
                        ' for the same reason.
                        For i As Integer = PipeTagDict.Count - 1 To 0 Step -1 'increment biggest tag first
                            PipeIndex = PipeTagDict.Values(i)

                            ' Each undo entry holds the object kind, the old number and the new
                            ' number, all read before the assignment on the next line.
                            UndoRedoList.Add(Tuple.Create(Of UndoRedoMgr.actionObjTypeEnum, Integer, Integer)(UndoRedoMgr.actionObjTypeEnum.actionObjTypePipe, PipeObj(PipeIndex).Number, PipeObj(PipeIndex).Number + DupIncrement))
                            PipeObj(PipeIndex).Number = PipeObj(PipeIndex).Number + DupIncrement

                        Next i
                    Else
                        For i As Integer = 0 To PipeTagDict.Count - 1 'increment smallest tag first
                            PipeIndex = PipeTagDict.Values(i)

                            UndoRedoList.Add(Tuple.Create(Of UndoRedoMgr.actionObjTypeEnum, Integer, Integer)(UndoRedoMgr.actionObjTypeEnum.actionObjTypePipe, PipeObj(PipeIndex).Number, PipeObj(PipeIndex).Number + DupIncrement))
                            PipeObj(PipeIndex).Number = PipeObj(PipeIndex).Number + DupIncrement

                        Next i
                    End If

                    If DupIncrement > 0 Then
                        For i As Integer = JctTagDict.Count - 1 To 0 Step -1 'increment biggest tag first
                            JctIndex = JctTagDict.Values(i)

                            UndoRedoList.Add(Tuple.Create(Of UndoRedoMgr.actionObjTypeEnum, Integer, Integer)(UndoRedoMgr.actionObjTypeEnum.actionObjTypeJct, JctObj(JctIndex).Number, JctObj(JctIndex).Number + DupIncrement))
                            JctObj(JctIndex).Number = JctObj(JctIndex).Number + DupIncrement

                        Next i
                    Else
                        For i As Integer = 0 To JctTagDict.Count - 1 'increment smallest tag first
                            JctIndex = JctTagDict.Values(i)

                            UndoRedoList.Add(Tuple.Create(Of UndoRedoMgr.actionObjTypeEnum, Integer, Integer)(UndoRedoMgr.actionObjTypeEnum.actionObjTypeJct, JctObj(JctIndex).Number, JctObj(JctIndex).Number + DupIncrement))
                            JctObj(JctIndex).Number = JctObj(JctIndex).Number + DupIncrement

                        Next i
                    End If

                    'Undo/redo operations
                    UndoRedoManager.AddAction_Renumber(UndoRedoList, UndoRedoMgr.ActionSetTypeEnum.actionSetRenumber)
                    ' All pipe and junction renumbers go in as one renumber action set and are
                    ' then finalized, so a single undo reverts the whole operation.
                    UndoRedoManager.FinalizeUndoSet(False)

                Case 0 'No tags within range 1-99999 can be used as an increment
                    ShowMessage("The increment you specified will conflict with other existing pipe or junction numbers, and cannot be used. A search of other valid increment ranges was not successful.", MsgBoxStyle.OkOnly, MsgBoxStyle.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    Exit Function

                ' As in DuplicateSpecial, the suggestion is placed in the combo box and the dialog
                ' stays open for OK to be pressed again.
                Case Else ' Tag conflicts will occur with selected tag, but a different tag may work
                    Dim DupMsg As New System.Text.StringBuilder

                    DupMsg.Append("The increment you specified will conflict with other existing pipe or junction numbers, and cannot be used. An increment size of ").Append(ToSTR(ReturnVal)).AppendLine(" will not cause a conflict.")
                    ShowMessage(DupMsg.ToString, MsgBoxStyle.OkOnly, MsgBoxStyle.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    With CMB_Increment
                        .Text = ToSTR(ReturnVal)
                        .SelectionStart = 0
                        .SelectionLength = Len(CMB_Increment.Text)
                        If .Visible = True And .Enabled = True Then
                            .Focus()
                        End If
                    End With

                    Exit Function

            End Select
        End If

        'Update display
        FORMSizingPanel.ReloadActiveSizingPanel(SizingConfigPanelForm.WorkspaceSizingChangeEnum.workpaceRenumber)
        ' After a renumber the sizing panel is reloaded to show the new numbers, and both the
        ' sizing undo list and the sizing redo list are emptied.
        UndoRedoManager.ClearUndoList(UndoRedoMgr.actionListArchetypeEnum.listArchetypeSizing)
        UndoRedoManager.ClearRedoList(UndoRedoMgr.actionListArchetypeEnum.listArchetypeSizing)

        IncrementPipeJcts = True
    End Function

    ''' <summary>
    ''' Turns the number into a pipe index through PipeIndexFromTag and asks whether the selection
    ''' contains that pipe; ValidIncrement uses it only when collisions with selected objects are
    ''' allowed.
    ''' </summary>
    Private Function TagIsWithinPipeGroup(ByRef NewTag As Integer) As Boolean
        'if everything in over method fails and tag is within selection, use it
        TagIsWithinPipeGroup = SelectedObjs.ContainsPipe(PipeIndexFromTag(NewTag))
    End Function

    ''' <summary>
    ''' Does the same check for junctions by comparing the number against each selected junction's
    ''' current number instead of looking up an index first.
    ''' </summary>
    Private Function TagIsWithinJunctionGroup(ByRef NewTag As Integer) As Boolean
        Dim i As Integer
        Dim JctIndex As Integer

        'if everything in over method fails and tag is within selection, use it
        TagIsWithinJunctionGroup = False
        For i = 1 To SelectedObjs.NumSelectedJcts
            JctIndex = SelectedObjs.GetSelectedJct(i)
            If NewTag = JctObj(JctIndex).Number Then 'tag is within junction range
                TagIsWithinJunctionGroup = True
                Exit For
            End If
        Next i
    End Function

    Private Sub DupSpecialForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call SetFonts(Me)
        Call AddOrRemoveControlBox(Me, False)
    End Sub

    ''' <summary>
    ''' Loops only over the variables that existed on entry, so the variables added here are never
    ''' copied again. Each pipe variable, and each variable whose ObjectType is above
    ''' vbscgSysPtObject, is copied for the first selected object whose source number matches its
    ''' tag. The copy keeps the settings, is tagged with that object's own number and has LinkTag
    ''' set to the source number. Each original is copied at most once, even when several selected
    ''' objects share the same source.
    ''' </summary>
    Private Sub LinkGoalSeekVariables()
        Dim OldNumVariables As Integer
        Dim NewVariableIndex As Integer
        Dim i, j As Integer
        Dim PipeIndex, JctIndex As Integer
        Dim BaseIndex As Integer

        OldNumVariables = GSCManager.NumVariables

        With GSCManager 'loop to generate new variables
            For i = 1 To OldNumVariables

                Select Case .VariableObj(i).ObjectType
                    Case vbscgCPipe
                        For j = 1 To SelectedObjs.NumSelectedPipes
                            PipeIndex = SelectedObjs.GetSelectedPipe(j)
                            If .VariableObj(i).ObjectTag = PipeObj(PipeIndex).SourcePipeNumber Then 'copy this variable object
                                BaseIndex = PipeIndexFromTag(PipeObj(PipeIndex).SourcePipeNumber)
                                NewVariableIndex = .AddVariable()
                                .VariableObj(NewVariableIndex).Apply = .VariableObj(i).Apply
                                .VariableObj(NewVariableIndex).BoundLower = .VariableObj(i).BoundLower
                                .VariableObj(NewVariableIndex).BoundUpper = .VariableObj(i).BoundUpper
                                .VariableObj(NewVariableIndex).ObjectTag = PipeObj(PipeIndex).Number

                                .VariableObj(NewVariableIndex).ObjectType = vbscgCPipe
                                .VariableObj(NewVariableIndex).ParameterType = .VariableObj(i).ParameterType
                                .VariableObj(NewVariableIndex).LinkTag = PipeObj(PipeIndex).SourcePipeNumber
                                Exit For
                            End If
                        Next j
                    Case Is > vbscgSysPtObject
                        For j = 1 To SelectedObjs.NumSelectedJcts
                            JctIndex = SelectedObjs.GetSelectedJct(j)
                            If .VariableObj(i).ObjectTag = JctObj(JctIndex).SourceJctNumber Then 'copy this object
                                BaseIndex = JctIndexFromTag(JctObj(JctIndex).SourceJctNumber)
                                NewVariableIndex = .AddVariable()
                                .VariableObj(NewVariableIndex).Apply = .VariableObj(i).Apply
                                .VariableObj(NewVariableIndex).BoundLower = .VariableObj(i).BoundLower
                                .VariableObj(NewVariableIndex).BoundUpper = .VariableObj(i).BoundUpper
                                .VariableObj(NewVariableIndex).ObjectTag = JctObj(JctIndex).Number
                                .VariableObj(NewVariableIndex).ObjectType = .VariableObj(i).ObjectType
                                .VariableObj(NewVariableIndex).ParameterType = .VariableObj(i).ParameterType
                                .VariableObj(NewVariableIndex).LinkTag = JctObj(JctIndex).SourceJctNumber
                                Exit For
                            End If
                        Next j

                End Select
            Next i
        End With


    End Sub

    ''' <summary>
    ''' Copies goals the same way as LinkGoalSeekVariables, for the first selected object whose
    ''' source number matches Object1Tag. For a differential goal the second end is shifted by the
    ''' typed increment when an object of the same kind has that number, and otherwise keeps the
    ''' original second object. For example, a goal between pipes 10 and 12 copied for pipe 110 with
    ''' an increment of 100 points at 112 if pipe 112 exists, and at 12 if it does not.
    ''' </summary>
    Private Sub LinkGoalSeekGoals()
        Dim OldNumGoals As Integer
        Dim NewGoalIndex As Integer
        Dim i, j As Integer
        Dim PipeIndex, JctIndex As Integer
        Dim BaseIndex, TheOtherEndIndex, OldSecondTag As Integer
        Dim NonNumeric As Boolean
        Dim IncrementValue As Integer

        OldNumGoals = GSCManager.NumGoals
        ' The increment is read once from the combo box text after the form has closed, and the
        ' same value is used for every differential goal in both the pipe and the junction
        ' branches.
        IncrementValue = CInteger(CMB_Increment.Text, NonNumeric)

        With GSCManager
            For i = 1 To OldNumGoals

                Select Case .GoalObj(i).ObjectType
                    Case vbscgCPipe
                        For j = 1 To SelectedObjs.NumSelectedPipes
                            PipeIndex = SelectedObjs.GetSelectedPipe(j)
                            If .GoalObj(i).Object1Tag = PipeObj(PipeIndex).SourcePipeNumber Then 'copy this goal object
                                BaseIndex = PipeIndexFromTag(PipeObj(PipeIndex).SourcePipeNumber)
                                NewGoalIndex = .AddGoal()
                                .GoalObj(NewGoalIndex).Apply = .GoalObj(i).Apply
                                .GoalObj(NewGoalIndex).Object1Tag = PipeObj(PipeIndex).Number
                                .GoalObj(NewGoalIndex).Object1Location = .GoalObj(i).Object1Location
                                .GoalObj(NewGoalIndex).ObjectType = vbscgCPipe
                                .GoalObj(NewGoalIndex).ParameterType = .GoalObj(i).ParameterType
                                .GoalObj(NewGoalIndex).Differential = .GoalObj(i).Differential
                                .GoalObj(NewGoalIndex).GoalOperator = .GoalObj(i).GoalOperator
                                .GoalObj(NewGoalIndex).GoalValue = .GoalObj(i).GoalValue
                                .GoalObj(NewGoalIndex).GoalValueUnits = .GoalObj(i).GoalValueUnits
                                .GoalObj(NewGoalIndex).GoalWeighting = .GoalObj(i).GoalWeighting
                                If .GoalObj(NewGoalIndex).Differential Then
                                    OldSecondTag = CInteger(.GoalObj(i).Object2Tag, NonNumeric)
                                    TheOtherEndIndex = OldSecondTag + IncrementValue
                                    TheOtherEndIndex = PipeIndexFromTag(TheOtherEndIndex)
                                    If TheOtherEndIndex > 0 Then
                                        .GoalObj(NewGoalIndex).Object2Tag = OldSecondTag + IncrementValue
                                        .GoalObj(NewGoalIndex).Object2Location = .GoalObj(i).Object2Location
                                    Else
                                        .GoalObj(NewGoalIndex).Object2Tag = .GoalObj(i).Object2Tag
                                        .GoalObj(NewGoalIndex).Object2Location = .GoalObj(i).Object2Location
                                    End If
                                End If
                                Exit For
                            End If
                        Next j
                    Case Is > vbscgSysPtObject
                        For j = 1 To SelectedObjs.NumSelectedJcts
                            JctIndex = SelectedObjs.GetSelectedJct(j)
                            If .GoalObj(i).Object1Tag = JctObj(JctIndex).SourceJctNumber Then 'copy this object
                                BaseIndex = JctIndexFromTag(JctObj(JctIndex).SourceJctNumber)
                                NewGoalIndex = .AddGoal()
                                .GoalObj(NewGoalIndex).Apply = .GoalObj(i).Apply
                                .GoalObj(NewGoalIndex).Object1Tag = JctObj(JctIndex).Number
                                .GoalObj(NewGoalIndex).Object1Location = .GoalObj(i).Object1Location
                                .GoalObj(NewGoalIndex).ObjectType = .GoalObj(i).ObjectType
                                .GoalObj(NewGoalIndex).ParameterType = .GoalObj(i).ParameterType
                                .GoalObj(NewGoalIndex).Differential = .GoalObj(i).Differential
                                .GoalObj(NewGoalIndex).GoalOperator = .GoalObj(i).GoalOperator
                                .GoalObj(NewGoalIndex).GoalValue = .GoalObj(i).GoalValue
                                .GoalObj(NewGoalIndex).GoalValueUnits = .GoalObj(i).GoalValueUnits
                                .GoalObj(NewGoalIndex).GoalWeighting = .GoalObj(i).GoalWeighting
                                If .GoalObj(NewGoalIndex).Differential Then
                                    OldSecondTag = CInteger(.GoalObj(i).Object2Tag, NonNumeric)
                                    TheOtherEndIndex = OldSecondTag + IncrementValue
                                    TheOtherEndIndex = JctIndexFromTag(TheOtherEndIndex)
                                    If TheOtherEndIndex > 0 Then

                                        .GoalObj(NewGoalIndex).Object2Tag = OldSecondTag + IncrementValue
                                        .GoalObj(NewGoalIndex).Object2Location = .GoalObj(i).Object2Location
                                    Else
                                        .GoalObj(NewGoalIndex).Object2Tag = .GoalObj(i).Object2Tag
                                        .GoalObj(NewGoalIndex).Object2Location = .GoalObj(i).Object2Location
                                    End If
                                End If
                                Exit For
                            End If
                        Next j

                End Select
            Next i
        End With

    End Sub

End Class
