' Fills TempArray with one pump-summary quantity per row, in the caller's units, taken either from
' the live solution or from values stored in the output file. It first settles TimeStep and
' OutputBool from the analysis type and Index, then picks the row range. For each row,
' GetPumpSumJctIndexOrValueFromOutFile returns either a junction index in CompIndex or a stored
' value in Temp1. When a junction index comes back, the value is computed from JctObj, PipeObj and
' the junction's pump, and closed junctions get a closed flag or zero. Otherwise the stored value
' is scaled. Each output type sets ScaleFactor once before its row loop and applies it to every
' row.
Option Compare Text
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Math
Imports DevExpress.XtraEditors
Imports DevExpress.XtraPrinting
Partial Module SolveMod

#Region "Global Variables to Solve"

	''' <summary>
	''' Writes TempArray(StartTime..StopTime), so the array must reach at least StopTime and its
	''' element 0 is never written. Index selects the rows: a positive Index writes that one row, -1
	''' writes every row of MSPumpSumOutput, and any other value writes rows 1 to NumDataObjs.
	''' RowPumpIndex and the row number are passed unchanged to the lookup routines, which decide
	''' between a junction and a stored value.
	''' </summary>
	Friend Sub GetPumpSumOutputVars(ByRef NumDataObjs As Integer, ByRef RowPumpIndex As Integer(), ByRef TempArray As Double(), ByRef OutType As pumpsumOutputEnum, ByRef Units As String, ByRef Index As Integer, ByRef ViscDataExist As Boolean, Optional ByRef ConvertUnits As Boolean = True, Optional ByVal TimeStep As Integer = -1, Optional ByRef UseOutputFile As Boolean = False)
		'DP is just supply press-return press. That is usually the intuitive definition of DP. That is in all headers.
		'Price is in $
		Dim Temp1 As Double, ScaleFactor As Single
		' Static density at station 2 of the pump's first pipe, used only to turn mass flow into
		' volumetric flow.
		Dim TempRho As Double
		Dim PipeIndex As Integer
		' True when values are to be read from the output file rather than from the in-memory
		' solution. It starts as UseOutputFile and may be overridden below.
		Dim OutputBool As Boolean
		' Junction index set by the lookup call for each row. A value above zero means the row is
		' computed from JctObj, and otherwise Temp1 holds a stored value.
		Dim CompIndex As Integer
		' Selects the inlet (1) or outlet (2) side when an elevation is needed to derive ambient
		' pressure for gauge units.
		Dim StnIndex As Integer
		' StartTime and StopTime are the first and last row numbers written, not times.
		Dim StartTime As Integer
		Dim StopTime As Integer
		Dim Row As Integer
        Dim localPump As CJctPump
        Dim j As Integer
		' Ambient pressure passed to ConvertPressure. It is zero for absolute units and otherwise
		' derived from an elevation.
		Dim ScaleFactor2 As Single
		' Holds DPStatic_Jct so that its value can be tested against the flag threshold before it
		' is used.
		Dim DPBuf As Double
        Dim Temp As Double

		' Starts from the caller's choice and is then adjusted according to the analysis type.
		OutputBool = UseOutputFile
		
		' For steady and waterhammer analyses the caller's TimeStep is always replaced. Only the
		' full-table request (Index = -1) can read the file, at step 0.
		If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Or FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Then
			'If Index is -1 then doing full output file to excel and access it from there.
			'If index is 0 then we are wanting the current solve.
			If Index = -1 Then
				If UseOutputFile Then
					TimeStep = 0
				Else
					TimeStep = -1
				End If
			Else
				' A single row or the current solve always uses in-memory results, even if
				' UseOutputFile was True.
				OutputBool = False
				TimeStep = -1
			End If
		Else
			'Transient Analysis
			If TimeStep = -1 And OutputBool Then
				' In a transient run, when the file is wanted but no step was given, the step
				' currently shown on the output form is used.
				TimeStep = FORMOutput.CurrentStep
			End If
			' Any explicit step of 0 or more forces file reading. For example, TimeStep = 5 with
			' UseOutputFile = False still sets OutputBool to True.
			If TimeStep >= 0 Then
				OutputBool = True
			End If
		End If
		
		' Example: Index = 3 gives rows 3 to 3, and Index = -1 gives 1 to
		' MSPumpSumOutput.NumItems. Index = 0, or any value below -1, gives 1 to NumDataObjs.
		If Index > 0 Then
			StartTime = Index
			StopTime = Index
		ElseIf Index = -1 Then
			StartTime = 1
			StopTime = MSPumpSumOutput.NumItems
		Else
			StartTime = 1
			StopTime = NumDataObjs
		End If

        Dim jct As CJctCommon
        ' Each Case overwrites ScaleFactor only when ConvertUnits is True, so with conversion off
        ' every case multiplies by 1. ScaleFactor is a Single, so conversion factors are held in
        ' single precision.
        If Not ConvertUnits Then
            ScaleFactor = 1
        End If

        ' Every Case follows the same pattern: set the unit factor, loop over the rows, look up
        ' each row, then compute from the junction or scale the stored value.
        Select Case OutType
            'Volumetric Flow and Mass Flow are flow through PUMP. Not system
            Case pumpsumOutputEnum.pumpsumVolumeFlow
                ' The base unit is cubic feet per second, converted to Units.
                If ConvertUnits Then
                    ScaleFactor = CodeBase.UNITS.Convert_From_CFS(Units)
                End If
                For j = StartTime To StopTime
                    ' The lookup returns its results through ByRef: CompIndex (the junction, if
                    ' any) and Temp1 (the stored value when there is no junction).
                    Call GetPumpSumJctIndexOrValueFromOutFile(Index, j, RowPumpIndex, CInteger(OutType, False), TimeStep, OutputBool, CompIndex, Temp1)
                    If CompIndex > 0 Then
                        'Compressor exists and user wants some output
                        If JctObj(CompIndex).SpecialConditionSolver = JunctionSpecialCondition_Closed Or Not String.IsNullOrEmpty(JctObj(CompIndex).JctClosedBy) Then
                            ' A closed solver condition, or any non-empty JctClosedBy, reports
                            ' zero flow here rather than the closed flag used by the efficiency
                            ' and BEP outputs.
                            TempArray(j) = 0
                        Else
                            ' Pump flow is read from the first pipe connected to the junction.
                            PipeIndex = JctObj(CompIndex).PipeIndex(1)
                            ' Zero pipe flow gives zero without any density lookup, which also
                            ' avoids dividing zero by a possibly zero density.
                            If PipeObj(PipeIndex).OutputFlowPipe = 0 Then
                                TempArray(j) = 0
                            Else
                                TempRho = PipeObj(PipeIndex).OutputRhoStatic(2)
                                If TempRho > 0 Then
                                    ' Volumetric flow is mass flow divided by density. Example:
                                    ' OutputFlowPipe = 62.4 and density = 62.4 give 1 cubic foot
                                    ' per second before ScaleFactor.
                                    TempArray(j) = ScaleFactor * PipeObj(PipeIndex).OutputFlowPipe / PipeObj(PipeIndex).OutputRhoStatic(2)
                                Else
                                    ' When the stored density is zero or negative, density is
                                    ' recomputed with SOLVMOD2.rho from the same station's static
                                    ' pressure, temperature and OutputRg.
                                    TempArray(j) = ScaleFactor * PipeObj(PipeIndex).OutputFlowPipe / SOLVMOD2.rho(PipeIndex, PipeObj(PipeIndex).OutputPressureStatic(2), PipeObj(PipeIndex).OutputTemperatureStatic(2), PipeObj(PipeIndex).OutputRg(2), -1)
                                End If
                            End If
                        End If
                    Else
                        'No compressor
                        TempArray(j) = ScaleFactor * Temp1
                    End If
                Next j
            ' OutputFlowPipe is taken as mass flow in lbm/s, so only the unit factor is applied.
            Case pumpsumOutputEnum.pumpsumMassFlow
                If ConvertUnits Then
                    ScaleFactor = CodeBase.UNITS.Convert_from_lbm_s(Units)
                End If
                For j = StartTime To StopTime
                    Call GetPumpSumJctIndexOrValueFromOutFile(Index, j, RowPumpIndex, CInteger(OutType, False), TimeStep, OutputBool, CompIndex, Temp1)
                    If CompIndex > 0 Then
                        If JctObj(CompIndex).SpecialConditionSolver = JunctionSpecialCondition_Closed Or Not String.IsNullOrEmpty(JctObj(CompIndex).JctClosedBy) Then
                            TempArray(j) = 0
                        Else
                            PipeIndex = JctObj(CompIndex).PipeIndex(1)
                            ' For the database sources tested here, with concentration balance on,
                            ' the pipe's concentrations are set first. ScaleFactor is then fetched
                            ' again, so the factor is obtained in this pipe's fluid state rather
                            ' than in the state left by the previous row.
                            If (SystemData.DatabaseSource = mdbConstants.DBSource.DBREFPROP) Or (SystemData.DatabaseSource = mdbConstants.DBSource.DBCoolProp) Then
                                If SolutionData.ConcentrationBalance Then
                                    Call Chempak.AFTSetConcentrations(NumberOfPureFluids, PipeIndex, objtypesEnum.objtypePipe, SolutionData.ConcentrationBalance)
                                    If ConvertUnits Then
                                        ScaleFactor = CodeBase.UNITS.Convert_from_lbm_s(Units)
                                    End If
                                End If
                            ElseIf SystemData.DatabaseSource = mdbConstants.DBSource.DBPETROX And SolutionData.ConcentrationBalance Then
                                ' The same order applies to the other source: update the pipe's
                                ' STP conditions, then fetch the factor again.
                                UpdateSTPConditions(PipeIndex, objtypesEnum.objtypePipe)
                                If ConvertUnits Then
                                    ScaleFactor = CodeBase.UNITS.Convert_from_lbm_s(Units)
                                End If
                            End If
                            ' Uses the possibly refreshed ScaleFactor. Rows whose source branches
                            ' were not taken keep the factor set before the loop.
                            TempArray(j) = ScaleFactor * PipeObj(PipeIndex).OutputFlowPipe
                        End If
                    Else
                        'No compressor
                        TempArray(j) = ScaleFactor * Temp1
                    End If
                Next j
            ' ScaleFactor is used only for stored values. Junction values are converted directly
            ' by ConvertPressure from the default pressure unit.
            Case pumpsumOutputEnum.pumpsumDPo
                'OutType = pumpsumOutputEnum.pumpsumDPo = DP to the pipe outlet. Does not add back in entrance and exit K
                'OutType = pumpsumOutputEnum.pumpsumDP = DP Jct Hydraulic. Does not add back in entrance K.
                If ConvertUnits Then
                    ScaleFactor = CodeBase.UNITS.Convert_From_psid(Units)
                End If
                For j = StartTime To StopTime
                    Call GetPumpSumJctIndexOrValueFromOutFile(Index, j, RowPumpIndex, CInt(OutType), TimeStep, OutputBool, CompIndex, Temp1)
                    If CompIndex > 0 Then
                        jct = JctObj(CompIndex)
                        If jct.SpecialConditionSolver = JunctionSpecialCondition_Closed Then
                            ' A closed junction reports the closed flag, while closure by
                            ' successive substeps reports zero.
                            TempArray(j) = GetSpecialOutputFlags(outputMode_Closed, False)
                        ElseIf jct.SpecialConditionSolver = JunctionSpecialCondition_ClosedBySuccessiveSubSteps Then
                            TempArray(j) = 0
                        ElseIf jct.JPump.IsFixedFlowPump Or jct.JPump.IsControlFlowPump Then
                            ' Fixed-flow and controlled-flow pumps take DP from the junction's
                            ' DP_Jct with its sign flipped, and no pump curve is evaluated.
                            Temp = -DP_Jct(CompIndex)
                            If ConvertUnits Then
                                ' The value is narrowed to Single for ConvertPressure. The empty
                                ' source unit and -1 are passed the same way for every
                                ' junction-based DP in this routine.
                                TempArray(j) = CodeBase.UNITS.ConvertPressure(CSng(Temp), "", Units, -1)
                            Else
                                TempArray(j) = Temp
                            End If
                        Else
                            'Assume just one input into Jct for Delta P
                            PipeIndex = jct.PipeIndex(1)
                            ' DP is evaluated from the compressor curve at the first pipe's flow.
                            ' Its sixth argument is False here and True in the pumpsumDP case,
                            ' which is the only difference between the two calls.
                            Temp = CompressorDP(CompIndex, PipeObj(PipeIndex).OutputFlowPipe, False, -1, False, False, -1)
                            ' Multiplying by the sign of the pipe flow, as returned by
                            ' CommonNumbers.Sign, gives reverse flow a DP of opposite sign.
                            Temp = Temp * CommonNumbers.Sign(PipeObj(PipeIndex).OutputFlowPipe, True)
                            If ConvertUnits Then
                                TempArray(j) = CodeBase.UNITS.ConvertPressure(CSng(Temp), "", Units, -1)
                            Else
                                TempArray(j) = Temp
                            End If
                        End If
                        ' Clears the local reference before the next row reassigns it.
                        jct = Nothing
                    Else
                        'No compressor
                        If Temp1 > GetSpecialOutputFlags(0, True) Then
                            ' Only stored values above the GetSpecialOutputFlags(0, True)
                            ' threshold are scaled. Values at or below it are copied so that flag
                            ' values keep their exact value, and this pattern recurs in every case
                            ' below.
                            TempArray(j) = ScaleFactor * Temp1
                        Else
                            TempArray(j) = Temp1
                        End If
                    End If
                Next j
            Case pumpsumOutputEnum.pumpsumDP
                'OutType = pumpsumOutputEnum.pumpsumDPo = DP to the pipe outlet. Does not add back in entrance and exit K
                'OutType = pumpsumOutputEnum.pumpsumDP = DP Jct Hydraulic. Does not add back in entrance K.
                If ConvertUnits Then
                    ScaleFactor = CodeBase.UNITS.Convert_From_psid(Units)
                End If
                For j = StartTime To StopTime
                    Call GetPumpSumJctIndexOrValueFromOutFile(Index, j, RowPumpIndex, CInteger(OutType, False), TimeStep, OutputBool, CompIndex, Temp1)
                    If CompIndex > 0 Then
                        If JctObj(CompIndex).SpecialConditionSolver = JunctionSpecialCondition_Closed Then
                            TempArray(j) = GetSpecialOutputFlags(outputMode_Closed, False)
                        ElseIf JctObj(CompIndex).SpecialConditionSolver = JunctionSpecialCondition_ClosedBySuccessiveSubSteps Then
                            TempArray(j) = 0
                        ElseIf JctObj(CompIndex).JPump.IsFixedFlowPump Or JctObj(CompIndex).JPump.IsControlFlowPump Then
                            ' For fixed-flow and controlled-flow pumps, the hydraulic DP is the
                            ' static DP with the DP_JctHydro part removed.
                            DPBuf = DPStatic_Jct(CompIndex)
                            If DPBuf > GetSpecialOutputFlags(0, True) Then
                                ' Example: DPBuf = 30 and DP_JctHydro = 5 give Temp = -25 before
                                ' conversion.
                                Temp = -(DPBuf - DP_JctHydro(CompIndex))
                                If ConvertUnits Then
                                    TempArray(j) = CodeBase.UNITS.ConvertPressure(CSng(Temp), "", Units, -1)
                                Else
                                    TempArray(j) = Temp
                                End If
                            Else
                                ' A static DP at or below the flag threshold is passed through
                                ' unconverted.
                                TempArray(j) = DPBuf
                            End If
                        Else
                            'Assume just one input into Jct for Delta P
                            PipeIndex = JctObj(CompIndex).PipeIndex(1)
                            ' Same curve evaluation as the outlet DP, but with the sixth argument
                            ' True.
                            Temp = CompressorDP(CompIndex, PipeObj(PipeIndex).OutputFlowPipe, False, -1, False, True, -1)
                            Temp = Temp * CommonNumbers.Sign(PipeObj(PipeIndex).OutputFlowPipe, True)
                            If ConvertUnits Then
                                TempArray(j) = CodeBase.UNITS.ConvertPressure(CSng(Temp), "", Units, -1)
                            Else
                                TempArray(j) = Temp
                            End If
                        End If
                    Else
                        'No compressor
                        If Temp1 > GetSpecialOutputFlags(0, True) Then
                            TempArray(j) = ScaleFactor * Temp1
                        Else
                            TempArray(j) = Temp1
                        End If
                    End If
                Next j
            ' Head is computed in feet and then scaled to Units.
            Case pumpsumOutputEnum.pumpsumDH
                If ConvertUnits Then
                    ScaleFactor = CodeBase.UNITS.Convert_From_Feet(Units)
                End If
                For j = StartTime To StopTime
                    Call GetPumpSumJctIndexOrValueFromOutFile(Index, j, RowPumpIndex, CInt(OutType), TimeStep, OutputBool, CompIndex, Temp1)
                    If CompIndex > 0 Then
                        If JctObj(CompIndex).SpecialConditionSolver <> JunctionSpecialCondition_Open Then
                            ' Any solver condition other than Open reports the closed flag, so
                            ' only open junctions reach the head calculation.
                            TempArray(j) = GetSpecialOutputFlags(outputMode_Closed, False)
                        ElseIf JctObj(CompIndex).SpecialConditionSolver = JunctionSpecialCondition_ClosedBySuccessiveSubSteps Then
                            TempArray(j) = GetSpecialOutputFlags(outputMode_Closed, False)
                        Else
                            ' Head comes from CalcCompressorHead for the junction.
                            TempArray(j) = ScaleFactor * CalcCompressorHead(CompIndex)
                        End If
                    Else
                        'No compressor
                        If Temp1 > GetSpecialOutputFlags(0, True) Then
                            TempArray(j) = ScaleFactor * Temp1
                        Else
                            TempArray(j) = Temp1
                        End If
                    End If
                Next j
            ' The four efficiency outputs share one loop. OutType tells GetPowerEffValueAt which
            ' efficiency to return.
            Case pumpsumOutputEnum.pumpsumOverallEff, pumpsumOutputEnum.pumpsumPumpEff, pumpsumOutputEnum.pumpsumMotorEff, pumpsumOutputEnum.pumpsumVFDEff
                If ConvertUnits Then
                    ScaleFactor = CodeBase.UNITS.Convert_From_decimal(Units)
                End If
                For j = StartTime To StopTime
                    Call GetPumpSumJctIndexOrValueFromOutFile(Index, j, RowPumpIndex, CInteger(OutType, False), TimeStep, OutputBool, CompIndex, Temp1)
                    If CompIndex > 0 Then
                        PipeIndex = JctObj(CompIndex).PipeIndex(1)
                        localPump = JctObj(CompIndex).JPump
                        ' Efficiency is reported as closed when the solver condition is Closed or
                        ' ClosedBySuccessiveSubSteps, or when any JctClosedBy name is set.
                        If JctObj(CompIndex).SpecialConditionSolver = JunctionSpecialCondition_Closed Or JctObj(CompIndex).SpecialConditionSolver = JunctionSpecialCondition_ClosedBySuccessiveSubSteps Or Not String.IsNullOrEmpty(JctObj(CompIndex).JctClosedBy) Then
                            TempArray(j) = GetSpecialOutputFlags(outputMode_Closed, False)
                        Else
                            ' The three trailing flags passed here are True, whereas the power
                            ' outputs pass False for them.
                            TempArray(j) = localPump.GetPowerEffValueAt(OutType, PipeIndex, ViscDataExist, False, True, True)
                            ' A value returned by GetPowerEffValueAt that is at or below the flag
                            ' threshold keeps its value instead of being scaled.
                            If TempArray(j) > GetSpecialOutputFlags(0, True) Then
                                TempArray(j) = ScaleFactor * TempArray(j)
                            End If
                        End If
                        ' Any negative result, whether computed or scaled, is replaced by the
                        ' closed flag.
                        If TempArray(j) < 0 Then
                            TempArray(j) = GetSpecialOutputFlags(outputMode_Closed, False)
                        End If
                    Else
                        'No compressor.
                        If Temp1 > GetSpecialOutputFlags(0, True) Then
                            TempArray(j) = ScaleFactor * Temp1
                        Else
                            TempArray(j) = Temp1
                        End If
                    End If
                Next j
            ' Speed is a dimensionless fraction, so only the decimal or percent factor applies.
            Case pumpsumOutputEnum.pumpsumSpeed
                If ConvertUnits Then
                    ScaleFactor = CodeBase.UNITS.Convert_From_decimal(Units)
                End If
                For j = StartTime To StopTime
                    Call GetPumpSumJctIndexOrValueFromOutFile(Index, j, RowPumpIndex, CInteger(OutType, False), TimeStep, OutputBool, CompIndex, Temp1)
                    If CompIndex > 0 Then
                        jct = JctObj(CompIndex)
                        If jct.SpecialConditionSolver = JunctionSpecialCondition_Closed Or jct.SpecialConditionSolver = JunctionSpecialCondition_ClosedBySuccessiveSubSteps Then
                            ' A closed junction reports zero speed rather than the closed flag.
                            TempArray(j) = 0
                        Else
                            ' Speed is reported only for the ConstantSpeed pump type, and every
                            ' other pump type gets the closed flag.
                            If jct.JPump.PumpType = PumpSumOutputCalcMode.ConstantSpeed Then
                                TempArray(j) = ScaleFactor * GetPumpSpeed(CompIndex, False)
                            Else
                                TempArray(j) = GetSpecialOutputFlags(outputMode_Closed, False)
                            End If
                        End If
                        jct = Nothing
                    Else
                        'no compressor
                        If Temp1 > GetSpecialOutputFlags(0, True) Then
                            TempArray(j) = ScaleFactor * Temp1
                        Else
                            TempArray(j) = Temp1
                        End If
                    End If
                Next j
            ' The four power outputs share one loop, with a base unit of Btu per second.
            Case pumpsumOutputEnum.pumpsumOverallPower, pumpsumOutputEnum.pumpsumIdealPower, pumpsumOutputEnum.pumpsumShaftPower, pumpsumOutputEnum.pumpsumMotorPower
                If ConvertUnits Then
                    ScaleFactor = CodeBase.UNITS.Convert_From_Btu_p_s(Units)
                End If
                For j = StartTime To StopTime
                    Call GetPumpSumJctIndexOrValueFromOutFile(Index, j, RowPumpIndex, CInteger(OutType, False), TimeStep, OutputBool, CompIndex, Temp1)
                    If CompIndex > 0 Then
                        PipeIndex = JctObj(CompIndex).PipeIndex(1)
                        localPump = JctObj(CompIndex).JPump
                        ' Closure here is judged only by the solver condition. JctClosedBy is not
                        ' consulted for power.
                        If JctObj(CompIndex).SpecialConditionSolver = JunctionSpecialCondition_Closed Or JctObj(CompIndex).SpecialConditionSolver = JunctionSpecialCondition_ClosedBySuccessiveSubSteps Then
                            TempArray(j) = GetSpecialOutputFlags(outputMode_Closed, False)
                        Else
                            TempArray(j) = localPump.GetPowerEffValueAt(OutType, PipeIndex, ViscDataExist, False, False, False)
                            If TempArray(j) > GetSpecialOutputFlags(0, True) Then
                                TempArray(j) = ScaleFactor * TempArray(j)
                            End If
                        End If
                        ' A negative power is replaced by the closed flag, as for efficiency.
                        If TempArray(j) < 0 Then
                            TempArray(j) = GetSpecialOutputFlags(outputMode_Closed, False)
                        End If
                    Else
                        'no compressor
                        If Temp1 > GetSpecialOutputFlags(0, True) Then
                            TempArray(j) = ScaleFactor * Temp1
                        Else
                            TempArray(j) = Temp1
                        End If
                    End If
                Next j
            ' The BEP flow is scaled by the current speed and reported as volumetric flow.
            Case pumpsumOutputEnum.pumpsumBEP
                If ConvertUnits Then
                    ScaleFactor = CodeBase.UNITS.Convert_From_CFS(Units)
                End If
                For j = StartTime To StopTime
                    Call GetPumpSumJctIndexOrValueFromOutFile(Index, j, RowPumpIndex, CInteger(OutType, False), TimeStep, OutputBool, CompIndex, Temp1)
                    If CompIndex > 0 Then
                        PipeIndex = JctObj(CompIndex).PipeIndex(1)
                        jct = JctObj(CompIndex)
                        If jct.SpecialConditionSolver = JunctionSpecialCondition_Closed Or jct.SpecialConditionSolver = JunctionSpecialCondition_ClosedBySuccessiveSubSteps Or Not String.IsNullOrEmpty(jct.JctClosedBy) Then
                            TempArray(j) = GetSpecialOutputFlags(outputMode_Closed, False)
                        Else
                            If jct.JPump.PumpType = PumpSumOutputCalcMode.ConstantSpeed Then
                                localPump = jct.JPump
                                ' The speed fraction scales the pump's BEP flow to the current
                                ' running point.
                                Dim Speed As Single = GetPumpSpeed(CompIndex, False)
                                ' A BEP flow of zero or less means none is defined, so the row
                                ' gets the closed flag.
                                If localPump.BEP_Flow > 0 Then
                                    If localPump.FlowType = FlowEnum.VolumetricFlow Then
                                        ' The BEP flow is converted from the pump's FlowUnits to
                                        ' cubic feet per second and then to Units. Example: Speed
                                        ' 0.9 and BEP_Flow 100 give 90 of the pump's units before
                                        ' conversion. If FlowType matches neither branch,
                                        ' TempArray(j) keeps its earlier content.
                                        TempArray(j) = Speed * localPump.BEP_Flow * CodeBase.UNITS.Convert_To_CFS(localPump.FlowUnits) * ScaleFactor
                                    ElseIf localPump.FlowType = FlowEnum.MassFlow Then
                                        ' A mass BEP is turned into volume by dividing by
                                        ' station-2 density. Example: Speed 1, BEP 62.4 lbm/s and
                                        ' density 62.4 give 1 cubic foot per second before
                                        ' ScaleFactor.
                                        TempArray(j) = Speed * localPump.BEP_Flow / PipeObj(PipeIndex).OutputRhoStatic(2) * CodeBase.UNITS.Convert_To_lbm_s(localPump.FlowUnits) * ScaleFactor
                                    End If
                                Else
                                    TempArray(j) = GetSpecialOutputFlags(outputMode_Closed, False)
                                End If
                            Else
                                TempArray(j) = GetSpecialOutputFlags(outputMode_Closed, False)
                            End If
                        End If
                        ' A negative result, for instance from a negative density, is replaced by
                        ' the closed flag.
                        If TempArray(j) < 0 Then
                            TempArray(j) = GetSpecialOutputFlags(outputMode_Closed, False)
                        End If
                    Else
                        'no compressor
                        If Temp1 > GetSpecialOutputFlags(0, True) Then
                            TempArray(j) = ScaleFactor * Temp1
                        Else
                            TempArray(j) = Temp1
                        End If
                    End If
                Next j
            ' Mirrors the BEP flow case, but reports mass: a volumetric BEP is multiplied by
            ' density instead.
            Case pumpsumOutputEnum.pumpsumBEPMass
                If ConvertUnits Then
                    ScaleFactor = CodeBase.UNITS.Convert_from_lbm_s(Units)
                End If
                For j = StartTime To StopTime
                    Call GetPumpSumJctIndexOrValueFromOutFile(Index, j, RowPumpIndex, CInt(OutType), TimeStep, OutputBool, CompIndex, Temp1)
                    If CompIndex > 0 Then
                        PipeIndex = JctObj(CompIndex).PipeIndex(1)
                        jct = JctObj(CompIndex)
                        If jct.SpecialConditionSolver = JunctionSpecialCondition_Closed Or jct.SpecialConditionSolver = JunctionSpecialCondition_ClosedBySuccessiveSubSteps Or Not String.IsNullOrEmpty(jct.JctClosedBy) Then
                            TempArray(j) = GetSpecialOutputFlags(outputMode_Closed, False)
                        Else
                            If jct.JPump.PumpType = PumpSumOutputCalcMode.ConstantSpeed Then
                                localPump = jct.JPump
                                Dim Speed As Single = GetPumpSpeed(CompIndex, False)
                                If localPump.BEP_Flow > 0 Then
                                    If localPump.FlowType = FlowEnum.VolumetricFlow Then
                                        ' Example: Speed 0.5, BEP 2 cubic feet per second and
                                        ' density 62.4 give 62.4 lbm/s before ScaleFactor.
                                        TempArray(j) = Speed * localPump.BEP_Flow * PipeObj(PipeIndex).OutputRhoStatic(2) * CodeBase.UNITS.Convert_To_CFS(localPump.FlowUnits) * ScaleFactor
                                    ElseIf localPump.FlowType = FlowEnum.MassFlow Then
                                        TempArray(j) = Speed * localPump.BEP_Flow * CodeBase.UNITS.Convert_To_lbm_s(localPump.FlowUnits) * ScaleFactor
                                    End If
                                Else
                                    TempArray(j) = GetSpecialOutputFlags(outputMode_Closed, False)
                                End If
                            Else
                                TempArray(j) = GetSpecialOutputFlags(outputMode_Closed, False)
                            End If
                        End If
                    Else
                        'no compressor
                        If Temp1 > GetSpecialOutputFlags(0, True) Then
                            TempArray(j) = ScaleFactor * Temp1
                        Else
                            TempArray(j) = Temp1
                        End If
                    End If
                Next j
            ' Percent of BEP compares the current flow, referred to full speed, with the pump's
            ' BEP flow.
            Case pumpsumOutputEnum.pumpsumPctBEP
                'Scale factor = 1 = gets percent.
                If ConvertUnits Then
                    ScaleFactor = CodeBase.UNITS.Convert_From_decimal(Units)
                End If
                For j = StartTime To StopTime
                    Call GetPumpSumJctIndexOrValueFromOutFile(Index, j, RowPumpIndex, CInteger(OutType, False), TimeStep, OutputBool, CompIndex, Temp1)
                    If CompIndex > 0 Then
                        PipeIndex = JctObj(CompIndex).PipeIndex(1)
                        jct = JctObj(CompIndex)
                        If jct.SpecialConditionSolver = JunctionSpecialCondition_Closed Or jct.SpecialConditionSolver = JunctionSpecialCondition_ClosedBySuccessiveSubSteps Or Not String.IsNullOrEmpty(jct.JctClosedBy) Then
                            TempArray(j) = GetSpecialOutputFlags(outputMode_Closed, False)
                        Else
                            If jct.JPump.PumpType = PumpSumOutputCalcMode.ConstantSpeed Then
                                localPump = jct.JPump
                                Dim NewFlow As Double
                                Dim Speed As Single = GetPumpSpeed(CompIndex, False)
                                ' The current pipe flow is first expressed in the pump's own
                                ' FlowUnits, so that it can be divided by BEP_Flow without a
                                ' further conversion.
                                Select Case localPump.FlowType
                                    Case FlowEnum.VolumetricFlow
                                        ' A zero density gives zero flow instead of a division by
                                        ' zero.
                                        If PipeObj(PipeIndex).OutputRhoStatic(2) <> 0 Then
                                            NewFlow = PipeObj(PipeIndex).OutputFlowPipe / PipeObj(PipeIndex).OutputRhoStatic(2) * CodeBase.UNITS.Convert_From_CFS(localPump.FlowUnits)
                                        Else
                                            NewFlow = 0
                                        End If
                                    Case FlowEnum.MassFlow
                                        NewFlow = PipeObj(PipeIndex).OutputFlowPipe * CodeBase.UNITS.Convert_from_lbm_s(localPump.FlowUnits)
                                End Select
                                ' Dividing by speed refers the flow to full speed, matching
                                ' BEP_Flow, which the BEP cases multiply by speed. A speed of zero
                                ' or less leaves the flow unchanged.
                                If Speed > 0 Then
                                    NewFlow = NewFlow / Speed
                                End If
                                If localPump.BEP_Flow > 0 Then
                                    ' Example: flow 90, speed 0.9 and BEP 125 give 100 / 125 =
                                    ' 0.8, times ScaleFactor.
                                    TempArray(j) = ScaleFactor * NewFlow / localPump.BEP_Flow
                                Else
                                    TempArray(j) = GetSpecialOutputFlags(outputMode_Closed, False)
                                End If
                            Else
                                TempArray(j) = GetSpecialOutputFlags(outputMode_Closed, False)
                            End If
                        End If
                        ' A negative ratio, which happens with reverse flow, becomes the closed
                        ' flag.
                        If TempArray(j) < 0 Then
                            TempArray(j) = GetSpecialOutputFlags(outputMode_Closed, False)
                        End If
                    Else
                        'no compressor
                        If Temp1 > GetSpecialOutputFlags(0, True) Then
                            TempArray(j) = ScaleFactor * Temp1
                        Else
                            TempArray(j) = Temp1
                        End If
                    End If
                Next j
            ' The accumulated outputs below follow one pattern. A steady analysis reports the
            ' closed flag for every row, step 0 reports zero because nothing has accumulated yet,
            ' and later steps read the pump's running total.
            Case pumpsumOutputEnum.pumpsumVolumeFlowAcc
                If ConvertUnits Then
                    ScaleFactor = CodeBase.UNITS.Convert_From_Feet_Cubed(Units)
                End If
                For j = StartTime To StopTime
                    Call GetPumpSumJctIndexOrValueFromOutFile(Index, j, RowPumpIndex, CInteger(OutType, False), TimeStep, OutputBool, CompIndex, Temp1)
                    If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then
                        TempArray(j) = GetSpecialOutputFlags(outputMode_Closed, False)
                    Else
                        If TimeStep = 0 Then
                            TempArray(j) = 0
                        Else
                            If CompIndex > 0 Then
                                ' The running total is read from the pump object and scaled only
                                ' when it is above the flag threshold.
                                TempArray(j) = JctObj(CompIndex).JPump.OutputVolFlowAcc
                                If TempArray(j) > GetSpecialOutputFlags(0, True) Then
                                    TempArray(j) = ScaleFactor * TempArray(j)
                                End If
                            Else
                                If Temp1 > GetSpecialOutputFlags(0, True) Then TempArray(j) = ScaleFactor * Temp1 Else TempArray(j) = Temp1
                            End If
                        End If
                    End If
                Next j
            ' Accumulated mass, in lbm converted to Units.
            Case pumpsumOutputEnum.pumpsumMassFlowAcc
                If ConvertUnits Then
                    ScaleFactor = CodeBase.UNITS.Convert_From_lbm(Units)
                End If
                For j = StartTime To StopTime
                    Call GetPumpSumJctIndexOrValueFromOutFile(Index, j, RowPumpIndex, CInteger(OutType, False), TimeStep, OutputBool, CompIndex, Temp1)
                    If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then
                        TempArray(j) = GetSpecialOutputFlags(outputMode_Closed, False)
                    Else
                        If TimeStep = 0 Then
                            TempArray(j) = 0
                        Else
                            If CompIndex > 0 Then
                                TempArray(j) = JctObj(CompIndex).JPump.OutputMassFlowAcc
                                If TempArray(j) > GetSpecialOutputFlags(0, True) Then
                                    TempArray(j) = ScaleFactor * TempArray(j)
                                End If
                            Else
                                If Temp1 > GetSpecialOutputFlags(0, True) Then TempArray(j) = ScaleFactor * Temp1 Else TempArray(j) = Temp1
                            End If
                        End If
                    End If
                Next j
            ' Accumulated energy, in kW-hr converted to Units. The same structure holds for the
            ' overall, ideal, shaft and motor totals.
            Case pumpsumOutputEnum.pumpsumOverallPowerAcc
                If ConvertUnits Then
                    ScaleFactor = CodeBase.UNITS.Convert_From_kW_hr(Units)
                End If
                For j = StartTime To StopTime
                    Call GetPumpSumJctIndexOrValueFromOutFile(Index, j, RowPumpIndex, CInteger(OutType, False), TimeStep, OutputBool, CompIndex, Temp1)
                    If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then
                        TempArray(j) = GetSpecialOutputFlags(outputMode_Closed, False)
                    Else
                        If TimeStep = 0 Then
                            TempArray(j) = 0
                        Else
                            If CompIndex > 0 Then
                                TempArray(j) = JctObj(CompIndex).JPump.OutputOverallPowerAcc
                                If TempArray(j) > GetSpecialOutputFlags(0, True) Then
                                    TempArray(j) = ScaleFactor * TempArray(j)
                                End If
                            Else
                                If Temp1 > GetSpecialOutputFlags(0, True) Then TempArray(j) = ScaleFactor * Temp1 Else TempArray(j) = Temp1
                            End If
                        End If
                    End If
                Next j
            ' Accumulated ideal energy. Steady, step-0 and junction handling are the same as for
            ' overall energy.
            Case pumpsumOutputEnum.pumpsumIdealPowerAcc
                If ConvertUnits Then
                    ScaleFactor = CodeBase.UNITS.Convert_From_kW_hr(Units)
                End If
                For j = StartTime To StopTime
                    Call GetPumpSumJctIndexOrValueFromOutFile(Index, j, RowPumpIndex, CInteger(OutType, False), TimeStep, OutputBool, CompIndex, Temp1)
                    If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then
                        TempArray(j) = GetSpecialOutputFlags(outputMode_Closed, False)
                    Else
                        If TimeStep = 0 Then
                            TempArray(j) = 0
                        Else
                            If CompIndex > 0 Then
                                TempArray(j) = JctObj(CompIndex).JPump.OutputIdealPowerAcc
                                If TempArray(j) > GetSpecialOutputFlags(0, True) Then
                                    TempArray(j) = ScaleFactor * TempArray(j)
                                End If
                            Else
                                If Temp1 > GetSpecialOutputFlags(0, True) Then TempArray(j) = ScaleFactor * Temp1 Else TempArray(j) = Temp1
                            End If
                        End If
                    End If
                Next j
            ' Accumulated shaft energy, read from OutputShaftPowerAcc.
            Case pumpsumOutputEnum.pumpsumShaftPowerAcc
                If ConvertUnits Then
                    ScaleFactor = CodeBase.UNITS.Convert_From_kW_hr(Units)
                End If
                For j = StartTime To StopTime
                    Call GetPumpSumJctIndexOrValueFromOutFile(Index, j, RowPumpIndex, CInteger(OutType, False), TimeStep, OutputBool, CompIndex, Temp1)
                    If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then
                        TempArray(j) = GetSpecialOutputFlags(outputMode_Closed, False)
                    Else
                        If TimeStep = 0 Then
                            TempArray(j) = 0
                        Else
                            If CompIndex > 0 Then
                                TempArray(j) = JctObj(CompIndex).JPump.OutputShaftPowerAcc
                                If TempArray(j) > GetSpecialOutputFlags(0, True) Then
                                    TempArray(j) = ScaleFactor * TempArray(j)
                                End If
                            Else
                                If Temp1 > GetSpecialOutputFlags(0, True) Then TempArray(j) = ScaleFactor * Temp1 Else TempArray(j) = Temp1
                            End If
                        End If
                    End If
                Next j
            ' Accumulated motor energy, read from OutputMotorPowerAcc.
            Case pumpsumOutputEnum.pumpsumMotorPowerAcc
                If ConvertUnits Then
                    ScaleFactor = CodeBase.UNITS.Convert_From_kW_hr(Units)
                End If
                For j = StartTime To StopTime
                    Call GetPumpSumJctIndexOrValueFromOutFile(Index, j, RowPumpIndex, CInteger(OutType, False), TimeStep, OutputBool, CompIndex, Temp1)
                    If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then
                        TempArray(j) = GetSpecialOutputFlags(outputMode_Closed, False)
                    Else
                        If TimeStep = 0 Then
                            TempArray(j) = 0
                        Else
                            If CompIndex > 0 Then
                                TempArray(j) = JctObj(CompIndex).JPump.OutputMotorPowerAcc
                                If TempArray(j) > GetSpecialOutputFlags(0, True) Then
                                    TempArray(j) = ScaleFactor * TempArray(j)
                                End If
                            Else
                                If Temp1 > GetSpecialOutputFlags(0, True) Then TempArray(j) = ScaleFactor * Temp1 Else TempArray(j) = Temp1
                            End If
                        End If
                    End If
                Next j
            ' The compression ratio is a dimensionless value, so only the decimal or percent
            ' factor applies.
            Case pumpsumOutputEnum.pumpsumCompRatio
                If ConvertUnits Then
                    ScaleFactor = CodeBase.UNITS.Convert_From_decimal(Units)
                End If
                For j = StartTime To StopTime
                    Call GetPumpSumJctIndexOrValueFromOutFile(Index, j, RowPumpIndex, CInt(OutType), TimeStep, OutputBool, CompIndex, Temp1)
                    If CompIndex > 0 Then
                        PipeIndex = JctObj(CompIndex).PipeIndex(1)
                        jct = JctObj(CompIndex)
                        If jct.SpecialConditionSolver = JunctionSpecialCondition_Closed Or jct.SpecialConditionSolver = JunctionSpecialCondition_ClosedBySuccessiveSubSteps Or Not String.IsNullOrEmpty(jct.JctClosedBy) Then
                            TempArray(j) = GetSpecialOutputFlags(outputMode_Closed, False)
                        Else
                            ' The ratio is stagnation pressure at station 1 of the second pipe
                            ' over stagnation pressure at station 2 of the first pipe. Example:
                            ' 150 / 100 gives 1.5.
                            TempArray(j) = ScaleFactor * PipeObj(jct.PipeIndex(2)).OutputPressureStag(1) / PipeObj(jct.PipeIndex(1)).OutputPressureStag(2)
                        End If
                    Else
                        'no compressor
                        If Temp1 > GetSpecialOutputFlags(0, True) Then
                            TempArray(j) = ScaleFactor * Temp1
                        Else
                            TempArray(j) = Temp1
                        End If
                    End If
                Next j
            Case pumpsumOutputEnum.pumpsumPoly
                'no unit conversion for this one.
                For j = StartTime To StopTime
                    Call GetPumpSumJctIndexOrValueFromOutFile(Index, j, RowPumpIndex, CInt(OutType), TimeStep, OutputBool, CompIndex, Temp1)
                    If CompIndex > 0 Then
                        PipeIndex = JctObj(CompIndex).PipeIndex(1)
                        jct = JctObj(CompIndex)
                        If jct.SpecialConditionSolver = JunctionSpecialCondition_Closed Or jct.SpecialConditionSolver = JunctionSpecialCondition_ClosedBySuccessiveSubSteps Or Not String.IsNullOrEmpty(jct.JctClosedBy) Then
                            TempArray(j) = GetSpecialOutputFlags(outputMode_Closed, False)
                        Else
                            ' The polytropic constant is taken directly from
                            ' SOLVMOD2.CalcCompressorPolytropicConstant without scaling.
                            TempArray(j) = SOLVMOD2.CalcCompressorPolytropicConstant(CompIndex)
                        End If
                    Else
                        'no compressor
                        If Temp1 > GetSpecialOutputFlags(0, True) Then
                            TempArray(j) = Temp1
                        Else
                            TempArray(j) = Temp1
                        End If
                    End If
                Next j
            ' Operating cost is available only for a steady analysis, and a transient run reports
            ' the closed flag for junction rows.
            Case pumpsumOutputEnum.pumpsumEnergyCost
                If ConvertUnits Then
                    ScaleFactor = CodeBase.UNITS.Convert_From_USDollars(Units)
                End If
                For j = StartTime To StopTime
                    Call GetPumpSumJctIndexOrValueFromOutFile(Index, j, RowPumpIndex, CInteger(OutType, False), TimeStep, OutputBool, CompIndex, Temp1)
                    If CompIndex > 0 Then
                        If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then
                            ' Cost comes from the junction's operation cost type, converted from
                            ' US dollars.
                            TempArray(j) = JctObj(CompIndex).GetCostForType(optobjCostTypeEnum.optobjCostTypeOperation) * ScaleFactor
                        Else
                            TempArray(j) = GetSpecialOutputFlags(outputMode_Closed, False)
                        End If
                    Else
                        ' Stored cost is scaled without the flag-threshold test that the other
                        ' cases apply.
                        TempArray(j) = ScaleFactor * Temp1
                    End If
                Next j
            Case pumpsumOutputEnum.pumpsumPStaticIn, pumpsumOutputEnum.pumpsumPStaticOut, pumpsumOutputEnum.pumpsumPStagIn, pumpsumOutputEnum.pumpsumPStagOut
                'no unit conversion here for easier computations
                For j = StartTime To StopTime
                    Call GetPumpSumJctIndexOrValueFromOutFile(Index, j, RowPumpIndex, OutType, TimeStep, OutputBool, CompIndex, Temp1)
                    If CompIndex > 0 Then
                        Select Case OutType
                            ' The InOutJctPress columns 1 to 4 hold static inlet, static outlet,
                            ' stagnation inlet and stagnation outlet. StnIndex records which
                            ' side's elevation applies.
                            Case pumpsumOutputEnum.pumpsumPStaticIn : Temp1 = InOutJctPress(CompIndex, 1) : StnIndex = 1
                            Case pumpsumOutputEnum.pumpsumPStaticOut : Temp1 = InOutJctPress(CompIndex, 2) : StnIndex = 2
                            Case pumpsumOutputEnum.pumpsumPStagIn : Temp1 = InOutJctPress(CompIndex, 3) : StnIndex = 1
                            Case pumpsumOutputEnum.pumpsumPStagOut : Temp1 = InOutJctPress(CompIndex, 4) : StnIndex = 2
                        End Select
                        ' Pressures above the flag threshold are treated as psia and converted.
                        ' Lower values are reported as an error or closed according to
                        ' ModelStatus.
                        If Temp1 > GetSpecialOutputFlags(0, True) Then
                            If ConvertUnits Then
                                If Not CodeBase.UNITS.IsPressAbsolute(Units) Then
                                    ' Gauge units need the ambient pressure at the junction's
                                    ' elevation on that side. Absolute units pass zero.
                                    ScaleFactor2 = GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(CompIndex).JctElevation(StnIndex), 0)
                                Else
                                    ScaleFactor2 = 0
                                End If
                                ' ConvertPressure receives the source unit psia explicitly and the
                                ' ambient pressure, so that it can produce gauge values.
                                TempArray(j) = CodeBase.UNITS.ConvertPressure(CSng(Temp1), "psia", Units, ScaleFactor2)
                            Else
                                TempArray(j) = Temp1
                            End If
                        ElseIf JctObj(CompIndex).ModelStatus >= 8 Then 'Value is either solved (1), failed (>255), or too many back and forth iterations on stations/junctions.
                            TempArray(j) = GetSpecialOutputFlags(outputMode_Error, False)
                        Else
                            TempArray(j) = GetSpecialOutputFlags(outputMode_Closed, False)
                        End If
                    Else
                        'no compressor
                        If Temp1 > GetSpecialOutputFlags(0, True) Then
                            If ConvertUnits Then
                                If Not CodeBase.UNITS.IsPressAbsolute(Units) Then
                                    ' StnIndex is set again because the junction branch that
                                    ' assigns it did not run for this row.
                                    Select Case OutType
                                        Case pumpsumOutputEnum.pumpsumPStaticIn : StnIndex = 1
                                        Case pumpsumOutputEnum.pumpsumPStaticOut : StnIndex = 2
                                        Case pumpsumOutputEnum.pumpsumPStagIn : StnIndex = 1
                                        Case pumpsumOutputEnum.pumpsumPStagOut : StnIndex = 2
                                    End Select
                                    If Index = -1 Then
                                        ' For the full table, the junction output row is found
                                        ' from the pump row's tag and scenario. Otherwise the
                                        ' caller's RowPumpIndex gives it.
                                        Row = MSJctOutput.GetRowFromTag(MSPumpSumOutput.ObjTag(j), MSPumpSumOutput.ScenIndex(j))
                                    Else
                                        Row = RowPumpIndex(j)
                                    End If
                                    ' The inlet or outlet elevation read here is turned into the
                                    ' ambient pressure passed to ConvertPressure as its fourth argument.
                                    If StnIndex = 1 Then
                                        ' This call also rewrites CompIndex, which is not read
                                        ' again for this row.
                                        Call GetJctIndexOrValueFromOutFile(Index, Row, JctInputData.OutputElevIn, TimeStep, OutputBool, CompIndex, ScaleFactor2)
                                    Else
                                        Call GetJctIndexOrValueFromOutFile(Index, Row, JctInputData.OutputElevOut, TimeStep, OutputBool, CompIndex, ScaleFactor2)
                                    End If
                                    ' The elevation held in ScaleFactor2 is replaced by the
                                    ' ambient pressure at that elevation.
                                    ScaleFactor2 = GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, ScaleFactor2, 0)
                                Else
                                    ScaleFactor2 = 0
                                End If
                                TempArray(j) = CodeBase.UNITS.ConvertPressure(CSng(Temp1), "psia", Units, ScaleFactor2)
                            Else
                                TempArray(j) = Temp1
                            End If
                        Else
                            ' Stored values at or below the threshold are copied unconverted.
                            TempArray(j) = Temp1
                        End If
                    End If
                Next j
            ' Any other OutType fills every row in range with the closed flag.
            Case Else
                For j = StartTime To StopTime
                    TempArray(j) = GetSpecialOutputFlags(outputMode_Closed, False)
                Next j
        End Select
    End Sub

#End Region

End Module
