Imports DevExpress.XtraEditors

''' <summary>
''' Hosts both the selection view and the comparison grid, and swaps between them. The three toggles
''' are read from the general preferences on load and written back only when the Close button is
''' used.
''' </summary>
Partial Public Class AncestralData

    ''' <summary>
    ''' While True, the Resize handler only enforces the minimum width and leaves the grid size
    ''' alone.
    ''' </summary>
    Dim LoadFlag As Boolean = False
    ''' <summary>
    ''' True only while the grid is on screen. While it is False, toggle changes only record the
    ''' mode or colour flag and do not rebuild the grid.
    ''' </summary>
    Dim ViewIsShowing As Boolean = False
    Dim AdjustControlsOnCompareClick As Boolean = False

    Private Sub BTN_Compare_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Compare.Click


        ' if fewer than two scenarios are selected return a warning
        Dim NumScensSelected As Integer = AncestralDataSelect.NumScenariosSelectedInTree(Nothing)
        If NumScensSelected < 2 Then
            Call COMMON.ShowMessage("At least two scenarios must be selected from the tree in order to compare", MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        ' Set before the form is resized below, so the resulting Resize event does not overwrite
        ' the grid size that Initialize chose.
        LoadFlag = True

        'organize the information selected for comparison and assure it is valid
        AncestralDataSelect.CompileAncestralDataSelectionCollections()

        With AncestralDataSelect
            If .PipesToShow.Count = 0 And .JctsToShow.Count = 0 _
            And (NumGeneralPropertiesChosen(.GeneralParametersToShow) = 0) Then
                Call COMMON.ShowMessage("At least one pipe or junction or general property must be selected to compare scenarios.", MessageBoxButtons.OK, MessageBoxIcon.Warning, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If

            If .NumTotalParamsChosen <= 0 Then
                Call COMMON.ShowMessage("At least one pipe property, junction property, or general property must be selected to compare scenarios.", MessageBoxButtons.OK, MessageBoxIcon.Warning, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If

            ' start the wait cursor
            Me.Cursor = Cursors.WaitCursor

            ' switch to the comparison data window with the comparison data showing differences at first
            .Visible = False
            AncestralDataView.Initialize(.ScenariosToCompare, .PipeParametersToShow, .JctParametersToShow, .GeneralParametersToShow, .PipesToShow, .JctsToShow, .DifferenceVisibilityMode, .IsAncestorTypeComparison, False)
        End With

        ' Resize form for grid
        Me.Size = New Size(AncestralDataView.Size.Width + 15, AncestralDataView.Height + 85)

        If AdjustControlsOnCompareClick Then

            AdjustControlsOnCompareClick = False

        End If

        AncestralDataView.Location = New Point(0, 0)
        AncestralDataView.Visible = True
        BTN_Compare.Visible = False
        BTN_ReturnToSelect.Visible = True
        BTN_CopyGrid.Visible = True
        PNL_Key.Visible = True

        ViewIsShowing = True

        'allow resizing of the form
        FormBorderStyle = FormBorderStyle.Sizable

        'add the sizegrip to the bottom right corner of the form
        SizeGripStyle = Windows.Forms.SizeGripStyle.Show
        MaximizeBox = True

        ' The colour panel and the key share the bottom-left corner, so the colour panel is moved
        ' past the key: 6 + 343 + 10 = 359. It goes back to 8 when returning to selection.
        PNL_ShowColors.Left = PNL_Key.Left + PNL_Key.Width + 10

        LoadFlag = False

        'change the title of the form
        Text = "Scenario Comparison - Comparison Grid"
        Icon = System.Drawing.Icon.FromHandle(My.Resources.renvevia_16x16_Compare.GetHicon())
        ShowIcon = True

        'change the control box and button availability
        ControlBox = True

        'return cursor to default
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub BTN_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Close.Click

        'set the general preference for all obj and for all params
        ' While the grid is showing, its mode is copied onto the toggles first, so the saved toggle
        ' states match the mode the grid was last shown with. Back on the selection view they
        ' already hold it, and before any comparison they hold the preferences read on load.
        If ViewIsShowing Then GetDifferenceVisibilityMode()
        COMPDATA.GeneralPref.ScenCompareShowAllObjs = TOG_ShowNoDiffRows.IsOn
        COMPDATA.GeneralPref.ScenCompareShowAllParams = TOG_ShowCongruent.IsOn
        COMPDATA.GeneralPref.ScenCompareColorDifferences = TOG_ShowColors.IsOn

        Call IOFILES.Write_INI_GeneralPref()

        ' close the form
        Me.Close()
    End Sub

    Private Sub BTN_ReturnToSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ReturnToSelect.Click

        ' make required changes to return the user to scenario selection view

        'hide show comparison and return to selection buttons
        BTN_ReturnToSelect.Visible = False

        'reset size of the form
        Me.Size = New Size(1024, 632)

        'move the comparison grid off of the screen, so that the label and controls are showing
        AncestralDataView.Visible = False
        AncestralDataView.Left = AncestralDataSelect.Right + 25


        'show ancestral data selection view
        AncestralDataSelect.Visible = True

        'hide grid commands - color, copy and fit to screen
        BTN_Compare.Visible = True
        BTN_ShowColors.Visible = False
        BTN_UnshowColors.Visible = False
        BTN_CopyGrid.Visible = False

        'hide color key 
        PNL_Key.Visible = False

        'don't allow resizing of the form
        FormBorderStyle = FormBorderStyle.FixedSingle

        'remove the sizegrip from the bottom right corner of the form
        SizeGripStyle = Windows.Forms.SizeGripStyle.Hide
        ' A maximized window would keep its maximized bounds, ignoring the fixed size and border
        ' set above.
        If WindowState = FormWindowState.Maximized Then WindowState = FormWindowState.Normal

        PNL_ShowColors.Left = 8

        ' This runs while ViewIsShowing is still True, so a toggle that changes here reloads the
        ' grid before the view is marked hidden.
        GetDifferenceVisibilityMode()

        ' new view, collapse the GoJs
        AncestralDataSelect.CollapseToSelectedNodes(Nothing)

        ViewIsShowing = False

        'change the title of the form
        Text = "Scenario Comparison - Selection"
        Icon = System.Drawing.Icon.FromHandle(My.Resources.renvevia_16x16_CompareEdit.GetHicon())
        ShowIcon = True

        'change the control box and button availability
        ControlBox = True
        MaximizeBox = False

    End Sub

    Private Sub BTN_ShowColors_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ShowColors.Click

        AncestralDataView.ColorRows()
        BTN_ShowColors.Visible = False
        BTN_UnshowColors.Visible = True
        AncestralDataView.Refresh()

    End Sub

    Private Sub BTN_UnshowColors_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_UnshowColors.Click

        AncestralDataView.UnColorRows()
        BTN_ShowColors.Visible = True
        BTN_UnshowColors.Visible = False
        AncestralDataView.Refresh()

    End Sub

    Private Sub AncestralData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'ensure the proper fonts are set on every object
        Call SetFonts(Me)

        'clear the pipe/jct/total done flags so they'll be re-picked up by upcoming save
        'NOTE: this is necessary to clear pipes that were deleted (as by splitting)
        'cache the model save flag to restore when done with clear
        Dim SaveFlag As ModelSaveFlagEnum = ModelSavedFlag

        'update the data for the scenarios
        COMPDATA.ScenarioMgr.UpdateCurrentScenario(False)
        COMPDATA.ScenarioMgr.ClearScenarioPipeJctTotalDoneFlags()
        COMPDATA.ScenarioMgr.ClearScenarioUDTsDoneFlags()

        ' The scenario update and the flag clears above must not leave the model marked as
        ' changed, so the cached flag is restored.
        ModelSavedFlag = SaveFlag

        'set toggle switches
        TOG_ShowNoDiffRows.IsOn = COMPDATA.GeneralPref.ScenCompareShowAllObjs
        TOG_ShowCongruent.IsOn = COMPDATA.GeneralPref.ScenCompareShowAllParams
        TOG_ShowColors.IsOn = COMPDATA.GeneralPref.ScenCompareColorDifferences

        'change the title of the form
        Text = "Scenario Comparison - Selection"
        Icon = System.Drawing.Icon.FromHandle(My.Resources.renvevia_16x16_CompareEdit.GetHicon())
        ShowIcon = True

        'change the control box and button availability
        ControlBox = True
        With AncestralDataSelect

            'initialize the ancestal data view - this includes setting new pipe/jct/total notes to "done" so that 
            'when compiling data into the grid the grid selection for those items is populated in the scenario manager 
            'properly
            If .ScenarioComparisonMode <> AncestralDataSelect_UC.ScenarioCompareMode.compareModeCustom Then

                'compile the ancestral data selection collectiosn and initialize the ancestral data view prior to bringing the Afs info
                .CompileAncestralDataSelectionCollections()
                ' Every mode except custom skips the selection step and goes straight to the grid.
                AncestralDataView.Initialize(.ScenariosToCompare, .PipeParametersToShow, .JctParametersToShow, _
                  .GeneralParametersToShow, .PipesToShow, .JctsToShow, AncestralDataSelect_UC.DifferenceVisibilityEnum.ShowDifferentParamsAlwaysShowObj, .IsAncestorTypeComparison, True)
                ' The handler ignores its arguments. With fewer than two scenarios it shows the
                ' warning and the form stays on the selection view.
                BTN_Compare_Click(Nothing, Nothing)
            Else
                AncestralDataView.Initialize(.ScenariosToCompare, .PipeParametersToShow, .JctParametersToShow,
                  .GeneralParametersToShow, .PipesToShow, .JctsToShow, AncestralDataSelect_UC.DifferenceVisibilityEnum.ShowDifferentParamsAlwaysShowObj, .IsAncestorTypeComparison, True)
                ' In custom mode the user picks items first, and the grid appears on the first
                ' Compare click.
                AdjustControlsOnCompareClick = True

            End If

        End With

        'set legend labels
        Dim NoDiffParamColor As Color
        Dim NoDiffItemColor As Color
        Dim DiffItemColor As Color
        Dim DiffParamColor As Color
        ' Item and parameter legends share one colour per state: pale green for no difference and
        ' pale yellow for a difference.
        NoDiffItemColor = ControlPaint.LightLight(ControlPaint.Light(System.Drawing.Color.LightGreen))
        NoDiffParamColor = NoDiffItemColor
        DiffItemColor = ControlPaint.LightLight(ControlPaint.LightLight(System.Drawing.Color.Yellow))
        DiffParamColor = DiffItemColor
        LBL_ItemCongruent.BackColor = NoDiffItemColor
        LBL_ItemIncongruent.BackColor = DiffItemColor
        LBL_ParamCongruent.BackColor = NoDiffParamColor
        LBL_ParamIncongruent.BackColor = DiffParamColor

    End Sub

    Private Sub AncestralData_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        'if the width of the form is less than 1024 (width of folder table at time of code) then set the width to 
        '1024
        If Me.Size.Width < 1024 Then
            ' Assigning Size raises Resize again. The width is then at least 1024, so the second
            ' pass does not repeat this branch.
            Me.Size = New Size(1024, Me.Height)
        End If

        If Not LoadFlag Then
            ' Gives 15 px of width and 90 px of height to the form border and the button row.
            AncestralDataView.Size = New Size(Me.Size.Width - 15, Me.Size.Height - 90)
            AncestralDataView.ResizeGrid()
        End If

    End Sub

    Private Sub TOG_OnlyDifferences_Toggled(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TOG_ShowCongruent.Toggled

        SetDifferenceVisibilityMode()
        If ViewIsShowing Then
            'set the wait cursor 
            Me.Cursor = Cursors.WaitCursor

            AncestralDataView.ReloadGrid(AncestralDataSelect.DifferenceVisibilityMode, TOG_ShowColors.IsOn)

            'set to default cursor
            Me.Cursor = Cursors.Default
        End If

    End Sub

    Private Sub TOG_ShowWhenNoDiff_Toggled(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TOG_ShowNoDiffRows.Toggled

        If SuppressToggleEvent Then Exit Sub

        SetDifferenceVisibilityMode()
        If ViewIsShowing Then

            'set the wait cursor 
            Me.Cursor = Cursors.WaitCursor

            AncestralDataView.ReloadGrid(AncestralDataSelect.DifferenceVisibilityMode, TOG_ShowColors.IsOn)

            'set to default cursor
            Me.Cursor = Cursors.Default
        End If

    End Sub

    ''' <summary>
    ''' The two toggles map onto the four visibility modes. ShowCongruent chooses all parameters or
    ''' only differing ones. ShowNoDiffRows chooses whether items without differences stay listed.
    ''' </summary>
    Private Sub SetDifferenceVisibilityMode()
        If TOG_ShowCongruent.IsOn Then
            If TOG_ShowNoDiffRows.IsOn Then
                AncestralDataSelect.DifferenceVisibilityMode = AncestralDataSelect_UC.DifferenceVisibilityEnum.ShowAllParamsAllObjs

            Else
                AncestralDataSelect.DifferenceVisibilityMode = AncestralDataSelect_UC.DifferenceVisibilityEnum.ShowAllParamsOnlyObjWithDifferences
            End If

        Else
            If TOG_ShowNoDiffRows.IsOn Then
                AncestralDataSelect.DifferenceVisibilityMode = AncestralDataSelect_UC.DifferenceVisibilityEnum.ShowDifferentParamsAlwaysShowObj

            Else
                AncestralDataSelect.DifferenceVisibilityMode = AncestralDataSelect_UC.DifferenceVisibilityEnum.ShowDifferentParamsOnlyObjWithDifferences
            End If
        End If

    End Sub
    ''' <summary>
    ''' Copies the grid's current mode back onto the toggles. A mode that is not listed leaves both
    ''' toggles unchanged.
    ''' </summary>
    Private Sub GetDifferenceVisibilityMode()

        Select Case AncestralDataView.DifferenceVisibilityMode
            Case AncestralDataSelect_UC.DifferenceVisibilityEnum.ShowAllParamsAllObjs
                TOG_ShowCongruent.IsOn = True
                TOG_ShowNoDiffRows.IsOn = True

            Case AncestralDataSelect_UC.DifferenceVisibilityEnum.ShowAllParamsOnlyObjWithDifferences
                TOG_ShowCongruent.IsOn = True
                TOG_ShowNoDiffRows.IsOn = False

            Case AncestralDataSelect_UC.DifferenceVisibilityEnum.ShowDifferentParamsAlwaysShowObj
                TOG_ShowCongruent.IsOn = False
                TOG_ShowNoDiffRows.IsOn = True

            Case AncestralDataSelect_UC.DifferenceVisibilityEnum.ShowDifferentParamsOnlyObjWithDifferences
                TOG_ShowCongruent.IsOn = False
                TOG_ShowNoDiffRows.IsOn = False

        End Select
        ' Makes the selection control's mode match the toggles even when neither toggle changed
        ' above.
        SetDifferenceVisibilityMode()

    End Sub
    Private Sub BTN_FitToScreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_FitToScreen.Click


    End Sub

    Private Sub BTN_CopyGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_CopyGrid.Click

        AncestralDataView.CopyGridToClipboard()

    End Sub

    Private Sub BTN_PrintGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub

    Private Sub TOG_ShowColors_Toggled(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TOG_ShowColors.Toggled

        If TOG_ShowColors.IsOn Then
            ' The flag is stored even while the selection view is showing. Rows are only
            ' recoloured when the grid is visible.
            AncestralDataView.ShowColors = True
            If ViewIsShowing Then
                AncestralDataView.ColorRows()
            End If
        Else
            AncestralDataView.ShowColors = False
            If ViewIsShowing Then
                AncestralDataView.UnColorRows()
            End If
        End If
        AncestralDataView.Refresh()
    End Sub

    Private SuppressToggleEvent As Boolean = False

    ''' <summary>
    ''' Adds up the selected entries across all general-property headers. An empty dictionary gives
    ''' 0.
    ''' </summary>
    Private Function NumGeneralPropertiesChosen(ByVal GeneralPropertiesToCompare As Dictionary(Of AncestralDataSelect_UC.GeneralPropertyHeaderEnum, _
    List(Of Integer))) As Object
        Dim Total As Integer = 0

        'count the items in the lists
        For Each Lst As List(Of Integer) In GeneralPropertiesToCompare.Values
            Total = Total + Lst.Count
        Next

        Return Total

    End Function

    Private Sub BTN_Help_Click(sender As Object, e As EventArgs) Handles BTN_Help.Click
        Call Dialog.Get_Help(13050)
    End Sub

End Class
