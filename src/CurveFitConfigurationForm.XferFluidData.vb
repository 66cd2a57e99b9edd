' Copies the fluid definition being edited on this form into the fluid object of a
' FluidEditListForm, and handles the form's reference-density options, data-grid navigation, chart
' buttons and pump operating-region options. XferFluidDataFromForm reads GRD_Data,
' GRD_FluidConstants, GRD_PressEnthalpy, GRD_PressDensity and several text boxes. It also relies
' on ColCurveFitConstants and RawDataObj already holding the fitted constants and raw data. The
' operating-region handlers share PumpConfigDataStatus: each one marks it curve-done unless it is
' in the editing state. The preferred-range handler also calls the standard combo's handler to
' refresh the limits.
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports DevExpress.XtraCharts
Imports System.IO
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraCharts.Designer

Partial Friend Class CurveFitConfigurationForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes into SourceForm.CurrentFluidObj. TransferUnitsToRawDataObj runs before any control is
    ''' read. In EXE_Mode, On Error Resume Next skips any failing statement, such as a bad number
    ''' conversion, and goes on, so that field keeps its earlier value. Outside EXE_Mode, the error
    ''' is raised to the caller.
    ''' </summary>
    Friend Sub XferFluidDataFromForm(ByRef SourceForm As FluidEditListForm)
        If EXE_Mode = True Then
            On Error Resume Next
        End If
        Dim DataColIndex As Integer
        Dim SubIndex As Integer
        Dim ConstIndex As Integer
        Dim I As Integer
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        TransferUnitsToRawDataObj()
        With SourceForm.CurrentFluidObj
            .FluidName = TXT_Name.Text.Trim
            .FluidName = Clean_String(.FluidName)
            .IndependentVariableType = CMB_FluidPropertyIndependentVariable.SelectedItem.Value
            ' Type 0 takes its range from the min and max text boxes and its units from GRD_Data
            ' row 2, column 1. Types 1 and 2 are fixed to 0 to 100 with "Percent" units. Any other
            ' value leaves the earlier range and units in place.
            Select Case .IndependentVariableType
                Case 0
                    .MaxTemp = CSng(TXT_MaxTemp.Text)
                    .MinTemp = CSng(TXT_MinTemp.Text)
                    .TemperatureUnits = CStr(GRD_Data.Cell(CellPropertySettings.flexcpText, 2, 1))
                Case 1 To 2
                    .MaxTemp = 100
                    .MinTemp = 0
                    .TemperatureUnits = "Percent"
            End Select
            '   For each physical property, calculate the index of both the data column and the F0
            '   index, and get the property units for the fluid file.
            Dim lNumApiCurves As Integer = GetNumTableCurves(CurveFitConfigurationForm.colDataTypeEnum.colDataTypeEnthalpyTable)
            ' The enthalpy and density table arrays are sized by the number of table curves
            ' counted in the grid, with a fixed second dimension of 5. They are sized before the
            ' loops below fill them.
            Dim lNumDensityCurves As Integer = GetNumTableCurves(CurveFitConfigurationForm.colDataTypeEnum.colDataTypeDensityTable)
            .ReDimEnthalpyArrays(lNumApiCurves, 5)
            .ReDimDensityArrays(lNumDensityCurves, 5)

            ' Visits the ten property indices 0 to 9. Only polynomial properties get units and
            ' constants taken from their grid column.
            For I = 0 To 9
                If .PhysicalPropertyIsPolynomial(I) Then
                    DataColIndex = GetGridColForPropertyIndex(I)
                    ' Units are read from grid row 2 of the property's column only when that
                    ' column has data. Otherwise they become "None" before the UnitsExist check
                    ' decides whether any constants are copied.
                    If DataExistsForColumn(DataColIndex, 0) Then
                        .PropertyUnits(I) = CStr(GRD_Data.Cell(CellPropertySettings.flexcpText, 2, DataColIndex))
                    Else
                        .PropertyUnits(I) = "None"
                    End If
                    If UnitsExist(.PropertyUnits(I)) Then
                        ' The same curve type from getCurveType is used for every property in this
                        ' loop.
                        .CurveFitType(I) = CInt(getCurveType())
                        ' Types -3 and 1 copy constants and type 2 sets the count to zero. For any
                        ' other type, the earlier count and constants stay as they were.
                        Select Case .CurveFitType(I)
                            Case -3, 1
                                ' The constant count is stored at sub-index -1. For properties 8
                                ' and 9, it is taken from the first column only.
                                .NumCurveFitConsts(I, -1) = ColCurveFitConstants(DataColIndex).NumConstants
                                ' Properties 8 and 9 can span up to ten neighbouring grid columns,
                                ' one sub-curve each, stored at sub-index 0 to 9. The scan stops
                                ' at the first column with no data. For example, data in
                                ' DataColIndex through DataColIndex+2 fills sub-indices 0, 1 and 2
                                ' and leaves the rest untouched. All other properties use
                                ' sub-index 1 only.
                                If I = 8 Or I = 9 Then
                                    For SubIndex = 0 To 9
                                        If DataExistsForColumn(DataColIndex + SubIndex, 0) Then
                                            ' All five slots are cleared before copying, so a fit
                                            ' with fewer constants leaves no old values behind.
                                            ' For example, with NumConstants 3, slots 3 and 4 stay
                                            ' 0.
                                            For ConstIndex = 0 To 4
                                                .CurveFitConstant(I, ConstIndex, SubIndex) = 0
                                            Next ConstIndex
                                            For ConstIndex = 0 To ColCurveFitConstants(DataColIndex + SubIndex).NumConstants - 1
                                                .CurveFitConstant(I, ConstIndex, SubIndex) = ColCurveFitConstants(DataColIndex + SubIndex).ConstVal(ConstIndex)
                                            Next ConstIndex
                                        Else
                                            Exit For
                                        End If
                                    Next SubIndex
                                Else
                                    For ConstIndex = 0 To 4
                                        .CurveFitConstant(I, ConstIndex, 1) = 0
                                    Next ConstIndex
                                    For ConstIndex = 0 To ColCurveFitConstants(DataColIndex).NumConstants - 1
                                        .CurveFitConstant(I, ConstIndex, 1) = ColCurveFitConstants(DataColIndex).ConstVal(ConstIndex)
                                    Next ConstIndex
                                End If
                            Case 2
                                .NumCurveFitConsts(I, -1) = 0
                        End Select
                    End If
                Else
                    '   Set the fluids property units to none, and the number of its constants to zero.
                    If (I = 0) And (.PhysicalPropertyIsPolynomial(9) = True) Then
                        'Do nothing
                    ElseIf (I = 9) And (.PhysicalPropertyIsPolynomial(0) = True) Then
                        'Do nothing
                    Else
                        .PropertyUnits(I) = "None"
                    End If
                End If
            Next I
            '   Transfer the Raw data
            If Not (RawDataObj Is Nothing) Then
                .CreateRawDataSet(RawDataObj)
            Else
                .DestroyRawDataSet()
            End If
            ' GRD_FluidConstants column 1 holds the values by row: 1 molecular weight, 2 Z, 3 Pc,
            ' 4 Tc, 5 acentric factor. Column 2 holds the units for Pc and Tc. An empty Pc or Tc
            ' cell is stored as 0 with "None" units.
            .MolecularWeight = CSingle(GRD_FluidConstants.TextMatrix(1, 1), False, False)
            .Z = CSingle(GRD_FluidConstants.TextMatrix(2, 1), False, False)
            If String.IsNullOrEmpty(GRD_FluidConstants.TextMatrix(3, 1)) Then
                .PC = 0
                .PcUnits = "None"
            Else
                .PC = CSingle(GRD_FluidConstants.TextMatrix(3, 1), False, False)
                .PcUnits = GRD_FluidConstants.TextMatrix(3, 2)
            End If
            If String.IsNullOrEmpty(GRD_FluidConstants.TextMatrix(4, 1)) Then
                .TC = 0
                .TcUnits = "None"
            Else
                .TC = CSingle(GRD_FluidConstants.TextMatrix(4, 1), False, False)
                .TcUnits = GRD_FluidConstants.TextMatrix(4, 2)
            End If
            .AcentricFactor = CSingle(GRD_FluidConstants.TextMatrix(5, 1), False, False)
            '   Transfer the Pressue Enthalpy information
            For I = 0 To lNumApiCurves - 1
                .EnthalpyTablePressurePoint(I) = CSingle(GRD_PressEnthalpy.TextMatrix(I + 1, 1), False, False)
            Next I
            If lNumApiCurves > 0 Then
                .Pressure_EnthalpyUnits = CMB_PressEnthUnits.Text
            Else
                .Pressure_EnthalpyUnits = "None"
            End If
            '   Transfer the Pressue Density information
            For I = 0 To lNumDensityCurves - 1
                .DensityTablePressurePoint(I) = CSingle(GRD_PressDensity.TextMatrix(I + 1, 1), False, False)
            Next I
            If lNumDensityCurves > 0 Then
                .Pressure_DensityUnits = CMB_PressDensityUnits.Text
            Else
                .Pressure_DensityUnits = "None"
            End If
            .FileName = "None"
            '   Transfer reference enthalpy information
            If (Not (String.IsNullOrEmpty(TXT_RefTemp.Text))) And (Not (String.IsNullOrEmpty(TXT_RefEnthalpy.Text))) And (Not (String.IsNullOrEmpty(CMB_RefEnthalpyUnits.Text))) Then
                .RefTemp = CSingle(TXT_RefTemp.Text, False, False)
                .RefEnthalpy = CSingle(TXT_RefEnthalpy.Text, False, False)
                .RefEnthalpyUnits = CMB_RefEnthalpyUnits.Text
            Else
                .RefTemp = -99999
                .RefEnthalpy = 0
                .RefEnthalpyUnits = "None"
            End If
        End With
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' Does nothing while LoadFlag is set. For pumps, the panel is enabled by FlowType 1,
    ''' PressureType 1 or 8, or PowerType 1. For non-pump junctions, it is enabled by FlowType 1 or
    ''' PressureType 1. Every other usage type disables it. The panel is resized in every case that
    ''' gets past the LoadFlag check.
    ''' </summary>
    Private Sub SetRefDensityFrame()
        If LoadFlag Then Exit Sub
        Dim Enabled As Boolean = False
        Select Case mvarFormUsageType
            Case formusageEnum.formusagePump
                If FlowType = 1 Then Enabled = True
                If PressureType = 1 Then
                    Enabled = True
                ElseIf PressureType = 8 Then
                    Enabled = True
                End If
                If PowerType = 1 Then Enabled = True
            Case formusageEnum.formusageNonPumpJct
                If FlowType = 1 Then Enabled = True
                If PressureType = 1 Then Enabled = True
        End Select
        PNL_RefDensity.Enabled = Enabled
        SizeRefDensityPanel()
    End Sub

    ''' <summary>
    ''' These three option handlers act only on the button that became checked, and ignore
    ''' unchecking. Water at STP and no correction both lock the user density entry; user-specified
    ''' unlocks it and moves focus to it.
    ''' </summary>
    Private Sub OPT_WaterSTP_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_WaterSTP.CheckedChanged
        If OPT_WaterSTP.Checked Then
            TXT_UserRefDensity.Enabled = False
            CMB_UserRefDensityUnits.Enabled = False
        End If
    End Sub

    Private Sub OPT_NoDensityCorrection_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_NoDensityCorrection.CheckedChanged
        If OPT_NoDensityCorrection.Checked Then
            TXT_UserRefDensity.Enabled = False
            CMB_UserRefDensityUnits.Enabled = False
        End If
    End Sub

    Private Sub OPT_UserSpecified_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_UserSpecified.CheckedChanged
        If OPT_UserSpecified.Checked Then
            TXT_UserRefDensity.Enabled = True
            CMB_UserRefDensityUnits.Enabled = True
            TXT_UserRefDensity.Focus()
        End If
    End Sub

    Private Sub SizeRefDensityPanel()
        ' The panel height ends 15 units below the bottom of the user density units combo, so the
        ' lowest control stays inside the panel.
        PNL_RefDensity.Height = CMB_UserRefDensityUnits.Top + CMB_UserRefDensityUnits.Height + 15
    End Sub

    Private Sub BTN_RefDesnityInfo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_RefDesnityInfo.Click
        ' The help topic depends on the header text in GRD_Data row 1, column 2.
        If GRD_Data.TextMatrix(1, 2) = "Compression Ratio" Then
            Get_Help(5009)
        Else
            Get_Help(5006)
        End If
    End Sub

    Private Sub GRD_Data_BeforeMouseDown(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_Data.BeforeMouseDown
        ' A right-click shows the mEditGrid menu at the pointer. Cancelling the event stops the
        ' grid from also handling that click.
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            mEditGrid.Show(eventSender, eventArgs.X, eventArgs.Y)
            eventArgs.Cancel = True
        End If
    End Sub

    Private Sub GRD_Data_SetupEditor(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Data.SetupEditor
        ' This runs each time the editor is set up. The handler is removed before it is added so
        ' repeated setups do not stack duplicate KeyDown handlers on the same editor. Any error
        ' from the removal is ignored.
        GRD_Data.Editor.ContextMenuStrip = mEditGrid
        Try
            RemoveHandler GRD_Data.Editor.KeyDown, AddressOf GRD_Data_KeyDown
        Catch ex As Exception
        End Try
        AddHandler GRD_Data.Editor.KeyDown, AddressOf GRD_Data_KeyDown
    End Sub

    ''' <summary>
    ''' Enter and Right move one column right, wrapping to column 1 of the next row. From the last
    ''' cell, they go to the first row below the frozen rows and scroll it to the top. Left moves
    ''' the other way, wrapping to the last column of the previous row and, from the first editable
    ''' row, to the last cell of the grid. Column 0 is never the target. For example, with Cols 4 at
    ''' column 3 of a middle row, Enter goes to column 1 of the next row. Any exception is ignored.
    ''' </summary>
    Private Sub GRD_Data_KeyDown(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs)
        Try
            If eventArgs.KeyCode = Keys.Enter Or eventArgs.KeyCode = Keys.Right Then
                If GRD_Data.Col < GRD_Data.Cols - 1 Then
                    GRD_Data.Col += 1
                ElseIf GRD_Data.Row < GRD_Data.Rows - 1 Then
                    GRD_Data.Col = 1
                    GRD_Data.Row += 1
                Else
                    GRD_Data.Col = 1
                    GRD_Data.Row = GRD_Data.FrozenRows + 1
                    GRD_Data.TopRow = GRD_Data.Row
                End If
            ElseIf eventArgs.KeyCode = Keys.Left Then
                If GRD_Data.Col > 1 Then
                    GRD_Data.Col -= 1
                ElseIf GRD_Data.Row > GRD_Data.FrozenRows + 1 Then
                    GRD_Data.Col = GRD_Data.Cols - 1
                    GRD_Data.Row -= 1
                Else
                    GRD_Data.Col = GRD_Data.Cols - 1
                    GRD_Data.Row = GRD_Data.Rows - 1
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Each print button passes its own chart, GRA_Curve_0 to GRA_Curve_5, to the shared print
    ''' routine.
    ''' </summary>
    Private Sub BTN_PrintGraph_0_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_PrintGraph_0.Click
        BTN_PrintGraph_Click(GRA_Curve_0)
    End Sub

    Private Sub BTN_PrintGraph_1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_PrintGraph_1.Click
        BTN_PrintGraph_Click(GRA_Curve_1)
    End Sub

    Private Sub BTN_PrintGraph_2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_PrintGraph_2.Click
        BTN_PrintGraph_Click(GRA_Curve_2)
    End Sub

    Private Sub BTN_PrintGraph_3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_PrintGraph_3.Click
        BTN_PrintGraph_Click(GRA_Curve_3)
    End Sub

    Private Sub BTN_PrintGraph_4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_PrintGraph_4.Click
        BTN_PrintGraph_Click(GRA_Curve_4)
    End Sub

    Private Sub BTN_PrintGraph_5_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_PrintGraph_5.Click
        BTN_PrintGraph_Click(GRA_Curve_5)
    End Sub

    Private Sub BTN_CustomGraph_0_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_CustomGraph_0.Click
        CustomizeGraph(GRA_Curve_0)
    End Sub

    ''' <summary>
    ''' Opens the DevExpress chart designer as a modal dialog on the given chart. All six customize
    ''' buttons send their chart here.
    ''' </summary>
    Public Sub CustomizeGraph(ByVal gr As ChartControl)
        Dim ch As New DevExpress.XtraCharts.Designer.ChartDesigner(gr)
        ch.ShowDialog()
    End Sub

    Private Sub BTN_CustomGraph_1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_CustomGraph_1.Click
        CustomizeGraph(GRA_Curve_1)
    End Sub

    Private Sub BTN_CustomGraph_2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_CustomGraph_2.Click
        CustomizeGraph(GRA_Curve_2)
    End Sub

    Private Sub BTN_CustomGraph_3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_CustomGraph_3.Click
        CustomizeGraph(GRA_Curve_3)
    End Sub

    Private Sub BTN_CustomGraph_4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_CustomGraph_4.Click
        CustomizeGraph(GRA_Curve_4)
    End Sub

    Private Sub BTN_CustomGraph_5_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_CustomGraph_5.Click
        CustomizeGraph(GRA_Curve_5)
    End Sub

    ''' <summary>
    ''' Pumps only. When the runout flow is positive, the largest raw independent value is compared
    ''' with it. If that value is larger, it becomes max X for graph 0 and the boxes stay editable;
    ''' otherwise max X is set to the runout and the boxes are locked. For example, runout 500 with
    ''' data up to 650 gives 650, editable. With no positive runout, the boxes are unlocked and max
    ''' X is left unchanged. Only TXT_MaxX_0 to TXT_MaxX_4 are affected, and graph 0 is redrawn at
    ''' the end.
    ''' </summary>
    Private Sub ResetPumpGraphsMaxXVals()
        If mvarFormUsageType <> formusageEnum.formusagePump Then Exit Sub
        If CSingle(TXT_RunoutFlowRate.Text, False, False) > 0 Then
            Dim MaxRan As Single = MaxRawDataIndependentVar()
            If MaxRan > CSingle(TXT_RunoutFlowRate.Text, False, False) Then
                TXT_MaxX_0.Text = MaxRan.ToString
                EnableTextBox(TXT_MaxX_0, True, False, False)
                EnableTextBox(TXT_MaxX_1, True, False, False)
                EnableTextBox(TXT_MaxX_2, True, False, False)
                EnableTextBox(TXT_MaxX_3, True, False, False)
                EnableTextBox(TXT_MaxX_4, True, False, False)
            Else
                TXT_MaxX_0.Text = TXT_RunoutFlowRate.Text
                EnableTextBox(TXT_MaxX_0, False, False, False)
                EnableTextBox(TXT_MaxX_1, False, False, False)
                EnableTextBox(TXT_MaxX_2, False, False, False)
                EnableTextBox(TXT_MaxX_3, False, False, False)
                EnableTextBox(TXT_MaxX_4, False, False, False)
            End If
        Else
            EnableTextBox(TXT_MaxX_0, True, False, False)
            EnableTextBox(TXT_MaxX_1, True, False, False)
            EnableTextBox(TXT_MaxX_2, True, False, False)
            EnableTextBox(TXT_MaxX_3, True, False, False)
            EnableTextBox(TXT_MaxX_4, True, False, False)
        End If
        BTN_UpdateGraph_0_Click(BTN_UpdateGraph_0, New EventArgs)
    End Sub

    Private Sub OPT_HIStandard_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_PORHIStandard.CheckedChanged
        If OPT_PORHIStandard.Checked Then
            ' Status becomes curve-done unless it is in the editing state. The low and high boxes
            ' are locked here because the selected standard fills them.
            If PumpConfigDataStatus <> ConfigStatus.statusEditing Then PumpConfigDataStatus = ConfigStatus.statusCurveDone
            CMB_HIStandard.Enabled = True
            LBL_PORLowEnd.Enabled = True
            LBL_PORHighEnd.Enabled = True
            LBL_PORLowBEPQ.Enabled = True
            LBL_PORHighBEPQ.Enabled = True
            EnableTextBox(TXT_PORHigh, False, False, False)
            EnableTextBox(TXT_PORLow, False, False, False)
            ' Runs the combo handler so the limits match the standard that is currently selected.
            CMB_HIStandard_SelectedValueChanged(eventSender, eventArgs)
        End If
    End Sub

    Private Sub OPT_PORAPI610_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_PORAPI610.CheckedChanged
        If OPT_PORAPI610.Checked Then
            If PumpConfigDataStatus <> ConfigStatus.statusEditing Then PumpConfigDataStatus = ConfigStatus.statusCurveDone
            CMB_HIStandard.Enabled = False
            LBL_PORLowEnd.Enabled = True
            LBL_PORHighEnd.Enabled = True
            LBL_PORLowBEPQ.Enabled = True
            LBL_PORHighBEPQ.Enabled = True
            EnableTextBox(TXT_PORHigh, False, False, False)
            EnableTextBox(TXT_PORLow, False, False, False)
            ' Fixed limits of 70 and 120 are written as integers into Text, which is allowed
            ' because Option Strict is Off.
            TXT_PORLow.Text = 70
            TXT_PORHigh.Text = 120
        End If
    End Sub

    Private Sub OPT_PORUserSpec_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_PORUserSpec.CheckedChanged
        If OPT_PORUserSpec.Checked Then
            If PumpConfigDataStatus <> ConfigStatus.statusEditing Then PumpConfigDataStatus = ConfigStatus.statusCurveDone
            CMB_HIStandard.Enabled = False
            LBL_PORLowEnd.Enabled = True
            LBL_PORHighEnd.Enabled = True
            LBL_PORLowBEPQ.Enabled = True
            LBL_PORHighBEPQ.Enabled = True
            ' Unlocks the low and high boxes and keeps whatever values they already hold.
            EnableTextBox(TXT_PORHigh, True, False, False)
            EnableTextBox(TXT_PORLow, True, False, False)
        End If
    End Sub

    Private Sub CMB_HIStandard_SelectedValueChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_HIStandard.SelectedValueChanged
        ' Each standard code sets a low and high pair, for example code 3 gives 85 and 115. Any
        ' other value leaves both boxes unchanged.
        Select Case CMB_HIStandard.AFTListSelectedValue()
            Case 1
                TXT_PORLow.Text = 70
                TXT_PORHigh.Text = 120
            Case 2
                TXT_PORLow.Text = 80
                TXT_PORHigh.Text = 120
            Case 3
                TXT_PORLow.Text = 85
                TXT_PORHigh.Text = 115
            Case 4
                TXT_PORLow.Text = 90
                TXT_PORHigh.Text = 110
        End Select
    End Sub

    Private Sub OPT_PORNone_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_PORNone.CheckedChanged
        If OPT_PORNone.Checked Then
            If PumpConfigDataStatus <> ConfigStatus.statusEditing Then PumpConfigDataStatus = ConfigStatus.statusCurveDone
            CMB_HIStandard.Enabled = False
            LBL_PORLowEnd.Enabled = False
            LBL_PORHighEnd.Enabled = False
            LBL_PORLowBEPQ.Enabled = False
            LBL_PORHighBEPQ.Enabled = False
            ' Both boxes are locked with the fourth EnableTextBox argument set to True; among
            ' these handlers, only the None options pass True there.
            EnableTextBox(TXT_PORHigh, False, False, True)
            EnableTextBox(TXT_PORLow, False, False, True)
        End If
    End Sub

    Private Sub OPT_AORNone_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_AORNone.CheckedChanged
        If OPT_AORNone.Checked Then
            If PumpConfigDataStatus <> ConfigStatus.statusEditing Then PumpConfigDataStatus = ConfigStatus.statusCurveDone
            ' With EnableMisaVoFeatures set, min-speed boxes and separate low and high labels are
            ' present and disabled too. Otherwise only the full-speed boxes and the lower and
            ' upper unit labels change. Nothing is re-enabled here.
            If EnableMisaVoFeatures Then
                LBL_AORFlowUnits.Enabled = False
                LBL_AORLowFlow.Enabled = False
                LBL_AORHighFlow.Enabled = False
                LBL_AORFullSpeed.Enabled = False
                LBL_AORMinSpeed.Enabled = False
                EnableTextBox(TXT_AORLowFlowFullSpeed, False, False, True)
                EnableTextBox(TXT_AORLowFlowMinSpeed, False, False, True)
                EnableTextBox(TXT_AORHighFlowFullSpeed, False, False, True)
                EnableTextBox(TXT_AORHighFlowMinSpeed, False, False, True)
            Else
                LBL_AORFlowUnitsLower.Enabled = False
                LBL_AORFlowUnitsUpper.Enabled = False
                LBL_AORFullSpeed.Enabled = False
                LBL_AORMinSpeed.Enabled = False
                EnableTextBox(TXT_AORLowFlowFullSpeed, False, False, True)
                EnableTextBox(TXT_AORHighFlowFullSpeed, False, False, True)
            End If
        End If
    End Sub

End Class
