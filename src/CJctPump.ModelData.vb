' Builds tab-separated text for one pump parameter in the model data grid. FillJctTypeMDGrid picks
' the cells for a parameter number and appends them to the caller's ClipString, and
' AppendValueAndUnits writes the common value-and-units pair. The current configuration is looked
' up once and shared by every configuration-based parameter. When that lookup fails, those
' parameters still append the same number of cells, either empty or "None", so later columns stay
' aligned.
Option Strict Off
Option Explicit On

Partial Friend Class CJctPump

    ''' <summary>
    ''' Appends the cells for one parameter of this pump to ClipString, each led by a tab: as many
    ''' cells as LoadJctTypeMDHeader adds columns for ParamNum, under the same conditions (settling
    ''' slurry, heat transfer, SSL, transient features), so every value lands under its heading. A
    ''' parameter LoadJctTypeMDHeader has no column for (the special condition) appends nothing.
    ''' Texts are those of the pump's popup and edit grid.
    ''' </summary>
    Public Sub FillJctTypeMDGrid(ByRef ParentObj As CJctCommon, ByRef LocalGrid As C1FlexGridClassic, ByRef ParamNum As Integer, ByRef ClipString As String)
        ' In EXE_Mode a runtime error moves on to the next statement instead of stopping the
        ' method, so the row continues to build after a failing lookup.
        If EXE_Mode Then On Error Resume Next
        Dim i As Integer
        Dim Cells As String = ""
        Dim Config As CPumpConfiguration = Nothing
        ' Config stays Nothing unless CurrentConfig lies in 1 to mvarNumConfigs. Cases 103,
        ' 119/121, 123, 172 and 175 test for this and write "None" or empty cells instead of
        ' reading it.
        If CurrentConfig > 0 And CurrentConfig <= mvarNumConfigs Then Config = mvarPumpConfig(CurrentConfig)

        Select Case ParamNum
            Case 102
                ' A PumpType outside 0 to 5 leaves Cells empty, so one empty cell is still
                ' appended.
                Select Case PumpType
                    Case 0 : Cells = "Comp./Fan Curve"
                    Case 1, 2 : Cells = "Fixed Flow"
                    Case 3 : Cells = "Fixed Head Rise"
                    Case 4 : Cells = "Fixed Pressure Rise"
                    Case 5 : Cells = "Fixed Compression Ratio"
                End Select
                ClipString = ClipString & vbTab & Cells
            Case 183
                ClipString = ClipString & vbTab & ToSTR(PumpCategory)
            Case 184
                ' A negative takeoff junction number shows "None". A value such as 5 shows "J5".
                ClipString = ClipString & vbTab & If(UpstreamJctForTakeoffCalcs >= 0, "J" & ToSTR(UpstreamJctForTakeoffCalcs), "None")
                ClipString = ClipString & vbTab & If(DownstreamJctForTakeoffCalcs >= 0, "J" & ToSTR(DownstreamJctForTakeoffCalcs), "None")
            Case 185
                ClipString = ClipString & vbTab & ToSTR(PDAccHead_PumpType) & vbTab & ToSTR(PDAccHead_C)
                ClipString = ClipString & vbTab & ToSTR(PDAccHead_FluidType) & vbTab & ToSTR(PDAccHead_K)
                ClipString = ClipString & vbTab & ToSTR(PDAccHead_SpeedRPM)
            Case 105
                ' Two cells for the value and units, plus a third slurry flow cell only in
                ' settling slurry mode. Case 152 follows the same pattern.
                AppendValueAndUnits(ClipString, DesignFlowHead, DesignFlowHeadUnits)
                If SlurryMode() = GlobalMod.slurrymodeEnum.slurrymodeSettling Then ClipString = ClipString & vbTab & JUNCTION.SlurryFlowText(SlurryFlowType)
            Case 195
                ' Ten cells in all: flow type, head count, speed with the fixed "rpm" unit, and
                ' three value-and-units pairs.
                ClipString = ClipString & vbTab & ToSTR(PD_FlowrateType) & vbTab & ToSTR(PD_NumHeads)
                ClipString = ClipString & vbTab & ToSTR(PD_SpeedRPM) & vbTab & "rpm"
                AppendValueAndUnits(ClipString, PD_Bore, PD_BoreUnits)
                AppendValueAndUnits(ClipString, PD_Stroke, PD_StrokeUnits)
                AppendValueAndUnits(ClipString, PD_RodLength, PD_RodLengthUnits)
            Case 103
                ' Prefers the configuration name. An unnamed configuration shows its number
                ' instead, for example "#2".
                If Config Is Nothing Then
                    Cells = "None"
                ElseIf Not EmptyString(Config.ConfigName) Then
                    Cells = Config.ConfigName
                Else
                    Cells = "#" & ToSTR(CurrentConfig)
                End If
                ClipString = ClipString & vbTab & Cells
            Case 118
                Select Case FlowType
                    Case 0 : Cells = "Vol. Flow Rate"
                    Case 1 : Cells = "Mass Flow Rate"
                    Case 2 : Cells = "Velocity"
                End Select
                ClipString = ClipString & vbTab & Cells & vbTab & FlowUnits
                ' Cells is cleared here so that a PressureType outside 0, 1 and 8 writes an empty
                ' cell rather than repeating the flow type text. Case 118 always writes four
                ' cells.
                Cells = ""
                Select Case PressureType
                    Case 0 : Cells = "Delta Head"
                    Case 1 : Cells = "Delta Pressure"
                    Case 8 : Cells = "Compression Ratio"
                End Select
                ClipString = ClipString & vbTab & Cells & vbTab & PressureUnits
            Case 119, 121
                ' Five constants, as the sibling junctions show a curve fit: the head curve (119) or
                ' the efficiency/power curve (121) of the current configuration.
                For i = 0 To 4
                    If Config Is Nothing Then
                        Cells = ""
                    ElseIf ParamNum = 119 And (Config.CurveFitType = 1 Or Config.CurveFitType = -2) Then
                        Cells = If(i <= Config.NumCurveFitConsts, ToSTR(Config.CurveFitConstant(i)), ToSTR(0))
                    ElseIf ParamNum = 121 And (Config.EffCurveFitType = 1 Or Config.EffCurveFitType = -2) Then
                        Cells = If(i <= Config.NumEffCurveFitConsts, ToSTR(Config.EffCurveFitConstant(i)), ToSTR(0))
                    ElseIf (ParamNum = 119 And Config.CurveFitType = 2) Or (ParamNum = 121 And Config.EffCurveFitType = 2) Then
                        Cells = "XY-Data"
                    Else
                        Cells = ""
                    End If
                    ClipString = ClipString & vbTab & Cells
                Next i
            Case 114
                Select Case RefDensityType
                    ' Every branch writes exactly two cells: a label with an empty units cell, or
                    ' the user value with its units.
                    Case refdensityEnum.NoCorrection : ClipString = ClipString & vbTab & "No Correction" & vbTab
                    Case refdensityEnum.WaterAtSTP : ClipString = ClipString & vbTab & "Water @STP" & vbTab
                    Case refdensityEnum.UserSpecified : ClipString = ClipString & vbTab & RefDensityUserValue.ToString & vbTab & RefDensityUserUnits
                    Case Else : ClipString = ClipString & vbTab & vbTab
                End Select
            Case 196
                ' Either branch writes four cells. Non-user conditions put "ISO" in both value
                ' cells and leave the units cells empty.
                If RefInletConditionsType = refInletConditionsEnum.UserSpecified Then
                    AppendValueAndUnits(ClipString, RefInletStaticPressure, RefInletStaticPressureUnits)
                    AppendValueAndUnits(ClipString, RefInletStaticTemperature, RefInletStaticTemperatureUnits)
                Else
                    ClipString = ClipString & vbTab & "ISO" & vbTab & vbTab & "ISO" & vbTab
                End If
            Case 151
                ' Only a Stagnation of 0 means stagnation. Any other value is labelled static.
                ClipString = ClipString & vbTab & If(Stagnation = 0, "Stagnation Pressure Rise", "Static Pressure Rise")
            Case 123
                If Config Is Nothing Then
                    ClipString = ClipString & vbTab & vbTab
                Else
                    AppendValueAndUnits(ClipString, Config.RunoutFlow, Config.RunoutFlowUnits)
                End If
            Case 106
                ' Speed is held as a fraction and shown as a percent, for example 0.85 gives
                ' "85%". Zero or negative speeds give an empty cell.
                ClipString = ClipString & vbTab & If(Speed > 0, ToSTR(100 * Speed) & "%", "")
            Case 152
                AppendValueAndUnits(ClipString, ControlValue, ControlUnits)
                If SlurryMode() = GlobalMod.slurrymodeEnum.slurrymodeSettling Then ClipString = ClipString & vbTab & JUNCTION.SlurryFlowText(SlurryFlowType)
                ' When the pump is neither a discharge nor a suction pressure control pump, Cells
                ' keeps its initial empty text, so the last cell is blank.
                If IsControlDischargePressurePump Then
                    Cells = If(ControlPressureStagnation = 0, "Discharge Stagnation", "Discharge Static")
                ElseIf IsControlSuctionPressurePump Then
                    Cells = If(ControlPressureStagnation = 0, "Suction Stagnation", "Suction Static")
                End If
                ClipString = ClipString & vbTab & Cells
            Case 107
                ' A ControlIfExceeded value outside 0 to 2 leaves the cell empty.
                Select Case ControlIfExceeded
                    Case 1 : Cells = "Only if value above"
                    Case 2 : Cells = "Only if value below"
                    Case 0 : Cells = "Always"
                End Select
                ClipString = ClipString & vbTab & Cells
            Case 110
                AppendValueAndUnits(ClipString, ThermalPercentage, ThermalPercentageUnits)
            Case 108
                ClipString = ClipString & vbTab & If(ViscosityCorrection, "Yes", "No")
            Case 124
                ' Deviation mode shows ThermalPercentage, the same field case 110 writes, labelled
                ' as the polytropic constant.
                If ThermalEffType = THERMALEFFICIENCYTYPEENUM.thermalefficiencyDeviation Then
                    Cells = "Polytropic Constant: " & ToSTR(ThermalPercentage)
                ElseIf ThermalEffType = THERMALEFFICIENCYTYPEENUM.thermalefficiencyFromEfficiency Then
                    Cells = "Use Efficiency Data"
                Else
                    Cells = "Adiabatic"
                End If
                ClipString = ClipString & vbTab & Cells
            Case 112
                AppendValueAndUnits(ClipString, ShaftSize, ShaftSizeUnits)
            Case 113
                ClipString = ClipString & vbTab & ToSTR(MaxImpellerDia) & vbTab & ToSTR(MinImpellerDia) & vbTab & MaxMinImpellerDiaUnits
            Case 111
                ' CurrentSealDrag indexes the three seal drag arrays. Zero or less writes "None"
                ' and two empty cells.
                If CurrentSealDrag > 0 Then
                    ClipString = ClipString & vbTab & SealDragName(CurrentSealDrag) & vbTab & SealDrag(CurrentSealDrag) & vbTab & SealDragUnits(CurrentSealDrag)
                Else
                    ClipString = ClipString & vbTab & "None" & vbTab & vbTab
                End If
            Case 127
                ' The NPSH reference elevation is stored in feet, so the units cell is fixed.
                ClipString = ClipString & vbTab & ToSTR(NPSHRefElevationFt) & vbTab & "feet"
            Case 140
                ' A NumPumps below -1 shows the series pump count, for example -3. Any other value
                ' shows the parallel pump count.
                ClipString = ClipString & vbTab & ToSTR(If(NumPumps < -1, NumberSeriesPumps, NumberParallelPumps))
            Case 141
                ClipString = ClipString & vbTab & ToSTR(ImpellerRatio)
            Case 115
                ' Only flags 5, 3 and 2 have labels. Every other value, including 0, shows "None".
                If mvarOptimizeFlag = 5 Then
                    Cells = "Sized"
                ElseIf mvarOptimizeFlag = 3 Then
                    Cells = "Cost in Sizing"
                ElseIf mvarOptimizeFlag = 2 Then
                    Cells = "Cost Report Only"
                Else
                    Cells = "None"
                End If
                ClipString = ClipString & vbTab & Cells
            Case 116
                ClipString = ClipString & vbTab & PumpListName
            Case 117
                Cells = "None"
                ' Constraint names are joined with ", ", for example "A, B". With zero constraints
                ' the loop does not run, and "None" remains.
                For i = 1 To mvarNumConstraints
                    If i = 1 Then Cells = mvarConstraintName(i) Else Cells = Cells & ", " & mvarConstraintName(i)
                Next i
                ClipString = ClipString & vbTab & Cells
            Case 142, 143
                If ShowTransientFeatures() Then
                    ' ParamNum 142 reads transient set 0 and 143 reads set 1. Without transient
                    ' features nothing is appended, matching the header.
                    ClipString = ClipString & vbTab & If(mvarTransientData(ParamNum - 142).YDataVaries(1), "Yes", "No")
                End If
            Case 144
                ' A PctDependentValues of 0 shows "Yes". Any other value shows "No".
                If ShowTransientFeatures() Then ClipString = ClipString & vbTab & If(PctDependentValues = 0, "Yes", "No")
            Case 145
                If ShowTransientFeatures() Then
                    ' A special condition other than the two listed leaves Cells at its initial
                    ' empty text.
                    Select Case TransientSpecialCondition
                        Case TRANSIENTSPECIALCONDITIONENUM.transientsnConditionNone : Cells = "None"
                        Case TRANSIENTSPECIALCONDITIONENUM.transientsnConditionIgnoreData : Cells = "Ignore Transient"
                    End Select
                    ClipString = ClipString & vbTab & Cells
                End If
            Case 146
                ' "Yes" if either repeat flag is set.
                If ShowTransientFeatures() Then ClipString = ClipString & vbTab & If(mvarRepeatTransient(0) Or mvarRepeatTransient(1), "Yes", "No")
            Case 147
                If ShowTransientFeatures() Then
                    Select Case AbsoluteTime
                        Case ABSOLUTETIMEENUM.absolutetimeStartTime : Cells = "Start Time"
                        Case ABSOLUTETIMEENUM.absolutetimeSingleEvent : Cells = "Single Event"
                        Case ABSOLUTETIMEENUM.absolutetimeCommonPeriod : Cells = "Cyclic Dual Events"
                        Case ABSOLUTETIMEENUM.absolutetimeSequential : Cells = "Sequential Dual Events"
                    End Select
                    ClipString = ClipString & vbTab & Cells
                End If
            Case 148, 149
                If ShowTransientFeatures() Then
                    ' ParamNum 148 checks event 0 and 149 checks event 1. A negative event
                    ' parameter means the event does not exist.
                    ClipString = ClipString & vbTab & If(mvarEventParameter(ParamNum - 148) >= 0, "Exists", "Does Not Exist")
                End If
            Case 128
                AppendValueAndUnits(ClipString, NominalEfficiency, NominalEfficiencyUnits)
            Case 129
                AppendValueAndUnits(ClipString, NominalNPSH, NominalNPSHUnits)
            Case 150
                ClipString = ClipString & vbTab & If(IntegralCheckValve, "Yes", "No")
            Case 156
                AppendValueAndUnits(ClipString, SubmergedPumpPressure, SubmergedPumpPressureUnits)
                ' The temperature pair is added only when heat transfer is modeled, giving two or
                ' four cells.
                If IsHeatTransferModeled() Then AppendValueAndUnits(ClipString, SubmergedPumpTemperature, SubmergedPumpTemperatureUnits)
            Case 165
                ClipString = ClipString & vbTab & If(BackwardsRotationAllowed, "Yes", "No")
            ' Both parameter numbers write the same TransientModel value.
            Case 188, 187
                ClipString = ClipString & vbTab & ToSTR(TransientModel)
            Case 161
                AppendValueAndUnits(ClipString, Inertia, InertiaUnits)
            Case 162
                ClipString = ClipString & vbTab & ToSTR(RatedSpeed)
            Case 164
                ClipString = ClipString & vbTab & ToSTR(FourQuadSource) & vbTab & ToSTR(NumAngleIncr) & vbTab & ToSTR(FourQuadDataAngleType)
            Case 169
                ClipString = ClipString & vbTab & ToSTR(FourQuadRatedConditions)
            Case 154
                ClipString = ClipString & vbTab & ToSTR(SlurryDerateMethod)
                ' The derate method is always written. The impeller size pair and percent fines,
                ' three more cells, appear only with SSL enabled, as do cases 166, 167, 168 and
                ' 155.
                If SSLEnabled Then
                    AppendValueAndUnits(ClipString, SlurryDerateImpellerSize, SlurryDerateImpellerSizeUnits)
                    ClipString = ClipString & vbTab & ToSTR(SlurryDeratePercentFines)
                End If
            Case 166
                If SSLEnabled Then ClipString = ClipString & vbTab & ToSTR(UserPumpCH)
            Case 167
                If SSLEnabled Then ClipString = ClipString & vbTab & ToSTR(UserPumpCQ)
            Case 168
                If SSLEnabled Then ClipString = ClipString & vbTab & ToSTR(UserPumpCE)
            Case 155
                If SSLEnabled Then ClipString = ClipString & vbTab & ToSTR(SlurryEffDeratingValue)
            Case 181
                ' Same percent formatting as case 106. A minimum speed of zero or less gives an
                ' empty cell.
                ClipString = ClipString & vbTab & If(MinPumpSpeed > 0, ToSTR(100 * MinPumpSpeed) & "%", "")
            Case 182
                ClipString = ClipString & vbTab & PipingGroup
            Case 172
                ' Three cells either way: the preferred operating region source and bounds, or
                ' three empty cells.
                If Config Is Nothing Then
                    ClipString = ClipString & vbTab & vbTab & vbTab
                Else
                    ClipString = ClipString & vbTab & ToSTR(Config.PORSourceType) & vbTab & ToSTR(Config.PORLower) & vbTab & ToSTR(Config.PORUpper)
                End If
            Case 175
                If Config Is Nothing Then
                    ' Five empty cells keep the columns aligned with the five written when a
                    ' configuration exists.
                    ClipString = ClipString & vbTab & vbTab & vbTab & vbTab & vbTab
                Else
                    ClipString = ClipString & vbTab & Config.AORFlowUnits & vbTab & ToSTR(Config.AORLowFlowFullSpeed) & vbTab & ToSTR(Config.AORLowFlowMinSpeed)
                    ClipString = ClipString & vbTab & ToSTR(Config.AORHighFlowFullSpeed) & vbTab & ToSTR(Config.AORHighFlowMinSpeed)
                End If
        End Select
    End Sub

    ''' <summary>A value and its units as two cells; two empty cells when the units are missing.</summary>
    Private Sub AppendValueAndUnits(ByRef ClipString As String, ByVal Value As Single, ByVal Units As String)
        ' Missing units make the value meaningless, so both cells are left empty rather than
        ' showing a number without units. The units are trimmed of surrounding spaces.
        If UnitsExist(Units) Then
            ClipString = ClipString & vbTab & ToSTR(Value) & vbTab & Units.Trim
        Else
            ClipString = ClipString & vbTab & vbTab
        End If
    End Sub

End Class
