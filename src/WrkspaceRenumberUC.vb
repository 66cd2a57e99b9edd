' Records renumbering changes and commits them to undo history when the renumber panel closes.
' Callers report each change through AddTagChange as an object type, old tag and new tag, and
' ClearTagChanges empties the list. On close, renumber mode is switched off and, if anything
' changed, the list becomes one renumber undo set. Then the sizing panel is reloaded and its undo
' and redo history cleared. The next-number and increment boxes are kept to whole numbers from 1
' to 99999.
Partial Friend Class WrkspaceRenumberUC
    ''' <summary>
    ''' The list keeps tuples in the order they were added, and the close handler does not empty it.
    ''' It must be cleared before a new session, or old changes are submitted again.
    ''' </summary>
    Private TagChanges As New List(Of Tuple(Of UndoRedoMgr.actionObjTypeEnum, Integer, Integer))
    Friend Sub AddTagChange(ByVal ObjType As UndoRedoMgr.actionObjTypeEnum, ByVal OldTag As Integer, ByVal NewTag As Integer)
        TagChanges.Add(Tuple.Create(ObjType, OldTag, NewTag))
    End Sub
    Friend Sub ClearTagChanges()
        TagChanges.Clear()
    End Sub
    Private Sub BTN_CloseRenumber_Click(sender As Object, e As EventArgs) Handles BTN_CloseRenumber.Click
        Call COMPDATA.ModelChangeEffect(-1, False, False)
        Call FORMMDI.SetForRenumber(False)

        ' An undo set is recorded only if at least one tag changed, so closing without changes
        ' leaves the undo history untouched.
        If TagChanges.Count > 0 Then
            Call UndoRedoManager.AddAction_Renumber(TagChanges, UndoRedoMgr.ActionSetTypeEnum.actionSetRenumber)
            Call UndoRedoManager.FinalizeUndoSet(False)
            Call PRIMARY.ChangeMenus(1)

            Call FORMSizingPanel.ReloadActiveSizingPanel(SizingConfigPanelForm.WorkspaceSizingChangeEnum.workpaceRenumber)

            'clear any undos from sizing panel cuz renumbering may have changed things...
            Call UndoRedoManager.ClearUndoList(UndoRedoMgr.actionListArchetypeEnum.listArchetypeSizing)
            Call UndoRedoManager.ClearRedoList(UndoRedoMgr.actionListArchetypeEnum.listArchetypeSizing)

        End If

        Cursor.Current = System.Windows.Forms.Cursors.Default


    End Sub
    Private Sub TXT_NextNumber_KeyDown(sender As Object, e As KeyEventArgs) Handles TXT_NextNumber.KeyDown
        If IsNumeric(e.KeyValue) Then
        Else
            e.Handled = True
        End If
    End Sub
    Private Sub TXT_NextNumber_Leave(sender As Object, e As EventArgs) Handles TXT_NextNumber.Leave
        If TXT_NextNumber.Text.Length = 0 Then TXT_NextNumber.Text = "1"
    End Sub
    Private Sub TXT_NextNumber_TextChanged(sender As Object, e As EventArgs) Handles TXT_NextNumber.TextChanged
        With TXT_NextNumber
            ' Trimming digits from both ends leaves text only if a non-digit is present. For
            ' example, "1a2" trims to "a" and is rebuilt as "12". This also catches "1.5" or "-3",
            ' which IsNumeric accepts.
            If Not IsNumeric(.Text) OrElse .Text.Trim("0123456789".ToCharArray()).Length > 0 Then
                'strip all characters, leaving only characters which qualify as numerics
                Dim NumString As String = ""
                Dim Character As Char

                For Each Character In .Text
                    If IsNumeric(Character) Then NumString &= Character
                Next

                'if digits still not numeric, make textbox empty, else assign extracted digits
                If Not IsNumeric(NumString) Then
                    .Text = ""
                Else
                    .Text = NumString
                End If
            End If

            ' An empty box is allowed while typing; the Leave handler turns it back into "1".
            If .Text.Length = 0 Then
            Else
                ' CDbl is checked first so that a long digit string like "123456" is capped at
                ' 99999 before CInt could overflow. "0" or "000" becomes "1".
                If CDbl(.Text) > 99999 Then .Text = 99999
                If CInt(.Text) < 1 Then .Text = "1"
            End If
            ' Assigning Text resets the caret, so it is moved back to the end.
            .SelectionStart = .Text.Length
        End With
    End Sub
    Private Sub TXT_RenumberIncrement_KeyDown(sender As Object, e As KeyEventArgs) Handles TXT_RenumberIncrement.KeyDown
        If IsNumeric(e.KeyValue) Then
        Else
            e.Handled = True
        End If
    End Sub
    Private Sub TXT_RenumberIncrement_Leave(sender As Object, e As EventArgs) Handles TXT_RenumberIncrement.Leave
        If TXT_RenumberIncrement.Text.Length = 0 Then TXT_RenumberIncrement.Text = "1"
    End Sub
    ''' <summary>
    ''' Uses the same digit filtering and 1 to 99999 clamp as the next-number box, so changes to one
    ''' should be mirrored in the other.
    ''' </summary>
    Private Sub TXT_RenumberIncrement_TextChanged(sender As Object, e As EventArgs) Handles TXT_RenumberIncrement.TextChanged
        With TXT_RenumberIncrement
            If Not IsNumeric(.Text) OrElse .Text.Trim("0123456789".ToCharArray()).Length > 0 Then
                'strip all characters, leaving only characters which qualify as numerics
                Dim NumString As String = ""
                Dim Character As Char

                For Each Character In .Text
                    If IsNumeric(Character) Then NumString &= Character
                Next

                'if digits still not numeric, make textbox empty, else assign extracted digits
                If Not IsNumeric(NumString) Then
                    .Text = ""
                Else
                    .Text = NumString
                End If
            End If

            If .Text.Length = 0 Then
            Else
                If CDbl(.Text) > 99999 Then .Text = 99999
                If CInt(.Text) < 1 Then .Text = "1"
            End If
            .SelectionStart = .Text.Length
        End With
    End Sub
    Private Sub WrkspaceRenumberUC_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call SetFonts(Me)
    End Sub
End Class
