' Collects one junction result into TempArray, picked by the numeric OutType code, for either a
' single junction or a run of junction positions. It first decides whether values come from the
' stored output file at a time step or from the in-memory JctObj, PipeObj and solver routines. It
' then sets the index range, and a single Select Case branch loops over that range. Most branches
' call GetJctIndexOrValueFromOutFile for each position: a positive JctIndex sends the branch to
' live junction data, otherwise the value read into TempVal is used. Values above the threshold
' returned by GetSpecialOutputFlags(0, True) are unit-converted, values at or below it are passed
' through as markers, and branches that cannot form a value write GetSpecialOutputFlags(3, False).
Option Compare Text

Imports GlobalMod
Imports COMPDATA
Imports COMMON
Imports OUTPUT
Imports LOADMOD
Imports Go = Northwoods.Go
Imports System.Math
Imports Compute
Imports CodeBase.SOLVMOD2
Imports UNITS

Partial Module SolveMod

#Region "Output Variable Code"
    ''' <summary>
    ''' TempArray is written only at positions StartIndex through EndIndex, which are both at least
    ''' 1, so it must be sized to EndIndex and slot 0 is never touched. Index picks the range: a
    ''' positive value means that junction alone, -1 means 1 to MSJctOutput.NumItems, and anything
    ''' else means 1 to MaxJctIndex. Units names the target unit, and ConvertUnits False returns raw
    ''' solver units. TimeStep and UseOutputFile choose the data source, and PrimaryWindow 5 takes
    ''' the current step from FORMVisual rather than FORMOutput.
    ''' </summary>
    Friend Sub GetJctOutputVars(ByRef TempArray As Double(), ByRef OutType As Integer, ByRef Units As String, ByRef Index As Integer, _
                                Optional ByRef ConvertUnits As Boolean = True, Optional ByVal TimeStep As Integer = -1, Optional ByRef UseOutputFile As Boolean = False, _
                                Optional ByRef PrimaryWindow As Integer = 3)

        Dim i As Integer
        Dim UnitConvert As Single
        ' Ambient pressure handed to ConvertPressure in the gage conversions of cases 1 to 4, and
        ' 0 when the target unit is absolute; it is held as a Single.
        Dim PunchAmbientAt As Single
        Dim TempVal As Double
        Dim TempEnthalpy As Double = 0.0
        Dim TempInt As Integer
        ' True asks GetJctIndexOrValueFromOutFile to read from the output file; it starts as
        ' UseOutputFile and the analysis-type block below can switch it either way.
        Dim GetStep As Boolean
        Dim JctIndex As Integer
        ' Used only by case 43, to find the junction display-order slot of output parameter 43
        ' whose display unit gets rewritten.
        Dim PInputIndex As Integer
        Dim PipeIndex As Integer
        Dim PValue As Double
        Dim PInt As Integer
        Dim LookingAtOutput As Boolean
        Dim TempPressureAbsolute As Double
        ' Despite its name, this holds the value from RestrictionMachNumber in cases 45 to 50, and
        ' that value is fed to PStatic and TStatic as the Mach argument.
        Dim TempSound As Double = 0.0
        Dim TempSingle As Single
        Dim TempTemperature As Double
        ' In case 34 this receives the FindSonicAreaForOutput result; in case 66 FittingLoss
        ' receives the f_factor result instead.
        Dim TempFittingLoss As Single
        Dim FittingLoss As Single
        ' Reused for two things: in cases 47 to 49 it is TempSound times the a_calc result, and in
        ' case 66 it is the Re_Arrow result.
        Dim TempReynolds As Double
        Dim EndIndex As Integer
        Dim StartIndex As Integer
        ' Placeholder passed as the second argument to RestrictionMachNumber and a_calc.
        Dim Dummy As Double = 0.0
        Dim TempTStatic As Double
        Dim DensityValue As Double
        ' Case 43 fills these from Optimization.OptimizationData when automated sizing is in use,
        ' and from Optimization.CostSettings otherwise.
        Dim TempCategory As Optimization.optobjCategoryEnum
        Dim TempCostType As optobjCostTypeEnum

        'Set flag for whether or not to get information from the output file.
        GetStep = UseOutputFile

        'Set the flag for whether we are graphing from the output file of not.
        If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Or FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Then
            ' For steady and transient WH analyses, only a request for all output junctions (Index
            ' -1) may read the file, and then only step 0. Any other Index forces in-memory data
            ' whatever UseOutputFile says, including Index 0.
            If Index = -1 Then 'We haven't selected a specific object
                'Get Value from the file if true; Get values from COMPDATA if false.
                If UseOutputFile Then
                    ' Step 0 is requested, and GetStep keeps the caller's UseOutputFile value of
                    ' True.
                    TimeStep = 0 'Take the first element in the output file for steady state calculations.
                Else
                    TimeStep = -1 'Take the information from COMPDATA for steady state calculations with no graphing to the file.
                End If
            Else 'We have already selected a specific object for which to graph the information- Take information from COMPDATA
                ' Both the flag and the step are cleared, so the caller's UseOutputFile and
                ' TimeStep are ignored for a single-junction request.
                GetStep = False
                TimeStep = -1 'Do not read from the output file for steady state calculations.
            End If
        Else
            'Check if the TimeStep is not specified.  If we are trying to get information from the output file instead of COMPDATA
            'Note:  We have to get information from COMPDATA sometimes.
            If TimeStep = -1 And GetStep Then

                'Figure out the current output time step
                If PrimaryWindow = 5 Then
                    ' PrimaryWindow 5 takes the step shown in FORMVisual; any other value,
                    ' including the default 3, takes FORMOutput's current step.
                    TimeStep = FORMVisual.CurrentStep
                Else
                    TimeStep = FORMOutput.CurrentStep
                End If

            End If
            ' Any non-negative step, whether passed in or just filled in, turns file reading on
            ' even when UseOutputFile was False. A caller passing TimeStep 4 with UseOutputFile
            ' False still gets GetStep True for step 4.
            If TimeStep >= 0 Then
                GetStep = True
            End If
        End If

        'Set output ending index
        If Index > 0 Then  'We are looking for properties at a specific junction
            ' A single junction gives a one-pass loop; Index 7 runs i = 7 only, and only
            ' TempArray(7) is written.
            EndIndex = Index
            StartIndex = Index
        ElseIf Index = -1 Then 'We are looking for properties at all junctions being output
            StartIndex = 1
            ' Both i and Index are handed to GetJctIndexOrValueFromOutFile, which resolves each
            ' position of this range into a JctIndex or a file value.
            EndIndex = MSJctOutput.NumItems
        Else 'We are looking for properties for all junctions in the array
            StartIndex = 1
            ' Index 0, or any negative other than -1, lands here and spans every slot up to
            ' MaxJctIndex.
            EndIndex = MaxJctIndex
        End If


        ' With ConvertUnits False the later multiplications by UnitConvert leave values unchanged.
        ' With True, each case that multiplies sets its own factor before its loop, while the
        ' pressure and temperature cases call ConvertPressure or ConvertTemperature directly.
        If ConvertUnits = False Then UnitConvert = 1.0 'Otherwise, we check in the case statements below.

        'Now, check which specific property we are looking for:
        Select Case OutType
            ' Cases 1 to 4 read InOutJctPress with the selector PInt equal to the case number. Odd
            ' selectors pair with JctElevation(1) and stored OutType 64; even ones pair with
            ' JctElevation(2) and OutType 65, so the gage offset uses the ambient pressure at the
            ' matching elevation.
            Case 1
                For i = StartIndex To EndIndex

                    ' This call must come before the branch test because it sets JctIndex and
                    ' TempVal for position i. A positive JctIndex means the live junction is read;
                    ' zero or less means TempVal holds the file value.
                    GetJctIndexOrValueFromOutFile(Index, i, OutType, TimeStep, GetStep, JctIndex, TempVal)
                    If JctIndex > 0 Then
                        PInt = 1
                        PValue = InOutJctPress(JctIndex, PInt)
                    Else
                        PValue = TempVal
                    End If

                    'Check for special value for infinity
                    If PValue > GetSpecialOutputFlags(0, True) And ConvertUnits Then 'Yes, it is a special value
                        ' Gage units subtract an ambient pressure, so one is looked up at the
                        ' right elevation; absolute units pass 0. Values at or below the special
                        ' threshold skip conversion entirely and are copied as markers.
                        If Not IsPressAbsolute(Units) Then  'Only for gages
                            If JctIndex > 0 Then
                                ' For live data the ambient is recomputed from the junction's
                                ' first elevation, using the elevation-based location option of
                                ' GetPAmbientAt.
                                PunchAmbientAt = GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(JctIndex).JctElevation(1), 0)
                            Else
                                ' For file data the ambient is read as the stored OutType 64 value
                                ' for the same position and step, so it comes from the same run as
                                ' PValue. This second call also overwrites JctIndex.
                                GetJctIndexOrValueFromOutFile(Index, i, 64, TimeStep, GetStep, JctIndex, PunchAmbientAt) 'Apply the current input value for the variable
                            End If
                        Else
                            PunchAmbientAt = 0.0
                        End If
                        TempArray(i) = ConvertPressure(PValue, "", Units, PunchAmbientAt) 'Finally, make the unit conversion.
                    Else
                        TempArray(i) = PValue
                    End If
                Next
            Case 2
                For i = StartIndex To EndIndex
                    GetJctIndexOrValueFromOutFile(Index, i, OutType, TimeStep, GetStep, JctIndex, TempVal)
                    If JctIndex > 0 Then
                        PInt = 2
                        PValue = InOutJctPress(JctIndex, PInt)
                    Else
                        PValue = TempVal
                    End If

                    'Check for special value for infinity
                    If PValue > GetSpecialOutputFlags(0, True) And ConvertUnits Then 'Yes, it is a special value
                        If Not IsPressAbsolute(Units) Then  'Only for gages
                            If JctIndex > 0 Then
                                ' Selector 2 is paired with the second elevation, so the gage
                                ' offset is taken at JctElevation(2).
                                PunchAmbientAt = GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(JctIndex).JctElevation(2), 0)
                            Else
                                ' File data takes the stored OutType 65 ambient, which matches the
                                ' second elevation used by the live path above.
                                GetJctIndexOrValueFromOutFile(Index, i, 65, TimeStep, GetStep, JctIndex, PunchAmbientAt) 'Apply the current input value for the variable
                            End If
                        Else
                            PunchAmbientAt = 0.0
                        End If
                        TempArray(i) = ConvertPressure(PValue, "", Units, PunchAmbientAt) 'Finally, make the unit conversion.
                    Else
                        TempArray(i) = PValue
                    End If
                Next
            ' Same as case 1 except that the selector is 3; the ambient still comes from
            ' JctElevation(1) or stored OutType 64.
            Case 3
                For i = StartIndex To EndIndex
                    GetJctIndexOrValueFromOutFile(Index, i, OutType, TimeStep, GetStep, JctIndex, TempVal)
                    If JctIndex > 0 Then
                        PInt = 3
                        PValue = InOutJctPress(JctIndex, PInt)
                    Else
                        PValue = TempVal
                    End If

                    'Check for special value for infinity
                    If PValue > GetSpecialOutputFlags(0, True) And ConvertUnits Then 'Yes, it is a special value
                        If Not IsPressAbsolute(Units) Then  'Only for gages
                            If JctIndex > 0 Then
                                PunchAmbientAt = GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(JctIndex).JctElevation(1), 0)
                            Else
                                GetJctIndexOrValueFromOutFile(Index, i, 64, TimeStep, GetStep, JctIndex, PunchAmbientAt) 'Apply the current input value for the variable
                            End If
                        Else
                            PunchAmbientAt = 0.0
                        End If
                        TempArray(i) = ConvertPressure(PValue, "", Units, PunchAmbientAt)
                    Else
                        TempArray(i) = PValue
                    End If
                Next
            ' Same as case 2 except that the selector is 4; the ambient still comes from
            ' JctElevation(2) or stored OutType 65.
            Case 4
                For i = StartIndex To EndIndex
                    GetJctIndexOrValueFromOutFile(Index, i, OutType, TimeStep, GetStep, JctIndex, TempVal)
                    If JctIndex > 0 Then
                        PInt = 4
                        PValue = InOutJctPress(JctIndex, PInt)
                    Else
                        PValue = TempVal
                    End If
                    'Check for special value for infinity
                    If PValue > GetSpecialOutputFlags(0, True) And ConvertUnits Then 'Yes, it is a special value
                        If Not IsPressAbsolute(Units) Then  'Only for gages
                            If JctIndex > 0 Then
                                PunchAmbientAt = GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(JctIndex).JctElevation(2), 0)
                            Else
                                GetJctIndexOrValueFromOutFile(Index, i, 65, TimeStep, GetStep, JctIndex, PunchAmbientAt) 'Apply the current input value for the variable
                            End If
                        Else
                            PunchAmbientAt = 0.0
                        End If
                        TempArray(i) = ConvertPressure(PValue, "", Units, PunchAmbientAt)
                    Else
                        TempArray(i) = PValue
                    End If
                Next
            ' DPStatic_Jct, or the file value, is narrowed to a Single. There are three outcomes:
            ' above the flag-0 threshold it is converted (or copied when ConvertUnits is False);
            ' between the flag-2 and flag-0 thresholds it is replaced by flag 3; otherwise it is
            ' copied as-is.
            Case 5
                For i = StartIndex To EndIndex
                    GetJctIndexOrValueFromOutFile(Index, i, OutType, TimeStep, GetStep, JctIndex, TempVal)
                    If JctIndex > 0 Then
                        TempSingle = DPStatic_Jct(JctIndex)
                    Else
                        TempSingle = CSng(TempVal)
                    End If
                    'Check for special value for infinity
                    If TempSingle > GetSpecialOutputFlags(0, True) Then
                        If ConvertUnits Then
                            TempArray(i) = ConvertPressure(TempSingle, "", Units, -1)
                        Else
                            TempArray(i) = TempSingle
                        End If
                    ElseIf TempSingle > GetSpecialOutputFlags(2, True) Then
                        TempArray(i) = GetSpecialOutputFlags(3, False)
                    Else
                        TempArray(i) = TempSingle
                    End If
                Next
            ' DP_Jct is narrowed to a Single, and only values above the threshold are converted,
            ' with -1 as the ambient argument to ConvertPressure.
            Case 6
                For i = StartIndex To EndIndex
                    GetJctIndexOrValueFromOutFile(Index, i, OutType, TimeStep, GetStep, JctIndex, TempVal)
                    If JctIndex > 0 Then
                        TempSingle = DP_Jct(JctIndex)
                    Else
                        TempSingle = CSng(TempVal)
                    End If
                    'Check for special value for infinity
                    If TempSingle > GetSpecialOutputFlags(0, True) And ConvertUnits Then
                        TempArray(i) = ConvertPressure(TempSingle, "", Units, -1)
                    Else
                        TempArray(i) = TempSingle
                    End If
                Next
            ' OutTypes 7 to 11 have empty branches, so TempArray keeps whatever the caller had
            ' stored in it.
            Case 7, 8, 9, 10
            Case 11
            ' Cases 12 to 15 differ only in the InOutJctTemp arguments: 12 is inlet and 13 is
            ' outlet with LookingAtOutput True, while 14 is inlet and 15 is outlet with it False.
            ' ConvertTemperature takes a Single, so the Double is narrowed before conversion.
            Case 12
                For i = StartIndex To EndIndex
                    GetJctIndexOrValueFromOutFile(Index, i, OutType, TimeStep, GetStep, JctIndex, TempVal)
                    If JctIndex > 0 Then
                        LookingAtOutput = True
                        TempTemperature = InOutJctTemp(JctIndex, "Inlet", LookingAtOutput)
                    Else
                        TempTemperature = TempVal
                    End If
                    'Check for special value for infinity
                    If TempTemperature > GetSpecialOutputFlags(0, True) And ConvertUnits Then 'Yes, it is a special value
                        TempArray(i) = ConvertTemperature(CSng(TempTemperature), "", Units)
                    Else
                        TempArray(i) = TempTemperature
                    End If
                Next
            Case 13
                For i = StartIndex To EndIndex
                    GetJctIndexOrValueFromOutFile(Index, i, OutType, TimeStep, GetStep, JctIndex, TempVal)
                    If JctIndex > 0 Then
                        LookingAtOutput = True
                        TempTemperature = InOutJctTemp(JctIndex, "Outlet", LookingAtOutput)
                    Else
                        TempTemperature = TempVal
                    End If
                    'Check for special value for infinity
                    If TempTemperature > GetSpecialOutputFlags(0, True) And ConvertUnits Then 'Yes, it is a special value
                        TempArray(i) = ConvertTemperature(CSng(TempTemperature), "", Units)
                    Else
                        TempArray(i) = TempTemperature
                    End If
                Next
            Case 14
                For i = StartIndex To EndIndex
                    GetJctIndexOrValueFromOutFile(Index, i, OutType, TimeStep, GetStep, JctIndex, TempVal)
                    If JctIndex > 0 Then
                        LookingAtOutput = False
                        TempTemperature = InOutJctTemp(JctIndex, "Inlet", LookingAtOutput)
                    Else
                        TempTemperature = TempVal
                    End If
                    'Check for special value for infinity
                    If TempTemperature > GetSpecialOutputFlags(0, True) And ConvertUnits Then 'Yes, it is a special value
                        TempArray(i) = ConvertTemperature(CSng(TempTemperature), "", Units)
                    Else
                        TempArray(i) = TempTemperature
                    End If
                Next
            Case 15
                For i = StartIndex To EndIndex
                    GetJctIndexOrValueFromOutFile(Index, i, OutType, TimeStep, GetStep, JctIndex, TempVal)
                    If JctIndex > 0 Then
                        LookingAtOutput = False
                        TempTemperature = InOutJctTemp(JctIndex, "Outlet", LookingAtOutput)
                    Else
                        TempTemperature = TempVal
                    End If
                    'Check for special value for infinity
                    If TempTemperature > GetSpecialOutputFlags(0, True) And ConvertUnits Then 'Yes, it is a special value
                        TempArray(i) = ConvertTemperature(CSng(TempTemperature), "", Units)
                    Else
                        TempArray(i) = TempTemperature
                    End If
                Next
            ' Case 16 returns a temperature change from the False-flag inlet and outlet
            ' temperatures. Each end is converted to the target unit first, and then the
            ' difference is taken in that unit.
            Case 16
                For i = StartIndex To EndIndex
                    GetJctIndexOrValueFromOutFile(Index, i, OutType, TimeStep, GetStep, JctIndex, TempVal)
                    If JctIndex > 0 Then
                        LookingAtOutput = False
                        TempTemperature = InOutJctTemp(JctIndex, "Inlet", LookingAtOutput)
                        'Check for special value for infinity
                        If TempTemperature > GetSpecialOutputFlags(0, True) Then 'Yes, it is a special value
                            If ConvertUnits Then
                                TempTemperature = ConvertTemperature(CSng(TempTemperature), "", Units)
                            End If
                            ' TempArray(i) briefly holds the converted inlet temperature so that
                            ' the outlet can be subtracted from it.
                            TempArray(i) = TempTemperature
                            LookingAtOutput = False
                            TempTemperature = InOutJctTemp(JctIndex, "Outlet", LookingAtOutput)
                            'Check for special value for infinity
                            If TempTemperature > GetSpecialOutputFlags(0, True) Then 'Yes, it is a special value
                                If ConvertUnits Then
                                    TempTemperature = ConvertTemperature(CSng(TempTemperature), "", Units)
                                End If
                                ' As an example, an inlet of 500 and an outlet of 520, both
                                ' already converted, leave 20 here, and the step below negates it.
                                TempArray(i) = TempTemperature - TempArray(i)
                            Else
                                TempArray(i) = TempTemperature
                            End If
                        Else
                            ' A special inlet is returned as its marker without reading the
                            ' outlet; a special outlet replaces the slot with its own marker.
                            TempArray(i) = TempTemperature
                        End If
                        ' A difference above the threshold is negated, so the result is inlet
                        ' minus outlet: the 20 from the example becomes -20. Markers stay at or
                        ' below the threshold and keep their sign.
                        If TempArray(i) > GetSpecialOutputFlags(0, True) Then
                            TempArray(i) = -TempArray(i)
                        End If
                    Else
                        ' File values are multiplied by the Convert_From_DeltaRankine factor, a
                        ' pure scale with no offset, and no special-value test is made here.
                        If ConvertUnits Then UnitConvert = Convert_From_DeltaRankine(Units)
                        TempArray(i) = UnitConvert * TempVal
                    End If
                Next
            ' Cases 17 to 20 mirror 12 to 15 but call InOutJctEnthalpy with the same inlet/outlet
            ' and True/False pattern. The conversion factor is computed once before the loop.
            Case 17
                If ConvertUnits Then UnitConvert = Convert_From_Btu_p_lbm(Units)

                For i = StartIndex To EndIndex
                    GetJctIndexOrValueFromOutFile(Index, i, OutType, TimeStep, GetStep, JctIndex, TempVal)
                    If JctIndex > 0 Then
                        LookingAtOutput = True
                        TempEnthalpy = InOutJctEnthalpy(JctIndex, "Inlet", LookingAtOutput)
                    Else
                        TempEnthalpy = TempVal
                    End If
                    'Check for special value for infinity
                    If TempEnthalpy > GetSpecialOutputFlags(0, True) And ConvertUnits Then 'Yes, it is a special value
                        TempArray(i) = UnitConvert * TempEnthalpy
                    Else
                        TempArray(i) = TempEnthalpy
                    End If
                Next
            Case 18
                If ConvertUnits Then UnitConvert = Convert_From_Btu_p_lbm(Units)

                For i = StartIndex To EndIndex
                    GetJctIndexOrValueFromOutFile(Index, i, OutType, TimeStep, GetStep, JctIndex, TempVal)
                    If JctIndex > 0 Then
                        LookingAtOutput = True
                        TempEnthalpy = InOutJctEnthalpy(JctIndex, "Outlet", LookingAtOutput)
                    Else
                        TempEnthalpy = TempVal
                    End If
                    'Check for special value for infinity
                    If TempEnthalpy > GetSpecialOutputFlags(0, True) And ConvertUnits Then 'Yes, it is a special value
                        TempArray(i) = UnitConvert * TempEnthalpy
                    Else
                        TempArray(i) = TempEnthalpy
                    End If
                Next
            Case 19
                If ConvertUnits Then UnitConvert = Convert_From_Btu_p_lbm(Units)

                For i = StartIndex To EndIndex
                    GetJctIndexOrValueFromOutFile(Index, i, OutType, TimeStep, GetStep, JctIndex, TempVal)
                    If JctIndex > 0 Then
                        LookingAtOutput = False
                        TempEnthalpy = InOutJctEnthalpy(JctIndex, "Inlet", LookingAtOutput)
                    Else
                        TempEnthalpy = TempVal
                    End If
                    'Check for special value for infinity
                    If TempEnthalpy > GetSpecialOutputFlags(0, True) And ConvertUnits Then 'Yes, it is a special value
                        TempArray(i) = UnitConvert * TempEnthalpy
                    Else
                        TempArray(i) = TempEnthalpy
                    End If
                Next
            Case 20
                If ConvertUnits Then UnitConvert = Convert_From_Btu_p_lbm(Units)

                For i = StartIndex To EndIndex
                    GetJctIndexOrValueFromOutFile(Index, i, OutType, TimeStep, GetStep, JctIndex, TempVal)
                    If JctIndex > 0 Then
                        LookingAtOutput = False
                        TempEnthalpy = InOutJctEnthalpy(JctIndex, "Outlet", LookingAtOutput)
                    Else
                        TempEnthalpy = TempVal
                    End If
                    'Check for special value for infinity
                    If TempEnthalpy > GetSpecialOutputFlags(0, True) And ConvertUnits Then 'Yes, it is a special value
                        TempArray(i) = UnitConvert * TempEnthalpy
                    Else
                        TempArray(i) = TempEnthalpy
                    End If
                Next
            ' DH_Jct supplies the enthalpy value here, and it is scaled by the same
            ' Convert_From_Btu_p_lbm factor as cases 17 to 20.
            Case 21
                If ConvertUnits Then UnitConvert = Convert_From_Btu_p_lbm(Units)

                For i = StartIndex To EndIndex
                    GetJctIndexOrValueFromOutFile(Index, i, OutType, TimeStep, GetStep, JctIndex, TempVal)
                    If JctIndex > 0 Then
                        TempEnthalpy = DH_Jct(JctIndex)
                    Else
                        TempEnthalpy = TempVal
                    End If
                    'Check for special value for infinity
                    If TempEnthalpy > GetSpecialOutputFlags(0, True) And ConvertUnits Then 'Yes, it is a special value
                        TempArray(i) = UnitConvert * TempEnthalpy
                    Else
                        TempArray(i) = TempEnthalpy
                    End If
                Next
            ' OutType 27 scales by Convert_from_lbm_s and asks FlowImbalance for selector 1;
            ' OutType 28 uses Convert_From_CFS and selector 0. The live result is negated, so a
            ' FlowImbalance of 0.3 with a factor of 1 yields -0.3.
            Case 27, 28
                'First, set the units for both mass and volume flows
                'NOTE:  For concentration additions, we must always add the sum
                'of the concentrations to the second location in both concentration and nonconcentration cases.

                If OutType = 27 Then
                    If ConvertUnits Then UnitConvert = Convert_from_lbm_s(Units)
                    TempInt = 1
                Else
                    If ConvertUnits Then UnitConvert = Convert_From_CFS(Units)
                    TempInt = 0
                End If

                For i = StartIndex To EndIndex
                    GetJctIndexOrValueFromOutFile(Index, i, OutType, TimeStep, GetStep, JctIndex, TempVal)
                    If JctIndex > 0 Then
                        If SolutionData.ConcentrationBalance = False Then
                            TempArray(i) = -UnitConvert * FlowImbalance(JctIndex, TempInt, False)
                        Else
                            ' The fluid is set from the junction's first pipe when the junction
                            ' has one pipe or is not a pressure-type boundary; a pressure-type
                            ' boundary uses its own junction data.
                            PipeIndex = JctObj(JctIndex).PipeIndex(1)

                            ' The fluid state has to be set before FlowImbalance runs so that the
                            ' imbalance uses this junction's concentrations. DatabaseSource 2 or 3
                            ' goes through Chempak.AFTSetConcentrations and 6 through
                            ' UpdateSTPConditions; other sources skip this step.
                            If (SystemData.DatabaseSource = 2 Or SystemData.DatabaseSource = 3) And SolutionData.ConcentrationBalance = True Then
                                If JctObj(JctIndex).NumberOfPipes = 1 Then
                                    Chempak.AFTSetConcentrations(NumberOfPureFluids, PipeIndex, objtypesEnum.objtypePipe, SolutionData.ConcentrationBalance)
                                ElseIf IsJctAPressTypeBoundary(JctIndex) Then
                                    Chempak.AFTSetConcentrations(NumberOfPureFluids, JctIndex, objtypesEnum.objtypeJct, SolutionData.ConcentrationBalance)
                                Else
                                    Chempak.AFTSetConcentrations(NumberOfPureFluids, PipeIndex, objtypesEnum.objtypePipe, SolutionData.ConcentrationBalance)
                                End If
                                If ConvertUnits Then UnitConvert = Convert_from_lbm_s(Units)
                            ElseIf SystemData.DatabaseSource = 6 And SolutionData.ConcentrationBalance = True Then
                                If JctObj(JctIndex).NumberOfPipes = 1 Then
                                    UpdateSTPConditions(PipeIndex, objtypesEnum.objtypePipe)
                                ElseIf IsJctAPressTypeBoundary(JctIndex) Then
                                    UpdateSTPConditions(JctIndex, objtypesEnum.objtypeJct)
                                Else
                                    UpdateSTPConditions(PipeIndex, objtypesEnum.objtypePipe)
                                End If
                                If ConvertUnits Then UnitConvert = Convert_from_lbm_s(Units)
                            End If
                            TempArray(i) = -UnitConvert * FlowImbalance(JctIndex, TempInt, False)
                        End If
                    Else
                        ' File values are scaled but not negated, and they are not tested for
                        ' special values.
                        TempArray(i) = UnitConvert * TempVal
                    End If
                Next
            ' Uses the same unit pairing as 27/28 with the codes swapped: 30 is volume via
            ' Convert_From_CFS and selector 0, and 29 is mass via Convert_from_lbm_s and selector
            ' 1.
            Case 29, 30
                If OutType = 30 Then
                    If ConvertUnits Then UnitConvert = Convert_From_CFS(Units)
                    TempInt = 0
                Else
                    If ConvertUnits Then UnitConvert = Convert_from_lbm_s(Units)
                    TempInt = 1
                End If

                For i = StartIndex To EndIndex
                    GetJctIndexOrValueFromOutFile(Index, i, OutType, TimeStep, GetStep, JctIndex, TempVal)
                    If JctIndex > 0 Then
                        With JctObj(JctIndex)
                            ' A junction with any non-empty JctClosedBy reports 0 before any type
                            ' checks.
                            If String.IsNullOrEmpty(JctObj(JctIndex).JctClosedBy) = False Then
                                TempArray(i) = 0.0
                            ' Only junctions with at most two pipes can get a value; three or more
                            ' fall to the final Else and get flag 3.
                            ElseIf .NumberOfPipes <= 2 Then
                                'With one or two pipes entering the junction (typically nozzle or orifice), we usually have to check for special outputs.
                                If (.JctType = 2 Or .JctType = 4) And .NumberOfPipes = 2 Then  'Orifice or nozzle
                                    TempArray(i) = GetSpecialOutputFlags(3, False)
                                ElseIf .JctType = 16 And .JctEqnNumber > 0 Then
                                    TempArray(i) = GetSpecialOutputFlags(3, False)
                                ElseIf .JctType = 21 And .JctEqnNumber > 0 Then
                                    TempArray(i) = GetSpecialOutputFlags(3, False)
                                ElseIf .JctType = 1 And .NumberOfPipes = 2 And JctObj(JctIndex).FlowJct <> 0.0 Then
                                    TempArray(i) = GetSpecialOutputFlags(3, False)
                                ElseIf .JctType = 26 And JctObj(JctIndex).FlowJct <> 0.0 Then
                                    TempArray(i) = GetSpecialOutputFlags(3, False)
                                Else
                                    ' The reported flow is that of the first open upstream pipe.
                                    ' The fluid state is set the same way as in cases 27/28 before
                                    ' density is read.
                                    PipeIndex = JctObj(JctIndex).GetFirstOpenUpstreamPipeIndex(False)
                                    If (SystemData.DatabaseSource = 2 Or SystemData.DatabaseSource = 3) And SolutionData.ConcentrationBalance = True Then
                                        If JctObj(JctIndex).NumberOfPipes = 1 Then
                                            Chempak.AFTSetConcentrations(NumberOfPureFluids, PipeIndex, objtypesEnum.objtypePipe, SolutionData.ConcentrationBalance)
                                        ElseIf IsJctAPressTypeBoundary(JctIndex) Then
                                            Chempak.AFTSetConcentrations(NumberOfPureFluids, JctIndex, objtypesEnum.objtypeJct, SolutionData.ConcentrationBalance)
                                        Else
                                            Chempak.AFTSetConcentrations(NumberOfPureFluids, PipeIndex, objtypesEnum.objtypePipe, SolutionData.ConcentrationBalance)
                                        End If
                                        If ConvertUnits Then UnitConvert = Convert_from_lbm_s(Units)
                                    ElseIf SystemData.DatabaseSource = 6 And SolutionData.ConcentrationBalance = True Then
                                        If JctObj(JctIndex).NumberOfPipes = 1 Then
                                            UpdateSTPConditions(PipeIndex, objtypesEnum.objtypePipe)
                                        ElseIf IsJctAPressTypeBoundary(JctIndex) Then
                                            UpdateSTPConditions(JctIndex, objtypesEnum.objtypeJct)
                                        Else
                                            UpdateSTPConditions(PipeIndex, objtypesEnum.objtypePipe)
                                        End If
                                        If ConvertUnits Then UnitConvert = Convert_from_lbm_s(Units)
                                    End If
                                    If TempInt = 0 Then 'want volume flow
                                        ' Volume flow is the pipe's OutputFlowPipe divided by
                                        ' DensityStaticInPipe at end 2; for example, 10 over a
                                        ' density of 50 gives 0.2 before UnitConvert is applied.
                                        TempArray(i) = UnitConvert * PipeObj(PipeIndex).OutputFlowPipe / DensityStaticInPipe(PipeIndex, 2, -1.0E+20) 'Must use density from the mass
                                    Else
                                        TempArray(i) = UnitConvert * PipeObj(PipeIndex).OutputFlowPipe
                                    End If
                                End If
                            Else
                                TempArray(i) = GetSpecialOutputFlags(3, False)
                            End If
                        End With
                    Else
                        ' File values are converted only when they are above the threshold and
                        ' ConvertUnits is set; markers pass through unchanged.
                        If TempVal > GetSpecialOutputFlags(0, True) And ConvertUnits Then  'Yes, it is a special value
                            TempArray(i) = UnitConvert * TempVal
                        Else
                            TempArray(i) = TempVal
                        End If
                    End If
                Next
            ' Case 35 multiplies the negated DH_Jct by the first pipe's OutputFlowPipe. With
            ' DH_Jct -2 and a flow of 10 the result is 20 times the Convert_From_Btu_p_s factor,
            ' provided -2 is above the threshold.
            Case 35
                If ConvertUnits Then UnitConvert = Convert_From_Btu_p_s(Units)

                For i = StartIndex To EndIndex
                    GetJctIndexOrValueFromOutFile(Index, i, OutType, TimeStep, GetStep, JctIndex, TempVal)
                    If JctIndex > 0 Then
                        ' When IsHeatTransferModeled is False, every live junction gets flag 3 and
                        ' DH_Jct is not read.
                        If IsHeatTransferModeled() = False Then
                            TempArray(i) = GetSpecialOutputFlags(3, False)
                        Else
                            TempSingle = DH_Jct(JctIndex)
                            If TempSingle > GetSpecialOutputFlags(0, True) Then
                                TempSingle = -TempSingle
                                PipeIndex = JctObj(JctIndex).PipeIndex(1)
                                TempArray(i) = UnitConvert * TempSingle * PipeObj(PipeIndex).OutputFlowPipe
                            Else
                                TempArray(i) = GetSpecialOutputFlags(3, False)
                            End If
                        End If
                    Else
                        ' Unlike most cases, file values here are scaled without checking
                        ' ConvertUnits; when ConvertUnits is False the factor is 1, so the value
                        ' is unchanged.
                        If TempVal > GetSpecialOutputFlags(0, True) Then  'Yes, it is a special value
                            TempArray(i) = UnitConvert * TempVal
                        Else
                            TempArray(i) = TempVal
                        End If
                    End If
                Next
            ' FittingLoss is reset to -1.0E+30 for each junction before it is passed to
            ' FindSonicAreaForOutput, whose result goes into TempFittingLoss and is scaled by
            ' Convert_From_Feet_Squared.
            Case 34
                If ConvertUnits Then UnitConvert = Convert_From_Feet_Squared(Units)
                For i = StartIndex To EndIndex
                    GetJctIndexOrValueFromOutFile(Index, i, OutType, TimeStep, GetStep, JctIndex, TempVal)
                    If JctIndex > 0 Then
                        FittingLoss = -1.0E+30
                        TempFittingLoss = FindSonicAreaForOutput(JctIndex, FittingLoss)
                    Else
                        TempFittingLoss = CSng(TempVal)
                    End If
                    If TempFittingLoss > GetSpecialOutputFlags(0, True) And ConvertUnits Then  'Yes, it is a special value
                        TempArray(i) = UnitConvert * TempFittingLoss
                    Else
                        TempArray(i) = TempFittingLoss
                    End If
                Next
            Case 36
                If ConvertUnits Then UnitConvert = Convert_From_Feet(Units)
                For i = StartIndex To EndIndex
                    GetJctIndexOrValueFromOutFile(Index, i, OutType, TimeStep, GetStep, JctIndex, TempVal)
                    If JctIndex > 0 Then
                        ' Live data returns JctElevation(1) times the Convert_From_Feet factor;
                        ' file values are multiplied by the same factor without a special-value
                        ' test.
                        TempArray(i) = UnitConvert * JctObj(JctIndex).JctElevation(1)
                    Else
                        TempArray(i) = UnitConvert * TempVal
                    End If
                Next
            Case 38
                For i = StartIndex To EndIndex
                    GetJctIndexOrValueFromOutFile(Index, i, OutType, TimeStep, GetStep, JctIndex, TempVal)
                    If JctIndex > 0 Then
                        ' And binds tighter than Or, so flag 3 replaces the value only for a
                        ' negative FinalKFactor on a type 9 or type 28 junction; negative values
                        ' on other types are kept.
                        TempArray(i) = FinalKFactor(JctIndex, False)
                        If TempArray(i) < 0.0 And JctObj(JctIndex).JctType = 9 Or TempArray(i) < 0.0 And JctObj(JctIndex).JctType = 28 Then
                            TempArray(i) = GetSpecialOutputFlags(3, False)
                        End If
                    Else
                        TempArray(i) = TempVal
                    End If
                Next
            Case 43
                ' The factor starts at 1, so an objective category that is neither engineering nor
                ' monetary leaves cost values unscaled.
                If ConvertUnits Then UnitConvert = 1.0
                If IsAutomatedSizingUsedAny() Then
                    TempCategory = Optimization.OptimizationData.ObjectiveCategory
                    TempCostType = Optimization.OptimizationData.ObjectiveCostType(1)
                Else
                    TempCategory = Optimization.CostSettings.CostDataType
                    TempCostType = Optimization.CostSettings.CostType(1)
                End If
                If TempCategory = Optimization.optobjCategoryEnum.optobjCatEngineering Then
                    If ConvertUnits Then UnitConvert = Optimization.GetEngUnitConversionFactor(TempCostType, Units)
                ElseIf TempCategory = Optimization.optobjCategoryEnum.optobjCatMonetary Then
                    ' When Units is not in the AutoDetectCount family, the factor comes from the
                    ' preferred unit instead. That preferred unit is also written into
                    ' OutputData.DisplayOrderJct for parameter 43, which changes shared display
                    ' settings as a side effect of this call.
                    If IsUnitsInFamily(AutoDetectCount, Units) = False Then
                        If ConvertUnits Then UnitConvert = Convert_From_USDollars(ParameterData.PreferredUnits(AutoDetectCount))
                        PInputIndex = GetOutputParameterOrder(objtypesEnum.objtypeJct, 43)
                        OutputData.DisplayOrderJct(PInputIndex).OutputDisplayUnits = ParameterData.PreferredUnits(AutoDetectCount)
                    Else
                        If ConvertUnits Then UnitConvert = Convert_From_USDollars(Units)
                    End If
                End If
                For i = StartIndex To EndIndex
                    GetJctIndexOrValueFromOutFile(Index, i, OutType, TimeStep, GetStep, JctIndex, TempVal)
                    If JctIndex > 0 Then
                        ' Only junctions with JctOptimizationLevel at least 1 return
                        ' CostTypeAmount(0); the rest get flag 3.
                        If JctObj(JctIndex).JctOptimizationLevel >= 1 Then
                            TempArray(i) = UnitConvert * JctObj(JctIndex).CostTypeAmount(0)
                        Else
                            TempArray(i) = GetSpecialOutputFlags(3, False)
                        End If
                    Else
                        If TempVal > GetSpecialOutputFlags(0, True) Then
                            TempArray(i) = UnitConvert * TempVal
                        Else
                            TempArray(i) = TempVal
                        End If
                    End If
                Next
            ' Cases 45 to 49 start from RestrictionMachNumber and the end-2 outputs of the
            ' junction's first pipe. Here PStatic turns that pipe's stagnation pressure, gamma, Rg
            ' and temperatures plus the Mach value into a static pressure.
            Case 45
                For i = StartIndex To EndIndex
                    GetJctIndexOrValueFromOutFile(Index, i, OutType, TimeStep, GetStep, JctIndex, TempVal)
                    If JctIndex > 0 Then
                        PipeIndex = JctObj(JctIndex).PipeIndex(1)
                        TempSound = RestrictionMachNumber(JctIndex, Dummy)
                        If TempSound > GetSpecialOutputFlags(0, True) Then
                            PValue = PStatic(PipeIndex, PipeObj(PipeIndex).OutputPressureStag(2), TempSound, _
                                                          PipeObj(PipeIndex).OutputGamma(2), PipeObj(PipeIndex).OutputRg(2), _
                                                          PipeObj(PipeIndex).OutputTemperatureStag(2), _
                                                          PipeObj(PipeIndex).OutputTemperatureStatic(2), CSng(-1.0))
                        Else
                            PValue = GetSpecialOutputFlags(3, False)
                        End If
                        ' A low Mach value already set PValue to flag 3, which fails this test, so
                        ' the marker is written unconverted.
                        If PValue > GetSpecialOutputFlags(0, True) Then
                            If ConvertUnits Then
                                TempArray(i) = CodeBase.UNITS.ConvertPressure(CSng(PValue), "", Units, -1) 'Convert inputs for the device.
                            Else
                                TempArray(i) = PValue
                            End If
                        Else
                            TempArray(i) = GetSpecialOutputFlags(3, False)
                        End If
                    Else
                        If TempVal > GetSpecialOutputFlags(0, True) And ConvertUnits Then  'Yes, it is a special value
                            TempArray(i) = CodeBase.UNITS.ConvertPressure(CSng(TempVal), "", Units, -1)
                        Else
                            TempArray(i) = TempVal
                        End If
                    End If
                Next
            ' TStatic turns the first pipe's end-2 stagnation temperature, static pressure, gamma
            ' and Rg plus the Mach value into a static temperature. Any result at or below the
            ' threshold becomes flag 3.
            Case 46
                For i = StartIndex To EndIndex
                    GetJctIndexOrValueFromOutFile(Index, i, OutType, TimeStep, GetStep, JctIndex, TempVal)
                    If JctIndex > 0 Then
                        PipeIndex = JctObj(JctIndex).PipeIndex(1)
                        TempSound = RestrictionMachNumber(JctIndex, Dummy)
                        If TempSound > GetSpecialOutputFlags(0, True) Then
                            With PipeObj(PipeIndex)
                                TempTStatic = TStatic(PipeIndex, .OutputTemperatureStag(2), .OutputPressureStatic(2), _
                                                        TempSound, .OutputGamma(2), .OutputRg(2), -1.0)
                            End With
                        Else
                            TempTStatic = GetSpecialOutputFlags(3, False)
                        End If
                        If TempTStatic > GetSpecialOutputFlags(0, True) Then
                            If ConvertUnits Then
                                TempArray(i) = CodeBase.UNITS.ConvertTemperature(CSng(TempTStatic), "", Units) 'Convert inputs for the device.
                            Else
                                TempArray(i) = TempTStatic
                            End If
                        Else
                            TempArray(i) = GetSpecialOutputFlags(3, False)
                        End If
                    Else
                        If TempVal > GetSpecialOutputFlags(0, True) And ConvertUnits Then  'Yes, it is a special value
                            TempArray(i) = CodeBase.UNITS.ConvertTemperature(CSng(TempVal), "", Units)
                        Else
                            TempArray(i) = TempVal
                        End If
                    End If
                Next
            ' The static temperature has to come first because a_calc needs it. TempReynolds is
            ' then the Mach value times a_calc, and the result is the pipe's end-2 stagnation
            ' enthalpy minus 1.997056415669279E-05 times that product squared.
            Case 47
                If ConvertUnits Then UnitConvert = Convert_From_Btu_p_lbm(Units)
                For i = StartIndex To EndIndex
                    GetJctIndexOrValueFromOutFile(Index, i, OutType, TimeStep, GetStep, JctIndex, TempVal)
                    If JctIndex > 0 Then
                        PipeIndex = JctObj(JctIndex).PipeIndex(1)
                        TempSound = RestrictionMachNumber(JctIndex, Dummy)
                        If TempSound > GetSpecialOutputFlags(0, True) Then
                            With PipeObj(PipeIndex)
                                TempTStatic = TStatic(PipeIndex, .OutputTemperatureStag(2), .OutputPressureStatic(2), _
                                                        TempSound, .OutputGamma(2), .OutputRg(2), -1.0)
                                TempReynolds = TempSound * a_calc(TempTStatic, Dummy, .OutputGamma(2), .OutputRg(2))
                                TempEnthalpy = .OutputEnthalpyStag(2) - 1.997056415669279E-05 * TempReynolds ^ 2
                            End With
                            TempArray(i) = UnitConvert * TempEnthalpy
                        Else
                            TempArray(i) = GetSpecialOutputFlags(3, False)
                        End If
                    Else
                        If TempVal > GetSpecialOutputFlags(0, True) Then  'Yes, it is a special value
                            TempArray(i) = UnitConvert * TempVal
                        Else
                            TempArray(i) = TempVal
                        End If
                    End If
                Next
            ' Density is mass flow divided by the product of TempReynolds and CdASolver(True). As
            ' an example, a flow of 2 with TempReynolds 100 and CdASolver(True) 0.01 gives 2
            ' before the factor is applied.
            Case 48
                If ConvertUnits Then UnitConvert = Convert_From_lbm_ft3(Units)
                For i = StartIndex To EndIndex
                    GetJctIndexOrValueFromOutFile(Index, i, OutType, TimeStep, GetStep, JctIndex, TempVal)
                    If JctIndex > 0 Then
                        PipeIndex = JctObj(JctIndex).GetFirstOpenUpstreamPipeIndex(False)
                        TempSound = RestrictionMachNumber(JctIndex, Dummy)
                        If TempSound > GetSpecialOutputFlags(0, True) Then
                            ' The checks run in an order that keeps both divisors nonzero: a zero
                            ' CdASolver(True) gives flag 3 first, and a zero Mach value falls back
                            ' to the pipe's static density before any division happens.
                            If JctObj(JctIndex).CdASolver(True) = 0.0 Then
                                TempArray(i) = GetSpecialOutputFlags(3, False)
                            ElseIf TempSound = 0 Then
                                TempArray(i) = UnitConvert * DensityStaticInPipe(PipeIndex, 2, -1.0E+20)
                            ElseIf JctObj(JctIndex).JctEqnNumber > 0 Then
                                ' Junctions with JctEqnNumber above 0 use their own
                                ' OutputTemperatureStatic and the negated NetFlowIntoJunction,
                                ' while the others use the first open upstream pipe's TStatic and
                                ' OutputFlowPipe.
                                TempTStatic = JctObj(JctIndex).OutputTemperatureStatic
                                TempReynolds = TempSound * a_calc(TempTStatic, Dummy, PipeObj(PipeIndex).OutputGamma(2), PipeObj(PipeIndex).OutputRg(2))
                                DensityValue = -NetFlowIntoJunction(JctIndex, 1) / TempReynolds / JctObj(JctIndex).CdASolver(True)
                                TempArray(i) = UnitConvert * DensityValue
                            Else
                                With PipeObj(PipeIndex)
                                    TempTStatic = TStatic(PipeIndex, .OutputTemperatureStag(2), .OutputPressureStatic(2), _
                                                                    TempSound, .OutputGamma(2), .OutputRg(2), -1.0)
                                    TempReynolds = TempSound * a_calc(TempTStatic, Dummy, .OutputGamma(2), .OutputRg(2))
                                    DensityValue = .OutputFlowPipe / TempReynolds / JctObj(JctIndex).CdASolver(True)
                                    TempArray(i) = UnitConvert * DensityValue
                                End With
                            End If
                        Else
                            TempArray(i) = GetSpecialOutputFlags(3, False)
                        End If
                    Else
                        If TempVal > GetSpecialOutputFlags(0, True) Then  'Yes, it is a special value
                            TempArray(i) = UnitConvert * TempVal
                        Else
                            TempArray(i) = TempVal
                        End If
                    End If
                Next
            ' TempReynolds is the Mach value times a_calc at the static temperature; for example,
            ' 0.5 times 1000 gives 500 before the Convert_From_FPS factor is applied.
            Case 49
                If ConvertUnits Then UnitConvert = Convert_From_FPS(Units)
                For i = StartIndex To EndIndex
                    GetJctIndexOrValueFromOutFile(Index, i, OutType, TimeStep, GetStep, JctIndex, TempVal)
                    If JctIndex > 0 Then
                        PipeIndex = JctObj(JctIndex).PipeIndex(1)
                        TempSound = RestrictionMachNumber(JctIndex, Dummy)
                        If TempSound > GetSpecialOutputFlags(0, True) Then
                            With PipeObj(PipeIndex)
                                TempTStatic = TStatic(PipeIndex, .OutputTemperatureStag(2), .OutputPressureStatic(2), _
                                                        TempSound, .OutputGamma(2), .OutputRg(2), -1.0)
                                TempReynolds = TempSound * a_calc(TempTStatic, Dummy, .OutputGamma(2), .OutputRg(2))
                                TempArray(i) = UnitConvert * TempReynolds
                            End With
                        Else
                            TempArray(i) = GetSpecialOutputFlags(3, False)
                        End If
                    Else
                        If TempVal > GetSpecialOutputFlags(0, True) And ConvertUnits Then  'Yes, it is a special value
                            TempArray(i) = UnitConvert * TempVal
                        Else
                            TempArray(i) = TempVal
                        End If
                    End If
                Next
            Case 50
                For i = StartIndex To EndIndex
                    GetJctIndexOrValueFromOutFile(Index, i, OutType, TimeStep, GetStep, JctIndex, TempVal)
                    If JctIndex > 0 Then
                        PipeIndex = JctObj(JctIndex).PipeIndex(1)
                        TempSound = RestrictionMachNumber(JctIndex, Dummy)
                        If TempSound > GetSpecialOutputFlags(0, True) Then
                            ' The Mach value is returned with no unit conversion; the Dummy
                            ' argument is ignored.
                            TempArray(i) = TempSound
                        Else
                            TempArray(i) = GetSpecialOutputFlags(3, False)
                        End If
                    Else
                        TempArray(i) = TempVal
                    End If
                Next
            Case 51
                If ConvertUnits Then UnitConvert = Convert_From_Feet(Units)
                For i = StartIndex To EndIndex
                    GetJctIndexOrValueFromOutFile(Index, i, OutType, TimeStep, GetStep, JctIndex, TempVal)
                    If JctIndex > 0 Then
                        With JctObj(JctIndex)
                            ' Same as case 36, but it uses the second elevation.
                            TempArray(i) = UnitConvert * .JctElevation(2)
                        End With
                    Else
                        TempArray(i) = UnitConvert * TempVal
                    End If
                Next
            ' Follows the same threshold rule as case 6, except that file values keep their Double
            ' precision instead of being narrowed to Single.
            Case 52
                For i = StartIndex To EndIndex
                    GetJctIndexOrValueFromOutFile(Index, i, OutType, TimeStep, GetStep, JctIndex, TempVal)
                    If JctIndex > 0 Then
                        TempSingle = DP_Jct(JctIndex)
                        If TempSingle > GetSpecialOutputFlags(0, True) Then
                            If ConvertUnits Then
                                TempArray(i) = ConvertPressure(TempSingle, "", Units, -1)
                            Else
                                TempArray(i) = TempSingle
                            End If
                        Else
                            TempArray(i) = TempSingle
                        End If
                    Else
                        If TempVal > GetSpecialOutputFlags(0, True) And ConvertUnits Then
                            TempArray(i) = ConvertPressure(CSng(TempVal), "", Units, -1)
                        Else
                            TempArray(i) = TempVal
                        End If
                    End If
                Next
            Case 53
            Case 54
                For i = StartIndex To EndIndex
                    GetJctIndexOrValueFromOutFile(Index, i, OutType, TimeStep, GetStep, JctIndex, TempVal)
                    If JctIndex > 0 Then
                        ' DesignFactor is copied without conversion.
                        TempArray(i) = JctObj(JctIndex).DesignFactor
                    Else
                        TempArray(i) = TempVal
                    End If
                Next
            ' Cases 55 to 58 share one pattern. A steady analysis gives flag 3 for every position,
            ' TimeStep 0 gives 0, and otherwise the accumulated value is returned; an in-memory
            ' transient (TimeStep -1) takes the accumulated branch.
            Case 55 'Note from pg. 18: this returns the MASS FLOW ONLY.  ANY OTHER FLUID VALUES DO NOT GET RETURNED FROM THIS SUBROUTINE.
                If ConvertUnits Then UnitConvert = Convert_From_lbm(Units)
                For i = StartIndex To EndIndex
                    GetJctIndexOrValueFromOutFile(Index, i, OutType, TimeStep, GetStep, JctIndex, TempVal)
                    If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then
                        TempArray(i) = GetSpecialOutputFlags(3, False)
                    Else
                        ' A zero is written regardless of whether the source is live or file, even
                        ' though GetJctIndexOrValueFromOutFile was already called for this
                        ' position.
                        If TimeStep = 0 Then  'Zero out the value of the accumulated properties if there is no data available.
                            TempArray(i) = 0.0
                        Else 'Get the value of the accumulated properties at the current time step.
                            If JctIndex > 0 Then
                                If JctObj(JctIndex).OutputMassFlowAcc > GetSpecialOutputFlags(0, True) Then 'Don't convert (or display) special values.
                                    TempArray(i) = JctObj(JctIndex).OutputMassFlowAcc  'Mass only.
                                    TempArray(i) = UnitConvert * TempArray(i)
                                End If
                            Else
                                If TempVal > GetSpecialOutputFlags(0, True) Then 'Don't convert (or display) special values.
                                    TempArray(i) = UnitConvert * TempVal
                                Else
                                    TempArray(i) = TempVal
                                End If
                            End If
                        End If
                    End If
                Next
            ' This is the volume counterpart of case 55: it reads OutputVolFlowAcc and scales by
            ' the Convert_From_Feet_Cubed factor.
            Case 56
                If ConvertUnits Then UnitConvert = Convert_From_Feet_Cubed(Units)
                For i = StartIndex To EndIndex
                    GetJctIndexOrValueFromOutFile(Index, i, OutType, TimeStep, GetStep, JctIndex, TempVal)
                    If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then
                        TempArray(i) = GetSpecialOutputFlags(3, False)
                    Else
                        If TimeStep = 0 Then  'Zero out the value of the accumulated properties if there is no data available.
                            TempArray(i) = 0.0
                        Else 'Get the value of the accumulated properties at the current time step.
                            If JctIndex > 0 Then
                                If JctObj(JctIndex).OutputVolFlowAcc > GetSpecialOutputFlags(0, True) Then 'Don't convert (or display) special values.
                                    TempArray(i) = JctObj(JctIndex).OutputVolFlowAcc
                                    TempArray(i) = UnitConvert * TempArray(i)
                                End If
                            Else
                                If TempVal > GetSpecialOutputFlags(0, True) Then 'Don't convert (or display) special values.
                                    TempArray(i) = UnitConvert * TempVal
                                Else
                                    TempArray(i) = TempVal
                                End If
                            End If
                        End If
                    End If
                Next
            ' Same as case 55, but it reads OutputMassFlowThruAcc.
            Case 57
                If ConvertUnits Then UnitConvert = Convert_From_lbm(Units)
                For i = StartIndex To EndIndex
                    GetJctIndexOrValueFromOutFile(Index, i, OutType, TimeStep, GetStep, JctIndex, TempVal)
                    If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then
                        TempArray(i) = GetSpecialOutputFlags(3, False)
                    Else
                        If TimeStep = 0 Then  'Zero out the value of the accumulated properties if there is no data available.
                            TempArray(i) = 0.0
                        Else 'Get the value of the accumulated properties at the current time step.
                            If JctIndex > 0 Then
                                If JctObj(JctIndex).OutputMassFlowThruAcc > GetSpecialOutputFlags(0, True) Then 'Don't convert (or display) special values.
                                    TempArray(i) = JctObj(JctIndex).OutputMassFlowThruAcc  'Mass only (no specific volume here).
                                    TempArray(i) = UnitConvert * TempArray(i)
                                End If
                            Else
                                If TempVal > GetSpecialOutputFlags(0, True) Then 'Don't convert (or display) special values.
                                    TempArray(i) = UnitConvert * TempVal
                                Else
                                    TempArray(i) = TempVal
                                End If
                            End If
                        End If
                    End If
                Next
            ' Same as case 56, but it reads OutputVolFlowThruAcc.
            Case 58
                If ConvertUnits Then UnitConvert = Convert_From_Feet_Cubed(Units)
                For i = StartIndex To EndIndex
                    GetJctIndexOrValueFromOutFile(Index, i, OutType, TimeStep, GetStep, JctIndex, TempVal)
                    If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then
                        TempArray(i) = GetSpecialOutputFlags(3, False)
                    Else
                        If TimeStep = 0 Then  'Zero out the value of the accumulated properties if there is no data available.
                            TempArray(i) = 0.0
                        Else 'Get the value of the accumulated properties at the current time step.
                            If JctIndex > 0 Then
                                If JctObj(JctIndex).OutputVolFlowThruAcc > GetSpecialOutputFlags(0, True) Then 'Don't convert (or display) special values.
                                    TempArray(i) = JctObj(JctIndex).OutputVolFlowThruAcc
                                    TempArray(i) = UnitConvert * TempArray(i)
                                End If
                            Else
                                If TempVal > GetSpecialOutputFlags(0, True) Then 'Don't convert (or display) special values.
                                    TempArray(i) = UnitConvert * TempVal
                                Else
                                    TempArray(i) = TempVal
                                End If
                            End If
                        End If
                    End If
                Next
            Case 59
                For i = StartIndex To EndIndex
                    GetJctIndexOrValueFromOutFile(Index, i, OutType, TimeStep, GetStep, JctIndex, TempVal)
                    If JctIndex > 0 Then
                        ' Cases 59 to 62 copy status values straight from the junction or file,
                        ' with no conversion and no special-value test.
                        TempArray(i) = JctObj(JctIndex).ModelStatus
                    Else
                        TempArray(i) = TempVal
                    End If
                Next
            Case 60
                For i = StartIndex To EndIndex
                    GetJctIndexOrValueFromOutFile(Index, i, OutType, TimeStep, GetStep, JctIndex, TempVal)
                    If JctIndex > 0 Then
                        TempArray(i) = JctObj(JctIndex).SolutionStatus
                    Else
                        TempArray(i) = TempVal
                    End If
                Next
            Case 61
                For i = StartIndex To EndIndex
                    GetJctIndexOrValueFromOutFile(Index, i, OutType, TimeStep, GetStep, JctIndex, TempVal)
                    If JctIndex > 0 Then
                        TempArray(i) = JctObj(JctIndex).SpecialConditionSolver
                    Else
                        TempArray(i) = TempVal
                    End If
                Next
            Case 62
                For i = StartIndex To EndIndex
                    GetJctIndexOrValueFromOutFile(Index, i, OutType, TimeStep, GetStep, JctIndex, TempVal)
                    If JctIndex > 0 Then
                        TempArray(i) = JctObj(JctIndex).GetJctState()
                    Else
                        TempArray(i) = TempVal
                    End If
                Next
            Case 63
                For i = StartIndex To EndIndex
                    GetJctIndexOrValueFromOutFile(Index, i, OutType, TimeStep, GetStep, JctIndex, TempVal)
                    If JctIndex > 0 Then
                        TempInt = JctObj(JctIndex).JctType
                        If TempInt = 9 Then
                            ' Only type 9 junctions report JControlValve.ValveType; every other
                            ' type gets 0.
                            TempArray(i) = JctObj(JctIndex).JControlValve.ValveType
                        Else
                            TempArray(i) = 0.0
                        End If
                    Else
                        TempArray(i) = TempVal
                    End If

                Next
            Case 64
                For i = StartIndex To EndIndex
                    GetJctIndexOrValueFromOutFile(Index, i, OutType, TimeStep, GetStep, JctIndex, TempVal)
                    If JctIndex > 0 Then
                        ' Ambient pressure at the first elevation; cases 1 and 3 read this same
                        ' OutType from the file for their gage offsets.
                        PValue = GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(JctIndex).JctElevation(1), 0)
                    Else
                        PValue = TempVal
                    End If
                    If ConvertUnits Then
                        TempArray(i) = ConvertPressure(PValue, "", Units, -1) 'Convert inputs for the device.
                    Else
                        TempArray(i) = PValue
                    End If
                Next
            Case 65
                For i = StartIndex To EndIndex
                    GetJctIndexOrValueFromOutFile(Index, i, OutType, TimeStep, GetStep, JctIndex, TempVal)
                    If JctIndex > 0 Then
                        ' Ambient pressure at the second elevation; cases 2 and 4 read this
                        ' OutType from the file for their gage offsets.
                        PValue = GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(JctIndex).JctElevation(2), 0)
                    Else
                        PValue = TempVal
                    End If
                    If ConvertUnits Then
                        TempArray(i) = ConvertPressure(PValue, "", Units, -1) 'Convert inputs for the device.
                    Else
                        TempArray(i) = PValue
                    End If
                Next
            ' Returns an equivalent length from L = K times D divided by f, using the first pipe's
            ' reduced diameter. For example, K of 0.5 with a 0.5 ft diameter and f of 0.02 gives
            ' 12.5 ft before the factor is applied.
            Case 66
                If ConvertUnits Then UnitConvert = Convert_From_Feet(Units)
                For i = StartIndex To EndIndex
                    GetJctIndexOrValueFromOutFile(Index, i, OutType, TimeStep, GetStep, JctIndex, TempVal)
                    If JctIndex > 0 Then
                        PipeIndex = JctObj(JctIndex).PipeIndex(1)
                        ' For a positive first-pipe index, Re_Arrow computes a Reynolds number
                        ' from that pipe's static temperature and pressure at position 0, and
                        ' f_factor turns it into a friction factor stored in FittingLoss.
                        If PipeIndex > 0 Then
                            With PipeObj(PipeIndex)
                                Dim FlowData = .OutputFlowPipe
                                Dim FlowData2 = .OutputFlowPipe
                                TempTStatic = TemperatureStaticInPipe(PipeIndex, 0)
                                TempPressureAbsolute = PressureStaticInPipe(PipeIndex, 0)
                                Dim AbsFalse As Boolean = False
                                Dim UseFlowInDenVelRe As Boolean = False
                                Dim TempDensity As Double = 0.0
                                Dim TempVelocity As Double = 0.0
                                Dim PipeFlow As Double = 0.0
                                Dim Area As Double = 0.0
                                TempReynolds = Re_Arrow(PipeIndex, FlowData2, TempTStatic, TempPressureAbsolute, AbsFalse, UseFlowInDenVelRe,
                                                         TempDensity, TempVelocity, PipeFlow, Area)
                                Dim Laminar As Boolean = False
                                FittingLoss = f_factor(PipeIndex, FlowData, TempReynolds, Laminar, -1, True, -1)
                            End With
                        End If
                        ' Type 9 junctions report flag 3 before any friction-factor arithmetic.
                        If JctObj(JctIndex).JctType = 9 Then
                            TempArray(i) = GetSpecialOutputFlags(3, False)
                        ElseIf JctObj(JctIndex).JctType = 6 Then
                            ' An elbow whose ElbowType is 5 returns the user's LossValueUser2
                            ' scaled directly, with no friction factor involved.
                            If JctObj(JctIndex).JElbow.ElbowType = 5 Then 'only Constant
                                TempArray(i) = JctObj(JctIndex).JElbow.LossValueUser2 * UnitConvert
                            ElseIf JctObj(JctIndex).JElbow.ElbowType = 4 Then 'Resistance Coefficient (737 or Crane A-10)
                                ' A zero friction factor or zero pipe flow gives flag 3, which
                                ' avoids a division by zero in K times D over f.
                                If FittingLoss <> 0.0 And PipeObj(PipeIndex).OutputFlowPipe <> 0.0 Then
                                    TempArray(i) = FinalKFactor(JctIndex, False) * PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaSolverReduced) / FittingLoss * UnitConvert
                                Else
                                    TempArray(i) = GetSpecialOutputFlags(3, False)
                                End If
                            Else
                                'Everything else
                                With PipeObj(PipeIndex)
                                    If FittingLoss <> 0.0 And .OutputFlowPipe <> 0.0 Then
                                        TempArray(i) = JctConstant(JctIndex, 0) * PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaSolverReduced) / FittingLoss * UnitConvert
                                    Else
                                        TempArray(i) = GetSpecialOutputFlags(3, False)
                                    End If
                                End With
                            End If
                        ElseIf JctObj(JctIndex).JctType = 8 Then
                            ' A JValve whose source is equivalent length returns LossValueUser2
                            ' directly; the other sources compute it from JctConstant.
                            If JctObj(JctIndex).JValve.ValveSource = valveSourceEnum.valveSourceEquivLength Then
                                TempArray(i) = JctObj(JctIndex).JValve.LossValueUser2 * UnitConvert
                            Else
                                With PipeObj(PipeIndex)
                                    If FittingLoss <> 0.0 And .OutputFlowPipe <> 0.0 Then
                                        TempArray(i) = JctConstant(JctIndex, 0) * PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaSolverReduced) / FittingLoss * UnitConvert
                                    Else
                                        TempArray(i) = GetSpecialOutputFlags(3, False)
                                    End If
                                End With
                            End If
                        Else
                            ' All remaining types use JctConstant(JctIndex, 0) as K in the same K
                            ' times D over f form.
                            With PipeObj(PipeIndex)
                                If FittingLoss <> 0.0 And .OutputFlowPipe <> 0.0 Then
                                    TempArray(i) = JctConstant(JctIndex, 0) * PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaSolverReduced) / FittingLoss * UnitConvert
                                Else
                                    TempArray(i) = GetSpecialOutputFlags(3, False)
                                End If
                            End With
                        End If
                    Else 'Return all original input values if they are available.
                        ' File values are returned as read, without unit conversion.
                        TempArray(i) = TempVal
                    End If
                Next
            Case Else
                'PUNT, we should not have officially have gotten here
                For i = StartIndex To EndIndex
                    ' Every position in the range gets flag 3, and nothing is read from the file.
                    TempArray(i) = GetSpecialOutputFlags(3, False)
                Next
        End Select
    End Sub

#End Region

End Module
