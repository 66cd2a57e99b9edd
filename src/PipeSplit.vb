' Runs a dialog for choosing where to split a pipe of known length into lengths A and B. Callers
' call Setup_Form first to store the total length and units, then read GetNewLength and cancelFlag
' after the dialog closes. The track bar and text box A each update the other controls, and both
' work from the stored pipeLengthTotal.
Option Strict On
Partial Friend Class PipeSplit
    Private pipeLengthTotal As Single
    Private lengthUnits As String

    ''' <summary>
    ''' Stays -1 unless Cancel sets it to 1, because OK closes without touching it, which lets
    ''' callers tell the two exits apart.
    ''' </summary>
    Friend cancelFlag As Integer = -1
    Private Sub BTN_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Cancel.Click
        cancelFlag = 1
        Me.Close()
    End Sub

    Private Sub BTN_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_OK.Click
        Dim VarALength As Single
        Dim VarBLength As Single
        Dim errMsg As String
        'Check that lengths exist
        If Single.TryParse(Me.TXT_PercentageA.Text, VarALength) = False Or Single.TryParse(Me.TXT_PercentageB.Text, VarBLength) = False Then
            errMsg = "Please enter a valid length for Pipe A."
            COMMON.ShowMessage(errMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Me.TXT_PercentageA.Text = ""
            Me.TXT_PercentageA.Focus()
            Exit Sub
        End If
        'Can't split at either end
        If VarALength = 0 Or VarBLength = 0 Then
            errMsg = "Cannot split pipe at 0 " & lengthUnits & "."
            COMMON.ShowMessage(errMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        Me.Close()
    End Sub

    Private Sub TRB_PipePercentage_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles TRB_PipePercentage.Scroll
        ' The value is read as a percentage. For example, with a total of 10 and a value of 37, A
        ' = Floor(3.7) = 3 and B = Floor(10 - 3) = 7.
        Me.TXT_PercentageA.Text = Math.Floor(TRB_PipePercentage.Value / 100 * pipeLengthTotal).ToString
        Me.TXT_PercentageB.Text = Math.Floor(pipeLengthTotal - System.Convert.ToSingle(TXT_PercentageA.Text)).ToString
    End Sub
    Private Sub PipeSplit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CommonControls.SetFonts(Me)
        Me.OPT_PipeA.Checked = True
        Me.TRB_PipePercentage.Focus()

    End Sub
    Friend Sub Setup_Form(pipeLength As Single, pipeUnits As String, pipeLosses As Single)
        If pipeUnits = "None" Then pipeUnits = ""
        Me.LBL_PipeEnd.Text = pipeLength.ToString & " " & pipeUnits
        ' Floor for A and Ceiling for B let an odd total split into whole parts, so 7 gives 3 and
        ' 4.
        Me.TXT_PercentageA.Text = Math.Floor(pipeLength * 0.5).ToString
        TXT_PercentageB.Text = Math.Ceiling(pipeLength - (pipeLength * 0.5)).ToString
        pipeLengthTotal = pipeLength
        lengthUnits = pipeUnits
        ' Moves the label left so its right edge sits 15 pixels inside the group box's client
        ' area.
        Me.LBL_PipeEnd.Left -= (Me.LBL_PipeEnd.Right - Me.GroupBox1.ClientRectangle.Right) + 15
        ' With no losses to share, the A/B choice is disabled.
        If pipeLosses = 0 Then
            OPT_PipeA.Enabled = False
            OPT_PipeB.Enabled = False
        End If
    End Sub
    Private Sub TXT_PercentageA_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_PercentageA.TextChanged
        If Me.TXT_PercentageA.Text <> "" Then
            If IsNumeric(Me.TXT_PercentageA.Text) = False Or pipeLengthTotal = 0 Then Exit Sub
            ' An out-of-range A is replaced by the total minus B. The assignment raises this
            ' handler again with the corrected value.
            If Convert.ToSingle(Me.TXT_PercentageA.Text) < 0 Or Convert.ToSingle(Me.TXT_PercentageA.Text) > (pipeLengthTotal) Then 'use Me.TXT_PercentageA.text
                If Me.TXT_PercentageB.Text <> "" Then
                    Me.TXT_PercentageA.Text = Math.Floor((pipeLengthTotal) - Convert.ToSingle(Me.TXT_PercentageB.Text)).ToString  'use me.txt_percentageb.text
                End If
            Else
                ' B takes the unfloored remainder, while the track bar gets the floored
                ' percentage, so A = 3 of 8 sets 37.
                Me.TXT_PercentageB.Text = ((pipeLengthTotal) - Convert.ToSingle(Me.TXT_PercentageA.Text)).ToString
                If pipeLengthTotal = 0 Then
                    Me.TRB_PipePercentage.Value = 50
                Else
                    Me.TRB_PipePercentage.Value = CInt(Math.Floor(Convert.ToSingle(Me.TXT_PercentageA.Text) / pipeLengthTotal * 100))
                End If

            End If
        End If
    End Sub
    Friend Function GetNewLength() As Single
        ' Returns length A only. Convert.ToSingle throws if the box does not hold a number.
        Dim Length As Single = Convert.ToSingle(TXT_PercentageA.Text)
        Return Length
    End Function
End Class
