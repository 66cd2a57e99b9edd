' Holds the main MDI form's analysis-mode and display-option properties, together with the menu
' handlers that change them. Each mode setter stores its value in a backing field and forces it to
' a fallback when a feature flag such as GSCEnabled, PFAEnabled, SSLEnabled, APSEnabled or
' ANSEnabled is off. Several setters then mirror the result into the checked state of FORMMenus
' toolbar items and refresh the checklist or workspace labels. The MNU_ handlers follow one
' sequence: when the requested mode differs from the current one they call ClearOutputWindows,
' return if CancelFlag comes back set, and otherwise assign the property so its setter updates the
' UI. The toolbar and tooltip display setters apply their change immediately only when MDILoadFlag
' is clear. The remaining handlers open help files, web pages and modal dialogs.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports ArrowGo
Imports DevExpress.XtraBars

Partial Friend Class MDI_Form
    Inherits System.Windows.Forms.Form
    Friend Property Loaded() As Boolean
        Get
            Loaded = _Loaded
        End Get
        Set(ByVal Value As Boolean)
            _Loaded = Value
        End Set
    End Property

    Friend Property SlurryModulesAccess() As SlurryModulesAccessEnum
        Get
            SlurryModulesAccess = SlurryModulesAccessEnum.slurrymodulesUnavailable
        End Get
        Set(ByVal Value As SlurryModulesAccessEnum)

            mvarSlurryModulesAccess = Value

            ' When SSLEnabled is off, any requested value is replaced by slurrymodulesUnavailable
            ' before it is kept.
            If Not SSLEnabled Then
                mvarSlurryModulesAccess = SlurryModulesAccessEnum.slurrymodulesUnavailable
            ElseIf mvarSlurryModulesAccess = SlurryModulesAccessEnum.slurrymodulesSettling And Not SSLEnabled Then
                mvarSlurryModulesAccess = SlurryModulesAccessEnum.slurrymodulesUnavailable
            End If

        End Set
    End Property

    ''' <summary>
    ''' The setter stores the value without checking availability; MNU_AnalysisTypeIndex performs
    ''' the XTSEnabled and automated-sizing checks before assigning.
    ''' </summary>
    Friend Property AnalysisType() As analysisTypeEnum
        Get
            AnalysisType = mvarAnalysisType

        End Get
        Set(ByVal Value As analysisTypeEnum)
            'new value is stored depending on availability
            'this call can come from user or from the transient control setup form
            mvarAnalysisType = Value

            ' Both transient variants, WH and XTS, share one branch: the Transient item is
            ' checked, Transient Control is enabled, and the fluid, workspace and transient
            ' checklist entries are re-evaluated. Any other value is treated as steady.
            Select Case mvarAnalysisType
                Case analysisTypeEnum.analysisTypeTransientWH, analysisTypeEnum.analysisTypeTransientXTS
                    FORMMenus.tb_Analysis_Transient.Checked = True
                    FORMMenus.tb_Analysis_Steady.Checked = False

                    ' The Transient Control menu is enabled only in this branch and disabled in
                    ' Case Else, so it tracks the analysis type on every assignment.
                    FORMMenus.tb_Analysis_TransientControl.Enabled = True

                    'need to check if fluid properties are completed
                    CheckList_Status(ChkListFluidIndex) = IsFluidAllDefined()


                    'need to check all workspace objects
                    If CheckList_Status(ChkListWorkspaceIndex) Then CheckAllDefined(True)

                    'need to check if transient control is completed
                    CheckList_Status(ChkListTransientIndex) = CheckTransientControlComplete()
                Case Else
                    'fluid property setup is not a step in steady analysis
                    CheckList_Status(ChkListFluidIndex) = IsFluidAllDefined()

                    FORMMenus.tb_Analysis_Transient.Checked = False
                    FORMMenus.tb_Analysis_Steady.Checked = True
                    FORMMenus.tb_Analysis_TransientControl.Enabled = False
            End Select

            ' Each CheckList_Status write above already calls UpdateCheckList, so this final call
            ' redraws the checklist once more with all entries updated.
            UpdateCheckList()
        End Set
    End Property

    Friend Property ToolbarsTextStyle() As Integer
        'three options
        '0 = no text
        '1 = below icon
        '2 = in line with icon
        'checkbox checked only if 1

        Get
            ToolbarsTextStyle = mvarToolbarsTextStyle
        End Get
        Set(ByVal Value As Integer)
            ' The backing field changes even while MDILoadFlag is set, so a read returns the new
            ' style even though SetToolbarTextType has not yet restyled the toolbars.
            mvarToolbarsTextStyle = Value

            If Not MDILoadFlag Then 'set immediately only after load is complete
                SetToolbarTextType()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the same store-then-apply-if-loaded pattern as ToolbarsTextStyle, here applied
    ''' through SetToolbarTooltips.
    ''' </summary>
    Friend Property ShowTooltipsOnToolbars() As Boolean
        Get
            ShowTooltipsOnToolbars = mvarShowTooltipsOnToolbars
        End Get
        Set(ByVal Value As Boolean)
            mvarShowTooltipsOnToolbars = Value

            If Not MDILoadFlag Then 'set immediately only after load is complete
                SetToolbarTooltips()
            End If
        End Set
    End Property


    Friend Property ShowTooltipsOnToolbox() As Boolean
        Get
            ShowTooltipsOnToolbox = mvarShowTooltipsOnToolbox
        End Get
        Set(ByVal Value As Boolean)
            mvarShowTooltipsOnToolbox = Value

            If Not MDILoadFlag Then 'set immediately only after load is complete
                SetToolboxTooltips()
            End If
        End Set
    End Property

    Friend Property ShowTooltipsOnJunctions() As Boolean
        Get
            ShowTooltipsOnJunctions = mvarShowTooltipsOnJunctions
        End Get
        Set(ByVal Value As Boolean)
            mvarShowTooltipsOnJunctions = Value

            If Not MDILoadFlag Then 'set immediately only after load is complete
                SetJunctionTooltips()
            End If
        End Set
    End Property

    Friend Property costcalcMode() As costcalcmodeEnum
        Get
            costcalcMode = mvarCostCalcMode
        End Get
        Set(ByVal Value As costcalcmodeEnum)
            mvarCostCalcMode = Value

            ' Each of the three known modes checks exactly one of the three cost items and sets
            ' CostSettings.CostLevel. Pump-energy and full-cost both map to the report-only level,
            ' so CostLevel alone cannot tell them apart. Any other value is still stored and the
            ' labels are still refreshed, but the toolbar and CostLevel stay as they were.
            Select Case mvarCostCalcMode
                Case costcalcmodeEnum.costcalcDoNotCalc
                    FORMMenus.tb_Analysis_Cost_DontCalc.Checked = True
                    FORMMenus.tb_Analysis_Cost_PumpEnergy.Checked = False
                    FORMMenus.tb_Analysis_Cost_Calculate.Checked = False
                    CostSettings.CostLevel = OptControlLevelEnum.OptLevelCostNoCalcs

                Case costcalcmodeEnum.costcalcPumpEnergy
                    FORMMenus.tb_Analysis_Cost_DontCalc.Checked = False
                    FORMMenus.tb_Analysis_Cost_PumpEnergy.Checked = True
                    FORMMenus.tb_Analysis_Cost_Calculate.Checked = False
                    CostSettings.CostLevel = OptControlLevelEnum.OptLevelCostReportOnly

                Case costcalcmodeEnum.costcalcFullCost
                    FORMMenus.tb_Analysis_Cost_DontCalc.Checked = False
                    FORMMenus.tb_Analysis_Cost_PumpEnergy.Checked = False
                    FORMMenus.tb_Analysis_Cost_Calculate.Checked = True
                    CostSettings.CostLevel = OptControlLevelEnum.OptLevelCostReportOnly
            End Select

            ' Labels need to be changed if on workspace, so call that routine for changes
            Call UpdateWorkspaceLabels(0)

        End Set
    End Property

    ''' <summary>
    ''' The getter reports Ignore instead of the stored choice while FORMGraph's system-curve solver
    ''' runs or any automated sizing is in use. The stored choice is kept and is reported again once
    ''' both conditions clear.
    ''' </summary>
    Friend Property gscAccess() As gscAccessEnum
        Get
            ' exclude if system curve solver is running
            If FORMGraph.RunningSolverForSystemCurve Then
                Return GSCAccessEnum.gscAccessIgnore

            ElseIf IsAutomatedSizingUsedAny Then 'set to ignore if automated sizing is used
                Return GSCAccessEnum.gscAccessIgnore

            Else
                Return mvarGSCAccess
            End If
        End Get
        Set(ByVal Value As gscAccessEnum)
            ' Two forcing steps run in order. Automated sizing replaces the request with
            ' Unavailable, and then a disabled GSC feature also forces Unavailable, so a request
            ' survives only when sizing is unused and GSCEnabled is set.
            If IsAutomatedSizingUsedAny Then 'set to unavailable if automated sizing is used
                mvarGSCAccess = GSCAccessEnum.gscAccessUnavailable

            Else
                mvarGSCAccess = Value

            End If
            If Not GSCEnabled Then 'not enabled, can't be used
                mvarGSCAccess = gscAccessEnum.gscAccessUnavailable
            End If

            ' Unavailable and Ignore produce the same toolbar state and differ only in the stored
            ' value. Use is the only case that checks the Use item.
            Select Case mvarGSCAccess
                Case gscAccessEnum.gscAccessUnavailable
                    FORMMenus.tb_Analysis_GSC_USE.Checked = False
                    FORMMenus.tb_Analysis_GSC_Ignore.Checked = True

                Case gscAccessEnum.gscAccessUse
                    FORMMenus.tb_Analysis_GSC_USE.Checked = True
                    FORMMenus.tb_Analysis_GSC_Ignore.Checked = False

                Case gscAccessEnum.gscAccessIgnore
                    FORMMenus.tb_Analysis_GSC_USE.Checked = False
                    FORMMenus.tb_Analysis_GSC_Ignore.Checked = True
            End Select

            'activate/deactivste gsc related toolbar items
            GSCManager.SetGSCStatus()

            Call UpdateWorkspaceLabels(0)

        End Set
    End Property

    Friend Property APS_ANS_SizingMode() As aps_ans_sizingmodeEnum
        Get
            ' The FORMGraph Is Nothing test comes first, so the RunningSolverForSystemCurve read
            ' is reached only when FORMGraph exists.
            If FORMGraph Is Nothing Then
                Return aps_ans_sizingmodeEnum.aps_ans_sizingmodeUnavailable
            ElseIf FORMGraph.RunningSolverForSystemCurve Then 'exclude if system curve solver is running
                Return aps_ans_sizingmodeEnum.aps_ans_sizingmodeNone
            Else
                Return mvarAPS_ANS_SizingMode
            End If
        End Get
        Set(ByVal Value As aps_ans_sizingmodeEnum)
            mvarAPS_ANS_SizingMode = Value

            ' Example: with APS enabled but ANS not, a request for Network is stored as Pipeline.
            ' With neither enabled, every request becomes Unavailable. With ANS enabled, the
            ' request is kept unchanged.
            If Not APSEnabled And Not ANSEnabled Then
                mvarAPS_ANS_SizingMode = aps_ans_sizingmodeEnum.aps_ans_sizingmodeUnavailable
            ElseIf Not ANSEnabled And mvarAPS_ANS_SizingMode = aps_ans_sizingmodeEnum.aps_ans_sizingmodeNetwork Then
                mvarAPS_ANS_SizingMode = aps_ans_sizingmodeEnum.aps_ans_sizingmodePipeline
            End If

            ' The three AutoSize items act as a radio group, with exactly one checked for each
            ' known mode. Unavailable and None both show as Not Used.
            Select Case mvarAPS_ANS_SizingMode
                Case aps_ans_sizingmodeEnum.aps_ans_sizingmodeUnavailable
                    FORMMenus.tb_Analysis_AutoSize_NotUsed.Checked = True
                    FORMMenus.tb_Analysis_AutoSize_SinglePipeline.Checked = False
                    FORMMenus.tb_Analysis_AutoSize_Network.Checked = False

                Case aps_ans_sizingmodeEnum.aps_ans_sizingmodeNone
                    FORMMenus.tb_Analysis_AutoSize_NotUsed.Checked = True
                    FORMMenus.tb_Analysis_AutoSize_SinglePipeline.Checked = False
                    FORMMenus.tb_Analysis_AutoSize_Network.Checked = False

                Case aps_ans_sizingmodeEnum.aps_ans_sizingmodePipeline
                    FORMMenus.tb_Analysis_AutoSize_NotUsed.Checked = False
                    FORMMenus.tb_Analysis_AutoSize_SinglePipeline.Checked = True
                    FORMMenus.tb_Analysis_AutoSize_Network.Checked = False

                Case aps_ans_sizingmodeEnum.aps_ans_sizingmodeNetwork
                    FORMMenus.tb_Analysis_AutoSize_NotUsed.Checked = False
                    FORMMenus.tb_Analysis_AutoSize_SinglePipeline.Checked = False
                    FORMMenus.tb_Analysis_AutoSize_Network.Checked = True
            End Select
        End Set
    End Property

    Friend Property NFPAMode() As NFPAmodeEnum
        Get
            Return NFPAmodeEnum.NFPAmodeDisable
        End Get
        Set(ByVal Value As NFPAmodeEnum)

            mvarNFPAMode = Value


        End Set
    End Property

    Friend Property pfaAccess() As pfaAccessEnum
        Get
            pfaAccess = pfaAccessEnum.pfaAccessUnavailable
        End Get
        Set(ByVal Value As pfaAccessEnum)

            mvarPFAAccess = Value

            ' When PFAEnabled is off, the stored value is forced to Unavailable whatever was
            ' requested.
            If Not PFAEnabled Then 'not enabled, can't be used
                mvarPFAAccess = pfaAccessEnum.pfaAccessUnavailable
            End If

        End Set
    End Property

    Friend Property DockableMainMenu() As Boolean
        Get
            DockableMainMenu = mvarDockableMainMenu
        End Get
        Set(ByVal Value As Boolean)
            Dim NewValue As Boolean = True
            mvarDockableMainMenu = Value

            If Not MDILoadFlag Then
                With FORMMenus.ts_Main
                    Select Case mvarDockableMainMenu
                        Case False
                            Exit Property

                        Case NewValue
                            Exit Property

                    End Select
                End With
            End If
        End Set
    End Property

    Friend Property QuitFlag() As Boolean
        Get
            QuitFlag = mvarQuit
        End Get
        Set(ByVal Value As Boolean)
            mvarQuit = Value
        End Set
    End Property

    ''' <summary>
    ''' Default indexed property over mvarCheckList, where Index selects a checklist step such as
    ''' ChkListFluidIndex. Reads return the array entry directly. Writes to index 1 are ignored
    ''' entirely, so that entry keeps its existing value and no redraw happens. Every other write
    ''' stores the value and then redraws through UpdateCheckList.
    ''' </summary>
    Default Friend Property CheckList_Status(ByVal Index As Integer) As Boolean
        Get
            CheckList_Status = mvarCheckList(Index)
        End Get
        Set(ByVal Value As Boolean)
            If Index = 1 Then Exit Property

            mvarCheckList(Index) = Value

            Dim img As Image
            If Value = True Then
                img = My.Resources.checktick
            Else
                img = My.Resources.checkexclamation
            End If

            'displaying the main menu
            UpdateCheckList()
        End Set
    End Property
    Friend Property ModelReady() As Boolean
        Get
            ModelReady = mvarModelReady
        End Get
        Set(ByVal Value As Boolean)
            ' Assigning the current value returns at once, so the images are swapped only on a
            ' real change.
            If mvarModelReady = Value Then Exit Property

            mvarModelReady = Value

            ' The checklist button and the Run toolbar button always switch together: green images
            ' when the model is ready, red or forbidden images otherwise.
            If Value = True Then
                FORMMDIControls.rbCheckList.ImageOptions.Image = My.Resources.renvevia16_Button_Green_Circular
                FORMMenus.tb_Common_Run.Image = My.Resources.aft16_mm_Play_Green

            Else
                FORMMDIControls.rbCheckList.ImageOptions.Image = My.Resources.aft16_Sign_Red
                FORMMenus.tb_Common_Run.Image = My.Resources.aft16_mm_Play_Green_Forbidden

            End If
        End Set
    End Property

    Friend Sub MNU_HelpWaterhammerAssistant()
        Dim initOnly As Boolean = False

        WaterhammerAssistant(False, initOnly)
    End Sub

    Friend Sub MNU_DevPrintFlows()
    End Sub


    ''' <summary>
    ''' Index is an Integer compared with and assigned to the gscAccess enum property by numeric
    ''' value, which Option Strict Off allows. The comparison goes through the getter, so it sees
    ''' Ignore whenever the getter overrides the stored value.
    ''' </summary>
    Friend Sub MNU_AnalysisGSCAccessIndex(ByRef Index As Integer)
        Dim CancelFlag As Boolean

        If Not GSCEnabled Then
            gscAccess = gscAccessEnum.gscAccessUnavailable

        Else
            ' Output windows are cleared only when the requested mode differs. If
            ' ClearOutputWindows sets CancelFlag, the handler returns before assigning, so the
            ' mode stays unchanged.
            If Index <> gscAccess Then
                ClearOutputWindows(False, True, True, CancelFlag, True)
                If CancelFlag Then Exit Sub
            End If

            'passed test
            gscAccess = Index

            ' The empty Then branch means WorkspaceChangeFlag is set only when a window other than
            ' the workspace is primary.
            If PrimaryWindowActive = PrimaryWindowEnum.WORKSPACE_WINDOW Then
            Else
                WorkspaceChangeFlag = True
            End If

        End If
    End Sub


    ''' <summary>
    ''' Uses the same clear-then-assign sequence as MNU_AnalysisGSCAccessIndex, gated on PFAEnabled
    ''' instead of GSCEnabled.
    ''' </summary>
    Friend Sub MNU_AnalysisPFAAccess(ByRef Index As Integer)
        Dim CancelFlag As Boolean

        If Not PFAEnabled Then
            pfaAccess = pfaAccessEnum.pfaAccessUnavailable

        Else
            If Index <> pfaAccess Then
                ClearOutputWindows(False, True, True, CancelFlag, True)
                If CancelFlag Then Exit Sub
            End If

            'passed test
            pfaAccess = Index

            If PrimaryWindowActive = PrimaryWindowEnum.WORKSPACE_WINDOW Then
            Else
                WorkspaceChangeFlag = True
            End If

        End If
    End Sub

    ''' <summary>
    ''' The argument is an optlevelEnum but is compared with, and stored as, a costcalcmodeEnum by
    ''' numeric value under Option Strict Off. The comparison reads the backing field
    ''' mvarCostCalcMode directly, not the property. The follow-up calls run only after the
    ''' costcalcMode setter has updated the toolbar and CostSettings.CostLevel.
    ''' </summary>
    Friend Sub MNU_Analysis_CostCalc(ByRef CalcCosts As optlevelEnum)
        Dim CancelFlag As Boolean

        If CalcCosts <> FORMMDI.mvarCostCalcMode Then
            ClearOutputWindows(False, True, True, CancelFlag, True)
            If CancelFlag Then Exit Sub
        End If

        'passed acid test
        FORMMDI.costcalcMode = CalcCosts

        'turn off checkmarks for all other types
        SetCostReportParamAvailibility(FORMMDI.costcalcMode, CostSettings.CostDataType, CostSettings.CostType(OptObjCategoryEnum.optobjCostCalculations))

        'set output cost type
        SetOptControlStatus()

        'set default output data for all joints
        SetCostReportDefault(OutputData, -1, 0) ' default to output data

        SetOutputCostUnits(-1, 0)

    End Sub

    Friend Sub MNU_Analysis_ApsAns(ByVal SizingModeEnum As Integer)
        'called by main menu from stub sub


        ' can come here with transient or steady analysis

        Dim ans_aps_mode As aps_ans_sizingmodeEnum
        Dim CancelFlag As Boolean

        ' With neither sizing feature enabled, None is requested, but the setter turns it into
        ' Unavailable because both flags are off. No output clearing or cost change happens on
        ' this path.
        If Not APSEnabled And Not ANSEnabled Then

            APS_ANS_SizingMode = aps_ans_sizingmodeEnum.aps_ans_sizingmodeNone

        Else

            ' This compares with the getter, which reports None while the system-curve solver
            ' runs, so a None request at that time skips ClearOutputWindows.
            If SizingModeEnum <> APS_ANS_SizingMode Then
                ClearOutputWindows(False, True, True, CancelFlag, True)
                If CancelFlag Then Exit Sub
            End If

            'passed acid test

            ans_aps_mode = SizingModeEnum

            'set flag stating we are using automated sizing
            APS_ANS_SizingMode = ans_aps_mode

            'optimize cost report processing if automated sizing is selected
            Select Case ans_aps_mode
                ' Selecting no sizing switches cost calculation off, and any sizing mode selects
                ' report-only costs. MNU_Analysis_CostCalc makes its own comparison, so it may
                ' call ClearOutputWindows again if the cost mode changes.
                Case aps_ans_sizingmodeEnum.aps_ans_sizingmodeNone
                    MNU_Analysis_CostCalc(optlevelEnum.optlevelNone)
                Case Else
                    MNU_Analysis_CostCalc(optlevelEnum.optlevelCostReportOnly)
            End Select

            'set GSC stuff
            If GSCEnabled Then
                ' When sizing is active, GSC is set to Ignore and its Use item is disabled so it
                ' cannot be re-selected. Returning to None only re-enables the Use item and leaves
                ' the stored GSC mode as it is.
                Select Case ans_aps_mode
                    Case aps_ans_sizingmodeEnum.aps_ans_sizingmodeNone
                        FORMMenus.tb_Analysis_GSC_USE.Enabled = True
                    Case Else
                        gscAccess = gscAccessEnum.gscAccessIgnore
                        FORMMenus.tb_Analysis_GSC_Ignore.Checked = True
                        FORMMenus.tb_Analysis_GSC_USE.Enabled = False
                End Select
            End If

            ' Reload active sizing config if on frmGraph
            FORMSizingPanel.ReloadActiveSizingPanel(SizingConfigPanelForm.WorkspaceSizingChangeEnum.workspaceSizingGotFocus)
        End If

    End Sub

    Friend Sub MNU_Analysis_NFPAMode(ByVal NFPAModeEnum As Integer)

        NFPAMode = NFPAModeEnum

    End Sub

    Friend Sub MNU_AnalysisTypeIndex(ByRef Index As Integer)
        ' Called by the menu options for Steady State and
        ' Transient State

        Dim i As Integer
        Dim CancelFlag As Boolean

        ' Without XTS, or while any automated sizing is in use, the type is forced to Steady and
        ' the handler returns. No output clearing, pipe re-evaluation or model status reset
        ' happens on these paths.
        If Not XTSEnabled Then
            AnalysisType = AnalysisTypeEnum.analysisTypeSteady
            Exit Sub
        End If

        If IsAutomatedSizingUsedAny Then 'set if automated sizing is used
            AnalysisType = AnalysisTypeEnum.analysisTypeSteady
            Exit Sub
        End If


        ' When the output clear is cancelled, the type stays as it was and the pipe and status
        ' refresh below is skipped.
        If Index <> AnalysisType Then
            ClearOutputWindows(False, True, True, CancelFlag, True)
            If CancelFlag Then Exit Sub
        End If

        'went OK
        AnalysisType = Index

        ' Set the Analysis Type (bit 1)
        ' in the ModelDefinedStatus flags of each pipe

        For i = 1 To MaxPipeIndex
            ' The loop is 1-based and includes MaxPipeIndex, so when MaxPipeIndex is 0 no pipe is
            ' re-evaluated.
            PipeObj(i).IsPipeDefined(True)
        Next i

        ' Connections are refreshed after every pipe has been re-evaluated for the new type, and
        ' before the labels and model defined status are reset.
        AutoConnectAll(True)

        ' Update the workspace labels
        Call UpdateWorkspaceLabels(0)

        ' Reset model status
        Call SetModelDefinedStatus(0, True)

    End Sub

    Friend Sub MNU_AnalysisTransientControl(Optional ByVal WhichTab As String = vbNullString)

    End Sub

    Friend Sub MNU_FileAEXExportPump()
    End Sub

    Friend Sub MNU_FileAEXImportPump()
    End Sub

    Friend Sub MNU_OptionsAuxiliaryGraphFormatting()
        ' The form is disposed explicitly after ShowDialog returns, because a form shown modally
        ' is hidden, not disposed, when it closes.
        Dim formGraphFormat As New GraphFormattingForm

        formGraphFormat.ShowDialog()
        formGraphFormat.Dispose()

    End Sub

    Friend Sub MNU_DatabaseKbaseBuild()
    End Sub

    Friend Sub MNU_DatabaseKbaseEdit()
    End Sub


    Friend Sub MNU_DatabaseKbaseRead()
    End Sub

    Friend Sub MNU_DatabaseKbaseDelete()
    End Sub

    Friend Sub MNU_DatabaseKbaseValidate()
    End Sub

    Friend Sub MNU_FileExcelImport()
        ReadExcelObjChanges()

    End Sub
    Friend Sub MNU_HelpUserGuide(ByVal UnitType As unitsystemEnum)
        Dim Path As String

        ' Under EXE_Mode, any runtime error in the rest of this sub skips to the next statement.
        ' Outside EXE_Mode, errors propagate to the caller.
        If EXE_Mode Then
            'some strange errors with user guide occur, so the error is masked
            On Error Resume Next
        End If


        ' Nothing is opened unless DemoType is 0. The unit system chooses between the English and
        ' the metric guide name, both prefixed with AppNameVer.
        If DemoType = 0 Then
            Dim FileName As String

            Select Case UnitType
                Case unitsystemEnum.unitsystemEnglish
                    FileName = AppNameVer & " Users Guide.pdf"
                Case unitsystemEnum.unitsystemSI
                    FileName = AppNameVer & " Users Guide Metric.pdf"
            End Select

            Path = BuildFilePath(FileName, 1, 0)

            LaunchApp(Path, 0, True, "")
        End If

    End Sub
    Friend Sub MNU_HelpWebHome()
        Dim Path As String
        Dim NoThanks As Boolean
        Dim PathTest As String
        Dim BasePath As String = "http://www.vendor.example"

        If EXE_Mode Then
            On Error Resume Next
        End If

        PathTest = Get_DistributorText()

        ' Non-empty distributor text that does not begin with a web scheme leaves the default
        ' address in place.
        If PathTest.Length > 0 Then
            NoThanks = True
            If PathTest.StartsWith("http://", StringComparison.CurrentCultureIgnoreCase) OrElse PathTest.StartsWith("https://", StringComparison.CurrentCultureIgnoreCase) Then
                BasePath = GetStringBeforeDelimiter(PathTest, 0)
            End If
        End If
        Path = BasePath

        LaunchApp(Path, 1, False, "")
    End Sub
    Friend Sub MNU_HelpWebLatestRelease()
        Dim baseAppname As String
        Dim Path As String

        If EXE_Mode Then
            On Error Resume Next
        End If

        ' When DemoType is nonzero nothing is opened. Otherwise the download page address ends
        ' with AppName lowercased through ToLowerAFT.
        If DemoType = 0 Then
            baseAppname = ToLowerAFT(AppName)
            Path = "https://www.vendor.example/downloads/current-versions/product-" & baseAppname
            LaunchApp(Path, 1, False, "")

        End If

    End Sub
    Friend Sub MNU_HelpWebSubscriptions()
        Dim Path As String

        If EXE_Mode Then
            On Error Resume Next
        End If

        ' Like the other web handlers, this opens the page only when DemoType is 0, and it masks
        ' errors under EXE_Mode.
        If DemoType = 0 Then
            Path = "https://www.vendor.example/notifications"
            LaunchApp(Path, 1, False, "")
        End If

    End Sub
    Friend Sub MNU_HelpWebSupport()
        Dim Path As String
        Dim NoThanks As Boolean
        Dim PathTest As String
        ' The default support address is replaced only when the distributor text carries its own
        ' mailto: entry.
        Dim BasePath As String = "mailto:support@vendor.example"
        Dim n As Integer

        If EXE_Mode Then
            On Error Resume Next
        End If

        PathTest = Get_DistributorText()
        NoThanks = False

        If PathTest.Length > 0 Then
            NoThanks = True


            ' n is the position GetPosOfNthCharacter returns for vbCrLf with a count of 2. A
            ' negative result skips the override. Otherwise n moves forward by 2 to step over the
            ' CR and LF, so if that line break starts at index 10, the candidate begins at index
            ' 12 and is used only if it starts with mailto:.
            n = GetPosOfNthCharacter(PathTest, vbCrLf, 2)
            If n >= 0 Then
                n = n + 2
                If PathTest.Substring(n).StartsWith("mailto:", StringComparison.CurrentCultureIgnoreCase) Then
                    BasePath = GetStringBeforeDelimiter(PathTest, n)
                End If
            End If
        End If

        Path = BasePath

        LaunchApp(Path, 1, False, "")

    End Sub

    ''' <summary>
    ''' Pressing Help in the Open dialog shows help topic ID 568 from the application help
    ''' namespace.
    ''' </summary>
    Private Sub CMDialogOpen_HelpRequest(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMDialogOpen.HelpRequest
        System.Windows.Forms.Help.ShowHelp(CMDialogOpen.Container, FORMMDI.Application_Help.HelpNamespace, Windows.Forms.HelpNavigator.TopicId, "568")
    End Sub

    ''' <summary>
    ''' Pressing Help in the Save dialog shows help topic ID 574 from the same help namespace.
    ''' </summary>
    Private Sub CMDialogSave_HelpRequest(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMDialogSave.HelpRequest
        System.Windows.Forms.Help.ShowHelp(CMDialogSave.Container, FORMMDI.Application_Help.HelpNamespace, Windows.Forms.HelpNavigator.TopicId, "574")
    End Sub

    Friend Sub BandMove(ByVal sender As Object, ByVal e As EventArgs)

    End Sub
    ''' <summary>
    ''' Climbs recursively through nested ToolStrip parents until it reaches a strip with no parent
    ''' or with a MenuStrip parent, then hides that outermost strip and refreshes the form. The
    ''' strip originally passed in is hidden only if it is itself that outermost strip. A parent of
    ''' any other type ends the climb with nothing hidden, and any exception is swallowed, leaving
    ''' visibility unchanged.
    ''' </summary>
    Public Sub HideParents(ts As ToolStrip)
        Try
            If ts.Parent Is Nothing Or TypeOf ts.Parent Is MenuStrip Then
                ts.Visible = False
                Me.Refresh()
            ElseIf TypeOf ts.Parent Is ToolStrip Then
                HideParents(CType(ts.Parent, ToolStrip))
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Does nothing unless SSLEnabled is set and neither the Disable nor the Settling item is
    ''' already checked. WriteLog runs before the toolbar is synchronized. A stored Disable or
    ''' Settling value checks the matching item. Any other value goes through the
    ''' SlurryModulesAccess setter, which keeps Disable because SSLEnabled was confirmed above.
    ''' </summary>
    Friend Sub MNU_AnalysisSlurry()



        If Not SSLEnabled Then Exit Sub

        If FORMMenus.tb_Analysis_Slurry_Disable.Checked = True Then Exit Sub
        If FORMMenus.tb_Analysis_Slurry_Settling.Checked = True Then Exit Sub

        WriteLog()

        If mvarSlurryModulesAccess = SlurryModulesAccessEnum.slurrymodulesDisable Then
            FORMMenus.tb_Analysis_Slurry_Disable.Checked = True

        ElseIf mvarSlurryModulesAccess = SlurryModulesAccessEnum.slurrymodulesSettling Then
            FORMMenus.tb_Analysis_Slurry_Settling.Checked = True


        Else
            SlurryModulesAccess = SlurryModulesAccessEnum.slurrymodulesDisable
        End If

    End Sub

    Friend Sub MNU_DatabaseSolid()
    End Sub

    Friend Sub MNU_EditRenumberIncrement()

        ' At least one selected pipe or junction is required. With none selected, a warning is
        ' shown and no dialog opens.
        If SelectedObjs.NumSelectedPipes + SelectedObjs.NumSelectedJcts = 0 Then
            ShowMessage("No pipes or junctions are selected. Cannot renumber.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If


        ' When ScenarioMgr.CurrentNumber exceeds 1, the user must accept RenumberWarning before
        ' the renumber dialog appears. Declining ends the handler.
        If COMPDATA.ScenarioMgr.CurrentNumber > 1 Then
            If Not RenumberWarning() Then
                Exit Sub
            End If
        End If

        Dim formDuplicate As New DupSpecialForm

        ' The dialog is switched to its increment pipe and junction layout before ShowDialog
        ' displays it, so this call must come first.
        formDuplicate.ShowIncrPipeJct()


        Dim frmResult As System.Windows.Forms.DialogResult = formDuplicate.ShowDialog()


        If frmResult = Windows.Forms.DialogResult.OK Then
        End If


    End Sub

End Class
