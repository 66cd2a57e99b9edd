' Runs the feature-licensing side of the license manager form: a grid of floating features checked
' out and in through oShafer, modal dialogs for remote activation and proxy settings, and buttons
' that open or copy activation portal pages. The text in each row's status cell is the shared
' state. CheckInOutFeature reads and rewrites it, CellPainting colours rows and sets the checkbox
' from it, and the check-all handler runs CheckInOutFeature over every row. Panels designed on
' this form are moved into a new form on each click and shown modally. Long actions disable
' buttons through EnableStuff and finish with ActionEnd.
Imports System.Windows.Forms
Imports System.Drawing
Imports EGIS.ShapeFileLib
Imports System.Security.Cryptography
Imports MatLibArrow8V


Partial Friend Class eLManager
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The mode the form is shown in. EnableStuff compares FormUsage with Display to keep the close
    ''' button usable while other buttons are disabled.
    ''' </summary>
    Friend Enum FormUsageEnum
        Normal = 0
        Activate = 1
        Display = 2
    End Enum


    ''' <summary>
    ''' Checks out or checks in the floating feature of one grid row. Indeterminate toggles based on
    ''' the current status. Checked forces a checkout, and any other state forces a checkin. oShafer
    ''' receives the feature identifier from the clFeature cell's Tag, while the cell's Value is
    ''' used only for the status text.
    ''' </summary>
    Public Sub CheckInOutFeature(row As Integer, Action As CheckState)
        Dim pChkCell As DataGridViewCheckBoxCell
        pChkCell = grdFeatures.Rows(row).Cells("clCheck")
        ' Rows whose status is neither Available nor Checked Out By Me are skipped entirely. Once
        ' a denied or error status has been written, that row is left alone by every later call.
        If (Not (grdFeatures.Rows(row).Cells("clStatus").Value = "Available" Or grdFeatures.Rows(row).Cells("clStatus").Value = "Checked Out By Me")) Then Exit Sub
        Dim retval As Integer
        Dim FeatStatus As Shafer.FEATSTATUS
        If Action = CheckState.Indeterminate Then
            If grdFeatures.Rows(row).Cells("clStatus").Value = "Available" Then
                ShowStatus("Checking Out " & grdFeatures.Rows(row).Cells("clFeature").Value.trim)
                ' The outcome is judged by FeatStatus, not retval. Only FEATSTATUS_AUTH counts as
                ' a checkout, and any other status becomes display text through
                ' elGetFeatureStatus.
                retval = oShafer.CheckoutFloatingFeature(elLicenseCode, grdFeatures.Rows(row).Cells("clFeature").Tag, FeatStatus)
                If FeatStatus = Shafer.FEATSTATUS.FEATSTATUS_AUTH Then
                    grdFeatures.Rows(row).Cells("clStatus").Value = "Checked Out By Me"
                Else
                    grdFeatures.Rows(row).Cells("clStatus").Value = elGetFeatureStatus(FeatStatus)
                End If
            ElseIf grdFeatures.Rows(row).Cells("clStatus").Value = "Checked Out By Me" Then
                ShowStatus("Checking In " & grdFeatures.Rows(row).Cells("clFeature").Value.trim)
                retval = oShafer.CheckinFloatingFeature(elLicenseCode, grdFeatures.Rows(row).Cells("clFeature").Tag)
                ' The cell returns to Available without retval being consulted.
                grdFeatures.Rows(row).Cells("clStatus").Value = "Available"
            End If
        ElseIf Action = CheckState.Checked Then
            ' Forcing a checkout on a row already checked out by this user makes no server call,
            ' so check-all can be applied repeatedly.
            If grdFeatures.Rows(row).Cells("clStatus").Value = "Checked Out By Me" Then Exit Sub
            ShowStatus("Checking Out " & grdFeatures.Rows(row).Cells("clFeature").Value.trim)
            retval = oShafer.CheckoutFloatingFeature(elLicenseCode, grdFeatures.Rows(row).Cells("clFeature").Tag, FeatStatus)
            If FeatStatus = Shafer.FEATSTATUS.FEATSTATUS_AUTH Then
                grdFeatures.Rows(row).Cells("clStatus").Value = "Checked Out By Me"
            Else
                grdFeatures.Rows(row).Cells("clStatus").Value = elGetFeatureStatus(FeatStatus)
            End If
        Else
            ' Likewise, forcing a checkin on an Available row does nothing.
            If grdFeatures.Rows(row).Cells("clStatus").Value = "Available" Then Exit Sub
            ShowStatus("Checking In " & grdFeatures.Rows(row).Cells("clFeature").Value.trim)
            retval = oShafer.CheckinFloatingFeature(elLicenseCode, grdFeatures.Rows(row).Cells("clFeature").Tag)
            grdFeatures.Rows(row).Cells("clStatus").Value = "Available"
        End If
    End Sub

    ''' <summary>
    ''' Runs on every cell paint, so it both colours cells and keeps the clCheck checkbox in step
    ''' with the status text in column 3. Status starting with Available is green, status starting
    ''' with Checked Out is blue, and anything else is red, such as text from elGetFeatureStatus.
    ''' Other data cells get GhostWhite and the header row (RowIndex -1) gets Gainsboro. The
    ''' selection colour matches the back colour, so a selected row keeps its status colour.
    ''' </summary>
    Private Sub DataGridView2_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles grdFeatures.CellPainting
        If e.ColumnIndex = 3 And e.RowIndex >= 0 Then
            Dim mystr As String = ""
            If Not e.Value Is Nothing Then
                mystr = e.Value.ToString
            End If
            If mystr.StartsWith("Available") Then
                e.CellStyle.BackColor = elMod.ColorGreen
                e.CellStyle.SelectionBackColor = elMod.ColorGreen
            ElseIf mystr.StartsWith("Checked Out") Then
                e.CellStyle.BackColor = elMod.ColorBlue
                e.CellStyle.SelectionBackColor = elMod.ColorBlue
            Else
                e.CellStyle.BackColor = elMod.ColorRed
                e.CellStyle.SelectionBackColor = elMod.ColorRed
            End If
        ElseIf e.RowIndex >= 0 Then
            e.CellStyle.BackColor = Color.GhostWhite
            e.CellStyle.SelectionBackColor = Color.GhostWhite
        ElseIf e.RowIndex = -1 Then
            e.CellStyle.BackColor = Color.Gainsboro
            e.CellStyle.SelectionBackColor = Color.Gainsboro
        End If

        ' Only the checkbox cell of data rows goes on. Its value, tooltip and read-only flag come
        ' from an exact match on the column 3 text, and any other text gives an unchecked,
        ' read-only box with no tooltip.
        If Not (e.ColumnIndex = 0 And e.RowIndex >= 0) Then Exit Sub
        Dim pChkCell As DataGridViewCheckBoxCell
        pChkCell = grdFeatures.Rows(e.RowIndex).Cells("clCheck")
        If grdFeatures.Rows(e.RowIndex).Cells(3).Value = "Available" Then
            pChkCell.Value = False
            pChkCell.ToolTipText = "Check Out Feature"
            pChkCell.ReadOnly = False
        ElseIf grdFeatures.Rows(e.RowIndex).Cells(3).Value = "Checked Out" Then
            pChkCell.Value = True
            pChkCell.ToolTipText = "Check In Feature"
            pChkCell.ReadOnly = False
        Else
            pChkCell.Value = False
            pChkCell.ToolTipText = ""
            pChkCell.ReadOnly = True
        End If
    End Sub

    ''' <summary>
    ''' Applies the check-all box to every row in order: checked forces checkouts and unchecked
    ''' forces checkins. Rows already in the target state are skipped inside CheckInOutFeature. The
    ''' first exception stops the remaining rows, and Finally still runs ActionEnd.
    ''' </summary>
    Private Sub chk_CheckAll_CheckedChanged(sender As Object, e As EventArgs) Handles chkCheckAll.CheckedChanged
        chkCheckAll.Invalidate()
        Me.Cursor = Cursors.WaitCursor
        EnableStuff(Me, False)

        Try

            For i As Integer = 0 To grdFeatures.Rows.Count - 1
                If chkCheckAll.Checked = True Then
                    CheckInOutFeature(i, CheckState.Checked)
                Else
                    CheckInOutFeature(i, CheckState.Unchecked)
                End If
                ' DoEvents lets the grid and the status text repaint between server calls. The
                ' wait cursor is set again afterwards and the grid invalidated so the colours
                ' follow each change.
                Application.DoEvents()
                Me.Cursor = Cursors.WaitCursor
                grdFeatures.Invalidate()
            Next

        Catch ex As Exception

            ShowMessage(ex)
        Finally
            ActionEnd()
        End Try
    End Sub

    ''' <summary>
    ''' Walks the whole control tree recursively but changes Enabled only on Buttons, leaving
    ''' containers and inputs alone. After each level btnUsage is forced back on, as is btnClose in
    ''' Display mode, so both stay clickable during long actions.
    ''' </summary>
    Public Sub EnableStuff(ByVal ctrl As Control, ByVal enable As Boolean)
        For Each c As Control In ctrl.Controls
            If TypeOf c Is Button Then
                c.Enabled = enable
            End If
            EnableStuff(c, enable)
        Next
        btnUsage.Enabled = True
        If FormUsage = FormUsageEnum.Display Then btnClose.Enabled = True
    End Sub

    ''' <summary>
    ''' Remote activation opens only when IsKey accepts the license code text. The certificate boxes
    ''' are cleared so earlier certificates don't carry over. pnlRemoteAct is then moved into a new
    ''' dialog sized to it and docked to fill it. With no control box, the dialog closes only
    ''' through cmdCloseRemote_Click.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles btnRemote.Click

        Dim bOK As Boolean = True


        bOK = bOK And IsKey(txtLicenseCode.Text)

        If bOK Then


            frmRemote = New System.Windows.Forms.Form
            txtRemoteActivationCertificate.Text = ""
            txtCert.Text = ""
            frmRemote.ClientSize = pnlRemoteAct.Size
            frmRemote.FormBorderStyle = FormBorderStyle.FixedDialog
            pnlRemoteAct.Dock = DockStyle.Fill
            frmRemote.Controls.Add(pnlRemoteAct)
            frmRemote.ControlBox = False
            frmRemote.Text = "Remote Activation/Deactivation"
            frmRemote.StartPosition = FormStartPosition.CenterScreen
            frmRemote.ShowDialog()
        Else
            ShowMessage("A Valid License Code is required for remote Activation or De-Activation.", , MessageBoxIcon.Warning)
        End If
    End Sub

    Private Sub cmdCloseRemote_Click(sender As Object, e As EventArgs) Handles btnCloseRemote.Click
        ' Guards against closing before any remote dialog has been created.
        If frmRemote Is Nothing Then Exit Sub
        frmRemote.Close()
    End Sub

    Private Sub cmdCloseInfo_Click(sender As Object, e As EventArgs) Handles btnCloseInfo.Click
        If frmInfo Is Nothing Then Exit Sub
        frmInfo.Close()
    End Sub

    ''' <summary>
    ''' Clipboard.SetText throws on an empty string, hence the check.
    ''' </summary>
    Private Sub Button5_Click_1(sender As Object, e As EventArgs) Handles btnCopyDeActivationCert.Click
        If txtRemoteDeActivationCertificate.Text <> "" Then
            My.Computer.Clipboard.SetText(txtRemoteDeActivationCertificate.Text)
        End If
    End Sub

    ''' <summary>
    ''' Opens the activation page in the default browser; the buttons below copy the same activation
    ''' and deactivation addresses instead.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkActivate.LinkClicked
        Process.Start("https://www.activationportal.me/selfservice/activation.aspx?Type=1&cid=YOUR_CUSTOMER_ID&pid=YOUR_PRODUCT_ID&lang=en-US")
    End Sub

    Private Sub LinkLabel6_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkDeactivate.LinkClicked
        Process.Start("https://www.activationportal.me/selfservice/deactivation.aspx?Type=2&cid=YOUR_CUSTOMER_ID&pid=YOUR_PRODUCT_ID&lang=en-US")
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles btnCopyLink.Click
        My.Computer.Clipboard.SetText("https://www.activationportal.me/selfservice/activation.aspx?Type=1&cid=YOUR_CUSTOMER_ID&pid=YOUR_PRODUCT_ID&lang=en-US")
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles btnCopyDeactivationLink.Click
        My.Computer.Clipboard.SetText("https://www.activationportal.me/selfservice/deactivation.aspx?Type=2&cid=YOUR_CUSTOMER_ID&pid=YOUR_PRODUCT_ID&lang=en-US")
    End Sub

    Private Sub grd_Info_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdInfo.CellContentClick
        ' A click on content in the first column is handled as a double-click.
        If e.ColumnIndex = 0 Then grd_Info_CellDoubleClick(sender, e)
    End Sub

    Private Sub cmdUsage_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub btnUsage_Click(sender As Object, e As EventArgs) Handles btnUsage.Click
        ' The current license code is encrypted with RijndaelSimple and then URL-encoded so the
        ' encrypted text survives as a query value.
        Process.Start("https://licenseweb.example/eLicenseDetail.aspx?Code=" + System.Web.HttpUtility.UrlEncode(RijndaelSimple.Encrypt(elLicenseCode, "YOUR_PASSPHRASE", "YOUR_SALT_VALUE", "MD5", 2, "1234567890123456", 128)))
    End Sub

    ''' <summary>
    ''' pnlProxy is moved into a new modal dialog, pinned to its top-left and sized to the panel.
    ''' The text boxes are filled from the current proxy globals so the user edits the existing
    ''' settings.
    ''' </summary>
    Private Sub btnProxyInfo_Click(sender As Object, e As EventArgs) Handles btnProxyInfo.Click

        frmProxy = New System.Windows.Forms.Form
        frmProxy.Controls.Add(pnlProxy)
        frmProxy.FormBorderStyle = FormBorderStyle.FixedDialog
        pnlProxy.Top = 0
        pnlProxy.Left = 0
        frmProxy.Size = pnlProxy.Size
        frmProxy.StartPosition = FormStartPosition.CenterParent
        frmProxy.AutoSize = True
        frmProxy.ControlBox = False
        frmProxy.Text = "Enter Proxy Information"
        txtProxyIP.Text = elProxyIP
        txtProxyPassword.Text = elProxyPassword
        txtProxyPort.Text = elProxyPort
        txtProxyUserName.Text = elProxyUsername
        frmProxy.ShowDialog()

    End Sub

    ''' <summary>
    ''' Order matters here. The licensing session is ended before the new proxy values are stored
    ''' and written to the file. elDLLInitialized is then cleared before ActionStart,
    ''' RefreshLicenseInfo and the connection test run.
    ''' </summary>
    Private Sub btnProxyOK_Click(sender As Object, e As EventArgs) Handles btnProxyOK.Click
        pnlProxy.Enabled = False

        ShaferError = oShafer.ApplicationEndNSL()

        ' Zero and -1079 from ApplicationEndNSL both pass silently; other codes are shown as
        ' messages but don't stop the save.
        If ShaferError <> 0 AndAlso ShaferError <> -1079 Then
            Dim eCode As Shafer.ErrorCodes
            Dim errMsg As String = ""
            eCode = ShaferError
            Shafer.GetErrorMessage(eCode, errMsg)
            ' The replace is case-sensitive, so only the lowercase word is rebranded.
            errMsg = errMsg.Replace("shafer", "eLicense")
            ShowMessage(errMsg, , MessageBoxIcon.Error)
        End If

        elProxyIP = txtProxyIP.Text
        elProxyPort = txtProxyPort.Text
        elProxyUsername = txtProxyUserName.Text
        elProxyPassword = txtProxyPassword.Text

        ' Each value is stored under its own key in the Proxy Server section of elGlobalRegFile.
        WritePrivateProfileString("Proxy Server", "IP", elProxyIP, elGlobalRegFile)
        WritePrivateProfileString("Proxy Server", "Port", elProxyPort, elGlobalRegFile)
        WritePrivateProfileString("Proxy Server", "UserName", elProxyUsername, elGlobalRegFile)
        WritePrivateProfileString("Proxy Server", "Password", elProxyPassword, elGlobalRegFile)

        frmProxy.Close()
        elDLLInitialized = False
        Try
            ActionStart()
            RefreshLicenseInfo()
            ShaferError = oShafer.NSLTestInternetConnection()

            ' Any nonzero result from the connection test is reported as a failure.
            If ShaferError <> 0 Then
                ShowMessage("Connection to license server failed.  Check proxy settings.", , MessageBoxIcon.Error)
            Else
                ShowMessage("Connection to license server successful.", , MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            ShowMessage(ex)
        Finally
            ActionEnd()
            ' Re-enabled in Finally because it was disabled at the start. Otherwise an exception
            ' would leave the panel disabled the next time it is shown.
            pnlProxy.Enabled = True
        End Try
    End Sub

    Private Sub btnProxyCancel_Click(sender As Object, e As EventArgs) Handles btnProxyCancel.Click
        frmProxy.Close()
    End Sub

    ''' <summary>
    ''' Clears only the text boxes; nothing is saved until OK is pressed.
    ''' </summary>
    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles btnProxyClear.Click
        txtProxyIP.Text = ""
        txtProxyPort.Text = ""
        txtProxyPassword.Text = ""
        txtProxyUserName.Text = ""
    End Sub

    ''' <summary>
    ''' The hand cursor appears only over an enabled button, and MouseHover sets it again while the
    ''' pointer rests there.
    ''' </summary>
    Private Sub btn_MouseEnter(sender As Object, e As EventArgs) Handles btnClose.MouseEnter, btnUsage.MouseEnter
        If DirectCast(sender, Button).Enabled Then
            Me.Cursor = Cursors.Hand
        End If
    End Sub

    Private Sub btn_MouseHover(sender As Object, e As EventArgs) Handles btnClose.MouseHover, btnUsage.MouseHover
        If Not DirectCast(sender, Button).Enabled Then Exit Sub
        Me.Cursor = Cursors.Hand
    End Sub

    ''' <summary>
    ''' Only an enabled button restores the default cursor, so leaving a disabled button during a
    ''' long action keeps the wait cursor.
    ''' </summary>
    Private Sub btn_MouseLeave(sender As Object, e As EventArgs) Handles btnClose.MouseLeave, btnUsage.MouseLeave
        If DirectCast(sender, Button).Enabled Then
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub btnEULA_Click(sender As Object, e As EventArgs) Handles btnEULA.Click
        ' Shows the elPrivacy form modally.
        Dim frmPriv As elPrivacy
        frmPriv = New elPrivacy()
        frmPriv.ShowDialog()
    End Sub

End Class
