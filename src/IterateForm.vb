Option Strict Off
Option Explicit On

''' <summary>
''' The Solution Progress window. Shown modally by StartSolver, it runs the solver once it is on
''' screen; the solver writes its progress into the form's boxes and reads Paused and Cancelled.
''' When the run ends the view buttons pick the window to show next (ActiveFrm).
''' </summary>
Partial Friend Class IterateForm
    Inherits System.Windows.Forms.Form

    ''' <summary>Set by Pause; the solver waits while it is True.</summary>
    Friend Paused As Boolean
    ''' <summary>Set by Cancel; the solver stops at its next check.</summary>
    Friend Cancelled As Boolean
    ''' <summary>The primary window to show when the form closes.</summary>
    Friend ActiveFrm As Form
    ''' <summary>When True, TIM_Auto closes the form after the time given to StartTimer.</summary>
    Friend UseTimer As Boolean

    Private Running As Boolean
    Private Started As Boolean

    Friend ReadOnly Property Minimized As Boolean
        Get
            Return Me.WindowState = FormWindowState.Minimized
        End Get
    End Property

    ''' <summary>
    ''' Closes the form by itself after Seconds, as after a run whose output goes to a printer or
    ''' file, or in batch mode.
    ''' </summary>
    Friend Sub StartTimer(ByVal Seconds As Integer)
        If Seconds < 1 Then Seconds = 1
        TIM_Auto.Interval = Seconds * 1000
        TIM_Auto.Enabled = True
    End Sub

    Private Sub IterateForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetFonts(Me)
    End Sub

    ''' <summary>
    ''' Starts the run once the window is on screen, so the solver's progress can be seen.
    ''' </summary>
    Private Sub IterateForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        If Started Then Exit Sub
        Started = True

        Running = True
        Try
            RunSolver(runsolverEnum.runsolverNewRun)
        Finally
            Running = False
        End Try

        ' RunSolver may have closed the form itself after an error.
        If Me.IsDisposed Then Exit Sub

        BTN_Pause.Enabled = False
        If Cancelled Then
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
        End If
    End Sub

    Private Sub BTN_Pause_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Pause.Click
        Paused = Not Paused
        If Paused Then
            BTN_Pause.Text = "Resume"
        Else
            BTN_Pause.Text = "Pause"
        End If
    End Sub

    Private Sub BTN_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Cancel.Click
        Cancelled = True
        Paused = False
        If Not Running Then
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
        End If
    End Sub

    Private Sub BTN_ViewOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ViewOutput.Click
        CloseAndShow(FORMOutput)
    End Sub

    Private Sub BTN_ViewVisualResults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ViewVisualResults.Click
        CloseAndShow(FORMVisual)
    End Sub

    Private Sub BTN_ViewGraphs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ViewGraphs.Click
        CloseAndShow(FormGraphTabber)
    End Sub

    Private Sub CloseAndShow(ByVal NextForm As Form)
        If Running Then Exit Sub
        If NextForm IsNot Nothing Then ActiveFrm = NextForm
        TIM_Auto.Enabled = False
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub TIM_Auto_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TIM_Auto.Tick
        TIM_Auto.Enabled = False
        If UseTimer And Not Running And Not Me.IsDisposed Then
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Closing the window while the solver runs cancels the run.
    ''' </summary>
    Private Sub IterateForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Running Then
            Cancelled = True
            Paused = False
        End If
    End Sub

End Class
