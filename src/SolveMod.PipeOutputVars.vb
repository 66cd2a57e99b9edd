' Fills a caller-supplied array with one pipe output quantity, chosen by the numeric OutType, for
' a single pipe or a range of pipes, optionally converted to the display unit named in Units. An
' opening block uses the analysis type, Index, the requested time step and the calling window to
' decide whether values come from the live solver results or from a saved output file. Each Select
' Case branch then loops over the chosen range, calls GetPipeIndexOrValueFromOutFile once per
' position, and either computes the value from live pipe data or scales the value read from the
' file, writing it into TempArray at the loop position. Values at or below the not-available
' threshold from GetSpecialOutputFlags are usually passed through unscaled so the marker survives,
' and the two cost branches also rewrite a display-unit setting in shared output data. Option
' Compare Text makes string comparisons case-insensitive, and Option Strict Off allows the
' implicit Double-to-Single narrowing used throughout.
Option Compare Text
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Module SolveMod

    ''' <summary>
    ''' TempArray must already be dimensioned to cover every position from the first to the last
    ''' index chosen below, because elements are written by position and never resized. TimeStep is
    ''' ByVal, so the adjustments made to it below stay local. PrimaryWindow is read only in the
    ''' non-steady branch when no time step was passed and file use was requested. GetTrueInput
    ''' matters only for the diameter and area outputs, and ConvertUnits False turns every
    ''' conversion into a pass-through.
    ''' </summary>
    Friend Sub GetPipeOutputVars(ByRef TempArray() As Double, ByRef OutType As Integer, ByRef Units As String, ByRef Index As Integer, Optional ByRef GetTrueInput As Boolean = False, Optional ByRef ConvertUnits As Boolean = True, Optional ByVal TimeStep As Integer = -1, Optional ByRef UseOutputFile As Boolean = False, Optional ByRef PrimaryWindow As Integer = PrimaryWindowEnum.OUTPUT_WINDOW) 'Primary Window optional parameter used by the Visual Solve All loop calls

        'This may be called as a general function or when animating. If TimeStep is >= 0, then the
        'values need to be read from the output file at the indicated time step. In this case, Index
        'indicates the pipe number for the return of the output variables.
        'If the time step is not specified, then the Index variable refers to the pipe number. Index = -1
        'means that all variables are obtained.

        Dim Temp1 As Double
        ' TempTemp holds the second operand of a calculation: the ambient pressure reference for
        ' gauge conversions, the fittings pressure drop, the downstream value being averaged, or
        ' the converted downstream temperature.
        Dim TempTemp As Double
        ' TempRho is used only as scratch for the downstream temperature when the wall and surface
        ' temperature branch averages two ends.
        Dim TempRho As Double
        ' Temps is Single, so temperatures and saturation values stored here are narrowed from
        ' Double before conversion and storage.
        Dim Temps As Single
        ' Factor is the multiplier applied to live and file values. It is forced to 1 when
        ' ConvertUnits is False; otherwise each branch that scales by it assigns it before its
        ' loop, and a few branches assign it again inside the loop.
        Dim Factor As Single
        ' FluidIndex only carries the selected Nusselt correlation in the heat transfer
        ' coefficient branch.
        Dim FluidIndex As Integer
        ' Count is both the loop position and the TempArray index; the cost branches also borrow
        ' it as scratch before their loop resets it.
        Dim Count As Integer
        ' Count2 first holds the loop start, then is overwritten on every lookup with the pipe
        ' index for live data, or with zero or less when the value comes from ReturnValue.
        Dim Count2 As Integer
        Dim Count3 As Integer
        ' UseOutput is the effective choice between file and live data after the analysis-type
        ' rules below are applied.
        Dim UseOutput As Boolean
        ' ReturnValue receives the value read from the output file when the lookup does not yield
        ' a live pipe index.
        Dim ReturnValue As Double

        ' Working on a local copy keeps the caller's ByRef UseOutputFile unchanged when the rules
        ' below override it.
        UseOutput = UseOutputFile

        ' Steady and transient WH analyses allow file reads only for a full-table request; any
        ' single-pipe request is always served from live data.
        If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Or FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Then
            ' Index -1 means the full table, so the caller's UseOutputFile decides between reading
            ' step 0 of the file and using live values.
            If Index = -1 Then
                If UseOutputFile Then
                    ' Step 0 is the only step read from the file for these analysis types.
                    TimeStep = 0
                Else
                    ' A negative step marks live data for the lookup.
                    TimeStep = -1
                End If
            Else
                ' For a single pipe or for Index 0, the file flag and any requested step are
                ' discarded here.
                UseOutput = False
                TimeStep = -1
            End If
        Else
            ' For other analysis types, a caller that asks for the file without naming a step gets
            ' the step currently shown in the window that asked.
            If TimeStep = -1 And UseOutput Then
                ' The visual report window and the output window each track their own current
                ' step, so the PrimaryWindow argument picks which one to follow.
                If PrimaryWindow = PrimaryWindowEnum.VISUAL_REPORT_WINDOW Then
                    TimeStep = FORMVisual.CurrentStep
                Else
                    TimeStep = FORMOutput.CurrentStep
                End If
            End If
            ' A non-negative step forces file use even if the caller passed UseOutputFile False;
            ' for example TimeStep 12 with UseOutputFile False still reads step 12 from the file.
            If TimeStep >= 0 Then
                UseOutput = True
            End If
        End If

        ' A positive Index restricts the loop to that one position, so only TempArray(Index) is
        ' written; Index 7 gives a loop from 7 to 7.
        If Index > 0 Then
            Count2 = Index
            Count3 = Index
        ElseIf Index = -1 Then
            ' Index -1 covers every row of the output list, sized by MSPipeOutput.NumItems rather
            ' than by the pipe array.
            Count2 = 1
            Count3 = MSPipeOutput.NumItems
        Else
            ' Index 0, or any other value below -1, covers pipe positions 1 through MaxPipeIndex.
            Count2 = 1
            Count3 = MaxPipeIndex
        End If

        ' With ConvertUnits False no branch reassigns Factor, so every scaled value is stored in
        ' the internal unit it was computed in.
        If Not ConvertUnits Then
            Factor = 1
        End If

        ' OutType selects one quantity; any value without a branch falls to Case Else and fills
        ' the range with the not-available marker.
        Select Case OutType

            Case 1 'Flow at Beginning of Pipe

                ' Volumetric flow is scaled from cubic feet per second to the requested unit.
                If (ConvertUnits) Then Factor = CodeBase.UNITS.Convert_From_CFS(Units)

                ' A VB For loop evaluates its start and end once, so the lookup below overwriting
                ' Count2 does not change how many positions are visited.
                For Count = Count2 To Count3

                    ' After this call the code reads Count2 as the live pipe index when it is
                    ' positive and otherwise uses ReturnValue as the value from the file.
                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        With PipeObj(Count2)
                            ' Volumetric flow is area times the upstream velocity; for example an
                            ' area of 0.5 ft² and 10 ft/s gives 5 ft³/s before Factor is applied.
                            TempArray(Count) = Factor * PipeObj(Count2).Area * VelocityInPipe(Count2, 1)
                        End With
                    Else
                        ' File values are stored already in the internal flow unit, so only the
                        ' unit factor is applied.
                        TempArray(Count) = Factor * ReturnValue
                    End If
                Next Count

            Case 2 'Flow at End of Pipe

                If (ConvertUnits) Then Factor = CodeBase.UNITS.Convert_From_CFS(Units)

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        With PipeObj(Count2)
                            ' Same product as the upstream flow, using the downstream velocity
                            ' selected by index 2.
                            TempArray(Count) = Factor * PipeObj(Count2).Area * VelocityInPipe(Count2, 2)
                        End With
                    Else
                        TempArray(Count) = Factor * ReturnValue
                    End If
                Next Count

            Case 3 'Flow at average of beginning and end of pipe

                If (ConvertUnits) Then Factor = CodeBase.UNITS.Convert_From_CFS(Units)

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        With PipeObj(Count2)
                            ' Velocity index 0 selects the averaged velocity, giving an average
                            ' volumetric flow.
                            TempArray(Count) = Factor * PipeObj(Count2).Area * VelocityInPipe(Count2, 0)
                        End With
                    Else
                        TempArray(Count) = Factor * ReturnValue
                    End If
                Next Count

            Case 4 'Mass Flow Rate in pipes

                ' This first factor is a fallback; in the concentration-balance cases below it is
                ' recomputed per pipe.
                If (ConvertUnits) Then Factor = CodeBase.UNITS.Convert_from_lbm_s(Units)

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        ' With a ChemPak database and concentration balance on, the pipe's
                        ' concentrations are set before the mass flow is read and the factor is
                        ' rebuilt.
                        If (COMPDATA.SystemData.DatabaseSource = DatabaseSourceEnum.ChemPak_Binary Or
                            COMPDATA.SystemData.DatabaseSource = DatabaseSourceEnum.ChemPak_ASCII) And
                            SolutionData.ConcentrationBalance Then
                            AFTSetConcentrations(NumberOfPureFluids, Count2, COMPDATA.objtypesEnum.objtypePipe, SolutionData.ConcentrationBalance)
                            ' Factor is recomputed after the fluid state for this pipe is set
                            ' rather than reused from before the loop, so any unit whose
                            ' conversion depends on that state is evaluated for this pipe.
                            If (ConvertUnits) Then Factor = CodeBase.UNITS.Convert_from_lbm_s(Units)
                        ElseIf COMPDATA.SystemData.DatabaseSource = DatabaseSourceEnum.General_Fluids And SolutionData.ConcentrationBalance Then
                            ' The general-fluids database with concentration balance updates this
                            ' pipe's standard conditions instead, and the factor is rebuilt for
                            ' the same reason.
                            UpdateSTPConditions(Count2, COMPDATA.objtypesEnum.objtypePipe)
                            If (ConvertUnits) Then Factor = CodeBase.UNITS.Convert_from_lbm_s(Units)
                        End If
                        ' Mass flow is read directly from the pipe's stored flow, not from area
                        ' and velocity.
                        TempArray(Count) = Factor * PipeObj(Count2).OutputFlowPipe
                    Else
                        TempArray(Count) = Factor * ReturnValue
                    End If
                Next Count

            Case 5 'Velocity at Beginning of pipe

                ' Velocity branches use the feet-per-second conversion and read velocity index 1,
                ' 2 or 0 for upstream, downstream and average.
                If (ConvertUnits) Then Factor = CodeBase.UNITS.Convert_From_FPS(Units)

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        TempArray(Count) = Factor * VelocityInPipe(Count2, 1)
                    Else
                        TempArray(Count) = Factor * ReturnValue
                    End If
                Next Count

            Case 6 'Velocity at end of pipe

                If (ConvertUnits) Then Factor = CodeBase.UNITS.Convert_From_FPS(Units)

                For Count = Count2 To Count3
                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)
                    If Count2 > 0 Then
                        ' Downstream velocity uses index 2 of the same velocity accessor as the
                        ' flow branches.
                        TempArray(Count) = Factor * VelocityInPipe(Count2, 2)
                    Else
                        TempArray(Count) = Factor * ReturnValue
                    End If
                Next Count

            Case 7 'Velocity at average of the beginning and end of pipe

                If (ConvertUnits) Then Factor = CodeBase.UNITS.Convert_From_FPS(Units)

                For Count = Count2 To Count3
                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)
                    If Count2 > 0 Then
                        ' Index 0 gives the averaged velocity.
                        TempArray(Count) = Factor * VelocityInPipe(Count2, 0)
                    Else
                        TempArray(Count) = Factor * ReturnValue
                    End If
                Next Count

            Case 8 'Absolute Pressure at upstream end of pipe (inlet pressure)

                ' Pressure branches do not use Factor because ConvertPressure may need an ambient
                ' reference that changes per pipe.
                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        ' MaxMinPipePress selector 1 is the inlet pressure here; the last two
                        ' arguments are False for the absolute value.
                        Temp1 = MaxMinPipePress(Count2, 1, False, False)
                    Else
                        Temp1 = ReturnValue
                    End If

                    If ConvertUnits Then
                        ' For a gauge-type target unit the ambient pressure at the pipe inlet is
                        ' the reference; an absolute unit passes a zero reference.
                        If Not CodeBase.UNITS.IsPressAbsolute(Units) Then
                            If Count2 > 0 Then
                                ' Live data takes the inlet ambient from GetPAmbientAt using the
                                ' pipe index and end 1.
                                TempTemp = GetPAmbientAt(PressureAmbientLocationEnum.UsePipeIndex, Count2, 1, 0.0F, 0)
                            Else
                                ' File data reads the stored inlet ambient pressure for the same
                                ' row and step, so the reference matches the time step of the
                                ' value.
                                GetPipeIndexOrValueFromOutFile(Index, Count, objoutPressAmbientAtInlet, TimeStep, UseOutput, Count2, TempTemp)
                            End If
                        Else
                            TempTemp = 0.0F
                        End If
                        ' ConvertPressure receives the absolute value and the reference in one
                        ' call, so a gauge result is absolute minus ambient in the target unit.
                        TempArray(Count) = CodeBase.UNITS.ConvertPressure(Temp1, "", Units, TempTemp)
                    Else
                        TempArray(Count) = Temp1
                    End If
                Next Count

            Case 9 'Absolute Pressure at downstream end of pipe (Outlet pressure)

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        ' Selector 2 gives the outlet pressure.
                        Temp1 = MaxMinPipePress(Count2, 2, False, False)
                    Else
                        Temp1 = ReturnValue
                    End If

                    If ConvertUnits Then
                        ' The outlet branch mirrors the inlet one but uses the outlet ambient
                        ' pressure as the gauge reference.
                        If Not CodeBase.UNITS.IsPressAbsolute(Units) Then
                            If Count2 > 0 Then
                                TempTemp = GetPAmbientAt(PressureAmbientLocationEnum.UsePipeIndex, Count2, 2, 0.0F, 0)
                            Else
                                ' The file path reads the stored outlet ambient pressure for this
                                ' row and step.
                                GetPipeIndexOrValueFromOutFile(Index, Count, objoutPressAmbientAtOutlet, TimeStep, UseOutput, Count2, TempTemp)
                            End If
                        Else
                            TempTemp = 0.0F
                        End If
                        TempArray(Count) = CodeBase.UNITS.ConvertPressure(Temp1, "", Units, TempTemp)
                    Else
                        TempArray(Count) = Temp1
                    End If
                Next Count

            Case 10 'Absolute maximum pressure in the pipe

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        ' Selector 7 gives the maximum pressure in the pipe; it is converted
                        ' without an ambient reference.
                        Temp1 = MaxMinPipePress(Count2, 7, False, False)
                    Else
                        Temp1 = ReturnValue
                    End If

                    If ConvertUnits Then
                        TempArray(Count) = CodeBase.UNITS.ConvertPressure(Temp1, "", Units)
                    Else
                        TempArray(Count) = Temp1
                    End If
                Next Count

            Case 11 'Delta p across pipe

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        ' Selector 3 gives the pressure drop across the pipe; for gauge-type units
                        ' the inlet ambient is passed as the reference.
                        Temp1 = MaxMinPipePress(Count2, 3, False, False)
                    Else
                        Temp1 = ReturnValue
                    End If
                    If ConvertUnits Then
                        If Not CodeBase.UNITS.IsPressAbsolute(Units) Then
                            If Count2 > 0 Then
                                TempTemp = GetPAmbientAt(PressureAmbientLocationEnum.UsePipeIndex, Count2, 1, 0.0F, 0)
                            Else
                                GetPipeIndexOrValueFromOutFile(Index, Count, objoutPressAmbientAtInlet, TimeStep, UseOutput, Count2, TempTemp)
                            End If
                        Else
                            TempTemp = 0.0F
                        End If
                        TempArray(Count) = CodeBase.UNITS.ConvertPressure(Temp1, "", Units, TempTemp)
                    Else
                        TempArray(Count) = Temp1
                    End If
                Next Count

            Case 12 'Delta p across fittings in the pipe

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        ' Selector 4 gives the fittings pressure drop; unlike the pipe drop, its
                        ' gauge reference is the outlet ambient pressure.
                        Temp1 = MaxMinPipePress(Count2, 4, False, False)
                    Else
                        Temp1 = ReturnValue
                    End If
                    If ConvertUnits Then
                        If Not CodeBase.UNITS.IsPressAbsolute(Units) Then
                            If Count2 > 0 Then
                                TempTemp = GetPAmbientAt(PressureAmbientLocationEnum.UsePipeIndex, Count2, 2, 0.0F, 0)
                            Else
                                GetPipeIndexOrValueFromOutFile(Index, Count, objoutPressAmbientAtOutlet, TimeStep, UseOutput, Count2, TempTemp)
                            End If
                        Else
                            TempTemp = 0.0F
                        End If
                        TempArray(Count) = CodeBase.UNITS.ConvertPressure(Temp1, "", Units, TempTemp)
                    Else
                        TempArray(Count) = Temp1
                    End If
                Next Count


            Case 13 'Delta P across valve

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        ' Selector 8 gives the valve pressure drop, converted without an ambient
                        ' reference.
                        Temp1 = MaxMinPipePress(Count2, 8, False, False)
                    Else
                        Temp1 = ReturnValue
                    End If
                    If ConvertUnits Then
                        TempArray(Count) = CodeBase.UNITS.ConvertPressure(Temp1, "", Units)
                    Else
                        TempArray(Count) = Temp1
                    End If
                Next Count

            Case 14 'Pressure at beginning of the SD section of the pipe (gauge pressure)

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    ' Unrecognized units read the absolute form; recognized units read the gauge
                    ' form (fourth argument True) only when the target unit is not absolute.
                    If Count2 > 0 Then
                        If Not UnitsExist(Units) Then
                            Temp1 = MaxMinPipePress(Count2, 5, False, False)
                        Else
                            If (CodeBase.UNITS.IsPressAbsolute(Units)) Then
                                Temp1 = MaxMinPipePress(Count2, 5, False, False)
                            Else
                                Temp1 = MaxMinPipePress(Count2, 5, False, True)
                            End If
                        End If
                    Else
                        Temp1 = ReturnValue
                    End If

                    If (ConvertUnits) Then
                        If (CodeBase.UNITS.IsPressAbsolute(Units)) Then
                            ' Values at or below the not-available threshold from
                            ' GetSpecialOutputFlags are the marker and are stored unconverted so
                            ' callers can still recognise them.
                            If Temp1 > GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber, True) Then
                                TempArray(Count) = CodeBase.UNITS.ConvertPressure(Temp1, "", Units)
                            Else
                                TempArray(Count) = Temp1
                            End If
                        Else
                            ' For gauge targets the live value is already gauge, so it is
                            ' converted from psig with a zero reference.
                            If Count2 > 0 Then
                                TempArray(Count) = CodeBase.UNITS.ConvertPressure(Temp1, "psig", Units, 0.0F)
                            Else
                                ' The file path discards the first file value and reads the stored
                                ' gauge SD inlet pressure, forcing file use, before converting it
                                ' from psig.
                                GetPipeIndexOrValueFromOutFile(Index, Count, objoutPressSDInletGauge, TimeStep, True, Count2, ReturnValue)
                                TempArray(Count) = CodeBase.UNITS.ConvertPressure(CSng(ReturnValue), "psig", Units, 0.0F)
                            End If
                        End If
                    Else
                        TempArray(Count) = Temp1
                    End If
                Next Count

            Case 15 'Pressure at end of the SD section of the pipe (gauge pressure)

                For Count = Count2 To Count3


                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    ' The SD outlet branch uses selector 6 with the same unit rules as the SD
                    ' inlet branch above.
                    If Count2 > 0 Then
                        If Not UnitsExist(Units) Then
                            Temp1 = MaxMinPipePress(Count2, 6, False, False)
                        Else
                            If (CodeBase.UNITS.IsPressAbsolute(Units)) Then
                                Temp1 = MaxMinPipePress(Count2, 6, False, False)
                            Else
                                Temp1 = MaxMinPipePress(Count2, 6, False, True)
                            End If
                        End If
                    Else
                        Temp1 = ReturnValue
                    End If

                    If (ConvertUnits) Then
                        If (CodeBase.UNITS.IsPressAbsolute(Units)) Then
                            If (Temp1 > GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber, True)) Then
                                TempArray(Count) = CodeBase.UNITS.ConvertPressure(Temp1, "", Units)
                            Else
                                TempArray(Count) = Temp1
                            End If
                        Else
                            If Count2 > 0 Then
                                TempArray(Count) = CodeBase.UNITS.ConvertPressure(Temp1, "psig", Units, 0.0F)
                            Else
                                ' File data for gauge targets is re-read as the stored gauge SD
                                ' outlet pressure.
                                GetPipeIndexOrValueFromOutFile(Index, Count, objoutPressSDOutletGauge, TimeStep, True, Count2, ReturnValue)
                                TempArray(Count) = CodeBase.UNITS.ConvertPressure(CSng(ReturnValue), "psig", Units, 0.0F)
                            End If
                        End If
                    Else
                        TempArray(Count) = Temp1
                    End If
                Next Count

            ' Branches 160 and 161 read the SD inlet and outlet value with the fourth argument
            ' True and store it with no unit conversion, whatever ConvertUnits says.
            Case 160 'Absolute Pressure At the SD section of pipe inlet

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        Temp1 = MaxMinPipePress(Count2, 5, False, True)
                    Else
                        Temp1 = ReturnValue
                    End If
                    TempArray(Count) = Temp1
                Next Count

            Case 161
                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        Temp1 = MaxMinPipePress(Count2, 6, False, True)
                    Else
                        Temp1 = ReturnValue
                    End If
                    TempArray(Count) = Temp1
                Next Count

            Case 17 'Delta P from external calculation

                ' Converting a value of 1 from psid gives the multiplier for pressure differences;
                ' this works as a plain factor because a difference carries no ambient offset.
                If (ConvertUnits) Then Factor = CodeBase.UNITS.ConvertPressure(1, "psid", Units)

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        ' The annular-flow pressure change is read from the pipe's internal output
                        ' variables without a sign change.
                        Temp1 = GetPipeInternalOutputVar(Count2, objoutDeltaPAnnularFlow)
                        TempArray(Count) = Factor * Temp1
                    Else
                        TempArray(Count) = Factor * ReturnValue
                    End If
                Next Count

            Case 18 'Delta P due to friction in pipe from output file

                ' Branches 18, 19 and 142 build the difference factor from an empty source unit,
                ' while 17, 20, 21 and 22 name psid.
                If (ConvertUnits) Then Factor = CodeBase.UNITS.ConvertPressure(1, "", Units)

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        ' Live internal pressure changes are negated in these branches, while file
                        ' values are only scaled, so the file is read as holding the already
                        ' signed result.
                        Temp1 = -GetPipeInternalOutputVar(Count2, objoutDeltaPFriction)
                        TempArray(Count) = Factor * Temp1
                    Else
                        TempArray(Count) = Factor * ReturnValue
                    End If
                Next Count

            Case 19 'Delta P due to velocity from output file

                If (ConvertUnits) Then Factor = CodeBase.UNITS.ConvertPressure(1, "", Units)

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        Temp1 = -GetPipeInternalOutputVar(Count2, objoutDeltaPVel)
                        TempArray(Count) = Factor * Temp1
                    Else
                        TempArray(Count) = Factor * ReturnValue
                    End If
                Next Count

            Case 20 'Delta P due to acceleration from output file

                If (ConvertUnits) Then Factor = CodeBase.UNITS.ConvertPressure(1, "psid", Units)

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        Temp1 = -GetPipeInternalOutputVar(Count2, objoutDeltaPAccel)
                        TempArray(Count) = Factor * Temp1
                    Else
                        TempArray(Count) = Factor * ReturnValue
                    End If
                Next Count

            Case 142 'Delta P across pump from external calculation

                If (ConvertUnits) Then Factor = CodeBase.UNITS.ConvertPressure(1, "", Units)

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        ' The pump pressure change follows the same negate-then-scale pattern as
                        ' the friction, velocity and acceleration terms.
                        Temp1 = -GetPipeInternalOutputVar(Count2, objoutDeltaPPump)
                        TempArray(Count) = Factor * Temp1
                    Else
                        TempArray(Count) = Factor * ReturnValue
                    End If
                Next Count

            Case 21 'Change in pressure (psid)

                If (ConvertUnits) Then Factor = CodeBase.UNITS.ConvertPressure(1, "psid", Units)

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        ' The SD-calculated pressure change is also negated before scaling.
                        Temp1 = -GetPipeInternalOutputVar(Count2, objoutPipeDeltaPSDCalc)
                        TempArray(Count) = Factor * Temp1
                    Else
                        TempArray(Count) = Factor * ReturnValue
                    End If
                Next Count

            Case 22 'Assoc % change in pressure

                If (ConvertUnits) Then Factor = CodeBase.UNITS.ConvertPressure(1, "psid", Units)

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        ' The result is the pipe pressure drop (selector 3) minus the fittings
                        ' drop (selector 4); for example 10 and 2 give 8 before Factor.
                        Temp1 = MaxMinPipePress(Count2, 3, False, False)
                        TempTemp = MaxMinPipePress(Count2, 4, False, False)
                        ' Both operands must exceed the not-available threshold; if either is the
                        ' marker, the marker itself is scaled and stored instead of a difference.
                        If Temp1 > GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber, True) And TempTemp > GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber, True) Then
                            TempArray(Count) = Factor * (Temp1 - TempTemp)
                        Else
                            TempArray(Count) = Factor * GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber)
                        End If
                    Else
                        TempArray(Count) = Factor * ReturnValue
                    End If
                Next Count

            Case 23 'Pressure drop in psia/ft

                If (ConvertUnits) Then Factor = CodeBase.UNITS.Convert_From_psiaPerFt(Units)

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        Temp1 = MaxMinPipePress(Count2, 3, False, False)
                        TempTemp = MaxMinPipePress(Count2, 4, False, False)
                        If Temp1 > GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber, True) And TempTemp > GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber, True) Then
                            ' Dividing the pipe-minus-fittings drop by total length gives a
                            ' gradient; for example (10 − 2) / 100 ft gives 0.08 per foot before
                            ' Factor.
                            TempArray(Count) = Factor * ((Temp1 - TempTemp) / PipeObj(Count2).LengthTotalFeet)
                        Else
                            TempArray(Count) = Factor * GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber)
                        End If
                    Else
                        TempArray(Count) = Factor * ReturnValue
                    End If
                Next Count

            Case 24 'dP loss due to wall shear per foot

                If (ConvertUnits) Then Factor = CodeBase.UNITS.Convert_From_psiaPerFt(Units)

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        Temp1 = -GetPipeInternalOutputVar(Count2, objoutDeltaPFriction)
                        ' Friction loss is negated and divided by total length, so LengthTotalFeet
                        ' must be non-zero for a finite result.
                        TempArray(Count) = Factor * Temp1 / PipeObj(Count2).LengthTotalFeet
                    Else
                        TempArray(Count) = Factor * ReturnValue
                    End If
                Next Count

            Case 25 'dP loss due to accel loss per foot

                If (ConvertUnits) Then Factor = CodeBase.UNITS.Convert_From_psiaPerFt(Units)

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        Temp1 = -GetPipeInternalOutputVar(Count2, objoutDeltaPAccel)
                        ' Acceleration loss per foot uses the same length division.
                        TempArray(Count) = Factor * Temp1 / PipeObj(Count2).LengthTotalFeet
                    Else
                        TempArray(Count) = Factor * ReturnValue
                    End If
                Next Count

            Case 32 'Static Temperature at upstream side of Pipe

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        ' Upstream temperature is not available when the pipe is computed outside
                        ' the solver or marked as transfer; saturated pipes still report it.
                        If PipeObj(Count2).SolutionStatus = SolutionStatusEnum.StatusComputedByNonAFT Or PipeObj(Count2).SolutionStatus = SolutionStatusEnum.StatusXfer Then
                            Temps = GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber)
                        Else
                            Temps = TemperatureStaticInPipe(Count2, 1)
                        End If
                    Else
                        Temps = ReturnValue
                    End If

                    If ConvertUnits Then
                        ' The converted value includes the marker when it was chosen above, since
                        ' this step does not test the threshold.
                        TempArray(Count) = CodeBase.UNITS.ConvertTemperature(Temps, "", Units)
                    Else
                        TempArray(Count) = Temps
                    End If
                Next Count

            Case 33 'Static Temperature at downstream side of Pipe

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        ' Downstream temperature is not available for saturated pipes or pipes
                        ' computed outside the solver; transfer pipes still report it.
                        If PipeObj(Count2).SolutionStatus = SolutionStatusEnum.StatusSaturated Or PipeObj(Count2).SolutionStatus = SolutionStatusEnum.StatusComputedByNonAFT Then
                            Temps = GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber)
                        Else
                            Temps = TemperatureStaticInPipe(Count2, 2)
                        End If
                    Else
                        Temps = ReturnValue
                    End If

                    If ConvertUnits Then
                        TempArray(Count) = CodeBase.UNITS.ConvertTemperature(Temps, "", Units)
                    Else
                        TempArray(Count) = Temps
                    End If
                Next Count

            Case 34 'Static Temperature at average of Pipe

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        ' The average needs both ends, so it is not available if any of the three
                        ' excluding statuses applies.
                        If PipeObj(Count2).SolutionStatus = SolutionStatusEnum.StatusComputedByNonAFT Or PipeObj(Count2).SolutionStatus = SolutionStatusEnum.StatusSaturated Or PipeObj(Count2).SolutionStatus = SolutionStatusEnum.StatusXfer Then
                            Temps = GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber)
                        Else
                            Temps = TemperatureStaticInPipe(Count2, 0)
                        End If
                    Else
                        Temps = ReturnValue
                    End If

                    If ConvertUnits Then
                        TempArray(Count) = CodeBase.UNITS.ConvertTemperature(Temps, "", Units)
                    Else
                        TempArray(Count) = Temps
                    End If
                Next Count

            Case 35 'Stagnation Temperature at upstream side of Pipe

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        If PipeObj(Count2).SolutionStatus = SolutionStatusEnum.StatusComputedByNonAFT Or PipeObj(Count2).SolutionStatus = SolutionStatusEnum.StatusXfer Then
                            Temps = GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber)
                        Else
                            ' Stagnation temperatures come from the pipe's stored end values
                            ' rather than the static-temperature accessor.
                            Temps = PipeObj(Count2).OutputTemperatureStag(1)
                        End If
                    Else
                        Temps = ReturnValue
                    End If

                    If ConvertUnits Then
                        TempArray(Count) = CodeBase.UNITS.ConvertTemperature(Temps, "", Units)
                    Else
                        TempArray(Count) = Temps
                    End If
                Next Count

            Case 36 'Stagnation Temperature at downstream side of Pipe

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        If PipeObj(Count2).SolutionStatus = SolutionStatusEnum.StatusSaturated Or PipeObj(Count2).SolutionStatus = SolutionStatusEnum.StatusComputedByNonAFT Then
                            Temps = GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber)
                        Else
                            Temps = PipeObj(Count2).OutputTemperatureStag(2)
                        End If
                    Else
                        Temps = ReturnValue
                    End If

                    If ConvertUnits Then
                        TempArray(Count) = CodeBase.UNITS.ConvertTemperature(Temps, "", Units)
                    Else
                        TempArray(Count) = Temps
                    End If
                Next Count

            Case 37 'Stagnation Temperature at Average of Pipe

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        If PipeObj(Count2).SolutionStatus = SolutionStatusEnum.StatusComputedByNonAFT Or PipeObj(Count2).SolutionStatus = SolutionStatusEnum.StatusSaturated Or PipeObj(Count2).SolutionStatus = SolutionStatusEnum.StatusXfer Then
                            Temps = GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber)
                        Else
                            ' The average is the arithmetic mean of the two ends; for example 500
                            ' and 520 give 510 before conversion.
                            Temps = 0.5 * (PipeObj(Count2).OutputTemperatureStag(1) + PipeObj(Count2).OutputTemperatureStag(2))
                        End If
                    Else
                        Temps = ReturnValue
                    End If

                    If ConvertUnits Then
                        TempArray(Count) = CodeBase.UNITS.ConvertTemperature(Temps, "", Units)
                    Else
                        TempArray(Count) = Temps
                    End If
                Next Count

            Case 38 'Change in Temperature 

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        With PipeObj(Count2)
                            ' Each end is converted on its own before subtracting, so any unit
                            ' offset cancels; 520 R and 500 R become about 60.33 °F and 40.33 °F,
                            ' a difference of 20.
                            If ConvertUnits Then
                                TempTemp = CodeBase.UNITS.ConvertTemperature(CSng(.OutputTemperatureStag(2)), "", Units)
                                TempArray(Count) = CodeBase.UNITS.ConvertTemperature(CSng(.OutputTemperatureStag(1)), "", Units) - TempTemp
                            Else
                                ' The result is upstream minus downstream, positive when the fluid
                                ' cools along the pipe.
                                TempArray(Count) = .OutputTemperatureStag(1) - .OutputTemperatureStag(2)
                            End If
                        End With
                    Else
                        ' File values are stored as differences, so the delta-Rankine factor is
                        ' used instead of an absolute temperature conversion.
                        If ConvertUnits Then Factor = CodeBase.UNITS.Convert_From_DeltaRankine(Units)
                        TempArray(Count) = Factor * ReturnValue
                    End If
                Next Count

            Case 152 'Change in Temperature 

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        With PipeObj(Count2)
                            If ConvertUnits Then
                                ' Same difference as branch 38 but using static end temperatures.
                                TempTemp = CodeBase.UNITS.ConvertTemperature(CSng(.OutputTemperatureStatic(2)), "", Units)
                                TempArray(Count) = CodeBase.UNITS.ConvertTemperature(CSng(.OutputTemperatureStatic(1)), "", Units) - TempTemp
                            Else
                                TempArray(Count) = .OutputTemperatureStatic(1) - .OutputTemperatureStatic(2)
                            End If
                        End With
                    Else
                        If ConvertUnits Then Factor = CodeBase.UNITS.Convert_From_DeltaRankine(Units)
                        TempArray(Count) = Factor * ReturnValue
                    End If
                Next Count

            Case 39 'Specific Enthalpy at Upstream end of Pipe

                ' Enthalpy branches share the Btu per lbm factor and read end index 1, 2 or 0.
                If (ConvertUnits) Then Factor = CodeBase.UNITS.Convert_From_Btu_p_lbm(Units)

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        TempArray(Count) = Factor * EnthalpyInPipe(Count2, 1)
                    Else
                        TempArray(Count) = Factor * ReturnValue
                    End If
                Next Count

            Case 40 'Specific Enthalpy at Downstream end of Pipe

                If (ConvertUnits) Then Factor = CodeBase.UNITS.Convert_From_Btu_p_lbm(Units)

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        TempArray(Count) = Factor * EnthalpyInPipe(Count2, 2)
                    Else
                        TempArray(Count) = Factor * ReturnValue
                    End If
                Next Count

            Case 41 'Specific Enthalpy at Average of Pipe

                If (ConvertUnits) Then Factor = CodeBase.UNITS.Convert_From_Btu_p_lbm(Units)

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        TempArray(Count) = Factor * EnthalpyInPipe(Count2, 0)
                    Else
                        TempArray(Count) = Factor * ReturnValue
                    End If
                Next Count

            Case 42 'Specific Stagnation Enthalpy at Upstream end of Pipe

                If (ConvertUnits) Then Factor = CodeBase.UNITS.Convert_From_Btu_p_lbm(Units)

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        ' Stagnation enthalpy reads the pipe's stored end values directly.
                        TempArray(Count) = Factor * PipeObj(Count2).OutputEnthalpyStag(1)
                    Else
                        TempArray(Count) = Factor * ReturnValue
                    End If
                Next Count

            Case 43 'Specific Stagnation Enthalpy at Downstream end of Pipe

                If (ConvertUnits) Then Factor = CodeBase.UNITS.Convert_From_Btu_p_lbm(Units)

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        TempArray(Count) = Factor * PipeObj(Count2).OutputEnthalpyStag(2)
                    Else
                        TempArray(Count) = Factor * ReturnValue
                    End If
                Next Count

            Case 44 'Specific Stagnation Enthalpy at Average of Pipe

                If (ConvertUnits) Then Factor = CodeBase.UNITS.Convert_From_Btu_p_lbm(Units)

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        ' Average stagnation enthalpy is the mean of the two ends; 100 and 90 give
                        ' 95 before Factor.
                        TempArray(Count) = Factor * 0.5 * (PipeObj(Count2).OutputEnthalpyStag(1) + PipeObj(Count2).OutputEnthalpyStag(2))
                    Else
                        TempArray(Count) = Factor * ReturnValue
                    End If
                Next Count

            Case 45 'Change in Specific Enthalpy

                If (ConvertUnits) Then Factor = CodeBase.UNITS.Convert_From_Btu_p_lbm(Units)

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        ' The scaled difference downstream minus upstream is negated on the next
                        ' line, so the stored value is upstream minus downstream; 100 upstream and
                        ' 90 downstream give 10.
                        TempArray(Count) = Factor * (PipeObj(Count2).OutputEnthalpyStag(2) - PipeObj(Count2).OutputEnthalpyStag(1))
                        TempArray(Count) = -TempArray(Count)
                    Else
                        TempArray(Count) = Factor * ReturnValue
                    End If
                Next Count

            Case 50 'Density at upstream side of Pipe

                ' Density branches share the lbm per cubic foot factor; 50 to 52 read static
                ' density and 53 to 55 read stagnation density by end index.
                If (ConvertUnits) Then Factor = CodeBase.UNITS.Convert_From_lbm_ft3(Units)

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        TempArray(Count) = Factor * DensityStaticInPipe(Count2, 1)
                    Else
                        TempArray(Count) = Factor * ReturnValue
                    End If
                Next Count

            Case 51 'Density at downstream side of Pipe

                If (ConvertUnits) Then Factor = CodeBase.UNITS.Convert_From_lbm_ft3(Units)

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        TempArray(Count) = Factor * DensityStaticInPipe(Count2, 2)
                    Else
                        TempArray(Count) = Factor * ReturnValue
                    End If
                Next Count

            Case 52 'Density at average of Pipe

                If (ConvertUnits) Then Factor = CodeBase.UNITS.Convert_From_lbm_ft3(Units)

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        TempArray(Count) = Factor * DensityStaticInPipe(Count2, 0)
                    Else
                        TempArray(Count) = Factor * ReturnValue
                    End If
                Next Count

            Case 53 'Density of upstream Control Volume

                If (ConvertUnits) Then Factor = CodeBase.UNITS.Convert_From_lbm_ft3(Units)

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        ' Stagnation density uses the same end indices as the static density
                        ' branches.
                        TempArray(Count) = Factor * DensityStagnationInPipe(Count2, 1)
                    Else
                        TempArray(Count) = Factor * ReturnValue
                    End If
                Next Count

            Case 54 'Density at downstream side of Pipe

                If (ConvertUnits) Then Factor = CodeBase.UNITS.Convert_From_lbm_ft3(Units)

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        TempArray(Count) = Factor * DensityStagnationInPipe(Count2, 2)
                    Else
                        TempArray(Count) = Factor * ReturnValue
                    End If
                Next Count

            Case 55 'Density of downstream Control Volume

                If (ConvertUnits) Then Factor = CodeBase.UNITS.Convert_From_lbm_ft3(Units)

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        TempArray(Count) = Factor * DensityStagnationInPipe(Count2, 0)
                    Else
                        TempArray(Count) = Factor * ReturnValue
                    End If
                Next Count


            Case 59 'Viscosity at upstream side of Pipe

                If (ConvertUnits) Then Factor = CodeBase.UNITS.Convert_From_lbm_p_sec_ft(Units)

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        ' Viscosity is evaluated from the fluid property routine at the upstream
                        ' static temperature and pressure.
                        Temp1 = mu(Count2, TemperatureStaticInPipe(Count2, 1), PressureStaticInPipe(Count2, 1))
                        TempArray(Count) = Factor * Temp1
                    Else
                        TempArray(Count) = Factor * ReturnValue
                    End If
                Next Count

            Case 60

                If (ConvertUnits) Then Factor = CodeBase.UNITS.Convert_From_lbm_p_sec_ft(Units)

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        ' The downstream viscosity uses end-2 static temperature and pressure.
                        Temp1 = mu(Count2, TemperatureStaticInPipe(Count2, 2), PressureStaticInPipe(Count2, 2))
                        TempArray(Count) = Factor * Temp1
                    Else
                        TempArray(Count) = Factor * ReturnValue
                    End If
                Next Count

            Case 61

                If (ConvertUnits) Then Factor = CodeBase.UNITS.Convert_From_lbm_p_sec_ft(Units)

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        Temp1 = mu(Count2, TemperatureStaticInPipe(Count2, 1), PressureStaticInPipe(Count2, 1))
                        TempTemp = mu(Count2, TemperatureStaticInPipe(Count2, 2), PressureStaticInPipe(Count2, 2))
                        ' The average is the mean of the two end viscosities, not a viscosity
                        ' evaluated at an averaged state.
                        TempArray(Count) = Factor * 0.5 * (Temp1 + TempTemp)
                    Else
                        TempArray(Count) = Factor * ReturnValue
                    End If
                Next Count

            Case 62 'kt up

                ' Thermal conductivity branches apply the factor only when heat transfer is
                ' modeled; otherwise the blank-type marker is stored unscaled.
                If ConvertUnits = True Then Factor = CodeBase.UNITS.Convert_From_Btu_p_hr_ft_R(Units)

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        If IsHeatTransferModeled() Then
                            ' Conductivity comes from the property routine at the upstream static
                            ' state.
                            TempArray(Count) = Factor * kt(Count2, TemperatureStaticInPipe(Count2, 1), PressureStaticInPipe(Count2, 1))
                        Else
                            TempArray(Count) = GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnBlank)
                        End If
                    Else
                        ' File values above the not-available threshold are scaled; the marker is
                        ' stored as read.
                        If ReturnValue > GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber, True) Then
                            TempArray(Count) = Factor * ReturnValue
                        Else
                            TempArray(Count) = ReturnValue
                        End If
                    End If
                Next Count

            Case 63 'kt down

                If ConvertUnits = True Then Factor = CodeBase.UNITS.Convert_From_Btu_p_hr_ft_R(Units)

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        If IsHeatTransferModeled() Then
                            TempArray(Count) = Factor * kt(Count2, TemperatureStaticInPipe(Count2, 2), PressureStaticInPipe(Count2, 2))
                        Else
                            TempArray(Count) = GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnBlank)
                        End If
                    Else
                        If ReturnValue > GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber, True) Then
                            TempArray(Count) = Factor * ReturnValue
                        Else
                            TempArray(Count) = ReturnValue
                        End If
                    End If
                Next Count

            Case 64 'kt ave

                If ConvertUnits = True Then Factor = CodeBase.UNITS.Convert_From_Btu_p_hr_ft_R(Units)

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        If IsHeatTransferModeled() Then
                            TempArray(Count) = Factor * kt(Count2, TemperatureStaticInPipe(Count2, 0), PressureStaticInPipe(Count2, 0))
                        Else
                            TempArray(Count) = GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnBlank)
                        End If
                    Else
                        If ReturnValue > GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber, True) Then
                            TempArray(Count) = Factor * ReturnValue
                        Else
                            TempArray(Count) = ReturnValue
                        End If
                    End If
                Next Count

            Case 65 'Cp up

                If ConvertUnits = True Then Factor = CodeBase.UNITS.Convert_From_Btu_p_lbm_R(Units)

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        If IsHeatTransferModeled() Then
                            ' Specific heat follows the conductivity pattern, using the property
                            ' routine at each end's static state.
                            TempArray(Count) = Factor * CP_Arrow(Count2, TemperatureStaticInPipe(Count2, 1), PressureStaticInPipe(Count2, 1))
                        Else
                            TempArray(Count) = GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnBlank)
                        End If
                    Else
                        If ReturnValue > GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber, True) Then
                            TempArray(Count) = Factor * ReturnValue
                        Else
                            TempArray(Count) = ReturnValue
                        End If
                    End If
                Next Count

            Case 66 'Cp down

                If ConvertUnits = True Then Factor = CodeBase.UNITS.Convert_From_Btu_p_lbm_R(Units)

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        If IsHeatTransferModeled() Then
                            TempArray(Count) = Factor * CP_Arrow(Count2, TemperatureStaticInPipe(Count2, 2), PressureStaticInPipe(Count2, 2))
                        Else
                            TempArray(Count) = GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnBlank)
                        End If
                    Else
                        If ReturnValue > GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber, True) Then
                            TempArray(Count) = Factor * ReturnValue
                        Else
                            TempArray(Count) = ReturnValue
                        End If
                    End If
                Next Count

            Case 67 'Cp ave

                If ConvertUnits = True Then Factor = CodeBase.UNITS.Convert_From_Btu_p_lbm_R(Units)

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        If IsHeatTransferModeled() Then
                            TempArray(Count) = Factor * CP_Arrow(Count2, TemperatureStaticInPipe(Count2, 0), PressureStaticInPipe(Count2, 0))
                        Else
                            TempArray(Count) = GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnBlank)
                        End If
                    Else
                        If ReturnValue > GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber, True) Then
                            TempArray(Count) = Factor * ReturnValue
                        Else
                            TempArray(Count) = ReturnValue
                        End If
                    End If
                Next Count

            Case 69

                If (ConvertUnits) Then Factor = CodeBase.UNITS.Convert_From_Btu_p_s(Units)

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        If IsHeatTransferModeled() Then
                            ' The pipe heat rate comes from CalcPipeHeatRate and is scaled to the
                            ' requested power unit.
                            Temp1 = CalcPipeHeatRate(Count2)
                            TempArray(Count) = Factor * Temp1
                        Else
                            TempArray(Count) = GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnBlank)
                        End If
                    Else
                        If ReturnValue > GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber, True) Then
                            TempArray(Count) = Factor * ReturnValue
                        Else
                            TempArray(Count) = ReturnValue
                        End If
                    End If
                Next Count

            Case 70

                If (ConvertUnits) Then Factor = CodeBase.UNITS.Convert_From_Btu_p_s_ft2(Units)

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        If IsHeatTransferModeled() Then
                            With PipeObj(Count2)
                                Temp1 = CalcPipeHeatRate(Count2)
                                ' Heat flux divides the heat rate by heat transfer area, length
                                ' times perimeter times the area ratio; for example 100 Btu/s over
                                ' 50 ft × 2 ft × 1 gives 1 Btu/s·ft².
                                Temp1 = Temp1 / (.LengthTotalFeet * .Perimeter * .HTAreaRatio)
                            End With
                            TempArray(Count) = Factor * Temp1
                        Else
                            TempArray(Count) = GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnBlank)
                        End If
                    Else
                        If ReturnValue > GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber, True) Then
                            TempArray(Count) = Factor * ReturnValue
                        Else
                            TempArray(Count) = ReturnValue
                        End If
                    End If
                Next Count

            ' One branch serves the inner wall and outer surface temperatures at the upstream end,
            ' downstream end and average, told apart by comparing OutType with the named
            ' constants.
            Case 71, 72, 73, 165, 166, 167 'Wall temperature up, down, average

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        With PipeObj(Count2)
                            Select Case .HeatTransferModel
                                ' Without a convective model, both wall and outer surface
                                ' temperatures are reported as the fluid stagnation temperature at
                                ' that end.
                                Case HeatTransferModelEnum.htNone, HeatTransferModelEnum.htHeatFlux
                                    If OutType = Enum_HTWallTempUp_Pipe Or OutType = Enum_HTOuterSurfaceTempUp_Pipe Then
                                        ' Status rules match the fluid temperature branches:
                                        ' upstream is excluded for outside-solver and transfer
                                        ' pipes, downstream for saturated and outside-solver
                                        ' pipes, the average for all three.
                                        Select Case PipeObj(Count2).SolutionStatus
                                            Case SolutionStatusEnum.StatusComputedByNonAFT, SolutionStatusEnum.StatusXfer
                                                Temp1 = GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber)
                                            Case SolutionStatusEnum.StatusSaturated
                                                Temp1 = .OutputTemperatureStag(1)
                                            Case Else
                                                Temp1 = .OutputTemperatureStag(1)
                                        End Select
                                    ElseIf OutType = Enum_HTWallTempDown_Pipe Or OutType = Enum_HTOuterSurfaceTempDown_Pipe Then
                                        Select Case PipeObj(Count2).SolutionStatus
                                            Case SolutionStatusEnum.StatusComputedByNonAFT, SolutionStatusEnum.StatusSaturated
                                                Temp1 = GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber)
                                            Case Else
                                                Temp1 = .OutputTemperatureStag(2)
                                        End Select
                                    ElseIf OutType = Enum_HTWallTempAve_Pipe Or OutType = Enum_HTOuterSurfaceTempAve_Pipe Then
                                        Select Case PipeObj(Count2).SolutionStatus
                                            Case SolutionStatusEnum.StatusComputedByNonAFT, SolutionStatusEnum.StatusSaturated, SolutionStatusEnum.StatusXfer
                                                Temp1 = GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber)
                                            Case Else
                                                ' The average is the mean of the two end stagnation
                                                ' temperatures.
                                                TempTemp = .OutputTemperatureStag(1)
                                                TempRho = .OutputTemperatureStag(2)
                                                Temp1 = 0.5 * (TempTemp + TempRho)
                                        End Select
                                    End If

                                    If ConvertUnits = True Then
                                        TempArray(Count) = CodeBase.UNITS.ConvertTemperature(CSng(Temp1), "", Units)
                                    Else
                                        TempArray(Count) = Temp1
                                    End If
                                Case HeatTransferModelEnum.htConvect, HeatTransferModelEnum.htConvectRad, HeatTransferModelEnum.htConductionConvect, HeatTransferModelEnum.htConductionConvectRad
                                    If OutType = Enum_HTWallTempUp_Pipe Then
                                        Select Case PipeObj(Count2).SolutionStatus
                                            Case SolutionStatusEnum.StatusComputedByNonAFT, SolutionStatusEnum.StatusXfer
                                                Temp1 = GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber)
                                            Case SolutionStatusEnum.StatusSaturated
                                                ' Convective models read the wall temperature array
                                                ' at section 0 for the upstream end.
                                                Temp1 = .PipeWallHT(1, 0)
                                            Case Else
                                                Temp1 = .PipeWallHT(1, 0)
                                        End Select
                                    ElseIf OutType = Enum_HTWallTempDown_Pipe Then
                                        Select Case PipeObj(Count2).SolutionStatus
                                            Case SolutionStatusEnum.StatusComputedByNonAFT, SolutionStatusEnum.StatusSaturated
                                                Temp1 = GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber)
                                            Case Else
                                                ' The downstream wall temperature is the last
                                                ' section, indexed by NumSections.
                                                Temp1 = .PipeWallHT(1, .PipeWallHT.NumSections)
                                        End Select
                                    ElseIf OutType = Enum_HTWallTempAve_Pipe Then
                                        Select Case PipeObj(Count2).SolutionStatus
                                            Case SolutionStatusEnum.StatusComputedByNonAFT, SolutionStatusEnum.StatusSaturated, SolutionStatusEnum.StatusXfer
                                                Temp1 = GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber)
                                            Case Else
                                                ' The average wall temperature is the mean of the
                                                ' first and last sections only, not of every
                                                ' section.
                                                TempTemp = .PipeWallHT(1, 0)
                                                TempRho = .PipeWallHT(1, .PipeWallHT.NumSections)
                                                Temp1 = 0.5 * (TempTemp + TempRho)
                                        End Select
                                    ElseIf OutType = Enum_HTOuterSurfaceTempUp_Pipe Then
                                        Select Case PipeObj(Count2).SolutionStatus
                                            Case SolutionStatusEnum.StatusComputedByNonAFT, SolutionStatusEnum.StatusXfer
                                                Temp1 = GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber)
                                            Case SolutionStatusEnum.StatusSaturated
                                                ' Outer surface temperatures come from
                                                ' GetOuterSurfaceTemp for end 1 or 2.
                                                Temp1 = GetOuterSurfaceTemp(Count2, 1)
                                            Case Else
                                                Temp1 = GetOuterSurfaceTemp(Count2, 1)
                                        End Select
                                    ElseIf OutType = Enum_HTOuterSurfaceTempDown_Pipe Then
                                        Select Case PipeObj(Count2).SolutionStatus
                                            Case SolutionStatusEnum.StatusComputedByNonAFT, SolutionStatusEnum.StatusSaturated
                                                Temp1 = GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber)
                                            Case Else
                                                Temp1 = GetOuterSurfaceTemp(Count2, 2)
                                        End Select
                                    ElseIf OutType = Enum_HTOuterSurfaceTempAve_Pipe Then
                                        Select Case PipeObj(Count2).SolutionStatus
                                            Case SolutionStatusEnum.StatusComputedByNonAFT, SolutionStatusEnum.StatusSaturated, SolutionStatusEnum.StatusXfer
                                                Temp1 = GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber)
                                            Case Else
                                                ' The outer surface average is the mean of both
                                                ' ends, built in three steps on Temp1.
                                                Temp1 = GetOuterSurfaceTemp(Count2, 1)
                                                Temp1 = Temp1 + GetOuterSurfaceTemp(Count2, 2)
                                                Temp1 = 0.5 * Temp1
                                        End Select
                                    End If

                                    ' A negative result is stored as the not-available marker and
                                    ' is not converted.
                                    If Temp1 < 0.0# Then
                                        TempArray(Count) = GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber)
                                    Else
                                        If ConvertUnits = True Then
                                            TempArray(Count) = CodeBase.UNITS.ConvertTemperature(CSng(Temp1), "", Units)
                                        Else
                                            TempArray(Count) = Temp1
                                        End If
                                    End If
                                Case HeatTransferModelEnum.htExteriorFilm_ConvectOnly, HeatTransferModelEnum.htOutputFileByRev
                                    ' These two models have no wall temperature here, so the
                                    ' marker is stored.
                                    TempArray(Count) = GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber)
                            End Select
                        End With
                    Else
                        If ReturnValue > GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber, True) Then
                            ' File values above the threshold are converted to the target
                            ' temperature unit.
                            TempArray(Count) = CodeBase.UNITS.ConvertTemperature(CSng(ReturnValue), "", Units)
                        Else
                            TempArray(Count) = ReturnValue
                        End If
                    End If
                Next Count

            Case 75 'sonic velocity up

                If (ConvertUnits) Then Factor = CodeBase.UNITS.Convert_From_FPS(Units)

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        With PipeObj(Count2)
                            ' Sonic velocity is computed from the upstream static state together
                            ' with the pipe's stored upstream compressibility, specific heat ratio
                            ' and gas constant.
                            TempArray(Count) = Factor * a_sonic(Count2, TemperatureStaticInPipe(Count2, 1), PressureStaticInPipe(Count2, 1), PipeObj(Count2).OutputZ(1), PipeObj(Count2).OutputGamma(1), PipeObj(Count2).OutputRg(1))
                        End With
                    Else
                        TempArray(Count) = Factor * ReturnValue
                    End If
                Next Count

            Case 76 'sonic velocity down

                If (ConvertUnits) Then Factor = CodeBase.UNITS.Convert_From_FPS(Units)

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        With PipeObj(Count2)
                            ' The downstream sonic velocity uses end-2 state and end-2 stored
                            ' properties.
                            TempArray(Count) = Factor * a_sonic(Count2, TemperatureStaticInPipe(Count2, 2), PressureStaticInPipe(Count2, 2), PipeObj(Count2).OutputZ(2), PipeObj(Count2).OutputGamma(2), PipeObj(Count2).OutputRg(2))
                        End With
                    Else
                        TempArray(Count) = Factor * ReturnValue
                    End If
                Next Count

            Case 77 'sonic velocity ave

                If (ConvertUnits) Then Factor = CodeBase.UNITS.Convert_From_FPS(Units)

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        With PipeObj(Count2)
                            Temp1 = a_sonic(Count2, TemperatureStaticInPipe(Count2, 1), PressureStaticInPipe(Count2, 1), PipeObj(Count2).OutputZ(1), PipeObj(Count2).OutputGamma(1), PipeObj(Count2).OutputRg(1))
                            TempTemp = a_sonic(Count2, TemperatureStaticInPipe(Count2, 2), PressureStaticInPipe(Count2, 2), PipeObj(Count2).OutputZ(2), PipeObj(Count2).OutputGamma(2), PipeObj(Count2).OutputRg(2))
                        End With
                        ' The average is the mean of the two end sonic velocities; 1000 and 1100
                        ' ft/s give 1050 before Factor.
                        TempArray(Count) = Factor * 0.5 * (Temp1 + TempTemp)
                    Else
                        TempArray(Count) = Factor * ReturnValue
                    End If
                Next Count

            Case 78, 79 'Heat stagnation up, down

                If (ConvertUnits) Then Factor = CodeBase.UNITS.Convert_From_Btu_p_s(Units)

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        If IsHeatTransferModeled() Then
                            With PipeObj(Count2)
                                ' Heat flow is mass flow times stagnation enthalpy at the chosen
                                ' end; 2 lbm/s and 100 Btu/lbm give 200 Btu/s before Factor.
                                If OutType = Enum_HeatStagnationUp Then
                                    With PipeObj(Count2)
                                        Temp1 = .OutputFlowPipe * .OutputEnthalpyStag(1)
                                    End With
                                Else
                                    With PipeObj(Count2)
                                        Temp1 = .OutputFlowPipe * .OutputEnthalpyStag(2)
                                    End With
                                End If
                            End With
                            TempArray(Count) = Factor * Temp1
                        Else
                            ' When heat transfer is not modeled the blank-type marker is stored
                            ' unscaled.
                            TempArray(Count) = GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnBlank)
                        End If
                    Else
                        If ReturnValue > GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber, True) Then
                            TempArray(Count) = Factor * ReturnValue
                        Else
                            TempArray(Count) = ReturnValue
                        End If
                    End If
                Next Count

            Case 80 'HTC

                If ConvertUnits = True Then Factor = CodeBase.UNITS.Convert_From_Btu_p_hr_ft2_R(Units)

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        If IsHeatTransferModeled() Then
                            With PipeObj(Count2)
                                Temps = GetLogMeanTemperature(.OutputPipeTemperature(1), .OutputPipeTemperature(2), .AmbientTemperatureDegR)
                                ' Only the four convective models produce an internal coefficient;
                                ' any other model yields 0.
                                If .HeatTransferModel = HeatTransferModelEnum.htConvect Or .HeatTransferModel = HeatTransferModelEnum.htConvectRad Or .HeatTransferModel = HeatTransferModelEnum.htConductionConvect Or .HeatTransferModel = HeatTransferModelEnum.htConductionConvectRad Then
                                    FluidIndex = NusseltCorrelation
                                    ' The Dittus-Boelter choice evaluates the coefficient at the
                                    ' value Avg_D returns for the two end stagnation temperatures;
                                    ' other correlations use the average static temperature.
                                    If FluidIndex = NusseltCorrelationEnum.nuDittusBoelter Then
                                        Temp1 = hc_internal(Count2, .OutputFlowPipe, Avg_D(.OutputTemperatureStag(1), .OutputTemperatureStag(2)), PressureStaticInPipe(Count2, 0))
                                    Else
                                        Temp1 = hc_internal(Count2, .OutputFlowPipe, TemperatureStaticInPipe(Count2, 0), PressureStaticInPipe(Count2, 0))
                                    End If
                                Else
                                    Temp1 = 0.0#
                                End If
                            End With
                            ' A negative coefficient becomes the not-available marker; when heat
                            ' transfer is not modeled at all this branch stores the number-type
                            ' marker, not the blank-type used above.
                            If Temp1 < 0.0# Then
                                TempArray(Count) = GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber)
                            Else
                                TempArray(Count) = Factor * Temp1
                            End If
                        Else
                            TempArray(Count) = GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber)
                        End If
                    Else
                        If ReturnValue > GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber, True) Then
                            TempArray(Count) = Factor * ReturnValue
                        Else
                            TempArray(Count) = ReturnValue
                        End If
                    End If
                Next Count

            Case 168 'HTC external film

                If ConvertUnits = True Then Factor = CodeBase.UNITS.Convert_From_Btu_p_hr_ft2_R(Units)

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        If IsHeatTransferModeled() Then
                            With PipeObj(Count2)
                                If .HeatTransferModel = HeatTransferModelEnum.htConvect Or .HeatTransferModel = HeatTransferModelEnum.htConvectRad Or .HeatTransferModel = HeatTransferModelEnum.htConductionConvect Or .HeatTransferModel = HeatTransferModelEnum.htConductionConvectRad Then
                                    ' The external film coefficient for the whole pipe is computed
                                    ' only for the convective models; others yield 0.
                                    Temp1 = hc_external_Wholepipe(Count2)
                                Else
                                    Temp1 = 0.0#
                                End If
                            End With
                            If Temp1 < 0.0# Then
                                TempArray(Count) = GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber)
                            Else
                                TempArray(Count) = Factor * Temp1
                            End If
                        Else
                            TempArray(Count) = GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber)
                        End If
                    Else
                        If ReturnValue > GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber, True) Then
                            TempArray(Count) = Factor * ReturnValue
                        Else
                            TempArray(Count) = ReturnValue
                        End If
                    End If
                Next Count


            Case 81 'u-overall

                If ConvertUnits = True Then Factor = CodeBase.UNITS.Convert_From_Btu_p_hr_ft2_R(Units)

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        If IsHeatTransferModeled() Then
                            With PipeObj(Count2)
                                ' The overall coefficient is reported only for the htConvect
                                ' model; all other models store the marker.
                                If .HeatTransferModel = HeatTransferModelEnum.htConvect Then
                                    TempArray(Count) = Factor * U_Overall_WholePipe(Count2)
                                Else
                                    TempArray(Count) = GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber)
                                End If
                            End With
                        Else
                            TempArray(Count) = GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber)
                        End If
                    Else
                        If ReturnValue > GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber, True) Then
                            TempArray(Count) = Factor * ReturnValue
                        Else
                            TempArray(Count) = ReturnValue
                        End If
                    End If
                Next Count

            Case 83 'Mach number up

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        ' Mach numbers are dimensionless and stored without Factor.
                        TempArray(Count) = PipeObj(Count2).OutputMachNumber(1)
                    Else
                        TempArray(Count) = ReturnValue
                    End If
                Next Count

            Case 84 'Mach number down

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        TempArray(Count) = PipeObj(Count2).OutputMachNumber(2)
                    Else
                        TempArray(Count) = ReturnValue
                    End If
                Next Count

            Case 85 'Mach number ave

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        ' The average Mach number is the mean of the two ends.
                        TempArray(Count) = 0.5 * (PipeObj(Count2).OutputMachNumber(1) + PipeObj(Count2).OutputMachNumber(2))
                    Else
                        TempArray(Count) = ReturnValue
                    End If
                Next Count

            Case 86 'friction factor

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        ' Zero flow stores 0 instead of calling the friction routine.
                        If PipeObj(Count2).OutputFlowPipe <> 0.0# Then
                            With PipeObj(Count2)
                                ' The friction factor uses the signed flow and a Reynolds number
                                ' evaluated at the average static state.
                                TempArray(Count) = f_factor(Count2, .OutputFlowPipe, Re_Arrow(Count2, .OutputFlowPipe, TemperatureStaticInPipe(Count2, 0), PressureStaticInPipe(Count2, 0)), False)
                            End With
                        Else
                            TempArray(Count) = 0.0#
                        End If
                    Else
                        TempArray(Count) = ReturnValue
                    End If
                Next Count

            Case 87 'Reynolds up

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        With PipeObj(Count2)
                            ' Reynolds numbers use the absolute flow, so reversed flow gives a
                            ' positive value; each branch evaluates at the static state of its
                            ' end.
                            TempArray(Count) = Re_Arrow(Count2, Math.Abs(.OutputFlowPipe), TemperatureStaticInPipe(Count2, 1), PressureStaticInPipe(Count2, 1))
                        End With
                    Else
                        TempArray(Count) = ReturnValue
                    End If
                Next Count

            Case 88 'Reynolds down

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        With PipeObj(Count2)
                            TempArray(Count) = Re_Arrow(Count2, Math.Abs(.OutputFlowPipe), TemperatureStaticInPipe(Count2, 2), PressureStaticInPipe(Count2, 2))
                        End With
                    Else
                        TempArray(Count) = ReturnValue
                    End If
                Next Count

            Case 89 'Reynolds avg

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        With PipeObj(Count2)
                            TempArray(Count) = Re_Arrow(Count2, Math.Abs(.OutputFlowPipe), TemperatureStaticInPipe(Count2, 0), PressureStaticInPipe(Count2, 0))
                        End With
                    Else
                        TempArray(Count) = ReturnValue
                    End If
                Next Count

            Case 93 'z up

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        ' Compressibility, gamma and their averages are stored unscaled from the
                        ' pipe's end values.
                        TempArray(Count) = PipeObj(Count2).OutputZ(1)
                    Else
                        TempArray(Count) = ReturnValue
                    End If
                Next Count

            Case 94 'z down

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        TempArray(Count) = PipeObj(Count2).OutputZ(2)
                    Else
                        TempArray(Count) = ReturnValue
                    End If
                Next Count

            Case 95 'z ave

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        TempArray(Count) = 0.5 * (PipeObj(Count2).OutputZ(1) + PipeObj(Count2).OutputZ(2))
                    Else
                        TempArray(Count) = ReturnValue
                    End If
                Next Count

            Case 96 'gamma up

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        TempArray(Count) = PipeObj(Count2).OutputGamma(1)
                    Else
                        TempArray(Count) = ReturnValue
                    End If
                Next Count

            Case 97 'gamma down

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        TempArray(Count) = PipeObj(Count2).OutputGamma(2)
                    Else
                        TempArray(Count) = ReturnValue
                    End If
                Next Count

            Case 98 'gamma ave

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        TempArray(Count) = 0.5 * (PipeObj(Count2).OutputGamma(1) + PipeObj(Count2).OutputGamma(2))
                    Else
                        TempArray(Count) = ReturnValue
                    End If
                Next Count

            Case 99 'friction factor * L/D

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        With PipeObj(Count2)
                            If .OutputFlowPipe <> 0.0# Then
                                ' Friction factor times length over diameter; for example f 0.02,
                                ' L 100 ft and D 0.5 ft give 4.
                                TempArray(Count) = f_factor(Count2, .OutputFlowPipe, Re_Arrow(Count2, .OutputFlowPipe, TemperatureStaticInPipe(Count2, 0), PressureStaticInPipe(Count2, 0)), False) * (.LengthTotalFeet / .IDFeet)
                            Else
                                TempArray(Count) = 0.0#
                            End If
                        End With
                    Else
                        TempArray(Count) = ReturnValue
                    End If
                Next Count

            Case 100 'K of pipe

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        With PipeObj(Count2)
                            If .OutputFlowPipe <> 0.0# Then
                                ' The pipe's K factor comes from GetPipeKFactor; zero flow stores
                                ' 0.
                                TempArray(Count) = GetPipeKFactor(Count2)
                                Select Case COMPDATA.SystemData.AltLossFactorMethod
                                    ' For either equivalent-length loss method, the equivalent
                                    ' length adds f·Le/D; K 1.5, Le 50 ft, f 0.02 and D 0.5 ft
                                    ' give 3.5.
                                    Case alternateLossMethodEnum.alternateLossMethodEquivLength_English, alternateLossMethodEnum.alternateLossMethodEquivLength_Metric
                                        ' Here the friction routine is called with -1.0 in place
                                        ' of a computed Reynolds number, unlike the other friction
                                        ' branches.
                                        TempArray(Count) = TempArray(Count) + PipeObj(Count2).PipeTotalEquivLengthFeet * f_factor(Count2, .OutputFlowPipe, -1.0#, False) / .IDFeet
                                End Select
                            Else
                                TempArray(Count) = 0.0#
                            End If
                        End With
                    Else
                        TempArray(Count) = ReturnValue
                    End If
                Next Count

            Case 101 'K of pipe

                For Count = Count2 To Count3

                    ' The first file read uses the length-based K key rather than OutType.
                    GetPipeIndexOrValueFromOutFile(Index, Count, objoutK_vs_L_L_D, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        With PipeObj(Count2)
                            If .OutputFlowPipe <> 0.0# Then
                                ' Total K is the length term f·L/D plus the fittings K; with f·L/D
                                ' 4 and K 1.5 the result is 5.5.
                                TempArray(Count) = f_factor(Count2, .OutputFlowPipe, Re_Arrow(Count2, .OutputFlowPipe, TemperatureStaticInPipe(Count2, 0), PressureStaticInPipe(Count2, 0)), False) * (.LengthTotalFeet / .IDFeet) + GetPipeKFactor(Count2)
                            Else
                                TempArray(Count) = 0.0#
                            End If
                        End With
                    Else
                        ' The file total is built from two reads: the length term is kept in Temps
                        ' (narrowed to Single), then the fittings term is read and added.
                        Temps = ReturnValue
                        GetPipeIndexOrValueFromOutFile(Index, Count, objoutK_vs_FittingsOnly, TimeStep, UseOutput, Count2, ReturnValue)
                        TempArray(Count) = Temps + ReturnValue
                    End If
                Next Count


            Case 102 'Length

                If (ConvertUnits) Then Factor = CodeBase.UNITS.Convert_From_Feet(Units)

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        TempArray(Count) = Factor * PipeObj(Count2).LengthTotalFeet
                    Else
                        TempArray(Count) = Factor * ReturnValue
                    End If
                Next Count

            Case 103 'I.D.

                If (ConvertUnits) Then Factor = CodeBase.UNITS.Convert_From_Feet(Units)

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        If GetTrueInput Then
                            ' GetTrueInput chooses the diameter as entered; otherwise the
                            ' solver-reduced diameter is reported.
                            TempArray(Count) = Factor * PipeObj(Count2).IDFeet(diaChangeEnum.diaInput)
                        Else
                            TempArray(Count) = Factor * PipeObj(Count2).IDFeet(diaChangeEnum.diaSolverReduced)
                        End If
                    Else
                        TempArray(Count) = Factor * ReturnValue
                    End If
                Next Count

            Case 104 'Area

                ' When Units is not a known unit, area is converted to the preferred unit of the
                ' length family instead.
                If UnitsExist(Units) Then
                    If ConvertUnits Then Factor = CodeBase.UNITS.Convert_From_Feet_Squared(Units)
                Else
                    If ConvertUnits Then Factor = CodeBase.UNITS.Convert_From_Feet_Squared(COMPDATA.ParameterData.PreferredUnits(pdcFeet))
                End If

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        If GetTrueInput Then
                            TempArray(Count) = Factor * PipeObj(Count2).Area(diaChangeEnum.diaInput)
                        Else
                            ' Area follows the same input-versus-solver choice as the diameter.
                            TempArray(Count) = Factor * PipeObj(Count2).Area(diaChangeEnum.diaSolverReduced)
                        End If
                    Else
                        TempArray(Count) = Factor * ReturnValue
                    End If
                Next Count

            Case 107 'Ambient Temperature

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        ' Ambient temperature is reported only for convective models; others get
                        ' the marker.
                        If PipeObj(Count2).HeatTransferModel = HeatTransferModelEnum.htConvect Or PipeObj(Count2).HeatTransferModel = HeatTransferModelEnum.htConvectRad Or PipeObj(Count2).HeatTransferModel = HeatTransferModelEnum.htConductionConvect Or PipeObj(Count2).HeatTransferModel = HeatTransferModelEnum.htConductionConvectRad Then
                            If ConvertUnits Then
                                TempArray(Count) = CodeBase.UNITS.ConvertTemperature(PipeObj(Count2).AmbientTemperatureDegR, "", Units)
                            Else
                                TempArray(Count) = PipeObj(Count2).AmbientTemperatureDegR
                            End If
                        Else
                            TempArray(Count) = GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber, False)
                        End If
                    Else
                        If ReturnValue > GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber, True) Then
                            ' File values above the threshold are converted to the target
                            ' temperature unit.
                            TempArray(Count) = CodeBase.UNITS.ConvertTemperature(CSng(ReturnValue), "", Units)
                        Else
                            TempArray(Count) = ReturnValue
                        End If
                    End If
                Next Count

            Case 121
                Dim TempCostDataType As optobjCategoryEnum
                Dim TempCostType As optobjCostTypeEnum

                ' Factor starts at 1 so that a cost category other than engineering or monetary
                ' passes values through unscaled.
                If ConvertUnits Then
                    Factor = 1.0F
                End If
                ' When automated sizing is in use, the category and cost type come from the
                ' optimization settings; otherwise from the cost settings.
                If IsAutomatedSizingUsedAny() Then
                    TempCostDataType = OptimizationData.ObjectiveCategory
                    TempCostType = OptimizationData.ObjectiveCostType(pdcFeet)
                Else
                    TempCostDataType = CostSettings.CostDataType
                    TempCostType = CostSettings.CostType(pdcFeet)
                End If
                If TempCostDataType = Optimization.optobjCategoryEnum.optobjCatEngineering Then
                    If ConvertUnits Then
                        ' Engineering costs use a conversion factor chosen by cost type and target
                        ' unit.
                        Factor = GetEngUnitConversionFactor(TempCostType, Units)
                    End If
                ElseIf TempCostDataType = Optimization.optobjCategoryEnum.optobjCatMonetary Then
                    ' If Units is not a monetary unit, the preferred monetary unit is used
                    ' instead.
                    If Not IsUnitsInFamily(pdcMonetary, Units) Then
                        If ConvertUnits Then
                            Factor = CodeBase.UNITS.Convert_From_USDollars(COMPDATA.ParameterData.PreferredUnits(pdcMonetary))
                        End If
                        ' Count is used here as scratch for the display column of the total cost
                        ' output; the loop below resets it.
                        Count = GetOutputParameterOrder(COMPDATA.objtypesEnum.objtypePipe, Enum_TotalCost)
                        ' This writes the preferred monetary unit into the shared display settings
                        ' for that column, so later displays match the factor just chosen.
                        COMPDATA.OutputData.DisplayOrderPipe(Count).OutputDisplayUnits = COMPDATA.ParameterData.PreferredUnits(pdcMonetary)
                    Else
                        If ConvertUnits Then
                            Factor = CodeBase.UNITS.Convert_From_USDollars(Units)
                        End If
                    End If
                End If
                For Count = Count2 To Count3
                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)
                    If Count2 > 0 Then
                        ' Only pipes flagged for optimization have a cost; others store the
                        ' marker.
                        If PipeObj(Count2).OptimizeFlag >= ProblemOptimizationFlagEnum.Optimize Then
                            TempArray(Count) = Factor * PipeObj(Count2).CostTypeAmount(0)
                        Else
                            TempArray(Count) = GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber)
                        End If
                    Else
                        If ReturnValue > GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber, True) Then
                            TempArray(Count) = Factor * ReturnValue
                        Else
                            TempArray(Count) = ReturnValue
                        End If

                    End If
                Next
            Case 123 'temp at sat held

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        If PipeObj(Count2).SolutionStatus = SolutionStatusEnum.StatusComputedByNonAFT Or PipeObj(Count2).SolutionStatus = SolutionStatusEnum.StatusXfer Then
                            Temps = GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber)
                        Else
                            ' Saturation temperature comes from GetSaturationTemperature with end
                            ' 1; Temp1 is passed as the last argument.
                            Temps = GetSaturationTemperature(Count2, 0, 1, Temp1)
                        End If
                    Else
                        Temps = ReturnValue
                    End If

                    ' Conversion runs only when ConvertUnits is True and the value is above the
                    ' threshold, so the marker is never converted.
                    If ConvertUnits = True And Temps > GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber, True) Then
                        TempArray(Count) = CodeBase.UNITS.ConvertTemperature(Temps, "", Units)
                    Else
                        TempArray(Count) = Temps
                    End If
                Next Count

            Case 124 'temp at sat rho

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        If PipeObj(Count2).SolutionStatus = SolutionStatusEnum.StatusSaturated Or PipeObj(Count2).SolutionStatus = SolutionStatusEnum.StatusComputedByNonAFT Then
                            Temps = GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber)
                        Else
                            Temps = GetSaturationTemperature(Count2, 0, 2, Temp1)
                        End If
                    Else
                        Temps = ReturnValue
                    End If

                    If ConvertUnits = True And Temps > GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber, True) Then
                        TempArray(Count) = CodeBase.UNITS.ConvertTemperature(Temps, "", Units)
                    Else
                        TempArray(Count) = Temps
                    End If
                Next Count


            Case 125 'delta T from sat held

                If ConvertUnits = True Then Factor = CodeBase.UNITS.Convert_From_DeltaRankine(Units)

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        If PipeObj(Count2).SolutionStatus = SolutionStatusEnum.StatusComputedByNonAFT Or PipeObj(Count2).SolutionStatus = SolutionStatusEnum.StatusXfer Then
                            Temps = GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber)
                        Else
                            ' The difference is static temperature minus saturation temperature at
                            ' the same end, positive above saturation; 560 R and 540 R give 20.
                            Temps = GetSaturationTemperature(Count2, 0, 1, Temp1)
                            If Temps > GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber, True) Then
                                Temps = TemperatureStaticInPipe(Count2, 1) - Temps
                            End If
                        End If
                    Else
                        Temps = ReturnValue
                    End If

                    ' Differences use the delta-Rankine factor, not an absolute conversion.
                    If ConvertUnits = True And Temps > GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber, True) Then
                        TempArray(Count) = Factor * Temps
                    Else
                        TempArray(Count) = Temps
                    End If
                Next Count

            Case 126 'delta T from sat rho

                If ConvertUnits = True Then Factor = CodeBase.UNITS.Convert_From_DeltaRankine(Units)

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        If PipeObj(Count2).SolutionStatus = SolutionStatusEnum.StatusSaturated Or PipeObj(Count2).SolutionStatus = SolutionStatusEnum.StatusComputedByNonAFT Then
                            Temps = GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber)
                        Else
                            ' The downstream difference uses end 2 with the statuses excluded for
                            ' downstream values.
                            Temps = GetSaturationTemperature(Count2, 0, 2, Temp1)
                            If Temps > GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber, True) Then
                                Temps = TemperatureStaticInPipe(Count2, 2) - Temps
                            End If
                        End If
                    Else
                        Temps = ReturnValue
                    End If

                    If ConvertUnits = True And Temps > GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber, True) Then
                        TempArray(Count) = Factor * Temps
                    Else
                        TempArray(Count) = Temps
                    End If
                Next Count

            Case 128 'Residence time

                If ConvertUnits Then Factor = CodeBase.UNITS.Convert_From_seconds(Units)

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        With PipeObj(Count2)
                            ' Zero flow stores 0, avoiding division by zero velocity.
                            If .OutputFlowPipe <> 0.0# Then
                                ' Residence time is total length divided by the value Avg_D
                                ' returns for the two end velocities, then scaled to the requested
                                ' time unit.
                                TempArray(Count) = Factor * (.LengthTotalFeet / Avg_D(VelocityInPipe(Count2, 1), VelocityInPipe(Count2, 2)))
                            Else
                                TempArray(Count) = 0.0#
                            End If
                        End With
                    Else
                        TempArray(Count) = Factor * ReturnValue
                    End If
                Next Count

            Case 129 'pseudo loss length

                If (ConvertUnits) Then Factor = CodeBase.UNITS.Convert_From_Feet(Units)

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        With PipeObj(Count2)
                            ' The friction factor is evaluated first because the length formula
                            ' below divides by it.
                            Temp1 = f_factor(Count2, .OutputFlowPipe, Re_Arrow(Count2, .OutputFlowPipe, TemperatureStaticInPipe(Count2, 0), PressureStaticInPipe(Count2, 0)), False)
                            ' Both the friction factor and the flow must be non-zero; otherwise
                            ' the marker is stored unscaled.
                            If Temp1 <> 0.0 And .OutputFlowPipe <> 0.0# Then
                                Select Case COMPDATA.SystemData.AltLossFactorMethod
                                    Case alternateLossMethodEnum.alternateLossMethodEquivLength_English, alternateLossMethodEnum.alternateLossMethodEquivLength_Metric
                                        ' Equivalent-length methods add the pipe's equivalent
                                        ' length directly.
                                        TempArray(Count) = .LengthTotalFeet + .PipeTotalEquivLengthFeet
                                    Case Else
                                        ' Other methods turn K into a length, K·D/f; L 100 ft, K
                                        ' 2, D 0.5 ft and f 0.02 give 150 ft.
                                        TempArray(Count) = .LengthTotalFeet + GetPipeKFactor(Count2) * .IDFeet / Temp1
                                End Select
                                TempArray(Count) = Factor * TempArray(Count)
                            Else
                                TempArray(Count) = GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber)
                            End If
                        End With
                    Else
                        TempArray(Count) = Factor * ReturnValue
                    End If
                Next Count

            Case 130 'Elevation begin

                If (ConvertUnits) Then Factor = CodeBase.UNITS.Convert_From_Feet(Units)

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        ' Begin elevation is read from the pipe's stored begin value.
                        TempArray(Count) = Factor * PipeObj(Count2).BeginElevFeet
                    Else
                        TempArray(Count) = Factor * ReturnValue
                    End If
                Next Count

            Case 131 'Elevation end

                If (ConvertUnits) Then Factor = CodeBase.UNITS.Convert_From_Feet(Units)

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        With PipeObj(Count2)
                            ' End elevation is the end elevation of the last length segment,
                            ' indexed by NumLengthSegments.
                            TempArray(Count) = Factor * .LengthSegmentEndElevFeet(.NumLengthSegments)
                        End With
                    Else
                        TempArray(Count) = Factor * ReturnValue
                    End If
                Next Count

            Case 132 'pressure
                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        ' Design factors are dimensionless and stored as read; the first uses the
                        ' solver form.
                        TempArray(Count) = PipeObj(Count2).DesignFactor(diaChangeEnum.diaSolver)
                    Else
                        TempArray(Count) = ReturnValue
                    End If
                Next Count

            Case 133
                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        TempArray(Count) = PipeObj(Count2).DesignFactorLosses
                    Else
                        TempArray(Count) = ReturnValue
                    End If
                Next Count

            Case 134
                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        TempArray(Count) = PipeObj(Count2).DesignFactorHeatTransfer
                    Else
                        TempArray(Count) = ReturnValue
                    End If
                Next Count

            Case 135 'specific volume upstream

                If ConvertUnits Then Factor = CodeBase.UNITS.Convert_From_ft3_lbm(Units)


                For Count = Count2 To Count3

                    ' Specific volume reads the upstream density key from the file, not OutType,
                    ' and inverts it.
                    GetPipeIndexOrValueFromOutFile(Index, Count, objoutDensity_Up, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        ' The factor is divided by density, so both inversion and scaling happen
                        ' at once; 62.4 lbm/ft³ gives about 0.016 ft³/lbm before scaling.
                        TempArray(Count) = Factor / DensityStaticInPipe(Count2, 1)
                    ElseIf ReturnValue > 0 Then
                        TempArray(Count) = Factor / ReturnValue
                    Else
                        TempArray(Count) = GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber)
                    End If

                Next Count

            Case 136 'specific volume down

                If ConvertUnits Then Factor = CodeBase.UNITS.Convert_From_ft3_lbm(Units)


                For Count = Count2 To Count3

                    ' Downstream specific volume reads the downstream density key.
                    GetPipeIndexOrValueFromOutFile(Index, Count, objoutDensity_Down, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        TempArray(Count) = Factor / DensityStaticInPipe(Count2, 2)
                    ElseIf ReturnValue > 0 Then
                        TempArray(Count) = Factor / ReturnValue
                    Else
                        TempArray(Count) = GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber)
                    End If

                Next Count


            Case 137 'specific volume average

                If ConvertUnits Then Factor = CodeBase.UNITS.Convert_From_ft3_lbm(Units)


                For Count = Count2 To Count3

                    ' Average specific volume reads the average density key.
                    GetPipeIndexOrValueFromOutFile(Index, Count, objoutDensity_Ave, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        TempArray(Count) = Factor / DensityStaticInPipe(Count2, 0)
                    ElseIf ReturnValue > 0 Then
                        TempArray(Count) = Factor / ReturnValue
                    Else
                        TempArray(Count) = GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber)
                    End If

                Next Count

            Case 138 'volume flowed in a transient case

                If ConvertUnits Then Factor = CodeBase.UNITS.Convert_From_Feet_Cubed(Units)


                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    ' The steady check comes first, so a steady analysis stores the marker even at
                    ' step 0.
                    If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then
                        TempArray(Count) = GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber)
                    ElseIf TimeStep = 0 Then
                        TempArray(Count) = 0.0#
                    ElseIf Count2 > 0 Then
                        With PipeObj(Count2)
                            ' Accumulated volume is the accumulated mass divided by the pipe's
                            ' density.
                            TempArray(Count) = Factor * (.OutputFlowAccPipe / .rho)
                        End With
                    Else
                        If ReturnValue > GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber, True) Then
                            TempArray(Count) = Factor * ReturnValue
                        Else
                            TempArray(Count) = ReturnValue
                        End If
                    End If

                Next Count

            Case 139 'mass accumulated in a transient case

                If ConvertUnits Then Factor = CodeBase.UNITS.Convert_From_lbm(Units)


                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then
                        TempArray(Count) = GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber)
                    ElseIf TimeStep = 0 Then
                        TempArray(Count) = 0.0#
                    ElseIf Count2 > 0 Then
                        With PipeObj(Count2)
                            ' Accumulated mass is stored directly, scaled to the requested mass
                            ' unit.
                            TempArray(Count) = Factor * .OutputFlowAccPipe
                        End With
                    Else
                        If ReturnValue > GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber, True) Then
                            TempArray(Count) = Factor * ReturnValue
                        Else
                            TempArray(Count) = ReturnValue
                        End If
                    End If

                Next Count

            Case 143 'Model Status

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        ' Status and condition codes are stored as numbers with no conversion.
                        TempArray(Count) = PipeObj(Count2).ModelStatus
                    Else
                        TempArray(Count) = ReturnValue
                    End If
                Next Count

            Case 144 'Solution Status

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        TempArray(Count) = PipeObj(Count2).SolutionStatus
                    Else
                        TempArray(Count) = ReturnValue
                    End If
                Next Count

            Case 145 'Special Condition

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        TempArray(Count) = PipeObj(Count2).SpecialConditionSolver
                    Else
                        TempArray(Count) = ReturnValue
                    End If
                Next Count

            Case 153

                ' The decimal conversion factor is divided by 100 before use.
                If ConvertUnits Then Factor = CodeBase.UNITS.Convert_From_decimal(Units) / 100.0!

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        With PipeObj(Count2)
                            ' The solver form of the scaling factor is reported.
                            TempArray(Count) = Factor * .ScalingFactor(diaChangeEnum.diaSolver)
                        End With
                    Else
                        TempArray(Count) = Factor * ReturnValue
                    End If
                Next Count

            Case 155 'Hedstrom Number

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        ' With VariableProperties 1 the pipe's own viscosity model is checked;
                        ' with 0 the system-wide model is checked; only the Hershel-Bulkley model
                        ' yields a Hedstrom number.
                        Select Case COMPDATA.SystemData.VariableProperties
                            Case 1
                                If PipeObj(Count2).ViscosityData.ViscosityModel = ViscosityModelNum.viscModelHershelBulkley Then
                                    TempArray(Count) = HedstromNumber(Count2)
                                Else
                                    TempArray(Count) = GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber)
                                End If
                            Case 0
                                If COMPDATA.SystemData.ViscosityData.ViscosityModel = ViscosityModelNum.viscModelHershelBulkley Then
                                    TempArray(Count) = HedstromNumber(Count2)
                                Else
                                    TempArray(Count) = GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber)
                                End If
                        End Select
                    Else
                        TempArray(Count) = ReturnValue
                    End If
                Next Count

            Case 157 'Ambient Pressure at pipe inlet

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        ' Ambient pressure at the inlet comes from GetPAmbientAt with end 1 and is
                        ' converted without a gauge reference.
                        Temp1 = GetPAmbientAt(PressureAmbientLocationEnum.UsePipeIndex, Count2, 1, 0.0F, 0)
                    Else
                        Temp1 = CSng(ReturnValue)
                    End If

                    If ConvertUnits Then
                        TempArray(Count) = CodeBase.UNITS.ConvertPressure(Temp1, "", Units)
                    Else
                        TempArray(Count) = Temp1
                    End If

                Next Count

            Case 158 'Ambient Pressure at pipe outlet

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        ' The outlet ambient uses end 2.
                        Temp1 = GetPAmbientAt(PressureAmbientLocationEnum.UsePipeIndex, Count2, 2, 0.0F, 0)
                    Else
                        Temp1 = CSng(ReturnValue)
                    End If

                    If ConvertUnits Then
                        TempArray(Count) = CodeBase.UNITS.ConvertPressure(Temp1, "", Units)
                    Else
                        TempArray(Count) = Temp1
                    End If

                Next Count


            Case 92 'delta T from wall temp

                For Count = Count2 To Count3

                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)

                    If Count2 > 0 Then
                        ' When heat transfer is not modeled the marker is stored; non-convective
                        ' models store 0.
                        If IsHeatTransferModeled() Then
                            With PipeObj(Count2)
                                Temps = GetLogMeanTemperature(.OutputPipeTemperature(1), .OutputPipeTemperature(2), .AmbientTemperatureDegR)
                                If .HeatTransferModel = HeatTransferModelEnum.htConvect Or .HeatTransferModel = HeatTransferModelEnum.htConvectRad Or .HeatTransferModel = HeatTransferModelEnum.htConductionConvect Or .HeatTransferModel = HeatTransferModelEnum.htConductionConvectRad Then
                                    ' The wall (ambient) temperature less the fluid's log mean
                                    ' temperature, a difference in deg. R.
                                    TempArray(Count) = .AmbientTemperatureDegR - Temps
                                    If ConvertUnits Then TempArray(Count) = TempArray(Count) * CodeBase.UNITS.Convert_From_DeltaRankine(Units)
                                Else
                                    TempArray(Count) = 0.0#
                                End If
                            End With
                        Else
                            TempArray(Count) = GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber)
                        End If
                    Else
                        ' File values are stored as read, without conversion.
                        TempArray(Count) = ReturnValue
                    End If
                Next Count

            Case 171

                Dim TempCostDataType As optobjCategoryEnum
                Dim TempCostType As optobjCostTypeEnum

                ' The original-cost branch repeats the unit selection of the cost branch above,
                ' including the write to the total cost display column.
                If ConvertUnits Then
                    Factor = 1.0F
                End If
                If IsAutomatedSizingUsedAny() Then
                    TempCostDataType = OptimizationData.ObjectiveCategory
                    TempCostType = OptimizationData.ObjectiveCostType(pdcFeet)
                Else
                    TempCostDataType = CostSettings.CostDataType
                    TempCostType = CostSettings.CostType(pdcFeet)
                End If
                If TempCostDataType = Optimization.optobjCategoryEnum.optobjCatEngineering Then
                    If ConvertUnits Then
                        Factor = GetEngUnitConversionFactor(TempCostType, Units)
                    End If
                ElseIf TempCostDataType = Optimization.optobjCategoryEnum.optobjCatMonetary Then
                    If Not IsUnitsInFamily(pdcMonetary, Units) Then
                        If ConvertUnits Then
                            Factor = CodeBase.UNITS.Convert_From_USDollars(COMPDATA.ParameterData.PreferredUnits(pdcMonetary))
                        End If
                        Count = GetOutputParameterOrder(COMPDATA.objtypesEnum.objtypePipe, Enum_TotalCost)
                        COMPDATA.OutputData.DisplayOrderPipe(Count).OutputDisplayUnits = COMPDATA.ParameterData.PreferredUnits(pdcMonetary)
                    Else
                        If ConvertUnits Then
                            Factor = CodeBase.UNITS.Convert_From_USDollars(Units)
                        End If
                    End If
                End If

                For Count = Count2 To Count3
                    GetPipeIndexOrValueFromOutFile(Index, Count, OutType, TimeStep, UseOutput, Count2, ReturnValue)
                    If Count2 > 0 Then
                        If PipeObj(Count2).OptimizeFlag >= ProblemOptimizationFlagEnum.Optimize Then
                            ' Only optimized pipes report their original total cost; others store
                            ' the marker.
                            TempArray(Count) = Factor * PipeObj(Count2).OriginalTotalCost
                        Else
                            TempArray(Count) = GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber)
                        End If
                    Else
                        If ReturnValue > GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber, True) Then
                            TempArray(Count) = Factor * ReturnValue
                        Else
                            TempArray(Count) = ReturnValue
                        End If
                    End If
                Next

            Case Else

                ' No file lookup runs here; every position in range is filled with the marker.
                For Count = Count2 To Count3
                    TempArray(Count) = GetSpecialOutputFlags(SpecialOutputFlagEnum.flagNAReturnNumber)
                Next

        End Select

    End Sub


End Module
