' A dialog collects a duct width range and a height range, each as maximum, minimum and increment,
' plus a unit choice from a combo box. OK closes the form with an OK result only when DataOK
' accepts the entries. DataOK first requires all six boxes to be numeric, then runs the
' single-field magnitude checks in a fixed order, then applies cross-field rules. On any rule
' failure it shows one message and moves focus to the box at fault. Cancel closes with a Cancel
' result and checks nothing.
Imports System.Text

Partial Friend Class DuctSizeForm
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub DuctSizeForm_Activated(ByVal sender As Object,
                                       ByVal e As System.EventArgs
                                       ) Handles Me.Activated
        ' Focus is only moved when the box can take it. Each time the form is activated, the user
        ' starts on the maximum width box.
        With TXT_MaxWidth
            If .Visible And .Enabled Then .Focus()
        End With 'TXT_MaxWidth
    End Sub

    Private Sub DuctSizeForm_Load(ByVal sender As Object,
                                  ByVal e As System.EventArgs
                                  ) Handles Me.Load

        'Initialize.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        SetFonts(Me)
        ' The units combo box is handed to UNITS.Load_Diameter_Units for its list, so it is filled
        ' before the user first sees the form.
        Call UNITS.Load_Diameter_Units(CMB_Units)
    End Sub

    Private Function DataOK() As Boolean
        'DESCRIPTION:   Return True if data passes edit checks.

        'LOCALS:        b - True = data failed a check.

        Dim strError As New StringBuilder

        Dim b As Boolean = False

        ' Empty or non-numeric text fails here, and the method returns at once. Every CSingle
        ' conversion below relies on this check having passed.
        If IsNumeric(TXT_MaxWidth.Text) And
           IsNumeric(TXT_MinWidth.Text) And
           IsNumeric(TXT_IncrWidth.Text) And
           IsNumeric(TXT_MaxHeight.Text) And
           IsNumeric(TXT_MinHeight.Text) And
           IsNumeric(TXT_IncrHeight.Text) Then
        Else
            b = True
            strError.Append("All fields must have valid numeric values.")
            ShowMessage(strError.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Return False
        End If

        ' b goes to every magnitude check. Each later check runs only while b is still False, so
        ' only the first failing field in the order max width, min width, width increment, max
        ' height, min height, height increment gets checked against its limits.
        CheckParameterMagnitude(TXT_MaxWidth, "Maximum Width", 0, magnitudeValueTypeEnum.Exclusive, 1, magnitudeValueTypeEnum.NoLimit, b, False)
        If Not b Then
            CheckParameterMagnitude(TXT_MinWidth, "Minimum Width", 0, magnitudeValueTypeEnum.Exclusive, 1, magnitudeValueTypeEnum.NoLimit, b, False)
        End If
        If Not b Then
            ' The increment may be zero, and it may be as large as the maximum width, with both
            ' ends inclusive. For example, a maximum width of 24 with an increment of 30 is
            ' rejected. Zero is allowed here because the rules below decide whether zero is
            ' acceptable.
            CheckParameterMagnitude(TXT_IncrWidth, "Width Increment", 0, magnitudeValueTypeEnum.Inclusive, CSingle(TXT_MaxWidth.Text, False, False), magnitudeValueTypeEnum.Inclusive, b, False)
        End If
        If Not b Then
            CheckParameterMagnitude(TXT_MaxHeight, "Maximum Height", 0, magnitudeValueTypeEnum.Exclusive, 1, magnitudeValueTypeEnum.NoLimit, b, False)
        End If
        If Not b Then
            CheckParameterMagnitude(TXT_MinHeight, "Minimum Height", 0, magnitudeValueTypeEnum.Exclusive, 1, magnitudeValueTypeEnum.NoLimit, b, False)
        End If
        If Not b Then
            CheckParameterMagnitude(TXT_IncrHeight, "Height Increment", 0, magnitudeValueTypeEnum.Inclusive, CSingle(TXT_MaxHeight.Text, False, False), magnitudeValueTypeEnum.Inclusive, b, False)
        End If

        If Not b Then
            ' The cross-field rules form one ElseIf chain. Only the first rule that fails is
            ' reported and focused.
            If (CSingle(TXT_MaxWidth.Text, False, False) < CSingle(TXT_MinWidth.Text, False, False)) Then
                strError.Append("Maximum width must be greater than or equal to the minimum width.")
                b = True
                With TXT_MaxWidth
                    If .Visible And .Enabled Then .Focus()
                End With 'TXT_MaxWidth
            ElseIf (CSingle(TXT_MaxHeight.Text, False, False) < CSingle(TXT_MinHeight.Text, False, False)) Then
                strError.Append("Maximum height must be greater than or equal to the minimum height.")
                b = True
                With TXT_MaxHeight
                    If .Visible And .Enabled Then .Focus()
                End With 'TXT_MaxHeight
            ElseIf (TXT_MaxWidth.Text <> TXT_MinWidth.Text) And
                   TXT_IncrWidth.Text = "0" Then
                'Width is a factor, but there is no increment.
                strError.Append("Width increment must be greater than zero " &
                                "if maximum and minimum duct width are different.")
                ' The range test and the zero test compare the box text, not numbers. This branch
                ' is taken only when the increment text is exactly "0".
                b = True
                With TXT_IncrWidth
                    If .Visible And .Enabled Then .Focus()
                End With 'TXT_IncrWidth
            ElseIf (TXT_MaxHeight.Text <> TXT_MinHeight.Text) And
                   TXT_IncrHeight.Text = "0" Then
                'Height is a factor, but there is no increment.
                strError.Append("Height increment must be greater than zero " &
                                "if maximum and minimum duct height are different.")
                b = True
                With TXT_IncrHeight
                    If .Visible And .Enabled Then .Focus()
                End With 'TXT_IncrHeight
            ElseIf (TXT_MaxHeight.Text = TXT_MinHeight.Text) And
                   1.00001 * CSingle(TXT_MinWidth.Text, False, False) < CSingle(TXT_MinHeight.Text, False, False) Then
                'Maximum and minimum heights are the same, but the minimum width is
                'less than the height (can't get the certain ducts).
                strError.AppendLine("If the maximum and minimum height are the same, " &
                                    "the minimum width must be greater than or equal to the minimum height.")
                ' This branch runs when the height is fixed and the minimum width is below the
                ' minimum height. The 1.00001 factor allows for rounding. For example, widths 10
                ' and 10 give 10.0001 < 10, which is false, so the check passes. Width 9 against
                ' height 10 gives 9.00009 < 10, which is true, so the check fails.
                strError.AppendLine()
                strError.Append("Suggest using ").Append(TXT_MinHeight.Text).AppendLine(" for the minimum width.")
                b = True
                With TXT_MinWidth
                    If .Visible And .Enabled Then .Focus()
                End With 'TXT_MinWidth
            ElseIf (TXT_MaxWidth.Text = TXT_MinWidth.Text) And
                   (1.00001 * CSingle(TXT_MinHeight.Text, False, False) < CSingle(TXT_MinWidth.Text, False, False)) Then
                'Maximum and minimum widths are the same, but the minimum height is
                'less than the width (can't get the certain ducts).
                strError.AppendLine("If maximum and minimum width are the same, " &
                                    "the minimum height must be greater than or equal to the minimum width.")
                ' This mirrors the fixed-height rule with width and height swapped. The suggested
                ' value is the minimum width text as typed.
                strError.AppendLine()
                strError.Append("Suggest using ").Append(TXT_MinWidth.Text).AppendLine(" for the minimum height.")
                b = True
                With TXT_MinHeight
                    If .Visible And .Enabled Then .Focus()
                End With 'TXT_MinHeight
            End If

            ' strError is still empty when the only failure came from a magnitude check. In that
            ' case no second message is shown here.
            If Not String.IsNullOrEmpty(strError.ToString) Then
                ShowMessage(strError.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            End If
        End If

        ' b is True after any failure, so the result is True only when every check passed.
        Return Not b
    End Function

    Private Sub BTN_OK_Click(ByVal sender As Object,
                             ByVal e As System.EventArgs
                             ) Handles BTN_OK.Click
        'DESCRIPTION:   Close the form.

        If DataOK() Then
            ' DialogResult is set before Close so that the code which opened the dialog can read
            ' OK.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub BTN_Cancel_Click(ByVal sender As Object,
                                 ByVal e As System.EventArgs
                                 ) Handles BTN_Cancel.Click
        'DESCRIPTION:   Close the form.

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        ' The result is Cancel whatever the boxes hold, since no validation runs on this path.
        Me.Close()
    End Sub
End Class
