' A dialog that takes one line of text in TXT_Name and closes with DialogResult OK only when that
' text passes every enabled check; Cancel closes it with DialogResult Cancel. Callers choose the
' checks by setting the four Friend fields before showing the form. When OK is pressed, the checks
' run in this order: forbidden characters, blank input, the rule against numeric-only names, then
' the numeric-only and positive-number rules.
Partial Friend Class NameForm

    ''' <summary>
    ''' Each character here is tested on its own; an empty string rejects nothing.
    ''' </summary>
    Friend CharsNotAllowed As String = ""
    Friend DontAllowOnlyNumericNames As Boolean = False
    Friend OnlyNumericData As Boolean = False
    Friend OnlyPositiveNoneZero As Boolean = False

    ''' <summary>
    ''' Shows the phone and location fields, hides chkOption, relabels the form, then calls
    ''' SetFormHeight again, as Load does.
    ''' </summary>
    Friend Sub ShowContactForm_DEAD(ByRef LocalParentForm As Form)
        If EXE_Mode Then On Error Resume Next 'This procedure fails when run in F5 mode in Visual Studio
        LBL_Phone.Visible = True
        TXT_Phone.Visible = True
        LBL_Location.Visible = True
        TXT_Location.Visible = True
        chkOption.Visible = False
        Me.Text = AFTAppName & " User Log Contact Information"
        LBL_Header.Text = "Contact &Name"
        SetFormHeight(Me, pnlOK, 10)
    End Sub

    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
        If EXE_Mode Then On Error Resume Next
        Dim j As Integer
        ' The first forbidden character found stops the check. The message lists the whole set, so
        ' with "/\" the entry "a/b" reports both characters.
        For j = 0 To CharsNotAllowed.Length - 1
            If TXT_Name.Text.Contains(CharsNotAllowed(j)) Then
                ShowMessage("The name cannot contain any of the following characters: " & CharsNotAllowed, , , Me)
                Exit Sub
            End If
        Next

        If String.IsNullOrWhiteSpace(TXT_Name.Text) Then
            If Me.OnlyNumericData Then
                ShowMessage("No number was entered.", , , Me)
            Else
                ShowMessage("No name was entered.", , , Me)
            End If
            Exit Sub
        ElseIf DontAllowOnlyNumericNames Then
            Dim tmpVal As Single
            If Single.TryParse(TXT_Name.Text.Trim, tmpVal) Then
                ShowMessage("The name cannot be only numeric.", , , Me)
                Exit Sub
            End If
        End If

        If OnlyNumericData Then
            Dim tmpVal As Single
            If Not Single.TryParse(TXT_Name.Text.Trim, tmpVal) Then
                ShowMessage("Only numeric data can be entered.", , , Me)
                Exit Sub
            Else
                ' This check applies only when OnlyNumericData is set: "0" and "-1" are rejected,
                ' and "0.5" is accepted.
                If OnlyPositiveNoneZero Then
                    Dim tmpVal1 As Single
                    tmpVal1 = CSingle(TXT_Name.Text.Trim)
                    If tmpVal1 <= 0 Then
                        ShowMessage("Only positive numbers can be entered.", , , Me)
                        Exit Sub
                    End If
                End If
            End If
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub NameForm_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        'Select the location to be changed
        With TXT_Name
            ' The text is selected even when the box cannot take focus, so typing replaces the old
            ' value.
            If .Enabled And .Visible Then .Focus()
            .SelectionStart = 0
            .SelectionLength = .Text.Length
        End With
    End Sub
    Private Sub NameForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        If eventArgs.Modifiers = Keys.Control And eventArgs.KeyCode = Keys.K Then
        End If
    End Sub
    Private Sub NameForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        SetFonts(Me)
        SetFormHeight(Me, pnlOK, 10)
    End Sub

End Class
