' Shows a progress bar, a percentage label and an info line for a long job that the caller drives.
' The caller calls SetUpProgressBarForm first, then UpdateProgressBar with a running count, and
' may call UpdateInfoLabelText or ChangeProgressBarMaxValue between stages. Updates call
' Application.DoEvents so the form repaints and Cancel can be clicked mid-job; Cancelled is set
' only after the user confirms, and the caller must poll it.
Partial Friend Class ProgressBarForm

    Friend Property Cancelled As Boolean = False

    Private Sub ProgressBarForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        CommonControls.SetFormStyles(Me, MYFORMSTYLEENUM.FS_SPECIAL)
        CommonControls.SetFonts(Me)

        'Need to set this here to prevent the percentage text back colour being Control Light, which doesn't look good.
        LBL_PercentageText.BackColor = Color.Transparent
        LBL_PercentageText.ForeColor = Color.Black

    End Sub


    Friend Sub SetUpProgressBarForm(ByVal FormTitle As String, ByVal InitialInfoLabelText As String, Optional ByVal ProgressBarMaxValue As Integer = 100, Optional ByVal CancelEnabled As Boolean = False)

        Me.Text = FormTitle
        LBL_InfoText.Text = InitialInfoLabelText
        ProgBar.Maximum = ProgressBarMaxValue
        ProgBar.Value = 0
        ProgBar.Enabled = True

        ' When cancelling is not offered, the button is disabled and the form is shortened to a
        ' fixed height of 139.
        If Not CancelEnabled Then
            BTN_Cancel.Enabled = False
            Me.Height = 139
        End If

    End Sub


    Friend Sub ResetProgressBar()

        ProgBar.Value = 0
        LBL_PercentageText.Text = "0%"
        LBL_PercentageText.Invalidate()
        ProgBar.Invalidate()
        LBL_PercentageText.Update()
        ProgBar.Update()
        Application.DoEvents()

    End Sub


    Friend Sub UpdateInfoLabelText(ByVal InfoLabelText As String)

        LBL_InfoText.Text = InfoLabelText
        LBL_InfoText.Left = (Me.Width / 2) - ProgBar.Left - (LBL_InfoText.Width / 2)
        Application.DoEvents()

    End Sub

    Friend Sub ChangeProgressBarMaxValue(ByVal MaximumValue As Double)

        ProgBar.Maximum = MaximumValue
        ResetProgressBar()

    End Sub


    Friend Sub UpdateProgressBar(ByVal CurrentNumberProcessed As Integer)

        ' Int truncates, so with Maximum 400 a count of 3 gives 0% and a count of 4 gives 1%; the
        ' bar and label change only when the whole percentage rises, which limits repaints and
        ' DoEvents calls, and a count below the current value is ignored.
        Dim PercentageComplete As Integer = Int(CurrentNumberProcessed / ProgBar.Maximum * 100)
        Dim PreviousPercentageComplete As Integer = Int(ProgBar.Value / ProgBar.Maximum * 100)

        If PercentageComplete > PreviousPercentageComplete Then
            ProgBar.Value = CurrentNumberProcessed
            LBL_PercentageText.Text = PercentageComplete.ToString + "%"
            LBL_PercentageText.Invalidate()
            ProgBar.Invalidate()
            LBL_PercentageText.Update()
            ProgBar.Update()
            Application.DoEvents()
        End If

    End Sub

    Private Sub BTN_Cancel_Click(sender As Object, e As EventArgs) Handles BTN_Cancel.Click

        Dim Result As DialogResult = COMMON.ShowMessage("Cancelling the import process will clear all progress and remove imported components from the workspace. Do you want to continue?", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

        If Result = Windows.Forms.DialogResult.Yes Then
            Cancelled = True
            Me.Close()
        End If

    End Sub

End Class
