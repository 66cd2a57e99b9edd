Option Compare Text
Option Strict Off
Option Explicit On
Imports DevExpress.XtraEditors
Imports DevExpress.XtraTab

Partial Friend Class VenturiForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iSpecWinOptimization

    Private Sub New_JctLoad()


        'setup the venturi spec form to work with a new junction type
        'First, decide whether the form is in Global Edit Mode

        If GlobalMod.EXE_Mode Then
            ' Errors are skipped only in EXE_Mode; otherwise they propagate to the caller.
            On Error Resume Next
        End If
        BTN_Cancel.Enabled = True
        ' LoadFlag stays set until loading ends, so ToggleHighlightTwice does nothing during load.
        LoadFlag = True

        If CurrentJctIndex = 0 Then
            SetGlblEdt()
            If FormUsage = GlobalMod.specwinUsageEnum.specwinUsageCustomJctReview Then
                ' With junction zero in custom-junction review, all data is copied. In other
                ' usages only the icon and rotation are taken, unless global edit copies
                ' everything below.
                FormJctObj.CopyMeFrom(GlobalMod.JctObj(0), 1)
            Else
                With FormJctObj
                    .IconIndex = JctObj(0).IconIndex
                    .IconRotation = JctObj(0).IconRotation
                End With
            End If

            If FormUsage = GlobalMod.specwinUsageEnum.specwinUsageGlobalEdit Then
                FormJctObj.CopyMeFrom(GlobalMod.JctObj(0), 1)
            End If
        Else
            ' Runs before the copy, so FormJctObj is taken from the junction after its connected
            ' pipes are set.
            Dim ConnectedObjectCount As Integer = JctObj(CurrentJctIndex).SetConnectedPipes(True)
            FormJctObj.CopyMeFrom(GlobalMod.JctObj(CurrentJctIndex), 1)


            TXT_JctNumber.Text = ToSTR(FormJctObj.Number)
            FormJctObj.JctIndex = CurrentJctIndex
            FormJctObj.SpecificJunctionType.ParentJctIndex = -CurrentJctIndex
        End If

        Load_Units()

        LoadCustomData(CMB_CustomList, COMPDATA.objtypesEnum.objtypeJct)

        LoadJctsIntoCombo(CMB_SameAs, COMPDATA.objtypesEnum.objtypeJct, False, FormJctObj.Number, False, False, True, False)

        LoadUserBaseAreaTypes(CMB_BaseAreaType, 0, False)

        ' In global edit this looks up junction zero. A positive index adds a "Parent Junction
        ' Data" entry at the top of the list, and the selection is cleared so that entry is not
        ' preselected.
        Dim ArrayIndex As Integer = COMPDATA.ScenarioMgr.FindParentArrayIndex(1, JctObj(CurrentJctIndex).Number)
        If ArrayIndex > 0 Then
            CMB_SameAs.AFTListInsert(0, "Parent Junction Data", ArrayIndex)
            CMB_SameAs.SelectedIndex = -1
        End If


        Load_VenturiData()


        ' Both review usages and any read-only scenario lock the form. NormalNoJump only disables
        ' the jump button.
        If FormUsage = GlobalMod.specwinUsageEnum.specwinUsageDataReview Or FormUsage = GlobalMod.specwinUsageEnum.specwinUsageCustomJctReview Then
            SetupReadOnly()
        Else
            If COMPDATA.ScenarioMgr.ActiveScenario.ReadOnlyScenarioFlag > 0 Then
                SetupReadOnly()
            ElseIf FormUsage = GlobalMod.specwinUsageEnum.specwinUsageNormalNoJump Then

                BTN_Jump.Enabled = False
            End If
        End If


        ' The graph tab opens first only when there are no multiplier points and the tab is
        ' visible; otherwise the multiplier grid opens.
        If FormJctObj.JVenturi.LossMultipliers.NumDataPoints = 0 And TAB_Curve_Graph.TabVisible = True Then
            TAB_Curve.SelectedTab = TAB_Curve_Graph
        Else
            TAB_Curve.SelectedTab = TAB_Curve_LossMultipliers
        End If

        HighlightOn = CheckHighlight()
        VenturiForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(Keys.F2))


        LoadFlag = False

        ' Checked after loading, so the last elevation fills in only when the junction supplied
        ' none.
        If String.IsNullOrEmpty(TXT_Elevation.Text) Then
            JUNCTION.SetLastElevationData(CMB_ElevationUnits, TXT_Elevation)
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
Err_Renamed:
        Exit Sub


        'EXE_Mode is set in GlobalMod.  If it is TRUE, then the program will perform minimal error checking, and will terminate on errors.
        'It will fail with errors when there is: -Accessing of uninitialized counters
        '-Calling unwritten functions
        '-etc

        'if EXE_Mode is FALSE, then the program will pop up error box and try to solve simple errors.

        'Under no conditions should anything be put into this error trap except a diagnostic break point (something you want
        'to fail on during testing

        System.Diagnostics.Debugger.Break()
        Resume Next

    End Sub

    Private Sub SetConnectedPipeLabels()
        SetPipeLabels(CType(Me, JUNCTION.iCommonJunctionForm), True)
    End Sub

    Private Sub SetGlblEdt()
        '----------------------------------------------------------------------
        'DESCRIPTION:
        'Sets the junction form up to represent GLOBALPROPERTIES (Junction Zero)
        '----------------------------------------------------------------------

        TXT_JctNumber.Text = ""
        TXT_JctNumber.Enabled = False
        LBL_JctNumber.Enabled = False
        BTN_Jump.Enabled = False

        LBL_UpstreamPipe.Enabled = False
        LBL_DownstreamPipe.Enabled = False

        LBL_ConnectedPipe_Upstream.Text = "None"
        LBL_ConnectedPipe_Upstream.Enabled = False


        LBL_ConnectedPipe_Downstream.Text = "None"
        LBL_ConnectedPipe_Downstream.Enabled = False
    End Sub


    Private Sub TAB_Specs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAB_Specs.SelectedPageChanged
        'Whenever the tab changes update the image of the tabs containing optional data or a design alert
        DisableTabs(TAB_Specs)
        ' DisableTabs runs even while the spec window is opening. Status, optional and alert
        ' markers are refreshed only after it has opened.
        If FORMWorkspace.OpeningSpecWindow Then
            System.Windows.Forms.Application.DoEvents()
            Exit Sub
        End If
        ' The status list is rebuilt only while its tab is showing.
        If TAB_Status.IsSelected Then UpdateStatusList()
        CheckOptionalDataOnTab()
        CheckDesignAlertsOnTab()

    End Sub

    Private Sub CheckOptionalDataOnTab()
        With TAB_Optional
            .Text = TAB_Optional.Text.Trim
            ' Compared as text, so any entry other than exactly "1", including "1.0" or empty,
            ' shows the optional-data marker.
            If TXT_DesignFactorJct.Text <> "1" Then .ImageIndex = 4 Else .ImageIndex = -1
        End With
    End Sub

    ''' <summary>
    ''' Sends F2 twice in a row. It is skipped while the form is loading.
    ''' </summary>
    Private Sub ToggleHighlightTwice()
        If LoadFlag Then Exit Sub
        VenturiForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(Keys.F2))
        VenturiForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(Keys.F2))
    End Sub


    Private Sub Transfer_Venturi_Data(ByVal ChangeTag As Boolean)
        '----------------------------------------------------------------------
        'DESCRIPTION:
        'Transfers the data from the junction venturi spec window to the FormJctObj
        'object and other variables, as necessary.
        '----------------------------------------------------------------------

        Dim ii As Integer
        Dim I As Integer
        Dim Value(5) As Single
        Dim StatusFlag As GlobalMod.datasourceEnum
        Dim JCTData As String
        Dim KeyMatch As String
        Dim altListItem As AFTListItem

        If GlobalMod.EXE_Mode Then
            On Error Resume Next
        End If

        JUNCTION.XferCommonJctData(CType(Me, JUNCTION.iCommonJunctionForm), ChangeTag)

        '----------------------------------------------------------------------
        'transfer loss data at venturi
        With FormJctObj.JVenturi
            ' If none of the three loss options is checked, LossType keeps whatever value
            ' FormJctObj already had.
            If OPT_Loss_Cd.Checked Then
                .LossType = GlobalMod.venturilossTypeEnum.venturilosstypeCd
            ElseIf OPT_Loss_KConstant.Checked Then
                .LossType = GlobalMod.venturilossTypeEnum.venturilosstypeK
            ElseIf OPT_Loss_ResistanceCurve.Checked Then
                .LossType = GlobalMod.venturilossTypeEnum.venturilosstypeResistance
            End If
            ' For loss type 2 and the resistance-curve type, the typed loss value is discarded and
            ' zero is stored.
            Select Case .LossType
                Case 2, GlobalMod.venturilossTypeEnum.venturilosstypeResistance
                    .LossValueUser = 0.0#
                Case Else
                    .LossValueUser = CommonNumbers.CSingle(TXT_Loss.Text, False, False)
            End Select

            'transfer area data at venturi
            If Not String.IsNullOrEmpty(TXT_FlowArea.Text) Then
                .FlowArea = CommonNumbers.CSingle(TXT_FlowArea.Text, False, False)
                .FlowAreaUnits = CMB_FlowAreaUnits.Text
            Else
                .FlowArea = 0.0#
                .FlowAreaUnits = "None"
            End If

            .BaseAreaUnits = "None"
            .BaseAreaType = CMB_BaseAreaType.AFTListSelectedValue
            ' A negative selection value means nothing is selected, and it falls back to pipe
            ' area. Types at or above LongUserInput read a user value, so the enum order matters
            ' here.
            If .BaseAreaType < 0 Then .BaseAreaType = GlobalMod.longbaseareaEnum.longbaseareaPipeArea
            If .BaseAreaType >= GlobalMod.longbaseareaEnum.longbaseareaLongUserInput Then
                .BaseAreaValue = CommonNumbers.CSingle(TXT_UserBaseArea.Text, False, False)
                .BaseAreaUnits = CMB_UserBaseAreaUnits.Text
            Else
                .BaseAreaValue = 0.0#
                .BaseAreaUnits = "None"
            End If

            If Not String.IsNullOrEmpty(TXT_RestrictedArea.Text) Then
                .RestrictedArea = CommonNumbers.CSingle(TXT_RestrictedArea.Text, False, False)
                .RestrictedAreaUnits = CMB_RestrictedAreaUnits.Text
            Else
                .RestrictedArea = 0.0#
                .RestrictedAreaUnits = "None"
            End If

            '----------------------------------------------------------------------
            With GRD_LossMultiplier
                'first get rid of old data
                FormJctObj.JVenturi.ClearAllLossMultipliers(False)

                'now, transfer all of the new data
                FormJctObj.JVenturi.LossMultipliers.XUnits = CMB_MultiplierDiameterUnits.Text
                ' Row 0 is the header. Rows whose first column is not numeric are skipped
                ' entirely.
                For I = 1 To .Rows - 1
                    'this for loop begins at 1 to avoid the header row.
                    If IsNumeric(.TextMatrix(I, 1)) Then
                        ' Every row overwrites all four of Value(2) to Value(5), so nothing
                        ' carries over from the previous row. A blank cell stores the special flag
                        ' rather than zero.
                        For ii = 2 To 5
                            If IsNumeric(.TextMatrix(I, ii)) Then
                                'a value has been entered, convert it to SINGLE and store in local array
                                Value(ii) = CommonNumbers.CSingle(.TextMatrix(I, ii), False, False)
                            Else
                                'no value has been entered for this parameter.  Set it to special flag.
                                Value(ii) = CommonNumbers.CSingle(ToSTR(GetSpecialOutputFlags(3, False)), False, False)
                            End If
                        Next ii
                        FormJctObj.JVenturi.AddLossMultiplier_Arrow(CommonNumbers.CSingle(.TextMatrix(I, 1), False, False), Value(2), Value(3), Value(4), Value(5))
                    End If
                Next I
            End With


        End With

        'load scenario data from existing jct object, or from new jct object (if scenario points to new raw data file, then the form data
        'must be re-cast (using current values from the form data object FORMJCTOBJ, but using the jct object from the new scenario)
        'before the specdata may be transferred to the scenario junction)
        TransferOptimizationData()

        'check to see if the form data (based on the current junction) now points to a new raw data object
        'this comes up when the user uses the "From Raw Data" options in the specwindow
        'or when the user chooses a new object type from the speciality tab (custom junction types point to BaseJunctionType object type raw data points
        If Not TempRawDataObj Is Nothing And TempRawDataOverwrite > 0 Then

            ' Overwrite mode 3 also pushes the new raw data to every reference to this junction.
            ' Modes 1 and 4 are handled in UnloadJctData.
            Call COMPDATA.SetRawData(TempRawDataObj, TempRawDataOverwrite)
            If TempRawDataOverwrite = 3 Then
                'update all scenarios that point to this junction
                Call COMPDATA.RawDataManager.UpdateDataForAllReferences(FormJctObj, 1,
                  FormJctObj.RawDataFileName, TempRawDataObj.RefKey, 0)

            End If
            'Set the formdata information to point to it (this is for later when
            'the formdata is transferred to the scenario - The guts of that
            '                function has to know what refkey to look for before it has access to the rawdataobj.
            FormJctObj.RawDataFileName = TempRawDataObj.RefKey
        ElseIf FormJctObj.RawDataFileName <> JctObj(CurrentJctIndex).RawDataFileName And Not EmptyString(FormJctObj.RawDataFileName) Then

            ' The form points to a different, non-empty raw data file than the stored junction, so
            ' mode 4 marks the scenario for update on unload.
            TempRawDataOverwrite = 4
        End If

        'create the custom data object (if necesary)
        If Not EmptyString(FormJctObj.CustomName) Then


            ' Outside custom-junction editing, fields that are not part of the custom type are
            ' stripped first. If any field is still non-null, the junction no longer matches the
            ' custom type and its custom name becomes "None".
            KeyMatch = FormJctObj.JVenturi.BuildJctTypeData(True)
            JCTData = FormJctObj.JVenturi.BuildJctTypeScenarioData(3, GlobalMod.objsubtypesEnum.jctsubtypeBase, KeyMatch, 0, GlobalMod.datasourceEnum.datasourceCustomJunction, OriginalCustomData, 0, 0, StatusFlag, "", -1, 0, 0, 0)

            If FormUsage <> GlobalMod.specwinUsageEnum.specwinUsageCustomJctEdit Then
                JCTData = FormJctObj.JVenturi.RemoveNonCustomData(JCTData)
            End If
            If AreAllFieldsNull(JCTData, 0) = False Then
                'not all of the fields are null
                FormJctObj.CustomName = "None"
            End If


        End If

        'copy design alerts list box into jct object design alerts

        With FormJctObj

            ' Alerts are rebuilt from the checked items only, so unchecking an alert removes it.
            .ClearAllDesignAlerts()
            For Each altListItem In LST_DesignAlerts.CheckedItems
                .AddDesignAlert(altListItem.Value, 2, COMPDATA.objtypesEnum.objtypeJct)
            Next
        End With

    End Sub

    Private Function UnloadJctData() As Boolean
        '--------------------------------------------------------------------------------
        'DESCRIPTION:
        'Transfers junction data from the form variable FormJctObj
        'into scenario data, and sets all SaveTo flags to indicate to calling form
        'where to return.  Returns the actual junction object in the variable JctObj(i).
        'if global edit mode, returns the actual junction object into JctObj(0).
        '--------------------------------------------------------------------------------
        Dim parentdirty(COMPDATA.ScenarioMgr.NumParentJcts) As Boolean
        Dim OriginalRawDataFileName As String

        If GlobalMod.EXE_Mode Then
            On Error Resume Next
        End If


        If DataOnCloseOK() = 0 Then
            UnloadJctData = False
            Exit Function
            'Exit function, some part of the form data is not ok, but the user doesn't want to escape, so return to form.
        End If

        '--------------------------------------------------------------------------------------------
        'Transfer any recent data in form to form data object
        '--------------------------------------------------------------------------------------------
        Call Transfer_Venturi_Data(True)

        'check for clearoutput
        If FormUsage = GlobalMod.specwinUsageEnum.specwinUsageNormal Then
            'check to see if the user changed data that forces a clearoutput
            ModelSavedStateAfterClose = FormJctObj.GetSaveStateAndCheckForClearOutput_JunctionPropertyChanges(OutputDependentBuildStringUponEntry, FullBuildStringUponFormEntry)
            ' -999 marks an aborted prompt. The saved state is restored and False returned so the
            ' form stays open.
            If ModelSavedStateAfterClose = CType(-999, ModelSaveFlagEnum) Then
                'user aborted operation (or escaped)
                ModelSavedStateAfterClose = ModelSavedFlag
                UnloadJctData = False
                Exit Function
            End If
        End If


        'see if the graphics image size has changed (require a graphics(redraw flag)
        If FormJctObj.ImageSize <> GlobalMod.JctObj(CurrentJctIndex).ImageSize Then
            If GlobalMod.JctObj(CurrentJctIndex).Selected = True Then GraphicsChange = True
        End If


        With GlobalMod.JctObj(CurrentJctIndex)
            ' Captured before CopyMeFrom overwrites the file name. It is needed for the reference
            ' cleanup below.
            OriginalRawDataFileName = .RawDataFileName


            'check to see if this junction used to point to raw data, but if the formdata no longer uses it
            'this implies the jct was updated with new formdata values
            If .RawDataFileName <> FormJctObj.RawDataFileName And Not EmptyString(.RawDataFileName) Then
                ' Drops only the current scenario's reference to the old file, and only when there
                ' was one.
                Call COMPDATA.RawDataManager.RemoveRawDataReference(.RawDataFileName, .Number, COMPDATA.ScenarioMgr.CurrentNumber)
            End If
            Call .CopyMeFrom(FormJctObj, 2)
        End With

        If FormUsage = GlobalMod.specwinUsageEnum.specwinUsageNormal Then
            Call DoFinalJctSpecXfer(CurrentJctIndex)
        End If

        With GlobalMod.JctObj(CurrentJctIndex)
            ' When ElevationSpecified is 2, this junction's elevation and units are stored as the
            ' last ones used.
            If COMPDATA.ParameterData.ElevationSpecified = 2 Then
                COMPDATA.ParameterData.LastElevation = .Elevation
                COMPDATA.ParameterData.LastElevationUnits = .ElevationUnits
            End If
        End With


        ' The junction had raw data before this edit but has none now. This is the same condition
        ' as mode 4 in the transfer.
        If EmptyString(GlobalMod.JctObj(CurrentJctIndex).RawDataFileName) And Not EmptyString(OriginalRawDataFileName) Then
            'the jct was formerly using rawdata, but now it is being drawn from the design, thus rawdata no longer applies to this junction
            'This is exactly the same condition that sets TempRawDataOverWrite to 4

            TempRawDataOverwrite = 4
        End If

        'Update the scenario, based on the flag settings determined by the TRANSFER function, above
        If TempRawDataOverwrite = 1 Or TempRawDataOverwrite = 4 Then
            'The junction now points to a new raw data set OR a new design data set -- Update accordingly
            'update scenario and other tables
            With COMPDATA.ScenarioMgr
                Call .Scenario(.CurrentNumber).UpdateScenarioJct(CurrentJctIndex, parentdirty, False)
            End With

            'now fix any rawdata references that no longer apply to this junction
            With GlobalMod.JctObj(CurrentJctIndex)
                Call COMPDATA.RawDataManager.ChangeRawDataRefsOnDataSetChange(.Number, 1, OriginalRawDataFileName, .RawDataFileName)
            End With

        End If

        'Mark form as unloaded
        UnloadJctData = True

    End Function

    Private Sub CheckDesignAlertsOnTab()

        With TAB_DesignAlerts

            .Text = TAB_DesignAlerts.Text.Trim
            ' Image 3 marks the tab while at least one alert is checked.
            If LST_DesignAlerts.CheckedItems.Count > 0 Then

                .ImageIndex = 3
            Else
                .ImageIndex = -1

            End If
        End With
    End Sub


    Private Sub CMB_BaseAreaType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_BaseAreaType.SelectedIndexChanged

        'Whenever the user changes the reference cross sectional area, need to change the column header and also
        'enable or disable the user data input fields.
        If GlobalMod.EXE_Mode Then
            On Error Resume Next
        End If

        With CMB_BaseAreaType
            If .SelectedIndex < 0 Then
                'no selection made by user, either the form is loading or the form has been reset
                CMB_UserBaseAreaUnits.BindStart()

                TXT_UserBaseArea.Text = ""


            Else
                Select Case CMB_BaseAreaType.AFTListSelectedValue
                    ' These types take no user value, so the value is cleared and its inputs
                    ' disabled.
                    Case 0, 1, 4, 5
                        'irrelevant to venturi geometry
                        CMB_UserBaseAreaUnits.BindStart()

                        TXT_UserBaseArea.Text = ""

                        CMB_UserBaseAreaUnits.Enabled = False

                        EnableTextBox(TXT_UserBaseArea, False, True, False)

                    Case GlobalMod.longbaseareaEnum.longbaseareaLongUserInput
                        CMB_UserBaseAreaUnits.Enabled = True

                        EnableTextBox(TXT_UserBaseArea, True, True, False)
                        Call UNITS.Load_Area_Units(CMB_UserBaseAreaUnits)
                        If Not System.String.IsNullOrEmpty(TXT_FlowArea.Text) Then
                            TXT_UserBaseArea.Text = TXT_FlowArea.Text
                            ' Copies the unit by index, so both combos must hold the same area
                            ' unit list in the same order.
                            CMB_UserBaseAreaUnits.SelectedIndex = CMB_FlowAreaUnits.SelectedIndex
                        End If

                    Case 3
                        CMB_UserBaseAreaUnits.Enabled = True
                        EnableTextBox(TXT_UserBaseArea, True, True, False)

                        ' This type loads diameter units, not area units, into the user base-area
                        ' unit list.
                        Call UNITS.Load_Diameter_Units(CMB_UserBaseAreaUnits)

                        With TXT_UserBaseArea
                            If .Enabled And .Visible Then .Focus()
                        End With
                End Select
            End If
            CMB_UserBaseAreaUnits.BindEnd()
        End With

        ' Runs after the unit list and text are settled, for every selection including none.
        Call SetBaseAreaOnSpecWindow(CType(Me, JUNCTION.iCommonJunctionForm))
    End Sub


    Private Sub TXT_FlowArea_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_FlowArea.Leave
        'check to see if valid number
        'when exiting this field, data undergoes minimal format checking procedures
        Dim MSR As Single
        Dim ErrorMessage As String
        Dim UpstreamPipeAreaFt2 As Single

        Try
            ' An empty flow area is accepted here; the transfer then stores 0 with units "None".
            If Not String.IsNullOrEmpty(TXT_FlowArea.Text) Then

                'check to see if number
                If Not Single.TryParse(TXT_FlowArea.Text, MSR) Then

                    ErrorMessage = "Only real numbers are allowed for venturi flow areas. Please enter a new flow area."

                    TXT_FlowArea_Leave_Error(ErrorMessage, MSR)
                    Exit Sub

                Else
                    ' Rewrites the box with the parsed value, so the text always matches what is
                    ' stored on transfer.
                    TXT_FlowArea.Text = MSR.ToString
                    If MSR <= 0.0# Then
                        ErrorMessage = "Negative or zero venturi flow areas are not physically meaningful. Please enter a flow area that has a positive value."

                        LBL_AreaRatioUpstream.Text = "0.00000"

                        TXT_FlowArea_Leave_Error(ErrorMessage, MSR)
                        Exit Sub

                    Else

                        ' UpstreamPipeArea is compared against a value converted to ft², so it
                        ' must already be held in ft². For example, an entry that converts to 0.5
                        ' ft² against a 2 ft² upstream pipe gives a ratio of 0.25000.
                        UpstreamPipeAreaFt2 = Convert_To_Feet_Squared(CMB_FlowAreaUnits.Text) * MSR

                        ' When the upstream pipe area is zero or unknown, there is no upper-bound
                        ' check and the ratio label keeps its previous text.
                        If UpstreamPipeArea > 0 Then
                            If UpstreamPipeAreaFt2 > UpstreamPipeArea Then
                                ErrorMessage = "Venturi area cannot be larger than the upstream pipe area."
                                TXT_FlowArea_Leave_Error(ErrorMessage, MSR)
                                Exit Sub
                            Else
                                'this is a valid entry for the flow area
                                LBL_AreaRatioUpstream.Text = Format((UpstreamPipeAreaFt2 / UpstreamPipeArea), "0.00000")
                            End If
                        End If

                        FindAreaDimensions()

                    End If
                End If

            End If
        Catch ex As System.Exception
            ShowMessage(ex, Me, "")
        End Try

    End Sub

    ''' <summary>
    ''' Shared failure path for the flow-area checks. A negative entry such as -3 is replaced by 3;
    ''' a zero, unparsable or too-large entry is cleared. The text is then focused and fully
    ''' selected so the next keystroke replaces it, and CloseFormFlag is reset so the form stays
    ''' open.
    ''' </summary>
    Private Sub TXT_FlowArea_Leave_Error(ByRef msg As String, ByRef TestSingle As Single)
        'turn this error message into a subroutine to allow it to be called from various subroutine in case
        'of error

        ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

        With TXT_FlowArea
            'Negative or zero venturi flow areas are not physically meaningful. Please enter a flow area that has a positive value.
            If TestSingle < 0.0# Then  'probably not needed; existing check for NaN above (now done with tryparse) probably handled this
                ' The unary minus applies to the string, which converts to a number and back to
                ' text under Option Strict Off, so -(-3) shows "3".
                .Text = -TestSingle.ToString()
            Else
                .Text = ""
            End If

            .Focus()
            .SelectionStart = 0 'this will highlight the entire thing
            .SelectionLength = .Text.Length
        End With


        CloseFormFlag = False

    End Sub


    Private Sub BTN_SelectConstraint_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_All.Click

        ' Selects all constraints. The tab marker then follows the checked cost option; if no
        ' option is checked, the marker is left unchanged.
        ListSelect(-1, LST_Constraints, True)
        If OPT_IncludeCost_DoNotInclude.Checked = True Then
            CheckOptimizationOnTab(TAB_Sizing, -1, 0, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked = True Then
            CheckOptimizationOnTab(TAB_Sizing, 0, 1, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_All.Checked = True Then
            CheckOptimizationOnTab(TAB_Sizing, 1, 2, LST_Constraints.SelectedItems.Count)
        End If

    End Sub

    Private Sub BTN_SelectConstraint_Invert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_Invert.Click
        'Inverts the currently selected restraints in the sizing tab.

        ListSelect(1, LST_Constraints, True)
        If OPT_IncludeCost_DoNotInclude.Checked = True Then
            CheckOptimizationOnTab(TAB_Sizing, -1, 0, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked = True Then
            CheckOptimizationOnTab(TAB_Sizing, 0, 1, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_All.Checked = True Then
            CheckOptimizationOnTab(TAB_Sizing, 1, 2, LST_Constraints.SelectedItems.Count)
        End If

    End Sub

    Private Sub BTN_SelectConstraint_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_None.Click

        ' Clears the selection. The marker update below is the same as for select all.
        ListSelect(0, LST_Constraints, True)
        If OPT_IncludeCost_DoNotInclude.Checked = True Then
            CheckOptimizationOnTab(TAB_Sizing, -1, 0, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked = True Then
            CheckOptimizationOnTab(TAB_Sizing, 0, 1, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_All.Checked = True Then
            CheckOptimizationOnTab(TAB_Sizing, 1, 2, LST_Constraints.SelectedItems.Count)
        End If

    End Sub

    Private Sub LBL_ConnectedPipe_Downstream_DoubleClick(sender As Object, e As EventArgs) Handles LBL_ConnectedPipe_Downstream.DoubleClick
        ' "None" means no pipe is connected. Otherwise the label holds the pipe number, which is
        ' mapped to its index before jumping.
        If LBL_ConnectedPipe_Downstream.Text = "None" Then Exit Sub

        JumpToPipeIndex = WORKMOD.PipeIndexFromTag(CommonNumbers.CInteger(LBL_ConnectedPipe_Downstream.Text, False))
        BTN_Jump_Click(BTN_Jump, New System.EventArgs)
    End Sub

    Private Sub LBL_ConnectedPipe_Upstream_DoubleClick(sender As Object, e As EventArgs) Handles LBL_ConnectedPipe_Upstream.DoubleClick
        ' Same as the downstream label: "None" skips the jump.
        If LBL_ConnectedPipe_Upstream.Text = "None" Then Exit Sub

        JumpToPipeIndex = WORKMOD.PipeIndexFromTag(CommonNumbers.CInteger(LBL_ConnectedPipe_Upstream.Text, False))
        BTN_Jump_Click(BTN_Jump, New System.EventArgs)
    End Sub

    Private Sub OPT_IncludeCost_All_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_IncludeCost_All.CheckedChanged

        ' Cost database controls are usable only for monetary cost data. This handler also runs
        ' when the option is unchecked, so the marker is recomputed from whichever option is now
        ' checked.
        If CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
            LBL_CostDBDesc.Enabled = True
            LST_CostsInfo.Enabled = True
            BTN_SetJctCost.Enabled = True
        Else
            LBL_CostDBDesc.Enabled = False
            LST_CostsInfo.Enabled = False
            BTN_SetJctCost.Enabled = False
        End If

        If OPT_IncludeCost_DoNotInclude.Checked = True Then
            CheckOptimizationOnTab(TAB_Sizing, -1, 0, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked = True Then
            CheckOptimizationOnTab(TAB_Sizing, 0, 1, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_All.Checked = True Then
            CheckOptimizationOnTab(TAB_Sizing, 1, 2, LST_Constraints.SelectedItems.Count)
        End If
    End Sub

    Private Sub OPT_IncludeCost_CostReportOnly_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_IncludeCost_CostReportOnly.CheckedChanged

        ' Same rule as the include-all option. It runs on both check and uncheck.
        If CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
            LBL_CostDBDesc.Enabled = True
            LST_CostsInfo.Enabled = True
            BTN_SetJctCost.Enabled = True
        Else
            LBL_CostDBDesc.Enabled = False
            LST_CostsInfo.Enabled = False
            BTN_SetJctCost.Enabled = False
        End If

        If OPT_IncludeCost_DoNotInclude.Checked = True Then
            CheckOptimizationOnTab(TAB_Sizing, -1, 0, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked = True Then
            CheckOptimizationOnTab(TAB_Sizing, 0, 1, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_All.Checked = True Then
            CheckOptimizationOnTab(TAB_Sizing, 1, 2, LST_Constraints.SelectedItems.Count)
        End If
    End Sub


End Class
