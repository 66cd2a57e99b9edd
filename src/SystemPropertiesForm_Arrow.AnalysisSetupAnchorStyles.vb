' Switches the fluid database to the one coded 6 and reshapes this form when another form hosts
' it. When the RefProp option becomes checked, the handler may ask before discarding a multi-fluid
' project list. It then swaps the visible controls, clears both fluid lists, reloads the available
' fluids and records 6 as the last choice. The setup methods show a single tab and hide the
' closing buttons. The anchor methods pin controls to the form's edges or release them.
Partial Friend Class SystemPropertiesForm_Arrow
    Inherits System.Windows.Forms.Form

    Private Sub OPT_Database_RefProp_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_Database_RefProp.CheckedChanged

        Dim response As DialogResult
        Const msg As String = "If you switch databases the mixture information will be lost. Do you still want to change databases?"

        Try
            ' The event also fires on unchecking, and only the newly checked state should do the
            ' switch.
            If OPT_Database_RefProp.Checked = False Then Exit Sub

            ' No prompt appears for zero or one project node, or while LoadFlag is set. With And,
            ' both tests are always evaluated.
            If TVW_ProjectFluids.Nodes.Count > 1 And LoadFlag = False Then
                ' Button2 makes No the default, so pressing Enter keeps the current database.
                response = ShowMessage(msg, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button2, Nothing)
                If response = System.Windows.Forms.DialogResult.No Then
                    ' Declining selects Chempak again, the one database that lists several project
                    ' fluids, without running its handler, which would empty the tree. Unchecking this
                    ' button runs this handler again, which leaves at the Checked test.
                    RemoveHandler OPT_Database_Chempak.CheckedChanged, AddressOf OPT_Database_Chempak_CheckedChanged
                    OPT_Database_Chempak.Checked = True
                    AddHandler OPT_Database_Chempak.CheckedChanged, AddressOf OPT_Database_Chempak_CheckedChanged
                    If OPT_Database_Chempak.Enabled = True And OPT_Database_Chempak.Visible = True Then OPT_Database_Chempak.Focus()
                    Exit Sub
                End If
            End If

            CMB_EquationOfState.Visible = False
            CMB_EnthalpyModel.Visible = False
            LBL_EnthalpyModel.Visible = False
            LBL_EqnofState.Visible = False
            TXT_Z.Visible = False
            BTN_ResetAlias.Visible = True
            LBL_Alias.Visible = True
            TXT_Alias.Visible = True

            BTN_EditMixture.Enabled = False
            BTN_EditFluids.Enabled = True
            BTN_AddToDatabase.Enabled = False
            BTN_Add.Enabled = True
            BTN_Remove.Enabled = False
            TXT_Alias.Text = ""

            LVW_AvailableFluids.Visible = True
            LVW_AvailableFluids.Enabled = True
            LVW_AvailableFluids.Items.Clear()
            ' Both lists are emptied before the reload, so any earlier project fluids are dropped
            ' here.
            TVW_ProjectFluids.Nodes.Clear()

            BTN_Search.Visible = True
            BTN_CreateMixture.Visible = True
            LoadFluidsIntoList(6, LVW_AvailableFluids, False)
            BTN_EditFluids.Enabled = False

            EnableControlsInContainer(Me, FRM_SonicAccuracy, False, False, True)
            EnableControlsInContainer(Me, FRM_PropertyAccuracy, False, False, True)
            EnableControlsInContainer(Me, FRM_MixFractionBasis, True, False, True)

            ' This is set only after every step has succeeded. An exception leaves the previous
            ' choice recorded.
            LastDatabaseChoice = 6

        Catch myException As Exception
            ' Errors are shown rather than rethrown, so the controls may be left half switched.
            ShowMessage(myException, Me, "")
        End Try

    End Sub

    Friend Enum SystemPropertiesDataBlock
        All
        Fluid
        EnvironmentalProperties
    End Enum

    Private Enum formusageEnum
        formusagePipeProperties = 2
        formusageSystemProperties = 1
    End Enum


    Friend Sub SetupFluidForAnalysisSetupForm()

        ' Only the fluid tab is shown, and OK and Cancel are hidden, so the hosting form controls
        ' closing.
        SSTab.SelectedTab = SSTab_FluidData
        SSTab_FluidData.TabVisible = True
        SSTab_SystemData.TabVisible = False
        BTN_OK.Visible = False
        BTN_Cancel.Visible = False

    End Sub

    Friend Sub SetupEnvironmentalPropertiesForAnalysisSetupForm()

        SSTab.SelectedTab = SSTab_SystemData
        SSTab_FluidData.TabVisible = False
        SSTab_SystemData.TabVisible = True

        BTN_EditFluids.Visible = False
        ' BTN_SameAsParent takes the position of the hidden edit button.
        BTN_SameAsParent.Left = BTN_EditFluids.Left
        BTN_Cancel.Visible = False

        SSTab.Width = 435
        SSTab.Height = 415
        BTN_OK.Visible = False

        ' The hidden OK button still sets the row's position. With SSTab at 415 high, the row sits
        ' 10 pixels below it, and Help is placed 10 pixels right of OK.
        BTN_OK.Top = SSTab.Bottom + 10
        BTN_OK.Left = 245
        BTN_Help.Top = BTN_OK.Top
        BTN_Help.Left = BTN_OK.Left + BTN_OK.Width + 10
        BTN_SameAsParent.Top = BTN_OK.Top

    End Sub

    Friend Sub SetAnchorStyles()

        ' The buttons stay at the bottom right while the tab stretches with the form.
        BTN_OK.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        BTN_Help.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right

        SSTab.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Right

        BTN_SameAsParent.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left

    End Sub

    Friend Sub PauseAnchorStyles()

        ' With None, these controls keep their position and size when the form resizes.
        ' BTN_SameAsParent keeps its bottom-left anchor.
        BTN_OK.Anchor = AnchorStyles.None
        BTN_Help.Anchor = AnchorStyles.None

        SSTab.Anchor = AnchorStyles.None

    End Sub

End Class
