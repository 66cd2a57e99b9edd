' Builds the system curve for a set of pumps or compressors on GraphDataForm. It fixes the flow
' through the listed pumps, steps that flow across the range entered on the form, and solves the
' network at each step. The head rise across the pumps is then combined into one
' pressure-versus-flow point. Whole-junction copies of each pump and each listed control valve are
' taken first, and the live JctObj entries are then altered (pump type, design flow, special
' condition, valve closed type). Both the normal exit and the error path copy those snapshots back
' and solve the model again. A running explanation of the setup, each pump's operating point and
' each plotted point is appended to CurveExplanationString, and the combined data is returned as
' chart series.
Option Strict Off
Option Explicit On

Imports DevExpress.XtraCharts
Imports CodeBase.INCMOD
Imports CodeBase.SolveMod2
Imports CodeBase.PIPMOD
Imports CodeBase.JUNCTION
Imports CodeBase.SPECFUNC
Imports CodeBase.WORKMOD

Partial Friend Class GraphDataForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the series to plot: either the plain system series, or the corrected system series
    ''' plus one series per pump whose correction is included. Both Show arguments are ByVal and are
    ''' reset below from the pump list, so the values passed in do not steer the result. ErrorFlag
    ''' is ByRef and ends True after a solver failure or a trapped runtime error, once the model has
    ''' been restored.
    ''' </summary>
    Friend Function DrawMultiplePumpSystemCurveOnlySystem(ByVal ShowOriginalCurves As Boolean, ByVal ShowCorrectedCurves As Boolean, ByRef ErrorFlag As Boolean) As List(Of Series)
        Dim IndexCtr As Integer
        Dim JCount As Integer
        Dim JctNum() As Integer
        Dim PointCtr As Integer
        Dim NumPts As Integer
        Dim TempS As String
        Dim TempStr As String
        Dim SysSeries As Series
        Dim SysCorrectedSeries As Series
        Dim TotalFlow As Single
        Dim SuctionP() As Single
        Dim SysFlow As Single
        Dim TotalDP As Single
        Dim PumpFlow() As Single
        Dim PumpPressure() As Single
        Dim LoFlow As Single
        Dim HiFlow As Single
        Dim FlowInc As Single
        Dim SysPumpAppliedDP() As Single
        Dim FlowParam As Integer
        Dim ConversionFactor() As Single
        Dim ValveTag As Integer
        Dim SysPressureParameter As Integer
        Dim SysFlowUnits As String
        Dim SysHeadUnits As String
        Dim Flow() As Single
        Dim Pressure() As Single
        Dim TempMax As Single
        Dim SavePFactor(,) As Single
        Dim TempJct() As CJctCommon
        Dim NumConfigs As Integer
        Dim TempPumpConfig() As CPumpConfiguration
        Dim JCtr As Integer
        Dim IncludeCompressible As Boolean
        Dim PumpsInSeries As Boolean
        Dim PumpsInParallel As Boolean
        Dim VC() As CJctCommon
        Dim PCtr As Integer
        Dim DensityP() As Single
        Dim HPValue As Double
        Dim PsiValue As Double
        Dim CompositeCurve As Boolean
        Dim TempPressure As Single
        Dim TempFlow2 As Single
        Dim CorrectedTempPress As Single
        Dim TempPressureRise As Single
        Dim TempDPP() As Single
        Dim TempFlow2CSinglePump As Single
        Dim PumpSpeed() As Single
        Dim PumpStationIndex() As Integer
        Dim PumpIncludedInPlot() As Boolean
        Dim PumpCurveFound() As Boolean
        Dim PumpPercentageCalc() As Single
        Dim CurveExists As Boolean
        Dim CurveRelation As Integer
        Dim TempPump() As Double
        Dim PumpSeriesList As List(Of Series)
        Dim CurrentGraph As GraphForm

        DrawMultiplePumpSystemCurveOnlySystem = New List(Of Series)
        ' GetJctOutputVars writes one value per junction index, so this buffer spans every
        ' junction index; values are read back through JctNum.
        ReDim TempPump(0 To MaxJctIndex)
        IndexCtr = 0

        ' Holds five solver constants per junction index, so each pump's JctConstant values can be
        ' written back before CompressorDP is evaluated in the plotting loop.
        ReDim SavePFactor(0 To MaxJctIndex, 0 To 4)
        ' Every per-pump array below has bounds 0 to NumConfigs but is used 1-based, in the order
        ' of PumpCalcList; slot 0 is never filled.
        NumConfigs = PumpCalcList.Count
        ReDim TempJct(0 To NumConfigs)
        ReDim TempPumpConfig(0 To NumConfigs)
        ReDim Flow(0 To NumConfigs)
        ReDim Pressure(0 To NumConfigs)
        ReDim JctNum(0 To NumConfigs)
        ReDim ConversionFactor(0 To NumConfigs)
        ReDim PumpFlow(0 To NumConfigs)
        ReDim PumpPressure(0 To NumConfigs)
        ReDim SysPumpAppliedDP(0 To NumConfigs)
        ReDim PumpSpeed(0 To NumConfigs)
        ReDim TempDPP(0 To NumConfigs)
        ReDim PumpPercentageCalc(0 To NumConfigs)
        ReDim PumpStationIndex(0 To NumConfigs)
        ReDim SuctionP(0 To NumConfigs)
        ReDim PumpCurveFound(0 To NumConfigs)
        ReDim PumpIncludedInPlot(0 To NumConfigs)
        ReDim DensityP(0 To NumConfigs)
        ' Fixed at True, so every explanation block guarded by this flag appends its text to
        ' CurveExplanationString.
        CompositeCurve = True
        Dim ExplainString As String = ""

        ' Index 1 of the generation method marks the pumps as parallel and every other index as
        ' series; the flow split itself is chosen by the curve type combo below.
        If cmb_PvSGenerationMethod.SelectedIndex = 1 Then   'Parallel pumps
            PumpsInParallel = True
            PumpsInSeries = False
        Else   'Series pumps, Single pump, or Composite pumps
            PumpsInParallel = False
            PumpsInSeries = True
        End If
        If CompositeCurve = True Then
            ExplainString = "Number of Pumps in Composite Curve = " & NumConfigs
            CurveExplanationString = CurveExplanationString & vbCr & ExplainString
            ExplainString = ""
        End If

        ' VC is allocated only when valves are listed. Every loop over VC is bounded by the same
        ' list count, so with no valves those loops never touch it. Like the pump arrays, it is
        ' filled from index 1.
        If chklst_PvSControlValves.AFTList.Count > 0 Then
            ReDim VC(0 To chklst_PvSControlValves.AFTList.Count)
        End If

        ' CurveRelation drives the rest of the method. 1 (parallel) divides the entered flow range
        ' by the pump count, fixes each pump's flow and averages their head rise; 0 (series) fixes
        ' flow only on the first listed pump and sums the head rise.
        If cmb_PvSCurveType.SelectedIndex = 1 Then
            CurveRelation = 1
            If CompositeCurve = True Then
                ExplainString = "Parallel"
            End If
        Else
            CurveRelation = 0
            If CompositeCurve = True Then
                ExplainString = "Series"
            End If
        End If
        If CompositeCurve = True Then
            ExplainString = "Pump Relationship: " & ExplainString
            CurveExplanationString = CurveExplanationString & vbCr & ExplainString
            ExplainString = ""
        End If

        ' Starts from the plain curve on every call. With the feature enabled, a single pump or
        ' the composite item asking for correction switches the whole plot to corrected mode, and
        ' nothing switches it back.
        ShowOriginalCurves = True
        ShowCorrectedCurves = False
        If EnableMisaVoFeatures Then
            For Each pump As GraphMultiPump In PumpCalcList
                If pump.showCorrected = True Then
                    ShowOriginalCurves = False
                    ShowCorrectedCurves = True
                End If
            Next
            If CompositeItem.showCorrected = True Then
                ShowOriginalCurves = False
                ShowCorrectedCurves = True
            End If
        End If

        'Stores the index of the pump junction
        JCount = 0
        ' PumpData is found by each listed pump's junction number.
        For Each Pump As GraphMultiPump In PumpCalcList
            ' JCount becomes the 1-based position of this pump, the index shared by JctNum and
            ' every per-pump array.
            JCount = JCount + 1
            JctNum(JCount) = JctIndexFromTag(Pump.Tag)
            If EnableMisaVoFeatures And ShowCorrectedCurves Then
                PumpStationIndex(JCount) = GetPumpStationIndex(JctNum(JCount))
                PumpIncludedInPlot(JCount) = Pump.showCorrection
            End If
            ' SuctionP keeps the FlowEndOfCurve of the matching pump data entry; a positive value
            ' later raises the number of solved points for corrected curves.
            SuctionP(JCount) = PumpData(GetPumpDataIndexFromJctTag(Pump.Tag)).FlowEndOfCurve
            PumpCurveFound(JCount) = False
            If CompositeCurve = True Then
                If String.IsNullOrEmpty(ExplainString) Then
                    ExplainString = "Pumps included in curve:"
                    CurveExplanationString = CurveExplanationString & vbCr & ExplainString
                End If
                ExplainString = vbTab & JctObj(JctNum(JCount)).NumberAndName(True, 1, True)
                CurveExplanationString = CurveExplanationString & vbCr & ExplainString
            End If
        Next
        If CompositeCurve = True Then
            ExplainString = ""
        End If
        'Set up copies of the master junction data to be used in calculations for pumps

        'Work with the existing open/closed valve status
        CurveExists = PumpCurveExists()

        ' Full copies of each pump junction are taken before anything below alters the live JctObj
        ' entries. Both exit paths copy these back, so they must exist before the first change.
        For IndexCtr = 1 To NumConfigs
            TempJct(IndexCtr) = New CJctCommon
            TempJct(IndexCtr).InitializeJctType((JunctionType.JPump))
            With TempJct(IndexCtr)
                .ThisIsATempObj = True
                .CopyMeFrom(JctObj(JctNum(IndexCtr)), JctCopySubset.EntireJunction)
                TempPumpConfig(IndexCtr) = New CPumpConfiguration
                ' TempPumpConfig holds the copy's current configuration and is released together
                ' with the copy at the end.
                TempPumpConfig(IndexCtr) = .JPump.PumpConfig(.JPump.CurrentConfig)
            End With
        Next
        ' The same snapshot is taken for every listed control valve, checked or not, because the
        ' valve loop further down changes the state of every listed valve.
        For JCtr = 1 To Me.chklst_PvSControlValves.AFTList.Count
            With chklst_PvSControlValves
                ' ValveTag holds the junction index looked up from the list item's value, not the
                ' tag itself.
                ValveTag = JctIndexFromTag(chklst_PvSControlValves.AFTList(JCtr - 1).Value)
                VC(JCtr) = New CJctCommon
                VC(JCtr).InitializeJctType((JunctionType.JControlValve))
                VC(JCtr).ThisIsATempObj = True
                VC(JCtr).CopyMeFrom(JctObj(ValveTag), JctCopySubset.EntireJunction)
            End With
        Next
        ' From here on, runtime errors go to ErrHandler, which reports them and then restores the
        ' snapshots taken above.
        On Error GoTo ErrHandler
        SysFlowUnits = cmb_PvSXUnits.Text
        SysHeadUnits = cmb_PvSYUnits.Text
        ' Both parameters are fixed at 1, so the later Select Case blocks on them always take
        ' their Case 1 branch, the ones commented lbm/s and psi.
        SysPressureParameter = 1
        FlowParam = 1

        'Now set the number of flow increments
        Dim NumDataPoints As String = cmb_PvSDataPoints.Text
        ' The entered data-point count is the number of plotted points, so the increments are one
        ' fewer; entering 21 gives 20 increments and 21 solved points.
        Dim Increments As Integer = CommonNumbers.CInteger(NumDataPoints, False) - 1
        NumPts = Increments

        'Now set the density for each pump at beginning of curve
        For IndexCtr = 1 To NumConfigs
            ' Density is taken in the pipe at each pump's first connection and combined with
            ' gravity and a fixed constant into ConversionFactor. That factor divides the pressure
            ' factor in the ft branch and multiplies the applied dP factor in the psi branch
            ' below.
            DensityP(IndexCtr) = SOLVMOD2.DensityStaticInPipe(JctObj(JctNum(IndexCtr)).PipeIndex(1), 2, -1.0E+20)
            ConversionFactor(IndexCtr) = DensityP(IndexCtr) * COMPDATA.SystemData.Gravity * 0.0069444438888889
            ' Each pump's speed is fetched once here and passed to CompressorDP on every plotted
            ' point.
            PumpSpeed(IndexCtr) = GetPumpSpeedLocal(JctNum(IndexCtr), False)
        Next
        If CompositeCurve = True Then
            ExplainString = "Curves shown as:"
            ExplainString = ExplainString & vbCr & vbTab & JUNCTION.PressureParameterText(SysPressureParameter, 0, 0, False) & " in " & SysHeadUnits & " vs."
            ExplainString = ExplainString & vbCr & vbTab & JUNCTION.FlowParameterText(FlowParam, 0) & " in " & SysFlowUnits
            CurveExplanationString = CurveExplanationString & vbCr & ExplainString
        End If
        'Now set initial and end flowrates
        'Next convert initial and end flowrates into composite system flowrates
        Select Case CurveRelation
            Case 1
                ' For parallel pumps the entered range is composite flow, so each pump is stepped
                ' over its equal share; 3 pumps and 0 to 300 give 0 to 100 per pump. The flow is
                ' multiplied back by NumConfigs when points are stored.
                LoFlow = (CommonNumbers.CSingle(txt_PvSFlowStart.Text, False, False)) / NumConfigs
                HiFlow = (CommonNumbers.CSingle(txt_PvSFlowEnd.Text, False, False)) / NumConfigs
            ' For series pumps the same flow passes each pump, so the entered range is used as is.
            Case 0
                LoFlow = (CommonNumbers.CSingle(txt_PvSFlowStart.Text, False, False))
                HiFlow = (CommonNumbers.CSingle(txt_PvSFlowEnd.Text, False, False))
        End Select

        'System flowrate increment
        FlowInc = (HiFlow - LoFlow) / Increments
        'Initial flow of 0 makes the pump curve generate an error, so notch it slightly up
        If LoFlow = 0 Then
            ' Example: 0 to 100 with 20 increments gives FlowInc 5. Without the feature LoFlow
            ' becomes 5; with it LoFlow becomes 100 times 0.0001, i.e. 0.01. FlowInc is not
            ' recomputed, so every point moves up by that same offset.
            If EnableMisaVoFeatures = False Then
                LoFlow = FlowInc
            Else
                LoFlow = HiFlow * 0.0001
            End If
        End If

        'Set the junction design parameter values for each pump for given flowrate
        For IndexCtr = 1 To NumConfigs
            ' PumpFlow and PumpPressure are per-unit factors for each pump, taken from the
            ' displayed flow and head units. They scale the flow passed to CompressorDP and the
            ' head rise it returns when compressible pumps are rechecked.
            With TempJct(IndexCtr).JPump
                Select Case FlowParam
                    Case 0 'CFS
                        'Now need to convert composite flowrate to individual flowrates
                        PumpFlow(IndexCtr) = UNITS.Convert_To_CFS(cmb_PvSXUnits.Text) * DensityP(IndexCtr)
                    Case 1 'lbm/s
                        PumpFlow(IndexCtr) = UNITS.Convert_To_lbm_s(cmb_PvSXUnits.Text)
                End Select
                Select Case SysPressureParameter
                    Case 0 'ft
                        PumpPressure(IndexCtr) = UNITS.Convert_From_Feet(cmb_PvSYUnits.Text) / ConversionFactor(IndexCtr)
                        SysPumpAppliedDP(IndexCtr) = UNITS.Convert_From_Feet(cmb_PvSYUnits.Text)
                    Case 1 'psia
                        PumpPressure(IndexCtr) = UNITS.ConvertPressure(1, "", cmb_PvSYUnits.Text, -1)
                        SysPumpAppliedDP(IndexCtr) = UNITS.ConvertPressure(1, "", cmb_PvSYUnits.Text, -1) * ConversionFactor(IndexCtr)
                End Select
            End With
        Next

        ' Before the pumps are fixed, each pump's current operating flow and pressure are read
        ' from the last solved results. Each pump's share of the listed pumps' total flow is also
        ' recorded, and that share is used again when extra points are added for corrected curves.
        If CompositeCurve = True Then
            ExplainString = "Operating point for each pump:"
            JCount = 0
            For Each Pump As GraphMultiPump In PumpCalcList
                JCount += 1
                ExplainString += vbCr & vbTab & JctObj(JctNum(JCount)).NumberAndName(True, 1, True)

                Select Case FlowParam
                    Case 0
                        ' The output code follows FlowParam and fills TempPump for all junctions
                        ' in SysFlowUnits; only the listed pumps' entries are used.
                        SolveMod.GetJctOutputVars(TempPump, 30, SysFlowUnits, 0, True, -1, False, 3)
                    Case 1
                        SolveMod.GetJctOutputVars(TempPump, 29, SysFlowUnits, 0, True, -1, False, 3)
                End Select
                HPValue = TempPump(JctNum(JCount))
                ' Each pump's share of the listed pumps' summed flow, e.g. 30 and 10 give 0.75 and 0.25.
                TotalFlow = 0
                For PCtr = 1 To NumConfigs
                    TotalFlow += TempPump(JctNum(PCtr))
                Next
                PumpPercentageCalc(JCount) = HPValue / TotalFlow
                ExplainString = ExplainString & vbTab & CommonNumbers.FormattedNumber(HPValue, HPValue, HPValue, -1) & " " & SysFlowUnits
                Select Case SysPressureParameter
                    Case 1
                        SolveMod.GetJctOutputVars(TempPump, 6, SysHeadUnits, 0, True, -1, False, 3)
                    Case 0
                        SolveMod.GetJctOutputVars(TempPump, 11, SysHeadUnits, 0, True, -1, False, 3)
                End Select
                ' The pump table value is negated before it is shown; the per-point loop applies
                ' the same sign change when it sums head rise.
                PsiValue = -TempPump(JctNum(JCount)) 'Value from Pump Output Table  Pressure out of the pump
                ExplainString = ExplainString & vbTab & CommonNumbers.FormattedNumber(PsiValue, PsiValue, PsiValue, -1) & " " & SysHeadUnits
                HPValue = PumpPercentageCalc(JCount) * 100
                ExplainString = ExplainString & vbTab & "Percent of total flow = " & CommonNumbers.FormattedNumber(HPValue, HPValue, HPValue, -1)
                CurveExplanationString = CurveExplanationString & vbCr & ExplainString
            Next
            CurveExplanationString += vbCr
        End If

        'Set each pump to fixed flow, but store initial pump configuration values and control status
        'and already determined valve statuses
        IncludeCompressible = False
        ' For parallel pumps, every pump's five solver constants are saved, then the pump is
        ' switched to pump type 2 with its design flow taken in the displayed flow units. Any pump
        ' with a positive CompressorBaseDensity sets IncludeCompressible, which together with
        ' CurveExists enables the compressor recheck after each solve.
        If CurveRelation = 1 Then
            For PCtr = 1 To NumConfigs
                For IndexCtr = 0 To 4
                    SavePFactor(JctNum(PCtr), IndexCtr) = SolveMod.JctConstant(JctNum(PCtr), IndexCtr)
                Next
                If JctObj(JctNum(PCtr)).JPump.CompressorBaseDensity > 0 Then
                    IncludeCompressible = True
                End If
                JctObj(JctNum(PCtr)).JPump.PumpType = 2
                JctObj(JctNum(PCtr)).JPump.DesignFlowHeadUnits = SysFlowUnits
            Next
        Else
            ' For series pumps, only the first listed pump is given pump type 2 and the displayed
            ' flow units; every later pump gets SpecialCondition 2 instead. IncludeCompressible
            ' stays False on this path, so the compressor recheck never runs for series curves.
            PCtr = 1
            With JctObj(JctNum(PCtr)).JPump
                .PumpType = 2
                .DesignFlowHeadUnits = SysFlowUnits
            End With
            For PCtr = 2 To NumConfigs
                With JctObj(JctNum(PCtr))
                    .SpecialCondition = 2
                End With
            Next
        End If
        If CompositeCurve = True Then
            CurveExplanationString = CurveExplanationString & vbCr
            'Don't print an immense amount of information in the composite curve
            ExplainString = "PLOTTING SYSTEM CURVE"
            CurveExplanationString = CurveExplanationString & vbCr & ExplainString
            'Note to users in output summary that this is not a system curve.
            CurveExplanationString = CurveExplanationString & vbCr
            ExplainString = "Note that all pumps below are set to Fixed Flows at the flow rates reported below."
            CurveExplanationString = CurveExplanationString & vbCr & ExplainString
            ExplainString = "The resulting Head Rise across each pump at the Fixed Flow is also reported below."
            CurveExplanationString = CurveExplanationString & vbCr & ExplainString
            ExplainString = "The Head Rise across each pump equals the system curve Head Loss at that flowrate through that pump."
            CurveExplanationString = CurveExplanationString & vbCr & ExplainString
            ExplainString = "The Head Loss values are averaged together to obtain the system curve "
            CurveExplanationString = CurveExplanationString & vbCr & ExplainString
            CurveExplanationString = CurveExplanationString & vbCr
        End If
        'Set the state of each selected control valve
        For JCtr = 1 To Me.chklst_PvSControlValves.AFTList.Count
            With chklst_PvSControlValves
                ValveTag = JctIndexFromTag(chklst_PvSControlValves.AFTList(JCtr - 1).Value)
                ' A checked valve is set to ClosedType 0 with SpecialCondition 2 and described as
                ' not controlling and fully open. An unchecked valve gets ClosedType 2 and is
                ' described as controlling in the Never Fail state. Both changes are undone by the
                ' snapshot copy at the end.
                If .GetItemChecked(JCtr - 1) = True Then
                    With JctObj(ValveTag)
                        .JControlValve.ClosedType = 0
                        .SpecialCondition = 2
                    End With
                    If CompositeCurve = True Then
                        ExplainString = "Control valve " & JctObj(ValveTag).NumberAndName(True, 1, True)
                        ExplainString += " treated as not controlling and in Full Open state."
                        CurveExplanationString = CurveExplanationString & vbCr & ExplainString
                    End If
                Else
                    With JctObj(ValveTag)
                        .JControlValve.ClosedType = 2
                    End With
                    If CompositeCurve = True Then
                        ExplainString = "Control valve " & JctObj(ValveTag).NumberAndName(True, 1, True)
                        ExplainString += " treated as controlling and in Never Fail state (will add pressure if necessary)."
                        CurveExplanationString = CurveExplanationString & vbCr & ExplainString
                    End If
                End If
            End With
        Next

        'Add sufficient points to represent corrected data
        NumPts = Increments
        ' NumPts starts at the requested increment count and can only grow here. The extra points
        ' are solved but not graphed, because the plotting step takes only the first Increments +
        ' 1 points.
        TempMax = 0
        If EnableMisaVoFeatures And ShowCorrectedCurves = True Then
            'Set maximum flow on curve to highest additional flow point
            For PCtr = 1 To NumConfigs
                If (SuctionP(PCtr)) > 0 Then
                    Dim CheckPointCtr As Integer
                    ' Number of points needed to reach this pump's FlowEndOfCurve at composite
                    ' scale. Example: FlowEndOfCurve 150, one parallel pump, share 0.5, two pumps,
                    ' LoFlow 0.01 and FlowInc 5 give 150 / 1 = 150, then (150 - 0.01) / 5 + 1 =
                    ' 30.998. Stored in an Integer this becomes 31, raising NumPts from 20 to 31.
                    CheckPointCtr = ((SuctionP(PCtr) * JctObj(JctNum(PCtr)).JPump.NumberParallelPumps / (PumpPercentageCalc(PCtr) * NumConfigs)) - LoFlow) / FlowInc + 1
                    If CheckPointCtr > NumPts Then
                        NumPts = CheckPointCtr
                    End If
                    ' TempMax tracks the largest positive FlowEndOfCurve among the listed pumps.
                    If (TempMax < SuctionP(PCtr)) Then
                        TempMax = SuctionP(PCtr)
                    End If
                End If

            Next

        End If

        'Put up wait dialogs
        TempS = "Please wait. Generating compressor/fan curve vs. system curve. "
        ' TempS is kept as the prefix of every per-point status message below and is cleared once
        ' plotting is done.
        Graph.FormGraphCancel.DisplayStatus(TempS, True)

        'Create the system series and one series per pump
        SysSeries = FORMGraph.GraphSeriesSwiftNew()
        ' One series per listed pump is created up front, so PumpSeriesList(PCtr - 1) lines up
        ' with pump PCtr when the legend entries are set at the end.
        SysCorrectedSeries = FORMGraph.GraphSeriesSwiftNew()
        PumpSeriesList = New List(Of Series)
        For i As Integer = 1 To NumConfigs
            PumpSeriesList.Add(FORMGraph.GraphSeriesSwiftNew())
        Next

        'Setup pump station dP arrays
        If EnableMisaVoFeatures And ShowCorrectedCurves = True Then
            ' Each pump station gets arrays sized for NumPts + 1 points, matching the number of
            ' solver passes below, and a piping dP data set that starts at the origin.
            For Each plantStation As PumpStationClass In PumpStationInfo
                With plantStation
                    .NumFlowPoints = NumPts + 1
                    ReDim .FlowPoint(NumPts + 1)
                    ReDim .PipingdH(NumPts + 1)
                    ReDim .dEGL(NumPts + 1)
                    ReDim .PumpdH(NumPts + 1)
                    ReDim .SystemdH(NumPts + 1)
                    .PumpStationPipingdP = New CRawDataSet
                    .PumpStationPipingdP.AddXYData(0, 0, 1, 0, False)
                End With
            Next
        End If
        ' One solver pass runs per point. Points 1 to Increments + 1 form the plotted curve; any
        ' points beyond that come from the corrected-curve extension above.
        For PointCtr = 1 To NumPts + 1
            ' Flow for this point; LoFlow 0.01 and FlowInc 5 give 0.01, 5.01, 10.01 and so on.
            SysFlow = LoFlow + (FlowInc * (PointCtr - 1))
            Select Case CurveRelation
                'For pumps in parallel, flowrate is distributed equally among all parallel pumps
                Case 1
                    ' Each pump's fixed flow is the per-pump flow divided by its own
                    ' NumberParallelPumps, so a junction standing for two identical pumps gets
                    ' half.
                    For PCtr = 1 To NumConfigs
                        JctObj(JctNum(PCtr)).JPump.DesignFlowHead = SysFlow / JctObj(JctNum(PCtr)).JPump.NumberParallelPumps
                    Next
                Case 0
                    'DesignFlowHead of first pump is the total system flow
                    Dim SinglePump As Integer = 1
                    ' In series only the first pump's fixed flow is set. When that junction stands
                    ' for several pumps (NumPumps > 1), the flow is divided among them.
                    With JctObj(JctNum(SinglePump))
                        If .JPump.NumPumps > 1 Then
                            .JPump.DesignFlowHead = SysFlow / JctObj(JctNum(SinglePump)).JPump.NumPumps
                        Else
                            .JPump.DesignFlowHead = SysFlow
                        End If
                    End With
            End Select

            TempStr = " Compressor/Fan vs. System Curve, Plot Point # = " & CommonStrings.ToSTR(PointCtr) & ", Flow = " & CommonStrings.ToSTR(SysFlow) & " " & cmb_PvSXUnits.Text

            Graph.FormGraphCancel.DisplayStatus(TempS & " Point " & CommonStrings.ToSTR(PointCtr) & " of " & CommonStrings.ToSTR(NumPts + 1) & ", Flow = " & CommonStrings.ToSTR(SysFlow) & " " & cmb_PvSXUnits.Text & " .", True)
            ' Lets the status dialog repaint before the solver holds the thread for this point.
            Application.DoEvents()

            'run model
            Call SolveMod.RunSolver(SolveMod.runsolverEnum.runsolverGraph, ErrorFlag, TempStr)
            'prevent a crash if you've lost your network...
            If ErrorFlag Then GoTo ErrHandler2

            If (ErrorFlag = False) Then
                TotalFlow = 0
                TotalDP = 0
                ' Head rise across each pump for this point is read from the solved results in
                ' SysHeadUnits and summed with its sign reversed, the same convention used in the
                ' operating-point report.
                For PCtr = 1 To NumConfigs
                    Select Case SysPressureParameter
                        Case 1
                            'psi
                            SolveMod.GetJctOutputVars(TempPump, 6, SysHeadUnits, 0, True, -1, False, 3)
                        Case 0
                            'ft
                            SolveMod.GetJctOutputVars(TempPump, 11, SysHeadUnits, 0, True, -1, False, 3)
                    End Select
                    TotalDP = TotalDP - TempPump(JctNum(PCtr))
                Next
                CurrentGraph = FORMGraph
                Select Case CurveRelation
                    Case 1
                        ' For parallel pumps the composite point is the per-pump flow times the
                        ' pump count against the average head rise; 3 pumps at 100 each with rises
                        ' summing to 150 give the point (300, 50).
                        TempPressure = TotalDP / NumConfigs
                        TempFlow2 = SysFlow * NumConfigs
                        If CompositeCurve = True Then
                            HPValue = SysFlow * NumConfigs
                            PsiValue = TotalDP / NumConfigs
                        End If
                    Case 0
                        ' For series pumps the head rises add up along the path, and the stepped
                        ' flow is already the system flow.
                        TempPressure = TotalDP
                        If ShowCorrectedCurves = True Then
                            CorrectedTempPress = TotalFlow
                        End If
                        TempFlow2 = SysFlow
                        If CompositeCurve = True Then
                            HPValue = SysFlow
                            PsiValue = TotalDP
                        End If
                End Select
                ' Only the requested points reach the graph and the explanation; extra points from
                ' the corrected-curve extension are skipped here.
                If PointCtr <= Increments + 1 Then
                    FORMGraph.GraphSeriesAddPoint(SysSeries, TempFlow2, TempPressure, True)
                    If ShowCorrectedCurves = True Then
                        FORMGraph.GraphSeriesAddPoint(SysCorrectedSeries, TempFlow2, CorrectedTempPress, True)
                    End If
                    If CompositeCurve = True Then
                        ExplainString = "Graphed Data Point #" & PointCtr & " Composite System Flow = " & CommonNumbers.FormattedNumber(HPValue, HPValue, HPValue, -1)
                        ExplainString = ExplainString & vbCr & "Graphed Data Point #" & PointCtr & " Composite System Pressure/Head = " & CommonNumbers.FormattedNumber(PsiValue, PsiValue, PsiValue, -1) & " " & SysHeadUnits
                        CurveExplanationString = CurveExplanationString & vbCr & ExplainString
                        If ShowCorrectedCurves = True Then
                            ExplainString = "  Corrected Data Point #" & PointCtr & " Composite System Pressure/Head = " & CommonNumbers.FormattedNumber(CorrectedTempPress, CorrectedTempPress, CorrectedTempPress, -1) & " " & SysHeadUnits
                            CurveExplanationString = CurveExplanationString & vbCr & ExplainString
                            ExplainString = "  (Avg pump correction Pressure/Head = " & CommonNumbers.FormattedNumber(TempPressureRise, TempPressureRise, TempPressureRise, -1) & " " & SysHeadUnits
                            ExplainString = ExplainString & " at flow = " & CommonNumbers.FormattedNumber(TempFlow2CSinglePump, TempFlow2CSinglePump, TempFlow2CSinglePump, -1) & " " & SysFlowUnits & ")"
                            CurveExplanationString = CurveExplanationString & vbCr & ExplainString
                        End If
                        CurveExplanationString = CurveExplanationString & vbCr
                    End If
                End If

                ' For compressible pumps in a parallel curve, each pump is briefly set back to
                ' pump type 0 with its saved solver constants, so CompressorDP can evaluate its
                ' curve at this flow. The flow is converted by PumpFlow and the result scaled by
                ' PumpPressure, and each pump returns to type 2 before the next solve.
                If CurveExists = True And IncludeCompressible = True Then
                    TotalDP = 0
                    For PCtr = 1 To NumConfigs
                        JctObj(JctNum(PCtr)).JPump.PumpType = 0
                        For IndexCtr = 0 To 4
                            SolveMod.JctConstant(JctNum(PCtr), IndexCtr) = SavePFactor(JctNum(PCtr), IndexCtr)
                        Next
                        'Determine the new head rise
                        TempDPP(PCtr) = SOLVMOD2.CompressorDP(JctNum(PCtr), SysFlow * PumpFlow(PCtr), True, PumpSpeed(PCtr), False, False, DensityP(PCtr)) * PumpPressure(PCtr)
                        'No negative values due to any unforeseen issues.  This can occur with the minimum density
                        If TempDPP(PCtr) < 0.0 Then
                            ' Negative head rises are clamped to zero before they are added to the
                            ' total.
                            TempDPP(PCtr) = 0.0
                        End If
                        'Composite total of all pumps in pump series
                        TotalDP = TotalDP + TempDPP(PCtr)
                        JctObj(JctNum(PCtr)).JPump.PumpType = 2
                    Next
                    'System point
                    Select Case CurveRelation
                        Case 1
                            ' Parallel totals are averaged over the pump count, matching the
                            ' averaging of the solved head rise above; series totals are kept as
                            ' summed.
                            TotalDP = TotalDP / NumConfigs
                        Case 0
                            TotalDP = TotalDP
                    End Select
                    TempPressure = TotalDP
                End If
                CurrentGraph = Nothing
            End If
        Next

        'Draw system XY curve first
        If ShowOriginalCurves And Not ShowCorrectedCurves Then
            ' The plain system series is returned only when no correction was requested.
            SysSeries.LegendText = "System"
            DrawMultiplePumpSystemCurveOnlySystem.Add(SysSeries)
        End If

        ' Corrected mode returns the corrected system series first, then the series of each pump
        ' whose showCorrection flag was recorded, in list order.
        If ShowCorrectedCurves Then
            SysCorrectedSeries.LegendText = "System:Corrected"
            DrawMultiplePumpSystemCurveOnlySystem.Add(SysCorrectedSeries)
            'Add pump station pressure rise curves
            For PCtr = 1 To NumConfigs
                If PumpIncludedInPlot(PCtr) Then
                    With PumpSeriesList(PCtr - 1)
                        .LegendText = JctObj(JctNum(PCtr)).Number.ToString & ":PumpCorrection"
                    End With
                    DrawMultiplePumpSystemCurveOnlySystem.Add(PumpSeriesList(PCtr - 1))
                End If
            Next
        End If

        ' Clears the status text now that every point has been solved.
        TempS = ""
        Graph.FormGraphCancel.DisplayStatus(TempS, True)
        ' Error trapping is turned off for the restore, so a failure while copying back is not
        ' routed into the handlers.
        On Error GoTo 0

        'Put back master junction data
        For PCtr = 1 To NumConfigs
            ' Each pump's snapshot is copied back over the live junction, undoing the pump type,
            ' fixed flow, units and special condition changes made above; the copy is then
            ' dropped.
            JctObj(JctNum(PCtr)).CopyMeFrom(TempJct(PCtr), JctCopySubset.EntireJunction)
            TempJct(PCtr) = Nothing
            TempPumpConfig(PCtr) = Nothing
        Next
        With chklst_PvSControlValves
            For PCtr = 0 To .AFTList.Count - 1
                ValveTag = JctIndexFromTag(chklst_PvSControlValves.AFTList(PCtr).Value)
                ' VC is filled from index 1 while the checked list is 0-based, hence PCtr + 1.
                JctObj(ValveTag).CopyMeFrom(VC(PCtr + 1), JctCopySubset.EntireJunction)
                VC(PCtr + 1) = Nothing
            Next
        End With

        'pick up any status changes associated with this thing
        Call SolveMod.SetModelStatus(True, False, True)
        ' Status flags and leg status are rebuilt from the restored junctions before the final
        ' solve.
        Call SolveMod.DetermineLegStatus(False)

        'OK now recalculate the model
        TempStr = ""
        ' Re-solves the restored model so the stored results match it again, then unarchives the
        ' output and sorts it with SortOutputByTag.
        Call SolveMod.RunSolver(SolveMod.runsolverEnum.runsolverGraph, ErrorFlag, TempStr)
        COMPDATA.ScenarioMgr.UnarchiveOutput(1, False)
        SolveMod.SortOutputByTag()

        Graph.FormGraphCancel.DisplayStatus("", True)

        ' Normal exit; the code below is reached only through the error paths.
        Exit Function

' Reached when a solve fails during plotting, or after ErrHandler. It performs the same restore as
' the normal path, but rebuilds the internal junction arrays instead of the status flags before
' re-solving.
ErrHandler2:
        On Error GoTo 0
        Graph.FormGraphCancel.DisplayStatus("", True)

        'Put back master junction data
        For PCtr = 1 To NumConfigs
            JctObj(JctNum(PCtr)).CopyMeFrom(TempJct(PCtr), JctCopySubset.EntireJunction)
            TempJct(PCtr) = Nothing
            TempPumpConfig(PCtr) = Nothing
        Next
        With chklst_PvSControlValves
            For PCtr = 0 To .AFTList.Count - 1
                ValveTag = JctIndexFromTag(chklst_PvSControlValves.AFTList(PCtr).Value)
                JctObj(ValveTag).CopyMeFrom(VC(PCtr + 1), JctCopySubset.EntireJunction)
                VC(PCtr + 1) = Nothing
            Next
        End With

        'Calculate the regular model again
        Call SolveMod.SetupBasicInternalJctArrays()
        TempStr = ""
        Call SolveMod.RunSolver(SolveMod.runsolverEnum.runsolverGraph, ErrorFlag, TempStr)
        COMPDATA.ScenarioMgr.UnarchiveOutput(1, False)
        SolveMod.SortOutputByTag()
        ' Set after the recovery solve, which writes the same ByRef variable, so the caller sees
        ' the failure whatever that solve reports.
        ErrorFlag = True
        Exit Function

' Flags and reports the runtime error; Resume then clears the error state and continues at the
' restore block.
ErrHandler:
        ErrorFlag = True
        MsgBoxtoErrorMsg(Err.Description, MsgBoxStyle.Exclamation, AFTAppName)
        Resume ErrHandler2
    End Function

End Class
