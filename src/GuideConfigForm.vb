Partial Friend Class GuideConfigForm
    Inherits System.Windows.Forms.Form
    Dim SaveGuideSettings As GuideSettingsStruct

    Private Sub GuideConfigForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CommonControls.SetFonts(Me)
        CommonControls.SetFormStyles(Me, 0)
        ' Take the snapshot before any handler runs, because the colour buttons and both default
        ' buttons write GuideSettings directly, and Cancel restores from this snapshot.
        SaveGuideSettings = GuideSettings
        LoadGuideSettingToForm()
        ' The caption is set at run time from AppName. The ampersand keeps D as the access key.
        BTN_AppDefaults.Text = AppName.Trim & " &Default"
    End Sub
    Private Sub BTN_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Cancel.Click
        ' go back to old settings
        GuideSettings = SaveGuideSettings
        ' BTN_Cancel also carries DialogResult.Cancel from the designer, so the Escape key and
        ' this handler give the same result.
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub GuideConfigForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' any close other than OK goes back to old settings
        If Me.DialogResult <> Windows.Forms.DialogResult.OK Then GuideSettings = SaveGuideSettings
    End Sub
    Private Sub BTN_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_OK.Click
        ' start hour glass to visualize working
        Cursor.Current = Cursors.WaitCursor
        ' Transfer settings to proper structures
        TransferGuideSettingsFromForm()
        DialogResult = DialogResult.OK
        Me.Close()
        ' tell them I'm done
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub TransferGuideSettingsFromForm()
    End Sub
    ''' <summary>
    ''' The read-only text boxes act as colour swatches, so only their BackColor shows the setting.
    ''' </summary>
    Private Sub LoadGuideSettingToForm()
        With GuideSettings
            TXT_DirBubBackColor.BackColor = .DirectionBubbleBackColor
            TXT_DirBubTextColor.BackColor = .DirectionBubbleTextColor
            TXT_DirBubArrowColor.BackColor = .DirectionBubbleArrowColor
        End With
    End Sub
    ''' <summary>
    ''' The defaults go straight into GuideSettings and are then shown on the form. Cancel still
    ''' undoes them through the snapshot.
    ''' </summary>
    Private Sub BTN_AppDefaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_AppDefaults.Click
        ' Reset default Option settings
        Cursor.Current = Cursors.WaitCursor
        ' get the default setting
        SetGuideColorDefaults(GuideSettings)
        ' Load to form
        LoadGuideSettingToForm()
        With BTN_OK
            ' Focus only a visible, enabled OK button, so Enter then accepts the new colours.
            If .Visible And .Enabled Then .Focus()
        End With
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub BTN_UserDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_UserDefault.Click
        ' Reset default Option settings
        Cursor.Current = Cursors.WaitCursor
        ' get the default setting
        Dim CallingParameter As Integer = 0
        Read_INI_GuideSettings(CallingParameter)
        ' load to the form
        LoadGuideSettingToForm()
        With BTN_OK
            If .Visible And .Enabled Then .Focus()
        End With
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub BTN_SaveAsDefaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SaveAsDefaults.Click
        Dim Response As DialogResult
        Dim Message As String = "Setting current guide configuration as the default will erase all previous user default settings. Are you sure you want to change the user defaults?"
        ' Ask first, because writing replaces the user defaults saved earlier.
        Response = ShowMessage(Message, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
        If Response = DialogResult.Yes Then
            Cursor.Current = Cursors.WaitCursor ' this may take a while.
            ' if yes, erase previous files
            Write_INI_GuideSettings()
            ' Set focus to OK
            With BTN_OK
                If .Visible And .Enabled Then .Focus()
            End With
            Cursor.Current = Cursors.Default
        End If
    End Sub

    ' Colors
    Private Sub BTN_SetDirBubBackColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SetDirBubBackColor.Click
        ' set the background color to the new color selected
        Try
            Dim Response As DialogResult
            With FORMMDI.CMDialogColor
                ' The colour dialog is shared through FORMMDI, so seed it with this swatch's
                ' colour and set FullOpen on every use. Otherwise it opens with whatever the last
                ' caller left.
                .Color = TXT_DirBubBackColor.BackColor
                .FullOpen = True
                Response = .ShowDialog()
                ' get the new color and put it in the textbox
                If Response = Windows.Forms.DialogResult.Cancel Then Exit Sub
                TXT_DirBubBackColor.BackColor = .Color
                ' On Cancel from the picker, both the swatch and the setting are left unchanged.
                GuideSettings.DirectionBubbleBackColor = .Color
            End With
        Catch ex As Exception
        End Try
    End Sub
    Private Sub BTN_DirBubTextColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DirBubTextColor.Click
        ' set the text color to the new color selected
        Try
            Dim Response As DialogResult
            With FORMMDI.CMDialogColor
                .Color = TXT_DirBubTextColor.BackColor
                .FullOpen = True
                Response = .ShowDialog()
                ' get the new color and put it in the textbox
                If Response = Windows.Forms.DialogResult.Cancel Then Exit Sub
                TXT_DirBubTextColor.BackColor = .Color
                GuideSettings.DirectionBubbleTextColor = .Color
            End With
        Catch ex As Exception
        End Try
    End Sub
    Private Sub BTN_DirBubArrowColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DirBubArrowColor.Click
        ' set the number/arrow color to the new color selected
        Try
            Dim Response As DialogResult
            With FORMMDI.CMDialogColor
                .Color = TXT_DirBubArrowColor.BackColor
                .FullOpen = True
                Response = .ShowDialog()
                ' get the new color and put it in the textbox
                If Response = Windows.Forms.DialogResult.Cancel Then Exit Sub
                TXT_DirBubArrowColor.BackColor = .Color
                GuideSettings.DirectionBubbleArrowColor = .Color
            End With
        Catch ex As Exception
        End Try
    End Sub
End Class
