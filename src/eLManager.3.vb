' Drives the license screen of the eLManager form: loading a registration file, generating and
' importing activation certificates, deactivating, and listing licensed features with their
' status. RefreshLicenseInfo is the central path. It reloads registration data, checks the license
' and sets the shared flag elLicenseActivated, echoes proxy info, and then calls LoadInfo to fill
' the computer ID, expiry and feature grid. The import and deactivation handlers call
' RefreshLicenseInfo afterwards, so their outcome depends on the flag it sets. CancelAndExit is
' shared between the Close button and LoadInfo's feature loop, which checks it between features.
Imports AFT
Imports System.IO
Imports System.Runtime.CompilerServices
Partial Friend Class eLManager
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Copies the file the user picks over the derived registration path, then reloads and
	''' redisplays registration info. An error anywhere, including a bad path, is reported by the
	''' outer Catch.
	''' </summary>
	Private Sub cmdRegistraionLoad_Click(sender As System.Object, e As System.EventArgs)
		Try
			Dim dg As New OpenFileDialog
			Dim SaveFile As String
			Dim errMsg As String
			Dim ReturnValue As Boolean

			SaveFile = My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData.ToUpper
			' The path is upper-cased, so "BRIMERIA" matches in any case. It is cut at the last
			' match, then "BRIMERIA\registration.txt" is appended. For example,
			' "C:\PROGRAMDATA\BRIMERIA\APP" becomes "C:\PROGRAMDATA\BRIMERIA\registration.txt". With
			' no match, LastIndexOf returns -1 and Substring throws, which the outer Catch
			' reports.
			SaveFile = SaveFile.Substring(0, SaveFile.LastIndexOf("BRIMERIA"))
			SaveFile = SaveFile & "BRIMERIA\registration.txt"

			dg.Filter = "txt Files (*.txt)|*.txt|All Files (*.*)|*.*"
			dg.Title = "Open Registration File"

			If dg.ShowDialog = Windows.Forms.DialogResult.OK Then
				Try
					' A failed delete is ignored because File.Copy below overwrites the target
					' anyway.
					File.Delete(SaveFile)
				Catch ex As Exception

				End Try
				File.Copy(dg.FileName, SaveFile, True)

				errMsg = ""

				' errMsg is shown only when the load returns False.
				ReturnValue = elLoadRegistrationInfo(errMsg)
				If ReturnValue = True Then
					ShowStatus("Loading Registration Info...OK")
				Else
					ShowStatus(errMsg)
				End If
				' Runs whether or not the load succeeded, so the form shows whatever registration
				' data is now held.
				DisplayRegistrationInfo()
			End If
		Catch Ex As Exception
			COMMON.ShowMessage(Ex)
		End Try
	End Sub

	Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
		' LoadInfo reads this flag after each floating feature and stops filling the grid once the
		' form is closing.
		CancelAndExit = True
		Me.Close()
	End Sub

	Private Sub cmdGenerateActivation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGenerateActivation.Click
		' The typed license code overwrites the file (append is False), written as UTF-16, before
		' registration info is loaded below.
		My.Computer.FileSystem.WriteAllText(elGlobalRegFile, txtLicenseCode.Text, False, System.Text.Encoding.Unicode)
		Dim errMsg As String
		Dim Cert As String
		Dim LicCode As String
		Dim Ret As Integer
		Dim resVal As Shafer.ErrorCodes
		Dim errorMs As String
		errMsg = ""
		' Both early exits here happen before the Try, so ActionEnd is not called on these paths.
		If elLoadRegistrationInfo(errMsg) = False Then
			COMMON.ShowMessage(errMsg)
			Exit Sub
		End If

		' An activation certificate is refused while a license is already active.
		If elLicenseActivated = True Then
			COMMON.ShowMessage("You need to deactivate your current license to generate an Activation Certificate", MessageBoxButtons.OK, MessageBoxIcon.Warning)
			Exit Sub
		End If
		Try
			Cert = ""
			errorMs = ""
			LicCode = txtLicenseCode.Text
			' A nonzero return is cast to Shafer.ErrorCodes to look up its message text; only a
			' zero return puts the certificate in the text box.
			Ret = oShafer.GetActivationCert(LicCode, Cert, elRegistraionString)
			If (Ret <> 0) Then
				resVal = Ret
				Dim MsgBoxText As String = ""
				Shafer.GetErrorMessage(resVal, MsgBoxText)
				COMMON.ShowMessage(MsgBoxText)
			Else
				txtRemoteActivationCertificate.Text = Cert
			End If
		Catch ex As Exception
			COMMON.ShowMessage(ex)
		Finally
			ActionEnd()
		End Try
	End Sub
	Private Sub cmdImportCert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportCert.Click
		Try
			Dim Status As Integer
			Dim resVal As Shafer.ErrorCodes
			Try
				' The import result goes into the shared ShaferError; a failure is reported, but
				' the code still goes on to query the license status.
				ShaferError = oShafer.ImportActivationCert(txtLicenseCode.Text, txtCert.Text)

				If (ShaferError <> 0) Then
					resVal = ShaferError
					Dim MsgBoxText As String = ""
					Shafer.GetErrorMessage(resVal, MsgBoxText)
					COMMON.ShowMessage(MsgBoxText)
				End If
				Status = 0
				ShaferError = oShafer.GetLicenseStatus(Status)
				' Code -1094 from the status query is not reported.
				If (ShaferError <> 0) And (ShaferError <> -1094) Then
					resVal = ShaferError
					Dim MsgBoxText As String = ""
					Shafer.GetErrorMessage(resVal, MsgBoxText)
					COMMON.ShowMessage(MsgBoxText)
				End If
				' A status of -2 reports the message for the code the status query returned.
				If (Status = -2) Then
					resVal = ShaferError
					Dim MsgBoxText As String = ""
					Shafer.GetErrorMessage(resVal, MsgBoxText)
					COMMON.ShowMessage(MsgBoxText)
				End If
				' Recomputes elLicenseActivated, which alone decides below whether activation is
				' reported as successful.
				RefreshLicenseInfo()

				If (elLicenseActivated = True) Then

					COMMON.ShowMessage("License Activated", MessageBoxButtons.OK, MessageBoxIcon.Information)
				Else
					Try
						' On failure the registration file written by the Generate handler is
						' removed, and delete errors are ignored.
						File.Delete(elGlobalRegFile)
					Catch ex As Exception

					End Try
					COMMON.ShowMessage("License Activation Failed", MessageBoxButtons.OK, MessageBoxIcon.Information)
				End If

				' A remote form left open from the activation steps is closed once the import
				' finishes.
				If frmRemote Is Nothing Then

				Else
					frmRemote.Close()
				End If

			Catch Ex As Exception
				COMMON.ShowMessage(Ex)
			End Try
		Finally
			ActionEnd()
		End Try
	End Sub

	Private Sub cmdDeactivateCert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeactivateCert.Click
		Dim Cert As String
		Dim Ret As Integer
		Cert = ""
		Try
			Dim resVal As Shafer.ErrorCodes
			' Button2 makes No the default, so pressing Enter does not deactivate; ActionStart
			' runs only after Yes, but ActionEnd in Finally runs either way.
			If (COMMON.ShowMessage("Are you sure you want to deactivate your license?", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes) Then
				ActionStart()
				Ret = oShafer.GetDeactivationCert(txtLicenseCode.Text, Cert)
				If (Ret <> 0) Then
					resVal = Ret
					Dim MsgBoxText As String = ""
					Shafer.GetErrorMessage(resVal, MsgBoxText)
					COMMON.ShowMessage(MsgBoxText)
				Else
					' The certificate is shown before the refresh so the user can copy it even if
					' the refresh changes the form.
					txtRemoteDeActivationCertificate.Text = Cert

					RefreshLicenseInfo()
				End If
			End If
		Catch Ex As Exception
			COMMON.ShowMessage(Ex)
		Finally
			ActionEnd()
		End Try

	End Sub

	Private Sub cmdCopyActCert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopyActCert.Click
		' Clipboard.SetText throws on an empty string, hence the guard.
		If txtRemoteActivationCertificate.Text <> "" Then
			My.Computer.Clipboard.SetText(txtRemoteActivationCertificate.Text)
		End If

	End Sub

	Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLog.Click
		' Shows the accumulated Logstring in a modal viewer.
		Dim frmLog As New eLLog
		frmLog.DisplayText = Logstring
		frmLog.ShowDialog()
	End Sub

	''' <summary>
	''' Fills computer ID, expiry and, unless the form is in Activate mode, the feature grid.
	''' Statuses are set per row from the license library, with standalone and floating licenses
	''' handled separately.
	''' </summary>
	<MethodImpl(MethodImplOptions.NoInlining Or MethodImplOptions.NoOptimization)>
	Public Sub LoadInfo()
		' Reset at the start so a Close from an earlier run does not stop this one.
		CancelAndExit = False

		Dim output As String
		Dim ComputerID As String
		Dim Expire As String
		Dim MyStatus As Shafer.FEATSTATUS

		' The DLL is checked in the application folder before any oShafer call.
		If System.IO.File.Exists(My.Application.Info.DirectoryPath + "\AFTeLicense.dll") = False Then
			' Without the library in the application folder, none of the oShafer calls below can
			' run, so the form closes with Cancel.
			COMMON.ShowMessage("The AFTeLicense.DLL file was not found.")
			Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
			Me.Close()
			Exit Sub
		End If
		ShowStatus("Getting ComputerID...")
		ComputerID = ""
		' The ID and expiry strings are filled by the oShafer calls; each is preset so a call that
		' leaves it unchanged still yields a string.
		oShafer.NSAGetComputerID(ComputerID)
		txtComputerID.Text = ComputerID

		Expire = ""
		ShowStatus("Getting Expiration Date...")
		oShafer.GetSubscriptionExpiryDate(Expire)
		' Guards against the expiry call setting the string to Nothing.
		If (IsNothing(Expire)) Then
			txtExpiry.Text = ""
		Else
			txtExpiry.Text = FormatDate(Expire.ToString)
		End If

		' These fill elFeatures, which both grid loops below enumerate.
		elGetFeatures()
		elGetVersions()
		ShowStatus("Loading AFT Features...")
		ShowStatus("AFT Features: " + GetAFTFeatures())

		ShowStatus("Virtual Machine: " + elVirtualString)

		ShowStatus("Loading App Features...")
		output = ""
		ApplicationSendInfo()

		' Activate mode shows only ID, expiry and status lines, with no feature grid.
		If FormUsage = FormUsageEnum.Activate Then
		Else
			' Both branches hide the check column and the check-all box.
			If elLicenseStandalone Or FormUsage = FormUsageEnum.Display Then
				chkCheckAll.Visible = False
				clCheck.Visible = False
			Else
				chkCheckAll.Visible = False
				clCheck.Visible = False
			End If

			grdFeatures.Rows.Clear()
			grdFeatures.AllowUserToAddRows = False
			grdFeatures.AllowUserToDeleteRows = False
			grdFeatures.AllowUserToOrderColumns = False
			grdFeatures.AllowUserToResizeRows = False
			grdFeatures.RowHeadersVisible = False
			grdFeatures.SelectionMode = DataGridViewSelectionMode.CellSelect
			grdFeatures.ReadOnly = True
			grdFeatures.Columns("clFeature").SortMode = DataGridViewColumnSortMode.NotSortable
			grdFeatures.Columns("clCheck").SortMode = DataGridViewColumnSortMode.NotSortable
			grdFeatures.Columns("clCheck").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
			grdFeatures.Columns("clcheck").HeaderText = CheckoutH
			grdFeatures.Columns("clVersion").SortMode = DataGridViewColumnSortMode.NotSortable
			grdFeatures.Columns("clVersion").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
			grdFeatures.Columns("clStatus").SortMode = DataGridViewColumnSortMode.NotSortable
			grdFeatures.Columns("clStatus").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
			' Selection colours equal the normal ones, so a selected cell looks unselected in the
			' read-only grid.
			grdFeatures.DefaultCellStyle.SelectionBackColor = grdFeatures.DefaultCellStyle.BackColor
			grdFeatures.DefaultCellStyle.SelectionForeColor = grdFeatures.DefaultCellStyle.ForeColor

			grdFeatures.ColumnHeadersDefaultCellStyle.BackColor = SystemColors.Control

			Dim newKey As String
			Dim newName As String
			Dim NewRow() As String
			For Each newKey In elFeatures.Keys
				newName = elFeatures(newKey).Name
				' Four slots, 0 to 3: 1 holds the name and 2 the version, 0 (check) stays empty,
				' and 3 (status) is filled by the second loop.
				NewRow = New String(3) {}
				' Names containing any of these codes are indented three spaces, so "XTS Module"
				' shows as "   XTS Module".
				If newName.Contains("GSC") Or newName.Contains("NSL") Or newName.Contains("SSL") Or newName.Contains("XTS") Or newName.Contains("APS") Or newName.Contains("ANS") Or newName.Contains("PFA") Then
					NewRow(1) = newName.Insert(0, "   ")
				Else
					NewRow(1) = newName
				End If
				NewRow(2) = elFeatures(newKey).Version

				Try
					grdFeatures.Rows.Add(NewRow)
					' The feature key is kept in the cell Tag so later clicks can find the feature
					' from the row.
					grdFeatures.Rows(grdFeatures.Rows.Count - 1).Cells("clFeature").Tag = newKey
				Catch exAdd As Exception
					COMMON.ShowMessage(exAdd)
				End Try
				' DoEvents lets the grid paint and lets a Close click run during the loop.
				Application.DoEvents()
				grdFeatures.Refresh()
			Next

			gridinit = True

			Dim version As String = ""
			Dim Mystatus2 As String = ""
			Dim i As Integer = 0
			Dim RalvevexError2 As Shafer.ErrorCodes
			' Rows are matched to keys by position through i, so this loop must visit
			' elFeatures.Keys in the same order as the first loop, with one row added per key.
			For Each key In elFeatures.Keys
				version = elFeatures(key).Version

				If elLicenseActivated Then


					If elLicenseStandalone Then
						' Standalone licenses are queried by the feature's Code, while floating
						' licenses below use the dictionary key.
						RalvevexError2 = oShafer.GetFeatureStatus(elFeatures(key).Code, MyStatus)

						If RalvevexError2 <> Shafer.ErrorCodes.FC_OK Then
							Dim RalvevexError5 As Shafer.ErrorCodes = ShaferError
							Dim MsgBoxText As String = ""
							Shafer.GetErrorMessage(RalvevexError2, MsgBoxText)
							Mystatus2 = MsgBoxText
							version = "Not Available (see log)"
						ElseIf MyStatus <> Shafer.FEATSTATUS.FEATSTATUS_AUTH Then
							version = elGetFeatureStatus(MyStatus)
							Mystatus2 = elGetFeatureStatus(MyStatus)
						Else
							' An authorized feature is labelled by DateOverride: a past date gives
							' "Expired: <date>", any other date except DateTime.MaxValue gives
							' "Available (<date>)", and MaxValue gives plain "Available".
							If elFeatures(key).DateOverride < Now Then
								version = "Expired: " + elFeatures(key).DateOverride.ToShortDateString

								Mystatus2 = "Expired: " + elFeatures(key).DateOverride.ToShortDateString
							ElseIf elFeatures(key).DateOverride.Equals(DateTime.MaxValue) = False Then
								version = "Available (" + elFeatures(key).DateOverride.ToShortDateString + ")"

								Mystatus2 = "Available (" + elFeatures(key).DateOverride.ToShortDateString + ")"
							Else
								version = "Available"

								Mystatus2 = "Available"
							End If
						End If
						' "NSL" is removed and the text proper-cased, so "Checked Out by Someone"
						' displays as "Checked Out By Someone".
						grdFeatures.Rows(i).Cells("clStatus").Value = StrConv(version.Replace("NSL", "").Trim(), VbStrConv.ProperCase)

						ShowStatus("Feature Status " + elFeatures(key).Name + ": " + Mystatus2)
						i += 1
					Else
						' If this client does not already hold the feature, it is checked out
						' briefly to test availability, then checked back in.
						RalvevexError2 = oShafer.GetFeatureStatus(key, MyStatus)

						If (MyStatus <> Shafer.FEATSTATUS.FEATSTATUS_AUTH) Then
							RalvevexError2 = oShafer.CheckoutFloatingFeature(elLicenseCode, key, MyStatus)
							If RalvevexError2 <> Shafer.ErrorCodes.FC_OK Then
								Dim RalvevexError5 As Shafer.ErrorCodes = ShaferError
								Dim MsgBoxText As String = ""
								Shafer.GetErrorMessage(RalvevexError2, MsgBoxText)
								Mystatus2 = MsgBoxText
								version = "Not Available (see log)"
							ElseIf MyStatus <> Shafer.FEATSTATUS.FEATSTATUS_AUTH Then
								version = "Checked Out by Someone"


								Mystatus2 = elGetFeatureStatus(MyStatus)
							Else
								If elFeatures(key).DateOverride < Now Then
									version = "Expired: " + elFeatures(key).DateOverride.ToShortDateString

									Mystatus2 = "Expired: " + elFeatures(key).DateOverride.ToShortDateString
								ElseIf elFeatures(key).DateOverride.Equals(DateTime.MaxValue) = False Then
									version = "Available (" + elFeatures(key).DateOverride.ToShortDateString + ")"

									Mystatus2 = "Available (" + elFeatures(key).DateOverride.ToShortDateString + ")"
								Else
									version = "Available"

									Mystatus2 = "Available"
								End If
							End If
							' Check-in runs after the test checkout whatever the checkout
							' returned.
							RalvevexError2 = oShafer.CheckinFloatingFeature(elLicenseCode, key)
						Else
							' Reached when the first query already returned authorized, which is
							' reported as held by this client.
							If (MyStatus = Shafer.FEATSTATUS.FEATSTATUS_AUTH) Then
								version = "Checked Out By Me"
								Mystatus2 = "Checked Out By Me"
							Else
								version = "Checked Out by Someone"
								Mystatus2 = elGetFeatureStatus(MyStatus)
							End If
						End If
						' Set by the Close button while DoEvents ran; the remaining rows are left
						' unfilled.
						If CancelAndExit Then
							Exit Sub
						End If
						' If writing a row fails, the error is dropped and i is not advanced.
						Try
							grdFeatures.Rows(i).Cells("clStatus").Value = StrConv(version.Replace("NSL", "").Trim(), VbStrConv.ProperCase)
							ShowStatus("Feature Status " + elFeatures(key).Name + ": " + Mystatus2)
							i += 1
						Catch Ex As Exception

						End Try
					End If
				Else

					' With no active license, no per-feature query is made.
					grdFeatures.Rows(i).Cells("clStatus").Value = "License Not Activated"
					ShowStatus("Feature Status " + elFeatures(key).Name + ":License Not Activated")
					i += 1
				End If
				Application.DoEvents()
				grdFeatures.Refresh()
			Next
		End If
	End Sub

	''' <summary>
	''' Reloads registration and license status, then rebuilds the rest of the form through
	''' LoadInfo, which must run last so the grid sees the updated elLicenseActivated.
	''' </summary>
	<MethodImpl(MethodImplOptions.NoInlining Or MethodImplOptions.NoOptimization)>
	Public Sub RefreshLicenseInfo()
		ShowStatus("Loading Registration Info...")
		Dim errmsg As String = ""
		Dim LicState As Shafer.LicenseStatus
		Dim ReturnValue As Boolean
		Dim strTemp As String
		Dim strMyTemp() As String

		ReturnValue = elLoadRegistrationInfo(errmsg)
		If ReturnValue Then
			ShowStatus("Loading Registration Info...OK")
		Else
			ShowStatus(errmsg)
			' After a failed load the license cache folder is deleted recursively. If deletion
			' fails, End terminates the whole application after the message.
			If System.IO.Directory.Exists(elCacheDir) Then
				Dim myDir As New DirectoryInfo(elCacheDir)
				Try
					myDir.Delete(True)
				Catch ex As Exception
					Dim msgString As String = "There was a problem removing the existing license cache.  Make sure all all other AFT applications are closed and re-run the activation process"
					COMMON.ShowMessage(msgString, MessageBoxButtons.OK, MessageBoxIcon.Error)
					End
				End Try
			End If
		End If

		DisplayRegistrationInfo()

		ShowStatus("Checking License...")
		If (elCheckLicenseStatus(LicState, errmsg)) Then
			' The status name is upper-cased, "SOAP" is removed and the text is proper-cased for
			' display.
			txtStatus.Text = StrConv(elGetLicenseStatus(LicState, errmsg).ToString.ToUpper.Replace("SOAP", ""), VbStrConv.ProperCase)
			ShowStatus(txtStatus.Text)
			txtStatus.BackColor = ColorGreen
			' This flag gates the activation certificate, import success and per-feature queries
			' in LoadInfo.
			elLicenseActivated = True
		Else
			txtStatus.Text = StrConv(elGetLicenseStatus(LicState, errmsg).ToString.ToUpper.Replace("SOAP", ""), VbStrConv.ProperCase)
			ShowStatus(errmsg)
			txtStatus.BackColor = ColorRed
			elLicenseActivated = False

			' Without a license the form is closed with Cancel; the code below still runs.
			If LicState = Shafer.LicenseStatus.LS_NO_LICENSE Then
				Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
				Me.Close()
			End If
		End If

		' The proxy info is split on the full CR LF pair, one status line per piece.
		strMyTemp = elProxyInfo.Split(New String() {vbCrLf}, StringSplitOptions.None)
		For Each strTemp In strMyTemp
			ShowStatus(strTemp)
		Next strTemp

		' Re-queries every feature with the status just computed.
		LoadInfo()

		ShowStatus("Refresh Complete")
		ShowStatus("")
	End Sub

	Private Sub grd_Info_CellDoubleClick(ByVal sender As Object, _
		   ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdInfo.CellDoubleClick

		' A header double-click gives row index -1 and is ignored.
		If e.RowIndex < 0 Then
			Exit Sub
		End If
		Dim MyOutput As String = ""
		Dim celldata As String = ""
		For Each Cell As DataGridViewCell In grdInfo.Rows(e.RowIndex).Cells
			If Cell.Value Is Nothing Then
			Else
				celldata = Cell.Value.ToString
				' Long values are cut to 50 characters plus "...". If that text has a space past
				' index 0, it is cut again at the last space, which also drops the "..."; for
				' example, a 60-character sentence ends at its last word break within the first 50
				' characters.
				If celldata.Length > 50 Then
					celldata = celldata.Substring(0, 50) + "..."
					If celldata.LastIndexOf(" ") > 0 Then
						celldata = celldata.Substring(0, celldata.LastIndexOf(" "))
					End If
				End If
				' Column names are padded to 20 characters and then tab-separated so the values
				' line up in the message box.
				MyOutput = MyOutput + (Cell.OwningColumn.Name + ": ").PadRight(20) + vbTab + celldata + vbCrLf

			End If

		Next
		COMMON.ShowMessage(MyOutput, MessageBoxButtons.OK, MessageBoxIcon.Information)
		Exit Sub

	End Sub

	Private Sub DataGridView1_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles grdInfo.CellPainting
		' Column 3 is green only for the exact text "ACTIVATED", and red otherwise.
		If e.ColumnIndex = 3 And e.RowIndex >= 0 Then
			If e.Value = "ACTIVATED" Then
				e.CellStyle.BackColor = ColorGreen
				e.CellStyle.SelectionBackColor = ColorGreen
			Else
				e.CellStyle.BackColor = ColorRed
				e.CellStyle.SelectionBackColor = ColorRed
			End If
		Else
			If e.ColumnIndex = 1 And e.RowIndex >= 0 Then
				' Column 1 is highlighted when its own value matches this computer's ID, while
				' column 2 uses column 0's value; any other value gets GhostWhite.
				If e.Value = txtComputerID.Text Then
					e.CellStyle.BackColor = Color.Cyan
					e.CellStyle.SelectionBackColor = Color.Cyan
				Else
					e.CellStyle.BackColor = Color.GhostWhite
					e.CellStyle.SelectionBackColor = Color.GhostWhite
				End If
			End If
			If e.ColumnIndex = 2 And e.RowIndex >= 0 Then
				If grdInfo.Rows(e.RowIndex).Cells(0).Value = txtComputerID.Text Then
					e.CellStyle.BackColor = Color.Cyan
					e.CellStyle.SelectionBackColor = Color.Cyan
				Else
					e.CellStyle.BackColor = Color.GhostWhite
					e.CellStyle.SelectionBackColor = Color.GhostWhite
				End If
			End If
		End If
		' Keeps the text readable on every coloured background when selected.
		e.CellStyle.SelectionForeColor = Color.Black
	End Sub

	Private Sub cmd_Refresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Try
			' Errors from the refresh are shown, and ActionEnd always runs afterwards.
			RefreshLicenseInfo()
		Catch ex As Exception
			COMMON.ShowMessage(ex)
		Finally
			ActionEnd()
		End Try
	End Sub

	Private Sub grd_Features_CellContentClick(ByVal sender As Object, _
		   ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdFeatures.CellContentClick
		Try
			' The form is disabled with a wait cursor while a feature is checked in or out, and
			' restored in Finally even if that throws.
			Me.Cursor = Cursors.WaitCursor
			EnableStuff(Me, False)
			' Only clicks in the check column (index 0) on a data row act; Indeterminate is passed
			' instead of a target state.
			If e.ColumnIndex = 0 And e.RowIndex >= 0 Then
				CheckInOutFeature(e.RowIndex, CheckState.Indeterminate)
			ElseIf e.RowIndex = -1 Then
			End If
		Catch ex As Exception

		Finally
			Me.Cursor = Cursors.Default
			EnableStuff(Me, True)
		End Try
	End Sub
End Class
