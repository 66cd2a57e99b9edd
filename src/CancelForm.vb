' Small status window that shows progress or notice text for knowledge-base work, file conversion,
' license checks and general messages, plus an Always/Yes/No/Never prompt raised on a separate
' options dialog. The Show methods set FormUsage and the label text, then show the form modally or
' modelessly, or only arrange and repaint it. FormUsage is read once, on the first Activated event
' after each Load, to center a startup message horizontally, a third of the way down the screen.
' CancelButtonShown decides whether the form's height ends below the Cancel button or below the
' label.
Partial Friend Class CancelForm

    Private Enum formusageEnum As Integer
        formusageStandardModeless
        formusageKbaseBuild
        formusageKbaseRead
        formusageKbaseValidate
        formusageStartupMessage
        formusageGeneralMessage
    End Enum
    ''' <summary>
    ''' FormUsage has to be set before the form is shown, because Activated reads it only once per
    ''' load.
    ''' </summary>
    Private FormUsage As formusageEnum = formusageEnum.formusageStandardModeless
    Friend HelpTopic As Integer

    ''' <summary>
    ''' Counts Activated events since Load, so positioning happens once and not every time the form
    ''' regains focus.
    ''' </summary>
    Private NumFormLoad As Integer
    Private CancelButtonShown As Boolean

	Friend Sub GetUserPreferenceForExistingAreas(ByRef ComponentName As String, ByRef CurrentOption As Integer)

        Dim GeneralOptionForm As New GeneralOptionsForm

		With GeneralOptionForm
			.Text = "Kbase Component Already Exists"
			.ShowCancel = False
			.HelpID = 3001

			' The decision is read back through ByRef CurrentOption: 0 Always, 1 Yes, 2 No, 3
			' Never.
			.LBL_GeneralOptions.Text = "The component " & ComponentName & " already exists in Kbase. Should a new component be created (this will delete the existing one)?"

			.NumOptions = 4
			.OPT_GeneralOptions_Option1.Text = "Always"
			.OPT_GeneralOptions_Option2.Text = "Yes"
			.OPT_GeneralOptions_Option3.Text = "No"
            .OPT_GeneralOptions_Option4.Text = "Never"

			' Any value outside 0 to 3 leaves every option unchecked.
			Select Case CurrentOption
				Case 0
					.OPT_GeneralOptions_Option1.Checked = True
				Case 1
					.OPT_GeneralOptions_Option2.Checked = True
				Case 2
					.OPT_GeneralOptions_Option3.Checked = True
				Case 3
                    .OPT_GeneralOptions_Option4.Checked = True
			End Select

			.ArrangeForm(False)
			' ShowDialog blocks until the dialog closes, so OptChosen is read only after the user
			' answers.
			.ShowDialog()

			CurrentOption = .OptChosen
		End With

	End Sub

    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        ' Setting DialogResult tells a modal ShowDialog caller, such as the Kbase read, build or
        ' validate methods, that the user cancelled.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub CancelForm_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated

        If NumFormLoad > 0 Then
            Exit Sub
        End If
        NumFormLoad += 1

        Select Case FormUsage
            Case formusageEnum.formusageStartupMessage
                ' Only the location is applied, so the zero size is ignored; a 1920 by 1080 screen
                ' with a 400 by 150 form gives x = 760 and y = 310.
                Me.SetBounds(CInt((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2), CInt((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Me.Height) / 3), 0, 0, Windows.Forms.BoundsSpecified.Location)
        End Select

    End Sub

    Friend Sub SetLabel(ByRef NewLabel As String)
		LBL_Info.Text = NewLabel
	End Sub

	Friend Sub ShowInitiateReadKbase()
		FormUsage = formusageEnum.formusageKbaseRead
		ShowDialog()
	End Sub

	Friend Sub ShowKbaseValidate()
		FormUsage = formusageEnum.formusageKbaseValidate
		ShowDialog()

	End Sub

	Friend Sub ShowInitiateBuildKbase()
        FormUsage = formusageEnum.formusageKbaseBuild
		ShowDialog()
	End Sub

    ''' <summary>
    ''' The form is not shown here; the text is set, the form is sized and brought to the front, and
    ''' DoEvents lets the new text repaint while the caller keeps working.
    ''' </summary>
    Friend Sub ShowGenericMessage(ByVal FormTitle As String, ByVal LocalMsg As String, ByVal ShowCancelButton As Boolean)

        FormUsage = formusageEnum.formusageGeneralMessage
        Me.Text = FormTitle
        LBL_Info.Text = LocalMsg
        ' AutoSize must take effect before ArangeForm, which uses the label's height.
        LBL_Info.AutoSize = True
        LBL_Info.Refresh()

        If ShowCancelButton = True Then
            BTN_Cancel.Visible = True
            CancelButtonShown = True
        Else
            BTN_Cancel.Visible = False
            CancelButtonShown = False
        End If
        ArangeForm()

        Me.BringToFront()
        System.Windows.Forms.Application.DoEvents()

    End Sub

    Friend Sub ShowFileConversion(ByRef LocalFileName As String)

        Me.Text = "File Conversion"
        LBL_Info.Text = "Converting '" & LocalFileName & "' to " & AFTAppNameVer & " format. Please wait."
        ' Only the flag is set here, so the layout leaves room below the label whatever the
        ' button's visibility.
        CancelButtonShown = True
        ArangeForm()

        System.Windows.Forms.Application.DoEvents()

    End Sub

    Private Sub ArangeForm()
        If CancelButtonShown = True Then
            ' The button is placed 5 pixels below the label's bottom, and then the form height is
            ' fitted to it with a margin of 10.
            BTN_Cancel.Top = LBL_Info.Top + LBL_Info.Height + 5
            CommonControls.SetFormHeight(Me, BTN_Cancel, 10)
        Else
            CommonControls.SetFormHeight(Me, LBL_Info, 10)
        End If
    End Sub

    ''' <summary>
    ''' The message is shown modelessly, so the caller keeps running through the license check;
    ''' DoEvents paints the form before control returns.
    ''' </summary>
    Friend Sub ShowStartupMessage(ByRef LocalModule As ModuleEnum, ByRef AtStartup As Boolean)

        FormUsage = formusageEnum.formusageStartupMessage

        Select Case LocalModule
            Case ModuleEnum.ModuleGSC
                LBL_Info.Text = "Looking for GSC module license. This may take a minute or two. Please wait."
            Case ModuleEnum.ModuleSSL
                LBL_Info.Text = "Looking for SSL module license. This may take a minute or two. Please wait."
            Case ModuleEnum.ModulePFA
                LBL_Info.Text = "Looking for PFA module license. This may take a minute or two. Please wait."
            Case ModuleEnum.ModuleXTS
                LBL_Info.Text = "Looking for XTS module license. This may take a minute or two. Please wait."
            Case Else
                LBL_Info.Text = "Looking for application and module licenses. This may take a minute or two. Please wait."
        End Select
        If AtStartup = True Then
            Me.Text = AFTAppNameVer & " Startup"
        Else
            Me.Text = AFTAppNameVer & " Protection Check"
        End If
        BTN_Cancel.Visible = False
        CommonControls.SetFormHeight(Me, LBL_Info, 10)
        Me.Show()
        System.Windows.Forms.Application.DoEvents()

    End Sub

    Private Sub CancelForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
		CommonControls.SetFonts(Me)
		' Resetting the counter lets the next Activated event position the form again after each
		' load.
		NumFormLoad = 0
    End Sub

End Class
