' Copies a tank junction's settings from this form's controls into FormJctObj.JTank, and keeps the
' form's pipe grid, transient grids and tab icons in step with those settings. Transfer_Tank_Data
' is the main path. It calls XferCommonJctData first, then reads the tank's own controls, then
' calls TransferOptimizationData and TransferTransientData. After that it reads the per-pipe K
' factors from GRD_PipeData, checks the custom name, and finally rebuilds the design alert list.
' SizeGrid and LoadTransientGridHeaders lay out the grids that the transfer and UpdateTransGraph
' later read. The tab-change handler moves the shared height-units combo between two frames and
' refreshes the tab icons.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Math
Imports C1.Win.C1FlexGrid.Classic
Imports DevExpress.XtraEditors
Imports DevExpress.XtraBars
Imports EGIS.ShapeFileLib
Imports DevExpress.XtraPrinting


Imports DevExpress.XtraSpreadsheet
Imports DevExpress.Spreadsheet

Partial Friend Class TankForm
	Inherits System.Windows.Forms.Form
	Implements iCommonJunctionForm
    Implements iCommonJunctionTransientform


    ''' <summary>
    ''' Lays out GRD_PipeData by centring the columns, locking the first two, hiding an empty row 1,
    ''' writing the headers and autosizing. NRows only chooses the scroll bars: 5 or more gives a
    ''' vertical bar and 4 or fewer gives none. The sizing itself uses the grid's own Rows count.
    ''' </summary>
    Private Sub SizeGrid(ByVal NRows As Integer)
        Dim grd As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Dim C As Integer

        grd = GRD_PipeData
        With grd
            For C = 0 To .Cols - 1
                .FixedAlignment(C) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
                ' Body alignment is set only for non-fixed columns, because fixed columns are
                ' already set through FixedAlignment on the line above.
                If C >= .FixedCols Then .ColAlignment(C) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
            
            ' Columns 0 and 1 hold the pipe number and direction, so the user cannot edit them.
            If C < 2 Then
                ' fix element and dir. number columns
                .ColumnCollection(C).AllowEditing = False
            End If
        Next C
        ' An empty or "0" cell in row 1, column 0 means no pipe is listed, so the row is hidden
        ' rather than removed. Transfer_Tank_Data uses the same test to decide whether to read K
        ' values.
        If String.IsNullOrEmpty(.TextMatrix(1, 0)) Or .TextMatrix(1, 0) = "0" Then
            .RowHidden(1) = True
        Else
            .RowHidden(1) = False
        End If
        .TextMatrix(0, 0) = "Pipe"
        .TextMatrix(0, 1) = "Dir."
        .TextMatrix(0, 2) = "K - Flow" & vbNewLine & "into pipe"
        .TextMatrix(0, 3) = "K - Flow" & vbNewLine & "out of pipe"
        ' Autosizing runs before ColWidth(2) is forced to 80, so the fixed width overrides
        ' whatever the autosize chose for that column.
        .AutoSizeCols(0, 0, GRD_PipeData.Rows - 1, GRD_PipeData.Cols - 1, 0, C1.Win.C1FlexGrid.AutoSizeFlags.None)
        .AutoSizeRows(0, 0, GRD_PipeData.Rows - 1, GRD_PipeData.Cols - 1, 0, C1.Win.C1FlexGrid.AutoSizeFlags.None)
        .ColWidth(2) = 80
    End With
        If NRows > 4 Then
            grd.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Else
            grd.ScrollBars = System.Windows.Forms.ScrollBars.None
        End If
        ' Only the local reference is cleared; GRD_PipeData itself is unaffected.
        grd = Nothing
    End Sub
    ''' <summary>
    ''' Raises the form's KeyDown handler twice in a row with F2, and only when LoadFlag is False.
    ''' </summary>
    Private Sub ToggleHighlightTwice()
        If LoadFlag = False Then
            TankForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(Keys.F2))
            TankForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(Keys.F2))
        End If
    End Sub

    ''' <summary>
    ''' ChangeTag is passed only to XferCommonJctData. Each value/units pair is written together,
    ''' and an empty text box stores 0 with units "None" instead of being converted.
    ''' </summary>
    Private Sub Transfer_Tank_Data(ByVal ChangeTag As Boolean)
        ' With On Error Resume Next, a statement that fails, such as CSingle on non-numeric text,
        ' is skipped and the property keeps its previous value. Outside EXE_Mode the error
        ' propagates to the caller.
        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim PreferredTypeUnits As String

        Dim datasource As datasourceEnum
        Dim sData As String

        Dim DesignAlert As AFTListItem

        ' Common junction fields are copied before any tank-specific ones.
        XferCommonJctData(Me, ChangeTag)
        With FormJctObj.JTank

            ' transfer tank data
            'the following react controls should contain units
            if not string.isnullorempty(TXT_TankPressure.text) then
                .SurfacePressure = CSingle(TXT_TankPressure.text, False, False)
                .SurfacePressureUnits = CMB_TankPressureUnits.text
            else
                .SurfacePressure = 0
                .SurfacePressureUnits = "None"
            end if

            if not string.isnullorempty(TXT_TankTemperature.text) then
                .Temperature = CSingle(TXT_TankTemperature.text, False, False)
                .TemperatureUnits = CMB_TankTemperatureUnits.text
            else
                .Temperature = 0
                .TemperatureUnits = "None"
            end if

            ' Only Checked sets the flag; Unchecked and Indeterminate both store False.
            If CHK_BalanceTankEnergy.CheckState = Windows.Forms.CheckState.Checked Then
                .BalanceEnergy = True
            Else
                .BalanceEnergy = False
            End If

            If CHK_BalanceTankConcentration.CheckState = Windows.Forms.CheckState.Checked Then
                .BalanceConcentration = True
            Else
                .BalanceConcentration = False
            End If

            If Not String.IsNullOrEmpty(CMB_TankFluid.Text) Then
                .FluidName = CMB_TankFluid.Text
            Else
                .FluidName = "None"
            End If

            ' The reservoir model, surface type, geometry, initial knowns and pressure limits are
            ' read only in this case. Otherwise those JTank properties keep whatever values they
            ' already had.
            If XTSEnabled Or GetAppNumber("") = 9 Then
                ' Maps the options to TankType: infinite is 0, finite open is 1 and finite closed
                ' is 2. If no option is checked, TankType is left unchanged.
                If OPT_ReservoirModel_InfiniteReservoir.Checked Then
                    .TankType = 0
                ElseIf OPT_ReservoirModel_FiniteOpen.Checked Then
                    .TankType = 1
                ElseIf OPT_ReservoirModel_FiniteClosed.Checked Then
                    .TankType = 2
                End If

                If OPT_LiquidSurfaceType_Absolute.Checked Then
                    .LiquidSurfaceType = 0
                ElseIf OPT_LiquidSurfaceType_HeightFromBottom.Checked Then
                    .LiquidSurfaceType = 1
                End If

                If OPT_TankArea_Constant.Checked Then
                    .UseTankVolumeData = 0
                ElseIf OPT_TankArea_Variable.Checked Then
                    .UseTankVolumeData = 1
                End If

                ' Both boxes checked gives 0, level only gives 2 and pressure only gives 1. With
                ' neither checked, only WriteLog runs and KnownParametersInitially stays
                ' unchanged.
                If CHK_KnownInitial_LiquidSurfaceLevel.CheckState = Windows.Forms.CheckState.Checked And CHK_KnownInitial_SurfacePressure.CheckState = Windows.Forms.CheckState.Checked Then
                    .KnownParametersInitially = 0
                ElseIf CHK_KnownInitial_LiquidSurfaceLevel.CheckState = Windows.Forms.CheckState.Checked Then
                    .KnownParametersInitially = 2
                ElseIf CHK_KnownInitial_SurfacePressure.CheckState = Windows.Forms.CheckState.Checked Then
                    .KnownParametersInitially = 1
                Else
                    WriteLog()
                End If

                'the following react controls should contain units
                If Not String.IsNullOrEmpty(TXT_TankBottom.Text) Then
                    .TankElevationBottom = CSingle(TXT_TankBottom.Text, False, False)
                    .TankElevationBottomUnits = CMB_TankBottomUnits.Text
                Else
                    .TankElevationBottom = 0
                    .TankElevationBottomUnits = "None"
                End If

                If Not String.IsNullOrEmpty(TXT_TankHeight.Text) Then
                    .TankHeightUnits = CMB_TankHeightUnits.Text
                    .TankHeight = CSingle(TXT_TankHeight.Text, False, False)
                Else
                    .TankHeight = 0
                    .TankHeightUnits = "None"
                End If

                ' Constant area (0) reads a single value from TXT_TankArea; variable area (1)
                ' reads a height/area curve from GRD_TankVolume.
                If .UseTankVolumeData = 0 Then
                    If Not String.IsNullOrEmpty(TXT_TankArea.Text) Then
                        .TankAreaUnits = CMB_TankAreaUnits.Text
                        .TankArea = CSingle(TXT_TankArea.Text, False, False)
                    Else
                        .TankArea = 0
                        .TankAreaUnits = "None"
                    End If
                Else
                    ' Reads the volume grid into TankVolumeData. X takes the height units and Y
                    ' column 1 takes the area units. TankHeight then becomes the largest X value
                    ' and replaces the height read from TXT_TankHeight earlier: heights 0, 2.5 and
                    ' 6 give TankHeight 6.
                    .TankVolumeData.TransferDataFromGrid(GRD_TankVolume, 1, 1, 1, 0)
                    If .TankVolumeData.NumDataPoints > 0 Then
                        .TankAreaUnits = CMB_TankVolumeUnits.Text
                        .TankVolumeData.YUnits(1) = .TankAreaUnits

                        .TankHeightUnits = CMB_TankHeightUnits.Text
                        .TankVolumeData.XUnits = .TankHeightUnits

                        .TankHeight = .TankVolumeData.GetMaxXValue
                        .TankHeightUnits = CMB_TankHeightUnits.Text
                    Else
                        ' With no data points, both units are reset to "None", but TankArea and
                        ' TankHeight keep their current values.
                        .TankAreaUnits = "None"
                        .TankHeightUnits = "None"
                    End If
                End If

                ' Both limit units default to "None" here, so a limit that is not enabled below is
                ' recorded with units "None". PressureMax and PressureMin values are not reset.
                .PressureMaxUnits = "None"
                .PressureMinUnits = "None"

                ' For a closed tank (2), a positive polytropic entry is stored as given and
                ' anything else stores 0: "1.4" stores 1.4, "-1" stores 0. Every other tank type
                ' stores 1.
                If .TankType = 2 Then
                    If CSingle(TXT_Polytropic.Text, False, False) > 0 Then
                        .PolytropicConstant = CSingle(TXT_Polytropic.Text, False, False)
                    Else
                        .PolytropicConstant = 0
                    End If
                    
                    ' A limit is taken only when its check box is checked and its text is not
                    ' empty. Here And evaluates both operands.
                    If CHK_MaxPressure.CheckState = Windows.Forms.CheckState.Checked And Not String.IsNullOrEmpty(TXT_MaxPressure.Text) Then
                        .PressureMax = CSingle(TXT_MaxPressure.Text, False, False)
                        .PressureMaxUnits = CMB_MaxPressureUnits.Text
                    End If
                    If CHK_MinPressure.CheckState = Windows.Forms.CheckState.Checked And Not String.IsNullOrEmpty(TXT_MinPressure.Text) Then
                        .PressureMin = CSingle(TXT_MinPressure.Text, False, False)
                        .PressureMinUnits = CMB_MinPressureUnits.Text
                    End If
                    
                Else
                    .PolytropicConstant = 1

                End If
            End If
        End With
            ' Optimization and transient data are transferred after the tank fields and before the
            ' pipe K factors.
            TransferOptimizationData()
            TransferTransientData()

            'first find the first pipe in the grid
            GRD_PipeData.Col = 0
            ' Row 1, column 0 holds the first pipe. The empty-or-"0" test matches SizeGrid's
            ' hidden-row rule, and when it is true K_In and K_Out are left untouched.
            GRD_PipeData.Row = 1

            If String.IsNullOrEmpty(GRD_PipeData.Text) Or GRD_PipeData.Text = "0" Then
            Else
                With FormJctObj.JTank
                    Dim i As Integer
                    ' Grid row i maps to index i, with column 2 going to K_In and column 3 to
                    ' K_Out, so the arrays follow the grid's row order.
                    For i = 1 To GRD_PipeData.Rows - 1
                        .K_In(i) = CSingle(GRD_PipeData.TextMatrix(i, 2), False, False)
                    Next i
                    For i = 1 To GRD_PipeData.Rows - 1
                        .K_Out(i) = CSingle(GRD_PipeData.TextMatrix(i, 3), False, False)
                    Next i
                End With
            End If

            ' With a custom name set, builds the junction's type/scenario data string. Outside
            ' custom-junction edit mode, RemoveNonCustomData is applied to that string. If any
            ' field is still non-null, the custom name is set to "None".
            If CommonStrings.EmptyString(FormJctObj.CustomName) = False Then
                PreferredTypeUnits = FormJctObj.JTank.BuildJctTypeData(True)

                sData = FormJctObj.JTank.BuildJctTypeScenarioData(3, 2, PreferredTypeUnits, 0, 2, OriginalCustomData, 0, 0, datasource, "", -1, 0, 0, 0)
                If FormUsage <> specwinUsageEnum.specwinUsageCustomJctEdit Then
                    sData = FormJctObj.JTank.RemoveNonCustomData(sData)
                End If
                If Not CommonStrings.AreAllFieldsNull(sData, 0) Then FormJctObj.CustomName = "None"
            End If
        'transfer design alerts
        With FormJctObj
            ' Alerts are rebuilt from scratch: clear them all, then add one for each checked item.
            ' An item unchecked in the list therefore disappears from the junction.
            .ClearAllDesignAlerts()
            For Each DesignAlert In LST_DesignAlerts.CheckedItems
                .AddDesignAlert(DesignAlert.Value, 2, COMPDATA.objtypesEnum.objtypeJct)
            Next DesignAlert
        End With
    End Sub
    ''' <summary>
    ''' Trims the tab text and shows image 3 while at least one design alert is checked. With none
    ''' checked, the image is cleared with -1.
    ''' </summary>
    Private Sub CheckDesignAlertsOnTab()
        With TAB_DesignAlerts
            .Text = TAB_DesignAlerts.Text.Trim
            If LST_DesignAlerts.CheckedItems.Count > 0 Then
                .ImageIndex = 3
            Else
                .ImageIndex = -1
            End If
        End With
     
    End Sub

    ''' <summary>
    ''' DisableTabs always runs first. While the workspace is opening the spec window, pending
    ''' messages are pumped and the handler returns before any other tab updates.
    ''' </summary>
    Private Sub TAB_Specs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAB_Specs.SelectedPageChanged
        DisableTabs(TAB_Specs)
        If FORMWorkspace.OpeningSpecWindow Then
            System.Windows.Forms.Application.DoEvents()
            Return
        End If

        ' Selecting the last tab page refreshes the status list.
        If TAB_Specs.SelectedIndex = TAB_Specs.TabPages.Count - 1 Then
            UpdateStatusList()
        End If


        ' With variable area, the single CMB_TankHeightUnits control is re-parented by
        ' Controls.Add into whichever frame belongs to the selected tab, and placed at that
        ' frame's own coordinates. On any other tab it stays where it was.
        If OPT_TankArea_Variable.Checked Then
            If TAB_Specs.SelectedTab.TabIndex = TAB_ReservoirModel.TabIndex Then
                FRM_TankHeight.Controls.Add(CMB_TankHeightUnits)
                CMB_TankHeightUnits.Location = New System.Drawing.Point(68, 3)
            ElseIf TAB_Specs.SelectedTab.TabIndex = TAB_PipeDepthAndLossCoefficiencts.TabIndex Then
                FRM_TankGeometry.Controls.Add(CMB_TankHeightUnits)
                CMB_TankHeightUnits.Location = New System.Drawing.Point(156, 16)
            End If
        End If
        ' Each tab icon is refreshed on every tab change, so the icons reflect edits made on the
        ' previous tab.
        CheckTransientOnTab()
        CheckOptionalDataOnTab()
        CheckDesignAlertsOnTab()
        CheckNotesOnTab(cTab_Specs, cTXT_Notes.Text)
    End Sub
    ''' <summary>
    ''' This is a plain text comparison, so any design factor text other than exactly "1" shows
    ''' image 4. That includes "1.0" and an empty box.
    ''' </summary>
    Private Sub CheckOptionalDataOnTab()
        With TAB_Optional
            .Text = TAB_Optional.Text.Trim
            If TXT_DesignFactorJct.Text <> "1" Then
                .ImageIndex = 4
            Else
                .ImageIndex = -1
            End If
        End With

    End Sub

    ''' <summary>
    ''' KeyCode is passed ByRef, and setting it to 0 cancels the key. When VariableProperties is 0,
    ''' every key is blocked. When ConstantDensity is set, only Delete and Insert are blocked.
    ''' </summary>
    Private Sub TXT_Density_KeyDown(ByRef KeyCode As Integer, ByRef Shift As Integer)
        If SystemData.VariableProperties = 0 Or (SystemData.ConstantDensity = True And (KeyCode = Keys.Delete Or KeyCode = Keys.Insert)) Then
            ShowMessage("Cannot change density because the current model is for a constant density. Variable density can be selected in the System Properties window.", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation, Me, -1, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)

            KeyCode = 0
        End If
    End Sub

    ''' <summary>
    ''' Blocks every typed character under either condition by zeroing KeyAscii after showing the
    ''' same message as the KeyDown handler.
    ''' </summary>
    Private Sub TXT_Density_KeyPress(ByRef KeyAscii As Integer)
        If SystemData.VariableProperties = 0 Or SystemData.ConstantDensity = True Then
            ShowMessage("Cannot change density because the current model is for a constant density. Variable density can be selected in the System Properties window.", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation, Me, -1, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
            KeyAscii = 0
        End If
    End Sub


    ''' <summary>
    ''' Rebuilds transient data set Index from its grid: 0 uses the first grid and 1 the second.
    ''' Only rows whose time and value cells are both numeric are added, so a row of "0.5" and "" is
    ''' skipped. If any point results, the header cells become the units and a quick graph is shown.
    ''' </summary>
    Private Sub UpdateTransGraph(ByRef Index As Integer)
        Dim newRaw As CRawDataSet
        Dim grd As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Dim row As Integer
        Select Case Index
            Case 0
                grd = GRD_TransientData_FirstTransient
                With FormJctObj.JTank
                    ' The set is cleared first, so the grid replaces the stored points instead of
                    ' being appended to them.
                    .ClearAllTransientData(Index, False)
                    For row = 1 To grd.Rows - 1

                        ' AndAlso skips the conversion whenever the time cell is not numeric.
                        If IsNumeric(grd.TextMatrix(row, 1)) AndAlso IsNumeric(grd.TextMatrix(row, 2)) Then

                            .AddTransientData(Index, CSingle(grd.TextMatrix(row, 1), False, False), CSingle(grd.TextMatrix(row, 2), False, False))
                        End If
                    Next row
                End With
                grd = Nothing
                newRaw = FormJctObj.JTank.TransientData(Index)
                With newRaw
                    If .NumDataPoints > 0 Then
                        .XUnits = GRD_TransientData_FirstTransient.TextMatrix(0, 1)
                        .YUnits(1) = GRD_TransientData_FirstTransient.TextMatrix(0, 2)
                        DisplayQuickGraphData(Me, FormJctObj.JTank.TransientData(Index), "", "", "Junction J" & ToSTR(FormJctObj.Number) & " Transient Data", 0, "", "", "", 1, -1, 100000, -1, -1)
                    End If
                End With
            
            Case 1
            grd = GRD_TransientData_SecondTransient
                With FormJctObj.JTank
                    .ClearAllTransientData(Index, False)
                    For row = 1 To grd.Rows - 1
                        If IsNumeric(grd.TextMatrix(row, 1)) AndAlso IsNumeric(grd.TextMatrix(row, 2)) Then
                            .AddTransientData(Index, CSingle(grd.TextMatrix(row, 1), False, False), CSingle(grd.TextMatrix(row, 2), False, False))
                        End If
                    Next row
                End With
                grd = Nothing
                newRaw = FormJctObj.JTank.TransientData(Index)
                With newRaw
                    If .NumDataPoints > 0 Then
                        .XUnits = GRD_TransientData_SecondTransient.TextMatrix(0, 1)
                        .YUnits(1) = GRD_TransientData_SecondTransient.TextMatrix(0, 2)
                        DisplayQuickGraphData(Me, FormJctObj.JTank.TransientData(Index), "", "", "Junction J" & ToSTR(FormJctObj.Number) & " Transient Data", 0, "", "", "", 1, -1, 100000, -1, -1)
                    End If
                End With
            
        End Select
    End Sub

    ''' <summary>
    ''' Does nothing unless XTSEnabled is set. Both grids get the same headers, and the column 2
    ''' label depends on the reservoir model, the transient model and the absolute/percent option.
    ''' For example, finite closed with Absolute gives "Relief Pressure" with the max-pressure
    ''' units. Infinite with a transient model other than 1 or 2 leaves column 2 unchanged.
    ''' </summary>
    Private Sub LoadTransientGridHeaders()
        Dim grd As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Dim row As Integer

        If XTSEnabled = False Then Exit Sub

            Dim s As Integer

            For s = 0 To 1
                Select Case s
                    Case 0
                        grd = GRD_TransientData_FirstTransient
                        ' The grid goes through SetGridMaxRows before its headers are written, and
                        ' grd is then assigned back to the form field.
                        SetGridMaxRows(grd, 1)
                        GRD_TransientData_FirstTransient = grd
                        With GRD_TransientData_FirstTransient
                            .Cols = 3
                            .TextMatrix(0, 0) = "Data" & vbNewLine & "Point"
                            .TextMatrix(0, 1) = "Time" & vbNewLine & "(" & COMPDATA.ParameterData.PreferredUnits(24) & ")"
                            If OPT_ReservoirModel_InfiniteReservoir.Checked Then
                                If CMB_TransientModel.AFTListSelectedValue = 1 Then
                                    If OPT_AbsoluteTransient_Absolute.Checked Then
                                        .TextMatrix(0, 2) = "Surface Elev." & vbNewLine & "(" & CMB_LiquidElevationUnits.Text & ")"
                                    Else
                                        .TextMatrix(0, 2) = "% Surface Elev." & vbNewLine & "of Steady State"
                                    End If
                                ElseIf CMB_TransientModel.AFTListSelectedValue = 2 Then 'pressure
                                    If OPT_AbsoluteTransient_Absolute.Checked Then
                                        .TextMatrix(0, 2) = "Surface Pressure" & vbNewLine & "(" & CMB_SurfacePressureUnits.Text & ")"
                                    Else
                                        .TextMatrix(0, 2) = "% Surface Pressure" & vbNewLine & "of Steady State"
                                    End If
                                End If
                            ElseIf OPT_ReservoirModel_FiniteOpen.Checked Then 'open to atmosphere
                                If OPT_AbsoluteTransient_Absolute.Checked Then
                                    .TextMatrix(0, 2) = "Surface Pressure" & vbNewLine & "(" & CMB_SurfacePressureUnits.Text & ")"
                                Else
                                    .TextMatrix(0, 2) = "% Surface Pressure" & vbNewLine & "of Steady State"
                                End If
                            ElseIf OPT_ReservoirModel_FiniteClosed.Checked Then
                                If OPT_AbsoluteTransient_Absolute.Checked Then
                                    .TextMatrix(0, 2) = "Relief Pressure" & vbNewLine & "(" & CMB_MaxPressureUnits.Text & ")"
                                Else
                                    .TextMatrix(0, 2) = "% Relief Pressure" & vbNewLine & "of Steady State"
                                End If
                            End If
                            ' Column 0 numbers the data rows 1 through Rows-1.
                            For row = 1 To .Rows - 1
                                .TextMatrix(row, 0) = ToSTR(row)
                            Next row
                            .FixedAlignment(0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
                            .FixedAlignment(1) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
                            .FixedAlignment(2) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
                            .ColAlignment(0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
                            .ColAlignment(1) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightCenter
                            .ColAlignment(2) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightCenter
                        End With

                    Case 1

                        grd = GRD_TransientData_SecondTransient
                        SetGridMaxRows(grd, 1)
                        GRD_TransientData_SecondTransient = grd
                        With GRD_TransientData_SecondTransient
                            .Cols = 3
                            .TextMatrix(0, 0) = "Data" & vbNewLine & "Point"
                            .TextMatrix(0, 1) = "Time" & vbNewLine & "(" & COMPDATA.ParameterData.PreferredUnits(24) & ")"
                            If OPT_ReservoirModel_InfiniteReservoir.Checked Then
                                If CMB_TransientModel.AFTListSelectedValue = 1 Then
                                    If OPT_AbsoluteTransient_Absolute.Checked Then
                                        .TextMatrix(0, 2) = "Surface Elev." & vbNewLine & "(" & CMB_LiquidElevationUnits.Text & ")"
                                    Else
                                        .TextMatrix(0, 2) = "% Surface Elev." & vbNewLine & "of Steady State"
                                    End If
                                ElseIf CMB_TransientModel.AFTListSelectedValue = 2 Then 'pressure
                                    If OPT_AbsoluteTransient_Absolute.Checked Then
                                        .TextMatrix(0, 2) = "Surface Pressure" & vbNewLine & "(" & CMB_SurfacePressureUnits.Text & ")"
                                    Else
                                        .TextMatrix(0, 2) = "% Surface Pressure" & vbNewLine & "of Steady State"
                                    End If
                                End If
                            ElseIf OPT_ReservoirModel_FiniteOpen.Checked Then 'open to atmosphere
                                If OPT_AbsoluteTransient_Absolute.Checked Then
                                    .TextMatrix(0, 2) = "Surface Pressure" & vbNewLine & "(" & CMB_SurfacePressureUnits.Text & ")"
                                Else
                                    .TextMatrix(0, 2) = "% Surface Pressure" & vbNewLine & "of Steady State"
                                End If
                            ElseIf OPT_ReservoirModel_FiniteClosed.Checked Then
                                If OPT_AbsoluteTransient_Absolute.Checked Then
                                    .TextMatrix(0, 2) = "Relief Pressure" & vbNewLine & "(" & CMB_MaxPressureUnits.Text & ")"
                                Else
                                    .TextMatrix(0, 2) = "% Relief Pressure" & vbNewLine & "of Steady State"
                                End If
                            End If
                           
                            ' Row numbering follows the current Rows count, the same way as for
                            ' the first grid.
                            For row = 1 To .Rows - 1
                                .TextMatrix(row, 0) = ToSTR(row)
                            Next row
                            .FixedAlignment(0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
                            .FixedAlignment(1) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
                            .FixedAlignment(2) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
                            .ColAlignment(0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
                            .ColAlignment(1) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightCenter
                            .ColAlignment(2) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightCenter
                        End With
                End Select
            Next s
        ' Both grids are sized once, after their headers are complete.
        SizeGridGenericTopBottomRowsOnly(GRD_TransientData_FirstTransient, 10, 0)
        SizeGridGenericTopBottomRowsOnly(GRD_TransientData_SecondTransient, 10, 0)
    End Sub
    Private Sub UpdateChempak()

    End Sub

    Private Sub CheckForPipeDepths()
        Dim zeroesFlag As Boolean

        zeroesFlag = False

    End Sub

End Class
