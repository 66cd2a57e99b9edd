' Pipe and junction output values for mixture fluids (concentration, mole fraction, saturation
' temperature and pressure, subcooling, superheat) come either from the live pipe and junction
' objects or from a transient output file. GetFluidPipeJctOutputValues chooses the time step and
' whether a file is used, then walks output rows. For each row it calls a per-type helper. The
' helper either reads the value from a file and returns object index 0, or returns a positive
' object index so GetFluidPipeJctOutputVars computes the value from the model. The mole-fraction
' cases reuse the module buffers MassFractionHolder and MoleFractionHolder, overwriting them for
' each object. The file ends with unrelated solver helpers for pumps, log-mean temperature and
' controlled discharge pressure.
Option Compare Text
Option Strict Off
Option Explicit On
Imports System.Xml.Serialization
Imports AFT.Net
Imports EGIS.ShapeFileLib
Imports AFT
Imports System.Runtime.InteropServices

Partial Module SolveMod

#Region "   Variables   "

#Region " Fluid Database Data "

#End Region

#Region " Transient - Output Data "

#End Region
#End Region

#Region "  Transient - Get / Set / Helper Functions "

    ''' <summary>
    ''' Resolves one junction output row into either a value or a model index, returned through the
    ''' ByRef JctIndex and TransValue. A positive JctIndex on return tells the caller to compute the
    ''' value from JctObj; zero means TransValue already holds the result.
    ''' </summary>
    Private Sub GetFluidJctIndexOrValueFromOutFile(ByRef Index As Integer, ByRef OutputRow As Long, ByRef OutType As Integer, ByRef FluidIndex As Integer, ByRef TimeStep As Long, ByRef GetDataFromTransientFile As Boolean, ByRef JctIndex As Integer, ByRef TransValue As Double)
        Dim OutFileIndex As Integer

        ' Index -1 means OutputRow is a row of the multi-scenario table, so the junction and its
        ' scenario's output file are looked up there. Otherwise OutputRow is the junction number
        ' itself.
        If Index = -1 Then
            JctIndex = MSJctOutput.ObjIndex(OutputRow)
            OutFileIndex = MSOutputTransFileIndex(MSJctOutput.MSOutScenIndex(OutputRow))
        Else
            JctIndex = CInt(OutputRow)
        End If

        Dim PureFluidIRNum As Long
        PureFluidIRNum = GetPureFluidIR(FluidIndex)

        ' A fluid with no pure-fluid IR number (GetPureFluidIR returns -1) cannot be read or
        ' computed, so the row falls through to the special flag 3 value at the end.
        If PureFluidIRNum <= 0 Then
            JctIndex = 0
        End If

        If JctIndex > 0 Then
            If GetDataFromTransientFile Then

                ' In multi-scenario mode the file index taken from the scenario map is used as is.
                ' Single-model requests use the current scenario's file and fall back when files
                ' are closed.
                If Index >= 0 Then
                    OutFileIndex = GetCurrentScenarioTransOutFileIndex()

                    ' A closed scenario file drops back to index 0, the main TransOutFile.
                    If OutFileIndex > 0 Then
                        If Not MSOutputTransFile(OutFileIndex).FileIsOpen Then
                            OutFileIndex = 0
                        End If
                    End If

                    ' If TransOutFile is also closed, -1 routes the request to the special flag 3
                    ' value instead of a file read.
                    If OutFileIndex = 0 Then
                        If Not TransOutFile.FileIsOpen Then
                            OutFileIndex = -1
                        End If
                    End If
                End If

                If OutFileIndex = 0 Then
                    TransValue = TransOutFile.GetSingleValue(TransObjTypeEnum.TransObjTypeFluidJctInfo, JctIndex, OutType, , CInt(TimeStep), , , PureFluidIRNum)

                ElseIf OutFileIndex > 0 Then

                    TransValue = MSOutputTransFile(OutFileIndex).GetSingleValue(TransObjTypeEnum.TransObjTypeFluidJctInfo, JctIndex, OutType, , CInt(TimeStep), , , PureFluidIRNum)

                Else
                    TransValue = GetSpecialOutputFlags(3, False)
                End If

                ' Zeroing the index signals the caller that TransValue is final and no model
                ' lookup is needed.
                JctIndex = 0

            Else
                TransValue = 0.0#
                ' Without a file, the caller gets the current scenario's junction index and fills
                ' the value from the model. TransValue stays 0 as a placeholder.
                JctIndex = MSJctOutput.CurrentScenarioObjIndex(OutputRow)
            End If
        Else
            TransValue = GetSpecialOutputFlags(3, False)

            JctIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Same resolution as GetFluidJctIndexOrValueFromOutFile, but it reads the pipe row table
    ''' MSPipeOutput and requests pipe fluid records from the output files.
    ''' </summary>
    Private Sub GetFluidPipeIndexOrValueFromOutFile(ByRef Index As Integer, ByRef OutputRow As Long, ByRef OutType As Integer, ByRef FluidIndex As Integer, ByRef TimeStep As Long, ByRef GetDataFromTransientFile As Boolean, ByRef PipeIndex As Integer, ByRef TransValue As Double)
        Dim OutFileIndex As Integer

        If Index = -1 Then
            PipeIndex = MSPipeOutput.ObjIndex(OutputRow)
            OutFileIndex = MSOutputTransFileIndex(MSPipeOutput.MSOutScenIndex(OutputRow))
        Else
            PipeIndex = CInt(OutputRow)
        End If

        Dim PureFluidIRNum As Long
        PureFluidIRNum = GetPureFluidIR(FluidIndex)

        If PureFluidIRNum <= 0 Then
            PipeIndex = 0
        End If

        If PipeIndex > 0 Then
            If GetDataFromTransientFile Then

                If Index >= 0 Then
                    OutFileIndex = GetCurrentScenarioTransOutFileIndex()

                    If OutFileIndex > 0 Then
                        If Not MSOutputTransFile(OutFileIndex).FileIsOpen Then
                            OutFileIndex = 0
                        End If
                    End If

                    If OutFileIndex = 0 Then
                        If Not TransOutFile.FileIsOpen Then
                            OutFileIndex = -1
                        End If
                    End If
                End If

                If OutFileIndex = 0 Then
                    TransValue = TransOutFile.GetSingleValue(TransObjTypeEnum.TransObjTypeFluidPipeInfo, PipeIndex, OutType, , CInt(TimeStep), , , PureFluidIRNum)

                ElseIf OutFileIndex > 0 Then

                    TransValue = MSOutputTransFile(OutFileIndex).GetSingleValue(TransObjTypeEnum.TransObjTypeFluidPipeInfo, PipeIndex, OutType, , CInt(TimeStep), , , PureFluidIRNum)

                Else
                    TransValue = GetSpecialOutputFlags(3, False)
                End If

                ' Zero tells GetFluidPipeJctOutputValues to store TransValue directly.
                PipeIndex = 0

            Else
                TransValue = 0.0#
                PipeIndex = MSPipeOutput.CurrentScenarioObjIndex(OutputRow)
            End If
        Else
            TransValue = GetSpecialOutputFlags(3, False)
            PipeIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Fills TempArray(row) for each requested row with a fluid-specific pipe or junction value.
    ''' Writes to the elements of the passed array are seen by the caller. Index &gt; 0 requests one
    ''' object, Index -1 requests every multi-scenario output row, and any other value requests
    ''' every model object. ParamIDs outside the listed cases leave TempArray untouched.
    ''' </summary>
    Friend Sub GetFluidPipeJctOutputValues(ByVal TempArray() As Double,
                                     ByVal ObjectType As TransObjTypeEnum,
                                     ByVal ParamID As Integer,
                                     ByVal FluidIndex As Integer,
                                     ByVal Index As Integer,
                                     Optional ByVal TimeStep As Long = -1,
                                     Optional ByVal UseOutputFile As Boolean = False)
        Dim StartIndex As Integer
        Dim EndIndex As Integer

        Dim MaxObjIndex As Integer
        Dim FluidTimeStepNum As Long
        Dim TransSolveSpeedArray() As Double

        Dim ObjIndex As Integer
        Dim TransValue As Double
        Dim UseTransOutputFile As Boolean

        UseTransOutputFile = UseOutputFile

        ' In a steady analysis, a single-model request never reads a file. A multi-scenario
        ' request reads time step 0 only when UseOutputFile is set.
        If FORMMDI.AnalysisType = GlobalMod.analysisTypeEnum.analysisTypeSteady Then

            If Index = -1 Then
                If UseOutputFile Then
                    TimeStep = 0
                Else
                    TimeStep = -1
                End If
            Else
                UseTransOutputFile = False
                TimeStep = -1
            End If
        Else

            ' In a transient analysis, a file request without an explicit step uses the step
            ' currently shown in FORMOutput. Any non-negative step then forces a file read.
            If TimeStep = -1 And UseTransOutputFile Then
                TimeStep = FORMOutput.CurrentStep
            End If

            If TimeStep >= 0 Then UseTransOutputFile = True

        End If

        ' The loop bounds are rows, not necessarily object numbers. For example, with Index -1 and
        ' MSPipeOutput.NumItems = 3, rows 1 to 3 are filled, and each row may map to a different
        ' pipe and scenario.
        If Index > 0 Then
            StartIndex = Index : EndIndex = Index

        ElseIf Index = -1 Then
            StartIndex = 1
            Select Case ObjectType

                Case TransObjTypeEnum.TransObjTypeFluidPipeInfo
                    EndIndex = MSPipeOutput.NumItems
                Case TransObjTypeEnum.TransObjTypeFluidJctInfo
                    EndIndex = MSJctOutput.NumItems
            End Select

        Else
            StartIndex = 1

            Select Case ObjectType

                Case TransObjTypeEnum.TransObjTypeFluidPipeInfo
                    EndIndex = MaxPipeIndex
                Case TransObjTypeEnum.TransObjTypeFluidJctInfo
                    EndIndex = MaxJctIndex

            End Select

        End If

        ' The scratch array is sized to the largest object number, because
        ' GetFluidPipeJctOutputVars writes at the object's own index, not at the row.
        Select Case ObjectType

            Case TransObjTypeEnum.TransObjTypeFluidPipeInfo
                MaxObjIndex = MaxPipeIndex

            Case TransObjTypeEnum.TransObjTypeFluidJctInfo
                MaxObjIndex = MaxJctIndex
        End Select

        Select Case ObjectType

            Case TransObjTypeEnum.TransObjTypeFluidPipeInfo

                Select Case ParamID

                    Case 56, 57, 123, 124, 125, 126 ' Concentration, mole fraction, saturation values, subcooling, superheat

                        ReDim TransSolveSpeedArray(MaxObjIndex)

                        For FluidTimeStepNum = StartIndex To EndIndex
                            GetFluidPipeIndexOrValueFromOutFile(Index, FluidTimeStepNum, ParamID, FluidIndex, TimeStep, UseTransOutputFile, ObjIndex, TransValue)

                            ' A positive index means the helper left the value to be computed from
                            ' the live pipe. Only that one pipe's slot of the scratch array is
                            ' filled, then it is copied to the row.
                            If ObjIndex > 0 Then

                                GetFluidPipeJctOutputVars(TransObjTypeEnum.TransObjTypeFluidPipeInfo, ParamID, FluidIndex, ObjIndex, TransSolveSpeedArray)

                                TempArray(FluidTimeStepNum) = TransSolveSpeedArray(ObjIndex)
                            Else
                                TempArray(FluidTimeStepNum) = TransValue
                            End If

                        Next FluidTimeStepNum

                End Select

            Case TransObjTypeEnum.TransObjTypeFluidJctInfo

                Select Case ParamID

                    ' Only junction concentration and mole fraction are supported. Junctions have
                    ' no saturation, subcooling or superheat cases.
                    Case 31, 32 ' Concentration, mole fraction

                        ReDim TransSolveSpeedArray(MaxObjIndex)

                        For FluidTimeStepNum = StartIndex To EndIndex
                            GetFluidJctIndexOrValueFromOutFile(Index, FluidTimeStepNum, ParamID, FluidIndex, TimeStep, UseTransOutputFile, ObjIndex, TransValue)

                            If ObjIndex > 0 Then

                                GetFluidPipeJctOutputVars(TransObjTypeEnum.TransObjTypeFluidJctInfo, ParamID, FluidIndex, ObjIndex, TransSolveSpeedArray)

                                TempArray(FluidTimeStepNum) = TransSolveSpeedArray(ObjIndex)
                            Else
                                TempArray(FluidTimeStepNum) = TransValue
                            End If

                        Next FluidTimeStepNum

                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Computes fluid values from the live PipeObj or JctObj and writes them into TempArray at each
    ''' object's own index. ObjIndex 0 processes every object up to MaxPipeIndex or MaxJctIndex. A
    ''' non-zero ObjIndex processes only that object.
    ''' </summary>
    Friend Sub GetFluidPipeJctOutputVars(ByVal ObjectType As TransObjTypeEnum,
                        ByVal ParamID As Integer,
                        ByVal FluidIndex As Integer,
                        ByVal ObjIndex As Integer,
                        ByVal TempArray() As Double)
        Dim EndObjIndex As Integer
        Dim StartObjIndex As Integer
        Dim JIndex As Integer
        Dim FluidNum As Integer

        If ObjIndex = 0 Then
            StartObjIndex = 1
            Select Case ObjectType

                Case TransObjTypeEnum.TransObjTypeFluidPipeInfo
                    EndObjIndex = MaxPipeIndex
                Case TransObjTypeEnum.TransObjTypeFluidJctInfo
                    EndObjIndex = MaxJctIndex

            End Select

        Else
            StartObjIndex = ObjIndex : EndObjIndex = ObjIndex
        End If

        Select Case ObjectType

            Case TransObjTypeEnum.TransObjTypeFluidPipeInfo

                Select Case ParamID

                    Case 56 ' Concentration

                        For JIndex = StartObjIndex To EndObjIndex
                            ' A non-zero ModelStatus marks an object that is not part of the
                            ' active model, so it gets special flag 4 instead of a computed value.
                            If PipeObj(JIndex).ModelStatus = 0.0 Then
                                TempArray(JIndex) = PipeObj(JIndex).OutputConc(FluidIndex)
                            Else
                                TempArray(JIndex) = GetSpecialOutputFlags(4, False)
                            End If
                        Next JIndex

                    Case 57 ' Mole fraction
                        For JIndex = StartObjIndex To EndObjIndex

                            If PipeObj(JIndex).ModelStatus = 0.0 Then
                                ' The conversion needs every component's mass fraction, not just
                                ' the requested one. The values are stored as Single in the shared
                                ' holder, and SwitchMixtureFraction mode 1 then fills
                                ' MoleFractionHolder.
                                For FluidNum = 1 To NumberOfPureFluids
                                    MassFractionHolder(FluidNum) = CSng(PipeObj(JIndex).OutputConc(FluidNum))
                                Next FluidNum

                                ' Convert mixture fraction values
                                SwitchMixtureFraction(1, MassFractionHolder, MoleFractionHolder)

                                TempArray(JIndex) = MoleFractionHolder(FluidIndex)

                            Else
                                TempArray(JIndex) = GetSpecialOutputFlags(4, False)

                            End If
                        Next JIndex

                    Case 123 ' Saturation temperature
                        For JIndex = StartObjIndex To EndObjIndex

                            If PipeObj(JIndex).ModelStatus = 0 Then

                                ' Saturation temperature
                                TempArray(JIndex) = GetSaturationTemperature(JIndex, FluidIndex, 1, 0.0)

                                ' A non-positive saturation result is not a valid temperature, so
                                ' it is shown as special flag 3.
                                If TempArray(JIndex) <= 0.0 Then
                                    TempArray(JIndex) = GetSpecialOutputFlags(3, False)
                                End If

                            Else  ' This pipe was deleted.
                                TempArray(JIndex) = GetSpecialOutputFlags(4, False)

                            End If
                        Next JIndex

                    Case 124 ' Saturation pressure
                        For JIndex = StartObjIndex To EndObjIndex

                            If PipeObj(JIndex).ModelStatus = 0 Then

                                ' Mode 2 of GetSaturationTemperature supplies this value. The same
                                ' non-positive check applies.
                                TempArray(JIndex) = GetSaturationTemperature(JIndex, FluidIndex, 2, 0.0)

                                If TempArray(JIndex) <= 0.0 Then
                                    TempArray(JIndex) = GetSpecialOutputFlags(3, False)
                                End If

                            Else  ' This pipe was deleted.
                                TempArray(JIndex) = GetSpecialOutputFlags(4, False)
                            End If
                        Next JIndex

                    Case 125 ' Subcooling
                        For JIndex = StartObjIndex To EndObjIndex

                            If PipeObj(JIndex).ModelStatus = 0 Then

                                ' Saturation temperature
                                TempArray(JIndex) = GetSaturationTemperature(JIndex, FluidIndex, 1, 0.0)

                                ' Subcooling is only formed when the mode 1 saturation result is
                                ' positive and exceeds special flag 0. The result is
                                ' OutputTemperatureStatic(1) minus that value; for example, 300
                                ' minus 320 gives -20.
                                If TempArray(JIndex) > GetSpecialOutputFlags(0, True) And TempArray(JIndex) > 0.0 Then
                                    ' Get Pipe Subcooling
                                    TempArray(JIndex) = PipeObj(JIndex).OutputTemperatureStatic(1) - TempArray(JIndex)
                                Else
                                    TempArray(JIndex) = GetSpecialOutputFlags(3, False)
                                End If

                            Else  ' This pipe was deleted.
                                TempArray(JIndex) = GetSpecialOutputFlags(4, False)
                            End If
                        Next JIndex

                    Case 126 ' Superheat
                        For JIndex = StartObjIndex To EndObjIndex

                            If PipeObj(JIndex).ModelStatus = 0 Then

                                ' Superheat uses the mode 2 result. The difference is taken
                                ' against OutputTemperatureStatic(2) rather than index 1.
                                TempArray(JIndex) = GetSaturationTemperature(JIndex, FluidIndex, 2, 0.0)

                                If TempArray(JIndex) > GetSpecialOutputFlags(0, True) And TempArray(JIndex) > 0.0 Then

                                    ' Pipe Superheat
                                    TempArray(JIndex) = PipeObj(JIndex).OutputTemperatureStatic(2) - TempArray(JIndex)
                                Else
                                    TempArray(JIndex) = GetSpecialOutputFlags(3, False)
                                End If
                            Else  ' This pipe was deleted.
                                TempArray(JIndex) = GetSpecialOutputFlags(4, False)

                            End If
                        Next JIndex

                End Select
            Case TransObjTypeEnum.TransObjTypeFluidJctInfo
                Select Case ParamID

                    Case 31 ' Concentration
                        For JIndex = StartObjIndex To EndObjIndex

                            If JctObj(JIndex).ModelStatus = 0.0 Then
                                TempArray(JIndex) = JctObj(JIndex).OutputConc(FluidIndex)
                            Else
                                TempArray(JIndex) = GetSpecialOutputFlags(4, False)

                            End If
                        Next JIndex

                    Case 32 ' Mole fraction
                        For JIndex = StartObjIndex To EndObjIndex

                            If JctObj(JIndex).ModelStatus = 0.0 Then
                                For FluidNum = 1 To NumberOfPureFluids
                                    MassFractionHolder(FluidNum) = CSng(JctObj(JIndex).OutputConc(FluidNum))
                                Next FluidNum

                                ' Convert mixture fraction values
                                SwitchMixtureFraction(1, MassFractionHolder, MoleFractionHolder)

                                TempArray(JIndex) = MoleFractionHolder(FluidIndex)
                            Else
                                TempArray(JIndex) = GetSpecialOutputFlags(4, False)

                            End If
                        Next JIndex

                    ' Any other junction ParamID leaves TempArray unchanged.
                    Case Else

                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Returns the pure-fluid IR number for a fluid. It returns -1 unless the database source is 2
    ''' or 6 and FluidIndex lies in 1..NumberOfPureFluids. Callers treat any value of 0 or less as
    ''' unavailable.
    ''' </summary>
    Friend Function GetPureFluidIR(ByRef FluidIndex As Integer) As Long
        Dim TempLong As Long

        TempLong = -1

        Select Case COMPDATA.SystemData.DatabaseSource
            Case 2, 6
                If FluidIndex > 0 And FluidIndex <= NumberOfPureFluids Then TempLong = PureFluidIR(FluidIndex)
            Case Else
                TempLong = -1
        End Select
        GetPureFluidIR = TempLong
    End Function

#End Region
#Region "   Miscellaneous Common Subs and Functions (alphabetically) "

    ''' <summary>
    ''' Returns False for every call.
    ''' </summary>
    Private Function PumpKnownFlowHTExists() As Boolean
        PumpKnownFlowHTExists = False
    End Function

    ''' <summary>
    ''' Looks at the leg containing the pipe in the junction's first pipe slot. It returns 0 when
    ''' that leg is closed and -1 (the Integer form of True) otherwise.
    ''' </summary>
    Public Function PumpIsFlowing(ByRef JctIndex As Integer) As Integer
        Dim LegIndex As Integer
        LegIndex = PipeObj(JctObj(JctIndex).PipeIndex(1)).PipeInWhichLeg
        PumpIsFlowing = IIf(SolverLegObj(LegIndex).LegType = CLegObject.legtypeEnum.legtypeClosed, 0, -1)
    End Function

    ''' <summary>
    ''' Returns the ambient temperature minus the log-mean temperature difference. For example,
    ''' T_Amb_Local = 100, T_In = 20 and T_Out = 60 give dT1 = 40 and dT2 = 80. The difference is
    ''' (40 - 80) / ln(0.5) = 57.71, so the result is 42.29.
    ''' </summary>
    Friend Function GetLogMeanTemperature(ByRef T_In As Double, ByRef T_Out As Double, ByRef T_Amb_Local As Double) As Double

        ' This function returns the LMTD
        Dim dT1 As Double
        Dim dT2 As Double

        ' Set temperatures
        dT1 = T_Amb_Local - T_Out
        dT2 = T_Amb_Local - T_In

        ' Set return
        If Not (Not (dT1 = 0.0#) And Not (dT2 = 0.0#) And dT1 * dT2 > 0.0# And Not (dT1 = dT2)) Then
            ' If either difference is zero, their signs differ, or they are equal, the log would
            ' be undefined or the division would be by zero. In those cases the inlet temperature
            ' is returned.
            GetLogMeanTemperature = T_In  ' PRB0040606 Getting DIVIDE BY ZERO from piping with heat (qty=-1)
        Else
            ' Good
            GetLogMeanTemperature = T_Amb_Local - (dT1 - dT2) / Math.Log(dT1 / dT2)
        End If
    End Function

    ''' <summary>
    ''' Sets OutputPressureStag for every junction that holds a controlled pressure. Each junction
    ''' takes the first matching branch: PRV, pressure-controlled pump, or single-open-leg relief
    ''' valve of type 3. Other junctions and other crack pressure types keep their current pressure.
    ''' </summary>
    Public Sub ResetControlledDischargePressureJcts()
        Dim j As Integer
        Dim PressureLocal As Single
        Dim PipeIndex As Integer

        For j = 1 To MaxJctIndex
            If JctIsPRV(j) Then
                ' A PRV in normal override state holds its setpoint. Any other override state uses
                ' the value from OverrideControlSolver.
                If JctObj(j).JControlValve.OverrideState = cvoverrideStateEnum.cvoverrideStateNormal Then
                    JctObj(j).OutputPressureStag = JctObj(j).JControlValve.PrSet
                Else
                    JctObj(j).OutputPressureStag = JctObj(j).JControlValve.OverrideControlSolver
                End If
            ElseIf JctIsControlDischargePressurePump(j) Then
                ' The pump control pressure is based on the dynamic pressure in the pipe at slot
                ' 2. A submerged pump uses slot 1 instead. That pipe's current flow is passed in.
                If Not JctObj(j).JPump.SubmergedPump Then
                    PipeIndex = JctObj(j).PipeIndex(2)
                Else
                    PipeIndex = JctObj(j).PipeIndex(1)
                End If

                PressureLocal = DynPressureInPipe_Arrow(j, PipeIndex, PipeObj(PipeIndex).OutputFlowPipe, False, False)
                JctObj(j).OutputPressureStag = JctObj(j).JPump.PumpControlPressure(PressureLocal)

            ElseIf ReliefValveType(j) = 3 And JctObj(j).NumOpenLegsAtJct = 1 Then

                With JctObj(j).JReliefValve
                    PipeIndex = JctObj(j).PipeIndex(1)

                    ' For a measured crack pressure, the back pressure is converted to feet of
                    ' head. The junction elevation is subtracted, the head is converted to
                    ' pressure with HToP, and the ambient pressure at that elevation is added. For
                    ' example, a 10 ft back pressure at 4 ft elevation contributes 6 ft of head.
                    If .CrackPressureType = JctReliefValveCrackPressureTypeEnum.crackPressureInputTypeMeasured Then
                        JctObj(j).OutputPressureStag = HToP(PipeIndex, G, True, False) _
                                            * (Convert_To_Feet(.BackPressureUnits) * .BackPressure - JctObj(j).JctElevation(1)) _
                                            + GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(j).JctElevation(1), 0)

                    ElseIf .CrackPressureType = JctReliefValveCrackPressureTypeEnum.crackPressureInputTypeStatic Then

                        JctObj(j).OutputPressureStag = ConvertPressure(.BackPressure, .BackPressureUnits, "", -1)
                    End If
                End With
            End If
        Next j
    End Sub

    ''' <summary>
    ''' Returns a K factor of 0 whatever the inputs.
    ''' </summary>
    Private Function FindKFactorSwingCheckValve(ByRef JctIndex As Integer, ByRef LossType As Integer, ByRef mdot As Double, ByRef PipeIndex As Integer, Optional ByRef PipeAreaForLoss As Single = -1) As Double

        FindKFactorSwingCheckValve = 0.0#

    End Function

    ''' <summary>
    ''' Returns a K factor of 0 whatever the inputs.
    ''' </summary>
    Private Function FindKFactorTranslatingCheckValve(ByRef JctIndex As Integer, ByRef LossType As Integer, ByRef mdot As Double, ByRef PipeIndex As Integer, Optional ByRef PipeAreaForLoss As Single = -1) As Double

        FindKFactorTranslatingCheckValve = 0.0#

    End Function

#End Region
End Module
