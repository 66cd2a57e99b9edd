#Region " Imports "

Imports System.Drawing.Drawing2D

Imports DevExpress.XtraBars
Imports DevExpress.Skins
Imports DevExpress.XtraNavBar
Imports DevExpress.XtraBars.Docking

#End Region

Partial Friend Class SolutionControlForm
	Inherits System.Windows.Forms.Form

#Region " Member Variables "

		#Region " Enumeration Types "

		Private Enum grdAdvancedEnum
			grdAdvHeader = 0
			grdAdvCheckResRelax = 1
			grdAdvResRelTol = 2
			grdAdvDisableMassBal = 3
			grdAdvDisableEnergyBal = 4
			grdAdvDisableEnthalpyMatch = 5
			grdAdvUseImprovedStagStatic = 6
			grdAdvMinPressure = 7
		End Enum

		Friend Enum SolutionControlDataBlock
			All = 0
			Method = 1
			Tolerance = 2
			General = 3
			Special = 4
		End Enum

		#End Region

#End Region

#Region " State Related Procedures "

		Private Sub BTN_AdvSetAsDefault_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_AdvSetAsDefault.Click
			Try

				Dim ipfLocal As COMPDATA.SolutionInfo
				Dim sMessage As String
				Dim eResponse As DialogResult

				sMessage = "Setting current window advanced parameter settings as the default will erase all previous user default settings. Are you sure you want to change the user defaults?"
				' No is the default button, so pressing Enter does not erase the user defaults.
				eResponse = COMMON.ShowMessage(sMessage, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button2, Nothing)
				If eResponse = Windows.Forms.DialogResult.No Then Exit Sub

				Cursor.Current = Cursors.WaitCursor

				ipfLocal = COMPDATA.SolutionData
				TransferSolutionData(SolutionControlDataBlock.All)
				IOFILES.Write_INI_AdvancedSolutionParameters()
				'Following line needed because this routine updates the window, but we don't always fully save all solution parameters
				COMPDATA.SolutionData = ipfLocal

				Cursor.Current = Cursors.Default

				' When embedded in the setup screen OK is hidden, so focus stays where it was.
				With BTN_OK
					If .Visible And .Enabled Then .Focus()
				End With

			Catch ex As Exception
				COMMON.ShowMessage(ex, Me, "")
			End Try
		End Sub

	''' <summary>
	''' Order matters here: UserDefault and SetAsDefault take the old positions of AppDefaults and
	''' Help before those two move into the OK and Cancel slots.
	''' </summary>
	Friend Sub SetupSolutionControlForAnalysisSetupForm()
		BTN_OK.Visible = False
		BTN_Cancel.Visible = False
		BTN_UserDefault.Left = BTN_AppDefaults.Left
		BTN_SetAsDefault.Left = BTN_Help.Left
		BTN_AppDefaults.Left = BTN_OK.Left
		BTN_Help.Left = BTN_Cancel.Left
	End Sub

	Private Sub GRD_AdvancedParams_MouseWheel(ByVal sender As System.Object, ByVal e As MouseEventArgs) Handles GRD_AdvancedParams.MouseWheel
		With GRD_AdvancedParams
			' Each wheel notch moves the view five rows. It scrolls up only when row 0 is not at
			' the top, and down only while the last row is not yet shown.
			If e.Delta > 0 And .TopRow >= 1 Then
				.TopRow -= 5
			ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
				.TopRow += 5
			End If
		End With
	End Sub


#End Region

End Class 'SolutionControlForm
