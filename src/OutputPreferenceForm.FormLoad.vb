' Sets up and drives an output preferences dialog that opens in read-only form: the OK button is
' hidden, Cancel becomes Close, and a read-only label is shown. The Load handler fills the combo
' boxes and the pipe and junction lists, then rebuilds the output-type tab strip according to
' model features (heat transfer, transients, settling slurry, automated sizing) and finally runs
' the tab click handler to select the first tab. LoadFlag is raised during the bulk initialisation
' and around the tab reload in BTN_UsePreferred_Click, and lowered afterwards. Pipe selection
' round-trips checked states through a modal SelectSpecialForm, matching rows by pipe number.
Option Compare Text
Option Strict Off
Option Explicit On
Partial Friend Class OutputPreferenceForm
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
#End Region

    ''' <summary>
    ''' Seeds a pipes-only SelectSpecialForm with this form's checked pipes, shows it modally, and
    ''' on acceptance copies the checks back and refreshes the count label. Rows in the two lists
    ''' are matched through the pipe number held in each item's Value, using AFTListGetIndex, rather
    ''' than by assuming both lists share the same row order.
    ''' </summary>
    Private Sub BTN_SelectSpecialPipes_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SelectSpecialPipes.Click
        Dim self As SelectSpecialForm
        Dim Row As Integer
        Dim PipeNum As Integer
        Dim i As Integer
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        'SET UP FORM VALUES
        self = New SelectSpecialForm
        With self
            .AllowOnlyObjType = 2 'pipes

            'UPDATE CHECKBOX DATA IN TEMPORARY SHOW PIPE LIST BY Pipe INDEX
            For i = 0 To .LST_ShowPipes.AFTList.Count - 1
                ' Example: if dialog row 0 holds pipe 7, AFTListGetIndex(7) gives the row of pipe
                ' 7 in this form's list, and that row's checked state is copied to dialog row 0.
                PipeNum = .LST_ShowPipes.AFTList.Item(i).Value
                Row = LST_ShowPipes.AFTListGetIndex(PipeNum)
                If (LST_ShowPipes.GetItemChecked(Row)) Then
                    .LST_ShowPipes.SetItemChecked(i, True)
                Else
                    .LST_ShowPipes.SetItemChecked(i, False)
                End If
            Next

        End With
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        'SHOW THE FORM--ONLY CONTINUE IF NOT CANCELLED
        self.ShowDialog()
        ' On cancel the dialog is disposed and the GoTo skips the resync and label update, so this
        ' form's checks stay as they were.
        If FormWasCancelled(self) Then
            self.Dispose()
            GoTo EventExitSub
        End If

        'RE SYNCH
        LST_ShowPipes.Visible = False
        ' This loop is the reverse of the seeding loop: it walks the dialog's rows and writes each
        ' checked state into the matching row of this form's list.
        For i = 0 To self.LST_ShowPipes.AFTList.Count - 1
            PipeNum = self.LST_ShowPipes.AFTList.Item(i).Value
            Row = LST_ShowPipes.AFTListGetIndex(PipeNum)
            If self.LST_ShowPipes.GetItemChecked(i) Then
                LST_ShowPipes.SetItemChecked(Row, True)
            Else
                LST_ShowPipes.SetItemChecked(Row, False)
            End If
        Next
        ' Clears any row highlight left by the rewrite. Only the selection changes; the checked
        ' states stay.
        LST_ShowPipes.SelectedIndex = -1
        LST_ShowPipes.Visible = True

        'AVOID LEAKAGE
        self.Dispose()
        self = Nothing

        'UPDATE DISPLAY FOR SELECTED PIPES
        LBL_PipeCount.Text = BuildSelectedItemCountDescription(LST_ShowPipes, MaxPipeIndex, "Selected:")

EventExitSub:
    End Sub

    ''' <summary>
    ''' The tab list is reloaded only when ChangeOutputControl returns True. LoadFlag is held True
    ''' while the tab click handler runs and reset afterwards.
    ''' </summary>
    Private Sub BTN_UsePreferred_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_UsePreferred.Click
        Dim Num As Integer
        If OUTPUT.ChangeOutputControl(True, False, False, 0, False, Num) Then
            'RELOAD THE LIST OF TABS AND SET THE TO FIRST SELECTION IN TABLE
            LoadFlag = True
            TBS_OutputType_Click(TBS_OutputType, New System.EventArgs())
            LoadFlag = False
        End If
    End Sub
    ''' <summary>
    ''' Raised on every check change of CHK_DB; nothing in this code lowers it again.
    ''' </summary>
    Private Sub CHK_DB_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_DB.CheckStateChanged
        'MAKE SURE ONLY CHECKED ONCE WHEN PRINTING
        ResetDBFlag = True

    End Sub
    ''' <summary>
    ''' Indices come from the item order in Load_Align_Box: 0 (always align) and 1 (digits only, not
    ''' aligned) do not use a limit, so the Limit combo and label are disabled. 2 and 3 both compare
    ''' Max/Min against the limit, so they enable it.
    ''' </summary>
    Private Sub CMB_AlignmentOptions_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_AlignmentOptions.SelectedIndexChanged
        If CMB_AlignmentOptions.SelectedIndex <= 1 Then
            CMB_Limit.Enabled = False
            LBL_Limit.Enabled = False
        Else
            CMB_Limit.Enabled = True
            LBL_Limit.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Static and stagnation pressure get the generic pressure unit list. Every other delta
    ''' parameter loaded by Load_DeltaParams gets its units from LoadJctComboBox, keyed by the
    ''' parameter code, with "None" passed as its last argument. SelectedItem.value is resolved
    ''' late-bound under Option Strict Off.
    ''' </summary>
    Private Sub CMB_Parameters_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_Parameters.SelectedIndexChanged
        Select Case CMB_Parameters.SelectedItem.value
            Case JctOutputParameters.OUT_JCT_P_IN, JctOutputParameters.OUT_JCT_PO_IN
                LoadUnitsInCombo(CMB_Units, UnitsEnum.unitsPRESSURE)
            Case Else
                LoadJctComboBox(CMB_Units, CMB_Parameters.SelectedItem.value, "None")
        End Select

    End Sub
    ''' <summary>
    ''' Clears the selection highlight of every row; checked states are not touched.
    ''' </summary>
    Private Sub DeselectList(ByRef List1 As AFTListBox)
        Dim i As Integer
        For i = 0 To List1.AFTList.Count - 1
            List1.SetSelected(i, False)
        Next
    End Sub
    Private Sub OutputPreferenceForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        ' Integer division by &H10000 moves the modifier bits of KeyData down to the low bits,
        ' e.g. Shift (&H10000) gives 1 and Control (&H20000) gives 2.
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        ' The Ctrl+K branch takes no action, so it only keeps that combination away from the F1
        ' branch.
        If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then
            'CTRL + K
        ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then
            'CONTEXT HELP
            BTN_Help_Click(BTN_Help, New System.EventArgs())
            KeyCode = 0
        End If
    End Sub
    Private Sub OutputPreferenceForm_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Leave

    End Sub
    ''' <summary>
    ''' The form stays hidden until every control has been filled and positioned, then is shown at
    ''' the end. Several steps depend on order: the OutputData snapshot comes before the lists and
    ''' tabs are filled, the tabs are built before the first-tab click, and LoadFlag is lowered
    ''' before the grid and radio-button setup.
    ''' </summary>
    Private Sub OutputPreferenceForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        'FORM IS NOT READY TO SHOW
        Me.Visible = False

        'GIVE DEFAULT VALUES TO CONTROL PARAMETERS DURING EXE DEV
        If EXE_Mode Then On Error Resume Next

        'SET FORMS TO LANGUAGE TO DEFAULT IS CHOSEN
        SetFonts(Me)

        'LOAD CONTROL FORM
        With BTN_OK
            'HIDE OK BUTTON
            .Enabled = False
            .Visible = False
        End With
        'CHANGE CANCEL BUTTON TO CLOSE BUTTON
        BTN_Cancel.Text = "Close"
        'SHOW READ-ONLY MESSAGE
        LBL_ReadOnly.Visible = True
        'TURN OFF FLEX GRID
        GRD_OutputTypeParamsShown.Visible = False
        'TURN OFF LIST BOX
        LST_OutputTypeParameters.Visible = False
        ' The form's ForeColor is set after SetFormStyles, so it ends up as the system window text
        ' colour whatever that call applied.
        SetFormStyles(Me, 0)
        ForeColor = System.Drawing.SystemColors.WindowText

        'UPDATE OUTPUT DATA FOR MODE
        If SlurryMode() = slurrymodeEnum.slurrymodeSettling Then
            ' In settling slurry mode, the steady and transient slurry parameter sets are both
            ' adjusted before any output data is loaded into the controls.
            ChangeSlurryOutputParameters(SlurryOutputParams)
            ChangeSlurryOutputParameters(SlurryTransOutputParams)
        End If

        'SET DEFAULT COSTING TYPE
        If IsAutomatedSizingUsedAny Then
            ' With automated sizing, cost report availability comes from the optimisation data
            ' with mode 2. Otherwise it comes from the stored cost settings with the main form's
            ' cost calculation mode. Both use the life-cycle cost type.
            SetCostReportParamAvailibility(2, OptimizationData.ObjectiveCategory, OptimizationData.ObjectiveCostType(optobjCategoryEnum.optobjcatLifeCycCosts))
        Else
            SetCostReportParamAvailibility(FORMMDI.costcalcMode, CostSettings.CostDataType, CostSettings.CostType(optobjCategoryEnum.optobjcatLifeCycCosts))
        End If

        'INITIALIZE VARIABLES
        LoadFlag = True
        ScrollFlag = True
        ' The snapshot of OutputData is taken before the combos, lists and tabs are filled.
        SaveOutputDataStructure.CopyMeFrom(OutputData)
        TAB_Output.SelectedTab = TAB_DisplayParameters

        'ADD ITEMS TO DIGIT COMBO
        Load_Digit_Box()

        'ADD ITEMS TO ALIGNMENT COMBO
        Load_Align_Box()

        'ADD ITEMS TO No.DECIMAL PLACE FIELD
        Load_NumDecPlace_Box()

        'LOAD UNIT STYLE COMBO BOX
        Load_UnitStyle_Box()

        'added for unintended character in string
        BTN_AppDefaults.Text = AppName.Trim & " &Default"

        'DEFAULT TO SELECT ALL FILTERS
        CHK_OutputFilter_Inlet.CheckState = System.Windows.Forms.CheckState.Checked '1
        CHK_OutputFilter_Outlet.CheckState = System.Windows.Forms.CheckState.Checked '1
        CHK_OutputFilter_Average.CheckState = System.Windows.Forms.CheckState.Checked '1
        CHK_OutputFilter_Other.CheckState = System.Windows.Forms.CheckState.Checked '1

        'LOAD DEFAULT REPORT FORMAT OUTPUT DATA
        LoadOutputData(True)

        'LOAD PIPE AND JCT LISTS FOR CUSTOM REPORT 
        If ComplexityLevel >= ComplexityModeEnum.COMPLEXITY_ENABLED_TEXT Then
            'TURN OFF CUSTOM REPORT
            TAB_ShowPipeJcts.TabVisible = False
        Else
            ' The custom report lists are filled only below the text-enabled complexity level; at
            ' or above that level the tab is hidden and the lists stay empty.
            LoadPipesIntoList(LST_ShowPipes, False, False, False)
            SelectPipes()
            LoadJctsIntoList(LST_ShowJcts, 0, False, 0, False, False, True, True)
            SelectJcts()
        End If

        'LOAD PIPE AND JCT LISTS FOR DELTA REPORT
        If ComplexityLevel >= ComplexityModeEnum.COMPLEXITY_ENABLED_TEXT Then
            'TURN OFF DELTA REPORT
            TAB_JctDeltas.TabVisible = False
        Else
            ' The upstream and downstream lists are loaded with identical arguments. They differ
            ' from LST_ShowJcts only in the last argument.
            LoadJctsIntoList(LST_JctList_Upstream, 0, False, 0, False, False, True, False)
            LoadJctsIntoList(LST_JctList_Downstream, 0, False, 0, False, False, True, False)
            Load_DeltaParams()
        End If

        'CHECK FOR NO MULTI SCENARIOS
        If ComplexityLevel >= ComplexityModeEnum.COMPLEXITY_ENABLED_TEXT Then
            'TURN OFF MULTI-SCENARIO REPORTS
            TAB_MultiScenario.TabVisible = False
        End If

        'LOAD ALL TAB BUTTONS
        With TBS_OutputType
            ' The tab strip is cleared and rebuilt on every load. Tabs appear in the order they
            ' are added, so the optional slurry and pipe sizing tabs land after the transient
            ' ones.
            .TabPages.Clear()
            .Appearance = System.Windows.Forms.TabAppearance.Buttons
            SetOutputButtonIconImages()
            .ImageList = OCButtonIcons

            'ADD PIPE SUMMMARY
            .TabPages.Add("ot" & ToSTR(OutputSummaryEnum.Pipe_Table), "Pipes", 0)
            ' Each tab key is "ot" followed by its OutputSummaryEnum value as text. The tooltip
            ' lookup builds the key the same way, so the Add call and the lookup must keep the
            ' same format.
            .TabPages("ot" & ToSTR(OutputSummaryEnum.Pipe_Table)).ToolTipText = "Pipe Output"

            'ADD JCT SUMMMARY
            .TabPages.Add("ot" & ToSTR(OutputSummaryEnum.Jct_Table), "Junctions", 1)
            .TabPages("ot" & ToSTR(OutputSummaryEnum.Jct_Table)).ToolTipText = "Junction Output"

            'ADD COMPRESSOR SUMMARY REPORT
            .TabPages.Add("ot" & ToSTR(OutputSummaryEnum.Compressor_Summary), "Compressor/Fan", 2)
            .TabPages("ot" & ToSTR(OutputSummaryEnum.Compressor_Summary)).ToolTipText = "Compressor/Fan Summary Output"

            'ADD VALVE SUMMARY REPORT
            .TabPages.Add("ot" & ToSTR(OutputSummaryEnum.Valve_Summary), "Valves", 3)
            .TabPages("ot" & ToSTR(OutputSummaryEnum.Valve_Summary)).ToolTipText = "Valve Summary Output"

            'ADD HEAT EXCHANGER SUMMARY
            .TabPages.Add("ot" & ToSTR(OutputSummaryEnum.HeatExchanger_Summary), "Heat Exchangers", 4)
            .TabPages("ot" & ToSTR(OutputSummaryEnum.HeatExchanger_Summary)).ToolTipText = "Heat Exchanger Summary Output"

            'ADD TANK SUMMMARY
            .TabPages.Add("ot" & ToSTR(OutputSummaryEnum.Tank), "Tanks", 6)
            .TabPages("ot" & ToSTR(OutputSummaryEnum.Tank)).ToolTipText = "Tank Summary Output"

            'ADD COST REPORT
            .TabPages.Add("ot" & ToSTR(OutputSummaryEnum.Cost), "Cost Report", 7)
            .TabPages("ot" & ToSTR(OutputSummaryEnum.Cost)).ToolTipText = "Cost Report"

            'ADD HEAT TRANSFER REPORT
            If IsHeatTransferModeled Then
                .TabPages.Add("ot" & ToSTR(OutputSummaryEnum.Heat_Transfer), "Heat Transfer", 8)
                .TabPages("ot" & ToSTR(OutputSummaryEnum.Heat_Transfer)).ToolTipText = "Pipe Heat Transfer Output"
            End If

            'TRANSIENTS
            If XTSEnabled Then
                'PIPE TRANSIENT OUTPUT
                .TabPages.Add("ot" & ToSTR(OutputSummaryEnum.PipeTransient), "Pipe Transient", 9)
                .TabPages("ot" & ToSTR(OutputSummaryEnum.PipeTransient)).ToolTipText = "Pipe Transient Output"

                'JCT TRANSIENT
                .TabPages.Add("ot" & ToSTR(OutputSummaryEnum.JctTransient), "Junction Transient", 10)
                .TabPages("ot" & ToSTR(OutputSummaryEnum.JctTransient)).ToolTipText = "Junction Transient Output"

                'COMPRESSOR TRANSIENT
                .TabPages.Add("ot" & ToSTR(OutputSummaryEnum.CompressorTransient), "Compressor/Fan Transient", 11)
                .TabPages("ot" & ToSTR(OutputSummaryEnum.CompressorTransient)).ToolTipText = "Compressor/Fan Transient Output"

                'VALVE TRANSIENT
                .TabPages.Add("ot" & ToSTR(OutputSummaryEnum.ValveTransient), "Valve Transient", 12)
                .TabPages("ot" & ToSTR(OutputSummaryEnum.ValveTransient)).ToolTipText = "Valve Transient Output"

                'HEAT EXCHANGER TRANSIENT
                .TabPages.Add("ot" & ToSTR(OutputSummaryEnum.HeatExchangerTransient), "Heat Exch Transient", 13)
                .TabPages("ot" & ToSTR(OutputSummaryEnum.HeatExchangerTransient)).ToolTipText = "Heat Exchanger Transient Output"

                'TANK
                .TabPages.Add("ot" & ToSTR(OutputSummaryEnum.TankTransient), "Tank Transient", 15)
                .TabPages("ot" & ToSTR(OutputSummaryEnum.TankTransient)).ToolTipText = "Tank Transient Output"
            End If

            'IF SLURRY, ADD REPORTS AT END
            If SlurryMode() = slurrymodeEnum.slurrymodeSettling Then
                'ADD SLURRY SUMMMARY
                .TabPages.Add("ot" & ToSTR(OutputSummaryEnum.Slurry), "Slurry", 16)
                .TabPages("ot" & ToSTR(OutputSummaryEnum.Slurry)).ToolTipText = "Slurry Output"

                'SLURRY TRANSIENT
                If XTSEnabled Then
                    .TabPages.Add("ot" & ToSTR(OutputSummaryEnum.SlurryTransient), "Slurry Transient", 17)
                    .TabPages("ot" & ToSTR(OutputSummaryEnum.SlurryTransient)).ToolTipText = "Slurry Transient Output"
                End If
            End If

            'ADD AUTO PIPE SIZE
            If IsAutomatedSizingUsedAny() Then
                .TabPages.Add("ot" & ToSTR(OutputSummaryEnum.SearchAndScreenNodes), "Pipe Sizing", 18)
                .TabPages("ot" & ToSTR(OutputSummaryEnum.SearchAndScreenNodes)).ToolTipText = "Automated Pipe Sizing Restults"
            End If
        End With

        'SELECT DEFAULT TO FIRST TAB
        TBS_OutputType_Click(TBS_OutputType, New System.EventArgs())

        ' The handler is called explicitly because CheckStateChanged fires only on an actual
        ' change. If the box was already Checked, setting it again would not run the handler.
        CHK_ShowDescriptions.CheckState = System.Windows.Forms.CheckState.Checked
        CHK_ShowDescriptions_CheckStateChanged(CHK_ShowDescriptions, New System.EventArgs())

        '1. INSERT COST REPORT BOXES- MOVE ABOVE DONT OPTIMIZED ZEROS
        'MOVE COST REPORT FRAME
        FRM_CostReportFormat.Visible = True
        ' When automated sizing is off, the two optimisation check boxes are hidden and the three
        ' boxes below move up by the gap between CHK_DontShowOptZero and CHK_ShowOptOnly. For
        ' example, with tops of 60 and 20, dY is 40 and CHK_DontShowOptZero moves to 20, into the
        ' hidden box's slot. With sizing on, dY is 0 and nothing moves.
        Dim dY As Single
        If IsAutomatedSizingUsedAny() Then
            CHK_ShowOptOnly.Visible = True
            CHK_HighlightOpt.Visible = True
            dY = 0
        Else
            CHK_ShowOptOnly.Visible = False
            CHK_HighlightOpt.Visible = False
            dY = CHK_DontShowOptZero.Top - CHK_ShowOptOnly.Top
        End If
        CHK_DontShowOptZero.Top = CHK_DontShowOptZero.Top - dY
        CHK_GroupPipeCosts.Top = CHK_GroupPipeCosts.Top - dY
        CHK_ShowSubtotals.Top = CHK_ShowSubtotals.Top - dY

        FRM_TimeFormat.Visible = False
        FRM_MaxMinTable.Visible = False
        CHK_LimitMessages.Visible = False
        FRM_MaxMessage.Visible = False

        'BUTTONS FOR OI AND GUI
        If ComplexityLevel >= ComplexityModeEnum.COMPLEXITY_ENABLED_TEXT Then
            BTN_SameAsParent.Visible = False
        Else
            ' Same-as-parent is disabled when the current scenario number is 1.
            If ScenarioMgr.CurrentNumber = 1 Then BTN_SameAsParent.Enabled = False
        End If
        If ComplexityLevel >= ComplexityModeEnum.COMPLEXITY_ENABLED_TEXT Then
            BTN_LoadControlFormat.Visible = False
            BTN_SaveControlFormat.Visible = False
            CHK_DB.Visible = False
        End If

        ' From here on LoadFlag is False, so the grid setup and the radio-button changes below run
        ' outside the loading state.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        LoadFlag = False


        'SET UP FLEXGRID
        With GRD_OutputTypeParamsShown
            .ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
            .AllowEditing = True
            .AllowSorting = False
            .AllowResizing = False
            .AllowMerging = False
            .AllowDragging = True
            ' Select(-1, -1) leaves the grid with no selected cell.
            .Select(-1, -1)
        End With

        'SELECT ALL BUTTONS
        OPT_DisplayPipes_All.Checked = True
        OPT_DisplayJcts_All.Checked = True
        OPT_Inlet_Upstream.Checked = True
        OPT_Inlet_Downstream.Checked = True


        'FIX SIZE OF RADIO BUTTON TABS (TO AVOID DOUBLE TAB PROBLEM)
        With TBS_OutputType
            ' Each row of button tabs gets 25 pixels, for up to three rows; four or more rows keep
            ' the current height. The panel is always 10 pixels taller than the strip, e.g. two
            ' rows give 50 and 60.
            If .RowCount = 1 Then
                .Height = 25
            ElseIf .RowCount = 2 Then
                .Height = 50
            ElseIf .RowCount = 3 Then
                .Height = 75
            End If
            PNL_OutputType.Height = .Height + 10
        End With

        'SHOW OR HIDE TRANSIENT ITEMS
        m3PipeTransientParameters.Visible = False
        m4JctTransientParameters.Visible = False
        m5PumpSummaryParameter.Text = "Compressor Summary Parameters"
        m8ReservoirSummaryParameters.Text = "Tank Summary Parameters"

        'REMOVE TEMPORARY SLURRY HYDRAULIC MENU ITEM
        m14SlurryParameters.Visible = False

        'SET FILTER TEXT
        txtFilter.Text = "<" & LanguageObj.GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "Filter", "", "", "", "") & ">"

        'SHOW OR HIDE AUTO PIPE SIZING REPORT ITEM
        If IsAutomatedSizingUsedAny() Then
            ' The menu item is shown exactly when the "Pipe Sizing" tab was added, since both
            ' depend on IsAutomatedSizingUsedAny.
            m9PipeOPtimizationParameters.Visible = True
        Else
            m9PipeOPtimizationParameters.Visible = False
        End If

        'FORM IS LOADED
        FormIsLoaded = True

        'SHOW FORM
        Me.Visible = True
    End Sub
    ''' <summary>
    ''' The item order fixes the indices that CMB_AlignmentOptions_SelectedIndexChanged tests (0 and
    ''' 1 disable the limit). Each item carries -1 as its value, so only the position identifies it.
    ''' </summary>
    Private Sub Load_Align_Box()
        'ADD ITEMS TO ALIGNMENT COMBO
        CMB_AlignmentOptions.AFTListAdd("Always Align Decimal Points On Output", -1)
        CMB_AlignmentOptions.AFTListAdd("Show Only Number Of Digits (not aligned)", -1)
        CMB_AlignmentOptions.AFTListAdd("Align Only When Max/Min < Limit", -1)
        CMB_AlignmentOptions.AFTListAdd("Use Exponential When Max/Min > Limit", -1)
    End Sub
    ''' <summary>
    ''' Each entry stores its JctOutputParameters code as its value.
    ''' CMB_Parameters_SelectedIndexChanged reads that code back to pick the units list.
    ''' </summary>
    Private Sub Load_DeltaParams()
        With CMB_Parameters
            .BindStart()
            .AFTListAdd("Static Pressure", JctOutputParameters.OUT_JCT_P_IN)
            .AFTListAdd("Stag. Pressure", JctOutputParameters.OUT_JCT_PO_IN)
            .AFTListAdd("HGL", JctOutputParameters.OUT_JCT_HPIEZ)
            .AFTListAdd("EGL", JctOutputParameters.OUT_JCT_HGRADE)
            .AFTListAdd("Static Temperature", JctOutputParameters.OUT_JCT_T_IN)
            .AFTListAdd("Stag. Temperature", JctOutputParameters.OUT_JCT_TO_IN)
            .AFTListAdd("Elevation", JctOutputParameters.OUT_JCT_ELEVATION)
            .BindEnd()
        End With
    End Sub

    ''' <summary>
    ''' Both combos get eight entries at the same indices: digits 1 to 8, and limits 4 to 11 (i +
    ''' 3). For example, index 0 holds 1 digit and a limit of 4.
    ''' </summary>
    Private Sub Load_Digit_Box()
        'ADD ITEMS TO DIGIT COMBO
        Dim i As Integer
        For i = 1 To 8
            CMB_Digits.AFTListAdd(ToSTR(i), -1)
            CMB_Limit.AFTListAdd(ToSTR(i + 3), -1)
        Next i
    End Sub
    ''' <summary>
    ''' Both decimal-place combos list 0 through 9, so an entry's index equals its number of places.
    ''' </summary>
    Private Sub Load_NumDecPlace_Box()
        'ADD ITEMS TO No.DECIMAL PLACE FIELD
        For i As Integer = 0 To 9
            CMB_NumDecPlaces_Subtotals.AFTListAdd(ToSTR(i), -1)
            CMB_NumDecPlaces_Items.AFTListAdd(ToSTR(i), -1)
        Next i
    End Sub
    ''' <summary>
    ''' Each entry's value is the unit style enum member itself, and GetUnitStyleText supplies its
    ''' display text.
    ''' </summary>
    Private Sub Load_UnitStyle_Box()
        'LOAD UNIT STYLE COMBO BOX
        With CMB_UnitStyle
            .BindStart()
            .AFTListAdd(GetUnitStyleText(unitstyleEnum.unitstyleWholeUnits), unitstyleEnum.unitstyleWholeUnits)
            .AFTListAdd(GetUnitStyleText(unitstyleEnum.unitstyleHundreds), unitstyleEnum.unitstyleHundreds)
            .AFTListAdd(GetUnitStyleText(unitstyleEnum.unitstyleThousands), unitstyleEnum.unitstyleThousands)
            .AFTListAdd(GetUnitStyleText(unitstyleEnum.unitstyleMillions), unitstyleEnum.unitstyleMillions)
            .AFTListAdd(GetUnitStyleText(unitstyleEnum.unitstyleBillions), unitstyleEnum.unitstyleBillions)
            .AFTListAdd(GetUnitStyleText(unitstyleEnum.unitstyleTrillions), unitstyleEnum.unitstyleTrillions)
            .BindEnd()
        End With
    End Sub

End Class
