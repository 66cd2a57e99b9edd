' Solver-side helpers for reading and reporting results over the global junction and pipe arrays
' (JctObj, PipeObj) and the model data in COMPDATA. One part lists the valve sizing standards
' applied to each shown valve, and another warns when a change of friction method may alter
' results in laminar pipes. Others fill heat-transfer result text and find a pipe's outer surface
' temperature from its wall temperature profile. Pump station helpers march pipe by pipe from a
' pump junction, upstream and downstream, to the junctions where the group's flow path begins and
' ends. Option Compare Text makes every string comparison here case-insensitive, including the
' "None" ambient fluid test.
Option Compare Text

Imports System.Math
Imports DevExpress.Office.History
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraSpreadsheet.API.Native.Implementation
Imports VB = Microsoft.VisualBasic

Partial Module SolveMod

    Private Sub CheckUnknowHeightJcts()
        'TEST THE UNKNOWN ELEVATION JCTS
        Dim ListedAlready As String = ""
    End Sub

    ''' <summary>
    ''' Rebuilds the list box from scratch in two passes over the junctions, one per standard. Each
    ''' pass prints its header once, just before its first line, so a standard with no matching
    ''' valve leaves no trace.
    ''' </summary>
    Friend Sub DispAppliedStandards(ByRef LocalListBox As ListBox)
        'Var declarations
        Dim SpcB4 As String = StrDup(3, " ")
        LocalListBox.Items.Clear()
        Dim JctIndex, JctOrdinal, WarnIndex As Integer
        Dim LineText As String = ""

        ' API 526 pass: only relief valves whose loss type is 12 and whose effective area comes
        ' from the API 526 table are reported.
        If COMPDATA.NumberOfComponentTypes(21) > 0 Then
            WarnIndex = 0
            ' Junctions are taken by row ordinal through JctIndexFromRow rather than by raw index,
            ' so lines follow that ordering.
            For JctOrdinal = 1 To MaxJctIndex
                JctIndex = JctIndexFromRow(JctOrdinal)
                LineText = ""
                If JctObj(JctIndex).JctType = 21 And JctObj(JctIndex).ShowInOutput Then
                    With JctObj(JctIndex).JReliefValve
                        If .LossType = 12 And .CdADataSource = JUNCTION.effectiveorfareaSourceEnum.API526 Then
                            WarnIndex = WarnIndex + 1
                            ' WarnIndex counts matching valves, so the header is added only when
                            ' the first one is found.
                            If WarnIndex = 1 Then
                                CommonControls.AddBlankLineIfNeeded(LocalListBox)
                                LocalListBox.Items.Add("===== API 526-2017 Flanged Steel Pressure-relief Valves =====")
                            End If

                            'The Relief Valve xxxx uses Letter Desigination yyyy. Effective Orifice Area: zzzz inches^2
                            LineText = "Relief Valve xxxx uses Letter Desigination yyyy. Effective Orifice Area: zzzz inches^2"
                            ' The English template with its xxxx, yyyy and zzzz placeholders goes
                            ' to GetLangString with the junction's number and name, the
                            ' designation letter text and the flow area as the three fill values.
                            LineText = SpcB4 & LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupSPECIAL_VALVE_INFO, LineText, JctObj(JctIndex).NumberAndName(False, 1, True), JUNCTION.Get_API526_DesignationText(.API526Designation), CommonStrings.ToSTR(.FlowArea), "")
                            If LineText.Length > 0 Then LocalListBox.Items.Add(LineText)
                        End If
                    End With
                End If
            Next
        End If

        ' Flow-capacity pass: any plain, check, control or relief valve (types 8, 10, 9, 21) in
        ' the model enables it.
        If COMPDATA.NumberOfComponentTypes(8) + COMPDATA.NumberOfComponentTypes(10) + COMPDATA.NumberOfComponentTypes(9) + COMPDATA.NumberOfComponentTypes(21) > 0 Then
            WarnIndex = 0
            For JctOrdinal = 1 To MaxJctIndex
                JctIndex = JctIndexFromRow(JctOrdinal)
                ' Clearing the text each time stops a junction that matches no branch from
                ' reprinting the previous junction's line.
                LineText = ""
                If JctObj(JctIndex).JctType = 8 And JctObj(JctIndex).ShowInOutput Then
                    With JctObj(JctIndex).JValve
                        ' Loss type 0 means a Cv coefficient and 7 a Kv coefficient. Any other
                        ' loss type leaves the text empty, so that valve is skipped in this pass.
                        Select Case .LossType
                            Case 0
                                'The Valve xxxx uses Cv of yyyy and Xt of zzzz, with the flow and pressure based on the standard.
                                LineText = "Valve xxxx uses Cv of yyyy and Xt of zzzz, with the flow and pressure based on the standard"
                            Case 7
                                'The Valve xxxx uses Kv of yyyy and Xt of zzzz, with the flow and pressure based on the standard.
                                LineText = "Valve xxxx uses Kv of yyyy and Xt of zzzz, with the flow and pressure based on the standard"
                        End Select
                        ' WarnIndex is raised only when a line was actually produced, which the
                        ' header test below depends on.
                        If LineText.Length > 0 Then
                            LineText = LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupSPECIAL_VALVE_INFO, LineText, JctObj(JctIndex).NumberAndName(False, 1, True), .LossValue(diaChangeEnum.diaInput), .XtSolver, "")
                            WarnIndex = WarnIndex + 1
                        End If
                    End With
                ElseIf JctObj(JctIndex).JctType = 10 And JctObj(JctIndex).ShowInOutput Then
                    With JctObj(JctIndex).JCheckValve
                        Select Case .LossType
                            Case 0
                                LineText = "Check Valve xxxx uses Cv of yyyy and Xt of zzzz, with the flow and pressure based on the standard"
                            Case 7
                                LineText = "Check Valve xxxx uses Kv of yyyy and Xt of zzzz, with the flow and pressure based on the standard"
                        End Select
                        If LineText.Length > 0 Then
                            LineText = LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupSPECIAL_VALVE_INFO, LineText, JctObj(JctIndex).NumberAndName(False, 1, True), .LossValue(diaChangeEnum.diaInput), .XtSolver, "")
                            WarnIndex = WarnIndex + 1
                        End If
                    End With
                ElseIf JctObj(JctIndex).JctType = 9 And JctObj(JctIndex).ShowInOutput Then
                    With JctObj(JctIndex).JControlValve
                        ' Control valves are listed only when their ModelStatus is 6, and they
                        ' report the fully open coefficient rather than the input loss value.
                        If JctObj(JctIndex).ModelStatus = 6 Then
                            Select Case .LossType
                                Case 0
                                    LineText = "Control Valve xxxx uses fully open Cv of yyyy and Xt of zzzz, with the flow and pressure based on the standard"
                                Case 7
                                    LineText = "Control Valve xxxx uses fully open Kv of yyyy and Xt of zzzz, with the flow and pressure based on the standard"
                            End Select
                        End If
                        If LineText.Length > 0 Then
                            LineText = LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupSPECIAL_VALVE_INFO, LineText, JctObj(JctIndex).NumberAndName(False, 1, True), .FullOpenLoss, .XtSolver, "")
                            WarnIndex = WarnIndex + 1
                        End If
                    End With
                ElseIf JctObj(JctIndex).JctType = 21 And JctObj(JctIndex).ShowInOutput Then
                    'The Relief Valve xxxx uses Cv of yyyy and Xt of zzzz, with the flow and pressure based on the standard
                    With JctObj(JctIndex).JReliefValve
                        Select Case .LossType
                            Case 0
                                LineText = "Relief Valve xxxx uses Cv of yyyy and Xt of zzzz, with the flow and pressure based on the standard"
                            Case 7
                                LineText = "Relief Valve xxxx uses Kv of yyyy and Xt of zzzz, with the flow and pressure based on the standard"
                        End Select
                        If LineText.Length > 0 Then
                            LineText = LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupSPECIAL_VALVE_INFO, LineText, JctObj(JctIndex).NumberAndName(False, 1, True), .LossValue(diaChangeEnum.diaInput), .XtSolver, "")
                            WarnIndex = WarnIndex + 1
                        End If
                    End With
                End If
                ' Because WarnIndex reaches 1 only on a junction that produced text, the header is
                ' written exactly once and always directly above the first valve line.
                If WarnIndex = 1 And LineText.Length > 0 Then
                    CommonControls.AddBlankLineIfNeeded(LocalListBox)
                    LocalListBox.Items.Add("=====  ANSI/ISA-75.01.01-2012 (60534-2-1 MOD) - Industrial-Process Control Valves Part 2-1: Flow Capacity =====")
                End If
                If LineText.Length > 0 Then
                    LocalListBox.Items.Add(SpcB4 & LineText)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Loads custom fluid data into the AmbientFluid of each pipe that names an ambient fluid.
    ''' Pipes set to "None", compared case-insensitively, are left as they are.
    ''' </summary>
    Private Sub SetupAmbientFluids()

        Dim PipeIndex As Integer
        Dim ErrorFlag As Integer
        For PipeIndex = 1 To MaxPipeIndex
            With PipeObj(PipeIndex)
                If .AmbientFluidName <> "None" Then
                    SetUpCustomFluidData(.AmbientFluidName, PipeObj(PipeIndex).AmbientFluid, 0, ErrorFlag)
                End If
            End With
        Next

    End Sub

    ''' <summary>
    ''' Copies each pipe's and junction's amount from cost slot 0 into OriginalTotalCost, taking a
    ''' snapshot of the current costs.
    ''' </summary>
    Private Sub SetOriginalObjCosts()
        Dim PipeIndex, JctIndex As Integer
        For PipeIndex = 1 To MaxPipeIndex
            PipeObj(PipeIndex).OriginalTotalCost = PipeObj(PipeIndex).CostTypeAmount(0)
        Next
        For JctIndex = 1 To MaxJctIndex
            JctObj(JctIndex).OriginalTotalCost = JctObj(JctIndex).CostTypeAmount(0)
        Next
    End Sub

    ''' <summary>
    ''' Decides which cost level applies. When any automated sizing is in use, the optimization
    ''' level rules: 0 gives no cost work and any other level gives a cost report only. Otherwise
    ''' the level comes from the cost settings.
    ''' </summary>
    Friend Function CostOrSizingLevel() As GlobalMod.optlevelEnum
        If IsAutomatedSizingUsedAny() Then
            'we are sizing something
            If Optimization.OptimizationData.OptimizeLevel = 0 Then
                CostOrSizingLevel = GlobalMod.optlevelEnum.optlevelNone
            Else
                CostOrSizingLevel = GlobalMod.optlevelEnum.optlevelCostReportOnly
            End If
        Else
            CostOrSizingLevel = Optimization.CostSettings.CostLevel
        End If
    End Function

    ''' <summary>
    ''' Adds an information warning when a model that used the original ATKF friction method now
    ''' runs the improved one, at least one pipe's roughness lies outside a steel-like band, and at
    ''' least one pipe flows below the laminar transition Reynolds number.
    ''' </summary>
    Private Sub ChkImprovedAFTFUpdate()
        Dim PipeIndex As Integer
        Dim IAFT As Single
        Dim Flag1 As Boolean = False
        Dim Flag2 As Boolean = False
        Dim ReValue(MaxPipeIndex) As Double
        Dim LineText As String

        ' Runs only while the ATKF method is still undefined in the model data.
        If Not COMPDATA.ATKFMethodUndefined Then Exit Sub

        ' With constant system properties, a non-zero system viscosity model means no pipe uses
        ' the improved method, so there is nothing to check.
        If COMPDATA.SystemData.VariableProperties = 0 AndAlso COMPDATA.SystemData.ViscosityData.ViscosityModel <> 0 Then Exit Sub

        For PipeIndex = 1 To MaxPipeIndex
            Dim UseImproved As Boolean = False
            ' A pipe counts as using the improved method when system properties are constant, or
            ' when variable properties are on and the pipe's own viscosity model is 0.
            If COMPDATA.SystemData.VariableProperties = 0 Then
                UseImproved = True
            ElseIf PipeObj(PipeIndex).ViscosityData.ViscosityModel = 0 Then
                UseImproved = True
            End If
            If UseImproved Then
                Select Case PipeObj(PipeIndex).RoughnessTypeSelect(diaChangeEnum.diaSolver)
                    Case 0 'absolute measured value only (epsilon)
                        ' Roughness is converted to inches through feet times 12. For example,
                        ' 0.05 mm is about 0.00197 in and stays inside the band, while 0.15 mm is
                        ' about 0.0059 in and lies above the 0.0048 in limit.
                        If UnitsExist(PipeObj(PipeIndex).RoughnessUnits) Then IAFT = PipeObj(PipeIndex).Roughness * Convert_To_Feet(PipeObj(PipeIndex).RoughnessUnits) * 12
                        ' A value outside 0.0008 to 0.0048 inches flags the model and ends the
                        ' scan, since one such pipe is enough. Without known units, IAFT is not
                        ' tested.
                        If UnitsExist(PipeObj(PipeIndex).RoughnessUnits) AndAlso (IAFT > 0.0048 Or IAFT < 0.0008) Then
                            Flag2 = True
                            Exit For
                        End If
                    Case 7 'Material Name
                    ' Material-name roughness and "no pipe" are not flagged, while any other
                    ' roughness type is treated as different from steel.
                    Case 8 'No pipe
                    Case Else
                        'if THERE IS A NEW PIPE TYPE, THIS WILL CATCH IT
                        Flag2 = True
                        Exit For
                End Select
            End If
        Next

        ' The Reynolds test needs solved pipe results, so it runs only after a roughness flag.
        ' Output variable 89 fills ReValue per pipe, and any value below ReTransLam raises the
        ' second flag.
        If Flag2 Then
            'only check after the model is done calculating so we get avg results
            Call GetPipeOutputVars(ReValue, 89, "", 0, False, False, -1, False, 3)
            For PipeIndex = 1 To MaxPipeIndex
                If ReValue(PipeIndex) < COMPDATA.SystemData.ReTransLam Then
                    Flag1 = True
                    Exit For
                End If
            Next
        End If

        ' Both conditions must hold before the three-line message is written. Continuation lines
        ' are padded by AutoDetectCount spaces, and WarningLevel is set to 3.
        If Flag1 Then
            With FORMOutput.LST_GeneralWarnings
                CommonControls.AddBlankLineIfNeeded(FORMOutput.LST_GeneralWarnings)
                LineText = "This model was using the original ATKF method in the past but has been changed to the improved ATKF method. "
                .Items.Add("*** INFORMATION *** " & LineText)
                LineText = "Since the roughness of some of the pipes are different than steel, the improved method may affect the results, which should be examined."
                .Items.Add("".PadLeft(SolveMod.AutoDetectCount) & LineText)
                LineText = "The original or improved method can be set on the System Data tab of System Properties."
                .Items.Add("".PadLeft(SolveMod.AutoDetectCount) & LineText)
                FORMOutput.WarningLevel = 3
            End With
        End If
    End Sub

    ''' <summary>
    ''' Property selectors numbered from 0 in declaration order, so CP_PRESSURE is 0 and
    ''' CP_SONIC_VELOCITY is 13. Inserting or reordering a member shifts every later value.
    ''' </summary>
    Friend Enum ChempakConstants
        CP_PRESSURE
        CP_TEMPERATURE
        CP_DENSITY
        CP_ENTHALPY
        CP_ENTROPY
        CP_SPECHEAT_P
        CP_VISCOSITY
        CP_CONDUCTIVITY
        CP_COMP_FACTOR
        CP_MOLWEIGHT
        CP_SPECHEAT_V
        CP_GAMMA
        CP_BULKMODULUS
        CP_SONIC_VELOCITY
    End Enum

    ''' <summary>
    ''' Out-of-range error codes start at 1 and run in order to CP_HIGHPRESSURE_ERROR = 4.
    ''' </summary>
    Friend Enum ChempakErrorConstants
        CP_LOWTEMPERATURE_ERROR = 1
        CP_HIGHTEMPERATURE_ERROR
        CP_LOWPRESSURE_ERROR
        CP_HIGHPRESSURE_ERROR
    End Enum

    ''' <summary>
    ''' Range markers with explicit values. SATURATED is -1 and NO_SPECIAL is 0, so a zero means no
    ''' special case.
    ''' </summary>
    Friend Enum ChempakSpecialEnum
        SATURATED = -1
        NO_SPECIAL = 0
        HI_TEMP_RANGE = 1
        LO_TEMP_RANGE = 2
        HI_PRES_RANGE = 3
        LO_PRES_RANGE = 4
    End Enum

    ''' <summary>
    ''' Fills text for one pipe's heat-transfer results: six inlet values, six outlet values and the
    ''' ambient temperature. It also counts the insulation layers and fetches the requested extra
    ''' pipe parameters.
    ''' </summary>
    Friend Sub GetPipeHTResultStrings(ByRef PipeIndex As Integer, ByRef NumInsulations As Integer, ByRef InletText() As String, ByRef OutletText() As String, ByRef TAmb As String, ByRef LocalTemperatureUnits As String, NumPipeParams As Integer, PipeParams() As Integer, PipeParamUnits() As String, ByRef PipeParamValue() As Double)
        Dim MaxValue, MinValue As Double
        Dim PIndex As Integer
        Dim DValue(MaxPipeIndex) As Double
        Dim GeneralToutput(13) As Double

        ' The preferred temperature unit is the default. The first heat-transfer display column
        ' that has units overrides it, and all 13 values are then read in that one unit.
        LocalTemperatureUnits = COMPDATA.ParameterData.PreferredUnits(7)
        For PIndex = 1 To COMPDATA.OutputData.NumPipeHTParamsUsed 'take the first T difference value as the global T unit
            If UnitsExist(COMPDATA.OutputData.DisplayOrderPipeHT(PIndex).OutputDisplayUnits) Then
                LocalTemperatureUnits = COMPDATA.OutputData.DisplayOrderPipeHT(PIndex).OutputDisplayUnits
                Exit For
            End If
        Next

        NumInsulations = 0

        ' HT output codes 2 to 14 fill GeneralToutput(1) to (13). Slots 1 to 6 are inlet values, 7
        ' to 12 outlet values and 13 the ambient temperature.
        DValue = New Double(MaxPipeIndex) {}
        Call GetPipeHTOutputVars(DValue, 2, LocalTemperatureUnits, PipeIndex)
        GeneralToutput(1) = DValue(PipeIndex)
        Call GetPipeHTOutputVars(DValue, 3, LocalTemperatureUnits, PipeIndex)
        GeneralToutput(2) = DValue(PipeIndex)
        Call GetPipeHTOutputVars(DValue, 4, LocalTemperatureUnits, PipeIndex)
        GeneralToutput(3) = DValue(PipeIndex)
        Call GetPipeHTOutputVars(DValue, 5, LocalTemperatureUnits, PipeIndex)
        GeneralToutput(4) = DValue(PipeIndex)
        Call GetPipeHTOutputVars(DValue, 6, LocalTemperatureUnits, PipeIndex)
        GeneralToutput(5) = DValue(PipeIndex)
        Call GetPipeHTOutputVars(DValue, 7, LocalTemperatureUnits, PipeIndex)
        GeneralToutput(6) = DValue(PipeIndex)

        ' A fresh array makes sure no value left from the earlier calls is read for this pipe.
        DValue = New Double(MaxPipeIndex) {}

        Call GetPipeHTOutputVars(DValue, 8, LocalTemperatureUnits, PipeIndex)
        GeneralToutput(7) = DValue(PipeIndex)

        Call GetPipeHTOutputVars(DValue, 9, LocalTemperatureUnits, PipeIndex)
        GeneralToutput(8) = DValue(PipeIndex)

        Call GetPipeHTOutputVars(DValue, 10, LocalTemperatureUnits, PipeIndex)
        GeneralToutput(9) = DValue(PipeIndex)

        Call GetPipeHTOutputVars(DValue, 11, LocalTemperatureUnits, PipeIndex)
        GeneralToutput(10) = DValue(PipeIndex)

        Call GetPipeHTOutputVars(DValue, 12, LocalTemperatureUnits, PipeIndex)
        GeneralToutput(11) = DValue(PipeIndex)

        Call GetPipeHTOutputVars(DValue, 13, LocalTemperatureUnits, PipeIndex)
        GeneralToutput(12) = DValue(PipeIndex)

        Call GetPipeHTOutputVars(DValue, 14, LocalTemperatureUnits, PipeIndex)
        GeneralToutput(13) = DValue(PipeIndex)

        ' The largest and smallest absolute values across all 13 slots are passed to
        ' FormattedNumber, so every temperature for this pipe is formatted on a common scale.
        Find_MaxMin_AbsoluteValues_In_Array(GeneralToutput, 13, MaxValue, MinValue)

        ' Values above the special-output threshold are formatted as numbers, and any other value
        ' is shown as its special text. InletText is zero-based, so slot PIndex goes to PIndex -
        ' 1.
        For PIndex = 1 To 6
            If GeneralToutput(PIndex) > GetSpecialOutputFlags(0, True) Then
                InletText(PIndex - 1) = FormattedNumber(GeneralToutput(PIndex), MaxValue, MinValue, COMPDATA.OutputData.Digits)
                ' The insulation count follows the last real value among slots 4 to 6. For
                ' example, real values in 4 and 5 with a special value in 6 give 2.
                If PIndex = 4 Then NumInsulations = 1
                If PIndex = 5 Then NumInsulations = 2
                If PIndex = 6 Then NumInsulations = 3
            Else
                InletText(PIndex - 1) = GetSpecialOutputText(GeneralToutput(PIndex))
            End If
        Next

        ' Outlet slots 7 to 12 map to OutletText(0) to (5).
        For PIndex = 7 To 12
            If GeneralToutput(PIndex) > GetSpecialOutputFlags(0, True) Then
                OutletText(PIndex - 7) = FormattedNumber(GeneralToutput(PIndex), MaxValue, MinValue, COMPDATA.OutputData.Digits)
            Else
                OutletText(PIndex - 7) = GetSpecialOutputText(GeneralToutput(PIndex))
            End If

        Next
        If GeneralToutput(13) > GetSpecialOutputFlags(0, True) Then
            TAmb = FormattedNumber(GeneralToutput(13), MaxValue, MinValue, COMPDATA.OutputData.Digits)
        Else
            TAmb = GetSpecialOutputText(GeneralToutput(13))
        End If

        ' PipeParams, PipeParamUnits and PipeParamValue are read from index 1 to NumPipeParams,
        ' and each value is taken only for this pipe's entry of the returned array.
        DValue = New Double(MaxPipeIndex) {}
        For PIndex = 1 To NumPipeParams
            Call GetPipeOutputVars(DValue, PipeParams(PIndex), PipeParamUnits(PIndex), PipeIndex, False, True, -1, False, 3)
            PipeParamValue(PIndex) = DValue(PipeIndex)
        Next

    End Sub

    ''' <summary>
    ''' Returns the outer-surface temperature of a pipe at one wall section. It picks the outermost
    ''' applied layer from its resistance order and falls back to profile row 0.
    ''' </summary>
    Friend Function GetOuterSurfaceTemp(PipeIndex As Integer, Location As Integer, Optional SpecificNode As Long = -1) As Single
        Dim SurfaceIndex As Integer
        ' An explicit node wins and is capped at NumSections. Without one, Location 2 selects the
        ' last section and any other location selects section 0.
        If SpecificNode >= 0 Then
            If SpecificNode <= PipeObj(PipeIndex).PipeWallHT.NumSections Then
                SurfaceIndex = SpecificNode
            Else
                SurfaceIndex = PipeObj(PipeIndex).PipeWallHT.NumSections
            End If
        ElseIf Location = 2 Then
            SurfaceIndex = PipeObj(PipeIndex).PipeWallHT.NumSections 'full length of pipe
        Else
            SurfaceIndex = 0 'start and half of pipe
        End If
        ' -999 marks "not found yet". Each later test runs only while the value is still negative.
        Dim TSurface As Single = -999
        With PipeObj(PipeIndex)
            ' Gap, steel and shell layers are tried in that order. Each is used only when it is
            ' applied and its resistance order is above the next inner layer's, and its order then
            ' picks the row of TempProfile.
            If .HTResistance(HTResistanceModelEnum.apiinsGAP).Applied <> 0 AndAlso .HTResistanceOrder(HTResistanceModelEnum.apiinsGAP) > .HTResistanceOrder(HTResistanceModelEnum.apiinsSTEEL) Then TSurface = .PipeWallHT.TempProfile(.HTResistanceOrder(HTResistanceModelEnum.apiinsGAP), SurfaceIndex)
            If TSurface < 0 AndAlso .HTResistance(HTResistanceModelEnum.apiinsSTEEL).Applied <> 0 AndAlso .HTResistanceOrder(HTResistanceModelEnum.apiinsSTEEL) > .HTResistanceOrder(HTResistanceModelEnum.apiinsSHELL) Then TSurface = .PipeWallHT.TempProfile(.HTResistanceOrder(HTResistanceModelEnum.apiinsSTEEL), SurfaceIndex)
            If TSurface < 0 AndAlso .HTResistance(HTResistanceModelEnum.apiinsSHELL).Applied <> 0 AndAlso .HTResistanceOrder(HTResistanceModelEnum.apiinsSHELL) > .HTResistanceOrder(HTResistanceModelEnum.pipepipe) Then TSurface = .PipeWallHT.TempProfile(.HTResistanceOrder(HTResistanceModelEnum.apiinsSHELL), SurfaceIndex)
            ' Row 0 of the temperature profile is the fallback when no listed layer qualifies.
            If TSurface < 0 Then TSurface = .PipeWallHT.TempProfile(0, SurfaceIndex)
        End With
        GetOuterSurfaceTemp = TSurface
    End Function

    Private Function JctIsInertialCheckValve(JctIndex As Integer) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Collects every pump junction (type 17) in a final-level group, marches from each one to its
    ''' upstream and downstream end junctions, and records the group's common inlet and outlet.
    ''' </summary>
    Friend Sub SetCommonPumpStationStruct_DEAD(GroupIndex As Integer, ByRef PumpStationInfo As PumpStationClass, ByRef ErrorFlag As Integer)
        Dim OutletJctIndex, InletJctIndex As Integer
        Dim JctIndex, Ordinal, PipeIndex As Integer
        Dim TargetJctIndexList, PumpJctOrdinalList As List(Of Integer)
        Dim PumpJctIndexList As New List(Of Integer)
        PumpJctOrdinalList = New List(Of Integer)
        Dim SourceJctIndexList As New List(Of Integer)
        TargetJctIndexList = New List(Of Integer)
        ' ErrorFlag 4 means a zero group, no pumps or differing outlets, 3 differing inlets and 2 a group
        ' with subgroups; PumpStationInfo is written only when every pump shares one inlet and one
        ' outlet.
        ErrorFlag = 0
        If GroupIndex = 0 Then
            ErrorFlag = 4
        ElseIf COMPDATA.WkspGroups.Item(GroupIndex).NumSubGroups > 0 Then
            'not a final level group
            ErrorFlag = 2
        Else
            Dim SourcePumpJctIndex, TargetPumpJctIndex As Integer
            With COMPDATA.WkspGroups.Item(GroupIndex)
                .SetObjectIndices()
                ' Zero entries in the group's junction list are skipped. Every real junction has
                ' its JctDoneStatus reset to 0.
                For Ordinal = 1 To .NumJcts
                    JctIndex = .JctIndex(Ordinal)
                    If JctIndex = 0 Then
                        'nothing to check
                    ElseIf JctObj(JctIndex).JctType = 17 Then
                        PumpJctIndexList.Add(JctIndex)
                        PumpJctOrdinalList.Add(Ordinal)
                        JctObj(JctIndex).JctDoneStatus = 0
                    Else
                        JctObj(JctIndex).JctDoneStatus = 0
                    End If
                Next
            End With
            With COMPDATA.WkspGroups.Item(GroupIndex)
                For Ordinal = 1 To .NumPipes
                    PipeIndex = .PipeIndex(Ordinal)
                    If PipeIndex = 0 Then
                        'nothing to check
                    End If
                Next
            End With
            ' Each pump's upstream end is found separately. The pumps form a station only if all
            ' of them reach the same inlet junction.
            For Each SourcePumpJctIndex In PumpJctIndexList
                'finds terminal end of the upstream components
                Call FindCommonEndpointJct(GroupIndex, SourcePumpJctIndex, 1, InletJctIndex)
                SourceJctIndexList.Add(InletJctIndex)
            Next
            'now make sure they are all the same
            If SourceJctIndexList.Count = 0 Then
                ErrorFlag = 4
                Exit Sub
            End If
            ' The list is known to be non-empty here, so element 0 serves as the reference for the
            ' comparison.
            InletJctIndex = SourceJctIndexList(0)
            For Ordinal = 1 To SourceJctIndexList.Count - 1
                If InletJctIndex <> SourceJctIndexList(Ordinal) Then
                    ErrorFlag = 3
                    Exit Sub
                End If
            Next
            For Each TargetPumpJctIndex In PumpJctIndexList
                'finds terminal end of the downstream components
                Call FindCommonEndpointJct(GroupIndex, TargetPumpJctIndex, 2, OutletJctIndex)
                TargetJctIndexList.Add(OutletJctIndex)
            Next
            ' Pumps that reach different downstream ends stop the routine before PumpStationInfo
            ' is written.
            OutletJctIndex = TargetJctIndexList(0)
            For Ordinal = 1 To TargetJctIndexList.Count - 1
                If OutletJctIndex <> TargetJctIndexList(Ordinal) Then
                    ErrorFlag = 4
                    Exit Sub
                End If
            Next
            With PumpStationInfo
                .GroupIndex = GroupIndex
                .InletJctIndex = InletJctIndex
                .OutletJctIndex = OutletJctIndex
            End With
        End If
    End Sub

    ''' <summary>
    ''' Fills PumpStationInfo for a single pump. Error flags are 4 for a zero group or pump, 2 for a
    ''' group with subgroups and 1 for a pump outside the group; on success the flag is 0 and the
    ''' flow point count is reset.
    ''' </summary>
    Friend Sub SetPumpStationClassObj(GroupIndex As Integer, PumpJctIndex As Integer, ByRef PumpStationInfo As PumpStationClass, ByRef ErrorFlag As Integer)
        ErrorFlag = 0
        Dim SourceJctIndex, TargetJctIndex As Integer
        If GroupIndex = 0 Or PumpJctIndex = 0 Then
            ErrorFlag = 4
        ElseIf COMPDATA.WkspGroups.Item(GroupIndex).NumSubGroups > 0 Then
            'not a final level group
            ErrorFlag = 2
        Else
            With COMPDATA.WkspGroups.Item(GroupIndex)
                ' The group's object indices are set before the membership test reads them.
                .SetObjectIndices()
                If Not (.IsJctInGroup(JctObj(PumpJctIndex).Number)) Then
                    ErrorFlag = 1
                    Exit Sub
                End If
            End With
            ' Direction 1 marches upstream to the inlet junction and direction 2 marches
            ' downstream to the outlet junction. A closed pump gives -2 for both.
            Call FindCommonEndpointJct(GroupIndex, PumpJctIndex, 1, SourceJctIndex)
            Call FindCommonEndpointJct(GroupIndex, PumpJctIndex, 2, TargetJctIndex)
            With PumpStationInfo
                .PumpJctIndex = PumpJctIndex
                .GroupIndex = GroupIndex
                .InletJctIndex = SourceJctIndex
                .OutletJctIndex = TargetJctIndex
                .NumFlowPoints = 0
            End With
        End If

    End Sub

    ''' <summary>
    ''' Walks junction by junction from StartJctIndex in one direction and returns the last junction
    ''' reached that still belongs to the walk. Outside the group, that is the first junction
    ''' outside it.
    ''' </summary>
    Private Sub FindCommonEndpointJct(GroupIndex As Integer, StartJctIndex As Integer, MarchDirection As Integer, ByRef SourceJctIndex As Integer)

        Dim FoundEndJct As Boolean
        Dim ThisJctIndex, PipeIndex, PreviousJctIndex As Integer
        Dim JctIndexHistory As List(Of Integer)
        'MarchDirection is assumed to be 1 for up stream and 2 for downstream
        JctIndexHistory = New List(Of Integer)

        FoundEndJct = False
        ' A closed start junction cannot be marched from, so -2 is returned.
        If JctObj(StartJctIndex).JctClosedBy.Length > 0 Then
            'this jct is closed, and we cannot find the root jct
            SourceJctIndex = -2
        Else
            Dim CountIndex As Integer
            ThisJctIndex = StartJctIndex
            Do While FoundEndJct = False
                PreviousJctIndex = ThisJctIndex
                ' Every junction visited is recorded, so a loop in the network ends the march
                ' instead of cycling forever.
                JctIndexHistory.Add(ThisJctIndex)
                ' A junction with two pipe slots continues through the pipe in slot
                ' MarchDirection. A zero slot, or a chosen pipe that is outside the group, ends
                ' the march.
                If JctObj(ThisJctIndex).MaxNumPipes = 2 Then
                    PipeIndex = JctObj(ThisJctIndex).PipeIndex(MarchDirection)
                    If PipeIndex = 0 Then
                        FoundEndJct = True
                    ElseIf PipeObj(PipeIndex).PipeClosedBy.Length > 0 Or PipeObj(PipeIndex).OutputFlowPipe = 0.0 Then
                        'this is the end pipe of the march (upstream march goes through a closed pipe)
                    ElseIf JctObj(ThisJctIndex).PipeIndexSigned(MarchDirection) > 0 And MarchDirection = 1 Then
                        'this pipe is flowing away from the jct, so we can't find the source jct
                    ElseIf JctObj(ThisJctIndex).PipeIndexSigned(MarchDirection) < 0 And MarchDirection = 2 Then
                        'this pipe is flowing away from the jct, so we can't find the sink jct
                    Else
                        'this works because this end of the pipe is an inlet end
                        If MarchDirection = 1 Then
                            PipeIndex = JctObj(ThisJctIndex).PipeIndex(2)
                        Else
                            PipeIndex = JctObj(ThisJctIndex).PipeIndex(1)
                        End If
                    End If
                    If PipeIndex = 0 Then
                        FoundEndJct = True
                    ElseIf (COMPDATA.WkspGroups.Item(GroupIndex)).IsPipeInGroup(PipeObj(PipeIndex).Number) = False Then
                        'pipe is no longer in the group
                        FoundEndJct = True
                    End If
                Else
                    'more than 2 pipes at a jct
                    For CountIndex = 1 To JctObj(ThisJctIndex).NumberOfPipes
                        ' At a branching junction, the first open pipe in the group that has
                        ' non-zero flow and the matching sign of its signed index is taken. A
                        ' positive sign is used when marching upstream and a negative sign when
                        ' marching downstream.
                        PipeIndex = JctObj(ThisJctIndex).PipeIndex(CountIndex)
                        If PipeIndex = 0 Then
                            'nothing to check
                        ElseIf PipeObj(PipeIndex).PipeClosedBy.Length > 0 Or PipeObj(PipeIndex).OutputFlowPipe = 0.0 Then
                            'this is the end pipe of the march (upstream march goes through a closed pipe)
                        ElseIf JctObj(ThisJctIndex).PipeIndexSigned(CountIndex) > 0 And MarchDirection = 1 Then
                            'this pipe is flowing away from the jct, so we can't find the source jct
                            If (COMPDATA.WkspGroups.Item(GroupIndex)).IsPipeInGroup(PipeObj(PipeIndex).Number) Then
                                Exit For
                            End If
                        ElseIf JctObj(ThisJctIndex).PipeIndexSigned(CountIndex) < 0 And MarchDirection = 2 Then
                            'this pipe is flowing away from the jct, so we can't find the sink jct
                            If (COMPDATA.WkspGroups.Item(GroupIndex)).IsPipeInGroup(PipeObj(PipeIndex).Number) Then
                                Exit For
                            End If
                        End If
                        ' Reset on every pass, so after the loop PipeIndex is non-zero only when
                        ' Exit For kept a pipe.
                        PipeIndex = 0
                    Next
                    If PipeIndex = 0 Then
                        FoundEndJct = True
                    End If
                End If
                If FoundEndJct = False Then
                    ' The next junction is the chosen pipe's end in the march direction. A zero
                    ' index or an already visited junction ends the walk at the current junction.
                    ThisJctIndex = PipeObj(PipeIndex).JctIndexAtPipeEnd(MarchDirection)
                    If ThisJctIndex = 0 Then
                        FoundEndJct = True
                    ElseIf JctIndexHistory.Contains(ThisJctIndex) Then
                        FoundEndJct = True
                    ElseIf (COMPDATA.WkspGroups.Item(GroupIndex)).IsJctInGroup(JctObj(ThisJctIndex).Number) = False Then
                        PreviousJctIndex = ThisJctIndex
                        FoundEndJct = True
                    End If
                End If
            Loop
            ' Without an outside step, the result is the last junction the walk stood on. If the
            ' start junction is the end, it is returned itself.
            SourceJctIndex = PreviousJctIndex
        End If

    End Sub

End Module
