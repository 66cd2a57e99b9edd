Option Compare Text

Imports C1.Win.C1FlexGrid.Classic

Partial Module JUNCTION

#Region "Subroutine that Displays Common Curve Data in the Pump, Reducer, and MOV Specification Windows."

    ''' <summary>
    ''' Draws the actual graph if desired.
    ''' </summary>
    ''' <param name="SpecForm">A reference to the object containing the controls the routine modifies.</param>
    ''' <param name="LocalJctObj">The appropriate referenced upstream or downstream junction object.</param>
    ''' <param name="DisplayFlag">If the graph and grid should be redrawn (0), just the grid (1), or just the graph (2).</param>
    ''' <remarks></remarks>
    Friend Sub DisplaySpecWinCurveData(ByRef SpecForm As iSpecWinCurveData, ByRef LocalJctObj As CJctCommon,
                                             Optional ByRef DisplayFlag As Integer = 0)
        '------------------------------------------------------------------------------------
        'This subroutine draws the graph and associated grid based on what is passed in.
        'reference to form from which data in loaded.
        Dim CurveDataExists As Boolean
        Dim FlowType As Integer '--- Flow parameter displayed (volumetric, m', Re, velocity,  standard, and 8V/D)
        Dim FlowUnits As String
        ' Five slots, indices 0 to 4. The loops below read NumConstants entries from it.
        Dim coeff(4) As Single
        Dim data As CRawDataSet
        Dim RawDataIndex As Integer
        Dim PressureUnits As String
        Dim PressureType As Integer
        Dim NumConstants As Integer
        '--- Code from DisplayCurveEq() starts here:
        Dim MaxGraphX As Single
        Dim curvetype As Integer
        Dim i As Integer

        With LocalJctObj

            '--- Determines if constants or raw data exists.
            If (.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypeVariableK) _
                  Or (.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypePolynomial) _
                  Or (.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypeSpecialValve) Then
                NumConstants = .SpecificJunctionType.NumCurveFitConsts
                For i = 0 To NumConstants - 1
                    coeff(i) = .SpecificJunctionType.CurveFitConstant(i)
                Next i
                ' True only when at least one of the first NumConstants coefficients is non-zero.
                ' All zeros, or zero constants, leave the graph empty.
                CurveDataExists = PolyDataExists(NumConstants, coeff)
            ElseIf .SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypeXYInterpolation Then
                ' A raw data object held on the form takes precedence over the junction's raw data
                ' file, and the file name is then not looked at. An object with no points counts
                ' as no data.
                If (SpecForm.cTempRawDataObj IsNot Nothing) Then
                    CurveDataExists = (SpecForm.cTempRawDataObj.NumDataPoints > 0)
                    data = SpecForm.cTempRawDataObj
                Else
                    ' A file-backed set is marked as existing without checking its point count.
                    If Not EmptyString(.RawDataFileName) Then
                        RawDataIndex = COMPDATA.RawDataManager.GetDataSetIndex(.RawDataFileName)
                        data = COMPDATA.RawDataManager.Item(RawDataIndex)
                        CurveDataExists = True
                    End If
                End If
            End If

            '--- Sets the flow parameter type and units.
            curvetype = .SpecificJunctionType.CurveFitType
            MaxGraphX = .SpecificJunctionType.MaxGraphX
            If .SpecificJunctionType.CurveFitType <> curvefittypeEnums.curvefittypeSpecialValve Then
                If .SpecificJunctionType.FlowType <> FlowTypeEnum.TYPE_REYNOLDS Then
                    If UnitsExist(.SpecificJunctionType.FlowUnits) = False Then .SpecificJunctionType.FlowType = COMPDATA.ParameterData.FlowType
                Else
                    .SpecificJunctionType.FlowUnits = "None"
                End If
                If UnitsExist(.SpecificJunctionType.PressureUnits) = False Then .SpecificJunctionType.PressureType = COMPDATA.ParameterData.PressureType
                FlowType = .SpecificJunctionType.FlowType
                PressureType = .SpecificJunctionType.PressureType
                If UnitsExist(.SpecificJunctionType.FlowUnits) = False Then .SpecificJunctionType.FlowUnits = CType(COMPDATA.GetPreferredFlowUnits(FlowType), String)
                FlowUnits = .SpecificJunctionType.FlowUnits
                If UnitsExist(.SpecificJunctionType.PressureUnits) = False Then
                    .SpecificJunctionType.PressureUnits = CType(COMPDATA.GetPreferredPressureUnits(PressureType, True), String)
                End If
                PressureUnits = .SpecificJunctionType.PressureUnits
            Else
                ' Special valves skip the unit defaulting above and always use the fixed
                ' TYPE_OTHER flow type and pressure type 99. The junction's pressure units are
                ' overwritten with "None" on every call.
                FlowType = FlowTypeEnum.TYPE_OTHER
                If UnitsExist(.SpecificJunctionType.FlowUnits) = False Then .SpecificJunctionType.FlowUnits = "lbm-R^0.5/s-psia"
                FlowUnits = .SpecificJunctionType.FlowUnits
                PressureType = 99
                .SpecificJunctionType.PressureUnits = "None"
            End If
        End With

        '------------------------------------------------------------------------------------
        'This code redraws the graph and grid based on what is passed in.
        With SpecForm
            ' Flag 3 redraws only the equation image. The max-axis text below is refreshed
            ' whatever the flag.
            If DisplayFlag = 0 Or DisplayFlag = 3 Then '--- Draws the equation.
                ' For loss models 5 (Cv) and 8 (Kv) the x quantity is pressure, so PressureType
                ' goes in the first argument, with 4 or 5 in the second.
                If GetOption(.cFRM_LossModel, -1) = 5 Then
                    ' NumConstants - 1 is the curve order, e.g. 3 constants give order 2. For XY
                    ' interpolation NumConstants stays 0, so -1 is passed.
                    LoadEqnImage(PressureType, 4, curvetype, NumConstants - 1, True, .cIMG_Equation)
                ElseIf GetOption(.cFRM_LossModel, -1) = 8 Then
                    LoadEqnImage(PressureType, 5, curvetype, NumConstants - 1, True, .cIMG_Equation)
                Else
                    LoadEqnImage(FlowType, PressureType, curvetype, NumConstants - 1, True, .cIMG_Equation)
                End If
            End If
            '-------------------------------------------------------------------------------
            '----- Displays the limit at the top of the frame containing the equation.
            If MaxGraphX > 0 Then
                .cTXT_MaxAxisValue.Text = ToSTR(MaxGraphX)
            Else
                ' A zero or negative limit is shown as an empty box rather than a number.
                .cTXT_MaxAxisValue.Text = "" 'This line fixes the "0" bug
            End If

            ' The graph is drawn before the grid is rebuilt. The graph routine also disables the
            ' update-graph button.
            If DisplayFlag = 0 Or DisplayFlag = 2 Then DisplayCurveAFTGraph(SpecForm, LocalJctObj, .cGRA_Curve, PressureUnits, PressureType, FlowType, FlowUnits, curvetype, CurveDataExists, NumConstants, coeff, data, MaxGraphX)
            If DisplayFlag = 0 Or DisplayFlag = 1 Then
                With .cGRD_Constants
                    Select Case GetOption(SpecForm.cFRM_LossModel, -1)
                        Case Is = 5, 8
                            ' The grid is rebuilt from scratch on every call. Row 0 is overwritten
                            ' and every later row is appended, each immediately tagged through
                            ' RowData on the last row.
                            .Rows = 1
                            .Clear()
                            .TextMatrix(0, 0) = "Pressure Parameter"
                            ' Units in family 6 are the family GetGridPipeString offers when
                            ' pressure, not delta pressure, is used. These get direction 2 in the
                            ' label.
                            If IsUnitsInFamily(6, PressureUnits) = True Then
                                .TextMatrix(0, 1) = PressureParameterText(PressureType, 2)
                            Else
                                .TextMatrix(0, 1) = PressureParameterText(PressureType)
                            End If
                            .RowData(.Rows - 1) = GridDataType.gridDataTypePressureParameter
                            .AddItem("Pressure Units" & vbTab & PressureUnits)
                            .RowData(.Rows - 1) = GridDataType.gridDataTypePressureUnits

                        Case Else 'Everything else
                            .Rows = 1
                            .Clear()
                            .TextMatrix(0, 0) = "Flow Parameter"
                            .TextMatrix(0, 1) = FlowParameterText(FlowType)
                            .RowData(.Rows - 1) = GridDataType.gridDataTypeFlowParameter
                            ' Reynolds number is dimensionless, so its units always show as
                            ' "None", whatever is stored.
                            If FlowType <> FlowTypeEnum.TYPE_REYNOLDS Then
                                .AddItem("Flow Units" & vbTab & FlowUnits)
                            Else
                                .AddItem("Flow Units" & vbTab & "None")
                            End If
                            .RowData(.Rows - 1) = GridDataType.gridDataTypeFlowUnits
                    End Select
                    Select Case curvetype
                        ' Only polynomial and XY-interpolation curves get pressure or Cv/Kv rows.
                        ' Variable K and special valve curves have none.
                        Case Is = curvefittypeEnums.curvefittypePolynomial, curvefittypeEnums.curvefittypeXYInterpolation
                            If GetOption(SpecForm.cFRM_LossModel, -1) = 5 Then
                                .AddItem("Loss Parameter" & vbTab & "Cv")
                                .RowData(.Rows - 1) = GridDataType.gridDataTypeCvKvParameter
                                ' Cv and Kv rows always show the base unit of families 31 and 40,
                                ' not a user choice.
                                .AddItem("Cv Units" & vbTab & UnitFamily(31).BaseUnit)
                                .RowData(.Rows - 1) = GridDataType.gridDataTypeCvKvUnits
                            ElseIf GetOption(SpecForm.cFRM_LossModel, -1) = 8 Then
                                .AddItem("Loss Parameter" & vbTab & "Kv")
                                .RowData(.Rows - 1) = GridDataType.gridDataTypeCvKvParameter
                                .AddItem("Kv Units" & vbTab & UnitFamily(40).BaseUnit)
                                .RowData(.Rows - 1) = GridDataType.gridDataTypeCvKvUnits
                            Else
                                ' This default only affects the grid text and is not stored on the
                                ' junction.
                                If UnitsExist(PressureUnits) = False Then PressureUnits = COMPDATA.GetPreferredPressureUnits(PressureType, True)
                                .AddItem("Pressure Parameter" & vbTab & PressureParameterText(PressureType, direction:=0))
                                .RowData(.Rows - 1) = GridDataType.gridDataTypePressureParameter
                                .AddItem("Pressure Units" & vbTab & PressureUnits)
                                .RowData(.Rows - 1) = GridDataType.gridDataTypePressureUnits
                            End If
                    End Select
                    Select Case curvetype
                        Case Is = curvefittypeEnums.curvefittypeSpecialValve, curvefittypeEnums.curvefittypeVariableK, curvefittypeEnums.curvefittypePolynomial
                            ' With no constants, a single "None" row tagged 0 stands in for the
                            ' constant list.
                            If NumConstants = 0 Then
                                .AddItem(vbTab & "None")
                                .RowData(.Rows - 1) = 0
                            Else
                                For i = 0 To NumConstants - 1
                                    ' Constants are labelled a, b, c and so on from character code
                                    ' 97. They are tagged 100 + index, e.g. the third constant is
                                    ' "c" with RowData 102.
                                    .AddItem(Convert.ToChar(97 + i) & vbTab & ToSTR(coeff(i)))
                                    .RowData(.Rows - 1) = 100 + i
                                Next i
                            End If
                    End Select
                    .ColAlignment(0) = AlignmentSettings.flexAlignRightCenter
                    .ColAlignment(1) = AlignmentSettings.flexAlignLeftCenter
                    SetConstantsGridComboBoxIndices(SpecForm.cGRD_Constants)
                End With
                ' Sizing runs after all rows are added, so it sees the final row count.
                SizeGridGeneric(SpecForm.cGRD_Constants, 10, 0, False, False)  '*** Maximizes use of screen space.
            End If
        End With

        ' Clears only this local reference.
        data = Nothing
    End Sub

    ''' <summary>
    ''' Draws the curve data. 
    ''' Draws the curve data on a graph and inserts the curve equation in the rich text box and uses a text box to designate the limit of the data.
    ''' </summary>
    ''' <param name="SpecForm">The calling specification form.</param>
    ''' <param name="LocalJctObj">The local junction object.</param>
    ''' <param name="GR">The graph</param>
    ''' <param name="PressureUnits">The pressure units</param>
    ''' <param name="PressureType">The pressure type</param>
    ''' <param name="FlowType">The flow type</param>
    ''' <param name="FlowUnits">The flow units</param>
    ''' <param name="curvetype">The curve type</param>
    ''' <param name="DataExists">Whether the data exists</param>
    ''' <param name="NumConstants">The number of constants</param>
    ''' <param name="LocalConstants">The LocalConstants</param>
    ''' <param name="LocalRawDataObj">The data object</param>
    ''' <param name="MaxGraphX">The maximum point to plot along the x-axis</param>
    ''' <remarks></remarks>
    Public Sub DisplayCurveAFTGraph(ByRef SpecForm As iSpecWinCurveData, ByRef LocalJctObj As CJctCommon, ByVal GR As RENVEVIAGraph, _
                                    ByVal PressureUnits As String, ByVal PressureType As Integer, ByVal FlowType As Integer, _
                                    ByVal FlowUnits As String, ByVal curvetype As Integer, ByVal DataExists As Boolean, _
                                    ByVal NumConstants As Integer, ByVal LocalConstants() As Single, _
                                    ByVal LocalRawDataObj As CRawDataSet, ByVal MaxGraphX As Single)
        '---------------------------------------------------------------------------------------------------------
        Dim Parameter As String

        ' Series are cleared even when there is no data, so a stale curve never remains. When
        ' DataExists is False the axis titles are left as they were.
        GR.Series.Clear()
        If DataExists Then
            ' One more point than the table limit, e.g. a limit of 50 draws 51 points.
            Dim Maxpoints As Integer = COMPDATA.GeneralPref.MaxDataPointsInTables + 1
            Select Case curvetype
                Case Is = curvefittypeEnums.curvefittypeVariableK, curvefittypeEnums.curvefittypePolynomial
                    GR.DrawCurve(CType(curvetype, curvefittypeEnums), NumConstants, LocalConstants, MaxGraphX, 0, Maxpoints, False, 0, "")
                Case Is = curvefittypeEnums.curvefittypeXYInterpolation
                    ' Raw data is plotted as given; MaxGraphX is not applied to it.
                    GR.DrawXYData(LocalRawDataObj, 1, False, 1, 1, "")
                Case Is = curvefittypeEnums.curvefittypeSpecialValve
                    GR.DrawCurve(CType(curvetype, curvefittypeEnums), NumConstants, LocalConstants, MaxGraphX, 0, Maxpoints, False, 0, "")
            End Select

            ' For the Cv and Kv loss models the x axis is pressure and the y axis is Cv or Kv,
            ' instead of flow against loss.
            If (GetOption(SpecForm.cFRM_LossModel, -1) = 5) Or (GetOption(SpecForm.cFRM_LossModel, -1) = 8) Then
                If IsUnitsInFamily(6, PressureUnits) = True Then
                    GR.AxisX.Title.Text = PressureParameterText(PressureType, 2) & " (" & PressureUnits & ")"
                Else
                    GR.AxisX.Title.Text = PressureParameterText(PressureType, FlowDirectionEnum.DIRECTION_LOSS, TextLengthEnum.gridAbbrev) & " (" & PressureUnits & ")"
                End If
            Else
                Parameter = FlowParameterText(FlowType, TextLengthEnum.gridAbbrev)
                If FlowType <> FlowTypeEnum.TYPE_REYNOLDS Then Parameter = Parameter & " (" & FlowUnits & ")"
                GR.AxisX.Title.Text = Parameter
            End If

            If GetOption(SpecForm.cFRM_LossModel, -1) = 5 Then
                GR.AxisY.Title.Text = "Cv " & AddParen(UnitFamily(31).BaseUnit, False)
            ElseIf GetOption(SpecForm.cFRM_LossModel, -1) = 8 Then
                GR.AxisY.Title.Text = "Kv " & AddParen(UnitFamily(40).BaseUnit, False)
            Else
                Select Case curvetype
                    Case curvefittypeEnums.curvefittypePolynomial, curvefittypeEnums.curvefittypeXYInterpolation
                        GR.AxisY.Title.Text = PressureParameterText(PressureType, FlowDirectionEnum.DIRECTION_LOSS, TextLengthEnum.gridAbbrev) & " (" & PressureUnits & ")"
                    Case curvefittypeEnums.curvefittypeVariableK
                        GR.AxisY.Title.Text = "K"
                    Case curvefittypeEnums.curvefittypeSpecialValve
                        GR.AxisY.Title.Text = "Pressure Ratio"
                End Select
            End If
        End If

        ' Style reset and button disabling happen after every redraw, including an empty one.
        GR.SetDefaultStyle(True, Nothing, Nothing)
        SpecForm.cBTN_UpdateGraph.Enabled = False
    End Sub

    ''' <summary>
    ''' Checks the input pressure. This checks the input pressure to ensure that it is greater than atmospheric.
    ''' </summary>
    ''' <param name="TXT_Pressure">The pressure text box.</param>
    ''' <param name="CMB_PressureUnits">The pressure combo box.</param>
    ''' <param name="Description">The description</param>
    ''' <param name="ErrorsExist">The errors</param>
    ''' <param name="ZeroPressureAllowed">Whether it is allowed to have a zero pressure.</param>
    ''' <remarks></remarks>
    Public Sub ChkSpecWinPress(ByRef TXT_Pressure As TextBox, ByRef CMB_PressureUnits As AFTComboBox, ByRef Description As String, ByRef ErrorsExist As Boolean, Optional ByRef ZeroPressureAllowed As Boolean = True)
        '-------------------------------------------------------------------------------
    End Sub

    ''' <summary>
    ''' Gets the parameter title to display in tables, grids, and graphs based on the flow parameter type and text type. 
    ''' </summary>
    ''' <param name="FlowType">Flow type.</param>
    ''' <param name="textType">Text type defined as follows (Optional parameter that defaults to 0 if omitted)<br></br>
    ''' 0 for the full title in a grid (for instance Volumetric Flow Rate) <br></br>
    ''' 1 for the abbreviated axis title on a graph (for instance Q) and <br></br>
    ''' 2 for the one-word version usually displayed with the quantity (for instance Volumetric).</param>
    ''' <returns>The flow paramter name.</returns>
    ''' <remarks></remarks>
    Friend Function FlowParameterText(ByRef FlowType As Integer, Optional ByRef textType As Integer = TextLengthEnum.gridMSG) As String

        ' An unmatched FlowType or textType leaves the result unassigned, so the caller gets
        ' Nothing.
        Select Case textType
            Case TextLengthEnum.gridMSG
                Select Case FlowType
                    Case FlowTypeEnum.TYPE_VOLUMETRIC : FlowParameterText = "Volumetric Flow Rate"
                    Case FlowTypeEnum.TYPE_MASS : FlowParameterText = "Mass Flow Rate"
                    Case FlowTypeEnum.TYPE_VELOCITY : FlowParameterText = "Velocity"
                    Case FlowTypeEnum.TYPE_REYNOLDS : FlowParameterText = "Reynolds Number"
                    Case FlowTypeEnum.TYPE_OTHER : FlowParameterText = "Flow Parameter"
                    Case FlowTypeEnum.TYPE_STANDARD : FlowParameterText = "8V/D - Shear Rate"
                End Select
            Case TextLengthEnum.gridAbbrev
                Select Case FlowType
                    Case FlowTypeEnum.TYPE_VOLUMETRIC : FlowParameterText = "Q"
                    Case FlowTypeEnum.TYPE_MASS : FlowParameterText = "m' "
                    Case FlowTypeEnum.TYPE_VELOCITY : FlowParameterText = "V"
                    Case FlowTypeEnum.TYPE_REYNOLDS : FlowParameterText = "Re"
                    Case FlowTypeEnum.TYPE_OTHER : FlowParameterText = "Flow"
                    Case FlowTypeEnum.TYPE_STANDARD : FlowParameterText = "8V/D"
                End Select
            Case TextLengthEnum.gridComboBox
                Select Case FlowType
                    Case FlowTypeEnum.TYPE_VOLUMETRIC : FlowParameterText = "Volumetric"
                    Case FlowTypeEnum.TYPE_MASS : FlowParameterText = "Mass"
                    Case FlowTypeEnum.TYPE_VELOCITY : FlowParameterText = "Velocity"
                    Case FlowTypeEnum.TYPE_REYNOLDS : FlowParameterText = "Reynolds"
                    Case FlowTypeEnum.TYPE_OTHER : FlowParameterText = "Flow"
                    Case FlowTypeEnum.TYPE_STANDARD : FlowParameterText = "8V/D - Shear Rate"
                End Select
        End Select
    End Function

    ''' <summary>
    ''' Gets the full or abbreviated name of the pressure parameter based on the arguments.
    ''' </summary>
    ''' <param name="PressureType">The pressure type.</param>
    ''' <param name="Direction">The direction of the parameter. Leave empty for head or pressure loss.</param>
    ''' <param name="textType">Text type defined as follows (Optional parameter that defaults to 0 if omitted)<br></br>
    ''' 0 for the full title in a grid (for instance Head Loss) <br></br>
    ''' 1 for the abbreviated axis title on a graph (for instance dH) and <br></br>
    ''' 2 for the one-word version usually displayed with the quantity (for instance Head).</param>
    ''' <returns>The full or abbreviated name of the pressure parameter based on the arguments.</returns>
    ''' <remarks></remarks>
    Friend Function PressureParameterText(ByRef PressureType As Integer, Optional ByRef Direction As Integer = 0, Optional ByRef textType As Integer = TextLengthEnum.gridMSG, Optional ByRef NPSHFlag As Boolean = False) As String
        '------------------------------------------------------------------------------------
        Dim RegularPressureParameterText As String

        ' Starting from "" means unmatched types return an empty string rather than Nothing.
        RegularPressureParameterText = ""

        If NPSHFlag = False Then

            Select Case textType
                Case TextLengthEnum.gridMSG
                    Select Case PressureType
                        Case PressureTypeEnum.TYPE_HEAD : RegularPressureParameterText = "Head"
                        Case PressureTypeEnum.TYPE_PRESSURE : RegularPressureParameterText = "Pressure"
                        Case PressureTypeEnum.TYPE_JM : RegularPressureParameterText = "Jm"
                        Case PressureTypeEnum.TYPE_HEADGRADIENT : RegularPressureParameterText = "Head Gradient"
                        Case PressureTypeEnum.TYPE_PRESSUREGRADIENT : RegularPressureParameterText = "Pressure Gradient"
                        Case PressureTypeEnum.TYPE_SHEARSTRESS : RegularPressureParameterText = "Tau - Shear Stress"
                        Case PressureTypeEnum.TYPE_COMPRESSIONRATIO : RegularPressureParameterText = "Compression Ratio"
                    End Select
                    ' The suffix is applied even when PressureType matched nothing, giving just "
                    ' Loss" or " Rise". DIRECTION_BOTH adds no suffix.
                    Select Case Direction
                        Case FlowDirectionEnum.DIRECTION_LOSS : RegularPressureParameterText &= " Loss"
                        Case FlowDirectionEnum.DIRECTION_BOOST : RegularPressureParameterText &= " Rise"
                        Case FlowDirectionEnum.DIRECTION_BOTH
                    End Select
                ' The abbreviated and combo-box forms ignore Direction.
                Case TextLengthEnum.gridAbbrev
                    Select Case PressureType
                        Case PressureTypeEnum.TYPE_HEAD : RegularPressureParameterText = "dH"
                        Case PressureTypeEnum.TYPE_PRESSURE : RegularPressureParameterText = "dP"
                        Case PressureTypeEnum.TYPE_JM : RegularPressureParameterText = "Jm"
                        Case PressureTypeEnum.TYPE_HEADGRADIENT : RegularPressureParameterText = "dH/dx"
                        Case PressureTypeEnum.TYPE_PRESSUREGRADIENT : RegularPressureParameterText = "dP/dx"
                        Case PressureTypeEnum.TYPE_SHEARSTRESS : RegularPressureParameterText = "Tau"
                        Case PressureTypeEnum.TYPE_COMPRESSIONRATIO : RegularPressureParameterText = "PR"
                    End Select
                Case TextLengthEnum.gridComboBox
                    Select Case PressureType
                        Case PressureTypeEnum.TYPE_HEAD : RegularPressureParameterText = "Head"
                        Case PressureTypeEnum.TYPE_PRESSURE : RegularPressureParameterText = "Pressure"
                        Case PressureTypeEnum.TYPE_JM : RegularPressureParameterText = "Jm"
                        Case PressureTypeEnum.TYPE_HEADGRADIENT : RegularPressureParameterText = "Head Gradient"
                        Case PressureTypeEnum.TYPE_PRESSUREGRADIENT : RegularPressureParameterText = "Pressure Gradient"
                        Case PressureTypeEnum.TYPE_SHEARSTRESS : RegularPressureParameterText = "Tau - Shear Stress"
                        Case PressureTypeEnum.TYPE_COMPRESSIONRATIO : RegularPressureParameterText = "Compression Ratio"
                    End Select
            End Select
        Else
            ' The NPSH text exists only for head and pressure types; any other input returns "".
            Select Case textType
                Case TextLengthEnum.gridMSG
                    Select Case PressureType
                        Case PressureTypeEnum.TYPE_HEAD : RegularPressureParameterText = "Net Positive Suction Head Required"
                        Case PressureTypeEnum.TYPE_PRESSURE : RegularPressureParameterText = "Net Positive Suction Pressure Required"
                    End Select
                Case TextLengthEnum.gridAbbrev
                    Select Case PressureType
                        Case PressureTypeEnum.TYPE_HEAD : RegularPressureParameterText = "NPSHR"
                        Case PressureTypeEnum.TYPE_PRESSURE : RegularPressureParameterText = "NPSPR"
                    End Select
                Case TextLengthEnum.gridComboBox
                    ' No Value
            End Select

        End If

        PressureParameterText = RegularPressureParameterText
    End Function

    ''' <summary>
    ''' Determines the pipe object string. Figures out which pipe object to display in the grid.
    ''' </summary>
    ''' <param name="GridType">The type of grid displayed.</param>
    ''' <param name="CurrentType">The current grid type.</param>
    ''' <param name="IsPump">A boolean value that represents whether the object is a pump.</param>
    ''' <param name="UsePressureNotDeltaP">Whether to use pressure as the default instead of delta pressure.</param>
    ''' <returns>A string containing the value to be input in the combo box pipe property; otherwise an empty string is returned.</returns>
    ''' <remarks></remarks>
    Friend Function GetGridPipeString(ByRef GridType As Integer, Optional ByRef CurrentType As Integer = 0, Optional ByRef IsPump As Boolean = False, Optional ByVal UsePressureNotDeltaP As Boolean = False) As String

        Dim ndx As Integer
        Dim UnitType As Integer
        Dim FirstPass As Boolean
        Dim OutString As String
        Dim delimStr As String

        'get system flow and pressure types
        delimStr = "|"
        OutString = ""
        FirstPass = True

        'Use an case statement to determine the proper options
        Select Case GridType
            Case Is = GridDataType.gridDataTypeFlowParameter    'All: One that regular people understand.
                ' Entries are separated by "|" with none before the first. For pumps only entries
                ' 0 and 1 get text, but the separators for 2 and 3 are still written, leaving two
                ' empty entries at the end.
                For ndx = 0 To 3
                    If (FirstPass = False) Then OutString = OutString & delimStr
                    If IsPump = False Or ndx <= 1 Then OutString = OutString & FlowParameterText(ndx)
                    FirstPass = False
                Next ndx

            Case Is = GridDataType.gridDataTypeFlowUnits    'All: The fun part.
                ' A CurrentType that matches no case leaves UnitType at 0, so family 0 units are
                ' listed.
                Select Case CurrentType
                    Case Is = FlowTypeEnum.TYPE_VOLUMETRIC : UnitType = 4
                    Case Is = FlowTypeEnum.TYPE_MASS : UnitType = 5
                    Case Is = FlowTypeEnum.TYPE_VELOCITY : UnitType = 3
                    ' Reynolds returns at once, so no unit list is built.
                    Case Is = FlowTypeEnum.TYPE_REYNOLDS : GetGridPipeString = "None" : Exit Function
                End Select
                OutString = OutString & GetGridComboUnitString(UnitType)

            Case Is = GridDataType.gridDataTypePressureParameter   'Pump/SpecFitting: One that regular people understand.
                ' Only pressure type 1 is offered. Pumps get the " Rise" label,
                ' UsePressureNotDeltaP gets no suffix, and everything else gets " Loss".
                For ndx = 1 To 1
                    If (FirstPass = False) Then OutString = OutString & delimStr
                    If IsPump = True Then
                        OutString = OutString & PressureParameterText(ndx, FlowDirectionEnum.DIRECTION_BOOST, TextLengthEnum.gridMSG)
                    ElseIf UsePressureNotDeltaP = True Then
                        OutString = OutString & PressureParameterText(ndx, FlowDirectionEnum.DIRECTION_BOTH, TextLengthEnum.gridMSG)
                    Else
                        OutString = OutString & PressureParameterText(ndx, FlowDirectionEnum.DIRECTION_LOSS, TextLengthEnum.gridMSG)
                    End If
                    FirstPass = False
                Next ndx

            Case Is = GridDataType.gridDataTypePressureUnits  'Pump/SpecFitting: The fun part.
                Select Case CurrentType
                    ' CurrentType 1 lists family 6 when pressure is used and family 11 for delta
                    ' pressure. Any other value falls back to family 0.
                    Case Is = 0
                        UnitType = 0
                    Case Is = 1
                        If UsePressureNotDeltaP = True Then
                            UnitType = 6
                        Else
                            UnitType = 11
                        End If
                End Select
                OutString = OutString & GetGridComboUnitString(UnitType)

            Case Is = GridDataType.gridDataTypeEfficiencyParameter  'Pump: Efficiency
                For ndx = 0 To 1
                    If (FirstPass = False) Then OutString = OutString & delimStr
                    OutString = OutString & EfficiencyParameterText(ndx, 0)
                    FirstPass = False
                Next ndx

            Case Is = GridDataType.gridDataTypeNPSHParameter   'Pump: NPSH
                Select Case CurrentType
                    Case Is = 0
                        ' Type 0 yields only "Percent"; UnitType -1 skips the unit list below.
                        OutString = OutString & "Percent"
                        UnitType = -1
                    Case Is = 1
                        UnitType = 9
                End Select
                If UnitType >= 0 Then OutString = OutString & GetGridComboUnitString(UnitType)

        End Select

        GetGridPipeString = OutString

    End Function

    ''' <summary>
    ''' Determines if valid data exists. Valid data for a polynomial is that at least one coefficient is not equal to zero.
    ''' </summary>
    ''' <param name="mvarNumConstants">The number of constants.</param>
    ''' <param name="mvarConstants">The array of coefficients.</param>
    ''' <returns>A boolean to represent if data exists.</returns>
    ''' <remarks></remarks>
    Friend Function PolyDataExists(ByRef mvarNumConstants As Integer, ByRef mvarConstants() As Single) As Boolean
        '------------------------------------------------------------------------------------
        Dim i As Integer
        Dim CoeffSum As Boolean  'This boolean determines whether at least one coefficient is not zero.

        CoeffSum = False
        ' Stops at the first non-zero coefficient, e.g. {0, 0, 2.5} returns True. A count of zero
        ' or less returns False.
        For i = 0 To mvarNumConstants - 1
            If mvarConstants(i) <> 0 Then CoeffSum = True : Exit For
        Next i

        PolyDataExists = CoeffSum
    End Function

#End Region

End Module
