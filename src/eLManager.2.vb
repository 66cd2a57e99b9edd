' Runs the license manager form, whose FormUsage setting (Display, Activate or anything else)
' decides which panels it shows and whether closing it hands licenses back. Activation runs in
' this order: check the key, check in features, rewrite the registration file, load the
' registration info, then ask the server for a license. Progress goes to the shared Logstring
' through ShowStatus, and the failure dialog shows that log. Each user action is wrapped in
' ActionStart and ActionEnd, with ActionEnd in a Finally block so the cursor and controls come
' back even on an early Return or an exception.
Option Explicit On
Imports Shapes
Imports System.IO
Imports System.Web

Partial Friend Class eLManager
    Inherits System.Windows.Forms.Form



#Region " Windows Form Designer generated code "

    Private WithEvents txtProxyPassword As System.Windows.Forms.TextBox
    Private WithEvents lblProxyPassword As System.Windows.Forms.Label
    Private WithEvents txtProxyUserName As System.Windows.Forms.TextBox
    Private WithEvents lblProxyUser As System.Windows.Forms.Label
    Private WithEvents txtProxyPort As System.Windows.Forms.TextBox
    Private WithEvents lblProxyPort As System.Windows.Forms.Label
    Private WithEvents txtProxyIP As System.Windows.Forms.TextBox
    Private WithEvents lblProxyIP As System.Windows.Forms.Label
    Private WithEvents lblProxyPasswordO As System.Windows.Forms.Label
    Private WithEvents lblProxyUserO As System.Windows.Forms.Label
    Private WithEvents lblProxyPortR As System.Windows.Forms.Label
    Private WithEvents lblProxyIPR As System.Windows.Forms.Label


#End Region

    ''' <summary>
    ''' Display and Activate usages skip ApplicationEndNSL entirely. In other usages, error -1079 is
    ''' ignored and any other nonzero code is shown. String.Replace is case-sensitive, so only the
    ''' lowercase "shafer" in the message is rebranded. The outer Catch is reached only if the inner
    ''' Catch's ShowMessage itself throws.
    ''' </summary>
    Private Sub elManager_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim lErr As Shafer.ErrorCodes
        Dim sErrorMessage As String
        ActionStart()
        Try
            Try
                If FormUsage = FormUsageEnum.Display Or FormUsage = FormUsageEnum.Activate Then
                    'Don't release any licenses when in display mode
                Else
                    ApplicationSendInfo()
                    ShaferError = oShafer.ApplicationEndNSL()
                    If ShaferError <> 0 Then
                        If ShaferError <> -1079 Then
                            lErr = ShaferError
                            sErrorMessage = ""
                            Shafer.GetErrorMessage(lErr, sErrorMessage)
                            sErrorMessage = sErrorMessage.Replace("shafer", "eLicense")
                            ShowMessage(sErrorMessage, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                    End If
                End If
            Catch ex As Exception
                ShowMessage(ex)
            End Try
        Catch ex As Exception
            ShowMessage(ex)
        Finally
            ActionEnd()
        End Try
    End Sub

    Public Sub checkinFeatures()
        ' The empty branch skips check-in in Display usage or when a network license is checked
        ' out. Either way, chkCheckAll is cleared afterwards.
        If FormUsage = FormUsageEnum.Display Or NetworkLicenseCheckedOut Then
        Else
            ' Every grid row is set to Unchecked. DoEvents keeps the window painting between rows,
            ' and the wait cursor is set again on each pass.
            For ii As Integer = 0 To grdFeatures.Rows.Count - 1
                CheckInOutFeature(ii, CheckState.Unchecked)
                Application.DoEvents()
                Me.Cursor = Cursors.WaitCursor
            Next
        End If
        chkCheckAll.Checked = False
    End Sub
    ''' <summary>
    ''' Pair every call with ActionEnd. Callers place ActionEnd in Finally so that a thrown or early
    ''' exit never leaves the form with a wait cursor.
    ''' </summary>
    Public Sub ActionStart()
        Me.Cursor = Cursors.WaitCursor
        EnableStuff(Me, False)
    End Sub
    Public Sub ActionEnd()
        Me.Cursor = Cursors.Default
        EnableStuff(Me, True)
    End Sub

    Private Sub NSLExample_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Application.DoEvents()
        clCheck.Visible = False ' for now...
        chkCheckAll.Visible = False
        Try
            ' Activate usage shrinks the form to pnl1 alone. btnClose is moved into pnl1, lined up
            ' with btnActivate and relabeled "Cancel".
            If FormUsage = FormUsageEnum.Activate Then
                pnl2.Visible = False
                pnl3.Visible = False
                Pnl4.Visible = False
                pnl5.Visible = False
                btnReturnLicense.Visible = False
                pnl1.Controls.Add(btnClose)
                btnClose.Top = btnActivate.Top
                btnClose.Text = "Cancel"
                btnProxyInfo.Visible = False

                Me.ClientSize = New Drawing.Size(pnlMain.Width, pnl1.Height)
            ElseIf FormUsage = FormUsageEnum.Display Then
                ' Display usage turns the license code into a read-only field. The height is set
                ' to pnl1 plus pnl3, Pnl4 and pnl5, which leaves out the hidden pnl2.
                pnl1.Visible = True
                lblTopBorder1.Visible = False
                lblTopBorder2.Visible = False

                pnl1.Height = txtLicenseCode.Top + txtLicenseCode.Height
                txtLicenseCode.ReadOnly = True
                txtLicenseCode.BackColor = Color.WhiteSmoke
                btnActivate.Visible = False
                btnReturnLicense.Visible = False
                pnl2.Visible = False
                btnProxyInfo.Visible = False
                btnReturnLicense.Visible = False


                Me.ClientSize = New Drawing.Size(pnlMain.Width, pnl1.Height + pnl3.Height + Pnl4.Height + pnl5.Height)
            Else
                Me.ClientSize = New Drawing.Size(pnlMain.Width, pnlMain.Height)
                Dim chkapps As String
                chkapps = elMod.elAFTAppsRunning
                ' A non-empty list of running applications shows the message and then End stops
                ' the whole program, not just this form.
                If chkapps <> "" Then
                    ShowMessage("Please close the following Contoso Applications before using the eLicense Manager:" + vbCrLf + vbCrLf + chkapps,
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End
                End If
            End If
            ' Only product names containing "eLicense" get a version suffix. For example, version
            ' 3.2 gives " v3.2", built from Major and Minor only.
            If My.Application.Info.ProductName.Contains("eLicense") Then
                Me.Text = My.Application.Info.ProductName & " v" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor
            Else
                Me.Text = My.Application.Info.ProductName
            End If
            Dim screenSize As System.Drawing.Rectangle
            screenSize = Screen.PrimaryScreen.WorkingArea
            ' Centers the form in the primary working area with integer division. For example, a
            ' 1040-high area and a 400-high form give Top = 520 - 200 = 320.
            Me.Top = (screenSize.Height \ 2) - (Me.Height \ 2)
            Me.Left = (screenSize.Width \ 2) - (Me.Width \ 2)

            ' The form is made visible before RefreshLicenseInfo runs, so it is already on screen
            ' while the wait cursor shows.
            Me.Visible = True
            ActionStart()
            RefreshLicenseInfo()
        Catch ex As Exception
            ShowMessage(ex)
        Finally
            ActionEnd()
        End Try
    End Sub
    Public Sub ShowStatus(ByVal txt As String)
        ' An empty string appends only a line break to Logstring and leaves txtLog unchanged.
        If txt = "" Then
            Logstring += vbCrLf
            Exit Sub
        End If

        ' The timestamp pattern is 24 characters and is padded to 30, so six spaces separate it
        ' from the text. txtLog shows only the latest message, while Logstring keeps every line.
        Logstring += Format(Now, "yyyy-MM-dd HH:mm:ss.ffff").PadRight(30) + txt + vbCrLf
        txtLog.Text = txt
        txtLog.Refresh()

        My.Application.DoEvents()


    End Sub
    Public Sub DisplayRegistrationInfo()
        ' The code field is overwritten only when the LicenseCode key exists, so a missing key
        ' leaves the current text in place.
        If elMod.elRegistrationInfo.ContainsKey("LicenseCode") Then
            Me.txtLicenseCode.Text = elMod.elRegistrationInfo("LicenseCode")
        End If
    End Sub
    Private Sub cmdActivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActivate.Click
        Dim scratch As System.Text.StringBuilder
        Dim proxyIP As String
        Dim proxyPort As String
        Dim proxyUser As String
        Dim proxyPW As String
        Dim res As Integer
        ' Clearing Logstring means the failure dialog lists only this attempt's messages.
        Logstring = ""
        Dim valid As Boolean = True
        Try
            res = 0
            valid = valid And IsKey(txtLicenseCode.Text)
            If valid Then
                ActionStart()
                checkinFeatures()


                scratch = New System.Text.StringBuilder
                proxyIP = ""
                proxyPort = ""
                proxyPW = ""
                proxyUser = ""
                ' The proxy settings are read first because WriteAllText with append False
                ' replaces the whole file with the license code. They are then written back so the
                ' Proxy Server section survives the rewrite.
                GetPrivateProfileString("Proxy Server", "IP", "", scratch, scratch.Capacity, elGlobalRegFile)
                proxyIP = scratch.ToString.Trim
                GetPrivateProfileString("Proxy Server", "Password", "", scratch, scratch.Capacity, elGlobalRegFile)
                proxyPW = scratch.ToString.Trim
                GetPrivateProfileString("Proxy Server", "UserName", "", scratch, scratch.Capacity, elGlobalRegFile)
                proxyUser = scratch.ToString.Trim
                GetPrivateProfileString("Proxy Server", "Port", "", scratch, scratch.Capacity, elGlobalRegFile)
                proxyPort = scratch.ToString.Trim
                My.Computer.FileSystem.WriteAllText(elGlobalRegFile, txtLicenseCode.Text, False, System.Text.Encoding.Unicode)

                WritePrivateProfileString("Proxy Server", "IP", proxyIP, elGlobalRegFile)
                WritePrivateProfileString("Proxy Server", "Port", proxyPort, elGlobalRegFile)
                WritePrivateProfileString("Proxy Server", "UserName", proxyUser, elGlobalRegFile)
                WritePrivateProfileString("Proxy Server", "Password", proxyPW, elGlobalRegFile)


                Dim s As String
                s = ""
                ' If loading the registration info fails, s carries its message. The same s is
                ' then passed to elGetLicenseFromServer, and whatever s holds afterwards becomes
                ' the status, with an empty value shown as "Successful".
                If elLoadRegistrationInfo(s) Then
                    ShowStatus("Loading Registration Info...OK")
                Else
                    ShowStatus(s)
                End If

                elGetLicenseFromServer(s)
                RefreshLicenseInfo()

                Dim msg As String
                msg = s
                If msg = "" Then
                    msg = "Successful"
                End If
                ShowStatus(msg)
            Else
                ShowMessage("A valid License Code is required.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ShowStatus("Invalid License Code")
            End If


        Catch ex As Exception
            ShowMessage(ex)
        Finally
            ActionEnd()

        End Try
        ' Runs after Finally, and only for a valid key in Activate usage. elLicenseActivated
        ' decides between closing with OK and offering a retry.
        If valid And FormUsage = FormUsageEnum.Activate Then
            If elLicenseActivated Then
                Me.DialogResult = DialogResult.OK
                ShowMessage("Your License Has been Activated.", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
            Else

                Dim sregistrationFile As String
                ' The all-users data path must contain BRIMERIA. It is upper-cased so the search
                ' ignores case. "C:\PROGRAMDATA\BRIMERIA\APP\1.0" becomes
                ' "C:\PROGRAMDATA\BRIMERIA\registration.txt".
                sregistrationFile = My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData.ToUpper
                sregistrationFile = sregistrationFile.Substring(0, sregistrationFile.LastIndexOf("BRIMERIA"))
                sregistrationFile += "BRIMERIA\registration.txt"
                ' Any exception from the delete is swallowed so that the failure dialog below is
                ' still shown.
                Try
                    File.Delete(sregistrationFile)
                Catch ex As Exception
                    'Don't Bother
                End Try
                Try
                    Dim fm As New InfoForm
                    ' Logstring lines end in vbCrLf, so splitting on vbCr alone leaves each later
                    ' element starting with a line feed.
                    Dim mylog() As String = Logstring.Split(vbCr)
                    fm.BTN_OK.Text = "Retry"
                    fm.BTN_Cancel.Text = "Close"

                    fm.LBL_Question.Text = txtStatus.Text + vbCrLf + "Your Activation attempt was unsuccessful. " + vbCrLf + "Select 'Retry' to try again. Select 'Close' to exit."
                    fm.ShowOKCancelWithArray(mylog, mylog.Length - 1, True, False)
                    fm.BTN_File.Visible = False
                    fm.BTN_Copy.AutoSize = True
                    fm.BTN_Copy.Text = "Copy to Clipboard"
                    ' Centers the copy button in the dialog. For example, a 400-wide client area
                    ' and a 120-wide button give Left = 200 - 60 = 140.
                    fm.BTN_Copy.Left = CInt((fm.ClientRectangle.Width / 2 - fm.BTN_Copy.Width / 2))
                    fm.Text = "eLicense Activation Failure"
                    fm.LBL_Header.Text = "Log Information:"
                    ' OK and No leave this form open so the user can press Activate again. Only
                    ' Cancel sets DialogResult to Cancel and closes the form.
                    Select Case fm.ShowDialog()
                        Case Windows.Forms.DialogResult.OK
                            'Retry
                        Case Windows.Forms.DialogResult.No
                            'Retry
                        Case Windows.Forms.DialogResult.Cancel
                            DialogResult = Windows.Forms.DialogResult.Cancel
                            Me.Close()
                    End Select
                Catch ex As Exception
                    ShowMessage(ex, sender)
                    Me.Close()
                End Try

            End If
        End If

    End Sub

    Public Sub LinkClicked()
        System.Diagnostics.Process.Start("https://www.contoso.example/documents/Students/FathomSVInstallationInstructions.pdf")
    End Sub

    ''' <summary>
    ''' Matches open forms by their caption Text and returns True at the first match, or False when
    ''' no open form has that caption.
    ''' </summary>
    Private Function CheckOpened(ByVal name As String) As Boolean
        Dim frm As Form
        For Each frm In Application.OpenForms
            If frm.Text = name Then
                Return True
            End If
        Next
        Return False
    End Function

    Private Sub cmdReturnLicense_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReturnLicense.Click
        Dim lErr As Shafer.ErrorCodes
        Dim sErrorMessage As String
        Try
            ActionStart()
            sErrorMessage = ""
            ' Because this Return sits inside Try, Finally still runs ActionEnd. The same holds
            ' for the connection check below.
            If elLicenseCode = "" Then
                ShowMessage("LicenseCode is required to return the license", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If
            ShaferError = oShafer.NSLTestInternetConnection
            If ShaferError <> 0 Then
                sErrorMessage = "No internet connection available"
                ShowMessage(sErrorMessage, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If
            ' A -1079 result from ReturnLicense is not reported. Any other nonzero code is turned
            ' into a message through GetErrorMessage.
            ShaferError = oShafer.ReturnLicense(elLicenseCode)
            If ShaferError <> 0 Then
                If ShaferError <> -1079 Then
                    lErr = CType(ShaferError, Shafer.ErrorCodes)

                    Shafer.GetErrorMessage(CInt(lErr), sErrorMessage)
                    ShowMessage(sErrorMessage, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
            ' The license display is refreshed before the confirmation message appears.
            RefreshLicenseInfo()
            ShowMessage("License Deactivated", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            ShowMessage(ex)
            Return
        Finally
            ActionEnd()
        End Try

    End Sub
    Private Function ActivateLicense(ByVal code As String, ByVal regdata As String) As Boolean
        Dim lErr As Shafer.ErrorCodes
        Dim sErrorMessage As String
        Dim res As Integer
        Dim status As Shafer.LicenseStatus
        res = 0
        ' Visual Basic treats vbNullString and "" as equal here, so an empty regdata also takes
        ' the Else branch and passes vbNullString.
        If regdata <> vbNullString Then
            ShaferError = oShafer.GetLicense(code, regdata)
        Else
            ShaferError = oShafer.GetLicense(code, vbNullString)
        End If
        If ShaferError <> 0 Then
            lErr = CType(ShaferError, Shafer.ErrorCodes)

            sErrorMessage = ""
            Shafer.GetErrorMessage(CInt(lErr), sErrorMessage)
            ShowMessage(sErrorMessage, MessageBoxButtons.OK, MessageBoxIcon.Error)

            Return False
        End If
        ' GetLicenseStatus fills res. A nonzero return from the call is an error, and a negative
        ' res is a license state that is described through ToStringEnums.
        ShaferError = oShafer.GetLicenseStatus(res)
        If ShaferError <> 0 Then
            lErr = CType(ShaferError, Shafer.ErrorCodes)

            sErrorMessage = ""
            Shafer.GetErrorMessage(CInt(lErr), sErrorMessage)
            ShowMessage(sErrorMessage, MessageBoxButtons.OK, MessageBoxIcon.Error)

            Return False
        End If
        If res < 0 Then
            status = CType(res, Shafer.LicenseStatus)
            sErrorMessage = Shafer.ToStringEnums(status)
            ShowMessage(sErrorMessage, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        ' True is reached only when both calls return 0 and res is zero or positive. For example,
        ' res = 0 gives True, while res = -2 shows that status's text and returns False.
        Return True
    End Function

End Class
