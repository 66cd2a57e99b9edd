' Fits curves to each checked component's grid data when the curve-fit button is pressed, then
' updates the graphs and the form's state. The handler first checks inputs for the form's usage
' type. It then loops over the checked components: it loads each column's X/Y points, fits a
' polynomial (or handles interpolation, single-point and empty cases), and stores the terms in
' ColCurveFitConstants. For the non-Newtonian power-law and Bingham usages it turns the fit into
' K/n or Rc/Sy values and a chart title. Afterwards it unchecks components that got no fit, sets
' the graph's maximum X, marks the status as curve-done and shows the first chart that has data.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Imports System.Runtime.InteropServices
Imports System.Math
Partial Class CurveFitConfigurationForm
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Each exit path resets the wait cursor before showing a message, so the cursor is not left
    ''' busy while a dialog waits for input.
    ''' </summary>
    Private Sub BTN_PerformCurveFit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_PerformCurveFit.Click
        Dim bCurveOK As Boolean
		Dim CurveOrderText As String
        Dim lNumData As Integer
        Dim nDataTypeCol As Integer
        Dim strMsg As String
        Dim nGraph As Integer
        ' Zeroes is indexed by OutputID and sized from GRD_Data.Cols. Each OutputID must therefore
        ' be below the grid's column count. An entry becomes True only when that column received a
        ' fit or interpolation.
        Dim Zeroes() As Boolean
        Dim MaxX As Single
        Dim DummyVal As String
        Dim tmpX() As Single
        Dim tmpY() As Single
        Dim i As Integer
        Dim km As Double
        Dim Sy As Double
        Dim Rc As Double
        Dim varCurveOrder As Integer
        Dim Terms() As Single
        Dim stmp As String
        Dim OutputID As Integer
        Dim ConstantIndex As Integer
        ' Errors are suppressed only in EXE_Mode; in any other mode a runtime error here
        ' propagates to the caller.
        If EXE_Mode Then
            On Error Resume Next
        End If
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
		CurveOrderText = Me.CMB_CurveOrder.Text
		varCurveOrder = CInteger(CurveOrderText, False)
        ' With one data row, the user is offered the quadratic fill first, so the loop below then
        ' sees more than one point.
        If (BTN_CreateQuadratic.Visible And NumDataRows() = 1) Then
            strMsg = "You entered only one data point. Would you like to fill the data points to generate a quadratic curve fit?"
            Dim ButtonPressed As DialogResult = ShowMessage(strMsg, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            If (ButtonPressed = System.Windows.Forms.DialogResult.Yes) Then
                BTN_CreateQuadratic_Click(BTN_CreateQuadratic, New EventArgs())
            End If
        End If
        Select Case mvarFormUsageType
            Case formusageEnum.formusagePump
                If (Not EfficiencyDataOK(True)) Then
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    Return
                End If
            Case formusageEnum.formusageNonPumpJct, formusageEnum.formusageSpecialValve, formusageEnum.formusageHexHeatRate, formusageEnum.formusageReliefValve
            Case formusageEnum.formusageNSLPowerLaw, formusageEnum.formusageNSLBinghamPlastic
            Case formusageEnum.formusageFluidProperties
            Case formusageEnum.formusagePipeProperties
            Case formusageEnum.formusageInsulationProperties
            Case formusageEnum.formusageCheckValveDecelData
            Case formusageEnum.formusageSolidProperties
                ' For solid properties, row 3, column 1 of the grid must hold a temperature. If it
                ' is empty, the user is sent back to the first tab and no fit runs.
                DummyVal = GRD_Data.TextMatrix(3, 1)
                stmp = CSingle(DummyVal, False, False)
                If (EmptyString(stmp)) Then
                    strMsg = "Please enter a temperature value. If the properties are all constant you may enter room temperature for the value"
					ShowMessage(strMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
					TAB_Data.SelectedIndex = 0
					Return
				End If
		End Select
		' MaxX starts far below any expected X so the first component's largest X always replaces
		' it.
		MaxX = -9999.0#
		ReDim Zeroes(GRD_Data.Cols - 1)
		For Each CurItem As AFTListItem In Me.LST_CurveFitComponents.CheckedItems
			OutputID = CurItem.Value
			nDataTypeCol = ColDataType(OutputID)
			Zeroes(OutputID) = False
			' The order is read again for each component because the clamp below lowers it per
			' component. For example, with order 3 and 3 points, this component is fitted at order
			' 2 with 3 constants, and the next component starts again from 3.
			CurveOrderText = Me.CMB_CurveOrder.Text
			varCurveOrder = CInteger(CurveOrderText, False)
			bCurveOK = True
			Select Case mvarFormUsageType
				Case formusageEnum.formusageNSLPowerLaw, formusageEnum.formusageNSLBinghamPlastic
					' Only the power-law and Bingham usages pass True as the last argument to
					' LoadDataFromGrid.
					LoadDataFromGrid(1, OutputID, lNumData, tmpX, tmpY, True)
				Case Else
					LoadDataFromGrid(1, OutputID, lNumData, tmpX, tmpY, False)
			End Select
			If (lNumData > 0) Then
				MaxX = Maximum(MaxX, MaxMinSet(lNumData, tmpX, MaxMinEnum.MaxFlag, Nothing))
			End If
			' Interpolated columns are never fitted. Their minimum X becomes the graph minimum
			' (the last such column wins), and they count as handled so they stay checked.
			If (ColCurveFitConstants(OutputID).CurveFitType = curvefittypeEnums.curvefittypeXYInterpolation) Then
				mvarMinGraphX = CSng(MaxMinSet(lNumData, tmpX, MaxMinEnum.MinFlag, Nothing))
				Zeroes(OutputID) = True
			Else
				' A column with no points gets all five constants cleared and NumConstants 0.
				' Zeroes stays False, so the column is unchecked after the loop.
				If (lNumData = 0) Then
					For ConstantIndex = 0 To 4
                        ColCurveFitConstants(OutputID).ConstVal(ConstantIndex) = 0
                    Next ConstantIndex
                    ColCurveFitConstants(OutputID).NumConstants = 0
                Else
                    If varCurveOrder >= lNumData Then
                        varCurveOrder = lNumData - 1
                    End If
                End If
                If (lNumData > 1) Then
                    ColCurveFitConstants(OutputID).NumConstants = varCurveOrder + 1
                    Zeroes(OutputID) = True
                    ' ReDim fills Terms with zeros, so a curve type not listed in the Select below
                    ' keeps all-zero terms.
                    ReDim Terms(varCurveOrder)
                    ColCurveFitConstants(OutputID).CurveFitType = getCurveType()
                    Select Case getCurveType()
                        Case curvefittypeEnums.curvefittypePolynomialFluid, curvefittypeEnums.curvefittypePolynomial
                            Call PolyCurveFit(tmpX, tmpY, lNumData, varCurveOrder, Terms)
                        Case curvefittypeEnums.curvefittypeVariableK
                            Call PolyCurveFit(tmpX, tmpY, lNumData, varCurveOrder, Terms)
                        Case curvefittypeEnums.curvefittypeSpecialValve
                            Call PolyCurveFit(tmpX, tmpY, lNumData, varCurveOrder, Terms)
                    End Select
                    Select Case mvarFormUsageType
                        Case formusageEnum.formusagePump
                            ' Only pump column type 3 is checked by PumpCurveOK. If the user
                            ' rejects the curve, the handler exits before this column's terms are
                            ' stored; columns processed earlier keep their new constants.
                            If (nDataTypeCol = 3) Then
                                If (Not PumpCurveOK(0, Terms, varCurveOrder, True)) Then
                                    System.Windows.Forms.Cursor.Current = Cursors.Default

                                    strMsg = "Do you still want to use this curve fit?"
                                    Dim ButtonPressed As DialogResult = ShowMessage(strMsg, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                                    If ButtonPressed = Windows.Forms.DialogResult.No Then
                                        Exit Sub
                                    End If
                                End If
                            End If
                        Case formusageEnum.formusageNSLPowerLaw, formusageEnum.formusageNSLBinghamPlastic
                            ' The linear term is the slope; a zero slope cannot be used for either
                            ' non-Newtonian model, so the whole operation stops.
                            If (Terms(1) = 0) Then
                                bCurveOK = False
                                System.Windows.Forms.Cursor.Current = Cursors.Default
                                strMsg = "The slope of this data is zero and cannot be used."
                                ShowMessage(strMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                                Exit Sub
                            Else
                                ' The slope of the first fit becomes n. The fill routine is called
                                ' with it, then the same arrays are fitted again, and K or Rc and
                                ' Sy come from the second fit's terms.
                                nPowerLaw = Terms(1)
                                If (mvarFormUsageType = formusageEnum.formusageNSLPowerLaw) Then
                                    Call FillNSLPowerLawColumns(nPowerLaw, lNumData, tmpX, tmpY)
                                Else
                                    Call FillNSLBinghamPlasticColumns(nPowerLaw, lNumData, tmpX, tmpY)
                                End If
                                Call PolyCurveFit(tmpX, tmpY, lNumData, varCurveOrder, Terms)
                                'fill in k and n
                                If (mvarFormUsageType = formusageEnum.formusageNSLPowerLaw) Then
                                    ' Terms(0) is treated as a base-10 logarithm, so K is 10
                                    ' raised to it. K is converted from the grid's pressure unit
                                    ' (cell 2,2) to Pascals and scaled by the conversion factor
                                    ' for the grid's rate unit (cell 2,1). It is then stored in
                                    ' lbm/sec-ft.
                                    km = 10 ^ Terms(0)
                                    km = km * ConvertPressure(1, GRD_Data.TextMatrix(2, 2), "Pascals", -1)
                                    km = km * GetConversionFactor(39, GRD_Data.TextMatrix(2, 1), "1/seconds")
                                    KPowerLaw_lbm_p_sec_ft = CSng(km * Convert_To_lbm_p_sec_ft("Pa-sec"))
                                    'now set k and n
                                    km = KPowerLaw_lbm_p_sec_ft * Convert_From_lbm_p_sec_ft(NSL_ViscUnits_k)
                                    DummyVal = "K = " & FormattedNumber(km, km, km, 4) & " " & NSL_ViscUnits_k
                                    DummyVal = DummyVal & ", n = " & FormattedNumber(nPowerLaw, nPowerLaw, nPowerLaw, 4)
                                    DataChartDefinition(0).Title = DummyVal
                                Else
                                    ' For Bingham, the intercept is the yield stress Sy and the
                                    ' slope is Rc. Sy is kept in psia for storage and converted to
                                    ' NSL_ViscUnits_n only for the chart title.
                                    Sy = Terms(0)
                                    Sy = Sy * ConvertPressure(1, GRD_Data.TextMatrix(2, 2), "Pascals", -1)
                                    SyBinghamPsia = ConvertPressure(CSng(Sy), "Pascals", "psia", -1)
                                    Sy = ConvertPressure(CSng(Sy), "Pascals", NSL_ViscUnits_n, -1)
                                    'Rc = k in pascal-seconds
                                    Rc = Terms(1)
                                    Rc = Rc * ConvertPressure(1, GRD_Data.TextMatrix(2, 2), "Pascals", -1)
                                    Rc = Rc * GetConversionFactor(39, GRD_Data.TextMatrix(2, 1), "1/seconds")
                                    RcBingham_lbm_p_sec_ft = CSng(Rc * Convert_To_lbm_p_sec_ft("Pa-sec"))
                                    Rc = RcBingham_lbm_p_sec_ft * Convert_From_lbm_p_sec_ft(NSL_ViscUnits_k)
                                    DummyVal = "Rc = " & FormattedNumber(Rc, Rc, Rc, 4) & " " & NSL_ViscUnits_k
                                    DummyVal = DummyVal & ", Sy = " & FormattedNumber(Sy, Sy, Sy, 4) & " " & NSL_ViscUnits_n
                                    DataChartDefinition(0).Title = DummyVal
                                End If
                                ' Slot 4 of ColCurveFitConstants always receives the two raw
                                ' terms, whatever the OutputID.
                                ColCurveFitConstants(4).NumConstants = 2
                                ColCurveFitConstants(4).ConstVal(0) = Terms(0)
                                ColCurveFitConstants(4).ConstVal(1) = Terms(1)

                            End If
                    End Select
                    ' ConstVal has five slots (0 to 4). Unused slots above the fitted order are
                    ' zeroed, so no terms from an earlier, higher-order fit are left behind.
                    For i = 0 To varCurveOrder
                        ColCurveFitConstants(OutputID).ConstVal(i) = Terms(i)
                    Next i
                    For i = varCurveOrder + 1 To 4
                        ColCurveFitConstants(OutputID).ConstVal(i) = 0
                    Next i
                    ' For the pump type-3 column, MaxX is replaced by the value from
                    ' GetMaxXAxisValue, not combined with the running maximum, and it also becomes
                    ' the graph maximum.
                    If mvarFormUsageType = formusageEnum.formusagePump And nDataTypeCol = 3 Then
                        MaxX = GetMaxXAxisValue(Terms, varCurveOrder + 1, True)
                        mvarMaxGraphX = MaxX
                    End If
                ElseIf lNumData = 1 Then
                    ' A single point gives a constant curve whose only constant is that point's Y;
                    ' the arrays are 1-based, so the point is at index 1.
                    With ColCurveFitConstants(OutputID)
                        .NumConstants = 1
                        Zeroes(OutputID) = True
                        .CurveFitType = getCurveType()
                        .ConstVal(0) = tmpY(1)
                    End With
                End If
            End If
            If lNumData > 0 Then
                ' The last point is compared with MaxX as well, so the graph range covers the
                ' final X of every column with data.
                If MaxX < tmpX(lNumData) Then MaxX = tmpX(lNumData)
            End If
        Next CurItem
        ' Components that received no fit or interpolation are unchecked so the checked list
        ' matches the stored constants.
        For ConstantIndex = 0 To Me.LST_CurveFitComponents.Items.Count - 1
            OutputID = Me.LST_CurveFitComponents.Items(ConstantIndex).Value
            If (Not Zeroes(OutputID)) Then Me.LST_CurveFitComponents.SetItemChecked(ConstantIndex, False)
        Next ConstantIndex
            If bCurveOK = True Then
                DisplayConstants()
                Select Case getCurveType()
                    Case curvefittypeEnums.curvefittypePolynomialFluid, curvefittypeEnums.curvefittypeVariableK, curvefittypeEnums.curvefittypePolynomial
                        ' If a graph maximum already exists, it only grows to MaxX. Otherwise MaxX
                        ' is rounded by RoundNumber, passing 1 when MaxX is positive and -1 when
                        ' it is not.
                        If (mvarMaxGraphX > 0) Then
                            If (mvarMaxGraphX < MaxX) Then mvarMaxGraphX = MaxX
                        Else
                            If (MaxX > 0) Then
                                mvarMaxGraphX = RoundNumber(MaxX, 1, 2)
                            Else
                                mvarMaxGraphX = RoundNumber(MaxX, -1, 2)
                            End If
                        End If
                        Call SetAllMaxXTextTo(mvarMaxGraphX)
                    Call UpdateGraph(-1)

                ' Special-valve fits keep the existing mvarMaxGraphX rather than the data's MaxX.
                Case curvefittypeEnums.curvefittypeSpecialValve
                    Me.TXT_MaxX_0.Text = CStr(mvarMaxGraphX)
                    Call UpdateGraph(-1)
                End Select
                'Is curve fit, so set status to .statusCurveDone:--------------------
                PumpConfigDataStatus = ConfigStatus.statusCurveDone
                If mvarFormUsageType = formusageEnum.formusagePump Then
                    Call ResetPumpGraphsMaxXVals()
                End If
                ' The form accepts automatically only for a single configuration with the graph
                ' shown. In multiple-configuration mode, the user stays on the form.
                If mvarConfigType <> pumpconfigtype.configMultiple And Not mvarDontShowGraph Then
                    Call BTN_Accept_Click(BTN_Accept, New System.EventArgs())
                End If
                Select Case getCurveType()
                    ' Interpolation writes the same maximum into all five max-X boxes and redraws
                    ' the graphs.
                    Case curvefittypeEnums.curvefittypeXYInterpolation
                        TXT_MaxX_0.Text = CStr(mvarMaxGraphX)
                        TXT_MaxX_1.Text = CStr(mvarMaxGraphX)
                        TXT_MaxX_2.Text = CStr(mvarMaxGraphX)
                        TXT_MaxX_3.Text = CStr(mvarMaxGraphX)
                        TXT_MaxX_4.Text = CStr(mvarMaxGraphX)
                        Call UpdateGraph(-1)
                End Select
                If Not mvarDontShowGraph Then
                    For nGraph = 0 To NumDataCharts - 1
                        If (DataChartDefinition(nGraph).DoesChartHaveData = True) Then
                            ' Chart tabs follow three fixed tabs, so chart order k maps to tab 3 +
                            ' k; only the first chart with data is shown and selected.
                            i = 3 + DataChartDefinition(nGraph).ChartOrder
                            Me.TAB_Data.TabPages(i).PageVisible = True
                            Me.TAB_Data.SelectedIndex = i
                            Exit For
                        End If
                    Next nGraph
                End If
            Else
                System.Windows.Forms.Cursor.Current = Cursors.Default
                strMsg = "No parameters have been selected for curve fitting."
                ShowMessage(strMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            End If
            System.Windows.Forms.Cursor.Current = Cursors.Default
            ' The OK button gets focus only when it is visible and enabled, so the user can
            ' confirm the result directly.
            If BTN_OK.Visible And BTN_OK.Enabled Then BTN_OK.Focus()
        End Sub
    End Class
