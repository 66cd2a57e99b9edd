' Copies one pipe record (FormPipeObj) into the pipe editing form and sets up the form's elevation
' grid and small helper states. NewPipeLoad is the entry point: it raises LoadFlag, copies the
' chosen PipeObj entry into FormPipeObj, fills combos, and calls LoadPipeData, which pushes every
' field into text boxes, radios, lists and grids. Event handlers here, such as
' LST_SizeRanges_SelectedIndexChanged and ToggleHighlightTwice, check LoadFlag and do nothing
' while it is True, so programmatic control changes during loading do not trigger their side
' effects. LoadFlag is cleared only after all controls, read-only setup and highlighting are done.
Option Compare Text
Option Strict Off
Option Explicit On


Partial Friend Class PipeForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads FormPipeObj and sets the form's controls from it, section by section. For each field,
    ''' a zero or negative value maps to either a blank box, a default of "1", or the
    ''' workspace-default radio. It finishes by refreshing the tab indicators.
    ''' </summary>
    Private Sub LoadPipeData()
        'loads pipe data into grid and appropriate controls in form

        If EXE_Mode Then
            ' Error suppression is turned on only in EXE_Mode, so in other modes a failing step
            ' stops the load instead of leaving later controls unset.
            On Error Resume Next
        End If

        Dim Ctr, PtrX, Ptr As Integer
        Dim tag As Integer
        Dim TestVal As Double
        Dim TestB As Boolean

        'Load data for optimization, if applicable
        LoadComboNames()

        ColOnFocusHT = 0
        RowOnFocusHT = 0

        ' Resets the optimize radio and clears the constraint checks first, so that the
        ' OptimizeFlag branch further down starts from a known state.
        If IsAutomatedSizingUsedAny() Then
            OPT_Optimize_DoNotOptimize.Checked = True
            CommonControls.ClearListBoxSelections(LST_Constraints, False)
        End If

        With FormPipeObj

            'load length into form
            TXT_Length.Text = ""
            ' TestB is True only when the stored length unit is found in CMB_Length. The length
            ' box is filled only then, and only if at least one segment exists, showing segment
            ' 1's length.
            TestB = Change_ComboBox_ListIndex(CMB_Length, .LengthUnits, False, False, False)
            If TestB And .NumLengthSegments > 0 Then
                TXT_Length.Text = ToSTR(.LengthSegmentLength(1))
            End If
            TXT_TotalLosses.Text = ""

            'load MST and Friction Method info
            Call LoadMSTandFrictionData(FormPipeObj, True, 0)

            ' TempLossDataString is reset and then given the pipe's loss string, so an empty
            ' string or Nothing both leave it as "".
            TempLossDataString = ""
            If .Losses > 0 Then
                TXT_TotalLosses.Text = ToSTR(.Losses)
            Else : TXT_TotalLosses.Text = ""
            End If
            If Not String.IsNullOrEmpty(.PipeLossString) Then
                TempLossDataString = .PipeLossString
            Else : TempLossDataString = ""
            End If

            ' Grid rows 1 to 7 of column 1 mirror table quantities 1 to 7, and zero quantities
            ' leave their cells untouched. Index 0 is the user-entered equivalent length, which
            ' goes to its own text box.
            For Ctr = 1 To 7
                If .PipeEquivLengthTableQuantities(Ctr) > 0 Then
                    GRD_Equivalent_Lengths.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, Ctr, 1) = CInt(.PipeEquivLengthTableQuantities(Ctr))
                End If
            Next Ctr
            ' Formatted with "####0.00", so a stored 12.5 shows as "12.50".
            If .PipeEquivLengthTableQuantities(0) > 0 Then
                'Note:  this array element does not apply to w/h case
                TXT_EquivLength_User.Text = Format(.PipeEquivLengthTableQuantities(0), "####0.00")
            End If
            Call Update_Pipe_EquivLengths_In_Form()

            'Load initial flow, if nec
            If UnitsExist(.InitialFlowUnits) Then
                TestB = Change_ComboBox_ListIndex(CMB_InitialFlowUnits, .InitialFlowUnits, False, False, False)
                TXT_InitialFlow.Text = ToSTR(.InitialFlow)
                ' Both branches select index 1 of the flow parameter type. The branches differ
                ' only in whether the initial flow value and its unit are loaded.
                CMB_FlowParameterType.SelectedIndex = 1
            Else
                CMB_FlowParameterType.SelectedIndex = 1
                TXT_InitialFlow.Text = ""
            End If

            If IsAutomatedSizingUsedAny() Then

                ' Rebuilds the constraint list, then checks each stored constraint name found in
                ' it. Names that are not in the list (Ptr < 0) are skipped silently.
                Optimization.PipeConstraints.LoadConstraintList(LST_Constraints, -2)
                For Ctr = 1 To .NumConstraints
                    Ptr = Find_ListBox_ListIndex(LST_Constraints, .ConstraintName(Ctr), False, False)
                    If Ptr >= 0 Then LST_Constraints.SetItemChecked(Ptr, True)
                Next Ctr
                'do radios and buttons
                BTN_SelectConstraint_All.Enabled = (LST_Constraints.Items.Count > 0)
                BTN_SelectConstraint_None.Enabled = (LST_Constraints.Items.Count > 0)
                BTN_SelectConstraint_Invert.Enabled = (LST_Constraints.Items.Count > 0)
                Call Optimization.LoadPipeSizeRangeList(LST_SizeRanges)
                Call Optimization.LoadPipeLinkList(CMB_LinkToPipe)

                Call Optimization.LoadPipeOptList(CMB_LinkDependentToPipe, -1)

                CommonControls.ClearOptions(FRM_Sizing)
                CommonControls.ClearOptions(FRM_Cost)
                CHK_ZeroInitialCost.CheckState = System.Windows.Forms.CheckState.Unchecked

                ' OptimizeFlag maps to the radios as follows: 0 is no optimize with no cost, 1 is
                ' optimize with no cost, 2 is no optimize with report-only cost, and 5 is optimize
                ' with all costs. The value 3, and any other value, only calls WriteLog.
                Select Case .OptimizeFlag
                    Case 0
                        OPT_Optimize_DoNotOptimize.Checked = True
                        OPT_IncludeCost_DoNotInclude.Checked = True
                    Case 1
                        OPT_Optimize_Optimize.Checked = True
                        OPT_IncludeCost_DoNotInclude.Checked = True
                        If EmptyString(.PipeSizeRangeName) Then
                            'leave it blank
                        Else
                            Ptr = Find_ListBox_ListIndex(LST_SizeRanges, .PipeSizeRangeName, False, False)
                            LST_SizeRanges.SetSelected(Ptr, True)
                        End If
                        ' Range materials are loaded here directly, because
                        ' LST_SizeRanges_SelectedIndexChanged skips that call while LoadFlag is
                        ' set.
                        If Optimization.OptimizationData.OptimizeLevel > 2 Then
                            'if optimizing nominal diameter and material
                            Call LoadPipeRangeMaterials()
                        End If
                        OPT_Linking_DependentDesignCase.Checked = True
                        ' In the dependent-design case, a positive pipe index selects that pipe in
                        ' CMB_LinkDependentToPipe, found by its number-and-name text. Any other
                        ' result falls back to the no-link radio.
                        tag = WORKMOD.PipeIndexFromTag(.LinkData)
                        'LINKDATA: 0 = not linked; 1 = linked to other pipe; -1 = linked on basis; < -1 = linked to option other than this one
                        If tag > 0 Then
                            'linked to other pipe
                            CMB_LinkDependentToPipe.SelectedIndex = Find_ComboBox_ListIndex(
                                                                    CMB_LinkDependentToPipe,
                                                                    PipeObj(tag).NumberAndName(False, 1, False), False, False)
                        Else : OPT_Linking_NoLink.Checked = True
                        End If

                    Case 2
                        OPT_Optimize_DoNotOptimize.Checked = True
                        OPT_IncludeCost_ReportOnly.Checked = True
                    Case 3
                        Call WriteLog()
                    Case 5
                        OPT_Optimize_Optimize.Checked = True
                        OPT_IncludeCost_All.Checked = True
                        If EmptyString(.PipeSizeRangeName) Then
                            'leave it blank
                        Else
                            LST_SizeRanges.SelectedIndex = Find_ListBox_ListIndex(LST_SizeRanges, .PipeSizeRangeName, False, False)
                        End If
                        If Optimization.OptimizationData.OptimizeLevel > 2 Then
                            'if optimizing nominal diameter and material
                            Call LoadPipeRangeMaterials()
                        End If
                        ' LinkData 0 means no link and -1 means link on basis. Any other value is
                        ' resolved through PipeIndexFromTag, and if that gives no positive index
                        ' the no-link radio is checked instead.
                        Select Case .LinkData
                            Case 0
                                OPT_Linking_NoLink.Checked = True
                            Case -1
                                OPT_Linking_LinkBasis.Checked = True
                            Case Else
                                OPT_Linking_LinkToPipe.Checked = True
                                tag = WORKMOD.PipeIndexFromTag(.LinkData)
                                'LINKDATA: 0 = not linked; 1 = linked to other pipe; -1 = linked on basis; < -1 = linked to option other than this one
                                If tag > 0 Then
                                    'linked to other pipe
                                    CMB_LinkToPipe.SelectedIndex = Find_ComboBox_ListIndex(
                                                                    CMB_LinkToPipe,
                                                                    PipeObj(tag).NumberAndName(False, 1, False), False, False)
                                Else : OPT_Linking_NoLink.Checked = True
                                End If
                        End Select
                        ' CHK_ZeroInitialCost was unchecked before the Select, so it ends up
                        ' checked only in case 5 with ZeroCostIfOptIsInitial set.
                        If .ZeroCostIfOptIsInitial Then CHK_ZeroInitialCost.CheckState = System.Windows.Forms.CheckState.Checked
                    Case Else
                        Call WriteLog()
                End Select
            Else

                ' Without automated sizing, optimize is always shown as off. Flag 0 shows no cost,
                ' and every other flag shows report-only cost.
                Select Case .OptimizeFlag
                    Case 0
                        OPT_Optimize_DoNotOptimize.Checked = True
                        OPT_IncludeCost_DoNotInclude.Checked = True
                    Case 2
                        OPT_Optimize_DoNotOptimize.Checked = True
                        OPT_IncludeCost_ReportOnly.Checked = True
                    Case Else
                        OPT_Optimize_DoNotOptimize.Checked = True
                        OPT_IncludeCost_ReportOnly.Checked = True
                End Select
            End If

            PIPEMod.FillPipeCostInfo(LST_CostsInfo, FormPipeObj)

            If IsHeatTransferModeled() Then
                Call LoadHeatTransferData(FormPipeObj)
            Else : Call LoadInsulationData(FormPipeObj)
            End If

            ' Only values 0 and 1 set a radio, so any other SpecialCondition leaves the radios as
            ' they were.
            If .SpecialCondition = 0 Then
                OPT_SpecialCondition_None.Checked = True
            ElseIf .SpecialCondition = 1 Then
                OPT_SpecialCondition_Closed.Checked = True
            End If

            'Load wksp text options
            CHK_DisplayNumber.CheckState = System.Windows.Forms.CheckState.Unchecked
            CHK_DisplayName.CheckState = System.Windows.Forms.CheckState.Unchecked
            CHK_DisplaySize.CheckState = System.Windows.Forms.CheckState.Unchecked
            CHK_DisplaySchedule.CheckState = System.Windows.Forms.CheckState.Unchecked
            ' Each checkbox is first cleared and then checked from IsTextShownOnWksp, called with
            ' 1, 2, 4 and 8 for number, name, size and schedule.
            If .IsTextShownOnWksp(1) Then CHK_DisplayNumber.CheckState = System.Windows.Forms.CheckState.Checked
            If .IsTextShownOnWksp(2) Then CHK_DisplayName.CheckState = System.Windows.Forms.CheckState.Checked
            If .IsTextShownOnWksp(4) Then CHK_DisplaySize.CheckState = System.Windows.Forms.CheckState.Checked
            If .IsTextShownOnWksp(8) Then CHK_DisplaySchedule.CheckState = System.Windows.Forms.CheckState.Checked

            'Set button for size defaulting
            If .PipeThickness < 0 Then
                OPT_SizeDefaults_Workspace.Checked = True
            Else
                OPT_SizeDefaults_Customize.Checked = True
                CMB_PipeThickness.SelectedIndex = .PipeThickness - 1
                Lin_Sample.Height = .PipeThickness
            End If
            'Set button for color defaulting
            If .PipeColor = Drawing.Color.Empty Then
                OPT_ColorDefaults_Workspace.Checked = True
            Else
                OPT_ColorDefaults_Customize.Checked = True
                LBL_PipeColor.BackColor = .PipeColor
            End If

            'get TXT_DesignFactorPipe data
            If .DesignFactor(diaChangeEnum.diaInput) > 0 Then
                TXT_DesignFactorPipe.Text = ToSTR(.DesignFactor(diaChangeEnum.diaInput))
            Else
                TXT_DesignFactorPipe.Text = "1"
            End If
            If .DesignFactorLosses > 0 Then
                TXT_DesignFactorPipeLosses.Text = ToSTR(.DesignFactorLosses)
            Else
                TXT_DesignFactorPipeLosses.Text = "1"
            End If
            If .DesignFactorHeatTransfer > 0 Then
                TXT_DesignFactorHeatTransfer.Text = ToSTR(.DesignFactorHeatTransfer)
            Else
                TXT_DesignFactorHeatTransfer.Text = "1"
            End If
            ' Scaling is considered on only when the factor is positive. When it is off,
            ' TXT_ScalingFactor keeps whatever text it already had.
            If .ScalingFactor(diaChangeEnum.diaInput) > 0 Then
                CHK_Scaling.CheckState = System.Windows.Forms.CheckState.Checked
                TXT_ScalingFactor.Text = ToSTR(.ScalingFactor(diaChangeEnum.diaInput))
            Else
                CHK_Scaling.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If

            'get(parallel pipes) info
            If .NumParallelPipes > 1 Then
                TXT_ParallelPipes.Text = ToSTR(.NumParallelPipes)
            Else
                TXT_ParallelPipes.Text = "1"
            End If

            'get partially full pipe info
            If .PartialFullPct < 0 Then
                CHK_PartiallyFull.CheckState = System.Windows.Forms.CheckState.Unchecked
            Else
                CHK_PartiallyFull.CheckState = System.Windows.Forms.CheckState.Checked
                TXT_PartiallyFull.Text = ToSTR(.PartialFullPct)
            End If

            'get alert ID's
            NumSaveDAIDs = .NumDesignAlerts
            ReDim SaveDAIDs(NumSaveDAIDs)
            For Ctr = 1 To .NumDesignAlerts
                SaveDAIDs(Ctr) = .DesignAlertSetID(Ctr)
            Next
            COMPDATA.DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 2, False)
            ' Only alerts whose DesignAlertVersion is 2 or higher are checked in the list. They
            ' are matched by item data rather than by text, and an ID with no matching item is
            ' skipped.
            For Ctr = 1 To FormPipeObj.NumDesignAlerts
                If FormPipeObj.DesignAlertVersion(Ctr) >= 2 Then
                    PtrX = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, FormPipeObj.DesignAlertSetID(Ctr))
                    If PtrX >= 0 Then LST_DesignAlerts.SetItemChecked(PtrX, True)
                End If
            Next Ctr

            ' Wavespeed, rigidity, restraint and restraint type are loaded only for transient
            ' water-hammer analysis. Their controls are left as they were otherwise.
            If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Then
                'wavespeed
                Select Case .WavespeedSource
                    Case 0
                        OPT_Wavespeed_User.Checked = True
                    Case 1
                        OPT_Wavespeed_Calculated.Checked = True

                End Select

                'Load units for pipe earth rigidity coefficient
                TestB = Change_ComboBox_ListIndex(CMB_RockSoilModRigidityUnits, .RockSoilRigidityUnits, False, False, False)
                If TestB And .RockSoilRigidity > 0 Then
                    TXT_RockSoilModRigidity.Text = CommonStrings.ToSTR(.RockSoilRigidity)
                Else : TXT_RockSoilModRigidity.Text = ""
                End If
                'Load units for pipe wavespeed
                TestB = Change_ComboBox_ListIndex(CMB_WavespeedUnits, .WavespeedUnits, False, False, False)
                If TestB And .Wavespeed > 0 Then
                    TXT_Wavespeed.Text = CommonStrings.ToSTR(.Wavespeed)
                Else : TXT_Wavespeed.Text = ""
                End If

                'Load restraint coefficient for water hammer calcs
                If .RestraintValue > 0 Then TXT_C1.Text = ToSTR(.RestraintValue) Else TXT_C1.Text = ""

                'restraint type (built into wh)
                CMB_RestraintType.SelectedIndex = -1
                ' The selection is first cleared to -1, so a previous pipe's restraint type does
                ' not remain selected before the match for RestraintType is applied.
                CMB_RestraintType.SelectedIndex = CMB_RestraintType.AFTListGetIndex(.RestraintType)

            End If


            'notes
            TXT_Notes.Text = AddNotesCRLF(.Notes, "", True)
            ' Runs after TXT_Notes is filled, so the notes tab reflects the text just loaded.
            Call CheckNotesOnTab(TAB_Notes, (TXT_Notes.Text))


            'static pressure boundaries
            If PipeStaticPressureBoundaryAvailable Then
                ' A positive upstream angle picks momentum-mix or static pressure from
                ' MomentumMixingLossUpstream. A zero or negative angle picks the none radio and
                ' leaves the angle box unchanged.
                If .StaticBoundaryAngle > 0 Then
                    If .MomentumMixingLossUpstream Then
                        OPT_UpstreamSpecialLoss_UseMomentumMix.Checked = True
                    Else
                        OPT_UpstreamSpecialLoss_UseStaticPress.Checked = True
                    End If
                    TXT_AngleUpstream.Text = ToSTR(.StaticBoundaryAngle)
                Else
                    OPT_UpstreamSpecialLoss_None.Checked = True
                End If

                If .StaticBoundaryAngleDownstream > 0 Then
                    CHK_UseStaticDownstream.CheckState = System.Windows.Forms.CheckState.Checked
                    TXT_AngleDownstream.Text = ToSTR(.StaticBoundaryAngleDownstream)
                Else
                    CHK_UseStaticDownstream.CheckState = System.Windows.Forms.CheckState.Unchecked
                End If
            End If

        End With

        ' The tab-indicator checks run after the With block, once all related controls hold the
        ' new pipe's data.
        Call CheckHeatTransferOnTab()
        Call CheckInsulationOnTab()
        Call CheckDesignAlertsOnTab()
        Call CheckAdditionalLossesOnTab()
        Call CheckOptionalDataOnTab()

    End Sub

    ''' <summary>
    ''' Sizes and formats GRD_PipeElev. The row count is intermediate points plus 2. When importing,
    ''' the grid's existing row count sets the combo instead of the other way round.
    ''' </summary>
    Private Sub LoadElevGridHeader()

        'sets up the grid appropriately for the headers determined by the various settings on the form

        With GRD_PipeElev
            'set up grid for selected settings
            .Cols = 3
            If ImportingElevationTable Then
                ' If the imported table has more rows than the preference allows, the preference
                ' is raised so the number combo can list the needed count.
                If (COMPDATA.GeneralPref.MaxDataPointsInTables < .Rows) Then COMPDATA.GeneralPref.MaxDataPointsInTables = .Rows
                FillComboNumbers(CMB_NumIntermediateElevations, 1, COMPDATA.GeneralPref.MaxDataPointsInTables, 1, "", True)
                CMB_NumIntermediateElevations.SelectedIndex = CMB_NumIntermediateElevations.AFTListGetIndex((GRD_PipeElev.Rows - 2).ToString)
            Else
                ' For example, 3 intermediate points give 5 rows: header row 0 plus data rows 1 to
                ' 4.
                .Rows = CInteger(CMB_NumIntermediateElevations.Text, False) + 2
            End If

            Dim Ctr, Ctr2 As Integer

            .TextMatrix(0, 0) = ""
            Call UpdateElevGridHeaderRowOnly()
            If Not ImportingElevationTable Then
                ' Calls the units change handler directly so the grid reacts to the current
                ' elevation unit. This is skipped during import.
                Call CMB_ElevationUnits_SelectedIndexChanged(CMB_ElevationUnits, New System.EventArgs())
            End If

            'Center headers and set shading and data alignment
            For Ctr = 0 To .Cols - 1
                .FixedAlignment(Ctr) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
                If Ctr >= .FixedCols Then
                    .ColAlignment(Ctr) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightBottom
                Else
                    .ColAlignment(Ctr) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
                End If
            Next Ctr

            'set up numbering scheme
            For Ctr2 = 1 To .Rows - 1
                ' Column 0 numbers the data rows from 1 to Rows - 1.
                .TextMatrix(Ctr2, 0) = ToSTR(Ctr2)
            Next Ctr2

            ' The header row and column 0 get the button face color, the body rows 1 to Rows - 2
            ' are white, and the last row alone is wheat-colored.
            Call SetGridCellColor(GRD_PipeElev, System.Drawing.SystemColors.ButtonFace, 0, 0, 0, .Cols - 1)
            Call SetGridCellColor(GRD_PipeElev, System.Drawing.SystemColors.ButtonFace, 0, 0, .Rows - 1, 0)

            Call SetGridCellColor(GRD_PipeElev, System.Drawing.Color.White, 1, 1, .Rows - 2, .Cols - 1)
            Call SetGridCellColor(GRD_PipeElev, System.Drawing.Color.Wheat, .Rows - 1, 1, .Rows - 1, .Cols - 1)
        End With

        Call SizeGridGeneric(GRD_PipeElev, 10, 0, False, False)
    End Sub

    ''' <summary>
    ''' Writes only the column 1 header, choosing the wording from the point-to-point radio and
    ''' appending the length combo's text in parentheses through AddParen.
    ''' </summary>
    Private Sub UpdateElevGridHeaderRowOnly()
        With GRD_PipeElev
            'row 0
            If OPT_PointToPoint.Checked Then
                .TextMatrix(0, 1) = "Point to Point" & vbCrLf & "Length " &
                                AddParen(((CMB_Length).Text), False)
            Else
                .TextMatrix(0, 1) = "Total Length" & vbCrLf & "To Point " &
                                AddParen(((CMB_Length).Text), False)
            End If


        End With
    End Sub

    ''' <summary>
    ''' Fills CMB_Material from the shared material loader. The flag arguments are passed as they
    ''' stand.
    ''' </summary>
    Private Sub LoadUserMats()
        'user-defined materials
        Call LoadPipeMaterialsIntoList(CMB_Material, True, False, False)
    End Sub

    ''' <summary>
    ''' Double-clicking the color swatch runs the same handler as the set-colors button.
    ''' </summary>
    Private Sub LBL_PipeColor_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LBL_PipeColor.DoubleClick
        Call BTN_SetColors_Click(BTN_SetColors, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' Reloads materials for the chosen size range only after loading is finished. During load
    ''' LoadPipeData does this itself when needed.
    ''' </summary>
    Private Sub LST_SizeRanges_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_SizeRanges.SelectedIndexChanged

        If EXE_Mode Then
            On Error Resume Next
        End If
        If LoadFlag = False Then
            Call LoadPipeRangeMaterials()
        End If
    End Sub

    ''' <summary>
    ''' The double-click opens the losses editor only when BTN_Losses is enabled.
    ''' </summary>
    Private Sub LST_Summary_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Summary.DoubleClick

        If BTN_Losses.Enabled Then
            Call BTN_Losses_Click(BTN_Losses, New System.EventArgs())
        End If
    End Sub

    ''' <summary>
    ''' Entry point that fills the whole form for CurrentPipeIndex, where index 0 means a global
    ''' edit. LoadFlag stays True from the copy step until all controls, read-only setup and
    ''' highlighting are done.
    ''' </summary>
    Private Sub NewPipeLoad()

        'load data into the form

        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim CTR As Integer
        Dim HighlightState As Integer
        Dim ConnJCT_Up, ConnJCT_Down As Integer
        Dim TestB As Boolean

        'find out if any object is highlighted
        HighlightState = CheckHighlight()

        LoadFlag = True

        Me.BTN_Cancel.Enabled = True

        'global/local flags
        If CurrentPipeIndex = 0 Then
            'new record
            Call SetGlblEdt()
            FormPipeObj.CopyMeFrom(PipeObj(CurrentPipeIndex), 1)
        Else
            'old record
            Dim removeme As Integer
            With PipeObj(CurrentPipeIndex)
                ' Connected junctions are refreshed on the stored pipe before copying, so the up
                ' and downstream labels read after the copy are current. The return value is not
                ' used.
                removeme = .SetConnectedJcts(True)
                FormPipeObj.CopyMeFrom(PipeObj(CurrentPipeIndex), 1)
            End With
            TXT_PipeNumber.Text = ToSTR(FormPipeObj.Number)
            FormPipeObj.PipeIndex = CurrentPipeIndex
            ConnJCT_Up = FormPipeObj.UpstreamJctLabel
            ConnJCT_Down = FormPipeObj.DownstreamJctLabel
            ' Junction labels of 0 or less are shown as "None".
            If ConnJCT_Up > 0 Then
                LBL_ConnectedJct_Upstream.Text = ToSTR(ConnJCT_Up)
            Else : LBL_ConnectedJct_Upstream.Text = "None"
            End If
            If ConnJCT_Down > 0 Then
                LBL_ConnectedJct_Downstream.Text = ToSTR(ConnJCT_Down)
            Else : LBL_ConnectedJct_Downstream.Text = "None"
            End If

        End If

        'load units
        Call Load_Units()

        'Load Combos for up/downstream connections
        With CMB_RefPressureUpDown
            ' The reference pressure combo is rebuilt between BindStart and BindEnd with Upstream
            ' = 1 and Downstream = 2, and Upstream is selected.
            .BindStart()
            .AFTListAdd("Upstream", 1)
            .AFTListAdd("Downstream", 2)
            .BindEnd()
            .AFTListSetSelectedItem(1, True)
        End With

        Call LoadOtherPipeNums()

        ' LoadPipeData runs after units and other pipe numbers are loaded, because it selects
        ' items in those combos.
        Call LoadPipeData()

        Call LoadAddLossLocal()

        ' Steady analysis greys the wall thickness, modulus and Poisson boxes.
        If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then
            TXT_WallThickness.BackColor = System.Drawing.SystemColors.Control
            TXT_ModulusElasticity.BackColor = System.Drawing.SystemColors.Control
            TXT_PoissonRatio.BackColor = System.Drawing.SystemColors.Control
        End If

        ' Data-review usage and a read-only active scenario both make the form read-only. The
        ' no-jump usage only disables BTN_Jump.
        If FormUsage = specwinUsageEnum.specwinUsageDataReview Then
            Call SetupReadOnly()
        Else
            If COMPDATA.ScenarioMgr.ActiveScenario.ReadOnlyScenarioFlag > 0 Then
                Call SetupReadOnly()
            ElseIf FormUsage = specwinUsageEnum.specwinUsageNormalNoJump Then
                BTN_Jump.Enabled = False
            End If
        End If

        CloseFormFlag = False

        'set up highlighted objects if necessary
        HighlightOn = CBool(HighlightState)
        Call PipeForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))

        DiameterChangeFlag = False

        LoadFlag = False

        ' Runs after LoadFlag is cleared. When the material is user-specified and no inner
        ' diameter is shown, the last material data is applied.
        If CMB_Material.Text = "(User Specified)" And
            String.IsNullOrEmpty(TXT_InnerDiameter.Text) Then SetLastMaterialData()

        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Hides OK, relabels Cancel as "Close", and places the read-only label at OK's position.
    ''' </summary>
    Private Sub SetupReadOnly()
        BTN_OK.Visible = False
        BTN_Cancel.Text = "Close"
        BTN_Jump.Enabled = False
        CMB_SameAs.Enabled = False
        LBL_SameAs.Enabled = False
        BTN_SameAsPrev.Visible = False
        With LBL_ReadOnly
            .Left = BTN_OK.Left
            .Top = BTN_OK.Top
            .Visible = True
        End With
    End Sub
    ''' <summary>
    ''' Blanks and disables the pipe number, jump, same-as-previous and junction controls, and shows
    ''' "None" for both junctions.
    ''' </summary>
    Private Sub SetGlblEdt()
        'sets flags for GLOBAL EDIT
        TXT_PipeNumber.Text = ""
        TXT_PipeNumber.Enabled = False
        LBL_PipeNumber.Enabled = False
        BTN_Jump.Enabled = False
        BTN_SameAsPrev.Enabled = False
        LBL_Upstream.Enabled = False
        LBL_Downstream.Enabled = False
        LBL_ConnectedJct_Upstream.Text = "None"
        LBL_ConnectedJct_Upstream.Enabled = False
        LBL_ConnectedJct_Downstream.Text = "None"
        LBL_ConnectedJct_Downstream.Enabled = False
    End Sub
    ''' <summary>
    ''' Sets three tab stops on LST_Summary at 300, 345 and 385 to align its columns. The return
    ''' value is stored but not checked.
    ''' </summary>
    Private Sub SetListTabs()

        Dim Tabs() As Integer
        Dim rtnvalue As Integer

        ReDim Tabs(2)
        If EXE_Mode Then
            On Error Resume Next
        End If

        Tabs(0) = 300
        Tabs(1) = 345
        Tabs(2) = 385

        rtnvalue = SetTabStopsInAFTListBox(LST_Summary, Tabs)
    End Sub

    ''' <summary>
    ''' Sends F2 to the KeyDown handler twice. This is skipped while LoadFlag is set, so it has no
    ''' effect during loading.
    ''' </summary>
    Private Sub ToggleHighlightTwice()
        If LoadFlag = False Then
            'reset the highlighted objects
            Call PipeForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
            Call PipeForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
        End If
    End Sub

End Class
