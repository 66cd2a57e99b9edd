' Turns one valve junction's model-data parameter, picked by a numeric ID, into display text for
' output. GetMDParameterValue switches on the ID and reads the valve's own fields: loss type,
' valve source, 3-K settings, transient arrays and optimization data. Most branches return a
' String. Table-valued parameters return a Tuple of a caption and a CRawDataSet whose header
' columns and curve type are rewritten just before it is returned. ParentJct is only used to look
' up resistance-curve raw data by file name, and any ID or state with no matching branch leaves
' the result as Nothing.
Option Strict Off
Option Explicit On

Partial Friend Class CJctValve

    '************** VALVE Member Variables *********************************


    Public Function GetMDParameterValue(ByVal ParentJct As CJctCommon, ByVal ModelDataID As Integer) As Object

        ' Working outputs for Darby3KLossTypeValues_Valves. Each 3-K branch passes them in a
        ' different argument order, so which variable ends up holding which value depends on the
        ' call site.
        Dim Darby3KKValue As Single, Darby3KKAltValue As Single, Darby3KPctDiam As Single
        Dim tmpStr As String
        Dim i As Integer
        Dim tmpDataSet As CRawDataSet

        'Get the appropriate information and return this as the value
        Select Case ModelDataID

            ' An ExitType of -1 reports "Yes"; every other value, including 0 and positive codes,
            ' reports "No".
            Case 106 'Model to Exit
                If ExitType = -1 Then
                    GetMDParameterValue = "Yes"
                Else
                    GetMDParameterValue = "No"
                End If

            Case 107
                ' A value is shown only when UnitsExist accepts the units text; the units are
                ' trimmed before being joined to the number with one space.
                If UnitsExist(BackPressureUnits) Then
                    GetMDParameterValue = ToSTR(BackPressure) & " " & BackPressureUnits.Trim
                Else
                    GetMDParameterValue = "N/A"
                End If

            Case 108
                If UnitsExist(BackTemperatureUnits) Then
                    GetMDParameterValue = ToSTR(BackTemperature) & " " & BackTemperatureUnits.Trim
                Else
                    GetMDParameterValue = "N/A"
                End If
            ' Follows the same pattern as the back-pressure and back-temperature cases: a number
            ' with trimmed units, or "N/A" when no units are set.
            Case 109
                If UnitsExist(RestrictedAreaUnits) Then
                    GetMDParameterValue = ToSTR(RestrictedArea) & " " & RestrictedAreaUnits.Trim
                Else
                    GetMDParameterValue = "N/A"
                End If

            ' LossType codes handled here are 0 (Cv), 7 (Kv), 1 (K), 10 (equivalent length) and 3
            ' (resistance curve). Any other code assigns nothing, so the function returns Nothing.
            Case 102 'Valve Loss Type
                If LossType = 0 Then
                    ' A user Cv or Kv of zero or less counts as not entered. For example, a value
                    ' of 0 with LossType 0 gives "Cv (Undefined)".
                    If mvarUserLossValue > 0 Then
                        GetMDParameterValue = "Cv"
                    Else
                        GetMDParameterValue = "Cv (Undefined)"
                    End If
                ElseIf LossType = 7 Then
                    If mvarUserLossValue > 0 Then
                        GetMDParameterValue = "Kv"
                    Else
                        GetMDParameterValue = "Kv (Undefined)"
                    End If
                ElseIf LossType = 1 Then
                    If Me.ValveSource = valveSourceEnum.valveSourceDarby3K Then
                        GetMDParameterValue = "K Variable"
                    Else
                        GetMDParameterValue = "K Constant"
                    End If
                ElseIf LossType = 10 Then
                    ' If LossType is 10 but the source is not equivalent length, no branch assigns
                    ' a result and Nothing is returned.
                    If Me.ValveSource = valveSourceEnum.valveSourceEquivLength Then
                        GetMDParameterValue = "Equivalent Length"
                    End If
                ElseIf LossType = 3 Then
                    GetMDParameterValue = "Resistance Curve"
                End If

            Case 134 '3-K Darby Method Curve
                If Me.ValveSource = valveSourceEnum.valveSourceDarby3K Then
                    ' The Darby3KLossType code is used directly as the key into the valve 3-K
                    ' caption lookup.
                    GetMDParameterValue = Darby3KLossTypeText_Valves(Me.Darby3KLossType)
                Else
                    GetMDParameterValue = GetSpecialOutputTextNA()
                End If

            Case 137 'Equiv Length Loss Type
                If Me.ValveSource = valveSourceEnum.valveSourceEquivLength Then
                    GetMDParameterValue = EquivLengthLossTypeText_Valves(Me.EquivLengthLossType)
                Else
                    GetMDParameterValue = GetSpecialOutputTextNA()
                End If

            ' ValveSource is tested before LossType, so a 3-K or equivalent-length valve reports
            ' its own value whatever its LossType.
            Case 103
                If Me.ValveSource = valveSourceEnum.valveSourceDarby3K Then
                    ' Darby3KLossType 11 means user-entered 3-K constants held in
                    ' mvarUserLossValue. Other types take the first constant from the built-in
                    ' table through Darby3KLossTypeValues_Valves.
                    If Darby3KLossType = 11 Then
                        ' Here and in the equivalent-length branch the test is >= 0, so an entered
                        ' 0 prints as "0". In the Cv/Kv branch below, 0 prints as "Undefined".
                        If mvarUserLossValue >= 0 Then
                            GetMDParameterValue = ToSTR(mvarUserLossValue)
                        Else
                            GetMDParameterValue = "Undefined"
                        End If
                    Else
                        ' The K value is reported from the variable passed in the second argument
                        ' position.
                        Darby3KLossTypeValues_Valves(Darby3KLossType, Darby3KKValue, Darby3KPctDiam, Darby3KKAltValue)
                        GetMDParameterValue = ToSTR(Darby3KKValue)
                    End If
                ElseIf Me.ValveSource = valveSourceEnum.valveSourceEquivLength Then
                    If mvarUserLossValue >= 0 Then
                        GetMDParameterValue = ToSTR(mvarUserLossValue)
                    Else
                        GetMDParameterValue = "Undefined"
                    End If
                ElseIf LossType = 0 Or LossType = 7 Then
                    If mvarUserLossValue > 0 Then
                        GetMDParameterValue = ToSTR(mvarUserLossValue)
                    Else
                        GetMDParameterValue = "Undefined"
                    End If
                ElseIf LossType = 1 Then
                    ' With reduced-port loss on, a non-positive K is reported as "Undefined".
                    ' Without it, the stored K is printed as it stands, even if it is zero or
                    ' negative.
                    If Me.UseRedPortLoss Then
                        If mvarUserLossValue > 0 Then
                            GetMDParameterValue = ToSTR(mvarUserLossValue)
                        Else
                            GetMDParameterValue = "Undefined"
                        End If
                    Else
                        GetMDParameterValue = ToSTR(Me.mvarUserLossValue)
                    End If
                ElseIf LossType = 3 Then
                    GetMDParameterValue = "Variable"
                Else
                    GetMDParameterValue = "N/A"
                End If

            ' This case mirrors case 103 but reads the second user value, mvarUserLossValue2, for
            ' custom 3-K and equivalent-length valves. All other sources get the special N/A text.
            Case 135
                If Me.ValveSource = valveSourceEnum.valveSourceDarby3K Then
                    If Darby3KLossType = 11 Then
                        If mvarUserLossValue2 >= 0 Then
                            GetMDParameterValue = ToSTR(mvarUserLossValue2)
                        Else
                            GetMDParameterValue = "Undefined"
                        End If
                    Else
                        ' Darby3KPctDiam is in the second argument position and Darby3KKValue in
                        ' the third, so the printed value is whatever the routine leaves in its
                        ' third argument.
                        Darby3KLossTypeValues_Valves(Darby3KLossType, Darby3KPctDiam, Darby3KKValue, Darby3KKAltValue)
                        GetMDParameterValue = ToSTR(Darby3KKValue)
                    End If
                ElseIf Me.ValveSource = valveSourceEnum.valveSourceEquivLength Then
                    If mvarUserLossValue2 >= 0 Then
                        GetMDParameterValue = ToSTR(mvarUserLossValue2)
                    Else
                        GetMDParameterValue = "Undefined"
                    End If
                Else
                    GetMDParameterValue = GetSpecialOutputTextNA()
                End If

            ' For a 3-K valve this case reports the third constant. For an equivalent-length valve
            ' it reports the length unit instead.
            Case 136 '3-K Alt Value or Diameter Unit Type
                If Me.ValveSource = valveSourceEnum.valveSourceDarby3K Then
                    If Darby3KLossType = 11 Then
                        If mvarUserLossValue3 >= 0 Then
                            GetMDParameterValue = ToSTR(mvarUserLossValue3)
                        Else
                            GetMDParameterValue = "Undefined"
                        End If
                    Else
                        Darby3KLossTypeValues_Valves(Darby3KLossType, Darby3KPctDiam, Darby3KKValue, Darby3KKAltValue)
                        GetMDParameterValue = ToSTR(Darby3KKAltValue)
                    End If
                ElseIf Me.ValveSource = valveSourceEnum.valveSourceEquivLength Then
                    ' The unit word comes from the system-wide alternate loss method, not from the
                    ' valve. If the method is neither the English nor the Metric equivalent-length
                    ' option, nothing is assigned.
                    If SystemData.AltLossFactorMethod = alternateLossMethodEnum.alternateLossMethodEquivLength_English Then
                        GetMDParameterValue = "feet"
                    ElseIf SystemData.AltLossFactorMethod = alternateLossMethodEnum.alternateLossMethodEquivLength_Metric Then
                        GetMDParameterValue = "meters"
                    End If
                Else
                    GetMDParameterValue = GetSpecialOutputTextNA()
                End If

            ' This case reports where the Cv or Kv value comes from. A CvKvFromTable of 0 means
            ' the user typed it; any other value means table lookup, with the caption chosen by
            ' LossType.
            Case 124

                Select Case LossType
                    Case 0, 7
                        If Me.CvKvFromTable = 0 Then
                            GetMDParameterValue = "User Specified"
                        Else
                            If LossType = 0 Then
                                GetMDParameterValue = "Cv From Table"
                            ElseIf LossType = 7 Then
                                GetMDParameterValue = "Kv From Table"
                            End If
                        End If
                    Case Else
                        ' Every loss type other than Cv or Kv is reported as "3-K (Darby)" when
                        ' the source is 3-K, and otherwise as "N/A".
                        If ValveSource = valveSourceEnum.valveSourceDarby3K Then
                            GetMDParameterValue = "3-K (Darby)"
                        Else
                            GetMDParameterValue = "N/A"
                        End If

                End Select

            Case 130 'Diameter input
                ' The diameter input is meaningful only for Cv or Kv valves and must be positive.
                ' For example, LossType 1 with a diameter of 2 still gives "N/A".
                If (LossType = 0 Or LossType = 7) And Me.XT(diaChangeEnum.diaInput) > 0 Then
                    GetMDParameterValue = ToSTR(Me.XT(diaChangeEnum.diaInput))
                Else
                    GetMDParameterValue = "N/A"
                End If

            Case 127 'FD
                ' FD and FL are shown only for Cv or Kv valves and only when positive; a zero
                ' counts as not entered.
                If (LossType = 0 Or LossType = 7) And FD > 0 Then
                    GetMDParameterValue = ToSTR(FD)
                Else
                    GetMDParameterValue = "N/A"
                End If

            Case 128 'FL
                If (LossType = 0 Or LossType = 7) And FL > 0 Then
                    GetMDParameterValue = ToSTR(FL)
                Else
                    GetMDParameterValue = "N/A"
                End If

            Case 129 'ID and Units
                ' The internal diameter needs a Cv or Kv loss type and existing units. The number
                ' and trimmed units are joined with a space.
                If (LossType = 0 Or LossType = 7) And UnitsExist(IDUnits) Then
                    GetMDParameterValue = ToSTR(Me.ID) & " " & IDUnits.Trim
                Else
                    GetMDParameterValue = "N/A"
                End If

            Case 126 'Valve Pct Open
                ' A zero or negative percent-open counts as unset and reports "N/A".
                If PctOpen > 0 Then
                    GetMDParameterValue = ToSTR(PctOpen)
                Else
                    GetMDParameterValue = "N/A"
                End If

            Case 125 'Valve Pct Open, X, K or X-K Table
                ' An open-percentage table exists only when it holds at least one data point;
                ' otherwise the answer is a plain "No".
                If (Me.mvarOpenPctInfo.NumDataPoints > 0) Then
                    ' tmpDataSet refers to the same CRawDataSet object the valve holds. The header
                    ' and curve-type changes below therefore persist on the valve's own
                    ' open-percent data.
                    tmpDataSet = Me.mvarOpenPctInfo

                    With tmpDataSet
                        .HeaderColumnNames.Clear()
                        ' The blank first header sits over the row-index column. The third header
                        ' follows the loss type, so Kv valves show "Kv" and all others show "Cv".
                        .HeaderColumnNames.Add("")
                        .HeaderColumnNames.Add("Open Pct.")
                        If LossType = 7 Then
                            .HeaderColumnNames.Add("Kv")
                        Else
                            .HeaderColumnNames.Add("Cv")
                        End If
                        .HeaderColumnNames.Add("Flow Area")
                        .CurveType = curvefittypeEnums.curvefittypeXYInterpolation
                    End With

                    ' A table result is returned as a caption plus the dataset, so callers must
                    ' check for a Tuple before treating the result as text.
                    GetMDParameterValue = Tuple.Create(Of String, CRawDataSet)("Yes - Table", tmpDataSet)

                Else

                    GetMDParameterValue = "No"

                End If

            Case 104 'Valve Flow and Loss Type
                Select Case Me.LossType
                    ' Cv, K and Kv valves have no flow/loss curve variables, so only other loss
                    ' types build this text.
                    Case 0, 1, 7
                        GetMDParameterValue = "N/A"
                    Case Else
                        tmpStr = "Flow: "

                        'Display Flow - options are Q, Mass, Vel, Re
                        If FlowType = 0 Then
                            tmpStr = tmpStr & "Vol. Flow Rate, " & FlowUnits.Trim
                        ElseIf FlowType = 1 Then
                            tmpStr = tmpStr & "Mass Flow Rate, " & FlowUnits.Trim
                        ElseIf FlowType = 2 Then
                            tmpStr = tmpStr & "Velocity, " & FlowUnits.Trim
                        ElseIf FlowType = 3 Then
                            tmpStr = tmpStr & "Reynolds No."
                        End If

                        ' The flow and loss descriptions are split over two lines. For example,
                        ' FlowType 1 with LossType 3 and PressureType 0 gives "Flow: Mass Flow
                        ' Rate, <units>", a line break, then "Loss: Head Loss, <units>".
                        tmpStr = tmpStr & vbCrLf & "Loss: "

                        ' LossType 2 is labelled plain K. LossType 3 uses PressureType, where 0
                        ' means head and any other value means pressure. Other types leave "Loss:
                        ' " with nothing after it.
                        If LossType = 2 Then
                            tmpStr = tmpStr & "K"
                        ElseIf LossType = 3 Then
                            If PressureType = 0 Then
                                tmpStr = tmpStr & "Head Loss, " & PressureUnits.Trim
                            Else
                                tmpStr = tmpStr & "Pressure Loss, " & PressureUnits.Trim
                            End If
                        End If
                        GetMDParameterValue = tmpStr

                End Select

            Case 105 'Valve Loss (Resistance Curve Vs. f (Q or Re))
                Select Case Me.LossType
                    Case 0, 1, 7
                        GetMDParameterValue = "N/A"
                    Case Else

                        ' CurveFitType 1 or -2 reports polynomial constants, 2 reports XY data,
                        ' and any other value assigns nothing.
                        If (Me.CurveFitType = 1) Or (Me.CurveFitType = -2) Then
                            tmpStr = ""
                            ' Exactly five coefficients are always printed, and slots past
                            ' NumCurveFitConsts are padded with "0". For example, with
                            ' NumCurveFitConsts = 2 the text is "c0, c1, c2, 0, 0".
                            For i = 0 To 4
                                If (i <= Me.NumCurveFitConsts) Then
                                    If (i <> 0) Then tmpStr = tmpStr & ", "
                                    tmpStr = tmpStr & ToSTR(Me.mvarCurveFitConstant(i))
                                Else
                                    If (i <> 0) Then tmpStr = tmpStr & ", "
                                    tmpStr = tmpStr & "0"
                                End If

                            Next

                            ' The raw data set is found by the parent junction's raw-data file
                            ' name. If none is found, only the coefficient string is returned,
                            ' without a table.
                            tmpDataSet = DirectCast(RawDataManager(RawDataManager.GetDataSetIndex(ParentJct.RawDataFileName)), CRawDataSet)
                            If tmpDataSet Is Nothing Then
                                GetMDParameterValue = tmpStr
                            Else
                                tmpDataSet.HeaderColumnNames.Clear()
                                tmpDataSet.HeaderColumnNames.Add("")
                                tmpDataSet.HeaderColumnNames.Add("Flow")
                                tmpDataSet.HeaderColumnNames.Add("Head/Pressure")
                                ' The dataset is tagged with the valve's own CurveFitType so a
                                ' viewer can draw the same fit; the header columns apply to the
                                ' shared dataset.
                                tmpDataSet.CurveType = CurveFitType
                                GetMDParameterValue = Tuple.Create(tmpStr, tmpDataSet)
                            End If
                        ElseIf (Me.CurveFitType = 2) Then
                            ' For the XY-data fit there are no coefficients to show, so a missing
                            ' dataset reports "Undefined" rather than a string.
                            tmpDataSet = DirectCast(RawDataManager(RawDataManager.GetDataSetIndex(ParentJct.RawDataFileName)), CRawDataSet)

                            If tmpDataSet Is Nothing Then
                                GetMDParameterValue = "Undefined"
                            Else
                                tmpDataSet.HeaderColumnNames.Clear()
                                tmpDataSet.HeaderColumnNames.Add("")
                                tmpDataSet.HeaderColumnNames.Add("Flow")
                                tmpDataSet.HeaderColumnNames.Add("Head/Pressure")
                                tmpDataSet.CurveType = CurveFitType
                                GetMDParameterValue = Tuple.Create(Of String, CRawDataSet)("XY-Data", tmpDataSet)
                            End If
                        End If
                End Select

            Case 133
                ' A user-specified reference density is shown with its units exactly as stored.
                ' Any unlisted density type assigns nothing.
                Select Case Me.RefDensityType
                    Case refdensityEnum.NoCorrection
                        GetMDParameterValue = "No Correction"
                    Case refdensityEnum.WaterAtSTP
                        GetMDParameterValue = "Water @STP"
                    Case refdensityEnum.UserSpecified
                        GetMDParameterValue = Me.RefDensityUserValue.ToString & " " & Me.RefDensityUserUnits
                    Case Else
                        'do nothing
                End Select

            Case 132 '3-K - Reduced Port Loss
                ' The reduced-port description is built from the RedPortTypeNames entry at index
                ' RedPortType, followed by the port diameter and its units.
                If UseRedPortLoss Then
                    GetMDParameterValue = RedPortTypeNames(RedPortType) & ", Port Size = " _
                                        & PortDia & " " & RedPortUnits
                Else
                    GetMDParameterValue = "N/A"
                End If

            Case 110 'Area for Flow
                ' Area types 2 and 3 both carry an explicit value and units. Types 0, 1, 4 and 5
                ' are named references to the neighbouring pipes, and any other code returns
                ' Nothing.
                Select Case mvarBaseAreaType
                    Case 2
                        GetMDParameterValue = ToSTR(mvarBaseAreaValue) & " " & mvarBaseAreaUnits.Trim
                    Case 3
                        GetMDParameterValue = ToSTR(mvarBaseAreaValue) & " " & mvarBaseAreaUnits.Trim
                    Case 0
                        GetMDParameterValue = "Upstream Pipe"
                    Case 1
                        GetMDParameterValue = "Downstream Pipe"
                    Case 4
                        GetMDParameterValue = "Upstream Pipe Reduced"
                    Case 5
                        GetMDParameterValue = "Downstream Pipe Reduced"
                    Case Else
                        'do nothing
                End Select

            Case 111 ' "Valve source (Handbook, User Specified, 3-K)" 
                ' Only the handbook, user and 3-K sources have captions here. Any other source,
                ' including equivalent length, returns Nothing.
                Select Case Me.ValveSource
                    Case valveSourceEnum.valveSourceHandbook
                        GetMDParameterValue = "Generic"
                    Case valveSourceEnum.valveSourceUser
                        GetMDParameterValue = "User Specified"
                    Case valveSourceEnum.valveSourceDarby3K
                        GetMDParameterValue = "3-K (Darby)"
                    Case Else
                        'do nothing
                End Select

            Case 116 ' "Yes - k-Percent of Steady State Value Vs. Time (Loss Coefficient) or Yes - CV or KV - Percent of Steady State Value Vs. Time (Transient Effective Area Ratio Data)" '
                ' All transient cases return Nothing when ShowTransientFeatures is false, so
                ' transient parameters simply drop out.
                If ShowTransientFeatures() Then
                    ' Slot 0 of mvarTransientData holds this table. A table whose Y data never
                    ' varies is treated as absent and reported as "No".
                    tmpDataSet = Me.mvarTransientData(0)
                    If tmpDataSet.YDataVaries(1) Then
                        tmpDataSet = Me.mvarTransientData(0)
                        With tmpDataSet
                            .HeaderColumnNames.Clear()
                            ' The headers are the point index, time and one value column. That
                            ' column is a percent of steady state or the raw Cv, Kv or K,
                            ' depending on PctDependentValues. Other loss types get no third
                            ' header.
                            .HeaderColumnNames.Add("Data" & vbCrLf & "Point")
                            .HeaderColumnNames.Add("Time")
                            If Me.PctDependentValues Then
                                If Me.LossType = 0 Then
                                    .HeaderColumnNames.Add("% Cv of" & vbCrLf & "Steady State")
                                ElseIf Me.LossType = 7 Then
                                    .HeaderColumnNames.Add("% Kv of" & vbCrLf & "Steady State")
                                ElseIf Me.LossType = 1 Then
                                    .HeaderColumnNames.Add("% K of " & vbCrLf & "Steady State")
                                End If
                            Else
                                If Me.LossType = 0 Then
                                    .HeaderColumnNames.Add("Cv")
                                ElseIf Me.LossType = 7 Then
                                    .HeaderColumnNames.Add("Kv")
                                ElseIf Me.LossType = 1 Then
                                    .HeaderColumnNames.Add("K")
                                End If
                            End If
                            .CurveType = curvefittypeEnums.curvefittypeXYInterpolation
                        End With

                        GetMDParameterValue = Tuple.Create(Of String, CRawDataSet)("Yes - Table", tmpDataSet)

                    Else
                        GetMDParameterValue = "No"
                    End If
                Else
                    'Do nothing
                End If

            Case 117 '"Yes - k Vs. Time (Loss Coefficient) or Yes - CV or KV Vs. Time (Transient Effective Area Ratio Data)"
                If ShowTransientFeatures() Then
                    ' This case is the same as case 116 but reads slot 1 of mvarTransientData.
                    tmpDataSet = Me.mvarTransientData(1)
                    If tmpDataSet.YDataVaries(1) Then
                        tmpDataSet = Me.mvarTransientData(1)
                        With tmpDataSet
                            .HeaderColumnNames.Clear()
                            .HeaderColumnNames.Add("Data" & vbCrLf & "Point")
                            .HeaderColumnNames.Add("Time")
                            If Me.PctDependentValues Then
                                If Me.LossType = 0 Then
                                    .HeaderColumnNames.Add("% Cv of" & vbCrLf & "Steady State")
                                ElseIf LossType = 7 Then
                                    .HeaderColumnNames.Add("% Kv of" & vbCrLf & "Steady State")
                                ElseIf LossType = 1 Then
                                    .HeaderColumnNames.Add("% K of " & vbCrLf & "Steady State")
                                End If
                            Else
                                If Me.LossType = 0 Then
                                    .HeaderColumnNames.Add("Cv")
                                ElseIf LossType = 7 Then
                                    .HeaderColumnNames.Add("Kv")
                                ElseIf LossType = 1 Then
                                    .HeaderColumnNames.Add("K")
                                End If
                            End If
                            .CurveType = curvefittypeEnums.curvefittypeXYInterpolation
                        End With

                        GetMDParameterValue = Tuple.Create(Of String, CRawDataSet)("Yes - Table", tmpDataSet)

                    Else
                        GetMDParameterValue = "No"
                    End If
                Else
                    'Do nothing
                End If

            Case 118 '"Percent of Steady State Value"
                If ShowTransientFeatures() Then
                    ' The answer is "Yes" when the transient values are stored as percentages of
                    ' the steady-state value.
                    If Me.PctDependentValues Then
                        GetMDParameterValue = "Yes"
                    Else
                        GetMDParameterValue = "No"
                    End If
                Else


                End If

            Case 119 '"Transient Special Conditions (Ignore, Infinite Pipe,or None)"
                If ShowTransientFeatures() Then
                    ' Condition codes are 0 for none, 1 for ignore transient, 2 for infinite pipe
                    ' and -1 for not applicable. Any other code returns Nothing.
                    Select Case Me.TransientSpecialCondition
                        Case 0
                            GetMDParameterValue = "None"
                        Case 1
                            GetMDParameterValue = "Ignore Transient"
                        Case 2
                            GetMDParameterValue = "Infinite Pipe"
                        Case -1
                            GetMDParameterValue = "N/A"
                        Case Else
                            'Do nothing
                    End Select


                End If
            Case 120 '"Yes - Repeat Transient"
                If ShowTransientFeatures() Then
                    ' Element 0 of mvarRepeatTransient acts as the on/off switch; any nonzero
                    ' value means the transient repeats.
                    If Me.mvarRepeatTransient(0) <> 0 Then
                        GetMDParameterValue = "Yes"
                    Else
                        GetMDParameterValue = "No"
                    End If
                Else
                    'Do nothing
                End If

            Case 121 '"Start Time (choose if using start time for transient)  OR  Event (choose if tying transient to an event)"
                If ShowTransientFeatures() Then
                    ' An AbsoluteTime of 0 means the transient starts at a set time. Any other
                    ' value means it is tied to an event.
                    If Me.AbsoluteTime = 0 Then
                        GetMDParameterValue = "Start Time"
                    Else
                        GetMDParameterValue = "Event"
                    End If
                Else
                    'Do nothing
                End If
            Case 122 'if event is used, shows if a start event exists
                If ShowTransientFeatures() Then
                    ' A non-negative event parameter marks an existing start event, and a negative
                    ' one means none is set. Case 123 applies the same test to element 1 for the
                    ' stop event.
                    If Me.mvarEventParameter(0) >= 0 Then
                        GetMDParameterValue = "Exists"
                    Else
                        GetMDParameterValue = "Does Not Exist"
                    End If
                Else
                    'Do nothing
                End If
            Case 123 'if event is used, if a stop event exists
                If ShowTransientFeatures() Then
                    If Me.mvarEventParameter(1) >= 0 Then
                        GetMDParameterValue = "Exists"
                    Else
                        GetMDParameterValue = "Does Not Exist"
                    End If
                Else
                    'Do nothing
                End If

            Case 112 'Optimizing Flag
                ' Only flag values 5, 3 and 2 have captions. Every other value, 4 included, is
                ' reported as "None".
                If Me.mvarOptimizeFlag = 5 Then
                    GetMDParameterValue = "Sized"
                ElseIf Me.mvarOptimizeFlag = 3 Then
                    GetMDParameterValue = "Cost in Sizing"
                ElseIf Me.mvarOptimizeFlag = 2 Then
                    GetMDParameterValue = "Cost Report Only"
                Else
                    GetMDParameterValue = "None"
                End If

            Case 113 '# of constraints
                If Me.mvarNumConstraints = 0 Then
                    GetMDParameterValue = "None"
                Else
                    tmpStr = ""
                    ' Constraint names are read from index 1 up to mvarNumConstraints and joined
                    ' with commas. For example, two constraints give "name1, name2".
                    For i = 1 To Me.mvarNumConstraints
                        If i > 1 Then tmpStr = tmpStr & ", "
                        tmpStr = tmpStr & Me.mvarConstraintName(i)
                    Next
                    GetMDParameterValue = tmpStr
                End If


            ' An unrecognised ModelDataID assigns nothing, so the function returns Nothing.
            Case Else
                'do nothing

        End Select


    End Function

End Class
