Option Compare Text

Partial Module GRAPHICS

    ''' <summary>
    ''' Clears the results of the last run from the output window and the visual report built on
    ''' them.
    ''' SuppressMessage: no question is asked (a run clearing its own old output).
    ''' ClearMessages: the warning and design alert indicators of the output window are reset too.
    ''' AskUser: when there is output and the Confirm Clear Output preference is on, the user is
    ''' asked first; a No returns UserCancel True and nothing is cleared.
    ''' ClearDependentWindows: the graphs are cleared as well (ClearOutputDependentWindows).
    ''' </summary>
    Friend Sub ClearOutputWindows(Optional ByVal SuppressMessage As Boolean = False, Optional ByVal ClearMessages As Boolean = False, Optional ByVal AskUser As Boolean = False, Optional ByRef UserCancel As Boolean = False, Optional ByVal ClearDependentWindows As Boolean = False)
        Dim Msg As String

        If EXE_Mode Then On Error Resume Next

        UserCancel = False

        If OutputData.IsThereOutput <> 0 And AskUser And Not SuppressMessage Then
            If GeneralPref.ConfirmClearOutput <> 0 Then
                Msg = "This change will clear the current output. Do you want to continue?"
                If ShowMessage(Msg, MessageBoxButtons.YesNo, MessageBoxIcon.Question, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing) <> DialogResult.Yes Then
                    UserCancel = True
                    Exit Sub
                End If
            End If
        End If

        OutputData.IsThereOutput = False

        If FORMOutput IsNot Nothing Then
            FORMOutput.ClearFormOutputCtrls(0)
            If ClearMessages Then FORMOutput.ClearWarningLevel()
        End If
        Call ClearVR()

        If ClearDependentWindows Then
            Call ClearOutputDependentWindows()
        End If

    End Sub

    ''' <summary>
    ''' Asked before an edit of the model. When there is output and the Confirm Clear Output
    ''' preference is on, the user is told the output will be cleared; True (also returned in
    ''' Cancel) means the user declined and the edit must not be made.
    ''' </summary>
    Friend Function UserCancelCheck(Optional ByRef Cancel As Boolean = False) As Boolean
        Dim Msg As String

        Cancel = False
        If OutputData.IsThereOutput <> 0 And GeneralPref.ConfirmClearOutput <> 0 And Not SuppressClearOutput Then
            Msg = "Changing the model will clear the current output. Do you want to continue?"
            If ShowMessage(Msg, MessageBoxButtons.YesNo, MessageBoxIcon.Question, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing) <> DialogResult.Yes Then
                Cancel = True
            End If
        End If
        Return Cancel
    End Function

    ''' <summary>
    ''' Edit ▸ Delete in the visual report: a selected annotation that belongs to the visual report
    ''' is deleted; a workspace annotation shown on the report is only taken off the report.
    ''' </summary>
    Friend Sub VRAnnotationDelete()
        Dim Index As Integer

        If EXE_Mode Then On Error Resume Next

        For Index = AnnotationMgr.NumAnnotations To 1 Step -1
            With AnnotationMgr(Index)
                If .Selected And .IsShownOnVR Then
                    ' Owner form 2 is the visual report, 1 the workspace.
                    If .OwnerForm = 2 Then
                        AnnotationMgr.SwitchAndDeleteAnnotation(Index)
                    Else
                        .Selected = False
                        .ShowOnVR = 0
                    End If
                End If
            End With
        Next Index

        ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput
        If FORMVisual IsNot Nothing Then FORMVisual.Invalidate(True)

    End Sub

    ''' <summary>
    ''' Empties the visual report: its drawing, undo history, background picture and time slider
    ''' go, until DisplayVisualReport builds it again.
    ''' </summary>
    Friend Sub ClearVR()
        If EXE_Mode Then On Error Resume Next
        If FORMVisual Is Nothing Then Exit Sub

        FORMVisual.DiagramVR.Document.Clear()
        FORMVisual.DiagramVR.Document.UndoManager.Clear()
        FORMVisual.DiagramVR.BackgroundImage = Nothing
        FORMVisual.PIC_TimeStep.Visible = False
        FORMVisual.DiagramVR.Invalidate()
        FORMVisual.ContentExists = False
    End Sub

End Module
