' Lets the user choose continuous or discrete sizing, pick an optimization method and, for the
' discrete genetic algorithm, optionally an initial continuous method, writing each choice into
' OptimizationData.Method and flagging the model as changed. On load it reads OptimizeLevel (4
' continuous, 5 discrete), Method and ShowOnlyCommonSizingMethods from OptimizationData while
' LoadFlag is set, so the selection handlers do not write back. LoadOptMethods fills the method
' lists and reselects the stored method, guarded by NumExpectedMethods, which is recomputed after
' every fill. It also hosts an advanced options control in a nav bar group with fixed collapsed
' and expanded heights, and applies the lock status held in PanelLockStatus(5).
Imports DevExpress.XtraNavBar
Imports System.Text

Partial Friend Class SizingMethodUC

    ''' <summary>
    ''' True only while SizingMethodUC_Load runs; the list selection handlers and the save flag
    ''' calls check it so loading does not alter OptimizationData or mark the model as changed.
    ''' </summary>
    Private LoadFlag As Boolean
    Private PanelIsExpanded As Boolean

    Private AdvancedControlsUC As New SizingMethodAdvancedOptionsUC()
    Private ShowOnlyCommonMethods As Boolean = False

    ''' <summary>
    ''' Item count LST_OptimizationMethod held after its last fill; LoadOptMethods refills the list
    ''' only when it is empty or its count still equals this value.
    ''' </summary>
    Private NumExpectedMethods As Integer = 0

    ''' <summary>
    ''' NumExpectedMethods is taken with the old filter before the filter changes, so the current
    ''' list count matches the guard in LoadOptMethods. Example: discrete with all methods holds 5
    ''' items, the guard value is 5, and the list is refilled with the 4 common ones.
    ''' </summary>
    Friend Sub MethodFilterTypeChanged(ByVal ShowOnlyCommon As Boolean)
        NumExpectedMethods = GetNumExpectedMethods()
        ShowOnlyCommonMethods = ShowOnlyCommon
        LoadOptMethods()
    End Sub


    ''' <summary>
    ''' Counts mirror LoadOptMethods: discrete is GA, MMFD, SLP, SQP, SU (5, or 4 without SLP);
    ''' continuous is the same minus GA (4, or 3). Returns 0 when neither option button is checked.
    ''' </summary>
    Private Function GetNumExpectedMethods() As Integer
        If OPT_Discrete.Checked Then
            If ShowOnlyCommonMethods Then
                Return 4
            Else
                Return 5
            End If
        ElseIf OPT_Continuous.Checked Then
            If ShowOnlyCommonMethods Then
                Return 3
            Else
                Return 4
            End If
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Expanded uses fixed heights of 1150 for the advanced control inside a 1200 group client area
    ''' and panel; collapsed goes back to the simple 280/300/350 layout.
    ''' </summary>
    Friend Sub AdvancedParamsExpandedOrContracted(ByVal Expanded As Boolean)
        If Expanded Then
            AdvancedControlsUC.Height = 1150
            SizingControlParametersControl.Groups(0).GroupClientHeight = 1200
            PNL_Advanced.Height = 1200
        Else
            SetSimpleNavBarHeight()

        End If
    End Sub


    Private Sub LoadOptMethods()
        ' In EXE_Mode any runtime error in this method is skipped and execution moves to the next
        ' statement.
        If EXE_Mode Then On Error Resume Next
        ' The stored method is read once before the lists are refilled, and the selection logic
        ' below works from this value.
        Dim Meth As optMethodEnum = OptimizationData.Method

        ' The initial continuous list starts disabled and unselected on every fill; only the
        ' checkbox handler and Load_OptimizationData enable it again.
        LST_InitialContinuousMethod.Enabled = False
        LST_InitialContinuousMethod.ClearSelected()

        ' The continuous list never gets GA; SLP is added only when all methods are shown.
        If (LST_OptimizationMethod.Items.Count = 0 Or LST_OptimizationMethod.Items.Count = NumExpectedMethods) And OPT_Continuous.Checked = True Then
            With LST_OptimizationMethod
                .BindStart()
                .AFTListAdd(GetOptimizationMethodText(Optimization.optMethodEnum.optMethodMMFD) & " (MMFD)", Optimization.optMethodEnum.optMethodMMFD)
                If ShowOnlyCommonMethods = False Then
                    .AFTListAdd(GetOptimizationMethodText(Optimization.optMethodEnum.optMethodSLP) & " (SLP)", Optimization.optMethodEnum.optMethodSLP)
                End If
                .AFTListAdd(GetOptimizationMethodText(Optimization.optMethodEnum.optMethodSQP) & " (SQP)", Optimization.optMethodEnum.optMethodSQP)
                .AFTListAdd(GetOptimizationMethodText(Optimization.optMethodEnum.optMethodPenalty) & " (SU)", Optimization.optMethodEnum.optMethodPenalty)
                .BindEnd()
            End With


        ElseIf (LST_OptimizationMethod.Items.Count = 0 Or LST_OptimizationMethod.Items.Count = NumExpectedMethods) And OPT_Discrete.Checked = True Then
            ' The discrete list puts GA first, followed by the same continuous methods.
            With LST_OptimizationMethod
                .BindStart()
                .AFTListAdd(GetOptimizationMethodText(Optimization.optMethodEnum.optMethodGA) & " (GA)", Optimization.optMethodEnum.optMethodGA)
                .AFTListAdd(GetOptimizationMethodText(Optimization.optMethodEnum.optMethodMMFD) & " (MMFD)", Optimization.optMethodEnum.optMethodMMFD)
                If ShowOnlyCommonMethods = False Then
                    .AFTListAdd(GetOptimizationMethodText(Optimization.optMethodEnum.optMethodSLP) & " (SLP)", Optimization.optMethodEnum.optMethodSLP)
                End If
                .AFTListAdd(GetOptimizationMethodText(Optimization.optMethodEnum.optMethodSQP) & " (SQP)", Optimization.optMethodEnum.optMethodSQP)
                .AFTListAdd(GetOptimizationMethodText(Optimization.optMethodEnum.optMethodPenalty) & " (SU)", Optimization.optMethodEnum.optMethodPenalty)
                .BindEnd()
                ' Filled only when empty. Each entry shows a plain method name but stores the
                ' combined GA-with-continuous value, so a selection here stores the combined
                ' method.
                If LST_InitialContinuousMethod.Items.Count = 0 Then
                    With LST_InitialContinuousMethod
                        .BindStart()
                        .AFTListAdd(GetOptimizationMethodText(Optimization.optMethodEnum.optMethodMMFD) & " (MMFD)", Optimization.optMethodEnum.optMethodGAWithContinuousMMFD)
                        If ShowOnlyCommonMethods = False Then
                            .AFTListAdd(GetOptimizationMethodText(Optimization.optMethodEnum.optMethodSLP) & " (SLP)", Optimization.optMethodEnum.optMethodGAWithContinuousSLP)
                        End If
                        .AFTListAdd(GetOptimizationMethodText(Optimization.optMethodEnum.optMethodSQP) & " (SQP)", Optimization.optMethodEnum.optMethodGAWithContinuousSQP)
                        .AFTListAdd(GetOptimizationMethodText(Optimization.optMethodEnum.optMethodPenalty) & " (SU)", Optimization.optMethodEnum.optMethodGAWithContinuousMPM)
                        .BindEnd()
                    End With
                End If

            End With

        End If
        ' Reselects the stored method in lists whose contents may have changed.
        Select Case Meth
            Case Optimization.optMethodEnum.optMethodGA
                ' Plain GA while continuous is selected falls back to MMFD.
                If OPT_Discrete.Checked = False And CHK_StartWithContinuous.Checked = False Then
                    LST_OptimizationMethod.AFTListSetSelectedItem(Optimization.optMethodEnum.optMethodMMFD, True)
                Else
                    LST_OptimizationMethod.AFTListSetSelectedItem(Meth, True)
                End If

            ' Combined GA methods: in continuous mode MMFD is selected; in discrete mode GA is
            ' selected, and the combined value is also selected in the initial list when the
            ' checkbox is checked.
            Case Optimization.optMethodEnum.optMethodGAWithContinuousMMFD, Optimization.optMethodEnum.optMethodGAWithContinuousSQP, Optimization.optMethodEnum.optMethodGAWithContinuousSLP,
                Optimization.optMethodEnum.optMethodGAWithContinuousMPM

                If OPT_Discrete.Checked = False Then
                    LST_OptimizationMethod.AFTListSetSelectedItem(Optimization.optMethodEnum.optMethodMMFD, True)
                Else
                    If CHK_StartWithContinuous.Checked Then
                        LST_OptimizationMethod.AFTListSetSelectedItem(Optimization.optMethodEnum.optMethodGA, True)
                        LST_InitialContinuousMethod.AFTListSetSelectedItem(Meth, True)
                    Else
                        LST_OptimizationMethod.AFTListSetSelectedItem(Optimization.optMethodEnum.optMethodGA, True)
                    End If
                End If
            ' Any other method is selected directly by its value.
            Case Else
                LST_OptimizationMethod.AFTListSetSelectedItem(Meth, True)
        End Select
        'Finally, adjust the positions of the advanced controls according to which sizing method is selected...
        AdvancedControlsUC.ArrangeAdvancedOptionControls()
        ' Stores the count just loaded so the next call's guard matches, e.g. continuous with all
        ' methods gives 4.
        NumExpectedMethods = GetNumExpectedMethods()
    End Sub

    ''' <summary>
    ''' ShowOnlyCommonMethods is read before NumExpectedMethods so the count matches the filter the
    ''' list will be filled with.
    ''' </summary>
    Private Sub Load_OptimizationData()
        If EXE_Mode Then On Error Resume Next
        ShowOnlyCommonMethods = OptimizationData.ShowOnlyCommonSizingMethods
        NumExpectedMethods = GetNumExpectedMethods()

        ' Setting Checked can raise the option button handlers, which write the level back and
        ' fill the lists themselves; levels other than 4 and 5 leave the buttons unchanged.
        Select Case OptimizationData.OptimizeLevel
            Case 4
                OPT_Continuous.Checked = True
                OptimizationData.OptLevelIsDiscrete = False
            Case 5
                OPT_Discrete.Checked = True
                OptimizationData.OptLevelIsDiscrete = True
        End Select

        LoadOptMethods()

        ' Combined GA methods show the checkbox checked and the initial list enabled with the
        ' stored value; the suggest button sits 10 pixels below the initial list and the frame
        ' ends 10 pixels below the button.
        Select Case OptimizationData.Method
            Case Optimization.optMethodEnum.optMethodGAWithContinuousMMFD, Optimization.optMethodEnum.optMethodGAWithContinuousSQP, Optimization.optMethodEnum.optMethodGAWithContinuousSLP,
                Optimization.optMethodEnum.optMethodGAWithContinuousMPM

                LST_OptimizationMethod.AFTListSetSelectedItem(Optimization.optMethodEnum.optMethodGA, True)
                CHK_StartWithContinuous.Visible = True
                CHK_StartWithContinuous.Checked = True
                LST_InitialContinuousMethod.Enabled = True
                LST_InitialContinuousMethod.Visible = True
                LST_InitialContinuousMethod.AFTListSetSelectedItem(OptimizationData.Method, True)

                BTN_SuggestMethod.Top = LST_InitialContinuousMethod.Bottom + 10
                FRM_SearchMethod.Height = BTN_SuggestMethod.Bottom + 10

            Case Else
                ' Plain GA keeps the layout below the initial list without changing the visibility
                ' of the GA controls.
                If OptimizationData.Method = Optimization.optMethodEnum.optMethodGA Then
                    LST_OptimizationMethod.AFTListSetSelectedItem(OptimizationData.Method, True)
                    BTN_SuggestMethod.Top = LST_InitialContinuousMethod.Bottom + 10
                    FRM_SearchMethod.Height = BTN_SuggestMethod.Bottom + 10
                Else
                    LST_OptimizationMethod.AFTListSetSelectedItem(OptimizationData.Method, True)
                    BTN_SuggestMethod.Top = LST_OptimizationMethod.Bottom + 10
                    FRM_SearchMethod.Height = BTN_SuggestMethod.Bottom + 10
                    CHK_StartWithContinuous.Visible = False
                    CHK_StartWithContinuous.Visible = False
                    CHK_StartWithContinuous.Checked = False
                    LST_InitialContinuousMethod.Enabled = False
                    LST_InitialContinuousMethod.Visible = False
                End If

        End Select


    End Sub

    Private Sub SizingMethodUC_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Set before any data is loaded so handlers raised during setup skip their write-backs.
        LoadFlag = True

        Load_OptimizationData()
        ' The parameters group starts collapsed at the simple height.
        SizingControlParametersGroup.Expanded = False
        SetSimpleNavBarHeight()

        SizingControlParametersGroup.ControlContainer.Controls.Add(AdvancedControlsUC)

        NumExpectedMethods = GetNumExpectedMethods()
        ' Lock text and control locking both come from PanelLockStatus(5).
        FORMSizingPanel.SetNavBarLockText(OptimizationData.PanelLockStatus(5))
        LockStatusChanged()
        LoadFlag = False

    End Sub

    ''' <summary>
    ''' Ignored during load and when nothing is selected. Also called directly with Nothing
    ''' arguments from OPT_Continuous_CheckedChanged so data and layout follow the list after GA is
    ''' removed.
    ''' </summary>
    Private Sub LST_OptimizationMethod_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LST_OptimizationMethod.SelectedIndexChanged
        If LoadFlag = False AndAlso LST_OptimizationMethod.SelectedIndex <> -1 Then
            ' Any method other than GA hides and disables the continuous-start controls and stores
            ' the plain method.
            If LST_OptimizationMethod.SelectedIndex >= 0 And Not LST_OptimizationMethod.AFTListSelectedValue = Optimization.optMethodEnum.optMethodGA Then
                CHK_StartWithContinuous.Enabled = False
                LST_InitialContinuousMethod.Enabled = False
                CHK_StartWithContinuous.Visible = False
                LST_InitialContinuousMethod.Visible = False
                BTN_SuggestMethod.Top = LST_OptimizationMethod.Bottom + 10
                FRM_SearchMethod.Height = BTN_SuggestMethod.Bottom + 10
                OptimizationData.Method = LST_OptimizationMethod.AFTListSelectedValue
            ElseIf LST_OptimizationMethod.AFTListSelectedValue = Optimization.optMethodEnum.optMethodGA Then
                LST_InitialContinuousMethod.Enabled = False
                CHK_StartWithContinuous.Enabled = True
                CHK_StartWithContinuous.Visible = True
                LST_InitialContinuousMethod.Visible = True
                CHK_StartWithContinuous.Checked = False
                BTN_SuggestMethod.Top = LST_InitialContinuousMethod.Bottom + 10
                FRM_SearchMethod.Height = BTN_SuggestMethod.Bottom + 10
                OptimizationData.Method = LST_OptimizationMethod.AFTListSelectedValue
            End If
            AdvancedControlsUC.ArrangeAdvancedOptionControls
            FORMSizingPanel.SetModelSaveFlag()
        End If
    End Sub

    ''' <summary>
    ''' Stores the combined GA-with-continuous value of the chosen entry; outside load the advanced
    ''' controls are rearranged and the model is flagged even when nothing is selected.
    ''' </summary>
    Private Sub LST_InitialContinuousMethod_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LST_InitialContinuousMethod.SelectedIndexChanged
        If LoadFlag = False Then
            If LST_InitialContinuousMethod.SelectedIndex >= 0 Then
                OptimizationData.Method = LST_InitialContinuousMethod.AFTListSelectedValue
            End If
            AdvancedControlsUC.ArrangeAdvancedOptionControls
            FORMSizingPanel.SetModelSaveFlag()
        End If
    End Sub

    ''' <summary>
    ''' When locked, both frames are locked and the suggest button is disabled. When unlocked, the
    ''' initial list stays disabled unless the checkbox is checked. The advanced control receives
    ''' the current method for its own locking.
    ''' </summary>
    Friend Sub LockStatusChanged()

        If OptimizationData.PanelLockStatus(5) Then
            LockControlsInContainer(FRM_Continuity, True, True, True)
            LockControlsInContainer(FRM_SearchMethod, True, True, True)
            BTN_SuggestMethod.Enabled = False
        Else
            LockControlsInContainer(FRM_Continuity, False, True, True)
            LockControlsInContainer(FRM_SearchMethod, False, True, True)
            If CHK_StartWithContinuous.Checked = False Then
                LST_InitialContinuousMethod.Enabled = False
            End If
            BTN_SuggestMethod.Enabled = True
        End If
        AdvancedControlsUC.LockStatusChanged(OptimizationData.Method)
    End Sub

#Region " Continuity Option Buttons "
    ''' <summary>
    ''' Sets level 4, refills, removes any GA entry, then runs the selection handler so a stale GA
    ''' selection is replaced by what remains; the save flag is set only outside load.
    ''' </summary>
    Private Sub OPT_Continuous_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_Continuous.CheckedChanged
        If OPT_Continuous.Checked Then
            OptimizationData.OptimizeLevel = 4
            OptimizationData.OptLevelIsDiscrete = False
            LoadOptMethods()
            LST_OptimizationMethod.AFTDeleteItem(Optimization.optMethodEnum.optMethodGA)
            LST_OptimizationMethod_SelectedIndexChanged(Nothing, Nothing)
            FORMSizingPanel.OptLevelChanged()
            If LoadFlag = False Then FORMSizingPanel.SetModelSaveFlag()
        End If
    End Sub

    ''' <summary>
    ''' Sets level 5 and refills; GA needs no removal because the discrete list includes it.
    ''' </summary>
    Private Sub OPT_Discrete_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_Discrete.CheckedChanged
        If OPT_Discrete.Checked Then
            OptimizationData.OptimizeLevel = 5
            OptimizationData.OptLevelIsDiscrete = True
            LoadOptMethods()
            FORMSizingPanel.OptLevelChanged()
            If LoadFlag = False Then FORMSizingPanel.SetModelSaveFlag()
        End If
    End Sub
#End Region

#Region " SizingControlParameters Navbar Control "
    ''' <summary>
    ''' Clicking a group caption toggles that group's expansion.
    ''' </summary>
    Private Sub SizingControlParametersControl_MouseDown(sender As Object, e As MouseEventArgs) Handles SizingControlParametersControl.MouseDown
        Dim info As NavBarHitInfo = SizingControlParametersControl.CalcHitInfo(e.Location)
        If info.HitTest = NavBarHitTest.GroupCaption Then
            info.Group.Expanded = Not info.Group.Expanded
        End If
    End Sub

    ''' <summary>
    ''' Expanding the group applies the simple heights; the larger heights come only from
    ''' AdvancedParamsExpandedOrContracted.
    ''' </summary>
    Private Sub SizingControlParametersControl_GroupExpanded(sender As Object, e As NavBarGroupEventArgs) Handles SizingControlParametersControl.GroupExpanded
        SetSimpleNavBarHeight()


    End Sub

    ''' <summary>
    ''' Collapsing this group also collapses the first group of the advanced control so it reopens
    ''' in its compact state.
    ''' </summary>
    Private Sub SizingControlParametersControl_GroupCollapsed(sender As Object, e As NavBarGroupEventArgs) Handles SizingControlParametersControl.GroupCollapsed
        AdvancedControlsUC.AdvancedControlParametersControl.Groups(0).Expanded = False
    End Sub

    ''' <summary>
    ''' Collapsed layout: the advanced control (280) fits inside the group client area (300), which
    ''' fits inside the panel (350).
    ''' </summary>
    Private Sub SetSimpleNavBarHeight()
        PNL_Advanced.Height = 350
        SizingControlParametersControl.Groups(0).GroupClientHeight = 300
        AdvancedControlsUC.Height = 280
    End Sub
#End Region

    ''' <summary>
    ''' Checking enables the initial list, preselects the MMFD combined entry and stores it;
    ''' unchecking stores the main list's value (GA) and clears the initial list. Nothing is written
    ''' during load.
    ''' </summary>
    Private Sub CHK_StartWithContinuous_CheckedChanged(sender As Object, e As EventArgs) Handles CHK_StartWithContinuous.CheckedChanged
        If LoadFlag = False Then
            If CHK_StartWithContinuous.Checked Then
                LST_InitialContinuousMethod.Enabled = True
                LST_InitialContinuousMethod.AFTListSetSelectedItem(Optimization.optMethodEnum.optMethodGAWithContinuousMMFD, True)

                OptimizationData.Method = LST_InitialContinuousMethod.AFTListSelectedValue
            Else
                OptimizationData.Method = LST_OptimizationMethod.AFTListSelectedValue
                LST_InitialContinuousMethod.Enabled = False
                LST_InitialContinuousMethod.ClearSelected()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Suggests MMFD by default, or Sequential Unconstrained (the penalty method) when there are
    ''' more than 10 design variables; e.g. 12 variables suggests the penalty method.
    ''' </summary>
    Private Sub BTN_SuggestMethod_Click(sender As Object, e As EventArgs) Handles BTN_SuggestMethod.Click
        Dim MethodName As String = "Modified Method of Feasible Directions"
        Dim SuggestedMethod As optMethodEnum = Optimization.optMethodEnum.optMethodMMFD
        Dim sMsg As String

        If GetNumberOfDesignVariables() > 10 Then
            MethodName = "Sequential Unconstrained"
            SuggestedMethod = Optimization.optMethodEnum.optMethodPenalty
        End If

        ' A combined GA method never equals the suggestion, so it always leads to the Yes/No
        ' prompt.
        If OptimizationData.Method = SuggestedMethod Then
            sMsg = "The most appropriate Sizing Method is already selected (" & MethodName & ")."
            ShowMessage(sMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
        Else
            Dim sText As New StringBuilder
            sText.Append("The ").Append(AFTAppName).Append(" ANS Module has determined that ").Append(MethodName).AppendLine(" is the most appropriate Sizing Method for this model.")
            sText.AppendLine()
            sText.Append("Do you want to change the Sizing Method to ").Append(MethodName).AppendLine("?")
            Dim Result As DialogResult = ShowMessage(sText, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me)
            ' On Yes the method is stored and then selected in the list, which also raises the
            ' selection handler outside load.
            If Result = DialogResult.Yes Then
                OptimizationData.Method = SuggestedMethod
                LST_OptimizationMethod.AFTListSetSelectedItem(SuggestedMethod, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Owner-drawn items: white text on the selected row, black when enabled, dim gray when the
    ''' list is disabled.
    ''' </summary>
    Private Sub LST_OptimizationMethod_DrawItem(sender As Object, e As DrawItemEventArgs) Handles LST_OptimizationMethod.DrawItem
        e.DrawBackground()
        If LST_OptimizationMethod.SelectedIndex = e.Index Then
            e.Graphics.DrawString(LST_OptimizationMethod.Items.Item(e.Index).ToString(), e.Font, Brushes.White, e.Bounds)
        Else
            If LST_OptimizationMethod.Enabled Then
                e.Graphics.DrawString(LST_OptimizationMethod.Items.Item(e.Index).ToString(), e.Font, Brushes.Black, e.Bounds)
            Else
                e.Graphics.DrawString(LST_OptimizationMethod.Items.Item(e.Index).ToString(), e.Font, Brushes.DimGray, e.Bounds)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same drawing as the main list; dim gray marks the initial list as disabled while the
    ''' checkbox is unchecked.
    ''' </summary>
    Private Sub LST_InitialContinuousMethod_DrawItem(sender As Object, e As DrawItemEventArgs) Handles LST_InitialContinuousMethod.DrawItem
        e.DrawBackground()
        If LST_InitialContinuousMethod.SelectedIndex = e.Index Then
            e.Graphics.DrawString(LST_InitialContinuousMethod.Items.Item(e.Index).ToString(), e.Font, Brushes.White, e.Bounds)
        Else
            If LST_InitialContinuousMethod.Enabled Then
                e.Graphics.DrawString(LST_InitialContinuousMethod.Items.Item(e.Index).ToString(), e.Font, Brushes.Black, e.Bounds)
            Else
                e.Graphics.DrawString(LST_InitialContinuousMethod.Items.Item(e.Index).ToString(), e.Font, Brushes.DimGray, e.Bounds)
            End If
        End If
    End Sub
End Class
