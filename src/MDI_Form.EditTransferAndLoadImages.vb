' Handles the main window's Edit, File and Developer menu commands, and fills the equation image
' list. Most handlers open a modal dialog and act only if the user confirms it. They then hand off
' to shared routines for the workspace, clipboard, results and output. Several Edit commands first
' check shared model state before showing any dialog: pipe and junction counts, the current
' selection, the access mode and the sizing mode. MNU_EditTransfer ends by updating the model
' status on every path that does not exit early.
Partial Friend Class MDI_Form
    Inherits System.Windows.Forms.Form

#Region "APS_ANS Edit Menu"
    Friend Sub MNU_EditDuplicateSpecial()
        Dim DupSpecialDlg As New DupSpecialForm

        ' The dialog is prepared before it is shown modally. The selection is duplicated only when
        ' the dialog returns OK.
        DupSpecialDlg.ShowDupSpecial()


        If (DupSpecialDlg.ShowDialog() = Windows.Forms.DialogResult.OK) Then

            ' Selection bounds are recomputed and copied before the cut or copy changes the
            ' workspace. LastCopySelectionBounds therefore describes the selection as it was.
            FORMWorkspace.DiagramWS.AFTBoundsCompute(True)
            LastCopySelectionBounds = FORMWorkspace.DiagramWS.AFTBoundsSelectedAll.Copy

            If (DupSpecialDlg.CHK_Increment.Checked) Then
                ' In increment mode the selection is cut, not copied. The dialog's original
                ' location is stored on the pre-paste object and used as the diagram centre, so
                ' the paste is placed relative to that point.
                WORKMOD.WorkspaceCut(False, True)
                WorkspacePrePasteObject.OriginalLocation = DupSpecialDlg.OrignalLocation
                FORMWorkspace.DiagramWS.AFTSetCenter(AFTDiagram.AFTSetCenterEnum.Point, DupSpecialDlg.OrignalLocation)
            Else
                WORKMOD.WorkspaceCopy()
            End If

            ' Both branches leave the data on the clipboard. The paste then uses no clip offset,
            ' so placement relies on the centre or bounds set above.
            MNU_EditPaste(ProcessClipStrOffsetEnum.none)

        End If

    End Sub

    Friend Sub MNU_EditGroupCreate()
        Dim GroupFORM As GroupManagerForm

        ' Indexes are counts of existing pipes and junctions. When both are zero, the manager is
        ' never opened.
        If (MaxPipeIndex + MaxJctIndex = 0) Then
            ShowMessage("There are no pipes or junctions for a group.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        GroupFORM = New GroupManagerForm
        ' The first argument is True here and False in MNU_EditGroupManager. That flag is the only
        ' difference between creating a group and opening the manager.
        GroupFORM.SetUpGroupManagerForm(True, -1)

        If (GroupFORM.DialogResult = Windows.Forms.DialogResult.OK) Then

        End If

    End Sub

    Friend Sub MNU_EditGroupManager()
        Dim GroupFORM As New GroupManagerForm
        GroupFORM.SetUpGroupManagerForm(False, -1)
    End Sub

    Friend Sub MNU_EditGroupSelect()
        Dim GroupFORM As New GroupSelectForm

        GroupFORM.ShowDialog(Me)

    End Sub

    Friend Sub MNU_EditSelectLinkedPipes()

        Optimization.SelectPipesInLinkGroup()

    End Sub

    Friend Sub MNU_EditSpecialConditions()

        Dim Cancel As Boolean

        ' Special conditions need at least one selected pipe or junction. With nothing selected,
        ' the handler treats it as a cancel and shows no message.
        If SelectedObjs.NumSelectedPipes + SelectedObjs.NumSelectedJcts > 0 Then
            Cancel = UserCancelCheck(False)
        Else
            Cancel = True
        End If

        If Not Cancel Then SetSelectedSpecial()

    End Sub

    Friend Sub MNU_EditTransfer()
        Dim i As Integer
        Dim GenOptions As GeneralOptionsForm
        Dim RetVal As DialogResult
        Dim Cancel As Boolean
        Dim ErrMsg As String

        ' There are three cases. Without GSC use access and with no active sizing mode, a Yes/No
        ' prompt is shown. With GSC use access and no active sizing mode, a three-way dialog is
        ' shown. In any other sizing mode, a dialog about transferring pipe sizes is shown.
        If (FORMMDI.gscAccess <> gscAccessEnum.gscAccessUse) And _
            ((FORMMDI.APS_ANS_SizingMode = aps_ans_sizingmodeEnum.aps_ans_sizingmodeNone) Or (FORMMDI.APS_ANS_SizingMode = aps_ans_sizingmodeEnum.aps_ans_sizingmodeUnavailable)) Then
            ErrMsg = "Save the current results as the new initial guesses?"

            RetVal = ShowMessage(ErrMsg, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

            If (RetVal = Windows.Forms.DialogResult.Yes) Then
                ' Choosing No skips the save, but execution still reaches SetModelStatus at the
                ' end.
                SaveResultsAsInitialGuess(False)
            End If

        ElseIf (FORMMDI.gscAccess = gscAccessEnum.gscAccessUse) And ((FORMMDI.APS_ANS_SizingMode = aps_ans_sizingmodeEnum.aps_ans_sizingmodeNone) Or (FORMMDI.APS_ANS_SizingMode = aps_ans_sizingmodeEnum.aps_ans_sizingmodeUnavailable)) Then
            GenOptions = New GeneralOptionsForm

            With GenOptions

                .Text = "Transfer Results Options"
                .ShowRemember = False
                .LBL_GeneralOptions.Text = "Transfer which data?"
                .NumOptions = 3
                .OPT_GeneralOptions_Option1.Text = "&Both GSC Variable Data and Calculated Results"
                .OPT_GeneralOptions_Option2.Text = "&GSC Variable Data Only"
                .OPT_GeneralOptions_Option3.Text = "&Calculated Results only"
                .OPT_GeneralOptions_Option1.Checked = True
                .ArrangeForm(False)
                .HelpID = 586

                RetVal = .ShowDialog

                If (RetVal <> Windows.Forms.DialogResult.OK) Then
                    Exit Sub
                End If

                ' OptChosen 0 or 1 transfers the GSC values, and 0 or 2 saves the results. For
                ' example, OptChosen = 1 runs the cancel check, then the transfer, then the output
                ' clearing, and skips the save.
                If (.OptChosen = 0) Or (.OptChosen = 1) Then
                    ' The cancel check happens before anything is written. Declining leaves both
                    ' the GSC values and the results untouched.
                    Cancel = UserCancelCheck(False)
                    If Cancel Then Exit Sub
                End If

                If (.OptChosen = 0) Or (.OptChosen = 1) Then
                    GSCManager.TransferSolverValuesToUser(False)
                End If

                If (.OptChosen = 0) Or (.OptChosen = 2) Then SaveResultsAsInitialGuess(False)

                If (.OptChosen = 0) Or (.OptChosen = 1) Then
                    ' Outputs are cleared only after a GSC transfer, because the transferred
                    ' inputs no longer match the displayed results.
                    ClearOutputWindows(False, True, False, Cancel, False)
                    If Cancel Then RetVal = Windows.Forms.DialogResult.Cancel
                End If

            End With

        Else
            GenOptions = New GeneralOptionsForm

            With GenOptions

                .Text = "Transfer Results Options"
                .ShowRemember = False
                .LBL_GeneralOptions.Text = "Transfer which data?"
                .NumOptions = 3
                .OPT_GeneralOptions_Option1.Text = "Both Calculated Pipe Sizes and Calculated Results"
                .OPT_GeneralOptions_Option2.Text = "Calculated Pipe Sizes Only"
                .OPT_GeneralOptions_Option3.Text = "Calculated Results only"

                ' The default option depends on the optimisation level. Level 5 preselects
                ' transferring both sizes and results, and any other level preselects results
                ' only.
                If (OptimizationData.OptimizeLevel = 5) Then
                    .OPT_GeneralOptions_Option1.Checked = True
                Else
                    .OPT_GeneralOptions_Option3.Checked = True
                End If

                .ArrangeForm(False)
                .HelpID = 586

                RetVal = .ShowDialog()

                If RetVal <> Windows.Forms.DialogResult.OK Then Exit Sub

                If (.OptChosen = 0) Or (.OptChosen = 1) Then

                    ' At level 4 the user must confirm before continuous diameters are applied.
                    ' Answering No exits before any pipe is changed and before SetModelStatus.
                    If (OptimizationData.OptimizeLevel = 4) Then
                        ErrMsg = "The current optimum is for continuous pipe sizes only. Are you sure you want to transfer the continuous pipe diameters?"

                        RetVal = ShowMessage(ErrMsg, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                        If RetVal = Windows.Forms.DialogResult.No Then Exit Sub
                    End If

                    ' Pipes are indexed from 1 to MaxPipeIndex. With no pipes the loop does
                    ' nothing.
                    For i = 1 To MaxPipeIndex
                        PipeObj(i).SetPipeSizeToOptimum(False)
                    Next

                End If

                If (.OptChosen = 0) Or (.OptChosen = 2) Then SaveResultsAsInitialGuess(False)

            End With

        End If

        ' Reached after every completed transfer path. Any Exit Sub above skips it.
        SetModelStatus(False, False, True)

    End Sub

#End Region

#Region "APS_ANS File Menu"
    Friend Sub MNU_FileExportPicture()
        PrintReport(ExportEnum.jpg)
    End Sub

    Friend Sub MNU_FileLoadBackgroundPicture()

        ' The model is marked unsaved before the branch runs. This happens even if the user then
        ' cancels the file dialog.
        ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput

        ' The command works as a toggle. If a background already exists, it is removed and no file
        ' is asked for.
        If (FORMWorkspace.BackgroundPictureExists) Then
            FORMWorkspace.BackgroundPicturePath = ""
            ShowMessage("Background image removed.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
        Else


            If DisplayOpenFileDialog("Load Picture", _
                 "Pictures (*.bmp;*.emf;*.gif;*.jpg;*.rle;*.wmf)|*.bmp;*.emf;*.gif;*.jpg;*.rle;*.wmf|Bitmap (*.bmp)|*.bmp|Enhanced Metafile(*.emf)|*.emf|GIF (*.gif)|*.gif|JPEG (*.jpg)|*.jpg|Run-length encoded (*.rle)|*.rle|Metafile (*.wmf)|*.wmf|All (*.*)|*.*", _
                 "*.*", "*.bmp;*.emf;*.gif;*.jpg;*.rle;*.wmf", Me, Nothing) = DialogResult.OK Then
                ' A non-zero Err.Number after an OK result is shown as an error, indented six
                ' spaces, and the background path is left unchanged.
                If (Err.Number <> 0) Then
                    Dim ErrMsg As New System.Text.StringBuilder

                    ErrMsg.AppendLine("The following error occurred while opening the file:")
                    ErrMsg.AppendLine()
                    ErrMsg.Append(" "c, 6).AppendLine(CMDialogErrorCheck(Err.Number))

                    ShowMessage(ErrMsg.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

                Else
                    ' The chosen file name is read back from the shared CMDialogOpen dialog.
                    FORMWorkspace.BackgroundPicturePath = CMDialogOpen.FileName
                End If
            End If
        End If

    End Sub

    Friend Sub MNU_FileSaveGraphAs()
        SaveGraphDialog()
    End Sub

    Friend Sub MNU_FileSaveOutputToFile()
        Dim PrintForm As PrintFormatForm

        ' The input form is refreshed before the print form is built, so the saved output reflects
        ' current input values.
        FORMInput.RefreshForm()

        PrintForm = New PrintFormatForm
        PrintForm.SetUpFormBeforeLoad()

        ' Only FormatType differs from MNU_FileSaveOutputToFileAs. The form is disposed once the
        ' modal dialog closes.
        PrintForm.FormatType = FormatOutputEnum.SaveText
        PrintForm.ShowDialog(Me)
        PrintForm.Dispose()

    End Sub

    Friend Sub MNU_FileSaveOutputToFileAs()
        Dim PrintForm As PrintFormatForm
        FORMInput.RefreshForm()

        PrintForm = New PrintFormatForm
        PrintForm.SetUpFormBeforeLoad()

        PrintForm.FormatType = FormatOutputEnum.SaveTextAs
        PrintForm.ShowDialog(Me)
        PrintForm.Dispose()

    End Sub

    Friend Sub MNU_FileSuperfile()
        SaveSuperfile()
    End Sub

#End Region

#Region "APS_ANS Developer Menu"
    Friend Sub MNU_Dev_EXEMode()
        ' The flag and the toolbar check are kept in step by setting the check from the new flag
        ' value.
        EXE_Mode = Not EXE_Mode

        FORMMenus.TB_DEVELOPER_EXEMODE.Checked = EXE_Mode
    End Sub

    Friend Sub MNU_DevErrorTrapping()
        ' The trapping state is held only in the toolbar button's Checked property, which this
        ' line toggles.
        FORMMenus.TB_DEVELOPER_SOLVERERRORTRAPPING.Checked = Not (FORMMenus.TB_DEVELOPER_SOLVERERRORTRAPPING.Checked)
    End Sub

#End Region

    Public Sub LoadImages()
        Try
            ' The list is cleared first so that repeated calls do not add the images twice. Each
            ' image's index in IML_Equations equals its position in this sequence, so inserting or
            ' reordering entries shifts every index that follows.
            IML_Equations.Clear()
            IML_Equations.Add(My.Resources.eqDH_Q)
            IML_Equations.Add(My.Resources.eqDH_Q)
            IML_Equations.Add(My.Resources.eqDP_Q)
            IML_Equations.Add(My.Resources.eqDH_M)
            IML_Equations.Add(My.Resources.eqDP_M)
            IML_Equations.Add(My.Resources.eqDH_V)
            IML_Equations.Add(My.Resources.eqDP_V)
            IML_Equations.Add(My.Resources.eqDH_R)
            IML_Equations.Add(My.Resources.eqDP_R)
            IML_Equations.Add(My.Resources.eqK_Q)
            IML_Equations.Add(My.Resources.eqK_M)
            IML_Equations.Add(My.Resources.eqK_V)
            IML_Equations.Add(My.Resources.eqK_R)
            IML_Equations.Add(My.Resources.eqNPSH_Q)
            IML_Equations.Add(My.Resources.eqNPSP_Q)
            IML_Equations.Add(My.Resources.eqNPSH_M)
            IML_Equations.Add(My.Resources.eqNPSP_M)
            IML_Equations.Add(My.Resources.eqNPSH_N)
            IML_Equations.Add(My.Resources.eqNPSP_N)
            IML_Equations.Add(My.Resources.eqEFF_Q)
            IML_Equations.Add(My.Resources.eqEFF_M)
            IML_Equations.Add(My.Resources.eqPOWER_Q)
            IML_Equations.Add(My.Resources.eqPOWER_M)
            IML_Equations.Add(My.Resources.eqNPSHR_N)
            IML_Equations.Add(My.Resources.eqNPSPR_N)
            IML_Equations.Add(My.Resources.eqRHO_T)
            IML_Equations.Add(My.Resources.eqMU_T)
            IML_Equations.Add(My.Resources.eqCP_T)
            IML_Equations.Add(My.Resources.eqK_T)
            IML_Equations.Add(My.Resources.eqPV_T)
            IML_Equations.Add(My.Resources.eqRHO_S)
            IML_Equations.Add(My.Resources.eqMu_s)
            IML_Equations.Add(My.Resources.eqXY_DH_Q)
            IML_Equations.Add(My.Resources.eqXY_DP_Q)
            IML_Equations.Add(My.Resources.eqXY_DH_M)
            IML_Equations.Add(My.Resources.eqXY_DP_M)
            IML_Equations.Add(My.Resources.eqXY_DH_V)
            IML_Equations.Add(My.Resources.eqXY_DP_V)
            IML_Equations.Add(My.Resources.eqXY_DH_R)
            IML_Equations.Add(My.Resources.eqXY_DP_R)
            IML_Equations.Add(My.Resources.eqXY_NPSH_Q)
            IML_Equations.Add(My.Resources.eqXY_NPSP_Q)
            IML_Equations.Add(My.Resources.eqXY_NPSH_M)
            IML_Equations.Add(My.Resources.eqXY_NPSP_M)
            IML_Equations.Add(My.Resources.eqXY_EFF_Q)
            IML_Equations.Add(My.Resources.eqXY_EFF_M)
            IML_Equations.Add(My.Resources.eqQR_Q)
            IML_Equations.Add(My.Resources.eqQR_M)
            IML_Equations.Add(My.Resources.eqCV_H)
            IML_Equations.Add(My.Resources.eqCV_P)
            IML_Equations.Add(My.Resources.eqXY_CV_H)
            IML_Equations.Add(My.Resources.eqXY_CV_P)
            IML_Equations.Add(My.Resources.Eqn_Kv_dH)
            IML_Equations.Add(My.Resources.Eqn_Kv_dP)
            IML_Equations.Add(My.Resources.Eqn_Kv_f_dH)
            IML_Equations.Add(My.Resources.Eqn_Kv_f_dP)
        Catch ex As Exception
            ' One failing resource stops the remaining additions. Earlier images stay in the list
            ' and the error is only logged.
            WriteLog(ex)
        End Try
    End Sub
    Public Sub ShowMainForms()
    End Sub


End Class
