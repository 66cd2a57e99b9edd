' Enables or disables every control inside a container, descending into group boxes, panels and
' tab pages, and restyles combo boxes, text boxes and grids along the way.
' EnableControlsInContainer drives the walk: it sets Enabled on each child, then passes combo
' boxes to EnableComboBox, text boxes to EnableTextBox and grids to EnableGrid, which handle
' colours, cursors and text. ClearText and ChangeOnlyIfDifferent are passed unchanged into every
' recursive call, so one call governs the whole nested tree.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic

Partial Module CommonControls
    Friend Sub EnableControlsInContainer(ByRef SourceForm As Form, ByRef SourceContainer As Object, ByVal ActionFlag As Boolean, Optional ByRef ChangeOnlyIfDifferent As Boolean = False, Optional ByRef ClearText As Boolean = True)

        Dim i As Integer
        Dim chk As CheckBox
        Dim ObjControl As Control


        ' With ChangeOnlyIfDifferent set, a container already in the requested state is left
        ' untouched along with all its children; for example, a disabled panel asked to disable
        ' again returns at once.
        If ChangeOnlyIfDifferent And ActionFlag = SourceContainer.Enabled Then Exit Sub

        For i = 0 To SourceContainer.Controls.Count - 1
            SourceContainer.Controls(i).Enabled = ActionFlag

            If TypeOf SourceContainer.Controls(i) Is CheckBox Then
                ' The group's own checkbox, tagged "RENVEVIACheckedGroupBox", is remembered rather than
                ' cleared. Every other checkbox is unchecked, whether enabling or disabling.
                If (CType(SourceContainer.Controls(i), CheckBox).Tag IsNot Nothing) AndAlso CType(SourceContainer.Controls(i), CheckBox).Tag.ToString = "RENVEVIACheckedGroupBox" Then
                    ' Only the last tagged checkbox found here is kept, and it is used after the
                    ' loop.
                    chk = CType(SourceContainer.Controls(i), CheckBox)
                Else
                    SourceContainer.Controls(i).CheckState = CheckState.Unchecked 'Coerce back to unchecked
                End If
            ElseIf TypeOf SourceContainer.Controls(i) Is AFTComboBox Then
                EnableComboBox(SourceContainer.Controls(i), ActionFlag, False) 'Enabling or disabling, so update background and cursor only
            ElseIf TypeOf SourceContainer.Controls(i) Is TextBox Then
                EnableTextBox(SourceContainer.Controls(i), ActionFlag, False, ClearText) 'Enabling or disabling, so update background and cursor only
            ElseIf TypeOf SourceContainer.Controls(i) Is GroupBox Then
                EnableControlsInContainer(SourceForm, SourceContainer.Controls(i), ActionFlag, ChangeOnlyIfDifferent, ClearText) 'Recursive call to force disable of user groupbox
            ElseIf TypeOf SourceContainer.Controls(i) Is Panel Then
                EnableControlsInContainer(SourceForm, SourceContainer.Controls(i), ActionFlag, ChangeOnlyIfDifferent, ClearText) 'Recursive call to force disable of panel
            ElseIf TypeOf SourceContainer.Controls(i) Is RENVEVIATabControl Or TypeOf SourceContainer.Controls(i) Is DevExpress.XtraTab.XtraTabControl Then
                ' Both tab control kinds are walked through the XtraTabControl cast, and each tab
                ' page is treated as a container of its own.
                For Each ObjControl In CType(SourceContainer.Controls(i), DevExpress.XtraTab.XtraTabControl).TabPages
                    EnableControlsInContainer(SourceForm, ObjControl, ActionFlag, ChangeOnlyIfDifferent, ClearText)
                Next
            ElseIf TypeOf SourceContainer.Controls(i) Is C1FlexGridClassic Then
                EnableGrid(CType(SourceContainer.Controls(i), Classic.C1FlexGridClassic), ActionFlag, ClearText)
            End If
        Next i

        ' When a tagged checkbox was found, the container keeps its current Enabled value and that
        ' checkbox is forced enabled, so the user can still tick it to turn the group back on.
        If chk Is Nothing Then SourceContainer.Enabled = ActionFlag Else chk.Enabled = True

        Err.Clear()
    End Sub

    Friend Sub EnableComboBox(ByRef Combo1 As AFTComboBox, ByRef State As Boolean, Optional ByRef SetEnable As Boolean = False)

        With Combo1
            If State Then
                .Enabled = State
                .BackColor = SystemColors.Window
                .Cursor = Cursors.Default
            Else
                .BackColor = SystemColors.Control
                .Cursor = Cursors.Arrow
                ' Disabling changes only the look unless SetEnable is true, because callers such
                ' as the container walk have already set Enabled themselves.
                If SetEnable Then .Enabled = State
            End If

        End With


    End Sub
    Friend Sub EnableTextBox(ByRef Text1 As TextBox, ByRef State As Boolean, Optional ByRef SetEnable As Boolean = False, Optional ByRef ClearText As Boolean = False)

        With Text1
            If State Then
                .Enabled = State
                .BackColor = SystemColors.Window
                .Cursor = Cursors.IBeam
                ' ClearText empties the box whether it is being enabled or disabled.
                If ClearText Then .Text = ""
            Else
                .BackColor = SystemColors.Control
                .Cursor = Cursors.Arrow
                If SetEnable Then .Enabled = State
                If ClearText Then .Text = ""
            End If

            ChangeTextBoxEditing(State, Text1)
        End With
    End Sub

End Module
