' Turns solved pipe results into one output value per pipe, written into TempArray at that pipe's
' index, either for a single pipe (Index > 0) or for pipes 1 to MaxPipeIndex. GetPipeHTOutputVars
' reads wall heat-transfer results. It maps OutType to a column and a row of
' PipeWallHT.TempProfile through HTResistanceOrder. It then returns a converted temperature or a
' wall conductivity at an averaged temperature, or hands heat flux and heat rate to
' GetPipeOutputVars. GetPipeOutputVarsSpecial scans each pipe's InternalPipeResults sections for
' extreme velocity, volumetric flow, Reynolds number or Mach number, or takes the lower of two
' pressures from MaxMinPipePress, writing the codes from GetSpecialOutputFlags(3, False) or (4,
' False) where no value can be produced.
Option Compare Text
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Partial Module SolveMod

    ''' <summary>
    ''' TempArray must be dimensioned to at least the highest pipe index visited, and PipeObj must
    ''' hold solved pipes for that range.
    ''' </summary>
    Friend Sub GetPipeHTOutputVars(ByRef TempArray() As Double, ByRef OutType As Integer, ByRef Units As String, ByRef Index As Integer)

        Dim PipeCount As Integer
        ' HTResistanceNum picks the TempProfile column and how solver failures are judged. 0 reads
        ' column 0 and rejects heat-transfer failures, -2 reads the pipe's NumSections column and
        ' rejects non-converged runs, and -1 means OutType is not handled here.
        Dim HTResistanceNum As Integer
        Dim RegionIndex As Integer
        ' SectionIndex is the TempProfile row to read; -1 marks that no value exists for this
        ' pipe.
        Dim SectionIndex As Integer
        Dim AvgValue As Double
        Dim ElementValue As Double
        Dim Bound1 As Integer
        Dim Temp As Double
        Dim Point1 As Double
        Dim j As Integer

        'Only allows for one main rectangular part right now

        If Index > 0 Then
            PipeCount = Index
            Bound1 = Index
        Else
            PipeCount = 1
            Bound1 = MaxPipeIndex
        End If
        SectionIndex = -1
        HTResistanceNum = -1

        Select Case OutType

            ' Types 23 and 24 also fix the row to 0 here because the per-pipe Select below never
            ' sets SectionIndex for them. Any OutType not listed leaves HTResistanceNum at -1, so
            ' every wall-model pipe then gets flag 3.
            Case 2, 3, 4, 5, 6, 7, 14, 15, 16, 17, 21, 25, 26, 27 'temporary need new handling and cumulative weight 
                HTResistanceNum = 0
            Case 8, 9, 10, 11, 12, 13, 18, 19, 20, 22, 28, 29, 30
                HTResistanceNum = -2
            Case 23, 24
                HTResistanceNum = 0
                SectionIndex = 0
        End Select
        ' SectionIndex is not reset per pipe; only types 23 and 24 rely on the value set before
        ' the loop, and the other listed types overwrite it for each pipe.
        For j = PipeCount To Bound1
            With PipeObj(j)
                ' Pipes with one of these four models are read from PipeWallHT; every other pipe
                ' takes the Else branch, which answers only types 2, 8, 21 and 22.
                If .HeatTransferModel = GlobalMod.eHeatTransferModels.ePipeWallRegionHeatTransfer Or .HeatTransferModel = GlobalMod.eHeatTransferModels.ePulpTPipeWallHeatTransfer Or .HeatTransferModel = GlobalMod.eHeatTransferModels.eExternalTempHeatTransfer Or .HeatTransferModel = GlobalMod.eHeatTransferModels.ePipeHeatTransferCalculations Then
                    ' For the -2 group the column is NumSections, so a wall with 5 sections reads
                    ' column 5; the 0 group always reads column 0.
                    If HTResistanceNum = -2 Then
                        RegionIndex = .PipeWallHT.NumSections
                    Else
                        RegionIndex = HTResistanceNum
                    End If
                    Select Case OutType
                        Case 2, 8, 21, 22
                            SectionIndex = 0 'heat flux state variable
                        ' Flux types take the row just before the layer's HTResistanceOrder
                        ' position, while temperature types take the position itself. With
                        ' HTResistanceOrder(2) = 3, type 3 reads row 2 and type 4 reads row 3.
                        Case 3, 9
                            'max flux external
                            SectionIndex = .HTResistanceOrder(2) - 1
                        Case 4, 10
                            'hottest external wall temp
                            SectionIndex = .HTResistanceOrder(2)
                        Case 15, 18
                            'max flux fouling layer
                            If .HTResistance(.HTResistanceOrder(3)).Applied Then
                                SectionIndex = .HTResistanceOrder(3) - 1
                                ' The flux row is kept only if the next row, the layer's own
                                ' entry, is zero or more. With HTResistanceOrder(3) = 4, the row
                                ' is 3, and it drops to -1 if TempProfile(4, column) < 0.
                                If .PipeWallHT.TempProfile(SectionIndex + 1, RegionIndex) < 0 Then SectionIndex = -1
                            Else
                                SectionIndex = -1
                            End If
                        Case 5, 11, 25, 28
                            ' Layers at HTResistanceOrder positions 3, 4 and 5 may be absent. When
                            ' the HTResistance entry at that position is not Applied, the row
                            ' becomes -1 and the pipe reports flag 3.
                            If .HTResistance(.HTResistanceOrder(3)).Applied Then SectionIndex = .HTResistanceOrder(3) Else SectionIndex = -1
                        Case 16, 19
                            If .HTResistance(.HTResistanceOrder(4)).Applied Then
                                SectionIndex = .HTResistanceOrder(4) - 1
                                If .PipeWallHT.TempProfile(SectionIndex + 1, RegionIndex) < 0 Then SectionIndex = -1
                            Else
                                SectionIndex = -1
                            End If
                        Case 6, 12, 26, 29
                            If .HTResistance(.HTResistanceOrder(4)).Applied Then SectionIndex = .HTResistanceOrder(4) Else SectionIndex = -1
                        Case 17, 20
                            If .HTResistance(.HTResistanceOrder(5)).Applied Then
                                SectionIndex = .HTResistanceOrder(5) - 1
                                If .PipeWallHT.TempProfile(SectionIndex + 1, RegionIndex) < 0 Then SectionIndex = -1
                            Else
                                SectionIndex = -1
                            End If
                        Case 7, 13, 27, 30
                            If .HTResistance(.HTResistanceOrder(5)).Applied Then SectionIndex = .HTResistanceOrder(5) Else SectionIndex = -1
                        ' Type 14 reads the node at HTResistanceOrder(6) with no Applied check.
                        Case 14
                            SectionIndex = .HTResistanceOrder(6)
                    End Select
                    ' A -1 in either index means the type does not apply to this pipe, reported as
                    ' flag 3.
                    If SectionIndex = -1 Or HTResistanceNum = -1 Then
                        TempArray(j) = GetSpecialOutputFlags(3, False)
                    Else
                        ' A failed pressure-flow solution blocks every type. A heat-transfer
                        ' failure blocks only column-0 types, and non-convergence blocks only
                        ' NumSections-column types, so the other group still reports values. All
                        ' three cases give flag 4.
                        If PipeObj(j).SolutionStatus = GlobalMod.eSolutionStatus.ePressureFlowProblemFailed Then
                            TempArray(j) = GetSpecialOutputFlags(4, False)
                        ElseIf PipeObj(j).SolutionStatus = GlobalMod.eSolutionStatus.eHeatTransferProblemFailed And HTResistanceNum = 0 Then
                            TempArray(j) = GetSpecialOutputFlags(4, False)
                        ElseIf PipeObj(j).SolutionStatus = GlobalMod.eSolutionStatus.eHeatTransferDidNotConverge And HTResistanceNum = -2 Then
                            TempArray(j) = GetSpecialOutputFlags(4, False)
                        ' Negative profile entries are treated as missing, so the chosen entry
                        ' must be zero or more before any output is derived from it.
                        ElseIf .PipeWallHT.TempProfile(SectionIndex, RegionIndex) >= 0 Then
                            Select Case OutType
                                Case 21 'heat flux 
                                    ' Types 21 to 24 are computed by GetPipeOutputVars for this
                                    ' single pipe j, which writes TempArray(j) itself.
                                    GetPipeOutputVars(TempArray, GlobalMod.ePipeOutputVariables.evHeatFluxBasedOnID, Units, j, False, True, -1, False, 3)
                                Case 22 'heat rate
                                    GetPipeOutputVars(TempArray, GlobalMod.ePipeOutputVariables.evHeatRateBasedOnID, Units, j, False, True, -1, False, 3)
                                Case 23 'total heat rate
                                    GetPipeOutputVars(TempArray, GlobalMod.ePipeOutputVariables.eTotalHeatRateBasedOnID, Units, j, False, True, -1, False, 3)
                                Case 24 'total heat rate
                                    GetPipeOutputVars(TempArray, GlobalMod.ePipeOutputVariables.eTotalFilmHeatRateBasedOnID, Units, j, False, True, -1, False, 3)
                                ' The conductivity types combine rows SectionIndex - 1 and
                                ' SectionIndex through Avg_D, so SectionIndex must be at least 1
                                ' on this path.
                                Case 25, 28 'mindt metal - deg R
                                    With PipeObj(j).PipeWallHT
                                        Temp = .TempProfile(SectionIndex - 1, RegionIndex)

                                        Point1 = .TempProfile(SectionIndex, RegionIndex)

                                        AvgValue = Avg_D(Temp, Point1)

                                        .TempProfile(SectionIndex, RegionIndex) = Point1
                                        .TempProfile(SectionIndex - 1, RegionIndex) = Temp
                                    End With
                                    ' WallConductivity is given 3, matching the
                                    ' HTResistanceOrder(3) layer chosen above, and the averaged
                                    ' temperature. It is scaled from Btu/hr-ft-R to Units, and
                                    ' types 26/29 and 27/30 repeat this with 4 and 5.
                                    TempArray(j) = PipeObj(j).WallConductivity(3, AvgValue) * Convert_From_Btu_p_hr_ft_R(Units)
                                Case 26, 29
                                    'mindt metal
                                    With PipeObj(j).PipeWallHT
                                        Temp = .TempProfile(SectionIndex - 1, RegionIndex)
                                        Point1 = .TempProfile(SectionIndex, RegionIndex)

                                        AvgValue = Avg_D(Temp, Point1)

                                        .TempProfile(SectionIndex, RegionIndex) = Point1
                                        .TempProfile(SectionIndex - 1, RegionIndex) = Temp
                                    End With
                                    TempArray(j) = PipeObj(j).WallConductivity(4, AvgValue) * Convert_From_Btu_p_hr_ft_R(Units)
                                Case 27, 30
                                    'mindt metal
                                    With PipeObj(j).PipeWallHT
                                        Temp = .TempProfile(SectionIndex - 1, RegionIndex)
                                        Point1 = .TempProfile(SectionIndex, RegionIndex)

                                        AvgValue = Avg_D(Temp, Point1)

                                        .TempProfile(SectionIndex, RegionIndex) = Point1
                                        .TempProfile(SectionIndex - 1, RegionIndex) = Temp
                                    End With
                                    TempArray(j) = PipeObj(j).WallConductivity(5, AvgValue) * Convert_From_Btu_p_hr_ft_R(Units)
                                Case Else

                                    ' All remaining wall-model types return the profile entry
                                    ' itself as a temperature converted by ConvertTemperature into
                                    ' Units.
                                    ElementValue = .PipeWallHT.TempProfile(SectionIndex, RegionIndex)
                                    TempArray(j) = ConvertTemperature(ElementValue, "", Units) 'temporarily original temp units need to fix so stores orig temps
                            End Select
                        Else
                            TempArray(j) = GetSpecialOutputFlags(3, False)
                        End If
                    End If
                Else
                    ' Pipes without a wall model report only overall heat flux and heat rate
                    ' through GetPipeOutputVars for pipe j. Types 2 and 8 use the plain variables,
                    ' and 21 and 22 use the ID-based ones.
                    Select Case OutType
                        Case 2 'heat flux
                            GetPipeOutputVars(TempArray, GlobalMod.ePipeOutputVariables.evHeatFlux, Units, j, False, True, -1, False, 3)
                        Case 8 'heat rate
                            GetPipeOutputVars(TempArray, GlobalMod.ePipeOutputVariables.evHeatRate, Units, j, False, True, -1, False, 3)
                        Case 21 'heat flux 
                            GetPipeOutputVars(TempArray, GlobalMod.ePipeOutputVariables.evHeatFluxBasedOnID, Units, j, False, True, -1, False, 3)
                        Case 22 'heat rate
                            GetPipeOutputVars(TempArray, GlobalMod.ePipeOutputVariables.evHeatRateBasedOnID, Units, j, False, True, -1, False, 3)
                        Case Else
                            TempArray(j) = GetSpecialOutputFlags(3, False)
                    End Select
                End If
            End With
        Next j
    End Sub

	''' <summary>
	''' The OutType numbers here form a separate set from those in GetPipeHTOutputVars, so type 11
	''' here is a pressure, not a wall temperature.
	''' </summary>
	Friend Sub GetPipeOutputVarsSpecial(ByRef TempArray() As Double, ByRef OutType As Integer, ByRef Units As String, ByRef Index As Integer)
		Dim CompNum, BoundOne As Integer
		Dim J As Integer
		Dim AvgPress, VacuumPress As Single
		Dim OutMin, OutMax As Single

		If Index > 0 Then
			CompNum = Index
			BoundOne = Index
		Else
            CompNum = 1
			BoundOne = MaxPipeIndex
		End If
		
		'Set each array value to a specific flag.  Leave it like that unless filled in this sub
		For J = CompNum To BoundOne
			' Prefilling with flag 3 means any OutType not handled below still leaves flag 3 in
			' every visited slot.
			TempArray(J) = GetSpecialOutputFlags(3, False)
		Next J
        ' Sentinels are plus and minus 1e30 as Single, and each case resets them per pipe, so one
        ' pipe's extreme never carries into the next.
        OutMax = -1.0E+30F
        OutMin = 1.0E+30F

        Select Case OutType
            Case 11 'Min Vacuum
                ' The For reuses CompNum as its counter; its start value is read once, so the loop
                ' runs from the original CompNum to BoundOne.
                For CompNum = CompNum To BoundOne
                    If VaporDataExists(PipeObj(CompNum).FluidIndex) Then
                        ' MaxMinPipePress is called with selector 1 and then 2. When
                        ' GetSpecialOutputFlags(4, True) is nonzero, vp(1) and vp(2) are
                        ' subtracted from the matching results, and the lower of the two is
                        ' converted with ConvertPressure and stored.
                        AvgPress = MaxMinPipePress(CompNum, 1, False, False)
                        If GetSpecialOutputFlags(4, True) <> 0 Then
                            AvgPress = AvgPress - PipeObj(CompNum).vp(1)
                        Else
                            TempArray(CompNum) = AvgPress
                        End If
                        VacuumPress = MaxMinPipePress(CompNum, 2, False, False)
                        If GetSpecialOutputFlags(4, True) <> 0 Then
                            VacuumPress = VacuumPress - PipeObj(CompNum).vp(2)
                        End If
                        TempArray(CompNum) = ConvertPressure(CSng(Minimum(AvgPress, VacuumPress)), "", Units, -1)
                    Else
                        ' Pipes whose fluid has no vapor data get flag 3.
                        TempArray(CompNum) = GetSpecialOutputFlags(3, False)
                    End If
                Next CompNum
            Case 1 'Max velocity
                For CompNum = CompNum To BoundOne
                    OutMax = -1.0E+30F
                    With PipeObj(CompNum)
                        ' Sections run from 0 to NumCompSections inclusive, so NumCompSections = 3
                        ' scans four InternalPipeResults rows. If the range is empty, the sentinel
                        ' itself is stored.
                        For J = 0 To .NumCompSections
                            OutMax = CSng(Maximum(OutMax, InternalPipeResults(CompNum, J).V))
                        Next J
                    End With
                    ' All comparisons are done in Single after CSng, and the extreme is then
                    ' scaled by Convert_From_FPS(Units).
                    TempArray(CompNum) = OutMax * Convert_From_FPS(Units)
                Next CompNum
            Case 2 'Min velocity
                For CompNum = CompNum To BoundOne
                    OutMin = 1.0E+30F
                    With PipeObj(CompNum)
                        For J = 0 To .NumCompSections
                            OutMin = CSng(Minimum(OutMin, InternalPipeResults(CompNum, J).V))
                        Next J
                    End With
                    TempArray(CompNum) = OutMin * Convert_From_FPS(Units)
                Next CompNum
            Case 7 'Max volumetric flow
                For CompNum = CompNum To BoundOne
                    OutMax = -1.0E+30F
                    With PipeObj(CompNum)
                        For J = 0 To .NumCompSections
                            ' Volumetric flow is section velocity times the pipe's solver-reduced
                            ' area; 10 times 0.5 gives 5 before scaling by Convert_From_CFS.
                            OutMax = CSng(Maximum(OutMax, InternalPipeResults(CompNum, J).V * .Area(GlobalMod.diaChangeEnum.diaSolverReduced)))
                        Next J
                    End With
                    TempArray(CompNum) = OutMax * Convert_From_CFS(Units)
                Next CompNum
            Case 8 'Min volumetric flow
                For CompNum = CompNum To BoundOne
                    OutMin = 1.0E+30F
                    With PipeObj(CompNum)
                        For J = 0 To .NumCompSections
                            OutMin = CSng(Minimum(OutMin, InternalPipeResults(CompNum, J).V * .Area(GlobalMod.diaChangeEnum.diaSolverReduced)))
                        Next J
                    End With
                    TempArray(CompNum) = OutMin * Convert_From_CFS(Units)
                Next CompNum
            Case 38 'Max Reynolds number
                For CompNum = CompNum To BoundOne
                    OutMax = -1.0E+30F
                    With PipeObj(CompNum)
                        For J = 0 To .NumCompSections
                            ' Reynolds and Mach numbers are stored without a unit factor, unlike
                            ' the velocity and flow cases.
                            OutMax = CSng(Maximum(OutMax, InternalPipeResults(CompNum, J).ReNum))
                        Next J
                    End With
                    TempArray(CompNum) = OutMax
                Next CompNum
            Case 39 'Min Reynolds number
                For CompNum = CompNum To BoundOne
                    OutMin = 1.0E+30F
                    With PipeObj(CompNum)
                        For J = 0 To .NumCompSections
                            OutMin = CSng(Minimum(OutMin, InternalPipeResults(CompNum, J).ReNum))
                        Next J
                    End With
                    TempArray(CompNum) = OutMin
                Next CompNum
            Case 44 'Max Mach number
                For CompNum = CompNum To BoundOne
                    OutMax = -1.0E+30F
                    With PipeObj(CompNum)
                        For J = 0 To .NumCompSections
                            OutMax = CSng(Maximum(OutMax, InternalPipeResults(CompNum, J).M))
                        Next J
                    End With
                    TempArray(CompNum) = OutMax
                Next CompNum
            Case 45 'Min Mach number
                For CompNum = CompNum To BoundOne
                    OutMin = 1.0E+30F
                    With PipeObj(CompNum)
                        For J = 0 To .NumCompSections
                            OutMin = CSng(Minimum(OutMin, InternalPipeResults(CompNum, J).M))
                        Next J
                    End With
                    TempArray(CompNum) = OutMin
                Next CompNum

        End Select
		
	End Sub
End Module
