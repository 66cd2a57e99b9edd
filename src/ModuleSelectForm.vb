' Lets the user choose which licensed modules are active, either as a modal dialog at program
' start (ShowFromStart) or from a menu pick (ShowFromMenu). Each entry point records the usage
' type, fills the checkboxes from the token state and the global enabled flags, and then blocks in
' ShowDialog. BTN_OK_Click reads that usage type to decide what happens next. From the menu it
' confirms any GSC or ANS deactivation, resolves the enabled flags against the token states, and
' updates the main window's module access modes. From start it mainly saves the always-show
' preference. The per-module checkbox handlers run a license lookup only while a module's token
' state is still Unknown or Requested.
#Region "UsingStatements"

Option Strict Off
Option Explicit On


Imports System.Text
Imports System.Diagnostics.FileVersionInfo
Imports VB = Microsoft.VisualBasic

#End Region
Partial Friend Class ModuleSelectForm

	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Always-show preference as it stood when the form was set up; OK writes the INI only when the
	''' checkbox now differs from this value.
	''' </summary>
	Private ShowModulesAtStartupOriginalValue As Boolean
	''' <summary>
	''' Set first by ShowFromStart or ShowFromMenu and read by OK and Cancel to choose between the
	''' startup and menu behaviour.
	''' </summary>
	Private FormUsageType As formusageEnum
	''' <summary>
	''' These six snapshots are taken only in ShowFromMenu. Cancel copies them back to the globals,
	''' and a No answer in OK copies them back to the enabled checkboxes.
	''' </summary>
	Private GSCEnabledOriginal As Boolean
	Private XTSEnabledOriginal As Boolean
	Private APSEnabledOriginal As Boolean
	Private ANSEnabledOriginal As Boolean
	Private SSLEnabledOriginal As Boolean
	Private PFAEnabledOriginal As Boolean
	
    ''' <summary>
    ''' Set True in Load and back to False once a Show method has finished filling the controls.
    ''' </summary>
    Private LoadFlag As Boolean
    ''' <summary>
    ''' Which entry point opened the form.
    ''' </summary>
    Private Enum formusageEnum
        formusageShowFromStart
        formusageShowFromMenu
    End Enum


    Private Sub SetFormForMercury_DEAD()

    End Sub

    '**********************************************************
    '*  COMMAND BUTTONS
    '**********************************************************

    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click

        'RESTORE THE SETTINGS IF WE ARE COMING THROUGH MENU.

        If FormUsageType = formusageEnum.formusageShowFromMenu Then
            ' Undoes any change made to the global flags while the menu dialog was open.
            GSCEnabled = GSCEnabledOriginal
            XTSEnabled = XTSEnabledOriginal
            APSEnabled = APSEnabledOriginal
            ANSEnabled = ANSEnabledOriginal
            SSLEnabled = SSLEnabledOriginal
            PFAEnabled = PFAEnabledOriginal
        End If

        'QUIT
        Me.Close()
        ' From start there is nothing to go back to, so the model is marked saved and Quit is
        ' called.
        If FormUsageType = formusageEnum.formusageShowFromStart Then
            ModelSavedFlag = ModelSaveFlagEnum.modelIsSaved
            Call Quit((False), (True))
        End If

    End Sub

    ''' <summary>
    ''' Confirms any deactivations, then resolves the GSC and ANS enabled flags from checkbox and
    ''' token state. From the menu it also pushes the result to the main window. A No answer in
    ''' either confirmation restores the boxes and jumps straight to Exit_and_Cleanup, so
    ''' TransferModuleStartData and the INI write are skipped as well.
    ''' </summary>
    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
        Dim msg As String
        Dim response As Integer
        Dim InactiveModsText As New StringBuilder
        Dim ModelWasDefinedAfterChange As Boolean

        ' In EXE_Mode any runtime error in this handler is ignored and execution goes on with the
        ' next statement.
        If EXE_Mode Then On Error Resume Next

        'ARE WE PROCESSING FROM MENU PICK?
        If FormUsageType = formusageEnum.formusageShowFromMenu Then

            'WERE ANY MODULES DEACTIVATED? CHECK ENABLED UI (ETERNALLY) VALUES .
            'ALERT USER IF COMPONENT WAS EVER ENABLED.
            'IT COULD POTENTIALLY BE LAST WORD ON LIST OF DEACTIVATIONS.
            If (GSCEnabled And CHK_GSC.CheckState = CheckState.Unchecked) Then
                ' Only GSC and ANS are checked for deactivation: the global was True when the
                ' dialog opened and the box is now unchecked.
                InactiveModsText.AppendLine(LanguageObj.GetLangString(LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "GSC deactivated."))
            End If
            If (ANSEnabled And CHK_ANS.CheckState = CheckState.Unchecked) Then
                InactiveModsText.AppendLine(LanguageObj.GetLangString(LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "ANS deactivated."))
            End If

            ' True only when at least one deactivation line was appended above.
            If InactiveModsText.ToString <> Nothing Then


                'IF MODEL HAS PIPES YOU MUST ALSO SHOW REAL WARNING ABOUT DATA DELETION.
                If MaxPipeIndex = 0 And MaxJctIndex = 0 Then


                    'PUT INFORMATION INTO MESSAGE AND ASK IF CORRECT.
                    msg = InactiveModsText.ToString
                    ' The builder is reused. The collected module lines are kept in msg and then
                    ' placed between a header and the question.
                    InactiveModsText.Clear()

                    InactiveModsText.AppendLine(LanguageObj.GetLangString(LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "The following modules were in use and now are being deactivated:"))
                    InactiveModsText.AppendLine()
                    InactiveModsText.AppendLine(msg)
                    InactiveModsText.AppendLine(LanguageObj.GetLangString(LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "Are you sure you want to deactivate these modules?"))

                    ' A model with no pipes and no junctions gets the plain confirmation, with Yes
                    ' (Button1) as the default.
                    response = ShowMessage(InactiveModsText, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

                    'if negative, then you need to reset.
                    If response = MsgBoxResult.No Then
                        ' Only boxes the user could change are put back to their snapshot values.
                        If CHK_GSC.Enabled Then CommonControls.SetCheckBox(CHK_GSC, GSCEnabledOriginal)
                        If CHK_XTS.Enabled Then CommonControls.SetCheckBox(CHK_XTS, XTSEnabledOriginal)
                        If CHK_SSL.Enabled Then CommonControls.SetCheckBox(CHK_SSL, SSLEnabledOriginal)
                        If CHK_PFA.Enabled Then CommonControls.SetCheckBox(CHK_PFA, PFAEnabledOriginal)
                        If CHK_APS.Enabled Then CommonControls.SetCheckBox(CHK_APS, APSEnabledOriginal)
                        If CHK_ANS.Enabled Then CommonControls.SetCheckBox(CHK_ANS, ANSEnabledOriginal)
                        GoTo Exit_and_Cleanup
                    End If

                Else

                    'CUSTOMER I COUNT ON BEING SUPER CAREFUL. WARN THEM ABOUT LOSING DATA AT THIS STAGE BUT DON'T KILL PROJECT.
                    msg = InactiveModsText.ToString
                    ' A model with pipes or junctions gets the data-loss wording, and the default
                    ' button is No (Button2).
                    InactiveModsText.Clear()

                    InactiveModsText.AppendLine(LanguageObj.GetLangString(LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "The following modules were in use and now are being deactivated:"))
                    InactiveModsText.AppendLine()
                    InactiveModsText.AppendLine(msg)
                    InactiveModsText.Append(LanguageObj.GetLangString(LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "Any data in this model (including data in other scenarios) associated with these modules may be lost if you continue."))
                    InactiveModsText.Append(" ")
                    InactiveModsText.AppendLine(LanguageObj.GetLangString(LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "Are you sure you want to deactivate these modules and possibly lose data?"))
                    InactiveModsText.AppendLine()
                    InactiveModsText.AppendLine(LanguageObj.GetLangString(LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "If you are not sure it is highly recommended you select 'No'."))

                    response = ShowMessage(InactiveModsText, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button2, Nothing)

                    'if negative, then you need to reset.
                    If response = MsgBoxResult.No Then
                        If CHK_GSC.Enabled Then CommonControls.SetCheckBox(CHK_GSC, GSCEnabledOriginal)
                        If CHK_XTS.Enabled Then CommonControls.SetCheckBox(CHK_XTS, XTSEnabledOriginal)
                        If CHK_SSL.Enabled Then CommonControls.SetCheckBox(CHK_SSL, SSLEnabledOriginal)
                        If CHK_PFA.Enabled Then CommonControls.SetCheckBox(CHK_PFA, PFAEnabledOriginal)
                        If CHK_APS.Enabled Then CommonControls.SetCheckBox(CHK_APS, APSEnabledOriginal)
                        If CHK_ANS.Enabled Then CommonControls.SetCheckBox(CHK_ANS, ANSEnabledOriginal)
                        GoTo Exit_and_Cleanup
                    Else
                        ' After a Yes, token and network-key protection modes get an extra note
                        ' that the licenses stay held until exit. Other modes get no note.
                        If (ProtectionMode = protectmodeEnum.protectmodeToken) Then
                            InactiveModsText.Clear()
                            InactiveModsText.Append(LanguageObj.GetLangString(LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "The selected modules are no longer active. Note that inactive module tokens cannot be released until you exit")).Append(" ").Append(AFTAppName).Append(".")
                            Call ShowMessage(InactiveModsText, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

                        ElseIf (ProtectionMode = protectmodeEnum.protectmodeNetworkKey) Then
                            InactiveModsText.Clear()
                            InactiveModsText.Append(LanguageObj.GetLangString(LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "The selected modules are no longer active. Note that inactive module licenses cannot be released until you exit")).Append(" ").Append(AFTAppName).Append(".")
                            Call ShowMessage(InactiveModsText, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                        End If

                    End If
                End If

            End If

        End If


        ' Copies the always-show checkbox into GeneralPref before it is compared with the original
        ' value below.
        TransferModuleStartData()


        'THE INI WRITE IS SAFE TILL SHUTDOWN. PLACE IT HERE INCASE WE GTFO IN NEXT BIT.
        If ShowModulesAtStartupOriginalValue <> GeneralPref.ShowActivateModulesStartup Then
            ' Written here, before any of the module changes, so the preference is saved even if a
            ' later step fails.
            Call Write_INI_GeneralPref()

            If FormUsageType = formusageEnum.formusageShowFromStart Then
                If Not GeneralPref.ShowActivateModulesStartup Then
                    ' Startup path with the preference just turned off: the form closes and then
                    ' tells the user how to turn it back on.
                    Me.Close()
                    msg = LanguageObj.GetLangString(LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "This window will no longer display at start up. You can turn this feature back on by choosing 'Activate Modules' on the Tools menu.")
                    Call ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                End If
            End If
        End If


        '***********************************************************************************
        '* Comply with Protection Plus. Run a check on
        '* GSC to see if it is Checked-out and valid. Set GSC variable by call to CopyControl
        '***********************************************************************************

        If (GSCTotkenState = copyproStateEnum.copyproStateNotValid) Or (CHK_GSC.CheckState = CheckState.Unchecked) Then
            ' An invalid token or an unchecked box always disables GSC. A checked box whose token
            ' is checked out enables it. Any other mix, for example checked with state Unknown, is
            ' left to CheckGSCProtection.
            GSCEnabled = False
        ElseIf (CHK_GSC.CheckState = CheckState.Checked) And (GSCTotkenState = copyproStateEnum.copyproStateCheckedOut) Then
            GSCEnabled = True
        Else
            Call CopyControl.CheckGSCProtection(0, msg)
        End If

        '***********************************************************************************
        '* Comply with Protection Plus. Run a check on
        '* ANS to see if it is Checked-out and valid. Set variable by call to CopyControl
        '***********************************************************************************

        If (ANSTotkenState = copyproStateEnum.copyproStateNotValid) Or (CHK_ANS.CheckState = CheckState.Unchecked) Then
            'If license is invalid, then auto-disable ANS
            ANSEnabled = False
        ElseIf (CHK_ANS.CheckState = CheckState.Checked) And (ANSTotkenState = copyproStateEnum.copyproStateCheckedOut) Then
            ' Same three-way resolution as GSC, using the ANS token state and checkbox.
            ANSEnabled = True
        Else
            Call CopyControl.CheckANSProtection(0, msg)
        End If

        'SET INTERFACE
        If FormUsageType = formusageEnum.formusageShowFromMenu Then
            'SET GSC
            If GSCEnabled = False Then
                ' Disabling forces the access mode to unavailable. Enabling moves it to Ignore
                ' only if it was unavailable, so an access mode already in use is kept.
                FORMMDI.gscAccess = gscAccessEnum.gscAccessUnavailable

            ElseIf FORMMDI.gscAccess = gscAccessEnum.gscAccessUnavailable Then
                FORMMDI.gscAccess = gscAccessEnum.gscAccessIgnore
            End If

            'SET SSL
            If SSLEnabled = False Then
                ' SSLEnabled and PFAEnabled are not changed in this handler, so these branches act
                ' on the values the globals already held.
                FORMMDI.SlurryModulesAccess = slurrymodulesAccessEnum.slurrymodulesUnavailable
            ElseIf FORMMDI.SlurryModulesAccess = slurrymodulesAccessEnum.slurrymodulesUnavailable Then
                FORMMDI.SlurryModulesAccess = slurrymodulesAccessEnum.slurrymodulesSettling
            End If

            'SET PFA
            If PFAEnabled = False Then
                ' Same pattern: an enabled module that was unavailable gets Use, and any other
                ' access mode is kept.
                FORMMDI.pfaAccess = pfaAccessEnum.pfaAccessUnavailable
            ElseIf FORMMDI.pfaAccess = pfaAccessEnum.pfaAccessUnavailable Then
                FORMMDI.pfaAccess = pfaAccessEnum.pfaAccessUse
            End If

            If ANSEnabled = False Then
                'ANS
                FORMMDI.APS_ANS_SizingMode = aps_ans_sizingmodeEnum.aps_ans_sizingmodeUnavailable
                ' Turning ANS off also reruns the cost calculation with no optimization. If the
                ' Sizing tab is the active document, the workspace is made active instead.
                Call FORMMDI.MNU_Analysis_CostCalc(OptLevelEnum.optlevelNone)
                If FORMMDI.DockLayer.TabbedView1.ActiveDocument.Caption = "Sizing" Then
                    FORMMDI.SetActiveForm(FORMWorkspace)
                End If
            ElseIf FORMMDI.APS_ANS_SizingMode = aps_ans_sizingmodeEnum.aps_ans_sizingmodeUnavailable Then
                ' Re-enabling ANS from unavailable picks network sizing. The optimize level is set
                ' to 5 when the level is discrete and to 4 otherwise, and that level is passed to
                ' the cost calculation.
                FORMMDI.APS_ANS_SizingMode = aps_ans_sizingmodeEnum.aps_ans_sizingmodeNetwork

                If Optimization.OptimizationData.OptLevelIsDiscrete Then
                    Optimization.OptimizationData.OptimizeLevel = 5
                Else
                    Optimization.OptimizationData.OptimizeLevel = 4
                End If

                Call FORMMDI.MNU_Analysis_CostCalc(Optimization.OptimizationData.OptimizeLevel)

            End If

            'Make sure the output parameters are updated.
            Call OUTPUT.UpdateOutputParamsForANS()

            ' Rebuilds the menus for whichever primary window is active, now that access modes may
            ' have changed.
            Call PRIMARY.ChangeMenus((FORMMDI.PrimaryWindowActive))

            'SPECIAL- AUTOCHECK all pipes and junction.
            ModelWasDefinedAfterChange = AutoDefineAll()
            ' Every pipe and junction is auto-defined again, and then the model defined status is
            ' refreshed.
            Call COMPDATA.SetModelDefinedStatus((0), (True))

            'SPECIAL- SEE IF WE NEED TO SHOW INPUT WINDOW.
            If FORMMDI.PrimaryWindowActive = PrimaryWindowEnum.MODEL_DATA_WINDOW And FORMInput.WindowState <> System.Windows.Forms.FormWindowState.Minimized Then
                ' The input window is refilled and rearranged only when it is the active
                ' model-data view and not minimized.
                Call FormInputFillData()
                Call ArrangeFormInput()
            End If


        End If

' Every path through the handler ends here, including the No answers.
Exit_and_Cleanup:
        Me.Close()

    End Sub


    '**********************************************************
    '*  %BTN_SetAsDefault_Click
    '*********************************************************
    Private Sub BTN_SetAsDefault_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SetAsDefault.Click

        'GET THE DATA ON SCREEN READY FOR INI.
        Call TransferModuleStartData()

        ' Saves the current checkbox states as the startup defaults. The button is hidden in
        ' ShowFromMenu, so this runs only from the startup dialog.
        Dim GSC, XTS, SSL, PFA, APS, ANS As Integer
        ' Each box's Checked value is converted with CommonNumbers.CInteger, and the six results
        ' are passed to the INI writer in GSC, XTS, SSL, PFA, APS, ANS order.
        GSC = CommonNumbers.CInteger(CHK_GSC.Checked)
        XTS = CommonNumbers.CInteger(CHK_XTS.Checked)
        SSL = CommonNumbers.CInteger(CHK_SSL.Checked)
        PFA = CommonNumbers.CInteger(CHK_PFA.Checked)
        APS = CommonNumbers.CInteger(CHK_APS.Checked)
        ANS = CommonNumbers.CInteger(CHK_ANS.Checked)

        Call Write_INI_ActivateModules(GSC, XTS, SSL, PFA, APS, ANS)

    End Sub


    ''' <summary>
    ''' Runs on every check-state change, including changes made in code by SetCheckBox or
    ''' SetModuleInfo. The license lookup happens only while the token state is Unknown or
    ''' Requested; in any other state the handler does nothing.
    ''' </summary>
    Private Sub CHK_GSC_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_GSC.CheckStateChanged

        Dim holdcursor As System.Windows.Forms.Cursor


        '*******************************************************
        '*       Part of RENVEVIA Protection Plus implementation.
        '*******************************************************
        '* HANDLE LICENSING/TOKEN RESULTS
        '* GO GET THE APPROPRIATE MODULE NAME INFO

        If ((GSCTotkenState = copyproStateEnum.copyproStateUnknown) Or (GSCTotkenState = copyproStateEnum.copyproStateRequested)) Then
            holdcursor = System.Windows.Forms.Cursor.Current
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ' The label shows a Checking message, and DoEvents lets it and the wait cursor paint
            ' before the lookup, which may take time.
            LBL_GSC.Text = "** " + LanguageObj.GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "Checking") + " **"
            LBL_GSC.Visible = True
            System.Windows.Forms.Application.DoEvents()

            ' Searches for protection for this module, then SetModuleInfo updates the checkbox,
            ' label and token state display. The cursor is restored afterwards.
            Call CopyControl.FindValidModuleProtection((ModuleEnum.ModuleGSC), (False))
            Call CopyControl.SetModuleInfo((ModuleEnum.ModuleGSC), CHK_GSC, LBL_GSC, GSCTotkenState)
            System.Windows.Forms.Cursor.Current = holdcursor
        End If

    End Sub

    ''' <summary>
    ''' Same guarded lookup as the GSC handler, for SSL.
    ''' </summary>
    Private Sub CHK_SSL_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_SSL.CheckStateChanged

        Dim holdcursor As System.Windows.Forms.Cursor


        '*******************************************************
        '*       Part of RENVEVIA Protection Plus implementation.
        '*******************************************************
        '* HANDLE LICENSING/TOKEN RESULTS
        '* GO GET THE APPROPRIATE MODULE NAME INFO

        If ((SSLTotkenState = copyproStateEnum.copyproStateUnknown) Or (SSLTotkenState = copyproStateEnum.copyproStateRequested)) Then
            holdcursor = System.Windows.Forms.Cursor.Current
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            LBL_SSL.Text = "** " + LanguageObj.GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "Checking") + " **"
            LBL_SSL.Visible = True
            System.Windows.Forms.Application.DoEvents()

            Call CopyControl.FindValidModuleProtection((ModuleEnum.ModuleSSL), (False))
            Call CopyControl.SetModuleInfo((ModuleEnum.ModuleSSL), CHK_SSL, LBL_SSL, SSLTotkenState)
            System.Windows.Forms.Cursor.Current = holdcursor
        End If

    End Sub

    ''' <summary>
    ''' Same guarded lookup as the GSC handler, for XTS.
    ''' </summary>
    Private Sub CHK_XTS_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_XTS.CheckStateChanged

        Dim holdcursor As System.Windows.Forms.Cursor


        '*******************************************************
        '*       Part of RENVEVIA Protection Plus implementation.
        '*******************************************************
        '* HANDLE LICENSING/TOKEN RESULTS
        '* GO GET THE APPROPRIATE MODULE NAME INFO

        If ((XTSTotkenState = copyproStateEnum.copyproStateUnknown) Or (XTSTotkenState = copyproStateEnum.copyproStateRequested)) Then
            holdcursor = System.Windows.Forms.Cursor.Current
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            LBL_XTS.Text = "** " + LanguageObj.GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "Checking") + " **"
            LBL_XTS.Visible = True
            System.Windows.Forms.Application.DoEvents()

            Call CopyControl.FindValidModuleProtection((ModuleEnum.ModuleXTS), (False))
            Call CopyControl.SetModuleInfo((ModuleEnum.ModuleXTS), CHK_XTS, LBL_XTS, XTSTotkenState)
            System.Windows.Forms.Cursor.Current = holdcursor
        End If
    End Sub

    ''' <summary>
    ''' Same guarded lookup as the GSC handler, for APS.
    ''' </summary>
    Private Sub CHK_APS_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_APS.CheckStateChanged

        Dim holdcursor As System.Windows.Forms.Cursor


        '*******************************************************
        '*       Part of RENVEVIA Protection Plus implementation.
        '*******************************************************
        '* HANDLE LICENSING/TOKEN RESULTS
        '* GO GET THE APPROPRIATE MODULE NAME INFO

        If ((APSTotkenState = copyproStateEnum.copyproStateUnknown) Or (APSTotkenState = copyproStateEnum.copyproStateRequested)) Then
            holdcursor = System.Windows.Forms.Cursor.Current
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            LBL_APS.Text = "** " + LanguageObj.GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "Checking") + " **"
            LBL_APS.Visible = True
            System.Windows.Forms.Application.DoEvents()

            Call CopyControl.FindValidModuleProtection((ModuleEnum.ModuleAPS), (False))
            Call CopyControl.SetModuleInfo((ModuleEnum.ModuleAPS), CHK_APS, LBL_APS, APSTotkenState)
            System.Windows.Forms.Cursor.Current = holdcursor
        End If
    End Sub


    ''' <summary>
    ''' Same guarded lookup as the GSC handler, for ANS.
    ''' </summary>
    Private Sub CHK_ANS_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_ANS.CheckStateChanged

        Dim holdcursor As System.Windows.Forms.Cursor


        '*******************************************************
        '*       Part of RENVEVIA Protection Plus implementation.
        '*******************************************************
        '* HANDLE LICENSING/TOKEN RESULTS
        '* GO GET THE APPROPRIATE MODULE NAME INFO

        If ((ANSTotkenState = copyproStateEnum.copyproStateUnknown) Or (ANSTotkenState = copyproStateEnum.copyproStateRequested)) Then
            holdcursor = System.Windows.Forms.Cursor.Current
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            LBL_ANS.Text = "** " + LanguageObj.GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "Checking") + " **"
            LBL_ANS.Visible = True
            System.Windows.Forms.Application.DoEvents()

            Call CopyControl.FindValidModuleProtection((ModuleEnum.ModuleANS), (False))
            Call CopyControl.SetModuleInfo((ModuleEnum.ModuleANS), CHK_ANS, LBL_ANS, ANSTotkenState)
            System.Windows.Forms.Cursor.Current = holdcursor
        End If

    End Sub

    ''' <summary>
    ''' Each time the dialog is activated, focus returns to OK if it is visible and enabled, so
    ''' Enter accepts.
    ''' </summary>
    Private Sub ModuleSelectForm_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated

        If EXE_Mode Then On Error Resume Next

        With BTN_OK
            If .Visible And .Enabled Then
                .Focus()
            End If
        End With

    End Sub

    ''' <summary>
    ''' Runs before the Show methods fill the controls. It sets fonts and the caption and hides
    ''' every status label until a lookup shows one.
    ''' </summary>
    Private Sub ModuleSelectForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load

        If EXE_Mode Then On Error Resume Next


        Call SetFonts(Me)

        LoadFlag = True

        'CAPTION
        FRM_Modules.Text = AFTAppName + " Modules"

        'LABELS
        LBL_GSC.Visible = FALSE
        LBL_XTS.Visible = FALSE
        LBL_SSL.Visible = FALSE
        LBL_PFA.Visible = FALSE
        LBL_APS.Visible = FALSE
        LBL_ANS.Visible = FALSE


        ' Only the GSC and ANS boxes stay visible. ANS and its label move up to the XTS row so no
        ' gap is left where the hidden boxes were.
        CHK_XTS.Visible = FALSE
        CHK_SSL.Visible = FALSE
        CHK_PFA.Visible = FALSE
        CHK_APS.Visible = FALSE
        CHK_ANS.Top = CHK_XTS.Top
        LBL_ANS.Top = LBL_XTS.Top
    End Sub


    '**********************************************************
    '*  Name: LoadModuleStartData
    '*  Type: Subroutine
    '*  Purpose: Gets initial values from
    '*          resource files to store in variables.
    '**********************************************************

    Private Sub LoadModuleStartData()

        '*********************************************************
        '*  %LOAD INI/registry FILE INFORMATION
        '*********************************************************
        Call CommonControls.SetCheckBox(CHK_AlwaysShow, GeneralPref.ShowActivateModulesStartup)

        '**********************************************************
        '* START COPY CONTROL ROUTINES TO GET TOKEN INFORMATION
        '**********************************************************
        Call CopyControl.SetModuleInfo((ModuleEnum.ModuleGSC), CHK_GSC, LBL_GSC, GSCTotkenState)

        ' Setting these in code raises their change handlers, which run a lookup only if the token
        ' state is Unknown or Requested.
        CHK_XTS.CheckState = CheckState.Unchecked
        CHK_SSL.CheckState = CheckState.Unchecked
        CHK_PFA.CheckState = CheckState.Unchecked

        Call CopyControl.SetModuleInfo((ModuleEnum.ModuleANS), CHK_ANS, LBL_ANS, ANSTotkenState)
        Call CopyControl.SetModuleInfo((ModuleEnum.ModuleAPS), CHK_APS, LBL_APS, APSTotkenState)

    End Sub

    ''' <summary>
    ''' CBool on the check state gives False for Unchecked and True for Checked or Indeterminate.
    ''' </summary>
    Private Sub TransferModuleStartData()


        '*********************************************************
        '*  %TRANSFER FORM INFORMATION TO INI
        '*********************************************************

        GeneralPref.ShowActivateModulesStartup = CBool(CHK_AlwaysShow.CheckState)



    End Sub

    '**********************************************************
    '*  Name: %ShowFromStart
    '*  Type: Subroutine
    '**********************************************************

    Friend Sub ShowFromStart()

        FormUsageType = formusageEnum.formusageShowFromStart

        'SET CAPTION
        Me.Text = Me.Text + " - " + AFTAppName
        Call LoadModuleStartData()
        ' Taken after LoadModuleStartData, so it matches what the checkbox shows when the dialog
        ' opens.
        ShowModulesAtStartupOriginalValue = CBool(CHK_AlwaysShow.CheckState)
        Call CommonControls.SetFormHeight(Me, CHK_AlwaysShow, 10)

        LoadFlag = False

        BringToFront()
        ' Blocks until the form closes through OK, Cancel or another close path.
        Me.ShowDialog()

    End Sub


    '**********************************************************
    '*  Name: %ShowFromMenu
    '**********************************************************
    Friend Sub ShowFromMenu(ByVal location As System.Drawing.Point)

        FormUsageType = formusageEnum.formusageShowFromMenu

        'WRITE DOWN ORIGINAL VALUES TO RESTORE.
        GSCEnabledOriginal = GSCEnabled
        XTSEnabledOriginal = XTSEnabled
        SSLEnabledOriginal = SSLEnabled
        PFAEnabledOriginal = PFAEnabled
        APSEnabledOriginal = APSEnabled
        ANSEnabledOriginal = ANSEnabled

        'GET CURRENT VALUES
        Call CopyControl.SetModuleInfo((ModuleEnum.ModuleGSC), CHK_GSC, LBL_GSC, GSCTotkenState)
        Call CopyControl.SetModuleInfo((ModuleEnum.ModuleAPS), CHK_APS, LBL_APS, APSTotkenState)
        Call CopyControl.SetModuleInfo((ModuleEnum.ModuleANS), CHK_ANS, LBL_ANS, ANSTotkenState)


        'SET CURRENT VALUES (TURN ON TOP ONES).
        Call CommonControls.SetCheckBox(CHK_GSC, GSCEnabled)
        Call CommonControls.SetCheckBox(CHK_APS, APSEnabled)
        Call CommonControls.SetCheckBox(CHK_ANS, ANSEnabled)

        ' XTS, SSL and PFA are always shown unchecked here, whatever their global flags hold.
        CHK_XTS.CheckState = CheckState.Unchecked
        CHK_SSL.CheckState = CheckState.Unchecked
        CHK_PFA.CheckState = CheckState.Unchecked

        BTN_SetAsDefault.Visible = FALSE
        Call CommonControls.SetCheckBox(CHK_AlwaysShow, GeneralPref.ShowActivateModulesStartup)
        ShowModulesAtStartupOriginalValue = CBool(CHK_AlwaysShow.CheckState)

        LoadFlag = False

        '***************************************************************************
        '* IS THIS A COMMANDED CONTROL I ARE NOT USING SELECT GRID IE NO LOCATION
        '***************************************************************************
        If location.X = Nothing And location.Y = Nothing Then
            Me.StartPosition = Windows.Forms.FormStartPosition.CenterParent
            CHK_AlwaysShow.Visible = FALSE

            ' The always-show box is hidden, so the form height is fitted to the module frame
            ' instead.
            Call CommonControls.SetFormHeight(Me, FRM_Modules, 10)

        Else
            'SET POSITION JUST ABOVE CONTROL BUTTON WHICH PROMPTED THIS
            Me.StartPosition = Windows.Forms.FormStartPosition.Manual

            ' Width reaches 22 past the right edge of OK. For example, OK at Left 200 and Width 75
            ' gives a width of 297.
            Me.Width = BTN_OK.Left + BTN_OK.Width + 22
            'slide the form over
            If FORMMDI.DockLayer.DockPanelScenario.Dock = DevExpress.XtraBars.Docking.DockingStyle.Left Then
                ' With the scenario panel docked left, the form opens to the right of the point;
                ' otherwise its right edge sits on the point.
                Me.Left = location.X
            Else
                Me.Left = location.X - Me.Width
            End If
            Me.Top = location.Y
            CHK_AlwaysShow.Visible = FALSE
            ' Height depends on the frame and is only known after SetFormHeight, so Top is set
            ' again. For example, Y 600 and height 250 give Top 350, which puts the bottom edge at
            ' the point.
            Call CommonControls.SetFormHeight(Me, FRM_Modules, 10)
            Me.Top = location.Y - Me.Height
        End If

        Me.ShowDialog()

    End Sub


    ''' <summary>
    ''' Same guarded lookup as the other module handlers, but it is wired to CheckedChanged rather
    ''' than CheckStateChanged.
    ''' </summary>
    Private Sub CHK_PFA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_PFA.CheckedChanged
        Dim holdcursor As Cursor

        '* HANDLE LICENSING/TOKEN RESULTS
        '* GO GET THE APPROPRIATE MODULE NAME INFO
        If PFATotkenState = copyproStateEnum.copyproStateUnknown Or PFATotkenState = copyproStateEnum.copyproStateRequested Then
            holdcursor = System.Windows.Forms.Cursor.Current
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            LBL_PFA.Text = "** " & LanguageObj.GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "Checking") & " **"
            LBL_PFA.Visible = True
            System.Windows.Forms.Application.DoEvents()

            Call CopyControl.FindValidModuleProtection(ModuleEnum.ModulePFA, False)
            Call CopyControl.SetModuleInfo(ModuleEnum.ModulePFA, CHK_PFA, LBL_PFA, PFATotkenState)
            System.Windows.Forms.Cursor.Current = holdcursor
        End If
    End Sub


    Private Sub BTN_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Help.Click
        ' Opens the help topic with this fixed id.
        Dialog.Get_Help(10374)
    End Sub

End Class
