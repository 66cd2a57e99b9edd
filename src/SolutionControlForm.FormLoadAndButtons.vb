' Handles the solution control dialog's load, close and button events, and checks two relaxation
' text boxes when they lose focus. On load the form stays hidden while fonts, units and combo
' lists are filled, Load_SolutionData copies stored values into the controls and ArrangeForm lays
' them out. OK runs DataOnCloseOK and respects CloseFormFlag, which the leave checks can clear. It
' may then clear output windows, and TransferSolutionData writes the controls back into the
' solution data blocks. Both default buttons hold SolutionData in a local and put it back
' afterwards, and ValidationWarningShowing ties the leave checks to the tab control.
Imports Core.ComponentData
Imports C1.Win.C1FlexGrid
Imports System.Text

Partial Friend Class SolutionControlForm
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    Public WithEvents LBL_AdvParams As System.Windows.Forms.Label
    Public WithEvents GRD_AdvancedParams As CodeBase.RENVEVIAGrid
    Public WithEvents BTN_AdvUserDefault As System.Windows.Forms.Button
    Public WithEvents LBL_NumericalInfo As System.Windows.Forms.Label
    Public WithEvents BTN_AdvSetAsDefault As System.Windows.Forms.Button
    Public WithEvents LBL_Description As System.Windows.Forms.Label
    Public WithEvents BTN_AdvDefaults As System.Windows.Forms.Button
    Public WithEvents LBL_SSPulRelTol As System.Windows.Forms.Label
#End Region

    '----------------------------------------------------------------------------------
    Private Sub FrmClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Try
            ' Any exception from DisposeControls is caught and ignored so closing the form always
            ' goes ahead.
            DisposeControls(Me)
        Catch ex As Exception

        End Try

    End Sub

    '----------------------------------------------------------------------------------
    Friend Property Cancelled() As Boolean
        Get
            ' Backed by mvarCancelled; Load sets it False and only the Cancel button sets it True.
            Cancelled = mvarCancelled
        End Get
        Set(ByVal Value As Boolean)
            mvarCancelled = Value
        End Set
    End Property
    '----------------------------------------------------------------------------------

    Friend Property CalledFromMenu() As Boolean
        Get
            ' Read twice: when False, Load disables the keep-history check box; when True, OK
            ' clears output windows before transferring data.
            CalledFromMenu = mvarCalledFromMenu
        End Get
        Set(Value As Boolean)
            mvarCalledFromMenu = Value
        End Set
    End Property
    Private Sub BTN_AppDefaults_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles BTN_AppDefaults.Click

        'Preserve the current settings
        Dim SolutionInfo_Renamed As COMPDATA.SolutionInfo

        ' In EXE mode a runtime error in this handler skips to the next statement instead of
        ' stopping the handler.
        If EXE_Mode Then On Error Resume Next

        ' The held value is assigned back to SolutionData once the defaults are on the controls,
        ' so the defaults only reach the data blocks if OK later runs TransferSolutionData.
        SolutionInfo_Renamed = SolutionData

        'Load default values into the solution data blocks
        LoadSolutionCtrlPrefDefaults(SolutionData)

        'Transfer Default data to the form
        Load_SolutionData()

        'Reload the user data into the controls
        SolutionData = SolutionInfo_Renamed

        'Make sure the focus is set to the OK button to avoid accidently
        'resetting the default data over and over again
        With BTN_OK
            ' Focus is only moved when the button can take it.
            If .Visible And .Enabled Then
                'UPGRADE_ISSUE: Control method CommandButton.SetFocus was upgraded to System.Windows.Forms.Control.Focus. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
                .Focus()
            End If
        End With

    End Sub



    Private Sub BTN_Cancel_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles BTN_Cancel.Click

        ' Cancelled and DialogResult are both set before Close so the caller can read either one
        ' after the dialog returns; FrmClosing then disposes the controls.
        Cancelled = True
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub BTN_Help_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles BTN_Help.Click

        ' The KeyDown handler calls this same handler when F1 is pressed.
        Get_Help(548)

    End Sub

    Private Sub BTN_OK_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles BTN_OK.Click

        Dim Abort As Boolean

        Dim DataOk As Boolean
        DataOk = DataOnCloseOK()

        'Set the user cursor
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        ' The relaxation leave handlers set CloseFormFlag False when CheckParameterMagnitude
        ' confirms a value, so OK stops here and the form stays open even if DataOnCloseOK passed.
        If Not CloseFormFlag Then
            DataOk = False
        End If

        'Exit sub if data is not ok
        If Not DataOk Then Exit Sub

        ' Output windows are only cleared when the form was opened from the menu; if
        ' ClearOutputWindows sets Abort, OK returns before anything is transferred and the form
        ' stays open.
        If CalledFromMenu Then
            ClearOutputWindows(False, True, True, Abort, True)
            If Abort Then Exit Sub
        End If

        ' The following function checks the current form data and
        ' makes any necessary changes to the solution control data blocks
        ' It also updates the output folder if needed
        TransferSolutionData(SolutionControlDataBlock.All)
        ' After the transfer, the input tree is refilled only when the model data window is
        ' primary; otherwise WorkspaceChangeFlag is raised instead.
        If FORMMDI.PrimaryWindowActive = PrimaryWindowEnum.MODEL_DATA_WINDOW Then
            'Update the INPUT tree
            FillGeneralList()
        Else
            WorkspaceChangeFlag = True
        End If

        ' The model is marked unsaved with the value that keeps existing output.
        ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        ' DialogResult OK is set before Close so the caller sees OK rather than the Cancel result.
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub
    '------------------------------------------------------------------------------

    Private Sub BTN_SameAsParent_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles BTN_SameAsParent.Click

        With cmData
            ' The context menu opens at x 0 and y equal to the button height, so its top edge sits
            ' on the clicked button's bottom edge.
            .Show(CType(eventSender, System.Windows.Forms.Control), 0, DirectCast(eventSender, System.Windows.Forms.Button).Height)
        End With
    End Sub

    '------------------------------------------------------------------------------

    Private Sub SSTab_SelectedIndexChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles SSTab.SelectedPageChanged
        ' DisableTabs runs on every page change.
        DisableTabs(SSTab)
    End Sub

    Private Sub SSTab_SelectedPageChanging(sender As Object, e As DevExpress.XtraTab.TabPageChangingEventArgs) Handles SSTab.SelectedPageChanging
        ' After a relaxation warning has sent focus back to a text box, the next page change is
        ' cancelled once and the flag is cleared, so the user stays on the page holding that
        ' field.
        If ValidationWarningShowing Then
            e.Cancel = True
            ValidationWarningShowing = False
        End If

    End Sub

    Private Sub TXT_FlowRelaxation_Leave(eventSender As System.Object, eventArgs As System.EventArgs) Handles TXT_FlowRelaxation.Leave

        Dim Dataconfirmed As Boolean

        With TXT_FlowRelaxation

            ' Only values strictly between 0 and 0.009999 raise the warning; for example 0.005
            ' warns, while 0 or 0.01 go straight to the range check below.
            If CSingle(.Text, False, False) > 0 And CSingle(.Text, False, False) < 0.009999 Then

                Dim s As New StringBuilder

                s.Append("The Flow Rate Relaxation of ").Append(.Text).Append(" is less than the recommended minimum value of 0.01. Are you sure you want to use ").Append(.Text).AppendLine("?")
                ' The default button is No; answering No puts 0.01 back and selects the whole
                ' text, while Yes still runs the range check.
                Dim ansIs As DialogResult = ShowMessage(s, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, Me, -1, System.Windows.Forms.MessageBoxDefaultButton.Button2, Nothing)
                If ansIs = Windows.Forms.DialogResult.No Then
                    .Text = "0.01"
                    .SelectionStart = 0
                    .SelectionLength = .Text.Length
                    If .Enabled And .Visible Then .Focus()
                Else
                    ' Range check with limit type LIMT_0_1 over 0 to 1; when it returns
                    ' Dataconfirmed True, OK is blocked, the next tab change is cancelled and
                    ' focus returns to the box.
                    CheckParameterMagnitude(TXT_FlowRelaxation, "Relaxation", 0, magnitudeValueTypeEnum.LIMT_0_1, 1, magnitudeValueTypeEnum.NONE, Dataconfirmed, False)

                    If Dataconfirmed Then
                        CloseFormFlag = False
                        ValidationWarningShowing = True
                        TXT_FlowRelaxation.Focus()
                    End If
                End If

            Else
                CheckParameterMagnitude(TXT_FlowRelaxation, "Relaxation", 0, magnitudeValueTypeEnum.LIMT_0_1, 1, magnitudeValueTypeEnum.NONE, Dataconfirmed, False)

                If Dataconfirmed Then
                    CloseFormFlag = False
                    ValidationWarningShowing = True
                    TXT_FlowRelaxation.Focus()
                End If

            End If

        End With


    End Sub
    Private Sub TXT_PressureRelaxation_Leave(eventSender As System.Object, eventArgs As System.EventArgs) Handles TXT_PressureRelaxation.Leave

        Dim Dataconfirmed As Boolean

        With TXT_PressureRelaxation


            ' Any value other than exactly 0.5 or 1 raises the warning; for example 0.7 or 0
            ' warns, while 0.5 goes straight to the range check.
            If CSingle(.Text, False, False) <> 0.5 And CSingle(.Text, False, False) <> 1 Then


                Dim s As New StringBuilder

                s.Append("The Pressure Relaxation of ").Append(.Text).Append(" is not equal to either of the two recommended values of 0.5 or 1. This will likely cause the model to not converge. Are you sure you want to use ").Append(.Text).AppendLine("?")
                Dim ansIs As DialogResult = ShowMessage(s, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, Me, -1, System.Windows.Forms.MessageBoxDefaultButton.Button2, Nothing)
                If ansIs = Windows.Forms.DialogResult.No Then
                    ' Answering No puts back 0.5 and selects the text.
                    .Text = "0.5"
                    .SelectionStart = 0
                    .SelectionLength = .Text.Length
                    If .Enabled And .Visible Then .Focus()
                Else
                    CheckParameterMagnitude(TXT_PressureRelaxation, "Relaxation", 0, magnitudeValueTypeEnum.LIMT_0_1, 1, magnitudeValueTypeEnum.NONE, Dataconfirmed, False)

                    If Dataconfirmed Then
                        CloseFormFlag = False
                        ValidationWarningShowing = True
                        TXT_PressureRelaxation.Focus()
                    End If
                End If


            Else
                CheckParameterMagnitude(TXT_PressureRelaxation, "Relaxation", 0, magnitudeValueTypeEnum.LIMT_0_1, 1, magnitudeValueTypeEnum.NONE, Dataconfirmed, False)

                If Dataconfirmed Then
                    CloseFormFlag = False
                    ValidationWarningShowing = True
                    TXT_FlowRelaxation.Focus()
                End If

            End If

        End With


    End Sub

    '-------------------------------------------------------------------------------

    Private Sub BTN_SetAsDefault_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles BTN_SetAsDefault.Click

        Try
            ' No is the default button, and answering No leaves the stored user defaults
            ' untouched.
            Dim ans As DialogResult = ShowMessage("Setting current window solution control preferences as the default will erase all previous user default settings. Are you sure you want to change the user defaults?", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, Me, -1, System.Windows.Forms.MessageBoxDefaultButton.Button2, Nothing)
            If ans = Windows.Forms.DialogResult.No Then Exit Sub

            'Set the animation pointer
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            ' SolutionData is held so TransferSolutionData can load the form values for
            ' Write_INI_SolutionPreferences to save, then the variable is assigned back to what it
            ' held before.
            Dim SolutionInfo_Renamed As SolutionInfo = SolutionData
            'Load the current values into the data structures
            TransferSolutionData(SolutionControlDataBlock.All)
            'Write the main values to the initialization file
            Write_INI_SolutionPreferences()
            SolutionData = SolutionInfo_Renamed

            'Set the System Cursor
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            'Set the focus to the ok button
            With BTN_OK
                If .Visible And .Enabled Then
                    'UPGRADE_ISSUE: Control method CommandButton.SetFocus was upgraded to System.Windows.Forms.Control.Focus. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
                    .Focus()
                End If
            End With

        Catch ex As Exception
            ' Any exception in the handler is reported through ShowMessage.
            ShowMessage(ex, Me, "")
        End Try

    End Sub

    '-------------------------------------------------------------------------------

    Private Sub SolutionControlForm_KeyDown(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000

        If eventArgs.Modifiers = Keys.Control And eventArgs.KeyCode = Keys.K Then
        ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then
            ' F1 runs the Help button handler.
            BTN_Help_Click(BTN_Help, New System.EventArgs())
            KeyCode = 0
        End If

    End Sub

    '--------------------------------------------------------------------------------

    Private Sub SolutionControlForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' The form stays hidden while controls are filled and arranged and is shown again near the
        ' end of Load.
        Me.Visible = False

        ' make sure the fonts match the preference setting
        SetFonts(Me)
        Dim k As Integer
        ' In EXE mode, errors anywhere in the rest of Load skip to the next statement.
        If EXE_Mode Then On Error Resume Next

        Cancelled = False
        ' LoadFlag stays True until the last line of Load, covering every control change made
        ' while filling.
        LoadFlag = True
        LoadUnits()

        'Fill up the matrix method combobox
        With CMB_MatrixMethod
            .BindStart()
            ' Three entries, for k from 0 to 2, each with its text from GetMatrixMethodText and k
            ' as its value; the entry whose value is 0 is then selected.
            For k = 0 To 2
                .AFTListAdd(GetMatrixMethodText(k), k)
            Next
            .BindEnd()
            CType(.Control, System.Windows.Forms.ComboBox).SelectedIndex = CMB_MatrixMethod.AFTListGetIndex(0)
        End With

        'Fill up the local iteration combobox
        FillComboNumbersValue(CMB_LocalIteration, 0, 10, 1, "", True)
        ' Selects "3" as the starting entry of the local iteration list.
        Dim b As Boolean = Change_ComboBox_ListIndex(CMB_LocalIteration, "3", False, False, False)

        ' by default, deactivate the pipe thermal sectioning
        LBL_NumPipeThermSections.Visible = False
        TXT_NumPipeThermSections.Visible = False

        ' set the height of the HEX - top
        LBL_NumHEXThermSections.Top = LBL_NumPipeThermSections.Top
        ' The heat exchanger fields take the row of the hidden pipe fields, and the limitation
        ' label goes 26 pixels below that text box.
        TXT_NumHEXThermSections.Top = TXT_NumPipeThermSections.Top
        ' set the hex limitations on sections below Heat exchanger field
        LBL_HEXLimitation.Top = TXT_NumHEXThermSections.Top + 26

        ' copy the current values into the form
        Load_SolutionData()
        ' arrange the information on the form
        ArrangeForm()

        'Check if this form was called from the Solution menu in the window menu
        If Not CalledFromMenu Then
            ' The keep-history check box can only be used when the form was opened from the menu.
            CHK_KeepHistory.Enabled = False
        End If

        ' The form always opens on the solution method page.
        SSTab.SelectedTab = SSTab_SolutionMethod
        ' set the same as parent button

        If ComplexityLevel >= 100 Then
            ' At ComplexityLevel 100 or above the button is hidden; below that it stays visible
            ' but is disabled when ScenarioMgr.CurrentNumber is 1.
            BTN_SameAsParent.Visible = False
        Else
            If ScenarioMgr.CurrentNumber = 1 Then
                BTN_SameAsParent.Enabled = False
            End If
        End If

        ' The caption is the application name with a fixed substring removed and trimmed, then "
        ' &Defaults", where the ampersand makes D the access key.
        BTN_AdvDefaults.Text = AFTAppName.Replace("AFT", "").Trim + " &Defaults"

        Me.Visible = True
        'UPGRADE_ISSUE: Screen property Screen.MousePointer was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="815F7241-E665-4E7C-8CB6-CF2B9A2A7BA9"'
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        ' Sets the caption text of mTemperatureLimitData.
        mTemperatureLimitData.Text = "Temperature and Pressure Limit Data"

        'disable system change event because code otherwise will
        'register it as change made on form. 
        LoadFlag = False

    End Sub



End Class
