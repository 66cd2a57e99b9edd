Option Compare Text
Option Strict Off
Option Explicit On

Imports ArrowLib

Partial Module SolveMod

#Region "MODULE SUBS for filling output labels - Public used by set time history....."
    '==========================================================================
    Friend Sub GetJctOutputVarsSpecial(ByRef TempArray() As Double, ByRef OutType As Integer, ByRef Units As String, ByRef Index As Integer)
        'gets special junction properties like Ratio PR/PS for reducing tee
        'output should be in Imperial Units

        Dim StartIndex As Integer, StopIndex As Integer
        Dim InputVal1, InputVal2 As Single
        Dim A1 As Single
        Dim P1 As Single
        Dim PipeNum As Integer
        Dim EndPt As Integer
        Dim jct As Integer
        Dim LocalUnits As String
        Dim DValueArr() As Double
        Dim JPIndex(1) As Integer
        ReDim DValueArr(1) 'only need first point
        '==========================================================================
        If Index > 0 Then
            StartIndex = Index
            StopIndex = Index
        Else
            StartIndex = 1
            StopIndex = MaxJctIndex
        End If

        For jct = StartIndex To StopIndex
            'these are the special flags that are common to many different types
            ' priority is to show blocked or closed
            'For normally Closed valves and pumps The currently established Area ratio or speed is over ridden.
            ' NormallyOpen This flag is set when the valve is commanded to behave in its normal position.
            'NormallyClosed This flag is set when the valve is commanded to behave in its normal position.
            TempArray(jct) = GetSpecialOutputFlags(3, False)
        Next jct

        Select Case OutType

            Case Is = 104, 103
                'control valve ratio OpPos
                For jct = StartIndex To StopIndex
                    If JctObj(jct).JctType = enumJunctiontype.jctcontrolvalve Then
                        JPIndex(1) = jct
                        Call GetValveSumOutputVars(1, JPIndex, DValueArr, enumValveSumOutputTypes.valvesumRatioPsPd, Units, 1, True, -1, False)
                        TempArray(jct) = DValueArr(1)
                    End If
                Next jct
            Case Is = 105 'TANK VAPOR PRESS
                For jct = StartIndex To StopIndex
                    If JctObj(jct).JctType = enumJunctiontype.jctcontrolvalve AndAlso VaporDataExists(JctObj(jct).FluidIndex) Then
                        LocalUnits = "feet2"
                        JPIndex(1) = jct
                        Call GetValveSumOutputVars(1, JPIndex, DValueArr, enumValveSumOutputTypes.valvesumAoptA1, Units, 1, True, -1, False)
                        TempArray(jct) = DValueArr(1)
                        A1 = TempArray(jct)

                        If A1 > GetSpecialOutputFlags(0, True) Then
                            'we can calc p2
                            'get first pipe and find out if its output is flow in vol or mass, then get Velocity with outputorder=1
                            PipeNum = JctObj(jct).PipeIndex(1)
                            If PipeObj(PipeNum).OutputFlowPipe < 0 Then
                                PipeNum = JctObj(jct).PipeIndex(2)
                            End If
                            EndPt = FindPipeEndpoint(PipeNum, jct)
                            P1 = StaticPress(JctObj(jct).OutputPressureStag, PipeObj(PipeNum).OutputFlowPipe, A1, PipeObj(PipeNum).rho)
                            TempArray(jct) = P1 - PipeObj(PipeNum).vp(EndPt)  'we have local vel, we have SpGr, find local pressure? pstag for gauge or absolute
                        End If

                    End If
                Next jct
                'pump output
            Case Is = 108, 109 'pump  RatioQ/Qr

                For jct = StartIndex To StopIndex
                    If JctObj(jct).JctType = enumJunctiontype.jctcontrolvalve Then
                        JPIndex(1) = jct
                        Call GetValveSumOutputVars(1, JPIndex, DValueArr, enumValveSumOutputTypes.valvesumPumpQ_Qr, Units, 1, True, -1, False)
                        TempArray(jct) = DValueArr(1)
                    End If
                Next jct

                'compressor dp %
                '
            Case Is = 204, 203 'compressor percent DP/Dpr
                For jct = StartIndex To StopIndex
                    If JctObj(jct).JctType = enumJunctiontype.jctpumpsingle AndAlso JctObj(jct).JPump.PumpType = enumPumpType.comp_dp Then
                        JPIndex(1) = jct
                        Call GetJctOutputVars(TempArray, 11, Units, jct, True, -1, False, 3)  'dp is input dp?
                        InputVal1 = -TempArray(jct)
                        InputVal2 = CompressorDP(jct, 0, False, -1, False, False, -1)
                        TempArray(jct) = InputVal1 / InputVal2 * 100
                    End If
                Next jct

            Case Is = 207 'pump NPSHr
                For jct = StartIndex To StopIndex
                    If JctObj(jct).JctType = enumJunctiontype.jctpumpsingle Then
                        JPIndex(1) = jct
                        Call GetPumpSumOutputVars(1, JPIndex, DValueArr, pumpsumOutputEnum.pumpsumNPSHR, Units, 1, False, True, -1, False)
                        TempArray(jct) = DValueArr(1)
                        If TempArray(jct) > GetSpecialOutputFlags(0, True) Then
                            Call GetPumpSumOutputVars(1, JPIndex, DValueArr, pumpsumOutputEnum.pumpsumNPSHA, Units, 1, False, True, -1, False)

                            If DValueArr(1) > GetSpecialOutputFlags(0, True) Then
                                TempArray(jct) = DValueArr(1) - TempArray(jct)
                            End If
                        End If
                    End If
                Next jct
            Case Is = 208 'pump NPSHR in feet, convert to local pressure units
                For jct = StartIndex To StopIndex
                    If JctObj(jct).JctType = enumJunctiontype.jctpumpsingle Then
                        JPIndex(1) = jct
                        LocalUnits = "feet"
                        Call GetPumpSumOutputVars(1, JPIndex, DValueArr, pumpsumOutputEnum.pumpsumNPSHR, LocalUnits, 1, False, True, -1, False)
                        TempArray(jct) = DValueArr(1)
                        If TempArray(jct) > GetSpecialOutputFlags(0, True) Then
                            Call GetPumpSumOutputVars(1, JPIndex, DValueArr, pumpsumOutputEnum.pumpsumNPSHA, LocalUnits, 1, False, True, -1, False)

                            If DValueArr(1) > GetSpecialOutputFlags(0, True) Then
                                TempArray(jct) = DValueArr(1) - TempArray(jct)
                                PipeNum = JctObj(jct).PipeIndex(1)
                                'need to convert to proper units based on density.
                                If G <> 0 Then  ' we have converted to feet
                                    TempArray(jct) = TempArray(jct) * HToP(PipeNum, G, True, False)
                                Else
                                    TempArray(jct) = TempArray(jct) * HToP(PipeNum, 1, True, False)
                                End If
                                'now convert this from psi to local units
                                A1 = CSng(TempArray(jct))
                                TempArray(jct) = CodeBase.UNITS.ConvertPressure(A1, "", Units, -1)
                            End If
                        End If
                    End If
                Next jct

            Case Is = 209 'pump NPSHr Margin as a ratio NPSHA-NPSHR/NPSHR  can be + or -
                For jct = StartIndex To StopIndex
                    If JctObj(jct).JctType = enumJunctiontype.jctpumpsingle Then
                        JPIndex(1) = jct
                        Call GetPumpSumOutputVars(1, JPIndex, DValueArr, pumpsumOutputEnum.pumpsumNPSHR, Units, 1, False, True, -1, False)
                        TempArray(jct) = DValueArr(1)
                        If TempArray(jct) > GetSpecialOutputFlags(0, True) Then
                            Call GetPumpSumOutputVars(1, JPIndex, DValueArr, pumpsumOutputEnum.pumpsumNPSHA, Units, 1, False, True, -1, False)
                            If TempArray(jct) = 0 Then
                                'don't set it just leave it
                            ElseIf DValueArr(1) > TempArray(jct) Then
                                TempArray(jct) = System.Math.Abs((DValueArr(1) - TempArray(jct)) / TempArray(jct))
                            Else
                                TempArray(jct) = -System.Math.Abs((DValueArr(1) - TempArray(jct)) / TempArray(jct))
                            End If
                        End If
                    End If
                Next jct
            Case Is = 212, 213 'total  pump power

                For jct = StartIndex To StopIndex
                    If JctObj(jct).JctType = enumJunctiontype.jctpumpsingle Then
                        JPIndex(1) = jct
                        Call GetPumpSumOutputVars(1, JPIndex, DValueArr, pumpsumOutputEnum.pumpsumOverallPower, Units, 1, False, True, -1, False)
                        TempArray(jct) = DValueArr(1)
                    End If
                Next jct
            Case Is = 218, 219
                For jct = StartIndex To StopIndex
                    If JctObj(jct).JctType = enumJunctiontype.jctpumpsingle Then
                        JPIndex(1) = jct
                        Call GetPumpSumOutputVars(1, JPIndex, DValueArr, pumpsumOutputEnum.pumpsumPctBEP, Units, 1, False, True, -1, False)
                        TempArray(jct) = DValueArr(1)
                    End If
                Next jct
            Case Is = 222, 223
                For jct = StartIndex To StopIndex
                    If JctObj(jct).JctType = enumJunctiontype.jctpumpsingle Then
                        JPIndex(1) = jct
                        Call GetPumpSumOutputVars(1, JPIndex, DValueArr, pumpsumOutputEnum.pumpsumSpeed, Units, 1, False, True, -1, False)
                        TempArray(jct) = DValueArr(1)
                    End If
                Next jct
            Case Is = 301  'Guillotine Rupture Vap press   p2
                'for guillotine rupture have tank component call getjctoutputsings with type = 12, taking the absvap as temparray lunits
                'use this as p2 value for output
                'gadget element output call
                For jct = StartIndex To StopIndex
                    If VaporDataExists(JctObj(jct).FluidIndex) And JctObj(jct).SpecificJunctionType.JctHasRestrictedArea = 2 Then 'need to be a vapor and tank
                        With JctObj(jct).SpecificJunctionType
                            A1 = .RestrictedArea * CodeBase.UNITS.Convert_To_Feet_Squared(.RestrictedAreaUnits) 'convert to square feet
                        End With
                        PipeNum = JctObj(jct).PipeIndex(1)
                        If PipeObj(PipeNum).OutputFlowPipe < 0 Then
                            PipeNum = JctObj(jct).PipeIndex(2)
                        End If
                        EndPt = FindPipeEndpoint(PipeNum, jct)
                        'don't use local velocity but signed velocity and SpGr to adjust for delP bac to gauge or absolute
                        P1 = StaticPress(JctObj(jct).OutputPressureStag, PipeObj(PipeNum).OutputFlowPipe, A1, PipeObj(PipeNum).rho)
                        TempArray(jct) = P1 - PipeObj(PipeNum).vp(EndPt)  'we have local vel, we have SpGr, find local pressure? pstag for gauge or absolute
                    End If
                Next jct
                'SPECIAL REDUCING TEE
            Case Is = 302 'vapor rate
                For jct = StartIndex To StopIndex
                    If JctObj(jct).JctType = enumJunctiontype.jctspecial And JctObj(jct).SpecialConditionSolver = 1 Then
                        'vrate is array 3
                        Call GetJctOutputVars(TempArray, 5, Units, jct, True, -1, False, 3)
                    Else
                        TempArray(jct) = -1.0E+10
                    End If
                Next jct
            Case Is = 303 'liquid rate
                For jct = StartIndex To StopIndex
                    'vrate is array 3
                    If JctObj(jct).JctType = enumJunctiontype.jctspecial And JctObj(jct).SpecialConditionSolver = 1 Then
                        Call GetJctOutputVars(TempArray, 11, Units, jct, True, -1, False, 3)
                    Else
                        TempArray(jct) = -1.0E+10
                    End If
                Next jct
            Case Is = 304, 305 'vapor flow constant , could be neg, make it positive
                For jct = StartIndex To StopIndex
                    If JctObj(jct).JctType = enumJunctiontype.jctthermalvapor Then
                        'vrate is array 3
                        Call GetJctOutputVars(TempArray, 28, Units, jct, True, -1, False, 3)
                        'can be + or -
                        If (TempArray(jct) > GetSpecialOutputFlags(0, True)) Then TempArray(jct) = -TempArray(jct)
                    Else
                        TempArray(jct) = GetSpecialOutputFlags(3, False)

                    End If
                Next jct
            Case Is = 306, 307 'Liquid flow constant, could be neg, make it positive
                For jct = StartIndex To StopIndex
                    If JctObj(jct).JctType = enumJunctiontype.jctthermalvapor Then
                        'vrate is array 3
                        Call GetJctOutputVars(TempArray, 27, Units, jct, True, -1, False, 3)
                        If (TempArray(jct) > GetSpecialOutputFlags(0, True)) Then TempArray(jct) = -TempArray(jct)
                    Else
                        TempArray(jct) = GetSpecialOutputFlags(3, False)
                    End If
                Next jct


        End Select

    End Sub

    Friend Sub DispGenOptInfo(ByRef List1 As System.Windows.Forms.ListBox)
        'displays opt and sys set info on a List.  clears existing text first. has leading blank line
        'BE SURE TO CALL BEFORE DOING ANY OTHER LISTING
        'code for this is in module "optimization"
        'list text to add is first parameter
        'vbcrlf and blank lines must be added by calling routine
        Dim Ct As Integer
        Dim TextToAdd As String
        Dim DV_MAX As String

        With List1
            If TypeOf (List1) Is AFTListBox Then .DataSource = Nothing

            If FORMMDI.gscAccess = gscAccessEnum.gscAccessUse Then
                'these messages should be retained in a scenario document for scenario users
                '

                'always output derivative method
                .Items.Add("")
                .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "Perturbation Derivative Method", "", "", "", "") & " = " & LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, GetDerivativeMethodText(NearInteger(GSCData.DOTCtrlData(AutoDetectCount).ParamVal, True), False), "", "", "", ""))
                ' output number of design vars- TEMP NUMBER COULD BE IN ERROR (REQ > 0 AND CTRL =0)
                .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "Number of Design Variables", "", "", "", "") & " = " & ToSTR(GetNumDesignVariables))

            ElseIf APSEnabled Or ANSEnabled Then
                'list the standard optimization info
                .Items.Add("")
                .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "Sizing Type", "", "", "", "") & " = " & LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, GetOptimizationLevelText(OptimizationData.OptimizeLevel), "", "", "", ""))
                'I think that maybe we shouldn't  output this for disabled
                If OptimizationData.OptimizeLevel >= 4 Then
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "Sizing Method", "", "", "", "") & " = " & LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, GetOptimizationMethodText(OptimizationData.Method, False), "", "", "", ""))

                    'we will use PDM for now?  i suppose FDM could be used if you want
                    TextToAdd = LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "Objective", "", "", "", "") & " = "
                    If OptimizationData.MinMaxFlag = 0 Then
                        TextToAdd = TextToAdd & LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "Minimize", "", "", "", "")
                    Else
                        TextToAdd = TextToAdd & LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "Maximize", "", "", "", "")
                    End If
                    'output the diff method of derivatives
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "Perturbation Derivative Method", "", "", "", "") & " = " & LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, GetDerivativeMethodText(NearInteger(OptimizationData.DOTCtrlData(AutoDetectCount).ParamVal, True), False), "", "", "", ""))

                    'if applicable, list objective function category and costtype(s)
                    DV_MAX = GetObjectiveCategoryName(OptimizationData.ObjectiveCategory)
                    TextToAdd = TextToAdd & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, DV_MAX, "", "", "", "")

                    .Items.Add(TextToAdd)
                    For Ct = 1 To OptimizationData.NumObjectiveCostTypes
                        .Items.Add("".PadLeft(10) & LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, GetObjectiveCostTypeName(OptimizationData.ObjectiveCostType(Ct), False), "", "", "", ""))
                    Next Ct

                    'output life, interest, and inflation for life cycle costs
                    If (UnitsExist(CostSettings.SystemLifeUnits)) And (CostSettings.SystemLife > 0) Then
                        .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "System Life", "", "", "", "") & " = " & ToSTR(CostSettings.SystemLife) & " " & CostSettings.SystemLifeUnits)
                    End If
                    If (CostSettings.InterestRate > 0) Then
                        .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "Interest Rate", "", "", "", "") & " = " & ToSTR(CostSettings.InterestRate) & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "percent per", "", "", "", "") & " " & CostSettings.RatePerPeriod)
                    End If
                    If (CostSettings.InflationRate > 0) Then
                        .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "Inflation Rate", "", "", "", "") & " = " & ToSTR(CostSettings.InflationRate) & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "percent per", "", "", "", "") & " " & CostSettings.RatePerPeriod)
                    End If

                    'x vars and constraints
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "Number of Independent Pipe Sizes", "", "", "", "") & " = " & ToSTR(GetNumDesignVariables))
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "Number of Design Requirements", "", "", "", "") & " = " & ToSTR(GetNumConstraints))

                End If
            End If

        End With

    End Sub

#End Region

End Module
