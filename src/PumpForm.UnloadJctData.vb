Option Compare Text
Option Strict Off
Option Explicit On

#Region "Imports"

Imports Go = Northwoods.Go
Imports DevExpress.XtraCharts
Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1FlexGrid

#End Region

Partial Friend Class PumpForm
    Inherits System.Windows.Forms.Form
    Implements iCommonJunctionForm, iSpecWinCurveData, iCommonJunctionTransientform
#Region " XCAD.NET Designer Generated Code "

#End Region

#Region "Global Variables"

#End Region

    ''' <summary>
    ''' Returns True only after the pump has been copied into the model. Returning False keeps the
    ''' window open: when the user declines the warning, when DataOnCloseOK returns 0, when the save
    ''' state is undefined, or when steady and transient data disagree.
    ''' </summary>
    Private Function UnloadJctData() As Boolean
        'just because we unload the form doesn't mean we save the staged changes
        'first determine if we remain in the screen because user has selected a compression process when pump has efficiency data. 

        'For Loop variable.
        Dim intCount As Integer
        Dim strMsg, strMsg1 As String
        Dim response As Integer
        Dim blnAreSome_ScenarioJct_Datasets_ResetByUser As Boolean

        'Index with values from the intCount variable.
        Dim blnJct_InUse_InAnyActiveTransient(COMPDATA.ScenarioMgr.NumParentJcts) As Boolean

        ' In EXE mode a runtime error moves on to the next statement, so the later steps still run
        ' after one of them fails.
        If EXE_Mode Then On Error Resume Next

        ' Options 0 and 1 of the compression group are the adiabatic and polytropic texts below;
        ' option 2 is the only one that uses efficiency data.
        If CommonControls.GetOption(FRM_CompressionThermodynamics, -1) <> 2 _
            And CommonControls.GetOption(FRM_Type, -1) = 0 Then
            'Make sure that compression thermo selected is not 'adiabatic or polytropic' if there is efficiency/Power data. 
            With FormJctObj.JPump
                ' Only a configured pump (index above 0) is checked for efficiency data.
                If .CurrentConfig > 0 Then
                    If .PumpConfig(.CurrentConfig).EfficiencyDataExists Then
                        strMsg = "Efficiency/power data will be ignored because you have selected the Compression Process as"

                        If CommonControls.GetOption(FRM_CompressionThermodynamics, -1) = 0 Then
                            strMsg = strMsg & " adiabatic."
                        ElseIf CommonControls.GetOption(FRM_CompressionThermodynamics, -1) = 1 Then
                            strMsg = strMsg & " polytropic."
                        End If
                        strMsg = strMsg & " To use the efficiency/power data you need to select the option '" & _
                                    CommonStrings.StripCharacter(OPT_Thermal_FromEfficiencyData.Text, "&") & "'."
                        strMsg = strMsg & vbCrLf & vbCrLf
                        strMsg = strMsg & "Do you want to continue exiting this window?"

                        ' No is the default button, so pressing Enter keeps the window open.
                        response = COMMON.ShowMessage(strMsg, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button2, Nothing)
                        If response = MsgBoxResult.No Then
                            UnloadJctData = False
                            Exit Function
                        End If
                    End If
                End If
            End With
        End If

        If DataOnCloseOK() <> 0 Then
            'valid data - unload object
            'unload data from form - may want to move the properties o form right to here
            Transfer_Pump_Data(True)

            'If the command button is disabled and the focus has been lost, we disable command buttons and save is not caled.
            'so do it here - otherwise if the specwin is closed - the ModelSaveFlag is not updated
            'What will happen is if the model is saved earlier and the spec win is closed - the ModelSave flag will reflect that
            'the model has not been saved.
            If FormUsage = specwinUsageEnum.specwinUsageNormal Then
                ' Compares the junction against the build strings taken when the form opened, to
                ' set the save state and decide whether output must be cleared.
                ModelSavedStateAfterClose = FormJctObj.GetSaveStateAndCheckForClearOutput_JunctionPropertyChanges(OutputDependentBuildStringUponEntry, FullBuildStringUponFormEntry)

                ' Nothing has been copied to JctObj yet, so leaving here leaves the model
                ' unchanged even though the working copy has been filled.
                If ModelSavedStateAfterClose = ModelSaveFlagEnum.msUndefined Then
                    'in this case do not change the model saved state
                    ModelSavedStateAfterClose = ModelSavedFlag
                    UnloadJctData = False
                    Exit Function
                End If
            End If

            If FormUsage = specwinUsageEnum.specwinUsageNormal Then
                Dim strErrMsg As String
                ' Checked before the copy at CopyMeFrom, so an inconsistent pump never reaches the
                ' model.
                If Not FormJctObj.JPump.SteadyTransientConsistent(FormJctObj, strErrMsg) Then
                    COMMON.ShowMessage(strErrMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    UnloadJctData = False
                    Exit Function
                End If
            End If

            ' This must run before CopyMeFrom; afterwards both objects hold the same value and a
            ' change would never set GraphicsChange.
            Dim flag1 As Boolean = FormJctObj.JPump.TransientData(0).YDataVaries(1)
            Dim flag2 As Boolean = JctObj(CurrentJctIndex).JPump.TransientData(0).YDataVaries(1)
            If flag1 <> flag2 Then GraphicsChange = True
            ' A changed image size forces a redraw only when the junction is selected.
            If FormJctObj.ImageSize <> JctObj(CurrentJctIndex).ImageSize And JctObj(CurrentJctIndex).Selected = True Then GraphicsChange = True

            With FormJctObj
                ' Takeoff pumps link on one side only. A negative upstream index means the link is
                ' downstream. A combo value of 0 or less is sent as -1, meaning no linked pump.
                If .JPump.PumpCategory = PumpCategoryEnum.pcTakeoff Then
                    If FormJctObj.JPump.UpstreamJctForTakeoffCalcs < 0 Then 'Pumps join only downstream
                        If CMB_SelectDownstreamJct.AFTListSelectedValue() > 0 Then
                            FormJctObj.JPump.SyncTakeoffPumps(pumptakeoffConfig.UpstreamOfTakeoff, FormJctObj, CMB_SelectDownstreamJct.AFTListSelectedValue(), False)
                        Else
                            FormJctObj.JPump.SyncTakeoffPumps(pumptakeoffConfig.UpstreamOfTakeoff, FormJctObj, -1, False)
                        End If
                    Else 'pumps join only upstream
                        If CMB_SelectUpstreamJct.AFTListSelectedValue() > 0 Then
                            FormJctObj.JPump.SyncTakeoffPumps(pumptakeoffConfig.DownStreamOfTakeoff, FormJctObj, CMB_SelectUpstreamJct.AFTListSelectedValue(), False)
                        Else
                            FormJctObj.JPump.SyncTakeoffPumps(pumptakeoffConfig.DownStreamOfTakeoff, FormJctObj, -1, False)
                        End If
                    End If
                Else 'the takeoff category has been selected and then it is changed to something else
                    ' Links left from an earlier takeoff setting are dropped once the category
                    ' changes.
                    FormJctObj.JPump.ClearPumpLinksForTakeoff(FormJctObj.Number)
                End If
            End With

            JctObj(CurrentJctIndex).CopyMeFrom(FormJctObj, 2)

            If FormUsage = specwinUsageEnum.specwinUsageNormal Then DoFinalJctSpecXfer(CurrentJctIndex)

            With JctObj(CurrentJctIndex)
                ' The elevation is remembered as the next default only while elevations are set
                ' junction by junction.
                If ParameterData.ElevationSpecified = ElevationSpecCriteria.ecElevationSetForSomeJunctions Then
                    ParameterData.LastElevation = .Elevation
                    ParameterData.LastElevationUnits = .ElevationUnits
                End If
            End With

            If FormUsage <> specwinUsageEnum.specwinUsageCustomJctEdit Then
                blnAreSome_ScenarioJct_Datasets_ResetByUser = False 'if so, we may need to update 'CurrentScenario object
                ' The raw data arrays are 1-based. When NumTempRawData is 0, neither loop runs and
                ' the scenario is not updated.
                For intCount = 1 To NumTempRawData
                    ' One dataset with an overwrite flag of 1 or -2 is enough to update the
                    ' scenario, so the loop stops at the first one.
                    If mvarTempRawDataOverwrite(intCount) = 1 Or mvarTempRawDataOverwrite(intCount) = -2 Then blnAreSome_ScenarioJct_Datasets_ResetByUser = True : Exit For
                Next intCount

                If blnAreSome_ScenarioJct_Datasets_ResetByUser Then
                    With COMPDATA.ScenarioMgr
                        .Scenario(.CurrentNumber).UpdateScenarioJct(CurrentJctIndex, blnJct_InUse_InAnyActiveTransient, False)
                    End With
                End If

            End If

            If FormUsage <> specwinUsageEnum.specwinUsageCustomJctEdit Then
                For intCount = 1 To NumTempRawData
                    ' An index of -1 means no configuration holds this file. Its reference is
                    ' removed and the dataset refs are renamed to "None".
                    If mvarRawDataConfigIndex(intCount) = -1 Then
                        If Not EmptyString(mvarRawDataFileName(intCount)) Then
                            COMPDATA.RawDataManager.RemoveRawDataReference(mvarRawDataFileName(intCount), JctObj(CurrentJctIndex).Number, COMPDATA.ScenarioMgr.CurrentNumber)
                            strMsg1 = "None"
                            COMPDATA.RawDataManager.ChangeRawDataRefsOnDataSetChange(JctObj(CurrentJctIndex).Number, 1, mvarRawDataFileName(intCount), strMsg1)
                        End If
                    Else
                        With JctObj(CurrentJctIndex).JPump
                            .UpdateRawDataRefs(.PumpConfig(mvarRawDataConfigIndex(intCount)).RawDataFileName, JctObj(CurrentJctIndex).Number)
                            ' When the configuration now names a different file, the references
                            ' move from the old name to the new one.
                            If mvarRawDataFileName(intCount) <> .PumpConfig(mvarRawDataConfigIndex(intCount)).RawDataFileName Then
                                COMPDATA.RawDataManager.ChangeRawDataRefsOnDataSetChange(JctObj(CurrentJctIndex).Number, 1, mvarRawDataFileName(intCount), .PumpConfig(mvarRawDataConfigIndex(intCount)).RawDataFileName)
                            End If
                        End With
                    End If
                Next intCount
            End If

            ' Runs after the raw data loop, which still reads PumpConfig file names before the
            ' configs are cleared.
            If JctObj(CurrentJctIndex).JPump.PumpType <> PumpTypeEnum.ptBasic Then
                JctObj(CurrentJctIndex).JPump.ClearConfigs()
            End If

            If JctObj(CurrentJctIndex).JPump.NumConfigs > 1 Then 'Screen sorting done later before being stored on respective pump object
                JctObj(CurrentJctIndex).JPump.SortConfigsByImpeller()
            End If

            'update density dependent values so that when PWR output made.. is correct
            JctObj(CurrentJctIndex).JPump.UpdateDensityDependentValues()

            UnloadJctData = True
        Else
            UnloadJctData = False
        End If

    End Function

    ''' <summary>
    ''' Sets icon 4 when any optional entry differs from its default. The tests are text
    ''' comparisons, so "1.0" in the design factor box counts as data.
    ''' </summary>
    Private Sub CheckOptionalDataOnTab()

        Dim bHasData As Boolean
        With TAB_Optional
            .Text = TAB_Optional.Text.Trim()

            ' Or evaluates every operand, so GridHasData is always called.
            bHasData = (TXT_DesignFactorJct.Text <> "1") _
                      Or (CommonControls.GetOption(FRM_NumParallelPumps, -1) >= 1 And CMB_NumPumps.Text <> "1") _
                        Or (CommonControls.GetOption(FRM_SpecialCondition, -1) >= 1) _
                        Or CommonControls.GridHasData(GRD_EfficiencyData, 1, 1, 1, False)

            If bHasData Then
                .ImageIndex = 4
            Else
                .ImageIndex = -1
            End If
        End With
    End Sub

    ''' <summary>
    ''' Sets icon 3 while at least one design alert is checked.
    ''' </summary>
    Private Sub CheckDesignAlertsOnTab()
        With TAB_DesignAlerts
            .Text = TAB_DesignAlerts.Text.Trim()
            If LST_DesignAlerts.CheckedItems.Count > 0 Then
                .ImageIndex = 3
            Else
                .ImageIndex = -1
            End If
        End With
    End Sub

    Private Sub TAB_Specs_SelectedIndexChanged(
                                        ByVal eventSender As Object,
                                        ByVal eventArgs As EventArgs) Handles TAB_Specs.SelectedPageChanged
        'This procedure runs twice as accessing the status tab 
        'and the optional tab gives unnecessary index changed calls to the function.

        CommonControls.DisableTabs(TAB_Specs)

        ' While the window is still opening, only pending messages are processed and the tab icons
        ' are not refreshed.
        If FORMWorkspace.OpeningSpecWindow Then
            Application.DoEvents()
        Else

            ' LoadFlag suppresses the curve redraw during loading.
            If Not LoadFlag And TAB_Specs.SelectedIndex = TAB_PumpModel.TabIndex Then
                Me.UpdatePumpCurveGraph(0)
            End If


            If TAB_Status.IsSelected Then
                LoadPumpDataList()
                UpdateStatusList()
            Else
                ' Matches the caption including its mnemonic ampersand, and Option Compare Text
                ' makes the match case-insensitive. Renaming the tab stops the highlight toggle.
                If TAB_Specs.TabPages(TAB_Specs.SelectedIndex).Text.Trim = "O&ptional" Then
                    ToggleHighlightTwice()
                End If
            End If

            ' All tab icons are refreshed on every page change, not only the icon for the page
            ' just left.
            CheckVariableSpeedOnTab()
            CheckTransientOnTab()
            CheckOptionalDataOnTab()
            CheckDeRatingOnTab()
            CheckDesignAlertsOnTab()

        End If
    End Sub

    Private Sub CheckDeRatingOnTab()
        With TAB_DeRating
            .Text = TAB_DeRating.Text.Trim()
            Dim DeratingMethod =
                    CommonControls.GetOption(FRM_DeratingMethod, -1)
            ' Icon 11 shows for every derating method except noderate.
            If DeratingMethod = DeratingMethodEnum.noderate Then
                .ImageIndex = -1
            Else
                .ImageIndex = 11
            End If
        End With
    End Sub

End Class
