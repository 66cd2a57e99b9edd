Option Strict Off
Option Explicit On

Imports System.Math
Partial Module SOLVMOD2
#Region "Solution Module"
	
	Friend Sub SetLocalIterationStrings(ByRef ObjNumber As Integer, ByRef IterProperty As String, ByRef RoutineID As Integer, ByRef LocalError As Double, ByRef LocalTolerance As Double)
        'This routine stores local iteration messages in a list so that they may be output
        'if a global solution failure occurs.
        'The local iteration arrays are expanded in increments of 1 as necessary.
		
		Dim StringObjNumber As String
        Dim FindStr As Integer
        Dim FoundIt As Integer
        Dim I As Integer

        If EXE_Mode And ErrorTrap Then On Error Resume Next
		
        FoundIt = 0
        For I = 1 To NumLocalIterationStored
            ' An entry is matched on both object number and routine code, so one object can hold
            ' several entries from different routines.
            If LocalIterationObj(I) = ObjNumber Then
                If LocalIterationCode(I) = RoutineID Then
                    FoundIt = I
                    Exit For
                End If
            End If
        Next I
		
        'Check whether an error for this object has already been stored.
		If FoundIt > 0 Then
            'Don't store the same local iteration error twice
            If LocalIterationValue(FoundIt) < LocalError Then
                'If the value stored is larger, allow the new value to be stored.
                'This saves the smallest (most converged) value.
                Exit Sub
            End If
		End If
		
		StringObjNumber = ""
		' Negative numbers are pipes and positive numbers are junctions, both indexed by absolute
		' value. Zero gives no object prefix.
		If ObjNumber < 0 Then
			StringObjNumber = "Pipe " & CStr(PipeObj(Abs(ObjNumber)).Number)
		ElseIf ObjNumber > 0 Then 
			StringObjNumber = "Junction " & CStr(JctObj(Abs(ObjNumber)).Number)
		End If
		
		StringObjNumber = StringObjNumber & " " & IterProperty & " calculation"
		
		' Codes below 300 are reported as iteration-limit failures. Codes of 300 and above are
		' reported as failure to converge.
		If RoutineID < 300 Then
			StringObjNumber = StringObjNumber & " exceeded maximum local iteration limit."
		Else
			StringObjNumber = StringObjNumber & " failed to continue towards convergence."
		End If
		
        ' Error and tolerance appear in the message only when the tolerance exceeds the value from
        ' GetSpecialOutputFlags.
        If LocalTolerance > GetSpecialOutputFlags(0, True) Then
            StringObjNumber = StringObjNumber & " Error value = " & FormatNum(LocalError,5, 1)
            StringObjNumber = StringObjNumber & ", Tolerance = " & FormatNum(LocalTolerance,5, 1)
        End If
		
		StringObjNumber = StringObjNumber & " (Code #" & CStr(RoutineID) & ")"
		
		If FoundIt = 0 Then
			'Add a new error message to the vector
			NumLocalIterationStored = NumLocalIterationStored + 1
			
			'Enlarge the arrays
			ReDim Preserve LocalIterationMsg(NumLocalIterationStored)
			ReDim Preserve LocalIterationObj(NumLocalIterationStored)
			ReDim Preserve LocalIterationCode(NumLocalIterationStored)
			ReDim Preserve LocalIterationValue(NumLocalIterationStored)
			ReDim Preserve LocalIterationTolerance(NumLocalIterationStored)
			
			FoundIt = NumLocalIterationStored
		End If
		
		' A matched entry is overwritten in place. The arrays are filled from index 1.
		LocalIterationMsg(FoundIt) = StringObjNumber
		LocalIterationObj(FoundIt) = ObjNumber
		LocalIterationCode(FoundIt) = RoutineID
        LocalIterationValue(FoundIt) = LocalError
        LocalIterationTolerance(FoundIt) = LocalTolerance
	End Sub
	
	Friend Sub SetLocalIterationVars(ByRef ControlMode As Integer, ByRef AutoDetect As Integer, Optional ByRef SetDefaults As Boolean = False)
		
		' Both values are set the same way whatever arguments are passed.
		LocalIterationMode = 2
		AutoDetectLocal = -1
	End Sub
	
	
	Private Sub SetOutFlowGroup(ByRef StartLeg As Integer, ByRef StartJct As Integer, ByRef LegDone() As Integer)
        'This routine sets StartLeg to an outflow leg and marks it as done.
		
		If EXE_Mode Then On Error Resume Next
		
        SolverLegObj(StartLeg).FlowGroup = CLegObject.leggroupEnum.leggroupOutflow
		' LegDone holds Integers, so True is stored as -1.
		LegDone(StartLeg) = True
		Exit Sub
	End Sub
	
	Friend Sub SetPipesChokeStatus(ByRef Leg As Integer, ByVal StartPipeIndex As Integer, ByVal EndPipeIndex As Integer)
        'This routine sets the choke status of each pipe based on input of the ending pipes
        'for which the status is being set. The entry for Start/End pipe is actually an input
        'property; however, it is easier to access from the interface when it is dealt with
        'using actual pipe object index numbers since these are assigned by the code during
        'the solve process.
		
		
		Dim EndSegment As Integer
		Dim StartSegment As Integer
		Dim StartPipe As Integer
		Dim EndPipe As Integer
		Dim I, nPipePos As Integer
		Dim Direction As Integer
		
		
		' A positive FlowLeg walks positions 1 to NumPipes. Otherwise the leg is walked from
		' NumPipes back to 1.
		If SolverLegObj(Leg).FlowLeg > 0 Then
			EndSegment = SolverLegObj(Leg).NumPipes
			StartSegment = 1
			Direction = 1
		Else
			EndSegment = 1
			Direction = -1
			StartSegment = SolverLegObj(Leg).NumPipes
		End If
		
		' A pipe index above zero is converted to its position in the leg. Zero or less falls back
		' to the leg end for the flow direction.
		If StartPipeIndex > 0 Then
			nPipePos = SolverLegObj(Leg).LocationInLeg(StartPipeIndex)
		Else
			nPipePos = StartSegment
		End If
		
		If EndPipeIndex > 0 Then
			StartPipe = SolverLegObj(Leg).LocationInLeg(EndPipeIndex)
		Else
			StartPipe = EndSegment
		End If
		
		' Walks the leg in flow direction from nPipePos to StartPipe. Example: five pipes, FlowLeg
		' > 0, start pipe at position 2 and no end pipe: position 2 is choked, positions 3 to 5
		' are unchoked, and position 1 is left as it was.
		For I = nPipePos To StartPipe Step Direction
			EndPipe = SolverLegObj(Leg).PipeIndex(I)
			
			' This case is tested before the StartPipe case, so when both positions coincide only
			' StartPipeIndex decides whether that pipe is choked.
			If I = nPipePos Then
				If StartPipeIndex > 0 Then
					PipeObj(EndPipe).ChokeStatus = ChokeParams.CHOKED_REGULAR
				Else
					PipeObj(EndPipe).ChokeStatus = ChokeParams.UNCHOKED
				End If
			ElseIf I = StartPipe Then 
				If EndPipeIndex > 0 Then
					PipeObj(EndPipe).ChokeStatus = ChokeParams.CHOKED_REGULAR
				Else
					PipeObj(EndPipe).ChokeStatus = ChokeParams.UNCHOKED
				End If
			Else
				PipeObj(EndPipe).ChokeStatus = ChokeParams.UNCHOKED
			End If
		Next I
		
        'Place all other pipes to the end of the leg in the unchoked category
		For I = StartPipe + Direction To EndSegment Step Direction
			EndPipe = SolverLegObj(Leg).PipeIndex(I)
			PipeObj(EndPipe).ChokeStatus = ChokeParams.UNCHOKED
		Next I
	End Sub
	
	Private Sub SetPureJctConcentration(ByRef JctIndex As Integer, ByRef nFluid As Integer)
		'Set all pure fluid concentrations to zero, then set the nFluid'th index vaule to
		'unity.
		
		Dim I As Integer
		Dim JN As CJctCommon
		
		JN = JctObj(JctIndex)
		
		For I = 1 To NumberOfPureFluids
			JN.OutputConc(I) = 0
		Next I
		
		' This leaves a single fluid at concentration 1 and all others at 0. nFluid must lie
		' within 1 to NumberOfPureFluids.
		JN.OutputConc(nFluid) = 1
		
		JN = Nothing
	End Sub
	
	Friend Sub SetupDemoFluidProps()
        'This routine sets the system fluid properties to those needed for the demo.

        Dim FluidNum As Integer
        Dim ProjFluid As CFluid

        FluidNum = 1
        ProjFluid = SystemData.ProjectFluid(FluidNum)
        ProjFluid.FluidName = "Air at Z = 0.7 (fixed for Demo Option #2)"
        ProjFluid.Z = 0.7#
        ProjFluid.PcUnits = "None"
        ProjFluid.TcUnits = "None"
        ProjFluid.AcentricFactor = 0#
        ProjFluid.MolecularWeight = 28.97#
        ' This must be stored before the next line, which divides by it: 1.9858532979618 / 28.97
        ' is about 0.06855.
        Mw_Prop(FluidNum) = ProjFluid.MolecularWeight
        Rg_Prop(FluidNum) = 1.9858532979618 / Mw_Prop(FluidNum)
        ProjFluid.MaxTemp = 1000#
        ProjFluid.MinTemp = -200#
        ProjFluid.TemperatureUnits = "deg. R"
        ProjFluid = Nothing
        SystemData.CompressibilityFactorUser = 0.7#
        SystemData.StateModel = StateModelEnum.StateModelZConstant
        SystemData.EnthalpyModel = EnthalpyModelEnum.EnthalpyModelReference
        Tc_Prop(FluidNum) = 0
        Pc_Prop(FluidNum) = 0
        TRef_Prop(FluidNum) = 540#
        HRef_Prop(FluidNum) = 197.83#
        Temp_Prop(FluidNum) = 4
        ' ReDim gives five coefficients, indexes 0 to 4. The unused higher ones are set to zero
        ' explicitly.
        ReDim cp_Prop(FluidNum).con(4)
        cp_Prop(FluidNum).con(0) = 0.23878#
        cp_Prop(FluidNum).con(1) = 1.5376E-05#
        cp_Prop(FluidNum).con(2) = 0#
        cp_Prop(FluidNum).con(3) = 0#
        cp_Prop(FluidNum).con(4) = 0#
        cp_Prop(FluidNum).Number = 1
        ReDim mu_Prop(FluidNum).con(4)
        mu_Prop(FluidNum).con(0) = 0.0000106959348#
        mu_Prop(FluidNum).con(1) = 2.2659834E-08
        mu_Prop(FluidNum).con(2) = -1.8025164E-11
        mu_Prop(FluidNum).con(3) = 0#
        mu_Prop(FluidNum).con(4) = 0#
        mu_Prop(FluidNum).Number = 2
        ReDim kt_Prop(FluidNum).con(4)
        kt_Prop(FluidNum).con(0) = 0.013395#
        kt_Prop(FluidNum).con(1) = 1.954E-05
        kt_Prop(FluidNum).con(2) = 0#
        kt_Prop(FluidNum).con(3) = 0#
        kt_Prop(FluidNum).con(4) = 0#
        kt_Prop(FluidNum).Number = 1
    End Sub


#End Region
End Module
