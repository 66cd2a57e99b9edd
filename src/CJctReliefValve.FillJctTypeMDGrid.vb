' Builds the text for one relief-valve parameter cell and appends it, tab-separated, to a
' clipboard row. ParamNum selects which setting is written. Each case reads this object's own
' fields, such as valve, opening and closing types, loss type, pressures with their units,
' curve-fit constants and optimization settings. A few cases also read global lookups such as
' PipeObj and UnitFamily. Every field is prefixed with vbTab, so callers can pass one growing
' ClipString through successive calls for several parameters. Most cases also write placeholder
' tabs when a value is absent, which keeps each parameter's column count fixed.
Partial Friend Class CJctReliefValve

    ''' <summary>
    ''' ClipString is ByRef and is only ever appended to, never reset. A ParamNum that matches no
    ''' case leaves it unchanged.
    ''' </summary>
    Public Sub FillJctTypeMDGrid(ByRef ParentObj As CJctCommon, ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef ParamNum As Integer, ByRef ClipString As String)
        'called when grid needs to have a cell filled in
        If EXE_Mode = True Then On Error Resume Next
        Dim j As Integer
        Dim Temp_String As String

        ' When EXE_Mode is True, any runtime error in a case skips the failing statement and
        ' execution continues. A partly built row can therefore result instead of an exception.
        Select Case ParamNum
            Case 106 'valve type
                ' Only ValveType 1 to 3 write a column. Any other value appends nothing, not even
                ' a tab, so the row is one column short.
                If ValveType = 1 Then
                    ClipString = ClipString & vbTab & "Relief Internal"
                ElseIf ValveType = 2 Then
                    ClipString = ClipString & vbTab & "Relief At Exit"
                ElseIf ValveType = 3 Then
                    ClipString = ClipString & vbTab & "Relief Inline"
                End If
            Case 123 'opening type
                ' OpeningType 0 to 2 map to Instant, Time and Pressure. Other values append
                ' nothing.
                If OpeningType = 0 Then
                    ClipString = ClipString & vbTab & "Instant"
                ElseIf OpeningType = 1 Then
                    ClipString = ClipString & vbTab & "Time"
                ElseIf OpeningType = 2 Then
                    ClipString = ClipString & vbTab & "Pressure"
                End If
            Case 124 'closing type
                ' Same mapping as the opening type, plus 3 for Never.
                If ClosingType = 0 Then
                    ClipString = ClipString & vbTab & "Instant"
                ElseIf ClosingType = 1 Then
                    ClipString = ClipString & vbTab & "Time"
                ElseIf ClosingType = 2 Then
                    ClipString = ClipString & vbTab & "Pressure"
                ElseIf ClosingType = 3 Then
                    ClipString = ClipString & vbTab & "Never"
                End If
            Case 125 'balanced type
                If Balanced = True Then
                    ClipString = ClipString & vbTab & "Yes"
                Else
                    ClipString = ClipString & vbTab & "No"
                End If
            Case 126 'time, variable data type
                ' Only 0 and 1 are recognised. Other values append no column.
                If VariableDataType = 0 Then
                    ClipString = ClipString & vbTab & "Linear"
                ElseIf VariableDataType = 1 Then
                    ClipString = ClipString & vbTab & "Non-linear"
                End If
            Case 107 'crack pressure
                ' Pressure parameters take two columns: value, then trimmed units. For example,
                ' CrackPressure 50 with units "psig" gives vbTab & ToSTR(50) & vbTab & "psig".
                ' Without units, two bare tabs keep the same width.
                If UnitsExist(CrackPressureUnits) = True Then
                    ClipString = ClipString & vbTab & ToSTR(CrackPressure)
                    ClipString = ClipString & vbTab & CrackPressureUnits.Trim
                Else
                    ClipString = ClipString & vbTab & vbTab
                End If
            Case 108 'back pressure
                If UnitsExist(BackPressureUnits) = True Then
                    ClipString = ClipString & vbTab & ToSTR(BackPressure)
                    ClipString = ClipString & vbTab & BackPressureUnits.Trim
                Else
                    ClipString = ClipString & vbTab & vbTab
                End If
            Case 127 'overpressure
                If UnitsExist(OverPressureUnits) = True Then
                    ClipString = ClipString & vbTab & ToSTR(OverPressure)
                    ClipString = ClipString & vbTab & OverPressureUnits.Trim
                Else
                    ClipString = ClipString & vbTab & vbTab
                End If
            Case 128 'blowdown pressure
                If UnitsExist(BlowdownPressureUnits) = True Then
                    ClipString = ClipString & vbTab & ToSTR(BlowdownPressure)
                    ClipString = ClipString & vbTab & BlowdownPressureUnits.Trim
                Else
                    ClipString = ClipString & vbTab & vbTab
                End If
            Case 130 'remote sensing
                ' Both branches write five columns: flag, high setpoint, units, remote pipe and
                ' location.
                If UseRemoteSensing = True Then
                    ClipString = ClipString & vbTab & "Yes"
                    ClipString = ClipString & vbTab & ToSTR(RemoteSetpointHigh)
                    ClipString = ClipString & vbTab & RemoteSetpointHighUnits.Trim
                    ' RemotePipeNumber holds a pipe tag, not an array index, and a negative tag
                    ' means no pipe. PipeIndexFromTag converts the tag to the PipeObj index, and
                    ' the pipe's Number is shown with a "P" prefix.
                    If RemotePipeNumber >= 0 Then
                        ClipString = ClipString & vbTab & "P" & PipeObj(PipeIndexFromTag(RemotePipeNumber)).Number
                    Else
                        ClipString = ClipString & vbTab & "None"
                    End If
                    ' A RemoteLocationType other than 1 or 2 appends nothing, leaving this branch
                    ' one column short of the five the Else branch writes.
                    If RemoteLocationType = 1 Then ClipString = ClipString & vbTab & "Inlet" Else If RemoteLocationType = 2 Then ClipString = ClipString & vbTab & "Outlet"
                Else
                    ' Placeholders match the five-column layout of the True branch.
                    ClipString = ClipString & vbTab & "No"
                    ClipString = ClipString & vbTab & "N/A"
                    ClipString = ClipString & vbTab & "N/A"
                    ClipString = ClipString & vbTab & "None"
                    ClipString = ClipString & vbTab & "N/A"
                End If
            Case 102 'head loss type
                ' LossType 0 and 7 are labelled only when mvarUserLossValue is positive. Otherwise
                ' the column is left empty.
                If LossType = 0 Then
                    If mvarUserLossValue > 0 Then
                        ClipString = ClipString & vbTab & "Cv Constant"
                    Else
                        ClipString = ClipString & vbTab
                    End If
                Else
                    If LossType = 7 Then
                        If mvarUserLossValue > 0 Then
                            ClipString = ClipString & vbTab & "Kv Constant"
                        Else
                            ClipString = ClipString & vbTab
                        End If
                    Else
                        ' Unlisted loss types such as 4 or 6 append nothing here.
                        If LossType = 1 Then
                            ClipString = ClipString & vbTab & "K Constant"
                        ElseIf LossType = 2 Then
                            ClipString = ClipString & vbTab & "K Variable"
                        ElseIf LossType = 3 Then
                            ClipString = ClipString & vbTab & "Resistance Curve"
                        ElseIf LossType = 5 Then
                            ClipString = ClipString & vbTab & "Cv Variable"
                        ElseIf LossType = 8 Then
                            ClipString = ClipString & vbTab & "Kv Variable"
                        ElseIf LossType = 12 Then
                            ClipString = ClipString & vbTab & "Cd Constant"
                        End If
                    End If
                End If
            Case 103 'head loss value
                ' This column pairs with case 102. Constant types show mvarUserLossValue: types 0,
                ' 7 and 12 only when it is positive, and type 1 always. Types 2, 3, 5 and 8 take
                ' their loss from curve or table data, so "Variable" is shown.
                If LossType = 0 Then
                    If mvarUserLossValue > 0 Then
                        ClipString = ClipString & vbTab & ToSTR(mvarUserLossValue)
                    Else
                        ClipString = ClipString & vbTab
                    End If
                Else
                    If LossType = 7 Then
                        If mvarUserLossValue > 0 Then
                            ClipString = ClipString & vbTab & ToSTR(mvarUserLossValue)
                        Else
                            ClipString = ClipString & vbTab
                        End If
                    Else
                        If LossType = 1 Then
                            ClipString = ClipString & vbTab & ToSTR(mvarUserLossValue)
                        ElseIf LossType = 2 Then
                            ClipString = ClipString & vbTab & "Variable"
                        ElseIf LossType = 3 Then
                            ClipString = ClipString & vbTab & "Variable"
                        ElseIf LossType = 5 Then
                            ClipString = ClipString & vbTab & "Variable"
                        ElseIf LossType = 8 Then
                            ClipString = ClipString & vbTab & "Variable"
                        ElseIf LossType = 12 Then
                            If mvarUserLossValue > 0 Then
                                ClipString = ClipString & vbTab & ToSTR(mvarUserLossValue)
                            Else
                                ClipString = ClipString & vbTab
                            End If
                        End If
                    End If
                End If
            Case 132 'orifice
                ' This case writes three columns: the orifice source (or an empty column when
                ' LossType is not 12), then flow area value and units.
                If LossType = 12 Then
                    ' For the API526 source, the designation text comes from
                    ' JUNCTION.Get_API526_DesignationText. Any other source is reported as User
                    ' Specified.
                    If CdADataSource = JUNCTION.effectiveorfareaSourceEnum.API526 Then
                        ClipString = ClipString & vbTab & "API 526, Designation " & JUNCTION.Get_API526_DesignationText(API526Designation)
                    Else
                        ClipString = ClipString & vbTab & "User Specified"
                    End If
                Else
                    ClipString = ClipString & vbTab
                End If
                'flow area
                If UnitsExist(mvarFlowAreaUnits) Then
                    ClipString = ClipString & vbTab & ToSTR(mvarFlowArea)
                    ClipString = ClipString & vbTab & mvarFlowAreaUnits.Trim
                Else
                    ClipString = ClipString & vbTab & vbTab
                End If
            Case 109 'restricted area
                ' Always three columns. With units, the layout is value, units and an empty third
                ' column. Without units, a positive area moves to the fourth field. For example,
                ' RestrictedArea 2 with no units gives three tabs then "2".
                If UnitsExist(RestrictedAreaUnits) = True Then
                    ClipString = ClipString & vbTab & ToSTR(RestrictedArea)
                    ClipString = ClipString & vbTab & RestrictedAreaUnits.Trim
                    ClipString = ClipString & vbTab
                Else
                    If RestrictedArea > 0 Then
                        ClipString = ClipString & vbTab & vbTab & vbTab & ToSTR(RestrictedArea)
                    Else
                        ClipString = ClipString & vbTab & vbTab & vbTab
                    End If
                End If
            Case 115 'darcy friction
                ' A zero or negative friction factor is left blank rather than printed as 0. Case
                ' 116 does the same for FL.
                If FD > 0 Then
                    ClipString = ClipString & vbTab & ToSTR(FD)
                Else
                    ClipString = ClipString & vbTab
                End If
            Case 116 'K loss
                If FL > 0 Then
                    ClipString = ClipString & vbTab & ToSTR(FL)
                Else
                    ClipString = ClipString & vbTab
                End If
            Case 117 'valve inside diameter
                If UnitsExist(IDUnits) = True Then
                    ClipString = ClipString & vbTab & ToSTR(ID)
                    ClipString = ClipString & vbTab & IDUnits.Trim
                Else
                    ClipString = ClipString & vbTab & vbTab
                End If
            Case 104 'head loss table header
                ' Table header, written as two label/units pairs. Constant loss types have no
                ' table, so four empty columns fill its width.
                Select Case LossType
                    Case 0, 1, 7, 12
                        ClipString = ClipString & vbTab & vbTab & vbTab & vbTab
                    Case Else
                        ' For Cv and Kv variable types, the first pair is head or pressure loss,
                        ' chosen by CrackPressureType and using the crack-pressure units. Other
                        ' variable types start with the flow-basis quantity chosen by FlowType.
                        If LossType = 5 Or LossType = 8 Then
                            If CrackPressureType = 0 Then
                                ClipString = ClipString & vbTab & "Head Loss"
                                ClipString = ClipString & vbTab & CrackPressureUnits.Trim
                            Else
                                ClipString = ClipString & vbTab & "Pressure Loss"
                                ClipString = ClipString & vbTab & CrackPressureUnits.Trim
                            End If
                        Else
                            If FlowType = 0 Then
                                ClipString = ClipString & vbTab & "Vol. Flow Rate"
                                ClipString = ClipString & vbTab & FlowUnits.Trim
                            ElseIf FlowType = 1 Then
                                ClipString = ClipString & vbTab & "Mass Flow Rate"
                                ClipString = ClipString & vbTab & FlowUnits.Trim
                            ElseIf FlowType = 2 Then
                                ClipString = ClipString & vbTab & "Velocity"
                                ClipString = ClipString & vbTab & FlowUnits.Trim
                            ElseIf FlowType = 3 Then
                                ' Reynolds number is dimensionless, so "None" fills the units
                                ' column.
                                ClipString = ClipString & vbTab & "Reynolds No." & vbTab & "None"
                            End If
                        End If
                        ' The second pair names the dependent quantity. K and Cv/Kv use fixed unit
                        ' labels, with Cv and Kv taking the base unit of UnitFamily entries 31 and
                        ' 40.
                        If LossType = 2 Then
                            ClipString = ClipString & vbTab & "K" & vbTab & "None"
                        ElseIf LossType = 3 Then
                            If CrackPressureType = 0 Then
                                ClipString = ClipString & vbTab & "Head Loss"
                                ClipString = ClipString & vbTab & CrackPressureUnits.Trim
                            Else
                                ClipString = ClipString & vbTab & "Pressure Loss"
                                ClipString = ClipString & vbTab & CrackPressureUnits.Trim
                            End If
                        ElseIf LossType = 5 Then
                            ClipString = ClipString & vbTab & "Cv" & vbTab & UnitFamily(31).BaseUnit.Trim
                        ElseIf LossType = 8 Then
                            ClipString = ClipString & vbTab & "Kv" & vbTab & UnitFamily(40).BaseUnit.Trim
                        End If
                End Select
            Case 105 'ratio/Cd/Cv/Kv value, mass flow, head loss
                Select Case LossType
                    ' Five empty columns match the five curve-fit constant columns written for
                    ' variable types.
                    Case 0, 1, 7, 12
                        ClipString = ClipString & vbTab & vbTab & vbTab & vbTab & vbTab
                    Case Else
                        ' The loop always writes five constants. NumCurveFitConsts is treated as
                        ' the highest valid index, and later slots are padded with zero. For
                        ' example, NumCurveFitConsts 2 gives constants 0, 1 and 2, then 0 and 0. A
                        ' CurveFitType other than 1, -2 or 2 appends nothing.
                        If CurveFitType = 1 Or CurveFitType = -2 Then
                            For j = 0 To 4
                                If j <= NumCurveFitConsts Then
                                    ClipString = ClipString & vbTab & ToSTR(mvarCurveFitConstant(j))
                                Else
                                    ClipString = ClipString & vbTab & ToSTR(0)
                                End If
                            Next
                        ElseIf CurveFitType = 2 Then
                            ' With tabular XY data there are no constants, so each of the five
                            ' columns holds the "XY-Data" marker.
                            For j = 0 To 4
                                ClipString = ClipString & vbTab & "XY-Data"
                            Next
                        End If
                End Select
            Case 131  'apply user-defined rates ?
                ' One Yes covers both rates, so enabling either the opening or the closing rate is
                ' enough.
                If (ApplyClosingRate = True) Or (ApplyOpeningRate = True) Then
                    ClipString = ClipString & vbTab & "Yes"
                Else
                    ClipString = ClipString & vbTab & "No"
                End If
            Case 122  'reference density
                ' Two columns. Fixed references leave the units column empty. A user value is
                ' written with ToString rather than ToSTR, and its units are not trimmed.
                Select Case RefDensityType
                    Case GlobalMod.refdensityEnum.NoCorrection  'refden_NoCorrection
                        ClipString = ClipString & vbTab & "No Correction" & vbTab
                    Case GlobalMod.refdensityEnum.WaterAtSTP  'refden_Water
                        ClipString = ClipString & vbTab & "Water @STP" & vbTab
                    Case GlobalMod.refdensityEnum.UserSpecified  'refden_User
                        ClipString = ClipString & vbTab & RefDensityUserValue.ToString & vbTab & RefDensityUserUnits
                End Select
            Case 110 'base area
                ' Types 2 and 3 print identically: value and units. Pipe-based types 0, 1, 4 and 5
                ' print a label and an empty units column. Any other type appends nothing.
                Select Case mvarBaseAreaType
                    Case 2  'BaseArea_InputIncludingAux
                        ClipString = ClipString & vbTab & ToSTR(mvarBaseAreaValue) & vbTab & mvarBaseAreaUnits.Trim
                    Case 3  'BaseArea_InputExcludingAux
                        ClipString = ClipString & vbTab & ToSTR(mvarBaseAreaValue) & vbTab & mvarBaseAreaUnits.Trim
                    Case 0  'pipe is upstream
                        ClipString = ClipString & vbTab & "Upstream Pipe" & vbTab
                    Case 1  'downstream pipe
                        ClipString = ClipString & vbTab & "Downstream Pipe" & vbTab
                    Case 4  'pipe is upstream, reduced
                        ClipString = ClipString & vbTab & "Upstream Pipe Reduced" & vbTab
                    Case 5  'downstream pipe, reduced
                        ClipString = ClipString & vbTab & "Downstream Pipe Reduced" & vbTab
                End Select
            Case 111 'optimization methods
                ' Only flags 5, 3 and 2 have labels. Every other value, including 0, shows None.
                If mvarOptimizeFlag = 5 Then
                    ClipString = ClipString & vbTab & "Sized"
                ElseIf mvarOptimizeFlag = 3 Then
                    ClipString = ClipString & vbTab & "Cost in Sizing"
                ElseIf mvarOptimizeFlag = 2 Then
                    ClipString = ClipString & vbTab & "Cost Report Only"
                Else
                    ClipString = ClipString & vbTab & "None"
                End If
            Case 113 'optimization constraints
                If mvarNumConstraints = 0 Then
                    ClipString = ClipString & vbTab & "None"
                Else
                    Temp_String = ""
                    ' Constraint names are read from index 1 to mvarNumConstraints and joined with
                    ' ", " into a single column. For example, two constraints A and B give "A, B".
                    For j = 1 To mvarNumConstraints
                        If j > 1 Then Temp_String = Temp_String & ", "
                        Temp_String = Temp_String & mvarConstraintName(j)
                    Next
                    ClipString = ClipString & vbTab & Temp_String
                End If
            Case 133 'user-defined Cv/Kv/K vs Travel
                ' Yes as soon as at least one travel data point exists.
                If mvarUserCvKv_XtInfo.NumDataPoints > 0 Then
                    ClipString = ClipString & vbTab & "Yes"
                Else
                    ClipString = ClipString & vbTab & "No"
                End If
            Case 120
                ' Cases 120 and 121 read the same YDataVaries(1) flag, from transient data entries
                ' 0 and 1 respectively.
                If mvarTransientData(0).YDataVaries(1) = True Then
                    ClipString = ClipString & vbTab & "Yes"
                Else
                    ClipString = ClipString & vbTab & "No"
                End If
            Case 121
                If mvarTransientData(1).YDataVaries(1) = True Then
                    ClipString = ClipString & vbTab & "Yes"
                Else
                    ClipString = ClipString & vbTab & "No"
                End If
            Case 118 'percent percent dependent
                ' The test is inverted: a PctDependentValues of 0 shows Yes, and any other value
                ' shows No.
                If PctDependentValues = 0 Then
                    ClipString = ClipString & vbTab & "Yes"
                Else
                    ClipString = ClipString & vbTab & "No"
                End If
            Case 119 ' transient special condition
                ' Only conditions 0 and 1 are labelled. Other values append no column.
                If TransientSpecialCondition = 0 Then
                    ClipString = ClipString & vbTab & "None"
                ElseIf TransientSpecialCondition = 1 Then
                    ClipString = ClipString & vbTab & "Ignore Transient"
                End If
        End Select
    End Sub

End Class
